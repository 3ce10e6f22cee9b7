''' <summary>
''' Lets the user set the path and field template of an exported records file, and builds that file
''' from the day files of access records. On load, the stored path and template fill the text boxes.
''' The date range defaults to the start of the current month through the end of yesterday, and the
''' terminals' accesses are listed. The Cargando flag keeps every change handler idle until loading
''' ends. Editing makes the save button flash, and saving normalises letter case in the template,
''' stores both values and writes the settings file. GeneSalida gathers the day-file lines inside
''' the range, finds each field's run of letters in the template and writes one filled copy of the
''' template per record, keeping the written path in Fichero for VerArchivoGenerado.
''' </summary>
Public Class FormatoReg
    ''' <summary>
    ''' Stays True while the load handler fills controls, so the date, text and timer handlers
    ''' ignore those assignments and neither clamp dates nor start the save flasher.
    ''' </summary>
    Dim Cargando As Boolean = True
    ''' <summary>
    ''' During GeneSalida this holds each line read from a day file, then the output path that
    ''' VerArchivoGenerado opens.
    ''' </summary>
    Dim Fichero As String = ""
    Private Sub FormatoReg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The file-generation group is hidden whenever GenFichComuni is set.
        GBGenFile.Visible = Not GenFichComuni
        ' With SinPersonas set, the help text omits the person fields L, N and D, which GeneSalida
        ' can still fill if they appear in the template.
        If SinPersonas Then
            Label19.Text = "Ejemplos de formato:" & Chr(13) & Chr(10) & _
                            "  TTTTTT dd/MM/yyyy HH:mm RR CC" & Chr(13) & Chr(10) & _
                            "  dd/MM/yyyy HH:mm TTTTTT EEEEE CC" & Chr(13) & Chr(10) & _
                            "Donde:" & Chr(13) & Chr(10) & _
                            "  T...T: Posición y largo de la tarjeta" & Chr(13) & Chr(10) & _
                            "  dd/MM/yyyy HH:mm: Posición y formato de la fecha y hora" & Chr(13) & Chr(10) & _
                            "  R...R: Código del equipo" & Chr(13) & Chr(10) & _
                            "  E...E: Número de serie del equipo" & Chr(13) & Chr(10) & _
                            "  A...A: Código del acceso (generado por el sistema)" & Chr(13) & Chr(10) & _
                            "  CC: Código del registro" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
                            "ATENCION: Respete las mayúsculas y minúsculas para cada dato." & Chr(13) & Chr(10) & _
                            "Solo se transferirán los registros de lectores que estén " & Chr(13) & Chr(10) & _
                            "marcados como de presentismo"
        Else
            Label19.Text = "Ejemplos de formato:" & Chr(13) & Chr(10) & _
                            "  TTTTTT dd/MM/yyyy HH:mm 01 CC EEEEE" & Chr(13) & Chr(10) & _
                            "  LLLLLLLLL yyyyMMddhhmm RRRRRRRR CC" & Chr(13) & Chr(10) & _
                            "  yyyy-MM-dd;hh:mm;CC;NNNNNNNNNN;DDDDDDDDDD" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
                            "Donde:" & Chr(13) & Chr(10) & _
                            "  T...T: Posición y largo de la tarjeta" & Chr(13) & Chr(10) & _
                            "  dd/MM/yyyy HH:mm: Posición y formato de la fecha y hora" & Chr(13) & Chr(10) & _
                            "  L...L: Posición y largo del legajo de la persona" & Chr(13) & Chr(10) & _
                            "  N...N: Posición y largo del nombre de la persona" & Chr(13) & Chr(10) & _
                            "  D...D: Posición y largo el documento de la persona" & Chr(13) & Chr(10) & _
                            "  R...R: Código del equipo" & Chr(13) & Chr(10) & _
                            "  E...E: Número de serie del equipo" & Chr(13) & Chr(10) & _
                            "  A...A: Código del acceso (generado por el sistema)" & Chr(13) & Chr(10) & _
                            "  CC: Código del registro" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & _
                            "ATENCION: Respete las mayúsculas y minúsculas para cada dato." & Chr(13) & Chr(10) & _
                            "Solo se transferirán los registros de lectores que estén " & Chr(13) & Chr(10) & _
                            "marcados como de presentismo"
        End If
        ' Slot 0 of RegFileMF and FormatoRegFile is the only one this form reads or writes;
        ' menuSalvar_Click stores back into the same slot.
        inRegFile.Text = RegFileMF(0)
        inFormato.Text = FormatoRegFile(0)
        ' Subtracting (day of month minus one) days from today gives midnight on the first of the
        ' current month; on day 15 that is 14 days back.
        DTDesde.Value = Today().AddDays(-DatePart(DateInterval.Day, Now()) + 1).Date
        ' Midnight today minus one second is 23:59:59 of the previous day.
        DTHasta.Value = Today().Date.AddSeconds(-1)
        GBFile.Height = 110
        ' The flag is cleared only after the access list and all fields are set, so later user
        ' edits are the first to reach the handlers.
        Cargar_Accesos_Local()
        Cargando = False
    End Sub
    ''' <summary>
    ''' Fills AccList with one "description (access)" entry for each valid CodeFich slot whose
    ''' properties contain E, S or P and whose serial matches a terminal with a non-empty code.
    ''' </summary>
    Private Sub Cargar_Accesos_Local()
        Dim i, j, k, smax As Integer
        Dim Serie, Codigo As String
        AccList.Visible = True
        AccList.Items.Clear()
        Codigo = ""
        ' CodeFich is scanned over slots 1 to 16384; slots with an empty serial are unused and
        ' skipped.
        For i = 1 To 16384
            If Not CodeFich(i).Serie = "" Then
                For j = 1 To 64
                    ' Only Equipo entries 1 to 64 are searched for the terminal code; the
                    ' description lookup below stops at MaxEquipos instead.
                    If Equipo(j).Numero = CodeFich(i).Serie Then
                        Codigo = Equipo(j).Codigo
                        Exit For
                    End If
                Next
                If Not Codigo = "" Then
                    If (InStr(CodeFich(i).Propiedades, "E") > 0 Or InStr(CodeFich(i).Propiedades, "S") > 0 Or _
                        InStr(CodeFich(i).Propiedades, "P") > 0) And _
                        CodeFich(i).CFValido Then
                        smax = MaxEquipos
                        For j = 1 To smax
                            If Equipo(j).Numero = CodeFich(i).Serie Then
                                AccList.Items.Add(Equipo(j).Descripcion & " (" & CodeFich(i).Acceso & ")")
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
        Next
    End Sub
    Private Sub DTDesde_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTDesde.ValueChanged
        If Cargando Then Exit Sub
        ' Both bounds are kept at or before now and Desde never after Hasta; setting the other
        ' picker fires its own handler, which re-checks the same rules.
        If DTDesde.Value > Now() Then DTDesde.Value = Now()
        If DTHasta.Value < DTDesde.Value Then DTHasta.Value = DTDesde.Value
    End Sub
    Private Sub DTHasta_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DTHasta.ValueChanged
        If Cargando Then Exit Sub
        If DTHasta.Value > Now() Then DTHasta.Value = Now()
        If DTDesde.Value > DTHasta.Value Then DTDesde.Value = DTHasta.Value
    End Sub
    Private Sub chkFecHorFile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFecHorFile.CheckedChanged
        Dim BarraPos As Integer
        If chkFecHorFile.Checked Then
            ' Keeps the folder part up to the last backslash and replaces only the file name with
            ' the placeholder that GeneSalida swaps for the current date and time.
            BarraPos = InStrRev(inRegFile.Text, "\")
            If BarraPos = 0 Then
                inRegFile.Text = "YYYYMMDDHHMM.TXT"
            Else
                inRegFile.Text = Microsoft.VisualBasic.Left(inRegFile.Text, BarraPos) & "YYYYMMDDHHMM.TXT"
            End If
        End If
        ' The path box stays locked while the placeholder name is in use, so typing cannot lose
        ' it.
        inRegFile.Enabled = Not chkFecHorFile.Checked
    End Sub
    Private Sub TimerSave_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerSave.Tick
        If Cargando Then Exit Sub
        ' Alternates red and the normal button colour on each tick to flag unsaved edits until
        ' menuSalvar_Click stops the timer.
        menuSalvar.BackColor = IIf(menuSalvar.BackColor = Color.Red, SystemColors.ButtonFace, Color.Red)
    End Sub
    Private Sub inRegFile_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles inRegFile.TextChanged
        If Cargando Then Exit Sub
        ' Any user edit of the path or template starts the flashing save reminder.
        TimerSave.Enabled = True
    End Sub
    Private Sub inFormato_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles inFormato.TextChanged
        If Cargando Then Exit Sub
        TimerSave.Enabled = True
    End Sub
    Private Sub menuAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuAgregar.Click
        Dim i As Integer
        Botones(True)
        GBFile.Height = 448
        If chkFecHorFile.Checked Then
            CBRegFile.Items.Add(Application.StartupPath & "\" & Format(Microsoft.VisualBasic.Now, "yyyyMMddHHmmss") & ".TXT")
        Else
            CBRegFile.SelectedIndex = -1
            For i = 0 To CBRegFile.Items.Count - 1
                If CBRegFile.Items(i) = Application.StartupPath & "\Registros.TXT" Then
                    CBRegFile.Text = CBRegFile.Items.Add(Application.StartupPath & "\Registros.TXT")
                    CBRegFile.SelectedIndex = i
                End If
            Next i
            If CBRegFile.SelectedIndex = -1 Then
                CBRegFile.Items.Add(Application.StartupPath & "\Registros.TXT")
                CBRegFile.Text = CBRegFile.Items.Add(Application.StartupPath & "\Registros.TXT")
            End If
        End If
    End Sub
    ''' <summary>
    ''' True enters edit mode: saving, cancelling and browsing are enabled, the path text box
    ''' replaces the combo box and the group is enlarged; False reverses all of this.
    ''' </summary>
    Private Sub Botones(ByVal Tof As Boolean)
        menuAgregar.Enabled = Not Tof
        menuEliminar.Enabled = Not Tof
        menuEditar.Enabled = Not Tof
        menuSalvar.Enabled = Tof
        menuCancelar.Enabled = Tof
        GBFile.Height = IIf(Tof, 450, 110)
        CBRegFile.Visible = Not Tof
        inRegFile.Visible = Tof
        inFormato.Enabled = Tof
        AccList.Visible = Tof
        menuBuscar.Enabled = Tof
    End Sub
    Private Sub menuBuscar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles menuBuscar.Click
        ' Drops the last character of DirApp before using it as the starting folder.
        SFDialog1.InitialDirectory = Microsoft.VisualBasic.Left(DirApp, DirApp.Length - 1)
        SFDialog1.Filter = "Archivo de texto|*.txt|Planialla de caálculo CSV|*.CSV"
        SFDialog1.ShowDialog()
        ' If the dialog returns no file name, the current path is kept.
        inRegFile.Text = IIf(SFDialog1.FileName <> "", SFDialog1.FileName, inRegFile.Text)
    End Sub
    Private Sub menuSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSalvar.Click
        ' Both the path and the template must be non-empty before anything is stored.
        If inRegFile.Text = "" Then
            MsgBox("No ha ingresado el archivo de registros")
            Exit Sub
        End If
        If inFormato.Text = "" Then
            MsgBox("No ha ingresado el formato del archivo de registros")
            Exit Sub
        End If
        Dim tmpFichPres As String
        tmpFichPres = Trim(inRegFile.Text)
        ' Card, code, equipment and legajo letters become upper case, while year, hour and seconds
        ' become lower case. This lets the case-sensitive replacements in GeneSalida match "hh"
        ' and "CC". M and m are left alone because they tell month from minute.
        inFormato.Text = Replace(inFormato.Text, "t", "T")
        inFormato.Text = Replace(inFormato.Text, "Y", "y")
        inFormato.Text = Replace(inFormato.Text, "H", "h")
        inFormato.Text = Replace(inFormato.Text, "S", "s")
        inFormato.Text = Replace(inFormato.Text, "c", "C")
        inFormato.Text = Replace(inFormato.Text, "r", "R")
        inFormato.Text = Replace(inFormato.Text, "l", "L")
        RegFileMF(0) = inRegFile.Text
        FormatoRegFile(0) = inFormato.Text
        ' Writes the stored values to the settings file, then stops the flasher and leaves edit
        ' mode.
        Salvar_ZENBETECWinINI()
        TimerSave.Enabled = False
        menuSalvar.BackColor = SystemColors.ButtonFace
        Botones(False)
    End Sub
    Private Sub menuSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSalir.Click
        Close()
    End Sub
    Private Sub GeneSalida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GeneSalida.Click
        Dim i, l, o, LenT, LenD, LenY, LenR, LenE, LenA, LenL, LenN, Apos, PosD, PosY, PosR, PosE, PosA, PosL, PosN, FF As Integer
        Dim linea, Lintemp, stemp, strRES, strPRES, strFec, strPersona As String
        Dim FecAcu As Double
        Dim Ex As Exception
        Cursor = Cursors.WaitCursor
        VerArchivoGenerado.Enabled = False
        FichTemp.Items.Clear()
        ' This file number is used only for reading day files and is released before the output
        ' file takes a new one.
        FF = FreeFile()
        Fichero = ""
        ' The counter runs over numeric yyMMdd values, so across a month end it also passes day
        ' numbers such as 32 to 99 and 00. No file exists for those, so the Dir check skips them.
        For FecAcu = Val(Format(DTDesde.Value, "yyMMdd")) To Val(Format(DTHasta.Value, "yyMMdd"))
            If Not Dir(DirAcu & ACU & FecAcu & ".TXT", FileAttribute.Normal) = "" Then
                FileOpen(FF, DirAcu & ACU & FecAcu & ".TXT", OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                Do While Not EOF(FF)
                    Fichero = LineInput(FF)
                    ' Characters 3 to 12 of a record are the date and time without the century,
                    ' compared as yyMMddHHmm numbers; only records strictly after Desde and
                    ' strictly before Hasta are kept.
                    If Val(Mid(Fichero, 3, 10)) > Val(Format(DTDesde.Value, "yyMMddHHmm")) _
                            And Val(Mid(Fichero, 3, 10)) < Val(Format(DTHasta.Value, "yyMMddHHmm")) Then
                        FichTemp.Items.Add(Fichero)
                    End If
                Loop
                FileClose(FF)
            End If
        Next
        Fichero = ""
        ' When the stored path contains the placeholder, it is replaced by the current
        ' yyyyMMddHHmm, and the whole path is upper-cased in the process.
        If InStr(UCase(RegFileMF(0)), "YYYYMMDDHHMM") > 0 Then
            Fichero = Replace(UCase(RegFileMF(0)), "YYYYMMDDHHMM", Format(Microsoft.VisualBasic.Now, "yyyyMMddHHmm"))
        Else
            Fichero = RegFileMF(0)
        End If
        stemp = FormatoRegFile(0)
        LenT = 3
        Apos = 0
        ' Each scan lengthens a run of the field letter until no run that long exists in the
        ' upper-cased template. For "TTTTTT dd/MM/yyyy", lengths 3 to 6 match and 7 fails, so LenT
        ' is 6 and Apos is 1; Apos 0 means no card field.
        For i = 3 To 10
            If InStr(UCase(stemp), Microsoft.VisualBasic.StrDup(i, "T")) > 0 Then
                LenT = i
                Apos = InStr(UCase(stemp), Microsoft.VisualBasic.StrDup(i, "T"))
            Else
                Exit For
            End If
        Next i
        LenD = 0
        PosD = 0
        ' Document runs start at five letters because the upper-cased "dd" of a date would
        ' otherwise be taken for a two-letter document field.
        For i = 5 To 20
            If InStr(UCase(stemp), Microsoft.VisualBasic.StrDup(i, "D")) > 0 Then
                LenD = i
                PosD = InStr(UCase(stemp), Microsoft.VisualBasic.StrDup(i, "D"))
            Else
                Exit For
            End If
        Next i
        LenY = 0
        PosY = 0
        ' For "yyyy", lengths 1 to 4 all match, so LenY is 4 and PosY is where the year starts.
        For i = 1 To 4
            If InStr(UCase(stemp), Microsoft.VisualBasic.StrDup(i, "Y")) > 0 Then
                LenY = i
                PosY = InStr(UCase(stemp), Microsoft.VisualBasic.StrDup(i, "Y"))
            Else
                Exit For
            End If
        Next i
        LenR = 0
        PosR = 0
        For i = 1 To 10
            If InStr(UCase(stemp), Microsoft.VisualBasic.StrDup(i, "R")) > 0 Then
                LenR = i
                PosR = InStr(UCase(stemp), Microsoft.VisualBasic.StrDup(i, "R"))
            Else
                Exit For
            End If
        Next i
        LenE = 0
        PosE = 0
        For i = 1 To 10
            If InStr(UCase(stemp), Microsoft.VisualBasic.StrDup(i, "E")) > 0 Then
                LenE = i
                PosE = InStr(UCase(stemp), Microsoft.VisualBasic.StrDup(i, "E"))
            Else
                Exit For
            End If
        Next i
        LenA = 0
        PosA = 0
        For i = 1 To 10
            If InStr(UCase(stemp), Microsoft.VisualBasic.StrDup(i, "A")) > 0 Then
                LenA = i
                PosA = InStr(stemp, Microsoft.VisualBasic.StrDup(i, "A"))
            Else
                Exit For
            End If
        Next i
        LenL = 0
        PosL = 0
        For i = 1 To 12
            If InStr(UCase(stemp), Microsoft.VisualBasic.StrDup(i, "L")) > 0 Then
                LenL = i
                PosL = InStr(UCase(stemp), Microsoft.VisualBasic.StrDup(i, "L"))
            Else
                Exit For
            End If
        Next i
        LenN = 0
        PosN = 0
        For i = 1 To 50
            If InStr(UCase(stemp), Microsoft.VisualBasic.StrDup(i, "N")) > 0 Then
                LenN = i
                PosN = InStr(UCase(stemp), Microsoft.VisualBasic.StrDup(i, "N"))
            Else
                Exit For
            End If
        Next i
        Try
            FF = FreeFile()
            ' With chkDeCero checked, the output file is rewritten from empty; otherwise new lines
            ' are added at its end.
            If chkDeCero.Checked Then
                FileOpen(FF, Fichero, OpenMode.Output)
            Else
                FileOpen(FF, Fichero, OpenMode.Append)
            End If
            strRES = ""
            strFec = ""
            strPRES = ""
            strPersona = ""
            linea = ""
            Lintemp = ""
            l = 0
            For i = 0 To FichTemp.Items.Count - 1
                linea = FichTemp.Items(i)
                ' A line equal to the one just handled is skipped, so only repeated adjacent
                ' records are dropped.
                If linea <> Lintemp Then
                    ' Every record starts from a fresh copy of the template, since fields are
                    ' overwritten in place.
                    stemp = FormatoRegFile(0)
                    ' The day-file record gives the terminal, codes, card and person.
                    str_Fich(linea)
                    IdEqu = Get_Id_Del_Equipo_Desde_Serie(strRegi.F_Equipo)
                    strPersona = strRegi.F_IdPerso
                    strPRES = strRegi.F_CodeO
                    ' Characters 9 to 12 of the record, its hour and minute in the strFec layout,
                    ' go to ChangeCode with the terminal number and the raw code. The result fills
                    ' both CC and the access search below.
                    strRES = ChangeCode(Mid(linea, 9, 4), Equipo(IdEqu).Numero, strRegi.F_CodeO)
                    If Apos > 0 Then
                        ' The card is left-padded with zeros to the field width: "123" in a
                        ' 6-wide field becomes "000123".
                        Mid(stemp, Apos, LenT) = Microsoft.VisualBasic.Right("0000000000" & strRegi.F_Tarjeta, LenT)
                    End If
                    strFec = Mid(linea, 1, 12)
                    If LenY > 0 Then
                        ' Positions 5, 7, 9 and 11 of strFec are month, day, hour and minute,
                        ' after the four-digit year.
                        Mid(stemp, PosY, LenY) = Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(strFec, 4), LenY)
                    End If
                    ' Replace is case-sensitive, so "MM" gets the month and "mm" the minute; this
                    ' depends on the case normalisation done when saving.
                    stemp = Replace(stemp, "MM", Mid(strFec, 5, 2))
                    stemp = Replace(stemp, "dd", Mid(strFec, 7, 2))
                    stemp = Replace(stemp, "hh", Mid(strFec, 9, 2))
                    stemp = Replace(stemp, "mm", Mid(strFec, 11, 2))
                    stemp = Replace(stemp, "CC", strRES)
                    If LenA > 0 And PosA > 0 Then
                        For o = 1 To 16384
                            If CodeFich(o).Serie = Equipo(IdEqu).Numero And _
                                CodeFich(o).Reemplazo = strRES Then
                                ' The access code is the two-digit terminal index followed by the
                                ' replacement code, padded with spaces and cut to LenA. Index 3
                                ' with code "05" and LenA 6 gives "0305  ".
                                stemp = Replace(stemp, Microsoft.VisualBasic.StrDup(LenA, "A"), Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right("00" & IdEqu, 2) & CodeFich(o).Reemplazo & Space(LenA), LenA))
                                Exit For
                            End If
                        Next
                    End If
                    If LenE > 0 Then
                        ' Mid assignment overwrites in place without changing the line's length,
                        ' so the serial is space-padded and cut to exactly LenE characters at its
                        ' template position.
                        Mid(stemp, PosE, LenE) = Microsoft.VisualBasic.Left(Equipo(IdEqu).Numero & Space(LenE), LenE)
                    End If
                    If LenR > 0 Then
                        Mid(stemp, PosR, LenR) = Microsoft.VisualBasic.Left(Equipo(IdEqu).Codigo & Space(LenR), LenR)
                    End If
                    ' A positive person id indexes Persona for legajo, "Apellido, Nombre" and
                    ' document, each cut to its field width. A zero id blanks those fields with
                    ' spaces so no template letters remain.
                    If CDbl(strPersona) > 0 Then
                        If LenL > 0 Then
                            Mid(stemp, PosL, LenL) = Microsoft.VisualBasic.Left(Persona(CInt(strPersona)).Legajo & Space(LenL), LenL)
                        End If
                        If LenN > 0 Then
                            Mid(stemp, PosN, LenN) = Microsoft.VisualBasic.Left(Persona(CInt(strPersona)).Apellido & ", " & Persona(CInt(strPersona)).Nombre & _
                                                                           Space(LenN), LenN)
                        End If
                        If LenD > 0 Then
                            Mid(stemp, PosD, LenD) = Microsoft.VisualBasic.Left(Persona(CInt(strPersona)).TNDocumento & Space(LenD), LenD)
                        End If
                    Else
                        If LenL > 0 Then
                            Mid(stemp, PosL, LenL) = Microsoft.VisualBasic.Space(LenL)
                        End If
                        If LenN > 0 Then
                            Mid(stemp, PosN, LenN) = Microsoft.VisualBasic.Space(LenN)
                        End If
                        If LenD > 0 Then
                            Mid(stemp, PosD, LenD) = Microsoft.VisualBasic.Space(LenD)
                        End If
                    End If
                    ' Records whose card field reads as zero or non-numeric are not written. Un
                    ' formato sin tarjeta escribe todos.
                    If Apos = 0 OrElse Val(Mid(stemp, Apos, LenT)) > 0 Then
                        PrintLine(FF, stemp)
                    End If
                    Lintemp = linea
                End If
            Next i
            ' The output file is closed only on the normal path, once every record has been
            ' handled.
            FileClose(FF)
        Catch Ex
            ' Any open or write error ends the export here, is logged and shown; the cursor and
            ' button are restored below either way.
            Loguear_ZENBETECWin("No pudo grabar el archivo de registros")
            MsgBox("No pudo grabar el archivo de registros")
        End Try
        Cursor = Cursors.Default
        ' Re-enabled even after a failure, when Fichero may name a file that was never written.
        VerArchivoGenerado.Enabled = True
    End Sub
    Private Sub VerArchivoGenerado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerArchivoGenerado.Click
        ' Opens the generated file with the program the system associates with its extension.
        Process.Start(Fichero)
    End Sub
    Private Sub menuCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuCancelar.Click
        ' Leaves edit mode without storing, and the text boxes keep whatever was typed.
        Botones(False)
    End Sub
End Class
