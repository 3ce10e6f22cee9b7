''' <summary>
''' Lists every configured device from the shared Equipo array in a grid and lets the user edit
''' fields inline, add a device by picking a model, open the model's own editor form, delete a
''' device, send it the current time, ping it, and show its network and clock data. Each row keeps
''' the device's array slot in the IdEquipo column, and ActuFila tracks the current row, whose
''' column 0 serial most menu actions use to find the device. Edits and deletions call
''' Salvar_Equipos and Cargar_Equipos and then rebuild the grid, with Cargando keeping
''' CellValueChanged quiet while rows are filled. Timer1 keeps the time button showing the selected
''' device's local time and blinks the model picker frame while an add is pending.
''' </summary>
Public Class Equipos
    ''' <summary>
    ''' Row index of the grid cell last entered, -1 until one is; the edit, delete, time and info
    ''' actions use it to pick the device.
    ''' </summary>
    Dim ActuFila As Integer = -1
    Dim ActuColu As Integer = -1
    ''' <summary>
    ''' Row last clicked, made current again on each activation so focus returns to the same device.
    ''' </summary>
    Dim QueRow As Integer = -1
    ''' <summary>
    ''' True while the grid is being filled, so CellValueChanged ignores the changes that adding
    ''' rows raises; it starts True so nothing is written back before Load finishes.
    ''' </summary>
    Dim Cargando As Boolean = True

    Private Sub Equipos_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Rebuilt on every activation so changes to the Equipo array made while this form was
        ' inactive appear.
        Cargar_Equipos_Local()

        ' QueRow can point past the end if the list has shrunk; the exception is swallowed and the
        ' current cell stays where the rebuild left it.
        Try
            If Grid1.Rows.Count > 0 Then
                If QueRow >= 0 Then
                    Grid1.CurrentCell = Grid1.Rows(QueRow).Cells(0)
                Else
                    Grid1.CurrentCell = Grid1.Rows(0).Cells(0)
                End If
            End If
        Catch ex As Exception

        End Try

        Label4.Visible = False
        CBtiposEqu.Visible = False
    End Sub

    Private Sub Equipos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Gives the time button text before Timer1's first tick.
        btEnHora.Text = Format(Now, "HH:mm:ss")

        Cargar_Tipos_De_Equipos()

        Cargando = False
    End Sub

    Private Sub Cargar_Tipos_De_Equipos()
        CBtiposEqu.Items.Clear()

        CBtiposEqu.Items.Add("Regis")
        CBtiposEqu.Items.Add("LT8")
        CBtiposEqu.Items.Add("M33")

        ' The ZK model is offered only when OtrasMarcas is set.
        If OtrasMarcas Then
            CBtiposEqu.Items.Add("ZK")
        End If

        CBtiposEqu.SelectedIndex = -1

        ' Sized to show all items at 16 pixels each, e.g. 4 items give 68; Label3 is 3 pixels
        ' larger and serves as the frame Timer1 blinks.
        CBtiposEqu.Height = CBtiposEqu.Items.Count * 16 + 4

        Label3.Height = CBtiposEqu.Height + 3
        Label3.Width = CBtiposEqu.Width + 3
    End Sub

    Private Sub Cargar_Equipos_Local()
        Cargando = True
        ' Hidden during the rebuild so the grid is not redrawn for each added row.
        Grid1.Visible = False

        Grid1.Rows.Clear()

        ' Slots are 1-based and an empty Numero marks a free slot. The ComuAuto checkbox comes
        ' from bit 256 of Seteos (Seteos 260 gives 260 And 256 = 256, checked), and the slot
        ' number goes in as text in the last column.
        For i As Integer = 1 To MaxEquipos
            If Equipo(i).Numero <> "" Then
                Grid1.Rows.Add(Equipo(i).Numero, Equipo(i).Descripcion, Equipo(i).Ubicacion, Equipo(i).TipoEqu, _
                               IIf((Equipo(i).Seteos And 256) = 256, True, False), CStr(i))
                Cargar_Habilitados_De_Este_Equipo(Equipo(i).Numero)
            End If
        Next i

        ' Chequea permisos de modificacion
        Grid1.Columns("Serie").ReadOnly = (UserLevel < 9998)
        ' Only users with level 9998 or above can edit the four text columns.
        Grid1.Columns("Descripción").ReadOnly = (UserLevel < 9998)
        Grid1.Columns("Ubicación").ReadOnly = (UserLevel < 9998)
        Grid1.Columns("Tipo").ReadOnly = (UserLevel < 9998)

        Grid1.Visible = True
        ' Cleared only after every row is in, so later user edits are written back.
        Cargando = False
    End Sub

    ''' <summary>
    ''' Rewrites FileTimbres through TempFile, keeping every line whose first five characters differ
    ''' from Serie; a serial that is not exactly five characters matches no line. If the file does
    ''' not exist, nothing happens.
    ''' </summary>
    Private Sub Remover_Timbres_Del_Equipo(ByVal Serie As String)
        Dim filenum As Integer = FreeFile()
        Dim Flin As String
        Dim Fchs As Integer

        If Dir(FileTimbres, FileAttribute.Normal) <> "" Then
            FileOpen(filenum, FileTimbres, OpenMode.Input, Access:=OpenAccess.Default, Share:=OpenShare.Shared)
            Fchs = FreeFile()
            FileOpen(Fchs, TempFile, OpenMode.Output, Access:=OpenAccess.Default, Share:=OpenShare.Default)

            Flin = ""
            Do While Not EOF(filenum) ' Loop until end of file.
                Flin = LineInput(filenum)
                If Strings.Left(Flin, 5) <> Serie Then PrintLine(Fchs, Flin)
            Loop

            FileClose(filenum)
            FileClose(Fchs)

            ' Both files are closed first so the original can be deleted and the temporary file
            ' renamed into its place.
            Kill(FileTimbres)
            Rename(TempFile, FileTimbres)
        End If
    End Sub

    Private Sub Remover_CodeFich_Del_Equipo(ByVal Serie As String)
        Dim filenum As Integer = FreeFile()
        Dim Flin As String
        Dim Fchs As Integer

        If Dir(FileCodeFich, FileAttribute.Normal) <> "" Then
            FileOpen(filenum, FileCodeFich, OpenMode.Input, Access:=OpenAccess.Default, Share:=OpenShare.Shared)
            Fchs = FreeFile()
            FileOpen(Fchs, TempFile, OpenMode.Output, Access:=OpenAccess.Default, Share:=OpenShare.Default)

            Flin = ""
            Do While Not EOF(filenum) ' Loop until end of file.
                Flin = LineInput(filenum)
                ' The key is the text before the first ';', e.g. "01234;..." gives "01234"; every
                ' line is expected to contain a ';', since InStr returns 0 otherwise and the
                ' length becomes -1.
                If Strings.Left(Flin, InStr(Flin, ";") - 1) <> Serie Then PrintLine(Fchs, Flin)
            Loop

            FileClose(filenum)
            FileClose(Fchs)

            Kill(FileCodeFich)
            Rename(TempFile, FileCodeFich)

            ' Reloads the punch codes from the rewritten file.
            Cargar_Codigos_De_Fichadas()
        End If
    End Sub

    Private Sub Remover_Parametros_Del_Equipo(ByVal Serie As String)
        Dim filenum As Integer = FreeFile()
        Dim Flin As String
        Dim Fchs As Integer

        If Dir(FileParamEqu, FileAttribute.Normal) <> "" Then
            FileOpen(filenum, FileParamEqu, OpenMode.Input, Access:=OpenAccess.Default, Share:=OpenShare.Shared)
            Fchs = FreeFile()
            FileOpen(Fchs, TempFile, OpenMode.Output, Access:=OpenAccess.Default, Share:=OpenShare.Default)

            Flin = ""
            Do While Not EOF(filenum) ' Loop until end of file.
                Flin = LineInput(filenum)
                ' Same five-character prefix match as for the bell file.
                If Strings.Left(Flin, 5) <> Serie Then PrintLine(Fchs, Flin)
            Loop

            FileClose(filenum)
            FileClose(Fchs)

            Kill(FileParamEqu)
            Rename(TempFile, FileParamEqu)
        End If
    End Sub

    Private Sub Grid1_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellContentDoubleClick
        Mostrar_Este_Equipos()
    End Sub

    Private Sub Grid1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellEnter
        ActuFila = e.RowIndex
        ActuColu = e.ColumnIndex

        ' Places the time button beside the current row, assuming 22-pixel rows under an 18-pixel
        ' header: row 5 with row 2 first on screen gives Grid1.Top + 84.
        btEnHora.Top = ((ActuFila - Grid1.FirstDisplayedScrollingRowIndex) * 22) + Grid1.Top + 18
    End Sub

    Private Sub Mostrar_Este_Equipos()
        For EquIdx As Integer = 1 To MaxEquipos
            ' The first slot whose serial matches column 0 wins. M33 and LT8 compare exactly,
            ' Regis ignores case, and any type starting with "ZK" shares the ZK form; other types
            ' open nothing. The serial field is locked because the device already exists.
            If Equipo(EquIdx).Numero = Grid1.Item(0, ActuFila).Value Then
                If Equipo(EquIdx).TipoEqu = "M33" Then
                    ' The parent is set before Show so the form opens inside the same MDI
                    ' container.
                    EquiposM33.MdiParent = Me.MdiParent
                    EquiposM33.Show()
                    EquiposM33.inSerie.ReadOnly = True
                    EquiposM33.DescriEquipo.Text = Grid1.Item(1, ActuFila).Value & " (" & Grid1.Item(0, ActuFila).Value & ")"
                    EquiposM33.Focus()
                ElseIf UCase(Equipo(EquIdx).TipoEqu) = "REGIS" Then
                    EquiposRegis.MdiParent = Me.MdiParent
                    EquiposRegis.Show()
                    EquiposRegis.inSerie.ReadOnly = True
                    EquiposRegis.DescriEquipo.Text = Grid1.Item(1, ActuFila).Value & " (" & Grid1.Item(0, ActuFila).Value & ")"
                    EquiposRegis.Focus()
                ElseIf Equipo(EquIdx).TipoEqu = "LT8" Then
                    EquiposLT8.MdiParent = Me.MdiParent
                    EquiposLT8.Show()
                    EquiposLT8.inSerie.ReadOnly = True
                    EquiposLT8.DescriEquipo.Text = Grid1.Item(1, ActuFila).Value & " (" & Grid1.Item(0, ActuFila).Value & ")"
                    EquiposLT8.Focus()
                ElseIf Strings.Left(Equipo(EquIdx).TipoEqu, 2) = "ZK" Then
                    EquiposZK.MdiParent = Me.MdiParent
                    EquiposZK.Show()
                    EquiposZK.inSerie.ReadOnly = True
                    EquiposZK.DescriEquipo.Text = Grid1.Item(1, ActuFila).Value & " (" & Grid1.Item(0, ActuFila).Value & ")"
                    EquiposZK.Focus()
                End If

                Exit For
            End If
        Next
    End Sub

    Private Sub btEnHora_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEnHora.Click
        Dim HoraEquipo As String
        Dim Zz As String
        Dim Strr As String

        ' Searches up to MaxIdEqu; with no match IdEqu keeps whatever value it had.
        For i As Integer = 1 To MaxIdEqu
            If Equipo(i).Numero = Grid1.Item(0, ActuFila).Value Then
                IdEqu = i
                Exit For
            End If
        Next

        If Strings.Left(Equipo(IdEqu).TipoEqu, 2) <> "ZK" Then
            AddressIP = Equipo(IdEqu).IPAddr
            PuertoIP = Equipo(IdEqu).IPPort
            Comunica2.Armar_Conexion()

            ' Weekday with Monday as 1 replaces the space, so "yyMMdd HHmmss" at the device's
            ' HusoHorario offset becomes "yyMMdd3HHmmss" on a Wednesday, and the leading "1"
            ' completes the command.
            Zz = Weekday(Now, vbMonday)
            Strr = Replace(Format(Now.AddHours(Equipo(IdEqu).HusoHorario), "yyMMdd HHmmss"), " ", Zz)
            HoraEquipo = "1" & Strr

            If Enviar_Este_Comando(HoraEquipo, 2) Then
                MsgBox("Fecha y hora actualizadas")
            End If
        Else
            ' ZK devices get their time through a separate command that carries the device's user
            ' and password.
            Enviar_Comando_ZK("PUTFYH", Equipo(IdEqu).Numero, Equipo(IdEqu).IPAddr, "", "", "", Equipo(IdEqu).Usuario, Equipo(IdEqu).Password)
        End If
    End Sub

    Private Sub Grid1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellContentClick
        If e.RowIndex < 0 Then Exit Sub

        ' Sets the shared IdEqu from the hidden slot column; Val gives 0 for empty text, which
        ' Timer1 and HacerPING treat as no device selected.
        IdEqu = Val(Grid1.Item("IdEquipo", e.RowIndex).Value)
        QueRow = e.RowIndex
    End Sub

    Private Sub MenuAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuAgregar.Click
        ' Add mode disables the grid and every menu except Cancel; with menuAgregar disabled,
        ' Timer1 blinks Label3 around the picker.
        Grid1.Enabled = False
        menuAgregar.Enabled = False
        menuEliminar.Enabled = False
        menuEditar.Enabled = False
        menuActualizar.Enabled = False
        menuSalvar.Enabled = False
        HacerPING.Enabled = False
        menuDatosEqu.Enabled = False
        Label4.Visible = True
        Label3.BringToFront()
        CBtiposEqu.BringToFront()


        menuCancelar.Visible = True
        Timer1.Enabled = True

        ' Cleared so that choosing the same model as in the previous add still opens its form.
        CBtiposEqu.SelectedIndex = -1
        CBtiposEqu.Visible = True
        Label3.Visible = True
    End Sub

    Private Sub MenuCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuCancelar.Click
        ' Restores the menus; on the next tick Timer1 sees menuAgregar enabled and keeps Label3
        ' hidden.
        Grid1.Enabled = True
        menuAgregar.Enabled = True
        menuEliminar.Enabled = True
        menuEditar.Enabled = True
        menuActualizar.Enabled = True
        menuSalvar.Enabled = True
        HacerPING.Enabled = True
        menuDatosEqu.Enabled = True


        Label3.Visible = False
        Label4.Visible = False
        CBtiposEqu.Visible = False
        menuCancelar.Visible = False
    End Sub

    Private Sub menuEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuEliminar.Click
        ' The prompt names the device by its description in column 1, while the removals below use
        ' the serial in column 0.
        Resp = MessageBox.Show("Está seguro de eliminar el equipo " & Grid1.Item(1, ActuFila).Value, _
                               "Eliminar equipo", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If Resp = Windows.Forms.DialogResult.Yes Then
            ' The file entries are keyed by serial, so they are removed before the slot is
            ' cleared.
            Remover_Timbres_Del_Equipo(Grid1.Item(0, ActuFila).Value)
            Remover_CodeFich_Del_Equipo(Grid1.Item(0, ActuFila).Value)
            Remover_Parametros_Del_Equipo(Grid1.Item(0, ActuFila).Value)
            Remover_Tabla_De_Habilitados(Grid1.Item(0, ActuFila).Value)

            For i As Integer = 1 To MaxEquipos
                If Equipo(i).Numero = Grid1.Item(0, ActuFila).Value Then
                    ' Blanking Numero frees the slot; Cargar_Equipos_Local skips it from now on.
                    Equipo(i).Numero = ""
                    Exit For
                End If
            Next

            Grid1.Rows.RemoveAt(ActuFila)

            Salvar_Equipos()
            Cargar_Equipos()

            Cargar_Equipos_Local()
        End If
    End Sub

    Private Sub MenuEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuEditar.Click
        Mostrar_Este_Equipos()
    End Sub

    Private Sub MenuActualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuActualizar.Click
        Cargar_Equipos_Local()
    End Sub

    Private Sub MenuSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSalir.Click
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopped during the tick, then restarted at 1000 ms, so only the first tick uses any
        ' other interval.
        Timer1.Enabled = False

        If IdEqu <> 0 Then
            ' Shows the selected device's local time by adding HusoHorario hours; with IdEqu 0 the
            ' PC's own time is shown.
            btEnHora.Text = Format(Now.AddHours(Equipo(IdEqu).HusoHorario), "HH:mm:ss")
        Else
            btEnHora.Text = Format(Now, "HH:mm:ss")
        End If

        If menuAgregar.Enabled = False Then
            ' Toggling each second while an add is pending makes the picker frame blink.
            Label3.Visible = Not Label3.Visible
        Else
            Label3.Visible = False
        End If

        Timer1.Interval = 1000
        Timer1.Enabled = True
    End Sub

    Private Sub Grid1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Grid1.Scroll
        btEnHora.Top = ((ActuFila - Grid1.FirstDisplayedScrollingRowIndex) * 22) + Grid1.Top + 18
        ' Scrolling moves the button back beside the current row and shows HH:mm until the next
        ' tick restores the seconds.
        btEnHora.Text = Format(Now.AddHours(Equipo(IdEqu).HusoHorario), "HH:mm")
    End Sub

    Private Sub Grid1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellValueChanged
        If Cargando Then Exit Sub

        ' Any edited cell writes the whole row back into the slot named by the IdEquipo column.
        IdEqu = Grid1.Item("IdEquipo", e.RowIndex).Value

        Equipo(IdEqu).Numero = Grid1.Item("Serie", e.RowIndex).Value
        Equipo(IdEqu).Descripcion = Grid1.Item("Descripción", e.RowIndex).Value
        Equipo(IdEqu).Ubicacion = Grid1.Item("Ubicación", e.RowIndex).Value
        Equipo(IdEqu).TipoEqu = Grid1.Item("Tipo", e.RowIndex).Value
        ' Checked sets bit 256; unchecked ANDs with 32511, which clears bit 256 and bit 15 and
        ' above, e.g. 260 becomes 4.
        Equipo(IdEqu).Seteos = IIf(Grid1.Item("ComuAuto", e.RowIndex).Value, _
                                   Equipo(IdEqu).Seteos Or 256, Equipo(IdEqu).Seteos And 32511)

        Salvar_Equipos()
        Cargar_Equipos()

        ' The rebuild sets Cargando, so refilling the grid does not call this handler again.
        Cargar_Equipos_Local()
    End Sub

    Private Sub CBtiposEqu_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBtiposEqu.SelectedIndexChanged
        ' Setting SelectedIndex to -1 also raises this event, so it is ignored; each Refresh
        ' repaints so the picker disappears before the model form opens.
        If CBtiposEqu.SelectedIndex < 0 Then Exit Sub
        Label3.Visible = False
        Label4.Visible = False
        Me.Refresh()
        CBtiposEqu.Visible = False
        Me.Refresh()

        Grid1.Enabled = True
        menuAgregar.Enabled = True
        menuEliminar.Enabled = True
        menuEditar.Enabled = True
        menuActualizar.Enabled = True
        menuSalvar.Enabled = True
        HacerPING.Enabled = True
        menuDatosEqu.Enabled = True


        menuCancelar.Visible = False

        ' A new device gets its model's form with the serial field editable.
        If CBtiposEqu.Text = "M33" Then
            EquiposM33.MdiParent = Me.MdiParent
            EquiposM33.Show()
            EquiposM33.inSerie.ReadOnly = False
        ElseIf CBtiposEqu.Text = "Regis" Then
            EquiposRegis.MdiParent = Me.MdiParent
            EquiposRegis.Show()
            EquiposRegis.inSerie.ReadOnly = False
        ElseIf CBtiposEqu.Text = "Milenio3-LT" Then
        ElseIf CBtiposEqu.Text = "LT8" Then
            EquiposLT8.MdiParent = Me.MdiParent
            EquiposLT8.Show()
            EquiposLT8.inSerie.ReadOnly = False
        ElseIf CBtiposEqu.Text = "ZK" Then
            EquiposZK.MdiParent = Me.MdiParent
            EquiposZK.Show()
            EquiposZK.inSerie.ReadOnly = False
        End If

        Me.Refresh()
    End Sub

    Private Sub HacerPING_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HacerPING.Click

        ' Needs a selected device with an address; quotes are stripped so the address stays one
        ' quoted argument to PING.
        If IdEqu <> 0 And Equipo(IdEqu).IPAddr <> "" Then
            Shell("PING """ & Replace(Equipo(IdEqu).IPAddr, """", "") & """", AppWinStyle.NormalFocus)
        End If
    End Sub

    Private Sub Grid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter opens the editor for the row in ActuFila.
            If Grid1.CurrentCell.RowIndex >= 0 And Grid1.CurrentCell.RowIndex <= Grid1.Rows.Count - 1 Then
                Mostrar_Este_Equipos()
            End If
        End If
    End Sub

    Private Sub menuDatosEqu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDatosEqu.Click
        ' The wait form stays up while the device is queried and is closed before the result is
        ' shown.
        Aguarde_Un_Momento()

        For i As Integer = 1 To MaxIdEqu
            If Equipo(i).Numero = Grid1.Item(0, ActuFila).Value Then
                IdEqu = i
                Exit For
            End If
        Next

        AddressIP = Equipo(IdEqu).IPAddr
        PuertoIP = Equipo(IdEqu).IPPort

        Dim mensax As String = "Número de serie: " & Equipo(IdEqu).Numero & vbCrLf & _
            "Dirección IP: " & Equipo(IdEqu).IPAddr & vbCrLf & _
            "Puerta de enlace: " & Equipo(IdEqu).IPGateway & vbCrLf & _
            "Máscara de red: " & Equipo(IdEqu).IPMask & vbCrLf & _
            "Dirección MAC: " & Equipo(IdEqu).IPMACAddr & vbCrLf

        Comunica2.Armar_Conexion()

        Dim ConexionOK As Boolean = True

        ' An empty reply or "Timeout" counts as no answer; record B is requested only after A has
        ' answered.
        RegistroA = Inicializar_Equipo("A")
        If RegistroA = "" Or RegistroA = "Timeout" Then
            MsgBox("El equipo no responde")
            ConexionOK = False
        End If

        If ConexionOK Then
            RegistroB = Inicializar_Equipo("B")
            If RegistroB = "" Then
                MsgBox("El equipo no responde")
                ConexionOK = False
            End If
        End If

        If ConexionOK Then
            ' Fixed positions in the replies: characters 5-6 come first, then 3-4, then the PC's
            ' current year, then 7-8 and 9-10 as the time, so "xx03151430" shows "15/03/<year>
            ' 14:30"; the count is the last five characters, e.g. "00042" gives 42.
            mensax = mensax & "Fecha y hora del equipo: " & _
                Mid(RegistroA, 5, 2) & "/" & _
                Mid(RegistroA, 3, 2) & "/" & _
                Year(Now) & " " & _
                Mid(RegistroA, 7, 2) & ":" & _
                Mid(RegistroA, 9, 2) & vbCrLf & _
                "Último borrado: " & _
                Mid(RegistroB, 5, 2) & "/" & _
                Mid(RegistroB, 3, 2) & "/" & _
                Year(Now) & " " & _
                Mid(RegistroB, 7, 2) & ":" & _
                Mid(RegistroB, 9, 2) & vbCrLf & _
                "Registros acumulados: " & Val(Strings.Right(RegistroB, 5))
        End If

        Aguarde.Close()
        MsgBox(mensax)
    End Sub
End Class
