' Maintenance actions on the options form that rewrite the daily punch files and the fingerprint
' files in place. The record filters read each line, keep or change it, write the result to
' TempFile, and then delete the original and rename TempFile over it, so only one such rewrite can
' run at a time. Other handlers search persons, fill the device and person lists, edit the
' configuration file chosen in CBQueFile, and open the day's monitor file. Persona, Equipo,
' CodeFich and the directory paths are shared state read and written by these handlers.
Partial Public Class Propiedades
    Inherits System.Windows.Forms.Form

    Private Sub DelRegBajados_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelRegBajados.Click
        Resp = MsgBox("Esta tarea puede demandar varios minutos." & vbCrLf & "Desea realizarla igualmente", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ELIMINAR REGISTROS")
        If Resp = MsgBoxResult.Yes Then
            Dim J, N, M As Integer, Archivo As String, Npers$
            Dim Dato$
            Dim Honi As Double
            ' The list starts and ends with a comma so each Id can be searched as ",Id,".
            Npers$ = ","
            For J = 1 To MaxPersonas
                ' Only existing persons with Status 0 go into the list, and their punches are the
                ' ones dropped from the files. Empty slots (Id 0) are not persons.
                If Persona(J).Status = 0 And Persona(J).Id > 0 Then
                    Npers$ = Npers$ & CStr(Persona(J).Id) & ","
                End If
            Next J
            ' Dates become yyMMdd numbers, and the loop steps by one, so it also tries numbers
            ' that are not days, such as day 32 or month 13; those match no file and are skipped.
            Dim Des As Double = Val(Format(Now.AddYears(-10), "yyMMdd"))
            Dim Has As Double = Val(Format(Now, "yyMMdd"))
            For Honi = Des To Has
                Archivo = Dir(DirAcu + "\S0??" + CStr(Honi) + ".txt")
                Do While Archivo <> ""
                    ' Kept lines go to TempFile, which then replaces the original, so the source
                    ' is never written while it is being read.
                    M = FreeFile() : FileOpen(M, DirAcu + "\" + Archivo, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                    N = FreeFile() : FileOpen(N, TempFile, OpenMode.Output)
                    ' Shows the file being processed on the button and lets the form repaint
                    ' during the long loop; the caption is put back when the loop ends.
                    DelRegBajados.Text = Archivo : Application.DoEvents()
                    Do While Not EOF(M)
                        Dato$ = LineInput(M)
                        If Dato$ <> "" Then
                            ' Extra empty fields are appended so that a short line still gives
                            ' str_Fich every field it reads; only the unpadded line is written
                            ' out.
                            str_Fich(Dato$ + ";;;;;;;;;;")
                            ' With list ",12,30,", person 1 searches ",1," and is not found, so
                            ' the line is kept; plain "1" would have matched inside "12".
                            If InStr(Npers$, "," & strRegi.F_IdPerso & ",") = 0 Then
                                PrintLine(N, Dato$)
                            End If
                        End If
                    Loop
                    FileClose(M) : FileClose(N)
                    Kill(DirAcu & "\" & Archivo) : Rename(TempFile, DirAcu & "\" & Archivo)
                    Archivo = Dir()
                Loop
            Next Honi
            DelRegBajados.Text = "Eliminar registros de las personas dadas de baja"
        End If
    End Sub
    ''' <summary>
    ''' Renames each person's fingerprint file from the key of the old identification mode to the
    ''' key of the new one. By the Choose order, index 0 is Tarjeta1, 1 the digits of Legajo, 2 the
    ''' digits of TNDocumento and 3 Id.
    ''' </summary>
    Private Sub CBIdHuella_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBIdHuella.SelectedIndexChanged
        Dim Arch$
        Dim J, tarEx, Lega, tartar, Ii As Integer
        Dim Arch1$, Arch2$
        If Cargando = True Then Exit Sub
        ' Leftover X files would otherwise be renamed back into P files by the second pass below.
        Try : Kill(DirHTmp & "X*.hul") : Catch exp As Exception : End Try
        Resp = MsgBox("Está seguro de cambiar todas las 'Tarjeta 1' por " + CBIdHuella.Text, MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "ATENCIÓN")
        If Resp = MsgBoxResult.Cancel Then
            ' Cargando is raised so that restoring the previous selection does not run this
            ' handler again.
            Cargando = True : CBIdHuella.SelectedIndex = QueIdentificaHuella : Cargando = False : Exit Sub
        End If
        tarEx = 0 : Ii = 0 : Arch1$ = ""
        Arch2$ = "" : Lega = 0 : tartar = 0
        For J = 1 To MaxPersonas
            Lega = Val(SoloNumeros(Persona(J).Legajo))
            tartar = Val(SoloNumeros(Persona(J).TNDocumento))
            tarEx = Choose(QueIdentificaHuella + 1, Persona(J).Tarjeta1, Lega, tartar, Persona(J).Id)
            Ii = Choose(CBIdHuella.SelectedIndex + 1, Persona(J).Tarjeta1, Lega, tartar, Persona(J).Id)
            ' Keys are zero-padded to ten digits: key 42 gives "P0000000042.HUL".
            Arch1$ = DirHTmp & "P" & Strings.Right("0000000000" & CStr(tarEx), 10) & ".HUL"
            Arch2$ = DirHTmp & "X" & Strings.Right("0000000000" & CStr(Ii), 10) & ".HUL"
            ' Files are first renamed with an X prefix: if person A moves from key 5 to 7 while
            ' person B still has P...7, a direct rename would collide with B's file.
            If Dir(Arch1$) <> "" Then
                Rename(Arch1$, Arch2$)
                ' Tarjeta1 takes the new key only for persons whose old fingerprint file existed.
                Persona(J).Tarjeta1 = Ii
            End If
        Next J
        Arch$ = Dir(DirHTmp & "X*.HUL")
        Do While Arch$ <> ""
            ' Mid from character 2 drops the X, turning each X file into its final P name.
            Rename(DirHTmp & Arch$, DirHTmp & "P" & Mid(Arch$, 2))
            Arch$ = Dir()
        Loop
        ' Persons are saved before the new mode is stored and the configuration written, and the
        ' list is then reloaded.
        Salvar_Personas()
        QueIdentificaHuella = CBIdHuella.SelectedIndex
        Salvar_ZENBETECWinINI()
        Cargar_Personas()
    End Sub
    Private Sub LeerZENBETECWinINI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeerZENBETECWinINI.Click
        Me.Cursor = Cursors.WaitCursor : IniText.Text = ""
        ' The file path is read from character 20 onward of the list text, trimmed.
        Dim M As Integer = FreeFile() : FileOpen(M, Trim(Mid(CBQueFile.Text, 20)), OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Dim Car As String = ""
        Do While Not EOF(M)
            Car = LineInput(M) : IniText.Text = IniText.Text + Car + vbCrLf
        Loop
        FileClose(M) : Me.Cursor = Cursors.Default
    End Sub
    Private Sub SalvarZENBETECWinINI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvarZENBETECWinINI.Click
        Dim M As Integer = FreeFile() : FileOpen(M, Trim(Mid(CBQueFile.Text, 20)), OpenMode.Output)
        Dim Lugar As Integer = 0, Car As String = "", Texto As String = IniText.Text
        ' Splits the text on CRLF and writes one line per piece. For "a", CRLF, "b": Lugar is 2,
        ' "a" is written and "b" remains; then no CRLF is found, Lugar becomes 2, "b" is written
        ' and the text is empty. A trailing CRLF adds no empty line.
        Do While Texto.Length > 0
            Lugar = InStr(Texto, vbCrLf)
            If Lugar = 0 Then Lugar = Texto.Length + 1
            Car = Strings.Left(Texto, Lugar - 1)
            PrintLine(M, Car)
            Texto = Mid(Texto, Lugar + 2)
        Loop
        ' The saved file is loaded again so that its settings take effect.
        FileClose(M) : Cargar_ZENBETECWinINI()
    End Sub
    Private Sub LeerMC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LeerMC.Click
        If Dir(DirMon + "MC" + Format(DTMonitor.Value, "yyMMdd") + ".txt") = "" Then
            MsgBox("No existe el archivo") : Exit Sub
        End If
        ' Opens the file with the program the system associates with .txt.
        Try : Process.Start(DirMon + "MC" + Format(DTMonitor.Value, "yyMMdd") + ".txt")
        Catch exp As Exception
            MsgBox("Error de lectura del archivo") : Exit Sub
        End Try
    End Sub
    Private Sub chkMonitHue_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMonitHue.CheckedChanged
        MonitHue = chkMonitHue.Checked
        HuboCambios = True
    End Sub
    Private Sub chkModuloEmails_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkModuloEmails.CheckedChanged
        If Cargando = True Then Exit Sub
        HuboCambios = True
        ModuloEmails = chkModuloEmails.Checked
        CyvaNex.Refresh()
    End Sub
    Private Sub Cargar_CBEquipo()
        Dim J As Integer : CBEquipo.Items.Clear()
        For J = 1 To MaxIdEqu
            ' The 200 spaces push the device number out of view while keeping it in the item text.
            CBEquipo.Items.Add(Equipo(J).Descripcion + Space(200) + Equipo(J).Numero)
        Next J
        If CBEquipo.Items.Count > 0 Then CBEquipo.SelectedIndex = 0
    End Sub
    Private Sub EFMTarje_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EFMTarje.CheckedChanged
        DatoPerso.Enabled = EFMTarje.Checked : CBPerso.Enabled = EFMTarje.Checked
    End Sub
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EFMEquipo.CheckedChanged
        CBEquipo.Enabled = EFMEquipo.Checked
    End Sub
    Private Sub DatoPerso_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DatoPerso.KeyDown
        ' Search runs only on Enter with text typed. Names and Legajo are matched ignoring case;
        ' cards and document are matched as typed.
        If e.KeyCode = Keys.Enter And DatoPerso.Text <> "" Then
            Dim J As Integer : CBPerso.Items.Clear()
            For J = 1 To MaxIdPer
                If InStr(Persona(J).Tarjeta1, DatoPerso.Text) > 0 Or inStr(Persona(J).Tarjeta2, DatoPerso.Text) > 0 Or (InStr(UCase(Persona(J).Apellido), UCase(DatoPerso.Text)) > 0) Or (InStr(UCase(Persona(J).Nombre), UCase(DatoPerso.Text)) > 0) Or (InStr(UCase(Persona(J).Legajo), UCase(DatoPerso.Text)) > 0) Or (InStr(Persona(J).TNDocumento, DatoPerso.Text) > 0) Then
                    ' The person's index goes at the end of the item, hidden behind the 200
                    ' spaces.
                    CBPerso.Items.Add(Persona(J).Apellido + ", " + Persona(J).Nombre + Space(200) + CStr(J))
                End If
            Next J
            If CBPerso.Items.Count > 0 Then CBPerso.SelectedIndex = 0
        End If
    End Sub
    Private Sub btExtrToACU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExtrToACU.Click
        Dim Tarjeta$ = "", Codigo$ = "", FechaMarcada$ = "", Acceso$ = "", Equipo$ = "", Serie$ = "", IdPerso$ = "", Dato$ = "", LineaNueva$ = "", Propiedades$ = "", ArchNum%
        Dim J, I, ArchAcu As Integer
        ArchNum = FreeFile()
        If Dir(DirFic & "fichextr.txt") <> "" Then
            Me.Cursor = Cursors.WaitCursor
            FileOpen(ArchNum, DirFic & "fichextr.txt", OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Do While Not EOF(ArchNum)
                LineaNueva = LineInput(ArchNum)
                ' The extract line has no year, so the current year is prefixed; the first eight
                ' characters of the result are compared as yyyyMMdd.
                FechaMarcada = DateAndTime.Year(Now) & Mid(LineaNueva, 3, 8)
                ' Whole days are compared: the pickers' time of day does not count.
                If Strings.Left(FechaMarcada, 8) >= Format(DTDesdeEA.Value, "yyyyMMdd") And Strings.Left(FechaMarcada, 8) <= Format(DTHastaEA.Value, "yyyyMMdd") Then
                    Codigo = Mid(LineaNueva, 1, 2)
                    ' Fixed columns: code in characters 1-2, card from 11 for LenTar characters,
                    ' then a five-character series.
                    Tarjeta = Mid(LineaNueva, 11, LenTar)
                    Serie = Mid(LineaNueva, 11 + LenTar, 5)
                    ' Una tarjeta sin dueño queda con la persona 0, como la escribe el Comunicador.
                    IdPerso = "0" : Acceso = "" : Propiedades = ""
                    For J = 1 To MaxIdPer
                        ' Val drops leading zeros from the card. A Tarjeta2 of 0 means no second
                        ' card and is never matched.
                        If CStr(Val(Tarjeta)) = Persona(J).Tarjeta1 Or (CStr(Val(Tarjeta)) = Persona(J).Tarjeta2 And Persona(J).Tarjeta2 <> 0) Then
                            IdPerso = CStr(J) : Exit For
                        End If
                    Next J
                    For I = 1 To 16384
                        ' The first CodeFich entry with the same series and code supplies access
                        ' and properties; when none matches, both stay empty.
                        If CodeFich(I).Serie = Serie And CodeFich(I).Codigo = Codigo Then
                            Acceso = CodeFich(I).Acceso : Propiedades = CodeFich(I).Propiedades : Exit For
                        End If
                    Next I
                    Dato = FechaMarcada & ";" & Serie & ";" & Codigo & ";" & Codigo & ";" & Tarjeta & ";" & IdPerso & ";" & Acceso & ";;;" & Propiedades & ";;"
                    ' Each record is appended to the day file named by yyMMdd from the punch date,
                    ' opening and closing the file per line.
                    ArchAcu = FreeFile() : FileOpen(ArchAcu, DirAcu & ACU & Mid(FechaMarcada, 3, 6) & ".txt", OpenMode.Append)
                    PrintLine(ArchAcu, Dato) : FileClose(ArchAcu)
                End If
            Loop : FileClose(ArchNum) : Me.Cursor = Cursors.Default
        End If
    End Sub
    Private Sub btReconocer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReconocer.Click
        ' Hours, minutes and seconds are removed so the loop counts whole days from start to end,
        ' both included.
        Dim FDes As Date = DTDesdeRD.Value.AddHours(-DTDesdeRD.Value.Hour).AddMinutes(-DTDesdeRD.Value.Minute).AddSeconds(-DTDesdeRD.Value.Second)
        Dim FHas As Date = DTHastaRD.Value.AddHours(-DTHastaRD.Value.Hour).AddMinutes(-DTHastaRD.Value.Minute).AddSeconds(-DTHastaRD.Value.Second)
        Dim Reg$ = "", N%, M%, A% : Dim Tarj As Integer = 0
        Me.Cursor = Cursors.WaitCursor
        Do While DateDiff(DateInterval.Day, FDes, FHas) >= 0
            If Dir(DirAcu & ACU & Format(FDes, "yyMMdd") & ".txt") <> "" Then
                N = FreeFile() : FileOpen(N, DirAcu & ACU & Format(FDes, "yyMMdd") & ".txt", OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                M = FreeFile() : FileOpen(M, TempFile, OpenMode.Output)
                Do While Not EOF(N)
                    Reg$ = LineInput(N) : str_Fich(Reg$)
                    ' Only records without a person are changed; the first person whose Tarjeta1,
                    ' or nonzero Tarjeta2, equals the card is written in and the line is rebuilt.
                    If strRegi.F_IdPerso = 0 Then
                        Tarj = CLng(strRegi.F_Tarjeta)
                        For A = 1 To MaxIdPer
                            If Persona(A).Tarjeta1 = Tarj Or (Persona(A).Tarjeta2 > 0 And Persona(A).Tarjeta2 = Tarj) Then
                                strRegi.F_IdPerso = CStr(A) : Reg$ = Recomponer_Fichada() : Exit For
                            End If
                        Next A
                    End If
                    ' Every line is copied, changed or not, since TempFile replaces the day file.
                    PrintLine(M, Reg$)
                Loop
                FileClose(M) : FileClose(N)
                Kill(DirAcu & ACU + Format(FDes, "yyMMdd") & ".txt")
                Rename(TempFile, DirAcu & ACU & Format(FDes, "yyMMdd") + ".txt")
            End If
            FDes = FDes.AddDays(1)
        Loop
        Me.Cursor = Cursors.Default
    End Sub
End Class
