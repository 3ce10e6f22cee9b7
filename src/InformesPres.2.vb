' Builds a presence report into Listados.Grid1 from daily punch files. For every checked person in
' PerList whose first division is flagged in DatoDivis, it writes a header row, then one row per
' day from DTDesde to DTHasta holding that day's punch times, worked time and observations, then a
' row with the person's total. Each day's punches come from Capturar_Este_Dia into FList and are
' parsed one at a time through str_Fich into strRegi. Calcular_Este_Dia then turns the finished
' row into the day's time. The form-level Desde and Hasta are rewritten for each day, Hasta is
' reset to DTHasta at the end, and each processed person's PerList check is cleared.
Partial Public Class InformesPres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tipo picks how punches fill the four time columns 13 to 16, with the raw record of each kept
    ''' in 19 to 22. "PCal" separates entries from exits into two pairs, "PCalPyU" keeps the first
    ''' entry and last exit, "PPyU" keeps the first and last punch of either kind, and "P" keeps the
    ''' first four punches in order. Any other value fills no time columns but still gathers
    ''' observations. PB shows progress across all PerList items, checked or not.
    ''' </summary>
    Private Sub Generar_Informe_Pre(ByVal Tipo As String, ByVal PB As ProgressBar)
        Dim Divs As String
        Dim PerCNom As Boolean
        Dim UTHor As String
        Dim UTAcc As Integer
        Dim Traduc1 As Integer
        Dim Traduc2 As Integer
        Dim FMovJ As Integer
        Dim FMovPtr() As Integer
        Dim FichAcu As String
        Dim CPatr As String
        Dim Patr1 As String
        Dim p As Integer
        Dim j As Integer
        Dim k As Integer
        Dim MovPtr1 As Integer
        Dim Prop As Integer
        Dim Hecho As String
        Dim Capt As String
        Dim Desd As Date
        Dim Hora As String
        Dim Seg As String
        Dim Tmp As Integer
        Dim TmpDiv As Integer
        Dim TmpPer As Integer
        Dim Tmp3 As Integer
        Dim Tmp2 As Integer
        Dim Tmp1 As Integer
        Dim Dia As Integer
        Dim TmpFich As Integer

        Hasta = Hasta.Add(DeltaDia).Add(-DeltaSegundo)
        ' Comma-wrapped list of access names handed to Capturar_Este_Dia: the two fixed entries
        ' plus the trimmed name in column 1 of every GridAcc row ticked in column 0.
        Seg = ",VIRTUALE,VIRTUALS,"
        For Tmp = 0 To GridAcc.Rows.Count - 1
            If GridAcc.Item(0, Tmp).Value Then
                Seg = Seg & Trim(GridAcc.Item(1, Tmp).Value) & ","
            End If
        Next
        FichAcu = ""
        MovPtr1 = 0
        Prop = 0
        Traduc1 = 0
        ReDim FMovPtr(32768)
        PerCNom = False
        Hecho = ""
        UTHor = ""
        Hora = ""
        Capt = ""
        ' Divs becomes a list such as ",3,7," of division numbers with Tipo 1 and bit 0 of Propi
        ' set. The surrounding commas let InStr(Divs, ",n,") match whole numbers only, so division
        ' 1 does not match inside 12.
        Divs = ","
        For TmpDiv = 1 To MaxDivis
            If DatoDivis(TmpDiv).Tipo = 1 And (DatoDivis(TmpDiv).Propi And 1) = 1 Then
                Divs = Divs & TmpDiv & ","
            End If
        Next
        PB.Minimum = 0
        ' Maximum is the full item count and Value is set to FMovJ + 1, so the bar is full on the
        ' last item.
        PB.Maximum = PerList.Items.Count
        PB.Visible = True
        Traduc2 = 0
        UTAcc = 0
        p = 0
        j = 0
        ' With nothing selected, every person is checked and the report covers everyone; otherwise
        ' the existing check marks decide.
        If PerList.SelectedItems.Count = 0 Then
            For TmpPer = 0 To PerList.Items.Count - 1
                PerList.SetItemChecked(TmpPer, True)
            Next
        End If
        CPatr = ""
        Patr1 = ",00000;20;00000;21,"
        For Tmp3 = 0 To GridAcc.Rows.Count - 1
            If GridAcc.Item(0, Tmp3).Value Then
                For Tmp2 = 1 To 1000
                    If CodeFich(Tmp2).Acceso = Trim(GridAcc.Item(1, Tmp3).Value) Then
                        CPatr = CodeFich(Tmp2).Serie
                        For Tmp1 = 1 To 16384
                            If CodeFich(Tmp1).Serie = CPatr And CodeFich(Tmp2).Lector = Strings.Right(CodeFich(Tmp1).Codigo, 1) Then
                                Patr1 = Patr1 & CPatr & ";" & CodeFich(Tmp1).Codigo & ","
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If
        Next
        Me.Cursor = Cursors.WaitCursor

        For FMovJ = 0 To PerList.Items.Count - 1
            PB.Value = FMovJ + 1
            If PerList.GetItemCheckState(FMovJ) = CheckState.Checked Then
                ' The person index is the number in the last five characters of the list text, so
                ' text ending "00042" gives Persona(42).
                MovPtr1 = Val(Strings.Right(PerList.Items(FMovJ), 5))
                Desd = DTDesde.Value
                ' People whose first division is not in Divs get no rows at all, though their
                ' check is still cleared below.
                If InStr(Divs, "," & Persona(MovPtr1).Divi1 & ",") > 0 Then
                    With Listados.Grid1
                        .Rows.Add("")
                        Listados.Grid1(ColApNo, .Rows.Count - 1).Value = Persona(MovPtr1).Apellido & ", " &
                                Persona(MovPtr1).Nombre
                        Listados.Grid1(ColLega, .Rows.Count - 1).Value = Persona(MovPtr1).Legajo
                        Listados.Grid1(ColDocu, .Rows.Count - 1).Value = Persona(MovPtr1).TNDocumento
                        Listados.Grid1(ColTarj, .Rows.Count - 1).Value = CStr(Persona(MovPtr1).Tarjeta1)
                        Listados.Grid1(ColDiv1, .Rows.Count - 1).Value = DatoDivis(Persona(MovPtr1).Divi1).Nombre
                        Listados.Grid1(ColDiv2, .Rows.Count - 1).Value = DatoDivis(Persona(MovPtr1).Divi2).Nombre
                        Listados.Grid1(ColDiv3, .Rows.Count - 1).Value = DatoDivis(Persona(MovPtr1).Divi3).Nombre
                        Listados.Grid1(ColDiv4, .Rows.Count - 1).Value = DatoDivis(Persona(MovPtr1).Divi4).Nombre
                        Listados.Grid1(ColDiv5, .Rows.Count - 1).Value = DatoDivis(Persona(MovPtr1).Divi5).Nombre
                        Listados.Grid1(ColDiv6, .Rows.Count - 1).Value = DatoDivis(Persona(MovPtr1).Divi6).Nombre
                        Listados.Grid1(ColDiv7, .Rows.Count - 1).Value = DatoDivis(Persona(MovPtr1).Divi7).Nombre

                        ' Dates not after the 1900 cutoff are treated as unset and leave the cell
                        ' blank.
                        If Persona(MovPtr1).FIngreso > #1/1/1900# Then Listados.Grid1("FecIngre", .Rows.Count - 1).Value _
                            = Format(Persona(MovPtr1).FIngreso, "yyyy-MM-dd")
                        If Persona(MovPtr1).FEgreso > #1/1/1900# Then Listados.Grid1("FecEgres", .Rows.Count - 1).Value _
                            = Format(Persona(MovPtr1).FEgreso, "yyyy-MM-dd")
                        ' Desd advances one day per pass while it is not later than DTHasta, and
                        ' each day gets a row even when it has no punch file.
                        While Desd <= DTHasta.Value
                            ' Cleared for each day so punches from the previous day never reach
                            ' this row.
                            FList.Items.Clear()
                            If VersionLicenciada Then
                                Get_Horario_De_Ese_dia(MovPtr1, Desd)
                            End If
                            .Rows.Add("")
                            Listados.Grid1(12, .Rows.Count - 1).Value = Format(Desd, "yyyy-MM-dd")
                            ' Weekends get salmon, but the holiday check below runs afterwards, so
                            ' a holiday on a weekend ends up gold.
                            If Desd.DayOfWeek = DayOfWeek.Saturday Or Desd.DayOfWeek = DayOfWeek.Sunday Then
                                Listados.Grid1(12, .Rows.Count - 1).Style.BackColor = Color.LightSalmon
                            End If
                            ' Holidays must be packed from index 1, because scanning stops at the
                            ' first empty entry. Each entry is matched on its last ten characters
                            ' as yyyy-MM-dd.
                            For Dia = 1 To 64
                                If Feriado(Dia) <> "" Then
                                    If Format(Desd, "yyyy-MM-dd") = Strings.Right(Feriado(Dia), 10) Then
                                        Listados.Grid1(12, .Rows.Count - 1).Style.BackColor = Color.Gold
                                        Exit For
                                    End If
                                Else
                                    Exit For
                                End If
                            Next
                            ' One file per day, named from the folder DirAcu, the prefix ACU and
                            ' the day as yyMMdd.
                            FichAcu = DirAcu & ACU & Format(Desd, "yyMMdd") & ".txt"
                            Desde = Desd
                            ' Hasta is the last second of the day: Desd plus one day, minus one
                            ' second.
                            Hasta = DateAdd(DateInterval.Second, -1, DateAdd(DateInterval.Day, 1, Desd))
                            ' Dir returns an empty string when the file is absent, so a day
                            ' without a file keeps its date row but gets no punches.
                            If Dir(FichAcu) <> "" Then
                                Capturar_Este_Dia(Desde, Hasta, FichAcu, FList, MovPtr1, Seg, "")
                            End If

                            If FList.Items.Count > 0 Then

                                ' Each FList line is parsed by str_Fich into strRegi. k is its
                                ' rating, Hora the first five characters of its time (hours and
                                ' minutes), and Capt its access name, which is tested against the
                                ' comma-wrapped EntCodes and SalCodes lists.
                                k = 0
                                For TmpFich = 0 To FList.Items.Count - 1
                                    Hecho = FList.Items(TmpFich)
                                    str_Fich(Hecho)
                                    k = Val(strRegi.F_Calif)
                                    Hora = Strings.Left(strRegi.F_Hora, 5)
                                    Capt = strRegi.F_Acceso
                                    If Tipo = "PCal" Then
                                        If InStr(EntCodes, "," & Capt & ",") > 0 Then
                                            ' An entry lands in 13 only while 13 and 14 are both
                                            ' empty; otherwise it overwrites 15, so the last later
                                            ' entry wins there. For example, exit 07:00 followed
                                            ' by entry 08:00 puts 07:00 in 14 and 08:00 in 15.
                                            If Listados.Grid1.Item(13, .Rows.Count - 1).Value = "" And
                                                    Listados.Grid1.Item(14, .Rows.Count - 1).Value = "" Then
                                                Listados.Grid1(13, .Rows.Count - 1).Value = Hora
                                                Listados.Grid1(19, .Rows.Count - 1).Value = Hecho
                                                ' Choose picks the text colour from the rating: 0
                                                ' keeps column 0's colour, 1 gives red, 2 green and
                                                ' 3 blue. Any other rating makes Choose return
                                                ' Nothing.
                                                Listados.Grid1(13, .Rows.Count - 1).Style.ForeColor =
                                                        Choose(k + 1, Listados.Grid1.Item(0, .Rows.Count - 1).Style.ForeColor,
                                                        Color.Red, Color.Green, Color.Blue)
                                            Else
                                                Listados.Grid1(15, .Rows.Count - 1).Value = Hora
                                                Listados.Grid1(21, .Rows.Count - 1).Value = Hecho
                                                Listados.Grid1(15, .Rows.Count - 1).Style.ForeColor =
                                                        Choose(k + 1, Listados.Grid1.Item(0, .Rows.Count - 1).Style.ForeColor,
                                                        Color.Red, Color.Green, Color.Blue)
                                            End If
                                        ElseIf InStr(SalCodes, "," & Capt & ",") > 0 Then
                                            ' Mirrors the entry rule: the first exit goes to 14
                                            ' while 14 and 15 are empty, and any later exit
                                            ' overwrites 16. For entry 08:00, exit 12:00, entry
                                            ' 13:00, exit 17:00, the row reads 08:00, 12:00,
                                            ' 13:00, 17:00.
                                            If Listados.Grid1.Item(14, .Rows.Count - 1).Value = "" And
                                                    Listados.Grid1.Item(15, .Rows.Count - 1).Value = "" Then
                                                Listados.Grid1(14, .Rows.Count - 1).Value = Hora
                                                Listados.Grid1(20, .Rows.Count - 1).Value = Hecho
                                                Listados.Grid1(14, .Rows.Count - 1).Style.ForeColor =
                                                        Choose(k + 1, Listados.Grid1.Item(0, .Rows.Count - 1).Style.ForeColor,
                                                        Color.Red, Color.Green, Color.Blue)
                                            Else
                                                Listados.Grid1(16, .Rows.Count - 1).Value = Hora
                                                Listados.Grid1(22, .Rows.Count - 1).Value = Hecho
                                                Listados.Grid1(16, .Rows.Count - 1).Style.ForeColor =
                                                        Choose(k + 1, Listados.Grid1.Item(0, .Rows.Count - 1).Style.ForeColor,
                                                        Color.Red, Color.Green, Color.Blue)
                                            End If
                                        End If
                                    ElseIf Tipo = "PCalPyU" Then
                                        If InStr(EntCodes, "," & Capt & ",") > 0 Then
                                            ' Only the first entry of the day is kept, while every
                                            ' exit overwrites 16, so the row shows the first entry
                                            ' and the last exit.
                                            If Listados.Grid1.Item(13, .Rows.Count - 1).Value = "" And
                                                    Listados.Grid1.Item(14, .Rows.Count - 1).Value = "" Then
                                                ' Column 14 is never written in this mode, so the
                                                ' test reduces to 13 being empty, and an entry is
                                                ' kept even when it comes after an exit.
                                                Listados.Grid1(13, .Rows.Count - 1).Value = Hora
                                                Listados.Grid1(19, .Rows.Count - 1).Value = Hecho
                                                Listados.Grid1(13, .Rows.Count - 1).Style.ForeColor =
                                                        Choose(k + 1, Listados.Grid1.Item(0, .Rows.Count - 1).Style.ForeColor,
                                                        Color.Red, Color.Green, Color.Blue)
                                            End If
                                        ElseIf InStr(SalCodes, "," & Capt & ",") > 0 Then
                                            Listados.Grid1(16, .Rows.Count - 1).Value = Hora
                                            Listados.Grid1(22, .Rows.Count - 1).Value = Hecho
                                            Listados.Grid1(16, .Rows.Count - 1).Style.ForeColor =
                                                    Choose(k + 1, Listados.Grid1.Item(0, .Rows.Count - 1).Style.ForeColor,
                                                    Color.Red, Color.Green, Color.Blue)
                                        End If
                                    ElseIf Tipo = "PPyU" Then
                                        If InStr(EntCodes, "," & Capt & ",") > 0 Or InStr(SalCodes, "," & Capt & ",") > 0 Then
                                            ' Direction is ignored here. The first matching punch
                                            ' fills 13 and each later one overwrites 16, giving
                                            ' the first and last punch.
                                            If Listados.Grid1.Item(13, .Rows.Count - 1).Value = "" And
                                                    Listados.Grid1.Item(14, .Rows.Count - 1).Value = "" Then
                                                ' As in PCalPyU, 14 stays empty here, so only the
                                                ' very first matching punch fills 13.
                                                Listados.Grid1(13, .Rows.Count - 1).Value = Hora
                                                Listados.Grid1(19, .Rows.Count - 1).Value = Hecho
                                                Listados.Grid1(13, .Rows.Count - 1).Style.ForeColor =
                                                        Choose(k + 1, Listados.Grid1.Item(0, .Rows.Count - 1).Style.ForeColor,
                                                        Color.Red, Color.Green, Color.Blue)
                                            Else
                                                Listados.Grid1(16, .Rows.Count - 1).Value = Hora
                                                Listados.Grid1(22, .Rows.Count - 1).Value = Hecho
                                                Listados.Grid1(16, .Rows.Count - 1).Style.ForeColor =
                                                        Choose(k + 1, Listados.Grid1.Item(0, .Rows.Count - 1).Style.ForeColor,
                                                        Color.Red, Color.Green, Color.Blue)
                                            End If
                                        End If
                                    ElseIf Tipo = "P" Then
                                        If InStr(EntCodes, "," & Capt & ",") > 0 Or InStr(SalCodes, "," & Capt & ",") > 0 Then
                                            ' Punches fill 13, 14, 15 and 16 in arrival order
                                            ' whatever their direction. A fifth or later punch is
                                            ' dropped from the time columns, though its
                                            ' observation is still gathered below.
                                            If Listados.Grid1.Item(13, .Rows.Count - 1).Value = "" Then
                                                Listados.Grid1(13, .Rows.Count - 1).Value = Hora
                                                Listados.Grid1(19, .Rows.Count - 1).Value = Hecho
                                                Listados.Grid1(13, .Rows.Count - 1).Style.ForeColor =
                                                        Choose(k + 1, Listados.Grid1.Item(0, .Rows.Count - 1).Style.ForeColor,
                                                        Color.Red, Color.Green, Color.Blue)
                                            ElseIf Listados.Grid1.Item(14, .Rows.Count - 1).Value = "" Then
                                                Listados.Grid1(14, .Rows.Count - 1).Value = Hora
                                                Listados.Grid1(20, .Rows.Count - 1).Value = Hecho
                                                Listados.Grid1(14, .Rows.Count - 1).Style.ForeColor =
                                                        Choose(k + 1, Listados.Grid1.Item(0, .Rows.Count - 1).Style.ForeColor,
                                                        Color.Red, Color.Green, Color.Blue)
                                            ElseIf Listados.Grid1.Item(15, .Rows.Count - 1).Value = "" Then
                                                Listados.Grid1(15, .Rows.Count - 1).Value = Hora
                                                Listados.Grid1(21, .Rows.Count - 1).Value = Hecho
                                                Listados.Grid1(15, .Rows.Count - 1).Style.ForeColor =
                                                        Choose(k + 1, Listados.Grid1.Item(0, .Rows.Count - 1).Style.ForeColor,
                                                        Color.Red, Color.Green, Color.Blue)
                                            ElseIf Listados.Grid1.Item(16, .Rows.Count - 1).Value = "" Then
                                                Listados.Grid1(16, .Rows.Count - 1).Value = Hora
                                                Listados.Grid1(22, .Rows.Count - 1).Value = Hecho
                                                Listados.Grid1(16, .Rows.Count - 1).Style.ForeColor =
                                                        Choose(k + 1, Listados.Grid1.Item(0, .Rows.Count - 1).Style.ForeColor,
                                                        Color.Red, Color.Green, Color.Blue)
                                            End If
                                        End If
                                    End If
                                    ' New cells hold Nothing, which VB string comparison treats as
                                    ' equal to "", so this test is true on a fresh row. A new
                                    ' observation is appended with "- " only when it differs from
                                    ' the whole current text: "A", "B", "B" gives "A- B- B", while
                                    ' "A", "A" stays "A".
                                    If Listados.Grid1.Item(18, .Rows.Count - 1).Value = "" Then
                                        Listados.Grid1.Item(18, .Rows.Count - 1).Value = strRegi.F_Obser
                                    Else
                                        Listados.Grid1.Item(18, .Rows.Count - 1).Value = IIf(Listados.Grid1.Item(18, .Rows.Count - 1).Value _
                                                <> strRegi.F_Obser, Listados.Grid1.Item(18, .Rows.Count - 1).Value & "- " &
                                                 strRegi.F_Obser, Listados.Grid1.Item(18, .Rows.Count - 1).Value)
                                    End If
                                Next
                            End If
                            ' Calcular_Este_Dia works from the filled row at this index and
                            ' returns the day's time as hours:minutes text.
                            Listados.Grid1(17, .Rows.Count - 1).Value = Calcular_Este_Dia(.Rows.Count - 1)
                            If Listados.Grid1.Item(17, .Rows.Count - 1).Value <> "" Then
                                ' Adds the day's time to p in minutes, taking hours from the text
                                ' before the colon and minutes from the last two characters, so
                                ' "7:30" adds 7 * 60 + 30 = 450.
                                p = p + Val(Strings.Left(Listados.Grid1.Item(17, .Rows.Count - 1).Value,
                                        InStr(Listados.Grid1.Item(17, .Rows.Count - 1).Value, ":") - 1)) * 60 +
                                        Val(Strings.Right(Listados.Grid1.Item(17, .Rows.Count - 1).Value, 2))
                            End If
                            If Listados.Grid1.Item(18, .Rows.Count - 1).Value <> "" Then
                                ' The " - " prefix is added only after all of the day's punches
                                ' are read, so the append logic above compared against the
                                ' unprefixed text.
                                Listados.Grid1.Item(18, .Rows.Count - 1).Value = " - " & Listados.Grid1.Item(18, .Rows.Count - 1).Value
                            End If
                            Desd = DateAdd(DateInterval.Day, 1, Desd)
                        End While
                    End With
                End If
                ' Clearing the check marks this person as done, and TopIndex scrolls the list to
                ' keep the current item about ten lines below the top.
                PerList.SetItemChecked(FMovJ, False)
                If FMovJ > 10 Then PerList.TopIndex = FMovJ - 10
                ' One total row per checked employee in the divisions of Divs. For example, 1005
                ' minutes gives Int(16.75) = 16 and 1005 Mod 60 = 45, shown as "16:45".
                If InStr(Divs, "," & Persona(MovPtr1).Divi1 & ",") > 0 Then
                    Listados.Grid1.Rows.Add("")
                    Listados.Grid1(17, Listados.Grid1.Rows.Count - 1).Value = Int(p / 60) & ":" & Strings.Right("00" & (p Mod 60), 2)
                End If
                j = j + p
                ' p restarts at zero so each total row holds only one person's minutes.
                p = 0
            End If
            PBFich.Refresh()
            ' DoEvents lets the form repaint and handle input between people during a long run.
            System.Windows.Forms.Application.DoEvents()
        Next
        Me.Cursor = Cursors.Default
        PB.Visible = False
        ' TipoList is set to "P" whatever Tipo was.
        Listados.TipoList = "P"
        ' Hasta was rewritten for each day above, so it is put back to the chosen end date.
        Hasta = DTHasta.Value
    End Sub

End Class
