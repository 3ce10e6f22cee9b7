''' <summary>
''' Shows a listing in Grid1 and, when TipoList is "P", lets the user edit the four punch-time
''' columns 13 to 16 of each day row and write the changes back to per-day text files.
''' Grid1_CellEnter stores the current cell in Colu and Fila, and the double-click, Delete-key and
''' PanelCh handlers all act on that cell. An edited cell gets an Aquamarine background as its
''' change marker and a foreground color for the kind of change, and column 17 is recalculated at
''' once. btGuardarCambios_Click later turns every marked cell into a delete, add or replace of the
''' record text kept six columns to the right (19 to 22), then clears the marks.
''' </summary>
Public Class Listados
    Public Procesando As Boolean = True
    ''' <summary>
    ''' Filled by Grid1_CellEnter with a time cell's value, only when that cell has a record in its
    ''' column plus six.
    ''' </summary>
    Dim ValorAnterior As String = ""
    ''' <summary>
    ''' True until Load runs, so Resize events raised while the form is being built do not move
    ''' controls.
    ''' </summary>
    Dim Cargando As Boolean = True
    ''' <summary>
    ''' "P" enables editing, the save and meanings buttons and the hover labels; any other value
    ''' leaves the grid for viewing and export.
    ''' </summary>
    Public TipoList As String = ""
    Public ColLega As Integer  '# de columna de leganjo
    ''' <summary>
    ''' Current cell, -1 until the first CellEnter; shared by the double-click, Delete key and
    ''' Guardar_Fichada_Cambiada, so the grid is disabled while PanelCh is open to keep them fixed.
    ''' </summary>
    Dim Colu As Integer = -1, Fila As Integer = -1
    Dim ESES As Integer = 0 '# de columna si la columna ya esta tabajada (1) debe abrir el panel si no  solo habilita la columna

    Private Sub Cerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cerrar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes only the visible columns, in CSV or fixed-width text, to a new file or appended to an
    ''' existing one.
    ''' </summary>
    Private Sub btExportar_Click(sender As System.Object, e As System.EventArgs) Handles btExportar.Click
        Dim Opt As Double, ExAr As String
        Dim filevar As Integer, Encab As Boolean, CCo, Fin, Col() As Integer
        Dim A, B, CantCol, CantFil, C, K, LgCol As Integer
        SaveFD1.Filter = "Archivo de texto|*.txt|Planilla de cálculo|*.csv"
        SaveFD1.InitialDirectory = Strings.Left(DirApp, Len(DirApp) - 1)
        SaveFD1.AddExtension = False
        SaveFD1.Title = "Seleccione archivo de salida"
        SaveFD1.CheckFileExists = False
        SaveFD1.ShowDialog()
        Opt = SaveFD1.FilterIndex

        ' FilterIndex 1 gives ".TXT" and 2 gives ".CSV"; the value only chooses the layout, since
        ' AddExtension is off and the file name is used as typed.
        ExAr = Choose(Opt, ".TXT", ".CSV")
        If SaveFD1.FileName <> "" Then
            filevar = FreeFile()
            Encab = False
            ' Dir returns an empty string for a missing file; for an existing file, Yes appends
            ' and sets Encab so the header line is not written again, and No rewrites the file
            ' from the start.
            If Dir(SaveFD1.FileName) <> "" Then
                Resp = MessageBox.Show("El archvio ya existe. Desea agregar datos al existente", "Archivo existente", MessageBoxButtons.YesNoCancel)
                If Resp = MessageBoxButtons.AbortRetryIgnore Then
                    Exit Sub
                ElseIf Resp = DialogResult.Yes Then
                    Encab = True
                    FileOpen(filevar, SaveFD1.FileName, OpenMode.Append)
                Else
                    FileOpen(filevar, SaveFD1.FileName, OpenMode.Output)
                End If
            Else
                FileOpen(filevar, SaveFD1.FileName, OpenMode.Output)
            End If
            ' Each visible value is followed by a semicolon, so every line, the header included,
            ' ends with a trailing ";".
            If ExAr = ".CSV" Then
                If Encab = False Then
                    For A = 0 To Grid1.Columns.Count - 1
                        If Grid1.Columns(A).Visible = True Then Print(filevar, Grid1.Columns(A).HeaderText & ";")
                    Next A
                    PrintLine(filevar)
                End If
                For A = 0 To Grid1.Rows.Count - 1
                    For B = 0 To Grid1.Columns.Count - 1
                        If Grid1.Columns(B).Visible = True Then Print(filevar, Grid1(B, A).Value & ";")
                    Next B
                    PrintLine(filevar)
                Next A
            Else 'Archivo de texto
                'determinar los ancho de cada columa
                CantCol = 0
                If Encab = False Then
                    For A = 0 To Grid1.Columns.Count - 1
                        If Grid1.Columns(A).Visible = True Then
                            ' Width in characters is the column's pixel width over 6, truncated; a
                            ' 100-pixel column gives Int(16.67) = 16, and each value is padded
                            ' with spaces and cut to that width, so longer text is truncated.
                            CantCol = Int(Grid1.Columns(A).Width / 6)
                            Print(filevar, Strings.Left(Grid1.Columns(A).HeaderText & Space(CantCol), CantCol))
                        End If
                    Next A
                    PrintLine(filevar)
                End If
                For A = 0 To Grid1.Rows.Count - 1
                    For B = 0 To Grid1.Columns.Count - 1
                        If Grid1.Columns(B).Visible = True Then
                            CantCol = Int(Grid1.Columns(B).Width / 6)
                            Print(filevar, Strings.Left(Grid1(B, A).Value & Space(CantCol), CantCol))
                        End If
                    Next B
                    PrintLine(filevar)
                Next A
            End If
            FileClose(filevar)
        End If

    End Sub

    ''' <summary>
    ''' Fills the form with the grid minus a 95-pixel strip at the bottom for the buttons, placed
    ''' side by side 10 pixels apart, with Cerrar at the right edge.
    ''' </summary>
    Private Sub Listados_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Cargando = False
        Grid1.Location = New Point(0, 0)
        Grid1.Width = Me.Width - 15
        Grid1.Height = Me.Height - 95
        btExportar.Top = Grid1.Height + 20
        btGuardarCambios.Top = btExportar.Top
        btImprimir.Top = btExportar.Top
        btGuardarCambios.Left = btExportar.Left + btExportar.Width + 10
        btImprimir.Left = btGuardarCambios.Left + btGuardarCambios.Width + 10
        Cerrar.Top = Grid1.Height + 12
        Cerrar.Left = Grid1.Width - 63
        ' Centers the form on CyvaNex's size, shifted 10 pixels left and 45 up.
        Me.Location = New Point((CyvaNex.Width - Me.Width) / 2 - 10, (CyvaNex.Height - Me.Height) / 2 - 45)
        btSignificados.Visible = TipoList = "P"
        btGuardarCambios.Visible = TipoList = "P"
    End Sub

    ''' <summary>
    ''' Only tops and Cerrar's left edge follow the new size; the buttons' left positions set in
    ''' Load stay as they are.
    ''' </summary>
    Private Sub Listados_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        If Cargando Then Exit Sub
        Grid1.Location = New Point(0, 0)
        Grid1.Width = Me.Width - 20
        Grid1.Height = Me.Height - 95
        btExportar.Top = Grid1.Height + 20
        btGuardarCambios.Top = Grid1.Height + 20
        btImprimir.Top = Grid1.Height + 20
        btSignificados.Top = Grid1.Height + 20
        Cerrar.Top = Grid1.Height + 12
        Cerrar.Left = Grid1.Width - 63
    End Sub

    ''' <summary>
    ''' With SinPersonas set, Colu and Fila keep the previous cell.
    ''' </summary>
    Private Sub Grid1_CellEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellEnter
        If SinPersonas Then Exit Sub
        Colu = e.ColumnIndex
        Fila = e.RowIndex
        If TipoList <> "P" Then Exit Sub
        ' Time columns 13 to 16 pair with record columns 19 to 22; a cell with a stored record is
        ' passed to str_Fich, the same call the save step makes before reading strRegi.
        If Colu > 12 And Colu < 17 Then
            If Grid1(Colu + 6, Fila).Value <> "" Then
                If Colu >= 13 And Colu <= 16 Then
                    ESES = Colu
                    str_Fich(Grid1(Colu + 6, Fila).Value)

                Else
                    Grid1(18, Fila).Value = ""
                End If
                ValorAnterior = Grid1(Colu, Fila).Value
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks every row, finds the person for each legajo among active entries (Status bit 1), and
    ''' for each time column marked as changed builds the new record text (TempRecPers) and the old
    ''' one (VRef) and hands both to Buscar_Y_Reemplazar_Fichada.
    ''' </summary>
    Private Sub btGuardarCambios_Click(sender As System.Object, e As System.EventArgs) Handles btGuardarCambios.Click
        Dim Reg As Integer = 0
        Dim AuxChar1 As String, AuxChar2 As String
        Dim Tipo, TempVal As String, RecPers, TempRecPers As String, Tarjet As String
        Dim Par As String = "", VRef As String = ""
        Dim FechaOH As Date, FechaOriginalOH As Date
        Dim Fila, Acc As Integer, Col As Integer
        Dim Camb As Color
        RecPers = "00000"
        ' Until a person is found, the card is LenTar zeros; with LenTar 8 that is "00000000".
        Tarjet = Strings.Right(StrDup(10, "0"), LenTar)
        Tipo = "VIRTUALE"
        TempVal = "20"
        For Fila = 0 To Grid1.Rows.Count - 1
            ' A blank legajo cell leaves Reg, Tarjet and RecPers from the row above, so the
            ' following rows are saved for the same person. A legajo of no active person leaves
            ' Reg at 0, so its row is not saved.
            If Grid1(ColLega, Fila).Value <> "" Then
                Reg = 0
                For Acc = 1 To MaxPersonas
                    If (Persona(Acc).Status And 1) = 1 Then
                        If Persona(Acc).Legajo = Grid1(ColLega, Fila).Value Then
                            Reg = Acc
                            Tarjet = Strings.Right(StrDup(10, "0") & Persona(Reg).Tarjeta1, LenTar)
                            RecPers = Strings.Right(StrDup(5, "0") & Reg, 5)
                            Exit For
                        End If
                    End If
                Next
            End If
            ' The date in column 12 is the base for every time in the row; a row without a date is
            ' skipped by the next test.
            If Grid1(12, Fila).Value <> "" Then
                FechaOH = DateValue(Grid1(12, Fila).Value)
                FechaOriginalOH = FechaOH
            End If
            If Grid1(12, Fila).Value <> "" And Reg > 0 Then
                For Col = 13 To 16
                    ' Edits paint the cell Aquamarine, so any background other than column 0's
                    ' marks a cell to save.
                    If Grid1(Col, Fila).Style.BackColor <> Grid1(0, Fila).Style.BackColor Then
                        ' Four cases: nothing before or now (no change), cleared cell with a
                        ' stored record (delete), new time with no record (add), and a time that
                        ' differs from its record (replace).
                        If Grid1(Col, Fila).Value = "" And Grid1(Col + 6, Fila).Value = "" Then
                            TempRecPers = ""
                            VRef = ""
                        ElseIf Grid1(Col, Fila).Value = "" And Grid1(Col + 6, Fila).Value <> "" Then 'fichada eliminada
                            TempRecPers = ""
                            VRef = Grid1(Col + 6, Fila).Value
                        ElseIf Grid1(Col, Fila).Value <> "" And Grid1(Col + 6, Fila).Value = "" Then
                            ' Entries (13 and 15) always get type VIRTUALE with code 20; exits (14
                            ' and 16) get VIRTUALS with 21 only when ChkFichCal is set.
                            If Col = 13 Or Col = 15 Then
                                Tipo = "VIRTUALE"
                                TempVal = "20"
                            ElseIf Col = 14 Or Col = 16 Then
                                If ChkFichCal = False Then
                                    Tipo = "VIRTUALE"
                                    TempVal = "20"
                                Else
                                    Tipo = "VIRTUALS"
                                    TempVal = "21"
                                End If
                            End If
                            ' A time earlier than the first entry in column 13 belongs to the next
                            ' day; compared as HH:MM text, "06:00" after a "22:00" entry is dated
                            ' the following day.
                            If Col > 13 Then
                                If Grid1(13, Fila).Value > Grid1(Col, Fila).Value Then FechaOH = DateAdd(DateInterval.Day, 1, FechaOH)
                            End If
                            ' The record starts with yyyyMMdd, then HHMM and "00" for seconds. For
                            ' example, "07:30" adds "073000". The card keeps its LenTar digits;
                            ' the person index is written through Val, so its zeros are dropped.
                            TempRecPers = Format(FechaOH, "yyyyMMdd") & Replace(Grid1(Col, Fila).Value, ":", "") & "00;00000;" & TempVal & ";" & TempVal & ";" & Tarjet & ";" & Val(RecPers) & ";" & Tipo & ";;;2;;"
                            str_Fich(TempRecPers)
                            ' Setting F_Calif to 2 after str_Fich makes the color below Green, as
                            ' an added record.
                            strRegi.F_Calif = "2"
                            ' Restores the row's date so a next-day shift on one column does not
                            ' carry to the next.
                            FechaOH = FechaOriginalOH
                        ElseIf Grid1(Col, Fila).Value <> "" And Grid1(Col + 6, Fila).Value <> "" Then
                            ' Characters 9 to 12 of the stored record are its HHMM after the
                            ' eight-digit date; only a different time is rewritten.
                            If Grid1(Col, Fila).Value <> "" And Grid1(Col + 6, Fila).Value <> "" And Replace(Grid1(Col, Fila).Value, ":", "") <> Mid(Grid1(Col + 6, Fila).Value, 9, 4) Then
                                VRef = Grid1(Col + 6, Fila).Value
                                str_Fich(VRef)
                                If Col > 13 Then
                                    If Grid1(13, Fila).Value > Grid1(Col, Fila).Value Then FechaOH = DateAdd(DateInterval.Day, 1, FechaOH)
                                End If
                                ' Bit 1 marks a modification: 0 becomes 1 (red) and 2, an added
                                ' record, becomes 3 (blue).
                                strRegi.F_Calif = CStr(Val(strRegi.F_Calif) Or 1)
                                strRegi.F_Otros = Grid1("Observaciones", Fila).Value
                                ' The rebuilt record keeps the stored record's fields and changes
                                ' the date and time, the card padding to LenTar and the
                                ' observation.
                                TempRecPers = Format(FechaOH, "yyyyMMdd") & Replace(Grid1(Col, Fila).Value, ":", "") & ";" & strRegi.F_Equipo & ";" & strRegi.F_CodeO & ";" & strRegi.F_CodeR & ";" & Strings.Right(StrDup(10, "0") & strRegi.F_Tarjeta, LenTar) & ";" & (Val(RecPers)) & ";" _
                                & strRegi.F_Acceso & ";" & strRegi.F_Precio & ";" & strRegi.F_Obser & ";" & strRegi.F_Calif & ";" & strRegi.F_Otros & ";"
                                FechaOH = FechaOriginalOH
                            End If
                        End If
                        If TempRecPers <> "" Then
                            ' Choose index is F_Calif plus one: 1 keeps the row's color, 2 red, 3
                            ' green, 4 blue, matching the labels in Grid1_CellMouseEnter.
                            Grid1(Col, Fila).Style.ForeColor = Choose(Val(strRegi.F_Calif) + 1, Grid1(0, Fila).Style.ForeColor, Color.Red, Color.Green, Color.Blue)
                        End If
                        ' With both texts empty the call returns at once, since they are equal.
                        Buscar_Y_Reemplazar_Fichada(VRef, TempRecPers)
                        Grid1(Col, Fila).Style.BackColor = Grid1(0, Fila).Style.BackColor
                    End If
                Next
            End If
        Next
        ' All marks are cleared, so the button is disabled until the next edit.
        btGuardarCambios.Enabled = False
        btGuardarCambios.BackColor = btExportar.BackColor
    End Sub


    ''' <summary>
    ''' Equal texts, both empty included, do nothing; a replace is a delete followed by an append,
    ''' so the changed record moves to the end of its file.
    ''' </summary>
    Private Sub Buscar_Y_Reemplazar_Fichada(OldFich, NewFich)
        If OldFich = NewFich Then Exit Sub
        If OldFich <> "" And NewFich = "" Then
            'eliminar en todo caso
            Eliminar_Fichada(OldFich)
        ElseIf OldFich <> "" And NewFich <> "" Then
            Eliminar_Fichada(OldFich)
            Agregar_Fichada(NewFich)
        ElseIf OldFich = "" And NewFich <> "" Then
            Agregar_Fichada(NewFich)
        End If
    End Sub

    ''' <summary>
    ''' Characters 3 to 8 of a record are yyMMdd from its yyyyMMdd date, so each day has its own
    ''' file under DirAcu with the ACU prefix.
    ''' </summary>
    Private Sub Eliminar_Fichada(Fich)
        Dim ArchAcu As String, Obser As String
        ArchAcu = DirAcu & ACU & Mid(Fich, 3, 6) & ".txt"
        If Dir(ArchAcu) = "" Then Exit Sub
        Dim ArchP As Integer = FreeFile
        FileOpen(ArchP, ArchAcu, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Dim ArchT As Integer = FreeFile
        FileOpen(ArchT, TempFile, OpenMode.Output)
        Obser = ""
        ' Copies every line except exact matches of Fich to TempFile, so every identical copy of
        ' the record is removed, then the temporary file replaces the day file.
        Do While Not EOF(ArchP)
            Obser = LineInput(ArchP)
            If Obser <> Fich Then
                PrintLine(ArchT, Obser)
            End If
        Loop
        FileClose(ArchP)
        FileClose(ArchT)
        Kill(ArchAcu)
        Rename(TempFile, ArchAcu)
    End Sub

    ''' <summary>
    ''' Append mode creates the day file when it does not exist yet.
    ''' </summary>
    Private Sub Agregar_Fichada(Fich)
        If Fich <> "" Then
            Dim ArchA As String = DirAcu & ACU & Mid(Fich, 3, 6) & ".txt"
            Dim ArchT As Integer = FreeFile
            FileOpen(ArchT, ArchA, OpenMode.Append)
            PrintLine(ArchT, Fich)
            FileClose(ArchT)
        End If
    End Sub

    ''' <summary>
    ''' Maps the foreground color set by the edit and save steps back to a change label.
    ''' </summary>
    Private Sub Grid1_CellMouseEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellMouseEnter
        If (e.ColumnIndex >= 13 And e.ColumnIndex <= 16) And e.RowIndex >= 0 Then
            If Grid1(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Red Then
                lbObservacion.Text = "Registro modificado"
            ElseIf Grid1(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Green Then
                lbObservacion.Text = "Registro agregado"
            ElseIf Grid1(e.ColumnIndex, e.RowIndex).Style.ForeColor = Color.Blue Then
                lbObservacion.Text = "Registro agregado y modificado"
            Else
                lbObservacion.Text = ""
            End If
        ElseIf e.ColumnIndex < Grid1.Columns.Count Then
            lbObservacion.Text = ""
        End If
    End Sub

    Private Sub Grid1_DoubleClick(sender As Object, e As System.EventArgs) Handles Grid1.DoubleClick
        Dim Opt As Integer, TempPosH As Integer, Leg As String, R As Integer
        If SinPersonas Then Exit Sub
        If TipoList <> "P" Then Exit Sub
        ' Only a time column on a row with a date opens the edit panel; the grid is disabled until
        ' the panel closes.
        If (Colu >= 13 And Colu <= 16) And Grid1(12, Fila).Value <> "" Then
            PanelCh.Visible = True
            Grid1.Enabled = False
            If Grid1(Colu, Fila).Value <> "" Then
                TempPosH = Val(Strings.Left(Grid1(Colu, Fila).Value, 2)) * 60 + Val(Strings.Right(Grid1(Colu, Fila).Value, 2))
                DTChange.Text = Grid1(Colu, Fila).Value
            Else
                DTChange.Text = "00:00"
            End If
            Leg = ""
            ' Blank legajo cells belong to the person above, so the search goes upward to the
            ' nearest filled one.
            For R = Fila To 0 Step -1
                If Grid1(ColLega, R).Value <> "" Then
                    Leg = Grid1(ColLega, R).Value
                    Exit For
                End If
            Next
            lbLegajo.Text = Leg
            ' Columns 13 to 16 give 1 to 4, naming entry, exit, entry, exit.
            Opt = Colu - 12
            lbTipo.Text = Choose(Opt, "Entrada", "Salida", "Entrada", "Salida")
            lbFecha.Text = Grid1(12, Fila).Value
            Label1.Visible = True
            DTChange.Focus()
        End If
    End Sub

    Private Sub btCancelarCh_Click(sender As System.Object, e As System.EventArgs) Handles btCancelarCh.Click
        PanelCh.Visible = False
        Grid1.Enabled = True
    End Sub

    Private Sub btGuardarCh_Click(sender As System.Object, e As System.EventArgs) Handles btGuardarCh.Click
        Guardar_Fichada_Cambiada()
    End Sub

    ''' <summary>
    ''' Accepts "HHMM" or "HH:MM": "0730" becomes "07:30", while "7:30" or a five-character text
    ''' without a colon is rejected.
    ''' </summary>
    Private Sub Guardar_Fichada_Cambiada()
        ' Fewer than four characters returns silently with the panel still open.
        If DTChange.Text.Length < 4 Then Exit Sub
        If (DTChange.Text.Length = 4 And InStr(DTChange.Text, ":") > 0) OrElse (DTChange.Text.Length = 5 And InStr(DTChange.Text, ":") = 0) Then GoTo HoraErronea
        If InStr(DTChange.Text, ":") = 0 Then DTChange.Text = Strings.Left(DTChange.Text, 2) & ":" & Strings.Right(DTChange.Text, 2)
        If Replace(DTChange.Text, ":", "").Length <> 4 _
            OrElse Val(Strings.Left(DTChange.Text, 2)) > 23 _
            OrElse Val(Strings.Right(DTChange.Text, 2)) > 59 Then GoTo HoraErronea

        ' A new time in an empty cell is green (added); a different time turns a green cell blue
        ' and any other red; the same time goes to Sigue and just closes the panel.
        If DTChange.Visible Then
            If Grid1(Colu, Fila).Value = "" Then
                Grid1(Colu, Fila).Style.ForeColor = Color.Green
                Grid1(Colu, Fila).Style.BackColor = Color.Aquamarine
            ElseIf Grid1(Colu, Fila).Value <> DTChange.Text Then
                If Grid1(Colu, Fila).Style.ForeColor = Color.Green Then
                    Grid1(Colu, Fila).Style.ForeColor = Color.Blue
                Else
                    Grid1(Colu, Fila).Style.ForeColor = Color.Red
                End If
                Grid1(Colu, Fila).Style.BackColor = Color.Aquamarine
            Else
                GoTo Sigue
            End If
            Grid1(Colu, Fila).Value = DTChange.Text
        End If
        ' The day total is recalculated even when the cell was not marked.
        Recalcular_Tiempo(Fila)
        PanelCh.Visible = False
        Grid1.Enabled = True
        If Colu >= 13 And Colu <= 16 Then
            btGuardarCambios.Enabled = True
            btGuardarCambios.BackColor = Color.Yellow
        End If
        Exit Sub
HoraErronea:
        MsgBox("Hora errónea")
Sigue:
        PanelCh.Visible = False
        Grid1.Enabled = True
    End Sub

    Private Sub DTChange_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            If e.ToString.Length <> 5 Then
                MsgBox("Hora inválida")
            ElseIf Val(Strings.Left(e.ToString, 2)) > 23 Then
                MsgBox("Hora inválida")
            ElseIf Val(Strings.Right(e.ToString, 2)) > 59 Then
                MsgBox("Hora inválida")
            Else
                btGuardarCh_Click(sender, e)
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            btCancelarCh_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Column 17 is the day's total in HH:MM from the pairs 13-14 and 15-16, each counted only when
    ''' both times are present.
    ''' </summary>
    Private Sub Recalcular_Tiempo(Fila)
        Dim HI As Integer = 0, HF As Integer, TTl As Integer = 0
        ' El informe por día se recalcula con su propia regla (primera y última, corte).
        If Not ChkMinimo12H Then Grid1(17, Fila).Value = InformesPres.Calcular_Este_Dia(Fila) : Exit Sub
        If Grid1(13, Fila).Value <> "" And Grid1(14, Fila).Value <> "" Then
            HI = Val(Strings.Left(Grid1(13, Fila).Value, 2)) * 60 + Val(Strings.Right(Grid1(13, Fila).Value, 2))
            HF = Val(Strings.Left(Grid1(14, Fila).Value, 2)) * 60 + Val(Strings.Right(Grid1(14, Fila).Value, 2))
            ' An exit earlier than its entry crosses midnight: 22:00 to 06:00 gives HI 1320 and HF
            ' 360 + 1440 = 1800, so 480 minutes, shown as "08:00".
            If HF < HI Then HF = HF + 1440
            TTl = HF - HI
        End If
        If Grid1(15, Fila).Value <> "" And Grid1(16, Fila).Value <> "" Then
            HI = Val(Strings.Left(Grid1(15, Fila).Value, 2)) * 60 + Val(Strings.Right(Grid1(15, Fila).Value, 2))
            HF = Val(Strings.Left(Grid1(16, Fila).Value, 2)) * 60 + Val(Strings.Right(Grid1(16, Fila).Value, 2))
            If HF < HI Then HF = HF + 1440
            TTl = TTl + HF - HI
        End If
        ' When neither pair is complete the total is zero, and column 17 is left empty.
        Grid1(17, Fila).Value = IIf(TTl > 0, Strings.Right("00" & Int(TTl / 60), 2) & ":" & Strings.Right("00" & (TTl Mod 60), 2), "")
    End Sub

    ''' <summary>
    ''' Delete clears the current time cell and marks it, which the save step turns into a removal
    ''' of its stored record; column 18 is cleared in the grid only, since saving reads columns 13
    ''' to 16.
    ''' </summary>
    Private Sub Grid1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Grid1.KeyDown
        If TipoList <> "P" Then Exit Sub
        If e.KeyCode = Keys.Delete Then
            If (Colu >= 13 And Colu <= 16) Or Colu = 18 Then
                Grid1(Colu, Fila).Value = ""
                Grid1(Colu, Fila).Style.BackColor = Color.Aquamarine
                Recalcular_Tiempo(Fila)
                btGuardarCambios.Enabled = True
                btGuardarCambios.BackColor = Color.Yellow
            End If
        End If
    End Sub

    Private Sub Desgloza_Fichada(F As Object, Partes() As Object)
        Dim STemp As String = F, P As Integer = 0, K As Integer
        For K = 1 To 11
            P = InStr(STemp, ";")
            If P = 0 Then Exit For
            Partes(K) = Strings.Left(STemp, P - 1)
            STemp = Mid(STemp, P + 1)
        Next
    End Sub

    Private Sub btSignificados_Click(sender As System.Object, e As System.EventArgs) Handles btSignificados.Click
        ' Each click shows or hides the meanings panel.
        PanelSignificados.Visible = Not PanelSignificados.Visible
    End Sub


    Private Sub lbCerrarSignificados_Click(sender As System.Object, e As System.EventArgs) Handles lbCerrarSignificados.Click
        PanelSignificados.Visible = False
    End Sub

    Private Sub lbCerrarPanelCh_Click(sender As System.Object, e As System.EventArgs) Handles lbCerrarPanelCh.Click
        PanelCh.Visible = False
        Grid1.Enabled = True
    End Sub

    ''' <summary>
    ''' Enter in the time box saves through the same checks as the save button.
    ''' </summary>
    Private Sub DTChange_KeyDown1(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DTChange.KeyDown
        If e.KeyCode = Keys.Enter Then
            Guardar_Fichada_Cambiada()
        End If
    End Sub

    Private Sub Grid1_CellValueChanged(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellValueChanged
        ' Any change in column 18, typed or cleared, shows Label10.
        If e.ColumnIndex = 18 Then Label10.Visible = True
    End Sub
End Class
