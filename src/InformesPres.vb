Partial Public Class InformesPres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Item order sets the order of the personal-data report columns, and each item's check state
    ''' sets whether its column is shown. The closing handler writes both back to DatosInfPre.
    ''' </summary>
    Friend WithEvents DatosList As System.Windows.Forms.CheckedListBox
    Friend WithEvents Acceso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fecha As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Grid indexes of the personal-data columns, set only when a list item matches; otherwise they
    ''' keep their prior value, 0 at first.
    ''' </summary>
    Dim ColApNo, ColLega, ColTarj, ColDocu, ColAcce As Integer
    ''' <summary>
    ''' The division columns follow the same keep-prior-value rule. Of all these indexes, only
    ''' ColLega is handed on to Listados.
    ''' </summary>
    Dim ColDiv1, ColDiv2, ColDiv3, ColDiv4, ColDiv5, ColDiv6, ColDiv7 As Integer

    ' Accesos marcados como entrada (E) o salida (S) en GridAcc, entre comas: ",VIRTUALE,Puerta,"
    Dim EntCodes, SalCodes As String
    ReadOnly DeltaDia As TimeSpan = TimeSpan.FromDays(1)
    ReadOnly DeltaSegundo As TimeSpan = TimeSpan.FromSeconds(1)

    ''' <summary>
    ''' Ponen DTDesde a las 00:00 y DTHasta a las 23:59 del día, la semana (lunes a domingo), la
    ''' quincena (1 a 15 o 16 a fin de mes) o el mes que contiene la fecha D.
    ''' </summary>
    Private Sub Fijar_Periodo(ByVal Inicio As Date, ByVal Fin As Date)
        DTDesde.Value = Inicio.Date
        ' 1439 minutes is 24×60−1, so the end lands on 23:59:00 of Fin's day.
        DTHasta.Value = Fin.Date.AddMinutes(1439)
    End Sub
    Private Sub Ultimo_Dia(ByVal D As Date)
        Fijar_Periodo(D, D)
    End Sub
    Private Sub Ultima_Semana(ByVal D As Date)
        ' Weekday counted from Monday gives 1 for Monday through 7 for Sunday. A Thursday gives 4,
        ' so AddDays(−3) reaches Monday, and a Monday stays put.
        Dim Lunes As Date = D.AddDays(1 - Weekday(D, FirstDayOfWeek.Monday))
        Fijar_Periodo(Lunes, Lunes.AddDays(6))
    End Sub
    Private Sub Ultima_Quincena(ByVal D As Date)
        If D.Day <= 15 Then
            Fijar_Periodo(DateSerial(D.Year, D.Month, 1), DateSerial(D.Year, D.Month, 15))
        Else
            ' Day 0 of the next month resolves to the last day of this month. In December, month
            ' 13 rolls into January of the next year and day 0 backs up to the 31st.
            Fijar_Periodo(DateSerial(D.Year, D.Month, 16), DateSerial(D.Year, D.Month + 1, 0))
        End If
    End Sub
    Private Sub Ultimo_Mes(ByVal D As Date)
        ' The end date uses the same day-0 rule as the second half of a quincena, so months of any
        ' length and December are all covered.
        Fijar_Periodo(DateSerial(D.Year, D.Month, 1), DateSerial(D.Year, D.Month + 1, 0))
    End Sub

    Private Sub InformesPres_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Prop As String
        ' Cargando stays True until the last line of this handler, so it brackets every control
        ' change made while loading.
        Cargando = True
        ' ReDim without Preserve gives 367 empty slots, 0 to 366, and discards any earlier
        ' contents.
        ReDim H_Dias(366)
        ' −1 means no holiday row is selected; btFeriados_Click sets it to 0 only when holidays
        ' exist.
        FeriRow = -1
        ' Desde is the anchor date that the period buttons move back and forth.
        Desde = Today
        ' Los accesos de los códigos válidos, con entrada o salida según sus propiedades
        GridAcc.Rows.Clear()
        ' Every code slot is scanned, and each distinct trimmed Acceso becomes one grid row.
        For k As Integer = 1 To 16384
            ' VB's And does not short-circuit, so all three tests run for every slot.
            If CodeFich(k).Serie <> "" And CodeFich(k).CFValido And Trim(CodeFich(k).Acceso) <> "" Then
                ' The loop runs one step past the last row. Reaching r = Rows.Count means no
                ' existing row had this access, so it is added there.
                For r As Integer = 0 To GridAcc.Rows.Count
                    If r = GridAcc.Rows.Count Then
                        Prop = CodeFich(k).Propiedades
                        ' New rows start checked. E wins when Propiedades holds both letters;
                        ' neither letter leaves the E/S cell empty.
                        GridAcc.Rows.Add(True, Trim(CodeFich(k).Acceso), IIf(InStr(Prop, "E") > 0, "E", IIf(InStr(Prop, "S") > 0, "S", "")))
                        Exit For
                    ElseIf GridAcc.Item(1, r).Value = Trim(CodeFich(k).Acceso) Then
                        Exit For
                    End If
                Next
            End If
        Next
        CBFiltros.Items.Clear()
        ' The blank first entry stands for no filter, matching IdFiltro 0 in
        ' CBFiltros_SelectedIndexChanged.
        CBFiltros.Items.Add("")
        For n As Integer = 1 To 100
            ' Listing stops at the first unnamed slot, so filters stored after a gap never appear.
            If FiltrosPer(n).Nombre = "" Then Exit For
            CBFiltros.Items.Add(FiltrosPer(n).Nombre)
        Next
        Cargar_Personas_Local(0)
        DatosList.Items.Clear()
        For n As Integer = 0 To 14
            ' Fifteen items, 0 to 14, the same range the closing handler saves. Activo = 1 is the
            ' only value that checks an item.
            DatosList.Items.Add(DatosInfPre(n).Descripcion, DatosInfPre(n).Activo = 1)
        Next
        CBPeriodos.Items.Clear()
        CBPeriodos.Items.AddRange(New String() {"Día", "Semana", "Quincena", "Mes"})
        CBBreack.Items.Clear()
        CBBreack.Items.AddRange(New String() {"Sin corte", "0:15", "0:30", "0:45", "1:00", "1:30", "2:00"})
        ' Index 0, "Sin corte", makes btHacerInforme_Click send an empty CorteDelInforme.
        CBBreack.SelectedIndex = 0
        CheckBox1.Checked = ChkFichCal
        CheckBox2.Checked = ChkPriUlt
        chkTMinDesc.Checked = ChkMinimo12H
        ' MinimoDescanso is taken as minutes after midnight of the control's current date; for
        ' example, 720 shows 12:00.
        DTMinDescanso.Value = DTMinDescanso.Value.Date.AddMinutes(MinimoDescanso)
        DTMinDescanso.Enabled = ChkMinimo12H
        ' Setting the index from −1 raises SelectedIndexChanged while Cargando is still True.
        CBPeriodos.SelectedIndex = 0
        Cargando = False
    End Sub

    ''' <summary>
    ''' Las personas activas que pasan el filtro elegido; el índice va al final de cada ítem.
    ''' </summary>
    Private Sub Cargar_Personas_Local(ByVal IdFiltro As Integer)
        PerList.Items.Clear()
        For p As Integer = 1 To MaxPersonas
            ' Id > 0 and bit 1 of Status mark an active person. And evaluates all three terms, so
            ' the filter check also runs for inactive slots.
            If Persona(p).Id > 0 And (Persona(p).Status And 1) = 1 And Persona_En_El_Filtro(IdFiltro, p) Then
                ' The 100 spaces push the index out of view. The person's slot number is then
                ' recovered from the end of the text.
                PerList.Items.Add(Persona(p).Apellido & ", " & Persona(p).Nombre & Space(100) & p)
            End If
        Next
    End Sub

    Private Sub btHacerInforme_Click(sender As Object, e As EventArgs) Handles btHacerInforme.Click
        ' The type comes from the stored settings, giving "P", "PCal", "PPyU" or "PCalPyU".
        Dim Tipo As String = "P" & IIf(ChkFichCal, "Cal", "") & IIf(ChkPriUlt, "PyU", "")
        ' Entradas y salidas según la columna E/S, más las fichadas virtuales de Listados
        EntCodes = ",VIRTUALE,"
        ' Each list begins and ends with a comma, so a search for ",code," matches whole access
        ' names only.
        SalCodes = ",VIRTUALS,"
        For r As Integer = 0 To GridAcc.Rows.Count - 1
            ' The E/S cell is compared in upper case, so a lower-case e or s typed by hand still
            ' counts.
            If UCase(GridAcc.Item(2, r).Value) = "E" Then EntCodes &= Trim(GridAcc.Item(1, r).Value) & ","
            If UCase(GridAcc.Item(2, r).Value) = "S" Then SalCodes &= Trim(GridAcc.Item(1, r).Value) & ","
        Next
        Listados.TipoList = "P"
        ' IIf evaluates both branches, but only the Text of a chosen break beyond "Sin corte"
        ' (e.g. "0:30") is kept; otherwise the result is empty.
        CorteDelInforme = IIf(chkHayCorte.Checked And CBBreack.SelectedIndex > 0, CBBreack.Text, "")
        ' The columns, and the Col indexes they set, must exist before either generator fills
        ' rows.
        Prepare_Pantalla_Listados(Tipo)
        ' With the minimum-rest option on, Generar_Informe_Pre_Cor runs without the type or
        ' progress bar arguments.
        If chkTMinDesc.Checked Then
            Generar_Informe_Pre_Cor()
        Else
            Generar_Informe_Pre(Tipo, PBFich)
        End If
        ' BringToFront raises the report window even if it was already open behind others.
        Listados.Show()
        Listados.BringToFront()
    End Sub

    Private Sub Cerrar_Click(sender As Object, e As EventArgs) Handles Cerrar.Click
        Me.Close()
    End Sub

    Private Sub InformesPres_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Settings are written only after Mover_Dato has reordered the list.
        If Not HuboCambios Then Exit Sub
        For n As Integer = 0 To 14
            ' Descriptions are stored in their current order, so the next load rebuilds the list,
            ' and later the columns, in that order.
            DatosInfPre(n).Descripcion = DatosList.Items(n)
            DatosInfPre(n).Activo = IIf(DatosList.GetItemChecked(n), 1, 0)
        Next
        Salvar_ZENBETECWinINI()
    End Sub

    Private Sub chkAccTodos_CheckedChanged(sender As Object, e As EventArgs) Handles chkAccTodos.CheckedChanged
        For r As Integer = 0 To GridAcc.Rows.Count - 1
            ' Column 0 is the check column that new rows start with set to True.
            GridAcc.Item(0, r).Value = chkAccTodos.Checked
        Next
    End Sub

    Private Sub chkPerTodos_CheckedChanged(sender As Object, e As EventArgs) Handles chkPerTodos.CheckedChanged
        SetChecked(PerList, chkPerTodos.Checked)
    End Sub

    Private Sub CBFiltros_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBFiltros.SelectedIndexChanged
        Dim IdFiltro As Integer = 0
        For n As Integer = 1 To 100
            ' With blank text, IdFiltro stays 0. Otherwise the first filter whose name matches
            ' wins; the colon keeps Exit For inside the If.
            If CBFiltros.Text <> "" And FiltrosPer(n).Nombre = CBFiltros.Text Then IdFiltro = n : Exit For
        Next
        Cargar_Personas_Local(IdFiltro)
    End Sub

    Private Sub FiltrarPersonas_Click(sender As Object, e As EventArgs) Handles FiltrarPersonas.Click
        ' The filter window becomes a child of the same MDI parent as this form.
        FiltroPer.MdiParent = Me.MdiParent
        FiltroPer.Show()
    End Sub

    Private Sub BuscarPer_Click(sender As Object, e As EventArgs) Handles BuscarPer.Click
        Buscar_Personas_Por_Parte(CBFiltros, PerList, BusText.Text)
    End Sub

    Private Sub BusText_KeyDown(sender As Object, e As KeyEventArgs) Handles BusText.KeyDown
        If e.KeyCode = Keys.Enter Then Buscar_Personas_Por_Parte(CBFiltros, PerList, BusText.Text)
    End Sub

    ' El período anterior contiene el día previo a DTDesde; el posterior, el siguiente a DTHasta.
    Private Sub btAnterior_Click(sender As Object, e As EventArgs) Handles btAnterior.Click
        ' Desde is moved before Seleccionar_Periodo is called, so that routine sees the new date.
        Desde = DTDesde.Value.Date.AddDays(-1)
        Seleccionar_Periodo()
    End Sub

    Private Sub btPosterior_Click(sender As Object, e As EventArgs) Handles btPosterior.Click
        Desde = DTHasta.Value.Date.AddDays(1)
        Seleccionar_Periodo()
    End Sub

    Private Sub btQueDatos_Click(sender As Object, e As EventArgs) Handles btQueDatos.Click
        ' A Left beyond the client width counts as parked. The first click moves the panel over
        ' PerList; the next moves it back to x = 749.
        If GBDatosInfo.Left > Me.ClientSize.Width Then
            GBDatosInfo.Location = PerList.Location
            GBDatosInfo.BringToFront()
        Else
            GBDatosInfo.Left = 749
        End If
    End Sub

    Private Sub btSubeDato_Click(sender As Object, e As EventArgs) Handles btSubeDato.Click
        ' The first item has nothing above it, so index 0 does nothing.
        If DatosList.SelectedIndex > 0 Then Mover_Dato(DatosList.SelectedIndex, DatosList.SelectedIndex - 1)
    End Sub

    Private Sub btBajaDato_Click(sender As Object, e As EventArgs) Handles btBajaDato.Click
        ' A selection of −1 or the last item does nothing.
        If DatosList.SelectedIndex >= 0 And DatosList.SelectedIndex < DatosList.Items.Count - 1 Then Mover_Dato(DatosList.SelectedIndex, DatosList.SelectedIndex + 1)
    End Sub

    Private Sub Mover_Dato(ByVal De As Integer, ByVal A As Integer)
        Dim Dato As String = DatosList.Items(De)
        Dim Marca As Boolean = DatosList.GetItemChecked(De)
        DatosList.Items(De) = DatosList.Items(A)
        ' Each check state is set right after its text swap, so the checks travel with their
        ' texts.
        DatosList.SetItemChecked(De, DatosList.GetItemChecked(A))
        DatosList.Items(A) = Dato
        DatosList.SetItemChecked(A, Marca)
        ' The selection follows the moved item, so repeated clicks keep moving the same entry.
        DatosList.SelectedIndex = A
        ' This flag is what lets the closing handler save the new order.
        HuboCambios = True
    End Sub

    Private Sub btFeriados_Click(sender As Object, e As EventArgs) Handles btFeriados.Click
        GridFeri.Rows.Clear()
        ' All 64 slots are read and empty ones skipped, so gaps in the table are allowed.
        For n As Integer = 1 To 64
            ' The last 10 characters form the date cell and the trimmed rest the name. An entry
            ' shorter than 10 characters makes Left get a negative length, which raises an
            ' ArgumentException.
            If Feriado(n) <> "" Then GridFeri.Rows.Add(Trim(Strings.Left(Feriado(n), Feriado(n).Length - 10)), Strings.Right(Feriado(n), 10))
        Next
        lbQtyFer.Text = GridFeri.Rows.Count & " feriados cargados"
        ' The first row becomes current, or −1 when the grid is empty.
        FeriRow = IIf(GridFeri.Rows.Count > 0, 0, -1)
        ' GuardarFeri starts disabled each time the panel opens.
        GuardarFeri.Enabled = False
        GBFeriados.Visible = True
        GBFeriados.BringToFront()
        chkPerTodos.Visible = False
        ' The holiday panel takes the place of the person list, which is hidden with its
        ' select-all box.
        PerList.Visible = False
    End Sub

    ' Abre la ventana del archivo de salida que nombra el botón, como el menú del mismo nombre.
    Private Sub btRecuFich_Click(sender As Object, e As EventArgs) Handles btRecuFich.Click
        ' PerformClick raises the menu item's Click event, so the same handler runs as from the
        ' menu.
        CyvaNex.menuFormatoReg.PerformClick()
    End Sub


    ''' <summary>
    ''' Builds the 25 report columns. Personal-data columns follow DatosList order, and the fixed
    ''' date and time columns start at index 12.
    ''' </summary>
    Private Sub Prepare_Pantalla_Listados(ByVal Tipo As String)
        ' The report window becomes a child of CyvaNex.
        Listados.MdiParent = CyvaNex
        With Listados.Grid1
            .Columns.Clear()
            'Preparamos columnas
            For I = 0 To 24
                ' Indexes below assume the grid starts with no columns, so these are 0 to 24; each
                ' is named by its index until renamed.
                .Columns.Add(I, "")
                ' Header clicks never re-sort rows, so rows keep the order they were filled in.
                .Columns(I).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(I).ReadOnly = True
            Next
            For I = 0 To 13
                ' DatosList needs at least 14 items. Item I's text picks the column's settings;
                ' the first matching branch wins, and text matching none leaves the column with
                ' its index name and visible.
                .Columns(I).HeaderText = DatosList.Items(I)
                ' The fixed names are tested before the division titles, so a division titled like
                ' one of them takes the fixed branch.
                If .Columns(I).HeaderText = "Apellido y nombre" Then
                    .Columns(I).Name = "ApeNom"
                    .Columns(I).Width = 210
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ' CheckState is 0 unchecked, 1 checked and 2 indeterminate, so only an
                    ' unchecked item hides its column.
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColApNo = I
                ElseIf .Columns(I).HeaderText = "Documento" Then
                    .Columns(I).Name = "Docu"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColDocu = I
                ElseIf .Columns(I).HeaderText = "Legajo" Then
                    .Columns(I).Name = "Legajo"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColLega = I
                ElseIf .Columns(I).HeaderText = "Tarjeta" Then
                    .Columns(I).Name = "Tarjeta"
                    .Columns(I).Width = 65
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColTarj = I
                ElseIf .Columns(I).HeaderText = "Acceso" Then
                    .Columns(I).Name = "Acceso"
                    .Columns(I).Width = 70
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColAcce = I
                ElseIf .Columns(I).HeaderText = TituDivision1 Then
                    .Columns(I).Name = "TituDiv1"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColDiv1 = I
                ElseIf .Columns(I).HeaderText = TituDivision2 Then
                    .Columns(I).Name = "TituDiv2"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColDiv2 = I
                ElseIf .Columns(I).HeaderText = TituDivision3 Then
                    .Columns(I).Name = "TituDiv3"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColDiv3 = I
                ElseIf .Columns(I).HeaderText = TituDivision4 Then
                    .Columns(I).Name = "TituDiv4"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColDiv4 = I
                ElseIf .Columns(I).HeaderText = TituDivision5 Then
                    .Columns(I).Name = "TituDiv5"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColDiv5 = I
                ElseIf .Columns(I).HeaderText = TituDivision6 Then
                    .Columns(I).Name = "TituDiv6"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColDiv6 = I
                ElseIf .Columns(I).HeaderText = TituDivision7 Then
                    .Columns(I).Name = "TituDiv7"
                    .Columns(I).Width = 80
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Columns(I).Visible = CBool(DatosList.GetItemCheckState(I))
                    ColDiv7 = I
                End If
            Next
            ' Listados receives the legajo index now, before any rows are filled.
            Listados.ColLega = ColLega
            ' Columns 12 and 13 were titled from the list above; these fixed headers replace those
            ' titles, and check states 12 and 13 instead drive columns 23 and 24.
            .Columns(12).HeaderText = "Fecha"
            ' Visible is not reset here. If item 12 or 13 matched a branch above while unchecked,
            ' Fecha or Entra1 keeps that hidden state, and the matching Col index still points at
            ' it.
            .Columns(12).Name = "Fecha"
            .Columns(12).Width = 80
            .Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(13).HeaderText = "Entra"
            .Columns(13).Name = "Entra1"
            .Columns(13).Width = 50
            .Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' The time columns run as two entry/exit pairs, Entra1/Sale1 and then Entra2/Sale2,
            ' ending in Total.
            .Columns(14).HeaderText = "Sale"
            .Columns(14).Name = "Sale1"
            .Columns(14).Width = 50
            .Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(15).HeaderText = "Entra"
            .Columns(15).Name = "Entra2"
            .Columns(15).Width = 50
            .Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(16).HeaderText = "Sale"
            .Columns(16).Name = "Sale2"
            .Columns(16).Width = 50
            .Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(17).HeaderText = "Total"
            .Columns(17).Name = "Total"
            .Columns(17).Width = 50
            .Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(18).HeaderText = "Observaciones"
            .Columns(18).Name = "Observaciones"
            .Columns(18).Width = 280
            .Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            ' Only the remarks column is editable; every other column was made read-only when
            ' created.
            .Columns(18).ReadOnly = False

            ' The entry and exit dates sit after the hidden columns 19 to 22.
            .Columns(23).HeaderText = "Fecha Ing"
            .Columns(23).Name = "FecIngre"
            .Columns(23).Width = 80
            .Columns(23).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(23).ReadOnly = True
            .Columns(23).Visible = CBool(DatosList.GetItemCheckState(12))

            .Columns(24).HeaderText = "Fecha Egr"
            .Columns(24).Name = "FecEgres"
            .Columns(24).Width = 80
            .Columns(24).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns(24).ReadOnly = True
            .Columns(24).Visible = CBool(DatosList.GetItemCheckState(13))
            ' InStr returns 0 when Tipo is Nothing or lacks "PyU", so every time column then stays
            ' shown.
            If InStr(Tipo, "PyU") > 0 Then
                ' Hiding the middle pair leaves Entra1 and Sale2, the first entry and the last
                ' exit.
                .Columns(14).Visible = False
                .Columns(15).Visible = False
            End If
            ' Columns 19 to 22 get no header here and are always hidden.
            .Columns(19).Visible = False
            ' The hidden columns still exist, so the report code can address all 25 indexes.
            .Columns(20).Visible = False
            .Columns(21).Visible = False
            .Columns(22).Visible = False
        End With
    End Sub


End Class
