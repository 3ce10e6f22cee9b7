''' <summary>
''' Lets the user tick people in a checklist and give them all, in one step, a division of one of
''' seven kinds or a sex, writing into the shared Persona array and then saving it. Load fills the
''' filter names, the unfiltered person list and the division kinds. Choosing a kind refills the
''' division list, and choosing a filter refills the person list using the filter index kept in
''' IdFiltro. Both lists append each record's Id after 200 spaces, so the last five characters, read
''' with Val, give the Id back. Activated rebuilds the filter names whenever the form regains focus,
''' so filters edited in the FiltroPer form show up here.
''' </summary>
Public Class AsigGrupales
    Private Cargando As Boolean = True
    ''' <summary>
    ''' Index into FiltrosPer of the chosen filter; 0 leaves the person list unfiltered.
    ''' </summary>
    Private IdFiltro As Integer = 0

    Private Sub AsigGrupales_Activated(sender As Object, e As System.EventArgs) Handles MyBase.Activated
        Dim Actual As String = CBFiltros.Text
        ' The handler is detached while the items are rebuilt and the old name reselected, so
        ' clearing the combo does not reload the person list. If the old name is gone, the last
        ' line sets index 0 with the handler attached again, and that reloads the list.
        RemoveHandler CBFiltros.SelectedIndexChanged, AddressOf CBFiltros_SelectedIndexChanged
        Cargar_Filtros_Local()
        CBFiltros.SelectedIndex = CBFiltros.Items.IndexOf(Actual)
        AddHandler CBFiltros.SelectedIndexChanged, AddressOf CBFiltros_SelectedIndexChanged
        If CBFiltros.SelectedIndex < 0 Then CBFiltros.SelectedIndex = 0
    End Sub

    Private Sub AsigGrupales_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Cargando = True
        Cargar_Filtros_Local()
        Cargar_Personas_Local()
        Cargar_TipoDivi()
    End Sub

    Private Sub Cargar_Filtros_Local()
        ' Carga los filtros 
        With CBFiltros
            .Items.Clear()
            .Items.Add("")
            ' Entries are read from 1 upward until the first empty name, so entries after a gap
            ' are not listed. The leading empty item stands for no filter.
            For W = 1 To 1000
                If FiltrosPer(W).Nombre <> "" Then
                    .Items.Add(FiltrosPer(W).Nombre)
                Else
                    Exit For
                End If
            Next
        End With
    End Sub

    Private Sub Cargar_Personas_Local()
        ' Id filtro = numero de filtro 
        Dim filtrar As Boolean = False
        With PersoList
            .Items.Clear()
            For W = 1 To MaxPersonas
                If IdFiltro > 0 Then
                    If Persona(W).Id > 0 And Persona(W).Status > 0 Then
                        filtrar = True
                        ' Controla solo si no figura como todos los datos 
                        filtrar = filtrar And (FiltrosPer(IdFiltro).Filtro1 = "," Or (FiltrosPer(IdFiltro).Filtro1 <> "," And InStr(FiltrosPer(IdFiltro).Filtro1, "," & Persona(W).Divi1 & ",") > 0))
                        filtrar = filtrar And (FiltrosPer(IdFiltro).Filtro2 = "," Or (FiltrosPer(IdFiltro).Filtro2 <> "," And InStr(FiltrosPer(IdFiltro).Filtro2, "," & Persona(W).Divi2 & ",") > 0))

                        filtrar = filtrar And (FiltrosPer(IdFiltro).Filtro3 = "," Or (FiltrosPer(IdFiltro).Filtro3 <> "," And InStr(FiltrosPer(IdFiltro).Filtro3, "," & Persona(W).Divi3 & ",") > 0))

                        filtrar = filtrar And (FiltrosPer(IdFiltro).Filtro4 = "," Or (FiltrosPer(IdFiltro).Filtro4 <> "," And InStr(FiltrosPer(IdFiltro).Filtro4, "," & Persona(W).Divi4 & ",") > 0))

                        filtrar = filtrar And (FiltrosPer(IdFiltro).Filtro5 = "," Or (FiltrosPer(IdFiltro).Filtro5 <> "," And InStr(FiltrosPer(IdFiltro).Filtro5, "," & Persona(W).Divi5 & ",") > 0))

                        filtrar = filtrar And (FiltrosPer(IdFiltro).Filtro6 = "," Or (FiltrosPer(IdFiltro).Filtro6 <> "," And InStr(FiltrosPer(IdFiltro).Filtro6, "," & Persona(W).Divi6 & ",") > 0))

                        filtrar = filtrar And (FiltrosPer(IdFiltro).Filtro7 = "," Or (FiltrosPer(IdFiltro).Filtro7 <> "," And InStr(FiltrosPer(IdFiltro).Filtro7, "," & Persona(W).Divi7 & ",") > 0))

                        filtrar = filtrar And (FiltrosPer(IdFiltro).Filtro8 = "" Or FiltrosPer(IdFiltro).Filtro8 = "3" Or Persona(W).Sexo = Val(FiltrosPer(IdFiltro).Filtro8))
                    End If
                Else
                    filtrar = True
                End If
                If filtrar Then
                    If Persona(W).Apellido <> "" And Persona(W).Status > 0 Then
                        ' The 200 spaces push the Id out of view, and Asignar_Click reads it back
                        ' with Right(…, 5), so only the last five digits of a longer Id would
                        ' survive.
                        .Items.Add(Persona(W).Apellido & ", " & Persona(W).Nombre & " (" & Persona(W).Legajo & ")" & Space(200) & Persona(W).Id)
                    End If
                End If
            Next
        End With
    End Sub

    Private Sub Cargar_TipoDivi()
        With CBTipoDivi

            .Items.Add(TituDivision1)
            .Items.Add(TituDivision2)
            .Items.Add(TituDivision3)
            .Items.Add(TituDivision4)
            .Items.Add(TituDivision5)
            .Items.Add(TituDivision6)
            .Items.Add(TituDivision7)
            .Items.Add("Sexo")
            ' Setting index 0 raises CBTipoDivi_SelectedIndexChanged, which fills DiviList for the
            ' first division kind.
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub CBTipoDivi_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CBTipoDivi.SelectedIndexChanged
        ' Combo positions 0 to 6 map to DatoDivis.Tipo 1 to 7; the last item is the sex entry.
        Dim NroDivi As Integer = CBTipoDivi.SelectedIndex + 1
        With DiviList
            .Items.Clear()
            ' The branch is chosen by item text, not position. The sex entries carry no Id and get
            ' no default selection, because their list position is the stored code.
            If CBTipoDivi.Text = "Sexo" Then
                .Items.Add("Femenino")
                .Items.Add("Masculino")
                .Items.Add("Otro")
                .Items.Add("Todos")
            Else
                For W = 1 To MaxDivis
                    ' Un nombre en blanco es una división ya unificada en otra.
                    If DatoDivis(W).Tipo = NroDivi And DatoDivis(W).Nombre <> "" Then
                        .Items.Add(DatoDivis(W).Nombre & Space(200) & DatoDivis(W).IdD)
                    End If
                Next
                If .Items.Count > 0 Then .SelectedIndex = 0
            End If
        End With
    End Sub

    Private Sub Cerrar_Click(sender As System.Object, e As System.EventArgs) Handles Cerrar.Click
        Me.Close()
    End Sub

    Private Sub CBFiltros_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CBFiltros.SelectedIndexChanged
        IdFiltro = 0
        ' The scan starts at entry 0 and takes the first entry whose name equals the combo text,
        ' then rebuilds the person list with that filter.
        For W = 0 To 1000
            If FiltrosPer(W).Nombre = CBFiltros.Text Then
                IdFiltro = W
                Exit For
            End If
        Next
        Cargar_Personas_Local()
    End Sub

    Private Sub chkTodos_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTodos.CheckedChanged
        ' Rebuilding the person list drops all checks, so this affects only the rows currently
        ' shown.
        For X = 0 To PersoList.Items.Count - 1
            PersoList.SetItemChecked(X, chkTodos.Checked)
        Next
    End Sub

    Private Sub Asignar_Click(sender As System.Object, e As System.EventArgs) Handles Asignar.Click
        Dim Divi As Integer
        Dim Tipo As Integer
        Dim X As Integer
        If PersoList.CheckedItems.Count = 0 Then
            MsgBox("Debe seleccionar al menos una persona")
        Else
            Tipo = CBTipoDivi.SelectedIndex + 1
            If DiviList.SelectedIndex < 0 Then
                MsgBox("Debe seleccionar una división")
            Else
                ' The last five characters hold the division Id. For the sex entries Val yields 0,
                ' and Divi is not used.
                Divi = Val(Microsoft.VisualBasic.Right(DiviList.SelectedItem, 5))
                For X = 0 To PersoList.Items.Count - 1
                    If PersoList.GetItemChecked(X) Then
                        If CBTipoDivi.Text = "Sexo" Then
                            Persona(Val(Microsoft.VisualBasic.Right(PersoList.Items(X), 5))).Sexo = DiviList.SelectedIndex
                        Else
                            If Tipo = 1 Then Persona(Val(Microsoft.VisualBasic.Right(PersoList.Items(X), 5))).Divi1 = Divi
                            If Tipo = 2 Then Persona(Val(Microsoft.VisualBasic.Right(PersoList.Items(X), 5))).Divi2 = Divi
                            If Tipo = 3 Then Persona(Val(Microsoft.VisualBasic.Right(PersoList.Items(X), 5))).Divi3 = Divi
                            If Tipo = 4 Then Persona(Val(Microsoft.VisualBasic.Right(PersoList.Items(X), 5))).Divi4 = Divi
                            If Tipo = 5 Then Persona(Val(Microsoft.VisualBasic.Right(PersoList.Items(X), 5))).Divi5 = Divi
                            If Tipo = 6 Then Persona(Val(Microsoft.VisualBasic.Right(PersoList.Items(X), 5))).Divi6 = Divi
                            If Tipo = 7 Then Persona(Val(Microsoft.VisualBasic.Right(PersoList.Items(X), 5))).Divi7 = Divi
                        End If
                    End If
                Next
                ' Saved once, after every checked row has been updated.
                Salvar_Personas()
            End If
        End If
    End Sub

    Private Sub FiltrarPersonas_Click(sender As System.Object, e As System.EventArgs) Handles FiltrarPersonas.Click
        ' Filtrado de perso
        FiltroPer.MdiParent = Me.MdiParent
        FiltroPer.Show()

    End Sub

End Class
