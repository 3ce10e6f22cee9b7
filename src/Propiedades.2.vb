' Handlers on the Propiedades form that convert imported files into this program's data and manage
' a few options. Armar_Fichadas_DelDMP reads a dump file and decodes fixed 16-hex-digit records
' into readable punch and event lines in a text file. The first four letters of the dump's file
' name pick its format, and FromDMPTipo chooses which event kinds are written. CVEquipos_Click
' turns each line of MNETW.cfg into an Equipo entry and asks the user for each model, then saves
' and reloads the device list. The shared fields Cargando and HuboCambios gate handlers during
' loading and mark edits.
Partial Public Class Propiedades
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkTipoF9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkParaSCAZenbetec As System.Windows.Forms.CheckBox
    Friend WithEvents lbExplica As System.Windows.Forms.Label
    Friend WithEvents CBQPongo As System.Windows.Forms.ComboBox
    Friend WithEvents CBQCampo As System.Windows.Forms.ComboBox
    Friend WithEvents chkOtrasMarcas As System.Windows.Forms.CheckBox
    Friend WithEvents DTRemDup As System.Windows.Forms.DateTimePicker

    ''' <summary>
    ''' Cargando starts True, and the handlers that test it return at once while it is set, so
    ''' events raised while controls are being filled do nothing. FromDMPTipo is a bit mask read by
    ''' the dump extraction: 4 selects clock changes, 8 day changes and 16 restarts.
    ''' </summary>
    Dim Cargando As Boolean = True
    Dim HuboCambios As Boolean
    Dim FromDMPTipo As Integer

    Private Sub Armar_Fichadas_DelDMP(ByVal Tipo)
        Dim strTextoDMP As String, IntPosDMP As Integer
        Dim strFechaHora As String, intFileFicha As Integer
        Dim strTipo As String
        Dim strHora As String, strMinutos As String
        Dim strDia As String, strMes As String
        Dim strAno As String, strSegundos As String
        Dim strTarjet As String, intFileDMP As Integer
        Dim Secs As Integer
        Dim lngBuffTarjetas As Integer
        Dim StrA As String
        Dim IntLargoTar As Integer
        Dim x As Integer

        If Cargando Then Exit Sub

        ' When the dump path does not exist, Dir returns an empty string and the routine ends
        ' without opening anything or showing a message.
        If Dir(inDUMPFile.Text) <> "" Then
            StrA = ""
            intFileDMP = FreeFile()
            FileOpen(intFileDMP, inDUMPFile.Text, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            ' The format key is the first four characters of the file name after the last
            ' backslash. With no backslash, InStrRev gives 0 and the key comes from the start of
            ' the path.
            IntPosDMP = InStrRev(inDUMPFile.Text, "\")
            StrA = Mid(inDUMPFile.Text, IntPosDMP + 1, 4)
            intFileFicha = FreeFile()
            ' With chkParaSCAZenbetec checked, output always goes to fichextr.TXT in DirDump, and
            ' OpenMode.Output replaces any earlier extraction there; otherwise the output sits
            ' beside the dump.
            If chkParaSCAZenbetec.Checked Then
                FileOpen(intFileFicha, DirDump & "fichextr.TXT", OpenMode.Output, OpenAccess.Default, OpenShare.Default)
            Else
                ' The output path is the input path in upper case with ".DMP" replaced by ".TXT";
                ' if there is no ".DMP" to replace, ".TXT" is appended.
                Dim strSalida As String = Replace(UCase(inDUMPFile.Text), ".DMP", ".TXT")
                If strSalida = UCase(inDUMPFile.Text) Then strSalida = strSalida & ".TXT"
                FileOpen(intFileFicha, strSalida, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
            End If

            IntLargoTar = 6

            strTextoDMP = ""
            strTarjet = ""
            lngBuffTarjetas = 0
            strTipo = ""
            strFechaHora = ""
            Secs = 0
            strDia = ""
            strMes = ""
            strAno = ""
            strHora = ""
            strMinutos = ""
            strSegundos = ""

            ' REGR dumps carry a header: the third line's characters 3 and 4 are read as the card
            ' length, and 45 further lines are skipped. The EOF checks stop the skipping early on
            ' short files. M33R and LT8R take the length from LenTar.
            If StrA = "REGR" Then
                For x = 1 To 3
                    If Not EOF(intFileDMP) Then
                        strTextoDMP = LineInput(intFileDMP)
                    End If
                Next
                IntLargoTar = Val(Mid(strTextoDMP, 3, 2))
                For x = 1 To 45
                    If Not EOF(intFileDMP) Then
                        strTextoDMP = LineInput(intFileDMP)
                    End If
                Next
            ElseIf StrA = "M33R" Then
                IntLargoTar = LenTar
            ElseIf StrA = "LT8R" Then
                IntLargoTar = LenTar
            End If
            If StrA = "M33R" Then
                Do While Not EOF(intFileDMP)
                    strTextoDMP = LineInput(intFileDMP)
                    ' Lines longer than 16 characters lose their first 8 characters before
                    ' splitting; a line of 16 or fewer is decoded whole.
                    If strTextoDMP.Length > 16 Then
                        strTextoDMP = Mid(strTextoDMP, 9)
                    End If
                    ' Each 16-character slice is one record of eight hex bytes. If the text length
                    ' is not a multiple of 16, the last slice is shorter.
                    For IntPosDMP = 1 To strTextoDMP.Length - 1 Step 16
                        strTarjet = Mid(strTextoDMP, IntPosDMP, 16)
                        ' All-F records are skipped.
                        If strTarjet <> "FFFFFFFFFFFFFFFF" Then
                            ' With chkTipoF9 checked, only records whose second byte has both top
                            ' bits clear (mask &HC0) pass; when it is unchecked, every non-F
                            ' record passes.
                            If (Val("&H" + Mid(strTarjet, 3, 2)) And &HC0) = 0 Or Not chkTipoF9.Checked Then
                                ' A first byte of &H80 or more marks a dated record. Bytes 3 to 8
                                ' give day, month, two-digit year, hour, minute and second as
                                ' literal digit pairs, and the month and year stay in effect for
                                ' the punch records that follow.
                                If Val("&H" + Strings.Left(strTarjet, 2)) > 127 Then
                                    strDia = Mid(strTarjet, 5, 2)
                                    strMes = Mid(strTarjet, 7, 2)
                                    strAno = "20" + Mid(strTarjet, 9, 2)
                                    If strAno = "" Then strAno = Year(Now)
                                    strHora = Mid(strTarjet, 11, 2)
                                    strMinutos = Mid(strTarjet, 13, 2)
                                    strSegundos = Mid(strTarjet, 15, 2)
                                End If
                                ' Event codes &H81 to &H84 print only when their FromDMPTipo bit
                                ' is set: 8 for a day change, 4 for a clock change, 16 for a
                                ' restart. &H85 and &H87 are consumed without output.
                                If Val("&H" + Strings.Left(strTarjet, 2)) > 127 And Strings.Left(strTarjet, 2) = "81" And ((FromDMPTipo And 1) = 1 Or (FromDMPTipo And 8) = 8) Then
                                    If (FromDMPTipo And 8) = 8 Then
                                        PrintLine(intFileFicha, _
                                            "Cambio de día: " & strDia & "/" & strMes & "/" & strAno)
                                    End If
                                ElseIf Val("&H" + Strings.Left(strTarjet, 2)) > 127 And Strings.Left(strTarjet, 2) = "82" And ((FromDMPTipo And 1) = 1 Or (FromDMPTipo And 4) = 4) Then
                                    If (FromDMPTipo And 4) = 4 Then
                                        ' Print leaves the line open, so the matching &H83 record
                                        ' adds the "a:" part and ends the same line.
                                        Print(intFileFicha, _
                                            "Cambio de fecha y hora. De: " & strDia & "/" & strMes & "/" & strAno & " " & strHora & ":" & strMinutos & ":" & strSegundos & " ")
                                    End If
                                ElseIf Val("&H" + Strings.Left(strTarjet, 2)) > 127 And Strings.Left(strTarjet, 2) = "83" And ((FromDMPTipo And 1) = 1 Or (FromDMPTipo And 4) = 4) Then
                                    If (FromDMPTipo And 4) = 4 Then
                                        PrintLine(intFileFicha, _
                                            "a: " & strDia & "/" & strMes & "/" & strAno & " " & strHora & ":" & strMinutos & ":" & strSegundos)
                                    End If
                                ElseIf Val("&H" + Strings.Left(strTarjet, 2)) > 127 And Strings.Left(strTarjet, 2) = "84" And ((FromDMPTipo And 1) = 1 Or (FromDMPTipo And 16) = 16) Then
                                    If (FromDMPTipo And 16) = 16 Then
                                        PrintLine(intFileFicha, _
                                            "Reinicio de equipo: " & strDia & "/" & strMes & "/" & strAno & " " & strHora & ":" & strMinutos & ":" & strSegundos & " ")
                                    End If
                                ElseIf Val("&H" + Strings.Left(strTarjet, 2)) > 127 And Strings.Left(strTarjet, 2) = "85" Then
                                ElseIf Val("&H" + Strings.Left(strTarjet, 2)) > 127 And Strings.Left(strTarjet, 2) = "87" Then
                                ElseIf Val("&H" + Strings.Left(strTarjet, 2)) <= 127 Then
                                    ' Punch records (first byte up to 127) are written only after
                                    ' a dated record has set the month.
                                    If strMes <> "" Then
                                        If (FromDMPTipo Or 1) = 1 Or (FromDMPTipo And 2) = 2 Then
                                            ' The type is the first byte in decimal, padded to two
                                            ' digits: &H05 gives "05" and &H1A gives "26".
                                            strTipo = Strings.Right("00" & Val("&H" + Strings.Left(strTarjet, 2)), 2)
                                            ' Bytes 2 to 4, with the top two bits of byte 2 masked
                                            ' off, form a seconds count that is split into day,
                                            ' hour and minute. Example: bytes 01 5F CD give 65536
                                            ' + 95*256 + 205 = 90061, so day "01" (90061 / 86400),
                                            ' hour "01" (3661 / 3600) and minute "01" (61 / 60). A
                                            ' count under 86400 gives day "00".
                                            Secs = (Val("&H" + Mid(strTarjet, 3, 2)) And 63) * 256 * 256
                                            Secs = Secs + Val("&H" + Mid(strTarjet, 5, 2)) * 256
                                            Secs = Secs + Val("&H" + Mid(strTarjet, 7, 2))
                                            strDia = Strings.Right("00" & Int(Secs / 86400), 2) 'Dias
                                            strHora = Strings.Right("00" & Int((Secs Mod 86400) / 3600), 2) 'Hora
                                            strMinutos = Strings.Right("00" & Int((Secs Mod 3600) / 60), 2) 'Minutos
                                            strFechaHora = strDia & "/" & strMes & "/" & strAno & " " & strHora & ":" & strMinutos
                                            ' The last four bytes are the card number. While the
                                            ' parsed value is negative, 65536 is added until it is
                                            ' not.
                                            lngBuffTarjetas = Val("&H" + Mid(strTarjet, 9, 8))
                                            While lngBuffTarjetas < 0
                                                lngBuffTarjetas = lngBuffTarjetas + 65536
                                            End While
                                            ' The alternate layout is: type, month, day, hour,
                                            ' minute, the card padded or cut to its last LenTar
                                            ' digits, five characters starting 24 from the end of
                                            ' the dump path, and "00". With LenTar 8, card 12345
                                            ' becomes "00012345".
                                            If chkParaSCAZenbetec.Checked Then
                                                PrintLine(intFileFicha, _
                                                          strTipo + strMes + strDia + strHora + strMinutos + Strings.Right("0000000000" & lngBuffTarjetas, LenTar) + Strings.Left(Strings.Right(inDUMPFile.Text, 24), 5) + "00")
                                            Else
                                                ' The default layout is: padded card, a space,
                                                ' "dd/mm/yyyy hh:mm", a space, then the type.
                                                PrintLine(intFileFicha, Strings.Right("0000000000" & lngBuffTarjetas, LenTar) + " " & strFechaHora & " " + strTipo)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                Loop
            ElseIf StrA = "REGR" Then
            ElseIf StrA = "LT8R" Then
            End If
            FileClose(intFileFicha)
            FileClose(intFileDMP)
            MsgBox("Archivo extraido")
        End If
    End Sub

    Private Sub VerDMPHab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerDMPHab.Click
        If Cargando Then Exit Sub
        MsgBox("Opción no implementada aun")
        Exit Sub
    End Sub

    Private Sub VerDMPEvn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerDMPEvn.Click
        If Cargando Then Exit Sub
        MsgBox("Opción no implementada aun")
        Exit Sub
    End Sub

    Private Sub VerDMPMen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerDMPMen.Click
        If Cargando Then Exit Sub
        MsgBox("Opción no implementada aun")
        Exit Sub
    End Sub

    Private Sub VerDMPHor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerDMPHor.Click
        If Cargando Then Exit Sub
        MsgBox("Opción no implementada aun")
        Exit Sub
    End Sub

    Private Sub VerDMPFer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VerDMPFer.Click
        If Cargando Then Exit Sub
        MsgBox("Opción no implementada aun")
        Exit Sub
    End Sub

    Private Sub CVEmples_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles CVEmples.MouseHover
        ' Hovering a conversion button puts its instructions in lbExplica, and the matching
        ' MouseLeave handler clears the label. These hover handlers do not check Cargando.
        lbExplica.Text = "Antes de oprimir este botón, recuerde colocar el archivo EMPLESxx.DAT en el subdirectorio 'FROM_ZENBETECWin7' en el mismo directorio del CyvaNex. Una vez cargados tome en cuenta definir 'Categorías' de personas y dentro de ellas cuales tendrán control horario. Finalmente asigne esas categorías a las personas. Puede hacerlo en forma individual o grupal."
    End Sub

    Private Sub CVEmples_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CVEmples.MouseLeave
        lbExplica.Text = ""
    End Sub

    Private Sub ConvertirACUs_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConvertirACUs.MouseHover
        lbExplica.Text = "Antes de oprimir este botón, recuerde colocar el directorio completo ACU del ZENBETECWin7 en el subdirectorio 'FROM_ZENBETECWin7' dentro del directorio del CyvaNex. También asegúrese de que el largo de tarjeta está bien definido. Finalmente recuerde que deben estar definidos cada uno de los accesos correspondiente a los lectores de cada equipo."
    End Sub

    Private Sub ConvertirACUs_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConvertirACUs.MouseLeave
        lbExplica.Text = ""
    End Sub

    Private Sub Relacionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Relacionar.Click
        If Cargando Then Exit Sub
        ' DatoExten maps each CBQCampo index to a CBQPongo index. Relacionar stores the current
        ' pair, and CBQCampo_SelectedIndexChanged reads it back to show the stored choice.
        DatoExten(CBQCampo.SelectedIndex) = CBQPongo.SelectedIndex
        HuboCambios = True
    End Sub

    Private Sub CBQCampo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBQCampo.SelectedIndexChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        CBQPongo.SelectedIndex = DatoExten(CBQCampo.SelectedIndex)
    End Sub

    Private Sub CVEquipos_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles CVEquipos.MouseHover
        lbExplica.Text = "Antes de oprimir este botón, recuerde colocar el archivo ZenbetecW.CFG en el subdirectorio 'FROM_ZENBETECWin7' dentro del directorio del CyvaNex. A medida que se vayan cargando los equipos se le va a preguntar el modelo de cada uno. Luego defina correctamente la conexión del equipo, lectores utilizados con sus códigos de fichadas y accesos controlados."
    End Sub

    Private Sub CVEquipos_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles CVEquipos.MouseLeave
        lbExplica.Text = ""
    End Sub

    ' Transforma el archivo MNETW.cfg al archivo de equipos
    Private Sub CVEquipos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CVEquipos.Click
        Dim FileEqui As String
        Dim intPosAnt As Integer, fileDAT As Integer 'Archivo de datos
        Dim fileTXT As Integer, strTestCFG As String, fileEquACU As Integer
        Dim intRegis As Integer, I As Integer
        FileEqui = DirApp + "FROM_ZENBETECWin7\MNETW.cfg"
        ' Nothing happens if MNETW.cfg is not in the import folder.
        If Dir(FileEqui) = "" Then Exit Sub

        fileDAT = FreeFile()
        FileOpen(fileDAT, FileEqui, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        fileTXT = FreeFile()
        ' Opening FileEquipos for Output creates or empties it before the devices are saved.
        FileOpen(fileTXT, FileEquipos, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
        fileEquACU = FreeFile()
        ' FileHabiList is opened for Append, so the lines for the converted devices are added
        ' after its existing content.
        FileOpen(fileEquACU, FileHabiList, OpenMode.Append, OpenAccess.Default, OpenShare.Default)
        strTestCFG = ""
        intPosAnt = 1
        ' MaxIdEqu restarts at 0, so imported devices fill Equipo from index 1 upward and replace
        ' earlier entries in those slots. MaxIdEqu ends as the last filled index.
        MaxIdEqu = 0
        intRegis = MaxIdEqu + 1
        Try
        Do While Not EOF(fileDAT)
            strTestCFG = LineInput(fileDAT)
            Equipo(intRegis).Id = intRegis
            ' Fields are separated by "^". The first five characters are the device number. The IP
            ' is the text after the third "^" up to the next ":", and the description is the text
            ' after the ninth "^" up to the next "^".
            Equipo(intRegis).Numero = Microsoft.VisualBasic.Left(strTestCFG, 5)
            For I = 1 To 3
                intPosAnt = InStr(intPosAnt, strTestCFG, "^") + 1
            Next
            Equipo(intRegis).IPAddr = Mid(strTestCFG, intPosAnt, InStr(intPosAnt + 1, strTestCFG, ":") - intPosAnt)
            For I = 1 To 6
                intPosAnt = InStr(intPosAnt, strTestCFG, "^") + 1
            Next
            Equipo(intRegis).Descripcion = Mid(strTestCFG, intPosAnt, InStr(intPosAnt + 1, strTestCFG, "^") - intPosAnt)
            Equipo(intRegis).Ubicacion = Equipo(intRegis).Descripcion
            Equipo(intRegis).Codigo = "COD" + Equipo(intRegis).Numero
            Equipo(intRegis).IPGateway = "0.0.0.0"
            Equipo(intRegis).IPMask = "255.255.255.0"
            Equipo(intRegis).IPMACAddr = "FF.FF.FF.FF.FF.FF"
            ' The prompt repeats until the entry is 1, 2 or 3. Cancel yields an empty string, Val
            ' gives 0, and the prompt comes back. Choose then maps 1, 2 and 3 to "Regis", "LT8"
            ' and "M33".
            Do
                Equipo(intRegis).TipoEqu = InputBox("Ingrese tipo de equipo (" + Equipo(intRegis).Numero + ")" + vbCrLf + vbCrLf + _
                                          "1: Modelo Milenio3 o CIAR" + vbCrLf + _
                                          "2: Modelo LT8000" + vbCrLf + _
                                          "3: Modelo M33 o CIAR-M33", "Tipo de equipo")
                If (Val(Equipo(intRegis).TipoEqu) < 1) Or (Val(Equipo(intRegis).TipoEqu) > 3) Then
                    MsgBox("Ingreso inválido")
                Else
                    Equipo(intRegis).TipoEqu = Choose(Val(Equipo(intRegis).TipoEqu), "Regis", "LT8", "M33")

                    Exit Do
                End If
            Loop While True
            ' Each device gets one FileHabiList line: its number, " 0", then MaxPersonas zeros.
            PrintLine(fileEquACU, Equipo(intRegis).Numero + " 0" + StrDup(MaxPersonas, "0"))
            MaxIdEqu = intRegis
            intRegis = intRegis + 1
            ' intPosAnt advances cumulatively within a line, so it is reset before the next line
            ' is parsed.
            intPosAnt = 1
        Loop
        Finally
        ' The Finally block closes all three files even if parsing or a prompt throws.
        FileClose(fileDAT)
        FileClose(fileTXT)
        FileClose(fileEquACU)
        End Try
        ' Deleting MNETW.cfg means a second click finds no file and exits at once. When an
        ' exception escapes the loop, this line is not reached and the source file stays.
        Kill(FileEqui)

        Salvar_Equipos()
        Cargar_Equipos()

        MsgBox("Revise la configuración de cada equipo." + vbCrLf + "Tome en cuenta que en el archivo anterior" + vbCrLf + "falta mucha información requerida en esta" + vbCrLf + "versión." + vbCrLf + "Una vez cargados y conectados los equipos" + vbCrLf + "no olvide capturar los parámetros y fundamentalmente generar los códigos de fichadas válidos de cada equipo, sino no podrá transformar las fichadas antiguas.")
    End Sub

    Private Sub chkOtrasMarcas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOtrasMarcas.CheckedChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        ' OtrasMarcas receives the checkbox state, and then Setear_Opciones is called on the main
        ' form.
        OtrasMarcas = chkOtrasMarcas.Checked
        My.Forms.CyvaNex.Setear_Opciones()
    End Sub

    Private Sub brBorraRepe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles brBorraRepe.Click
        Dim I As Integer
        ' The wait cursor and Refresh are applied before the loop because the loop runs on the UI
        ' thread and blocks repainting.
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        ' Day numbers 1 to 31 are tried for the month chosen in DTRemDup, with names built as
        ' DirAcu + ACU + yyMM + two-digit day + ".TXT". Day 7 gives a name ending in "07.TXT".
        ' Days with no file, such as 31 in a shorter month, are skipped by the Dir check.
        For I = 1 To 31
            If Dir(DirAcu + ACU + Format(DTRemDup.Value, "yyMM") & Strings.Right("00" & I, 2) + ".TXT") <> "" Then
                Limpiar_File(DirAcu + ACU + Format(DTRemDup.Value, "yyMM") & Strings.Right("00" & I, 2) + ".TXT")
            End If
        Next
        Me.Cursor = Cursors.Default
        Me.Refresh()
    End Sub

End Class
