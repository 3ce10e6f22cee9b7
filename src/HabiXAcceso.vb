''' <summary>
''' Lets the user tick, for each access point, which people are enabled on it, and send that table
''' to the device. GridA lists the valid reader accesses of known devices. Entering one of its rows
''' builds HeaderTH from the serial and reader, finds the HabiList item with that key and loads the
''' rest of the item into LDH, then ticks GridP from it. Ticking a person writes straight back into
''' LDH and into that HabiList item, creating the item if the access had none. Cargando is raised
''' while code fills the grids, so those values are not taken as user marks.
''' </summary>
Public Class HabiXAcceso
    ''' <summary>
    ''' Guard flag: while True, GridP_CellValueChanged and chkTodos_CheckedChanged ignore changes,
    ''' because the values come from code and not from the user.
    ''' </summary>
    Dim Cargando As Boolean = True
    ''' <summary>
    ''' Index into FiltrosPer of the chosen person filter; 0 means no filter, so every active person
    ''' is listed.
    ''' </summary>
    Dim IdFiltro As Integer = 0
    Dim NoPudoComunicar As Boolean = False
    ''' <summary>
    ''' Always 1024 characters: character p is "1" when the person at index p in Persona is enabled,
    ''' and "0" otherwise.
    ''' </summary>
    Dim LDH As String = "" 'LDH = La definición de habilitaciones para cada persona en el acceso actual
    ''' <summary>
    ''' Position in HabiList of the item for the current access, or -1 while that access has no item
    ''' yet.
    ''' </summary>
    Dim IdxHL As Integer = -1
    ''' <summary>
    ''' Seven-character key of the current access: the serial followed by the reader right-aligned
    ''' in two characters, e.g. serial "12345" and reader 3 give "12345 3".
    ''' </summary>
    Dim HeaderTH As String = ""
    ''' <summary>
    ''' Makes Timer1 blink SalvarCambios until the changes are saved.
    ''' </summary>
    Dim HuboCambios As Boolean = False

    Private Sub HabiXAcceso_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        PararComunicaciones = True
    End Sub

    Private Sub HabiXAcceso_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Cargando = False
        ' Overrides the designer maximum of 940 pixels in height, so the window cannot be made
        ' taller. Where the form's font scaled the controls up (Mono), the form keeps that size.
        Me.Size = New Size(Math.Max(720, Width), Math.Max(540, Height))
        Me.MaximumSize = Me.Size

        ' Persons are loaded before accesses because filling GridA enters its first row, and
        ' GridA_CellEnter ticks the GridP rows that already exist.
        Call Cargar_Filtros_Local()
        Call Cargar_Personas_Local()
        Call Cargar_Accesos_Local()

        Cargando = False
        Timer1.Enabled = True
        Me.Refresh()
    End Sub

    Private Sub HabiXAcceso_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        GridA.Focus()
    End Sub

    Private Sub Cerrar_Click(sender As System.Object, e As System.EventArgs) Handles Cerrar.Click
        Me.Close()
    End Sub

    Private Sub Cargar_Accesos_Local()
        Dim Codigo As String = ""
        Dim Tipo As String = ""
        Dim HabiLectores As String = ""
        Dim i As Integer

        GridA.Rows.Clear()
        ' Keeps only CodeFich entries whose device serial is found among the first 64 Equipo
        ' entries and whose code is a reader code of that device type: 20 to 27 for M33, and 20 to
        ' 23 for LT8, ZK* and REGIS.
        For k As Integer = 1 To 16384
            If CodeFich(k).Serie <> "" Then 'Carga los accesos que son válidos para habilitar
                Codigo = ""
                For i = 1 To 64 'Espera encontrar el equipo
                    ' After Exit For, i still points at the matching device, so Equipo(i).Numero
                    ' on the Add line belongs to this entry.
                    If Equipo(i).Numero = CodeFich(k).Serie Then
                        Codigo = Equipo(i).Codigo
                        Tipo = UCase(Equipo(i).TipoEqu)
                        Exit For
                    End If
                Next
                If Codigo <> "" Then ' Se trata de un equipo válido
                    If Tipo = "M33" Then
                        HabiLectores = ",20,21,22,23,24,25,26,27,"
                    ElseIf Tipo = "LT8" Or Strings.Left(Tipo, 2) = "ZK" Then
                        HabiLectores = ",20,21,22,23,"
                    ElseIf Tipo = "REGIS" Then
                        HabiLectores = ",20,21,22,23,"
                    End If
                    If CodeFich(k).CFValido Then
                        If InStr(HabiLectores, "," & CodeFich(k).Codigo & ",") > 0 Then
                            GridA.Rows.Add(Codigo, CodeFich(k).Acceso, Equipo(i).Numero, CodeFich(k).Lector)
                        End If
                    End If
                End If
            End If
        Next
        GridA.Sort(GridA.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
        ' Mono entra a la primera fila al agregarla, antes de tener sus valores: se vuelve a entrar.
        GridA.CurrentCell = Nothing
        If GridA.Rows.Count > 0 Then GridA.CurrentCell = GridA.Rows(0).Cells(0)
    End Sub

    Private Sub Cargar_Personas_Local()
        Dim SeTrajo As Boolean = False
        ' Mientras se llena la grilla sus valores no son marcas del usuario.
        Cargando = True
        GridP.Rows.Clear()

        For p As Integer = 1 To MaxPersonas
            ' Bit 1 of Status must be set and the Id must be nonzero for a person to be listed.
            If (Persona(p).Status And 1) = 1 And Persona(p).Id <> 0 Then
                SeTrajo = False
                If IdFiltro > 0 Then
                    SeTrajo = True
                    ' VB evaluates And before Or, so each division test reads: the filter is just
                    ' "," (any value), or the comma-wrapped list contains the person's division,
                    ' e.g. ",3,7," accepts Divi1 = 7.
                    SeTrajo = SeTrajo And (FiltrosPer(IdFiltro).Filtro1 = "," Or FiltrosPer(IdFiltro).Filtro1 <> "," And InStr(FiltrosPer(IdFiltro).Filtro1, "," & Persona(p).Divi1 & ",") > 0)
                    SeTrajo = SeTrajo And (FiltrosPer(IdFiltro).Filtro2 = "," Or FiltrosPer(IdFiltro).Filtro2 <> "," And InStr(FiltrosPer(IdFiltro).Filtro2, "," & Persona(p).Divi2 & ",") > 0)
                    SeTrajo = SeTrajo And (FiltrosPer(IdFiltro).Filtro3 = "," Or FiltrosPer(IdFiltro).Filtro3 <> "," And InStr(FiltrosPer(IdFiltro).Filtro3, "," & Persona(p).Divi3 & ",") > 0)
                    SeTrajo = SeTrajo And (FiltrosPer(IdFiltro).Filtro4 = "," Or FiltrosPer(IdFiltro).Filtro4 <> "," And InStr(FiltrosPer(IdFiltro).Filtro4, "," & Persona(p).Divi4 & ",") > 0)
                    SeTrajo = SeTrajo And (FiltrosPer(IdFiltro).Filtro5 = "," Or FiltrosPer(IdFiltro).Filtro5 <> "," And InStr(FiltrosPer(IdFiltro).Filtro5, "," & Persona(p).Divi5 & ",") > 0)
                    SeTrajo = SeTrajo And (FiltrosPer(IdFiltro).Filtro6 = "," Or FiltrosPer(IdFiltro).Filtro6 <> "," And InStr(FiltrosPer(IdFiltro).Filtro6, "," & Persona(p).Divi6 & ",") > 0)
                    SeTrajo = SeTrajo And (FiltrosPer(IdFiltro).Filtro7 = "," Or FiltrosPer(IdFiltro).Filtro7 <> "," And InStr(FiltrosPer(IdFiltro).Filtro7, "," & Persona(p).Divi7 & ",") > 0)
                    ' A Filtro8 of "3" accepts any sex; otherwise Sexo must equal its numeric
                    ' value.
                    SeTrajo = SeTrajo And (FiltrosPer(IdFiltro).Filtro8 = "3" Or Persona(p).Sexo = Val(FiltrosPer(IdFiltro).Filtro8))
                Else
                    SeTrajo = True
                End If
                If SeTrajo Then
                    If BusText.Text = "" Then 'Llenar sin ninguna busqueda
                        ' Column 4 keeps the Persona index, so sorting the grid does not lose the
                        ' link to LDH positions.
                        GridP.Rows.Add(False, Persona(p).Apellido & IIf(Persona(p).Nombre <> "", ", " & Persona(p).Nombre, ""), Persona(p).Legajo, Persona(p).TNDocumento, CStr(p))
                    Else 'Hay un criterio de búsqueda
                        If InStr(UCase(Persona(p).Apellido), UCase(BusText.Text)) > 0 _
                        Or InStr(UCase(Persona(p).Nombre), UCase(BusText.Text)) > 0 _
                        Or InStr(UCase(Persona(p).TNDocumento), UCase(BusText.Text)) > 0 _
                        Or InStr(UCase(Persona(p).Legajo), UCase(BusText.Text)) > 0 Then
                            GridP.Rows.Add(False, Persona(p).Apellido & IIf(Persona(p).Nombre <> "", ", " & Persona(p).Nombre, ""), Persona(p).Legajo, Persona(p).TNDocumento, CStr(p))
                        End If
                    End If
                End If
            End If
        Next
        GridP.Sort(GridP.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
        If GridP.Rows.Count > 0 Then GridP.CurrentCell = GridP.Rows(0).Cells(0)
        Cargando = False
    End Sub

    Private Sub Cargar_Filtros_Local()
        CBFiltros.Items.Clear()
        CBFiltros.Items.Add("")
        ' Stops at the first unnamed filter, so only filters before a gap are offered; the blank
        ' first item stands for no filter.
        For i As Integer = 1 To 100
            If FiltrosPer(i).Nombre <> "" Then
                CBFiltros.Items.Add(FiltrosPer(i).Nombre)
            Else
                Exit For
            End If
        Next
    End Sub

    Private Sub GridA_CellEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridA.CellEnter
        Cargando = True 'Cargando como variable Global es para que no desencadene el evento change del grid de personas
        Dim p As Integer
        Dim f As Integer = GridP.Rows.Count - 1
        Dim s As Integer
        Dim h As Integer = HabiList.Items.Count - 1
        Dim KeyT As Integer = FreeFile()

        ' The GASerie and GALector cells of the entered row give the key searched in HabiList.
        HeaderTH = GridA.Item("GASerie", e.RowIndex).Value & Strings.Right("  " & GridA.Item("GALector", e.RowIndex).Value, 2)
        For p = 0 To f
            GridP.Item("GPHabi", p).Value = False
        Next
        IdxHL = -1
        chkTodos.Checked = False
        ' An access with no HabiList item starts with no one enabled.
        LDH = StrDup(1024, "0")
        For s = 0 To h
            If Mid(HabiList.Items(s), 1, 7) = HeaderTH Then
                IdxHL = s
                LDH = Mid(HabiList.Items(s), 8)
                Exit For
            End If
        Next
        For p = 0 To f
            ' Each row's checkbox takes the LDH character at its person index; an index past the
            ' end of LDH yields "" and so unticked.
            GridP.Item("GPHabi", p).Value = (Mid(LDH, Val(GridP.Item("GPIdPer", p).Value), 1) = "1")
        Next
        Cargando = False
    End Sub

    Private Sub GridA_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles GridA.CurrentCellDirtyStateChanged
        If GridA.IsCurrentCellDirty Then
            ' Committing at once lets the edit take effect without waiting for the cell to be
            ' left.
            GridA.CommitEdit(DataGridViewDataErrorContexts.Commit)
            Application.DoEvents()
        End If
    End Sub

    Private Sub GridP_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridP.CellValueChanged
        If Cargando Then Exit Sub
        If e.ColumnIndex = 0 Then
            ' Overwrites the one character of LDH at the person's index, e.g. ticking person 3
            ' makes it "001" followed by the rest.
            Mid(LDH, Val(GridP.Item("GPIdPer", e.RowIndex).Value), 1) = IIf(GridP.Item("GPHabi", e.RowIndex).Value, "1", "0")
            ' Un acceso sin tabla recibe la suya.
            If IdxHL < 0 Then HabiList.Items.Add(HeaderTH & LDH) : IdxHL = HabiList.Items.Count - 1
            ' Rebuilds the item as its own seven-character key plus the new LDH, so HabiList
            ' always holds the current marks.
            HabiList.Items(IdxHL) = Mid(HabiList.Items(IdxHL), 1, 7) & LDH
        End If
    End Sub

    Private Sub GridP_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles GridP.CurrentCellDirtyStateChanged
        If GridP.IsCurrentCellDirty Then
            ' Without this commit, a checkbox click would raise CellValueChanged only after the
            ' cell is left, and LDH would lag behind the screen.
            GridP.CommitEdit(DataGridViewDataErrorContexts.Commit)
            Application.DoEvents()
            HuboCambios = True
        End If
    End Sub

    Private Sub SalvarCambios_Click(sender As System.Object, e As System.EventArgs) Handles SalvarCambios.Click
        lbOcupado.BackColor = Color.Red
        Call Salvar_Habilitaciones()
        lbOcupado.BackColor = Color.Lime
        HuboCambios = False
    End Sub

    Private Sub chkTodos_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTodos.CheckedChanged
        If Cargando Then Exit Sub
        ' Only the rows now shown, after filter or search, are changed; each change goes through
        ' GridP_CellValueChanged into LDH.
        For p As Integer = 0 To GridP.Rows.Count - 1
            GridP.Item("GPHabi", p).Value = chkTodos.Checked
        Next
        HuboCambios = True
    End Sub

    Private Sub CBFiltros_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CBFiltros.SelectedIndexChanged
        IdFiltro = 0
        BusText.Text = ""
        For i As Integer = 0 To 1000
            ' The first FiltrosPer entry whose name equals the chosen text wins; if none matches,
            ' IdFiltro stays 0.
            If FiltrosPer(i).Nombre = CBFiltros.Text Then IdFiltro = i : Exit For
        Next
        Call Cargar_Personas_Local()
    End Sub

    Private Sub FiltrarPersonas_Click(sender As System.Object, e As System.EventArgs) Handles FiltrarPersonas.Click
        FiltroPer.MdiParent = Me.MdiParent
        FiltroPer.Show()
    End Sub

    Private Sub BuscarPer_Click(sender As System.Object, e As System.EventArgs) Handles BuscarPer.Click
        Call Buscar_Persona()
    End Sub

    Private Sub Buscar_Persona()
        If BusText.Text = "" Then
            MsgBox("Debe digitar algún dato para buscar")
            Exit Sub 'Que no haga nada si el texto está vacío
        Else
            ' Clearing the filter also clears the search text, so the text is put back.
            Dim Buscado As String = BusText.Text
            ' Setting index 0 raises CBFiltros_SelectedIndexChanged when the index really changes,
            ' which clears BusText and reloads the grid.
            CBFiltros.SelectedIndex = 0
            BusText.Text = Buscado
            Cargando = True
            GridP.Rows.Clear()

            For ip As Integer = 1 To MaxPersonas
                ' Unlike Cargar_Personas_Local, this search ignores Status and filters and takes
                ' any person with a Legajo. It also matches card numbers, comparing them as stored
                ' against the upper-cased text.
                If Persona(ip).Legajo <> "" Then
                    If InStr(UCase(Persona(ip).Apellido), UCase(BusText.Text)) > 0 _
                    Or InStr(UCase(Persona(ip).Nombre), UCase(BusText.Text)) > 0 _
                    Or InStr(UCase(Persona(ip).Legajo), UCase(BusText.Text)) > 0 _
                    Or InStr(UCase(Persona(ip).TNDocumento), UCase(BusText.Text)) > 0 _
                    Or InStr(Persona(ip).Tarjeta1, UCase(BusText.Text)) > 0 _
                    Or InStr(Persona(ip).Tarjeta2, UCase(BusText.Text)) > 0 Then
                        GridP.Rows.Add(False, Persona(ip).Apellido & IIf(Persona(ip).Nombre <> "", ", " & Persona(ip).Nombre, ""), Persona(ip).Legajo, Persona(ip).TNDocumento, CStr(ip))
                    End If
                End If
            Next
            GridP.Sort(GridP.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
            If GridP.Rows.Count > 0 Then GridP.CurrentCell = GridP.Rows(0).Cells(0)
            Cargando = False
        End If
    End Sub

    Private Sub BusText_TextChanged(sender As System.Object, e As System.EventArgs) Handles BusText.TextChanged
        BuscarPer.Enabled = BusText.Text <> ""
    End Sub

    Private Sub BusText_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles BusText.KeyDown
        ' Enter reloads through the current filter and matches only name, document and Legajo, not
        ' cards.
        If e.KeyCode = Keys.Enter Then Cargar_Personas_Local()
    End Sub

    Private Sub btEnviar_Click(sender As System.Object, e As System.EventArgs) Handles btEnviar.Click
        PararComunicaciones = False
        Dim iniDeAcceso, finDeAcceso, i As Integer
        ' With no access in the grid there is none to send.
        If GridA.CurrentCell Is Nothing And Not chkDeTodos.Checked Then Exit Sub
        iniDeAcceso = 0 : finDeAcceso = 0
        Cargando = True
        If chkDeTodos.Checked Then
            iniDeAcceso = 0
            finDeAcceso = GridA.Rows.Count - 1
        Else
            ' Without chkDeTodos only the access in the current row is sent.
            iniDeAcceso = GridA.CurrentCell.RowIndex
            finDeAcceso = GridA.CurrentCell.RowIndex
        End If
        Barra1.Minimum = 0
        ' The progress bar is sized from the person rows and is handed to ModuleSendHabi, which
        ' drives it.
        Barra1.Maximum = GridP.Rows.Count + 1

        For i = iniDeAcceso To finDeAcceso
            ' Moving to the row raises GridA_CellEnter, which sets HeaderTH and LDH for this
            ' access before Enviar_Excepciones uses them.
            GridA.CurrentCell = GridA.Rows(i).Cells(0)
            Application.DoEvents()
            NoPudoComunicar = False

Vuelve:
            lbOcupado.BackColor = Color.Yellow
            lbEnviandoA.Text = "Enviando habilitados al acceso: " & GridA.Item("GAAcceso", GridA.CurrentCell.RowIndex).Value
            lbEnviandoA.Visible = True
            If Not Enviar_Excepciones() Then
                Resp = MessageBox.Show("Envío de habilitados no logrado." & vbCrLf & "Desea repetir el mismo envío", "Reintentar envío", MessageBoxButtons.YesNo)
                If Resp = MsgBoxResult.Yes Then
                    ' Yes repeats the same access as often as the user asks; No goes on to the
                    ' next one.
                    GoTo Vuelve
                End If
            End If
            lbEnviandoA.Visible = False
            lbOcupado.BackColor = Color.Lime
            Application.DoEvents()
            Call Espera(0.5)
        Next
        ' Si la celda actual no cambió no hubo CellEnter, y la grilla vuelve a tomar las marcas.
        Cargando = False
    End Sub

    Private Function Enviar_Excepciones()
        If PararComunicaciones Then
            ' Once btParar or closing the form sets PararComunicaciones, each remaining access
            ' reports success without sending, so the loop finishes without prompting.
            Return True
        Else
            Application.DoEvents()
            ModuleSendHabi.Barra1 = Barra1
            ModuleSendHabi.lbOcupado = lbOcupado
            ' The table is chosen by HeaderTH, so the caller must have entered the access row
            ' first; the result of the module call is what this function returns.
            Enviar_Excepciones = ModuleSendHabi.Enviar_Tabla_A_Equipo(HeaderTH)
        End If
    End Function

    Private Sub Timer1_Tick(sender As Object, e As System.EventArgs) Handles Timer1.Tick
        If HuboCambios Then
            ' Switches colour on each tick, making the button blink while there are unsaved
            ' changes.
            SalvarCambios.BackColor = IIf(SalvarCambios.BackColor = SystemColors.Control, Color.LightCoral, SystemColors.Control)
        Else
            SalvarCambios.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub btParar_Click(sender As System.Object, e As System.EventArgs) Handles btParar.Click
        PararComunicaciones = True
    End Sub
End Class
