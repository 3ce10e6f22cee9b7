' Part of a person-maintenance form. It loads one person's schedule-change history from a
' fixed-width text file into GridChH, lets the user edit or delete rows, then saves and reloads.
' Text and combo handlers mark unsaved edits by enabling TimerSave, whose ticks flash the save
' menu until a successful save stops it. The Cargando flag keeps that marking off while fields are
' filled by code. Saving checks required fields, stores the photo, rejects duplicate documents on
' new entries and then adds or modifies; deleting either deactivates a person or, in the
' deactivated view, removes them permanently.
Partial Public Class Personas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads FileHisHorarios line by line: characters 1-5 hold the person id right-aligned with
    ''' spaces, 6-21 a "yyyy-MM-dd HH:mm" timestamp, and the rest the schedule number. Only rows for
    ''' IdPer dated within the last year are kept. Because that format sorts lexically in time
    ''' order, plain string comparisons and a text sort act as date comparisons.
    ''' </summary>
    Private Sub Cargar_Horarios_De_Esta_Persona()
        Dim linea As String
        Dim perodo As Integer
        Dim i As Integer
        Dim j As Integer
        ' When the file does not exist, the grid and lbHorario are not cleared and keep their
        ' previous contents.
        If Dir(FileHisHorarios) <> "" Then
            perodo = FreeFile()
            FileOpen(perodo, FileHisHorarios, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            linea = ""
            GridChH.Rows.Clear()
            lbHorario.Text = ""
            Do While Not EOF(perodo)
                linea = LineInput(perodo)
                ' For IdPer 42 the key is "   42", so the line "   422024-03-01 08:00 7" matches,
                ' and the grid receives strHorario(7).Nombre, "2024-03-01 08:00" and " 7".
                If Strings.Left(linea, 5) = Strings.Right("     " & IdPer, 5) And Mid(linea, 6, 16) > Format(Now.AddYears(-1), "yyyy-MM-dd HH:mm") Then
                    GridChH.Rows.Add(strHorario(Val(Mid(linea, 22))).Nombre, Mid(linea, 6, 16), Mid(linea, 22))
                End If
            Loop
            FileClose(perodo)
            If GridChH.Rows.Count <> 0 Then
                ' Sorts by the date column as text, which is chronological order given the fixed
                ' format.
                GridChH.Sort(GridChH.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                j = 0
                ' Leaves j at the last row whose start time has already passed, and stops at the
                ' first future row. If no row is past, j stays 0.
                For i = 0 To GridChH.Rows.Count - 1
                    If GridChH(1, i).Value < Format(Now, "yyyy-MM-dd HH:mm") Then
                        j = i
                    Else
                        Exit For
                    End If
                Next
                ' lbHorario ends up with the name of the latest past row, which is the schedule
                ' now in effect. If every row is in the future, it stays empty.
                For i = 0 To GridChH.Rows.Count - 1
                    If GridChH(1, i).Value < Format(Now, "yyyy-MM-dd HH:mm") Then
                        lbHorario.Text = GridChH(0, i).Value
                    End If
                Next
                ' Clears the grid's default first-row selection, lets queued messages run, then
                ' highlights the current schedule row j.
                GridChH.Rows(0).Selected = False
                Application.DoEvents()
                GridChH.Rows(j).Selected = True
            End If
        End If
    End Sub

    Private Sub GridChH_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridChH.CellClick
        ' Clicks on the column header arrive with RowIndex -1 and are ignored.
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        ' Builds the combo text as name, 100 spaces, then number, which is the layout
        ' ModificarCH_Click takes apart. For example "Mañana" & Space(100) & 3 gives back "Mañana"
        ' from the trimmed Left 100 and "3" from the trimmed Right 5.
        CBChHorarios.Text = GridChH(0, e.RowIndex).Value & Space(100) & Val(GridChH(2, e.RowIndex).Value)
        DTChHDesde.Value = GridChH(1, e.RowIndex).Value
        EliminarCH.Enabled = True
    End Sub

    ''' <summary>
    ''' After removing the row, saves and reloads so the grid order, selection and lbHorario match
    ''' what is stored.
    ''' </summary>
    Private Sub EliminarCH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarCH.Click
        If GridChH.CurrentCell.RowIndex >= 0 Then
            GridChH.Rows.RemoveAt(GridChH.CurrentCell.RowIndex)
        End If
        Salvar_Horarios_De_Esta_Persona()
        Cargar_Horarios_De_Esta_Persona()
    End Sub

    Private Sub ModificarCH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificarCH.Click

        If GridChH.CurrentCell.RowIndex < 0 Then
            Exit Sub
        End If
        ' The name comes from the first 100 characters and the number from the last 5, so numbers
        ' longer than five digits would not fit this layout.
        GridChH(0, GridChH.CurrentCell.RowIndex).Value = Trim(Strings.Left(CBChHorarios.Text, 100))
        ' Uses the same text format as the file, so sorting and the comparisons with Now in the
        ' loader keep working.
        GridChH(1, GridChH.CurrentCell.RowIndex).Value = Format(DTChHDesde.Value, "yyyy-MM-dd HH:mm")
        GridChH(2, GridChH.CurrentCell.RowIndex).Value = Trim(Strings.Right(CBChHorarios.Text, 5))
        Salvar_Horarios_De_Esta_Persona()
        ' Reloading re-sorts the edited row into date order and recomputes the current schedule.
        Cargar_Horarios_De_Esta_Persona()
    End Sub

    Private Sub inTarjeta2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inTarjeta2.TextChanged
        ' Runs even while Cargando, so the fingerprint checkbox follows the loaded card value: it
        ' is enabled only for a numeric value above zero.
        chkT2ConHuella.Enabled = Val(inTarjeta2.Text) > 0
        If Cargando Then Exit Sub
        TimerSave.Enabled = True
    End Sub


    Private Sub inApellido_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inApellido.TextChanged
        If Cargando Then Exit Sub
        TimerSave.Enabled = True
    End Sub

    Private Sub inNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inNombre.TextChanged
        If Cargando Then Exit Sub
        TimerSave.Enabled = True
    End Sub

    Private Sub inTNDoc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inTNDoc.TextChanged
        If Cargando Then Exit Sub
        ' In mode 2, card 1 mirrors the digits of the document. Writing it fires
        ' inTarjeta1_TextChanged, which also marks the form dirty.
        If QueIdentificaHuella = 2 Then
            inTarjeta1.Text = SoloNumeros(inTNDoc.Text)
        End If
        TimerSave.Enabled = True
    End Sub


    Private Sub CBDivision1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBDivision1.SelectedIndexChanged
        If Cargando Then Exit Sub
        TimerSave.Enabled = True
    End Sub

    Private Sub CBDivision2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBDivision2.SelectedIndexChanged
        If Cargando Then Exit Sub
        TimerSave.Enabled = True
    End Sub

    Private Sub CBDivision3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBDivision3.SelectedIndexChanged
        If Cargando Then Exit Sub
        TimerSave.Enabled = True
    End Sub

    Private Sub CBDivision4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBDivision4.SelectedIndexChanged
        If Cargando Then Exit Sub
        TimerSave.Enabled = True
    End Sub

    Private Sub CBDivision5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBDivision5.SelectedIndexChanged
        If Cargando Then Exit Sub
        TimerSave.Enabled = True
    End Sub

    Private Sub CBDivision6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBDivision6.SelectedIndexChanged
        If Cargando Then Exit Sub
        TimerSave.Enabled = True
    End Sub

    Private Sub CBDivision7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBDivision7.SelectedIndexChanged
        If Cargando Then Exit Sub
        TimerSave.Enabled = True
    End Sub

    Private Sub inLegajo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inLegajo.TextChanged
        If Cargando Then Exit Sub
        ' In mode 1, card 1 mirrors the digits of the file number instead.
        If QueIdentificaHuella = 1 Then
            inTarjeta1.Text = SoloNumeros(inLegajo.Text)
        End If
        TimerSave.Enabled = True
    End Sub

    Private Sub inTarjeta1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inTarjeta1.TextChanged
        If Cargando Then Exit Sub
        TimerSave.Enabled = True
    End Sub

    Private Sub TimerSave_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSave.Tick
        If Cargando Then Exit Sub
        ' Each tick switches the save menu between red and the normal button colour, making it
        ' flash while edits are unsaved.
        menuSalvar.BackColor = IIf(menuSalvar.BackColor = Color.Red, SystemColors.ButtonFace, Color.Red)
    End Sub

    Private Sub CBSexo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBSexo.SelectedIndexChanged
        If Cargando Then Exit Sub
        TimerSave.Enabled = True
    End Sub

    Private Sub MenuAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuAgregar.Click

        Limpiar_Pantalla()

    End Sub

    Private Sub MenuEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuEliminar.Click

        ' The button reading "Ver personas activas" means the list is showing deactivated people,
        ' so deleting there is permanent and the prompt warns that records go too.
        If btBajados.Text = "Ver personas activas" Then
            Resp = MessageBox.Show("Está seguro de eliminar definitivamente a " & Trim(inApellido.Text) & ", " & Trim(inNombre.Text) _
            & vbCrLf & "Se eliminarán también todos sus registros", "Eliminar persona", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        Else
            Resp = MessageBox.Show("Está seguro de eliminar a " & Trim(inApellido.Text) & ", " & Trim(inNombre.Text), "Eliminar persona", _
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        End If
        If Resp = Windows.Forms.DialogResult.Yes Then
            If btBajados.Text = "Ver personas activas" Then
                ' Records are deleted under the IdPer in effect before it is re-read from the last
                ' five characters of the selected list entry.
                Eliminar_Fichadas_De_Esta_Persona(IdPer)
                IdPer = Val(Val(Strings.Right(PerList.Items(PerList.SelectedIndex), 5)))
                ' Setting Id to 0 frees the slot, and the controls are put back to the
                ' active-people view.
                Persona(IdPer).Id = 0
                btReactivar.Visible = False
                btBajados.Text = "Ver personas dadas de baja"
                btBajados.Width = 248
                DTEgreso.Visible = False
            Else
                ' Soft delete: the person is marked inactive with today's exit date and dropped
                ' from the visible list.
                Persona(Val(Strings.Right(PerList.Items(PerList.SelectedIndex), 5))).Status = 0
                Persona(Val(Strings.Right(PerList.Items(PerList.SelectedIndex), 5))).FEgreso = Now
                PerList.Items.RemoveAt(PerList.SelectedIndex)
            End If

            Eliminar_De_Listas_De_Habilitados(IdPer)

        End If
        ' Saving and both reloads run whether or not the user confirmed.
        Salvar_Personas()
        Cargar_Personas()
        Cargar_Personas_Local(True)

    End Sub
    Private Sub MenuSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSalvar.Click
        ' Mode 3 means no reader, so a card number is never required there.
        If QueIdentificaHuella <> 3 Then 'si no tiene lector, no controla por tarjera
            If inTarjeta1.Text = "" And ObliTarjeta1 Then
                MsgBox("Debe ingresar un número de tarjeta")
                inTarjeta1.Focus()
                Exit Sub
            End If
        End If
        ' Fields are checked in order, and the first required one that is empty is reported,
        ' focused, and stops the save.
        If inLegajo.Text = "" And ObliLegajo Then
            MsgBox("Debe ingresar el legajo")
            inLegajo.Focus()
            Exit Sub
        End If
        If inApellido.Text = "" And ObliApellido Then
            MsgBox("Debe ingresar el apellido")
            inApellido.Focus()
            Exit Sub
        End If
        If inNombre.Text = "" And ObliNombre Then
            MsgBox("Debe ingresar el nombre")
            inNombre.Focus()
            Exit Sub
        End If
        If inTNDoc.Text = "" And ObliTNDoc Then
            MsgBox("Debe ingresar el documento")
            inTNDoc.Focus()
            Exit Sub
        End If

        Dim Foto As Image
        ' The picture goes to a temporary file, is copied to DirFoto under the file number, and
        ' the temporary file is deleted. Any failure, such as having no picture, is ignored and
        ' the save continues.
        Try
            Foto = picFoto.Image
            Foto.Save(DirApp & "MiFoto.jpg")
            FileCopy(DirApp & "MiFoto.jpg", DirFoto & inLegajo.Text & ".jpg")
            Kill(DirApp & "MiFoto.jpg")
        Catch ex As Exception

        End Try

        ' IdPer 0 marks a new person. The document is checked against every slot including
        ' deactivated people, and a blank document skips the check.
        If IdPer = 0 Then 'Quiere decir que es un alta
            Dim i As Integer

            For i = 1 To MaxPersonas
                If Trim(inTNDoc.Text) <> "" AndAlso Persona(i).TNDocumento = Trim(inTNDoc.Text) Then
                    MsgBox("Documento existente. Si no lo ve en la lista de personas, chequee en las personas dadas de baja")
                    Exit Sub
                End If
            Next
            Alta_De_Persona()
        Else
            Modificacion_De_Persona()
        End If
        ' A completed save stops the flashing and restores the normal menu colour.
        TimerSave.Enabled = False
        menuSalvar.BackColor = SystemColors.ButtonFace

    End Sub
    Private Sub MenuSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSalir.Click
        ' Stores the settings file before the form closes.
        Salvar_ZENBETECWinINI()
        Me.Close()
    End Sub

    Private Sub menuImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuImportar.Click
        ' The same ImportPerso form serves both import and export, and the caption and button
        ' visibility decide which one it does.
        ImportPerso.MdiParent = Me.MdiParent
        ImportPerso.Show()
        ImportPerso.BringToFront()
        ImportPerso.Text = "Importar personas desde archivo"
        ImportPerso.Label1.Text = "Archivo de entrada de personas"
        ImportPerso.btImportar.Visible = True
        ImportPerso.btExportar.Visible = False
    End Sub

    Private Sub menuExportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuExportar.Click
        ImportPerso.MdiParent = Me.MdiParent
        ImportPerso.Show()
        ImportPerso.BringToFront()
        ImportPerso.Text = "Exportar personas desde archivo"
        ImportPerso.Label1.Text = "Archivo de salida de personas"
        ImportPerso.btExportar.Visible = True
        ImportPerso.btImportar.Visible = False
    End Sub

    ''' <summary>
    ''' Returns the first clash found, scanning slots 1 to MaxIdPer: 1 for card 1, 2 for file
    ''' number, 3 for document, 4 for card 2, and 0 when there is none. Within a slot the fields are
    ''' tested in that order.
    ''' </summary>
    Private Function Chequear_Repeticiones()
        Dim i As Integer


        For i = 1 To MaxIdPer
            If IdPer = 0 Then 'alta, estoy cargando una nueva
                If inTarjeta1.Text = Persona(i).Tarjeta1 Then
                    Return 1
                End If
                If inLegajo.Text = Persona(i).Legajo Then
                    Return 2
                End If
                ' An empty document never counts as a repeat.
                If inTNDoc.Text <> "" And inTNDoc.Text = Persona(i).TNDocumento Then
                    Return 3
                End If
                ' A card 2 value of zero means no card and is never reported as a repeat.
                If Val(inTarjeta2.Text) = Persona(i).Tarjeta2 And Val(inTarjeta2.Text) <> 0 Then
                    Return 4
                End If
            Else
                ' When editing, the person's own slot is skipped. For example, editing IdPer 7
                ' with the same file number as slot 3 returns 2 when i reaches 3.
                If inTarjeta1.Text = Persona(i).Tarjeta1 And IdPer <> i Then
                    Return 1
                End If
                If inLegajo.Text = Persona(i).Legajo And IdPer <> i Then
                    Return 2
                End If
                If inTNDoc.Text <> "" And inTNDoc.Text = Persona(i).TNDocumento And IdPer <> i Then
                    Return 3
                End If
                If Val(inTarjeta2.Text) = Persona(i).Tarjeta2 And Val(inTarjeta2.Text) <> 0 And IdPer <> i Then
                    Return 4
                End If
            End If
        Next
        Return 0
    End Function
End Class
