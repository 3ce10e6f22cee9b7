''' <summary>
''' Shows the global CodeFich table of record codes in an editable grid and writes each user edit
''' back into the matching CodeFich entry. An edit enables TimerSave, which marks unsaved changes by
''' blinking the save menu item. Saving calls Salvar_Codigos_De_Todos_Los_Equipos and then
''' Cargar_Codigos_De_Fichadas. Refreshing reloads the table and redraws the grid with Cargando set,
''' so filling the grid is not taken as user edits. On close, if the timer is running, the user is
''' asked whether to save.
''' </summary>
Public Class FichCodes
    ''' <summary>
    ''' Starts True so that CellValueChanged ignores the rows added during the first fill;
    ''' Mostrar_Codigos_De_Fichadas clears it when filling is done.
    ''' </summary>
    Dim Cargando As Boolean = True
    Dim ChangeList As New ListBox


    Private Sub FichCodes_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If TimerSave.Enabled Then
            Resp = MessageBox.Show("Ha realizado cambios en los códigos de registros. Desea gusrdarlos", "Salvar cambios", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Resp = Windows.Forms.DialogResult.Yes Then
                Salvar_Codigos_De_Todos_Los_Equipos()
                Cargar_Codigos_De_Fichadas()
            End If
        End If
        ' Runs on every close, including after the save branch above.
        Cargar_Codigos_De_Fichadas()
    End Sub

    Private Sub FichCodes_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Mostrar_Codigos_De_Fichadas()
    End Sub
    Private Sub Mostrar_Codigos_De_Fichadas()
        Grid1.Rows.Clear()
        Dim PS As String = ""
        ' Scans slots 1 to 16384, and only entries with CFValido set become rows.
        For N As Integer = 1 To 16384
            If CodeFich(N).CFValido Then
                With CodeFich(N)
                    ' Serie is shown only on the first row of a run with the same value, so three
                    ' consecutive entries with serie A show A, blank, blank. The letters E, S and
                    ' P in Propiedades set checkbox columns 6 to 8.
                    Grid1.Rows.Add(IIf(.Serie <> PS, .Serie, ""), .Lector, .Codigo, .Reemplazo, .Acceso, .CFValido, IIf(InStr(.Propiedades, "E") > 0, True, False), IIf(InStr(.Propiedades, "S") > 0, True, False), IIf(InStr(.Propiedades, "P") > 0, True, False))
                    PS = .Serie
                End With
            End If
        Next
        Cargando = False
    End Sub
    Private Sub Grid1_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellValueChanged
        Dim n, r As Integer
        Dim ss As String
        If Cargando Then Exit Sub

        n = e.RowIndex
        ' Blank Serie cells come from that grouping, so this walks up to the nearest filled row to
        ' recover the row's serie.
        Do While Grid1(0, n).Value = ""
            n -= 1
        Loop

        ss = Grid1(0, n).Value
        If e.ColumnIndex = 3 Then
            For r = 1 To 16384
                ' The entry is matched by serie plus the Acceso in column 4, and the first match
                ' wins.
                If CodeFich(r).Serie = ss And CodeFich(r).Acceso = Grid1(4, e.RowIndex).Value Then
                    CodeFich(r).Reemplazo = Grid1(e.ColumnIndex, e.RowIndex).Value
                    Exit For
                End If
            Next
        ElseIf e.ColumnIndex = 4 Then
            For r = 1 To 16384
                If CodeFich(r).Serie = ss And CodeFich(r).Acceso = Grid1(4, e.RowIndex).Value Then
                    CodeFich(r).Acceso = Grid1(e.ColumnIndex, e.RowIndex).Value
                    Exit For
                End If
            Next
        ElseIf e.ColumnIndex = 5 Then
            For r = 1 To 16384
                If CodeFich(r).Serie = ss And CodeFich(r).Acceso = Grid1(4, e.RowIndex).Value Then
                    CodeFich(r).CFValido = Grid1(e.ColumnIndex, e.RowIndex).Value
                    Exit For
                End If
            Next
        ElseIf e.ColumnIndex >= 6 Then
            For r = 1 To 16384
                If CodeFich(r).Serie = ss And CodeFich(r).Acceso = Grid1(4, e.RowIndex).Value Then
                    Dim S As String = ""
                    ' Propiedades is rebuilt from all three boxes in E, S, P order, so E and P
                    ' checked gives EP.
                    If Grid1(6, e.RowIndex).Value Then S &= "E"
                    If Grid1(7, e.RowIndex).Value Then S &= "S"
                    If Grid1(8, e.RowIndex).Value Then S &= "P"
                    CodeFich(r).Propiedades = S
                    Exit For
                End If
            Next
        End If
        ' Any edit that gets this far marks the data as unsaved.
        TimerSave.Enabled = True
    End Sub

    Private Sub Grid1_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles Grid1.CurrentCellDirtyStateChanged
        ' Committing at once lets a checkbox toggle raise CellValueChanged without leaving the
        ' cell.
        If Grid1.IsCurrentCellDirty Then Grid1.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub menuActualizar_Click(sender As System.Object, e As System.EventArgs) Handles menuActualizar.Click
        Cargar_Codigos_De_Fichadas()
        ' Keeps the Rows.Clear and the refill from being written back into CodeFich.
        Cargando = True
        Mostrar_Codigos_De_Fichadas()
        Cargando = False
        TimerSave.Enabled = False
        menuSalvar.BackColor = BackColor
    End Sub

    Private Sub TimerSave_Tick(sender As System.Object, e As System.EventArgs) Handles TimerSave.Tick
        ' Each tick swaps between red and the form colour, which makes the item blink.
        menuSalvar.BackColor = IIf(menuSalvar.BackColor = BackColor, Color.Red, BackColor)
    End Sub

    Private Sub menuSalir_Click(sender As System.Object, e As System.EventArgs) Handles menuSalir.Click
        Me.Close()
    End Sub

    Private Sub menuSalvar_Click(sender As System.Object, e As System.EventArgs) Handles menuSalvar.Click
        Salvar_Codigos_De_Todos_Los_Equipos()
        Cargar_Codigos_De_Fichadas()
        ' Stops the blinking and restores the normal colour once the data is saved.
        TimerSave.Enabled = False
        menuSalvar.BackColor = BackColor
    End Sub
End Class
