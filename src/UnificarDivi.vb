''' <summary>
''' Merges several divisions of one type into one destination division. Picking a type fills both
''' lists with the live divisions of that type and stores the type in TipoDivi, which the merge
''' handler relies on. The merge collects the IDs of the checked divisions, finds the destination ID
''' by name, repoints each person whose division of that type is among those IDs, and saves people.
''' On request it then blanks the merged divisions' names, saves, reloads and refreshes the lists.
''' Three handlers enable the merge button only with two or more checked divisions and a destination
''' selected.
''' </summary>
Public Class UnificarDivi
    ''' <summary>
    ''' Division type from 1 to 7, the combo index plus one; 0 until a type is picked.
    ''' </summary>
    Dim TipoDivi As Integer = 0

    Private Sub UnificarDivi_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        CBTipo.Items.Add(TituDivision1)
        CBTipo.Items.Add(TituDivision2)
        CBTipo.Items.Add(TituDivision3)
        CBTipo.Items.Add(TituDivision4)
        CBTipo.Items.Add(TituDivision5)
        CBTipo.Items.Add(TituDivision6)
        CBTipo.Items.Add(TituDivision7)
    End Sub

    Private Sub CBTipo_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CBTipo.SelectedIndexChanged
        Mostrar_Divisiones()
    End Sub

    Private Sub Mostrar_Divisiones()
        ' Items were added in the order TituDivision1 to TituDivision7, so index 0 maps to type 1.
        TipoDivi = CBTipo.SelectedIndex + 1
        DiviList.Items.Clear()
        DestinoList.Items.Clear()
        For i As Integer = 1 To MaxDivis
            ' A blanked name is a division already merged away.
            If DatoDivis(i).Tipo = TipoDivi And DatoDivis(i).Nombre <> "" Then
                DiviList.Items.Add(DatoDivis(i).Nombre)
                DestinoList.Items.Add(DatoDivis(i).Nombre)
            End If
        Next
    End Sub

    Private Sub btUnificar_Click(sender As System.Object, e As System.EventArgs) Handles btUnificar.Click
        Dim iddest As Integer = 0
        ' Comma-delimited ID list that starts and ends with a comma, so each ID can be searched as
        ' ",id," without partial hits.
        Dim txtID As String = ","
        For i As Integer = 0 To DiviList.Items.Count - 1
            If DiviList.GetItemChecked(i) Then
                For j As Integer = 1 To MaxDivis
                    ' The lists hold names only, so the ID is found by matching the name within
                    ' the current type, and the first matching record wins.
                    If DatoDivis(j).Tipo = TipoDivi And DatoDivis(j).Nombre = DiviList.Items(i) Then
                        txtID &= DatoDivis(j).IdD & ","
                        Exit For
                    End If
                Next
            End If
        Next
        For j As Integer = 1 To MaxDivis
            If DatoDivis(j).Tipo = TipoDivi And DatoDivis(j).Nombre = DestinoList.SelectedItem Then
                iddest = DatoDivis(j).IdD
                Exit For
            End If
        Next

        For i As Integer = 1 To MaxPersonas
            If TipoDivi = 1 Then
                ' Example: with txtID ",3,12,", a person in division 12 matches ",12," and moves
                ' to the destination, while one in division 1 does not, since ",1," is not in the
                ' string.
                If InStr(txtID, "," + CStr(Persona(i).Divi1) + ",") > 0 Then
                    Persona(i).Divi1 = iddest
                End If
            ElseIf TipoDivi = 2 Then
                If InStr(txtID, "," + CStr(Persona(i).Divi2) + ",") > 0 Then
                    Persona(i).Divi2 = iddest
                End If
            ElseIf TipoDivi = 3 Then
                If InStr(txtID, "," + CStr(Persona(i).Divi3) + ",") > 0 Then
                    Persona(i).Divi3 = iddest
                End If
            ElseIf TipoDivi = 4 Then
                If InStr(txtID, "," + CStr(Persona(i).Divi4) + ",") > 0 Then
                    Persona(i).Divi4 = iddest
                End If
            ElseIf TipoDivi = 5 Then
                If InStr(txtID, "," + CStr(Persona(i).Divi5) + ",") > 0 Then
                    Persona(i).Divi5 = iddest
                End If
            ElseIf TipoDivi = 6 Then
                If InStr(txtID, "," + CStr(Persona(i).Divi6) + ",") > 0 Then
                    Persona(i).Divi6 = iddest
                End If
            ElseIf TipoDivi = 7 Then
                If InStr(txtID, "," + CStr(Persona(i).Divi7) + ",") > 0 Then
                    Persona(i).Divi7 = iddest
                End If
            End If
        Next
        ' People are saved before the optional cleanup, so the reassignment stands even if the
        ' user answers No.
        Salvar_Personas()

        Resp = MessageBox.Show("Desea eliminar la divisiones no utilizadas", "Eliminar divisiones", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Resp = MsgBoxResult.Yes Then
            For j As Integer = 1 To MaxDivis
                ' The destination is skipped so that, if it was also checked, it is not blanked
                ' along with the merged divisions.
                If DatoDivis(j).Tipo = TipoDivi And DatoDivis(j).IdD <> iddest Then
                    If InStr(txtID, "," + CStr(DatoDivis(j).IdD) + ",") > 0 Then
                        DatoDivis(j).Nombre = ""
                    End If
                End If
            Next
            Salvar_Divisiones()
            ' Reloading and then redisplaying refills both lists without the blanked divisions.
            Cargar_Divisiones()
            Mostrar_Divisiones()
        End If
    End Sub

    Private Sub DiviList_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles DiviList.SelectedIndexChanged
        ' Uses the same rule as the ItemCheck and destination handlers: at least two source
        ' divisions and a chosen destination.
        btUnificar.Enabled = DiviList.CheckedItems.Count > 1 And DestinoList.SelectedIndex >= 0
    End Sub

    Private Sub DiviList_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles DiviList.ItemCheck
        ' The tick is not applied yet, so the new state is counted in.
        Dim n As Integer = DiviList.CheckedItems.Count
        If e.CurrentValue <> System.Windows.Forms.CheckState.Checked And e.NewValue = System.Windows.Forms.CheckState.Checked Then n += 1
        If e.CurrentValue = System.Windows.Forms.CheckState.Checked And e.NewValue <> System.Windows.Forms.CheckState.Checked Then n -= 1
        btUnificar.Enabled = n > 1 And DestinoList.SelectedIndex >= 0
    End Sub

    Private Sub DestinoList_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles DestinoList.SelectedIndexChanged
        btUnificar.Enabled = DiviList.CheckedItems.Count > 1 And DestinoList.SelectedIndex >= 0
    End Sub

    Private Sub Cerrar_Click(sender As System.Object, e As System.EventArgs) Handles Cerrar.Click
        Me.Close()
    End Sub
End Class
