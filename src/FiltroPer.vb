''' <summary>
''' Lets the user create, pick, edit, save and delete named personnel filters held in the shared
''' FiltrosPer array, one slot per filter. Each filter keeps seven division lists (Filtro1 to
''' Filtro7) as comma-wrapped id strings plus a sex choice (Filtro8). Choosing a filter in CBFiltros
''' sets IdF and paints the division buttons; a division button sets IdDivi and Marcar_SubDivi
''' rebuilds DiviList with boxes ticked from that list. Ticking items rewrites the string for the
''' current IdF and IdDivi. Cargando must be True while code sets check states, so that
''' DiviList_ItemCheck does not treat those changes as user edits.
''' </summary>
Public Class FiltroPer
    ''' <summary>
    ''' Name of the filter last chosen or created.
    ''' </summary>
    Dim FiltroEnUso As String = ""
    ''' <summary>
    ''' IdF is the FiltrosPer slot being edited, where 0 means no named filter. IdDivi, from 1 to 7,
    ''' is the division type shown in DiviList and picks which Filtro string is used.
    ''' </summary>
    Dim IdF As Integer = 0, IdDivi As Integer = 0
    ''' <summary>
    ''' True while code sets DiviList check states, so DiviList_ItemCheck ignores those changes.
    ''' </summary>
    Dim Cargando As Boolean = False
    Private Sub FiltroPer_Load(sender As Object, e As EventArgs) Handles Me.Load
        '//TITULOS PERSONALIZADOS 
        btDivi1.Text = TituDivision1            '//TABLA DIVISION, TIPO = 1 CATEGORIA 
        btDivi2.Text = TituDivision2            '//TABLA DIVISION, TIPO = 2 CARGO
        btDivi3.Text = TituDivision3            '//TABLA DIVISION, TIPO = 3 CENTRO DE COSTO
        btDivi4.Text = TituDivision4            '//TABLA DIVISION, TIPO = 4 PLANTA
        btDivi5.Text = TituDivision5            '//TABLA DIVISION, TIPO = 5 SECTOR
        btDivi6.Text = TituDivision6            '//TABLA DIVISION, TIPO = 6 SECCION
        btDivi7.Text = TituDivision7            '//TABLA DIVISION, TIPO = 7 EMPRESA
        '//CARGA POR DEFECTO LOS DATOS EN COMBO SEXO 
        CBSexo.Items.Clear()
        CBSexo.Items.Add("Femenino")
        CBSexo.Items.Add("Masculino")
        CBSexo.Items.Add("Otro")
        CBSexo.Items.Add("Todos")
        CBSexo.Text = "Todos"
        Cargar_Filtros_Local()
        ' Starts on division 1 so DiviList has items before any button is pressed.
        IdDivi = 1
        Marcar_SubDivi()
        chkDivision.Text = "Seleccionar " & btDivi1.Text
    End Sub
    Private Sub Cargar_Filtros_Local()
        Dim i As Integer
        CBFiltros.Items.Clear()
        ' The blank first item stands for no filter; choosing it clears the form in
        ' Mostrar_Este_Filtro.
        CBFiltros.Items.Add("")
        For i = 1 To 100
            ' Named slots are expected to be packed from 1 upward, so the first blank name ends
            ' the list.
            If FiltrosPer(i).Nombre <> "" Then
                CBFiltros.Items.Add(FiltrosPer(i).Nombre)
            Else
                Exit For
            End If
        Next
    End Sub
    Private Sub Cerrar_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub btDivi1_Click(sender As Object, e As EventArgs) Handles btDivi1.Click
        IdDivi = 1
        Marcar_SubDivi()
        chkDivision.Text = "Seleccionar " & btDivi1.Text
    End Sub
    Private Sub btDivi2_Click(sender As Object, e As EventArgs) Handles btDivi2.Click
        IdDivi = 2
        Marcar_SubDivi()
        chkDivision.Text = "Seleccionar " & btDivi2.Text
    End Sub
    Private Sub btDivi3_Click(sender As Object, e As EventArgs) Handles btDivi3.Click
        IdDivi = 3
        Marcar_SubDivi()
        chkDivision.Text = "Seleccionar " & btDivi3.Text
    End Sub
    Private Sub btDivi4_Click(sender As Object, e As EventArgs) Handles btDivi4.Click
        IdDivi = 4
        Marcar_SubDivi()
        chkDivision.Text = "Seleccionar " & btDivi4.Text
    End Sub
    Private Sub btDivi5_Click(sender As Object, e As EventArgs) Handles btDivi5.Click
        IdDivi = 5
        Marcar_SubDivi()
        chkDivision.Text = "Seleccionar " & btDivi5.Text
    End Sub
    Private Sub btDivi6_Click(sender As Object, e As EventArgs) Handles btDivi6.Click
        IdDivi = 6
        Marcar_SubDivi()
        chkDivision.Text = "Seleccionar " & btDivi6.Text
    End Sub
    Private Sub btDivi7_Click(sender As Object, e As EventArgs) Handles btDivi7.Click
        IdDivi = 7
        Marcar_SubDivi()
        chkDivision.Text = "Seleccionar " & btDivi7.Text
    End Sub

    Private Sub CBFiltros_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBFiltros.SelectedIndexChanged
        Mostrar_Este_Filtro()
    End Sub
    Private Sub Mostrar_Este_Filtro()
        Dim i As Integer, j As Integer
        ' With no filter chosen there is no slot to write to, so ticking is disabled.
        DiviList.Enabled = CBFiltros.Text <> ""
        chkDivision.Enabled = DiviList.Enabled

        If CBFiltros.Text <> "" Then
            ' If no name matches, IdF stays 0 and the scratch slot is shown.
            IdF = 0
            For i = 0 To 100
                If FiltrosPer(i).Nombre = CBFiltros.Text Then
                    IdF = i
                    Exit For
                End If
            Next
            ' A list of just "," holds no ids, so only a button whose list has ids turns yellow.
            ' BorrarFiltro's colour is used as the normal button colour.
            btDivi1.BackColor = IIf(FiltrosPer(IdF).Filtro1 <> ",", Color.Yellow, BorrarFiltro.BackColor)
            btDivi2.BackColor = IIf(FiltrosPer(IdF).Filtro2 <> ",", Color.Yellow, BorrarFiltro.BackColor)
            btDivi3.BackColor = IIf(FiltrosPer(IdF).Filtro3 <> ",", Color.Yellow, BorrarFiltro.BackColor)
            btDivi4.BackColor = IIf(FiltrosPer(IdF).Filtro4 <> ",", Color.Yellow, BorrarFiltro.BackColor)
            btDivi5.BackColor = IIf(FiltrosPer(IdF).Filtro5 <> ",", Color.Yellow, BorrarFiltro.BackColor)
            btDivi6.BackColor = IIf(FiltrosPer(IdF).Filtro6 <> ",", Color.Yellow, BorrarFiltro.BackColor)
            btDivi7.BackColor = IIf(FiltrosPer(IdF).Filtro7 <> ",", Color.Yellow, BorrarFiltro.BackColor)
            CBSexo.SelectedIndex = IIf(FiltrosPer(IdF).Filtro8 = "", 3, Val(FiltrosPer(IdF).Filtro8))
            FiltroEnUso = CBFiltros.Text
            Mostrar_Cantidades_X_Division()
            IdDivi = 1
            Marcar_SubDivi()
            chkDivision.Text = "Seleccionar " & btDivi1.Text

        Else '//SI ESTA VACIO, BORRA LOS FILTROS
            btDivi1.BackColor = BorrarFiltro.BackColor
            btDivi2.BackColor = BorrarFiltro.BackColor
            btDivi3.BackColor = BorrarFiltro.BackColor
            btDivi4.BackColor = BorrarFiltro.BackColor
            btDivi5.BackColor = BorrarFiltro.BackColor
            btDivi6.BackColor = BorrarFiltro.BackColor
            btDivi7.BackColor = BorrarFiltro.BackColor
            '//BORRA CANTIDAD
            Label1.Text = ""
            Label2.Text = ""
            Label3.Text = ""
            Label4.Text = ""
            Label5.Text = ""
            Label6.Text = ""
            Label7.Text = ""
            '//DESMARCA LOS CHEKS
            IdF = 0
            Cargando = True
            For j = 0 To DiviList.Items.Count - 1
                DiviList.SetItemChecked(j, False)
            Next
            Cargando = False
            CBSexo.SelectedIndex = 3
        End If

    End Sub
    Private Sub Marcar_SubDivi()
        Dim Filtro As String, Sup As String
        Dim i As Integer, j As Integer

        '//CARGA LAS SUB DIVISIONES
        DiviList.Items.Clear()
        For i = 1 To MaxIdDivi
            ' Only entries whose Tipo equals the division being shown are listed. Un nombre en
            ' blanco es una división ya unificada en otra.
            If DatoDivis(i).Tipo = IdDivi And DatoDivis(i).Nombre <> "" Then
                ' Each item is the name, 150 spaces, then the IdD. The padding keeps the id alone
                ' in the last five characters, which is where ItemCheck and the check loop below
                ' read it, for ids up to five characters long.
                DiviList.Items.Add(DatoDivis(i).Nombre & Space(150) & DatoDivis(i).IdD)
            End If
        Next

        ' Choose is 1-based, so IdDivi 3 picks Filtro3.
        Filtro = Choose(IdDivi, FiltrosPer(IdF).Filtro1, FiltrosPer(IdF).Filtro2, FiltrosPer(IdF).Filtro3, FiltrosPer(IdF).Filtro4, FiltrosPer(IdF).Filtro5, FiltrosPer(IdF).Filtro6, FiltrosPer(IdF).Filtro7)
        Sup = ""
        ' Setting check states raises ItemCheck, which would append ids that are already in the
        ' list again.
        Cargando = True
        '//COMPARAR CON CADENA
        For j = 0 To DiviList.Items.Count - 1
            Sup = Trim(Strings.Right(DiviList.Items(j), 5))
            ' The id is matched with commas on both sides, so "1" does not match inside ",12,".
            ' For example, ",12,7," ticks ids 12 and 7.
            DiviList.SetItemCheckState(j, IIf(InStr(Filtro, "," & Sup & ",") > 0, CheckState.Checked, CheckState.Unchecked))
        Next
        Cargando = False

    End Sub
    Private Sub Mostrar_Cantidades_X_Division()
        Dim Leyenda As String, i As Integer
        Dim TextCantidad As Control
        Leyenda = ""
        i = 0
        Dim I2 As Integer = 0

        For i = 1 To 7
            TextCantidad = Choose(i, Label1, Label2, Label3, Label4, Label5, Label6, Label7)
            Leyenda = Choose(i, FiltrosPer(IdF).Filtro1, FiltrosPer(IdF).Filtro2, FiltrosPer(IdF).Filtro3, FiltrosPer(IdF).Filtro4, FiltrosPer(IdF).Filtro5, FiltrosPer(IdF).Filtro6, FiltrosPer(IdF).Filtro7)
            I2 = Calcular_Comas(Leyenda)
            If I2 > 0 Then
                ' Shows, for example, "2 de 40": ids chosen out of MaxQtyXDivi for that division
                ' type.
                TextCantidad.Text = I2 & " de " & MaxQtyXDivi(i)
            Else
                TextCantidad.Text = ""
            End If

        Next
        Exit Sub
    End Sub
    ''' <summary>
    ''' Returns the number of ids in a comma-wrapped list, which is the comma count minus one.
    ''' ",12,7," has 3 commas, so it holds 2 ids; "," gives 0; an empty string returns 0 early.
    ''' </summary>
    Private Function Calcular_Comas(F)
        Dim IsText As String
        If F = "" Then
            Calcular_Comas = 0
            Exit Function
        End If
        IsText = Replace(F, ",", "")
        Return F.length - IsText.Length - 1
    End Function
    Private Sub Borrar_Filtros()
        ' Reset first so that the sex change below writes only to slot 0.
        IdF = 0
        btDivi1.BackColor = BorrarFiltro.BackColor
        btDivi2.BackColor = BorrarFiltro.BackColor
        btDivi3.BackColor = BorrarFiltro.BackColor
        btDivi4.BackColor = BorrarFiltro.BackColor
        btDivi5.BackColor = BorrarFiltro.BackColor
        btDivi6.BackColor = BorrarFiltro.BackColor
        btDivi7.BackColor = BorrarFiltro.BackColor
        CBSexo.SelectedIndex = 3
        ' Clears the filter combo's selection.
        CBFiltros.SelectedIndex = -1
    End Sub

    Private Sub DiviList_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles DiviList.ItemCheck
        ' Skips the check changes made by Marcar_SubDivi and Mostrar_Este_Filtro.
        If Cargando Then Exit Sub
        Dim Selecc As String = Trim(Strings.Right(DiviList.Items(e.Index), 5))
        If e.NewValue = CheckState.Checked Then
            '//AGREGA AL FILTRO
            If IdDivi = 1 Then FiltrosPer(IdF).Filtro1 = FiltrosPer(IdF).Filtro1 & Selecc & ","
            If IdDivi = 2 Then FiltrosPer(IdF).Filtro2 = FiltrosPer(IdF).Filtro2 & Selecc & ","
            If IdDivi = 3 Then FiltrosPer(IdF).Filtro3 = FiltrosPer(IdF).Filtro3 & Selecc & ","
            If IdDivi = 4 Then FiltrosPer(IdF).Filtro4 = FiltrosPer(IdF).Filtro4 & Selecc & ","
            If IdDivi = 5 Then FiltrosPer(IdF).Filtro5 = FiltrosPer(IdF).Filtro5 & Selecc & ","
            If IdDivi = 6 Then FiltrosPer(IdF).Filtro6 = FiltrosPer(IdF).Filtro6 & Selecc & ","
            If IdDivi = 7 Then FiltrosPer(IdF).Filtro7 = FiltrosPer(IdF).Filtro7 & Selecc & ","
        Else  '//DESMARCAR 
            ' Removes the id along with one of its surrounding commas. Removing 12 from ",12,7,"
            ' leaves ",7,".
            If IdDivi = 1 Then FiltrosPer(IdF).Filtro1 = Replace(FiltrosPer(IdF).Filtro1, "," & Selecc & ",", ",")
            If IdDivi = 2 Then FiltrosPer(IdF).Filtro2 = Replace(FiltrosPer(IdF).Filtro2, "," & Selecc & ",", ",")
            If IdDivi = 3 Then FiltrosPer(IdF).Filtro3 = Replace(FiltrosPer(IdF).Filtro3, "," & Selecc & ",", ",")
            If IdDivi = 4 Then FiltrosPer(IdF).Filtro4 = Replace(FiltrosPer(IdF).Filtro4, "," & Selecc & ",", ",")
            If IdDivi = 5 Then FiltrosPer(IdF).Filtro5 = Replace(FiltrosPer(IdF).Filtro5, "," & Selecc & ",", ",")
            If IdDivi = 6 Then FiltrosPer(IdF).Filtro6 = Replace(FiltrosPer(IdF).Filtro6, "," & Selecc & ",", ",")
            If IdDivi = 7 Then FiltrosPer(IdF).Filtro7 = Replace(FiltrosPer(IdF).Filtro7, "," & Selecc & ",", ",")
        End If
        '//COLOCA EL SEXO 
        FiltrosPer(IdF).Filtro8 = CBSexo.SelectedIndex
        ' ItemCheck fires before the item's state changes, so CheckedItems would still show the
        ' old count. Deferring the count until after the event makes it include this change.
        BeginInvoke(New MethodInvoker(AddressOf Calcular_Qty_X_Division))
    End Sub
    Private Sub Calcular_Qty_X_Division()
        Dim TextCantidad As Control, ButtonDivis As Control

        TextCantidad = Choose(IdDivi, Label1, Label2, Label3, Label4, Label5, Label6, Label7)
        ButtonDivis = Choose(IdDivi, btDivi1, btDivi2, btDivi3, btDivi4, btDivi5, btDivi6, btDivi7)
        ' Counts are read from the list as it stands now, unlike the saved totals used by
        ' Mostrar_Cantidades_X_Division.
        TextCantidad.Text = DiviList.CheckedItems.Count & " de " & DiviList.Items.Count
        If DiviList.CheckedItems.Count > 0 Then
            ButtonDivis.BackColor = Color.Yellow
        Else
            ButtonDivis.BackColor = BorrarFiltro.BackColor
        End If

    End Sub
    Private Sub chkDivision_CheckedChanged(sender As Object, e As EventArgs) Handles chkDivision.CheckedChanged
        SetChecked(DiviList, chkDivision.Checked)
        ' Refreshes the count and the button colour for the current division after all items are
        ' set.
        Calcular_Qty_X_Division()
    End Sub

    Private Sub CBSexo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBSexo.SelectedIndexChanged
        ' Also runs when code sets SelectedIndex, writing to whichever slot IdF names at that
        ' moment.
        FiltrosPer(IdF).Filtro8 = CBSexo.SelectedIndex
    End Sub

    '//MENU ARRIBA 
    Private Sub menuAgregar_Click(sender As Object, e As EventArgs) Handles menuAgregar.Click
        Dim Nombre As String = InputBox("Ingrese nombre del filtro", "Nuevo filtro")
        Dim i As Integer

        If Nombre = "" Then
            Exit Sub
        End If

        ' An existing name is not added twice; that filter is selected instead.
        For i = 1 To 100
            If FiltrosPer(i).Nombre = Nombre Then
                MsgBox("Ya existe un filtro con ese nombre")
                CBFiltros.Text = Nombre
                Exit Sub
            End If
        Next
        CBFiltros.Items.Add(Nombre)

        FiltroEnUso = Nombre
        'BUSCAR EL CODIGO DEL FILTRO
        For i = 1 To 100
            If FiltrosPer(i).Nombre = "" Then
                IdF = i
                FiltrosPer(i).Nombre = Nombre
                Exit For
            End If
        Next
        '//POR DEFECTO PONER TODO SELECCIONADO
        FiltrosPer(IdF).Filtro1 = ","
        FiltrosPer(IdF).Filtro2 = ","
        FiltrosPer(IdF).Filtro3 = ","
        FiltrosPer(IdF).Filtro4 = ","
        FiltrosPer(IdF).Filtro5 = ","
        FiltrosPer(IdF).Filtro6 = ","
        FiltrosPer(IdF).Filtro7 = ","
        FiltrosPer(IdF).Filtro8 = "3"
        CBSexo.Text = "Todos"
        ' Selecting the new name lets the combo's change handler show the filter.
        CBFiltros.Text = Nombre

    End Sub
    Private Sub menuEliminar_Click(sender As Object, e As EventArgs) Handles menuEliminar.Click
        Dim i As Integer
        If CBFiltros.Text <> "" Then
            For i = 1 To 100
                If FiltrosPer(i).Nombre = CBFiltros.Text Then
                    ' A blank name marks the slot as free.
                    FiltrosPer(i).Nombre = ""
                    Exit For
                End If
            Next
        Else
            Exit Sub
        End If
        ' The change is saved and the filters reloaded before CBFiltros is rebuilt from them.
        Salvar_Filtros()
        Cargar_Filtros()
        Cargar_Filtros_Local()
        ' Index 0 is the blank entry. Mostrar_Este_Filtro is then called directly so the form is
        ' cleared.
        CBFiltros.SelectedIndex = 0
        Mostrar_Este_Filtro()

    End Sub
    Private Sub menuSalvar_Click(sender As Object, e As EventArgs) Handles menuSalvar.Click
        Salvar_Filtros()
    End Sub

    Private Sub menuSalir_Click(sender As Object, e As EventArgs) Handles menuSalir.Click
        Close()
    End Sub

    Private Sub BorrarFiltro_Click(sender As Object, e As EventArgs) Handles BorrarFiltro.Click
        Borrar_Filtros()
    End Sub

End Class
