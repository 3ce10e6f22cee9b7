' Backs a report form: it reads which schedule a person had on a given day from two text files,
' edits and saves a holiday list shown in a grid, keeps a from/to date range in order, and copies
' option checkboxes into shared settings. The schedule lookup is two steps: the history file gives
' the schedule name in force, then the schedule file gives that schedule's day lines and tolerance
' values in the H_ fields. While Cargando is set, the option handlers return at once; otherwise
' they set HuboCambios.
Option Strict Off
Option Explicit On
Partial Public Class InformesPres
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds one record's fields as text, except for an integer person id and a modified flag.
    ''' </summary>
    Structure strFic
        Dim sfFecha As String
        Dim sfSerie As String
        Dim sfCodo As String
        Dim sfCodr As String
        Dim sftar As String
        Dim sfIdPer As Integer
        Dim sfAcceso As String
        Dim sfPrecio As String
        Dim sfObser As String
        Dim sfCali As String
        Dim sfOtro As String
        Dim sfModif As Boolean
    End Structure
    Dim HuboCambios As Boolean
    ''' <summary>
    ''' While True, the change handlers below return without touching settings or HuboCambios, so
    ''' filling the controls by code does not count as a user change.
    ''' </summary>
    Dim Cargando As Boolean
    ''' <summary>
    ''' Filled from index 1 by the "D=" lines of the chosen schedule section; indices 1 to 366 are
    ''' cleared before each lookup.
    ''' </summary>
    Dim H_Dias() As String
    ''' <summary>
    ''' Number of the schedule in force at DTDesde, from the history file or, if no history line
    ''' falls inside the range, the person's default.
    ''' </summary>
    Dim HorUsado As Integer
    ''' <summary>
    ''' Index of the current holiday grid row, or -1 once the grid is empty.
    ''' </summary>
    Dim FeriRow As Integer

    Friend WithEvents chkPerTodos As System.Windows.Forms.CheckBox
    Friend WithEvents btFeriados As System.Windows.Forms.Button
    Friend WithEvents GBFeriados As System.Windows.Forms.GroupBox
    Friend WithEvents DTFeri As System.Windows.Forms.DateTimePicker
    Friend WithEvents HisHorList As System.Windows.Forms.ListBox
    Friend WithEvents GridFeri As System.Windows.Forms.DataGridView
    Friend WithEvents lbQtyFer As System.Windows.Forms.Label
    Friend WithEvents DTMinDescanso As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkTMinDesc As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Dia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GuardarFeri As System.Windows.Forms.Button

    ''' <summary>
    ''' Resets every output first, so if either file is missing or nothing matches, H_Dias and the
    ''' H_ values stay empty.
    ''' </summary>
    Private Sub Get_Horario_De_Ese_dia(ByVal IdPer As Integer, ByVal Fecha As Date)
        Dim n As Integer
        Dim Accion As Integer
        Dim Linea As String
        Dim HorLeido As String
        Dim fin As Boolean
        Dim hayNuevo As Boolean
        Dim s() As Integer
        For n = 1 To 366
            H_Dias(n) = ""
        Next
        H_Flexi = ""
        H_ToleE = ""
        H_ToleS = ""
        H_HEMod = ""
        H_HEMin = ""
        H_HEMax = ""
        hayNuevo = False
        If Dir(FileHisHorarios) <> "" Then
            Accion = FreeFile()
            FileOpen(Accion, FileHisHorarios, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Linea = ""
            HorLeido = ""
            ' Lines are read in file order, so the last matching line stamped before the date
            ' wins; a line for the person stamped after the start of the next day stops the scan.
            While Not EOF(Accion) And Not hayNuevo
                Linea = LineInput(Accion)
                ' History line layout: person id in the first 5 characters, a 14-digit
                ' yyyyMMddHHmmss stamp at position 6, and the schedule name from position 20.
                ' Comparing the stamps as strings works because both sides are fixed-width digits,
                ' for example the target date formatted as yyyyMMdd with "000000" appended.
                If IdPer = Val(Microsoft.VisualBasic.Left(Linea, 5)) And Mid(Linea, 6, 14) < Format(Fecha, "yyyyMMdd") & "000000" Then
                    HorLeido = Mid(Linea, 20)
                ElseIf IdPer = Val(Microsoft.VisualBasic.Left(Linea, 5)) And Mid(Linea, 6, 14) > Format(Fecha.AddDays(1), "yyyyMMdd") & "000000" Then
                    hayNuevo = True
                End If
            End While
            ' FileClose takes an array of file numbers, so the single number is wrapped in one.
            ReDim s(0)
            s(0) = Accion
            FileClose(s)
            If HorLeido <> "" Then
                'Leo el horario que tenia esa persona en el momento
                If Dir(FileHorarios) <> "" Then
                    Accion = FreeFile()
                    FileOpen(Accion, FileHorarios, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                    hayNuevo = False
                    fin = False
                    While Not EOF(Accion) And Not hayNuevo
                        ' A section read to its end leaves the next header in Linea, which is
                        ' looked at before reading on.
                        If Not fin Then Linea = LineInput(Accion)
                        fin = False
                        If Microsoft.VisualBasic.Left(Linea, 1) = "[" Then
                            ' Restarts day numbering for each header, so a later matching section
                            ' writes its days again from index 1.
                            n = 1
                            ' Every section of the wanted schedule stamped before the date is
                            ' loaded in turn, so the latest earlier version's values are the ones
                            ' left.
                            If Mid(Linea, 17) = HorLeido And Mid(Linea, 3, 14) < Format(Fecha, "yyyyMMdd") & "000000" Then
                                fin = False
                                While Not EOF(Accion) And Not fin
                                    Linea = LineInput(Accion)
                                    If Microsoft.VisualBasic.Left(Linea, 2) = "D=" Then
                                        H_Dias(n) = Mid(Linea, 3)
                                        n = n + 1
                                    ElseIf Microsoft.VisualBasic.Left(Linea, 6) = "Flexi=" Then
                                        H_Flexi = Mid(Linea, 7)
                                    ElseIf Microsoft.VisualBasic.Left(Linea, 6) = "ToleE=" Then
                                        H_ToleE = Mid(Linea, 7)
                                    ElseIf Microsoft.VisualBasic.Left(Linea, 6) = "ToleS=" Then
                                        H_ToleS = Mid(Linea, 7)
                                    ElseIf Microsoft.VisualBasic.Left(Linea, 6) = "HEMod=" Then
                                        H_HEMod = Mid(Linea, 7)
                                    ElseIf Microsoft.VisualBasic.Left(Linea, 6) = "HEMin=" Then
                                        H_HEMin = Mid(Linea, 7)
                                    ElseIf Microsoft.VisualBasic.Left(Linea, 6) = "HEMax=" Then
                                        H_HEMax = Mid(Linea, 7)
                                    ElseIf Microsoft.VisualBasic.Left(Linea, 1) = "[" Then
                                        ' Ends this section and leaves the new header in Linea for
                                        ' the outer loop, which then skips its read.
                                        fin = True
                                    End If
                                End While
                            ElseIf Mid(Linea, 17) = HorLeido And Mid(Linea, 3, 14) > Format(Fecha, "yyyyMMdd") & "000000" Then
                                hayNuevo = True
                                fin = True
                            End If
                        End If
                    End While
                    ReDim s(0)
                    s(0) = Accion
                    FileClose(s)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike the lookup above, this reads position 6 as a 16-character "yyyy-MM-dd HH:mm" stamp
    ''' and the schedule number from position 22.
    ''' </summary>
    Private Sub Cargar_Historico_de_Horarios(ByVal IdPer)
        Dim Linea As String
        Dim Accion As Integer
        Dim s() As Integer
        HisHorList.Items.Clear()
        If Dir(FileHisHorarios) = "" Then Exit Sub
        Accion = FreeFile()
        FileOpen(Accion, FileHisHorarios, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Linea = ""
        HorUsado = 0
        While Not EOF(Accion)
            Linea = LineInput(Accion)
            ' The last line for the person stamped before DTDesde gives the schedule in use at the
            ' start of the range.
            If Val(Microsoft.VisualBasic.Left(Linea, 5)) = IdPer And Format(DTDesde.Value, "yyyy-MM-dd HH:mm") > Mid(Linea, 6, 16) Then
                HorUsado = CInt(Val(Mid(Linea, 22)))
            End If
            ' Lines stamped strictly between DTDesde and DTHasta are listed as schedule changes
            ' within the range.
            If Val(Microsoft.VisualBasic.Left(Linea, 5)) = IdPer And Format(DTDesde.Value, "yyyy-MM-dd HH:mm") < Mid(Linea, 6, 16) And Format(DTHasta.Value, "yyyy-MM-dd HH:mm") > Mid(Linea, 6, 16) Then
                HisHorList.Items.Add(Linea)
            End If
        End While
        ReDim s(0)
        s(0) = Accion
        FileClose(s)
        ' With no changes listed, the person's default schedule replaces any value found from
        ' earlier lines.
        If HisHorList.Items.Count = 0 Then
            HorUsado = Persona(IdPer).Horario
        End If
    End Sub

    Private Sub GridFeri_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles GridFeri.RowEnter
        FeriRow = e.RowIndex
    End Sub


    ''' <summary>
    ''' Keeps DTHasta no earlier than DTDesde. The paired handler then sees the order already fixed,
    ''' so the two do not keep setting each other.
    ''' </summary>
    Private Sub DTDesde_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTDesde.ValueChanged
        If DTHasta.Value < DTDesde.Value Then DTHasta.Value = DTDesde.Value
    End Sub

    Private Sub DTHasta_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTHasta.ValueChanged
        If DTDesde.Value > DTHasta.Value Then DTDesde.Value = DTHasta.Value
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        ChkFichCal = CheckBox1.Checked
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        ChkPriUlt = CheckBox2.Checked
    End Sub

    Private Sub chkTMinDesc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTMinDesc.CheckedChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        ChkMinimo12H = chkTMinDesc.Checked
        DTMinDescanso.Enabled = chkTMinDesc.Checked
        ' Stores the break length in minutes, for example 12:30 gives 12 * 60 + 30 = 750.
        MinimoDescanso = DatePart(DateInterval.Hour, DTMinDescanso.Value) * 60 + DatePart(DateInterval.Minute, DTMinDescanso.Value)
    End Sub

    ''' <summary>
    ''' Moves the range one day earlier; DTDesde moves first, so the from/to order still holds after
    ''' each step.
    ''' </summary>
    Private Sub btAntes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAntes.Click
        DTDesde.Value = DTDesde.Value.AddDays(-1)
        DTHasta.Value = DTHasta.Value.AddDays(-1)
    End Sub

    ''' <summary>
    ''' Moving DTDesde first can push DTHasta forward through DTDesde_ValueChanged before DTHasta
    ''' gets its own extra day.
    ''' </summary>
    Private Sub btDespues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDespues.Click
        DTDesde.Value = DTDesde.Value.AddDays(1)
        DTHasta.Value = DTHasta.Value.AddDays(1)
    End Sub
    Private Sub AgregarF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgregarF.Click
        Dim n As Integer
        If Cargando Then Exit Sub
        For n = 0 To GridFeri.Rows.Count - 1
            ' Refuses a date whose yyyy-MM-dd text already appears in the Fecha column.
            If InStr(GridFeri.Item("Fecha", n).Value, Format(DTFeri.Value, "yyyy-MM-dd")) > 0 Then
                MsgBox("Feriado existente")
                Exit Sub
            End If
        Next
        ' The weekday text is the abbreviated day name in upper case, and the date is stored as
        ' yyyy-MM-dd text.
        GridFeri.Rows.Add(UCase(Format(DTFeri.Value, "ddd")), Format(DTFeri.Value, "yyyy-MM-dd"))
        GuardarFeri.Enabled = True
        ' Sorting the date text in column 1 puts rows in date order because yyyy-MM-dd text sorts
        ' as the dates do.
        GridFeri.Sort(GridFeri.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
        lbQtyFer.Text = GridFeri.Rows.Count & " feriados cargados"
    End Sub

    Private Sub EliminarFeri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarFeri.Click
        ' Removes the row last entered, then takes FeriRow from the grid's current cell, or -1 if
        ' no rows remain.
        If FeriRow >= 0 Then GridFeri.Rows.RemoveAt(FeriRow)
        FeriRow = FeriRow - 1
        GuardarFeri.Enabled = True
        lbQtyFer.Text = GridFeri.Rows.Count & " feriados cargados"
        If GridFeri.Rows.Count > 0 Then
            FeriRow = GridFeri.CurrentCell.RowIndex
        Else
            FeriRow = -1
        End If
    End Sub

    Private Sub GuardarFeri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarFeri.Click
        Dim n As Integer
        ' Clears holiday slots 1 to 64, then writes grid rows from slot 1 as weekday, a space and
        ' the date.
        For n = 1 To 64
            Feriado(n) = ""
        Next
        For n = 0 To GridFeri.Rows.Count - 1
            Feriado(n + 1) = GridFeri.Item("Dia", n).Value & " " & GridFeri.Item("Fecha", n).Value
        Next
        ' Writes the settings, including the holiday list just built, to disk; the save button
        ' stays off until the list changes again.
        Salvar_ZENBETECWinINI()
        GuardarFeri.Enabled = False
        lbQtyFer.Text = GridFeri.Rows.Count & " feriados cargados"
    End Sub

    ''' <summary>
    ''' Swaps the holiday panel back out for the person list and resets the button caption.
    ''' </summary>
    Private Sub CloseFeriados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseFeriados.Click
        GBFeriados.Visible = False
        chkPerTodos.Visible = True
        PerList.Visible = True
        btFeriados.Text = "Definir feriados"
    End Sub

    ''' <summary>
    ''' Repeats the checkbox handler so that changing the time alone also updates MinimoDescanso.
    ''' </summary>
    Private Sub DTMinDescanso_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DTMinDescanso.ValueChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        ChkMinimo12H = chkTMinDesc.Checked
        DTMinDescanso.Enabled = chkTMinDesc.Checked
        MinimoDescanso = DatePart(DateInterval.Hour, DTMinDescanso.Value) * 60 + DatePart(DateInterval.Minute, DTMinDescanso.Value)
    End Sub
    ''' <summary>
    ''' Only marks the form as changed; no setting is copied here.
    ''' </summary>
    Private Sub DatosList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatosList.SelectedIndexChanged
        If Cargando Then Exit Sub
        HuboCambios = True
    End Sub

End Class
