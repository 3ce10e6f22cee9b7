' Runs maintenance actions and option toggles on the properties form, working over daily text
' files whose names are a prefix plus a yyMMdd date. Reidentify and recover walk the range in
' DTDesde/DTHasta, and the monitor extraction walks DTDesdeMN/DTHastaMN. Unification and deletion
' instead count days back from today or from DTEliminar. Files are rewritten line by line into
' TempFile, which then replaces the original. Checkbox handlers copy their state into shared
' option variables and set HuboCambios unless Cargando is true.
Partial Public Class Propiedades
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A comma-delimited list built by Calcular_PosCodes, with a comma before the first entry and
    ''' after every entry; it is just "," when no series qualifies.
    ''' </summary>
    Dim PosCodes As String

    Friend WithEvents chkModuloHorarios As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Start and end of the date range walked by both the reidentify and the recover buttons.
    ''' </summary>
    Friend WithEvents DTDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkModuloVisitas As System.Windows.Forms.CheckBox
    Friend WithEvents chkModuloComedor As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The id whose records are moved to the id in IdQueda; a value of 0 or non-numeric text makes
    ''' the merge do nothing.
    ''' </summary>
    Friend WithEvents IdSeVa As System.Windows.Forms.TextBox
    Friend WithEvents IdQueda As System.Windows.Forms.TextBox
    Friend WithEvents chkNoBorrarFichadas As System.Windows.Forms.CheckBox
    Friend WithEvents chkEliminarRepetidas As System.Windows.Forms.CheckBox
    Friend WithEvents chkPermitirBajadas As System.Windows.Forms.CheckBox
    Friend WithEvents DeleteAntiguos As System.Windows.Forms.Button
    Friend WithEvents DTEliminar As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Range for the monitor extraction, kept separate from DTDesde/DTHasta.
    ''' </summary>
    Friend WithEvents DTHastaMN As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTDesdeMN As System.Windows.Forms.DateTimePicker

#Region " Reidentificación "

    Private Sub btIdentificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btIdentificar.Click
        Dim limiteInferior, limiteSuperior, dia As Integer

        Me.Cursor = Cursors.WaitCursor : Me.Refresh()
        ' Dates become integers such as 240131, so the range can be walked with plain arithmetic.
        limiteInferior = Val(Format(DTDesde.Value, "yyMMdd"))
        limiteSuperior = Val(Format(DTHasta.Value, "yyMMdd"))

        dia = limiteInferior
        While dia <= limiteSuperior
            ' Right("00" & dia, 6) keeps six digits for years below 10, e.g. 50101 becomes 050101;
            ' days with no file on disk are skipped by the Dir check.
            If Dir(DirAcu & ACU & Strings.Right("00" & dia, 6) & ".TXT") <> "" Then Reidentificar_Este_Dia(DirAcu & ACU & Strings.Right("00" & dia, 6) & ".TXT")
            dia += 1
            ' Rolls the yyMMdd integer over: 240131 + 1 = 240132 has day 32, and +69 gives 240201;
            ' 241231 + 1 + 69 = 241301, whose MMdd of 1301 exceeds 1200, so +8800 gives 250101.
            ' Impossible dates such as 240230 are still visited but find no file.
            If dia Mod 100 > 31 Then
                dia += 69
                If dia Mod 10000 > 1200 Then dia += 8800
            End If
        End While

        Me.Cursor = Cursors.Default
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Copies AcuFile into TempFile, giving every record whose person id is 0 the id of the first
    ''' person whose Tarjeta1 or Tarjeta2 equals its card; the original is replaced only if at least
    ''' one record changed.
    ''' </summary>
    Private Sub Reidentificar_Este_Dia(ByVal AcuFile As String)
        Dim j_este_dia, j_nuevo, i_P As Integer
        Dim HaLLado, HuboUno As Boolean
        Dim Registro As String

        j_este_dia = FreeFile() : FileOpen(j_este_dia, AcuFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        j_nuevo = FreeFile() : FileOpen(j_nuevo, TempFile, OpenMode.Output, OpenAccess.Default, OpenShare.Default)

        Registro = ""
        HaLLado = False
        HuboUno = False
        While Not EOF(j_este_dia)
            ' str_Fich parses the line into strRegi, which the matching below reads and modifies.
            Registro = LineInput(j_este_dia) : HaLLado = False : str_Fich(Registro)
            If strRegi.F_IdPerso = 0 Then
                For i_P = 1 To MaxPersonas
                    ' The <> 0 checks stop a card number of 0 from matching people with an empty
                    ' card slot.
                    If (Persona(i_P).Tarjeta1 = Val(strRegi.F_Tarjeta) And Persona(i_P).Tarjeta1 <> 0) Or (Persona(i_P).Tarjeta2 = Val(strRegi.F_Tarjeta) And Persona(i_P).Tarjeta2 <> 0) Then
                        strRegi.F_IdPerso = Persona(i_P).Id : HaLLado = True
                        Exit For
                    End If
                Next
                If HaLLado Then
                    PrintLine(j_nuevo, Recomponer_Fichada()) : HuboUno = True
                Else
                    ' Unmatched and already-identified records are copied unchanged, so line order
                    ' is kept.
                    PrintLine(j_nuevo, Registro)
                End If
            Else
                PrintLine(j_nuevo, Registro)
            End If

        End While

        FileClose(j_este_dia)
        FileClose(j_nuevo)

        ' When nothing changed, the original stays untouched and the temporary copy is deleted.
        If HuboUno Then
            Kill(AcuFile)
            Rename(TempFile, AcuFile)
        Else
            Kill(TempFile)
        End If
    End Sub

#End Region

#Region " Recuperación "

    ''' <summary>
    ''' Collects text from each monitor file MCyyMMdd.TXT in the range into a list built here, using
    ''' the same yyMMdd rollover as the reidentify loop.
    ''' </summary>
    Private Sub btRecuperar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btRecuperar.Click
        Dim limiteInferior, limiteSuperior, dia As Integer
        Dim FList As ListBox

        Me.Cursor = Cursors.WaitCursor

        limiteInferior = Val(Format(DTDesde.Value, "yyMMdd"))
        limiteSuperior = Val(Format(DTHasta.Value, "yyMMdd"))

        FList = New ListBox

        dia = limiteInferior
        While dia <= limiteSuperior
            If Dir(DirMon & "MC" & Strings.Right("00" & dia, 6) & ".TXT") <> "" Then Recuperar_Este_Dia(DirMon & "MC" & Strings.Right("00" & dia, 6) & ".TXT", FList)
            dia += 1
            If dia Mod 100 > 31 Then
                dia += 69
                If dia Mod 10000 > 1200 Then dia += 8800
            End If
        End While

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Recuperar_Este_Dia(ByVal MonFile As Object, ByVal FList As Object)
        Dim Monver_File As Integer
        Dim Registro As String

        Monver_File = FreeFile() : FileOpen(Monver_File, MonFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Registro = ""
        While Not EOF(Monver_File)

            Registro = LineInput(Monver_File)
            ' A line qualifies only when columns 19-26 hold " I <STX>" and <ETX> starts at 37 +
            ' LenTar or 39 + LenTar; the stored item runs from column 27 up to <ETX>, so it is 10
            ' + LenTar or 12 + LenTar characters long.
            If (Mid(Registro, 19, 8) = " I <STX>" And ((InStr(Registro, "<ETX>") = 37 + LenTar) Or (InStr(Registro, "<ETX>") = 39 + LenTar))) Then
                FList.Items.Add(Mid(Registro, 27, InStr(Registro, "<ETX>") - 27))
            End If

        End While

        FileClose(Monver_File)

    End Sub

#End Region

#Region " Opciones "

    Private Sub chkModuloVisitas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkModuloVisitas.CheckedChanged
        ' Ignored while Cargando is true, so setting the box from code then leaves HuboCambios
        ' alone.
        If Cargando Then Exit Sub
        HuboCambios = True
        ModuloVisitas = chkModuloVisitas.Checked
        CyvaNex.Refresh()
    End Sub

    Private Sub chkModuloComedor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkModuloComedor.CheckedChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        ModuloComedor = chkModuloComedor.Checked
        CyvaNex.Refresh()
    End Sub

    Private Sub chkModuloHorarios_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkModuloHorarios.CheckedChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        ModuloControlHorario = chkModuloHorarios.Checked
        ' Unlike the other module toggles, this one calls Setear_Opciones instead of refreshing
        ' CyvaNex.
        CyvaNex.Setear_Opciones()
    End Sub

    ''' <summary>
    ''' Merges person IdSeVa into IdQueda across the daily files from 365 days ago to today,
    ''' rewriting each existing file through TempFile.
    ''' </summary>
    Private Sub UnificarIdsPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnificarIdsPer.Click
        Dim FType As Integer
        Dim DiasAtrás As Integer
        Dim DiaB As Date
        Dim Archivo_Salida As Integer
        Dim Registro As String

        If Val(IdSeVa.Text) = 0 Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        ' FType is taken once and reused, because its file is closed at the end of each day;
        ' Archivo_Salida is fetched after FType is open, so it gets a different number.
        FType = FreeFile() : DiaB = Now

        Registro = ""

        ' Counting down handles the oldest day first, checking 366 days, offsets 365 to 0.
        For DiasAtrás = 365 To 0 Step -1

            If Dir(DirAcu & ACU & Format(DiaB.AddDays(-DiasAtrás), "yyMMdd") & ".txt") <> "" Then

                System.Windows.Forms.Application.DoEvents()

                FileOpen(FType, DirAcu & ACU & Format(DiaB.AddDays(-DiasAtrás), "yyMMdd") & ".txt", OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                Archivo_Salida = FreeFile() : FileOpen(Archivo_Salida, TempFile, OpenMode.Output, OpenAccess.Default, OpenShare.Default)

                While Not EOF(FType)
                    Registro = LineInput(FType) : str_Fich(Registro)
                    If strRegi.F_IdPerso = Val(IdSeVa.Text) Then
                        strRegi.F_IdPerso = Val(IdQueda.Text)
                        Registro = Rearmar_Fich()
                    End If
                    PrintLine(Archivo_Salida, Registro)
                End While
                FileClose(Archivo_Salida)
                FileClose(FType)

                Kill(DirAcu & ACU & Format(DiaB.AddDays(-DiasAtrás), "yyMMdd") & ".txt")
                Rename(TempFile, DirAcu & ACU & Format(DiaB.AddDays(-DiasAtrás), "yyMMdd") & ".txt")

                ' Persona is indexed directly by the id value; the old entry is cleared and the
                ' people list saved after each rewritten file, not once at the end.
                Persona(Val(IdSeVa.Text)).Id = 0 : Salvar_Personas()
            End If
        Next

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Assigning Checked here raises CheckedChanged again only when the value changes. Cancel sets
    ''' it to False, and that nested call skips the prompt. OK assigns True, which it already is, so
    ''' no nested call happens.
    ''' </summary>
    Private Sub chkNoBorrarFichadas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNoBorrarFichadas.CheckedChanged
        If Cargando Then Exit Sub
        If chkNoBorrarFichadas.Checked = True Then
            Resp = MsgBox("Tome en cuenta que los registros que se capturen serán duplicados en la próxima captura", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "ATENCIÓN")
            If Resp = MsgBoxResult.Cancel Then
                chkNoBorrarFichadas.Checked = False
            Else
                chkNoBorrarFichadas.Checked = True
            End If
        End If
        HuboCambios = True
        NoBorrarFichadas = chkNoBorrarFichadas.Checked
    End Sub

    Private Sub chkEliminarRepetidas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEliminarRepetidas.CheckedChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        EliminarRepetidas = chkEliminarRepetidas.Checked
    End Sub

    Private Sub ConvertirHUL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConvertirHUL.Click
        Dim Archi As String
        Me.Cursor = Cursors.WaitCursor

        ' Dir with a wildcard returns the first match, and each bare Dir() returns the next one,
        ' ending with an empty string.
        Archi = Dir(DirApp & "FROM_ZENBETECWin7\Huellas\*.HUL")
        While Archi <> ""
            ConvertirHulFile(DirApp & "FROM_ZENBETECWin7\Huellas\" & Archi)
            Archi = Dir()
        End While

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Turns one binary template file into a hex text file named after the card number in its file
    ''' name. The file is written only if some person's Tarjeta1 equals that number.
    ''' </summary>
    Private Sub ConvertirHulFile(ByVal HArchi As String)
        Dim HCant_Templates, Hj_viejo, Hj_nuevo, Hj_serv, Hi, Hi_P As Integer
        Dim byteBuffer() As Byte
        Dim Huella, NomArchOut As String

        byteBuffer = My.Computer.FileSystem.ReadAllBytes(HArchi)

        ' Bytes 30 and 31 are read as two ASCII digits giving the template count, e.g. "0","3"
        ' gives 3. Data starts at offset 35 plus 3 bytes per template, and the buffer holds 385
        ' bytes per template, two hex characters each.
        HCant_Templates = Val(Chr(byteBuffer(30))) * 10 + Val(Chr(byteBuffer(31)))
        Hi = 35 + (HCant_Templates * 3)
        Huella = Space(385 * HCant_Templates * 2)

        Hj_nuevo = FreeFile()

        ' The card is the 10 characters before the last 4 of the name, e.g. ...0000012345.HUL
        ' yields 12345.
        Hj_serv = Val(Strings.Left(Strings.Right(HArchi, 14), 10))

        NomArchOut = ""
        For Hi_P = 1 To MaxPersonas
            If Persona(Hi_P).Tarjeta1 = Hj_serv Then
                NomArchOut = DirHTmp & "P" & Strings.Right("0000000000" & Hj_serv, 10) & ".HUL"
                Exit For
            End If
        Next

        If NomArchOut <> "" Then
            FileOpen(Hj_nuevo, NomArchOut, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
            ' Pasamos lo del serv al ntes
            For Hj_viejo = Hi To byteBuffer.Length - 1
                ' Each byte becomes two uppercase hex digits, zero-padded below 16, at position
                ' (offset - Hi) * 2 + 1.
                Mid(Huella, (Hj_viejo - Hi) * 2 + 1, 2) = Strings.Right("00" & Hex(byteBuffer(Hj_viejo)), 2)
            Next
            ' Writes 770-character lines, i.e. 385 bytes each, one line per template in the
            ' buffer.
            For Hj_viejo = 1 To Huella.Length Step 770
                PrintLine(Hj_nuevo, Mid(Huella, Hj_viejo, 770))
            Next
            FileClose(Hj_nuevo)
        End If
    End Sub

    Private Sub chkPermitirBajadas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPermitirBajadas.CheckedChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        PermitirBajadas = chkPermitirBajadas.Checked
    End Sub

    ''' <summary>
    ''' Deletes the daily files for the date in DTEliminar and the 1000 days before it (offsets 0 to
    ''' 1000), showing the current date on the button itself.
    ''' </summary>
    Private Sub DeleteAntiguos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteAntiguos.Click
        Dim Archivo_A_Eliminar As String
        Dim DiasAtrás As Integer

        Archivo_A_Eliminar = ""
        DiasAtrás = -1

        Resp = MsgBox("Esta operación eliminará 1000 días de fichadas desde la fecha solicitada." & vbCrLf & _
                      "Para mayor cantidad de días debera solicitarlo con la fecha adecuada." & vbCrLf & _
                      "Continua", MsgBoxStyle.YesNo)

        If Resp = MsgBoxResult.Yes Then

            Me.Cursor = Cursors.WaitCursor : DiasAtrás = 0

            While DiasAtrás <= 1000
                Espera(0.1)
                DeleteAntiguos.Text = Format(DTEliminar.Value.AddDays(-DiasAtrás), "dd/MM/yyyy")
                System.Windows.Forms.Application.DoEvents()
                If Dir(DirAcu & ACU & Format(DTEliminar.Value.AddDays(-DiasAtrás), "yyMMdd") & ".txt") <> "" Then
                    Kill(DirAcu & ACU & Format(DTEliminar.Value.AddDays(-DiasAtrás), "yyMMdd") & ".txt")
                End If
                DiasAtrás += 1
            End While
            DeleteAntiguos.Text = "Eliminar"

            Me.Cursor = Cursors.Default
        End If
    End Sub

#End Region

#Region " Monver "

    ''' <summary>
    ''' Unlike the other range loops, this steps through every integer between the two yyMMdd values
    ''' and drops only those whose day part exceeds 31. It passes each name MC + yyMMdd + .txt to
    ''' Extraer_Fichadas_Del_MC.
    ''' </summary>
    Private Sub btGetFromMC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btGetFromMC.Click
        Me.Cursor = Cursors.WaitCursor
        Dim limiteInferior, limiteSuperior, dia, i As Integer
        Dim Archivo As String

        limiteInferior = Val(Format(DTDesdeMN.Value, "yyMMdd"))
        limiteSuperior = Val(Format(DTHastaMN.Value, "yyMMdd"))

        Archivo = ""
        dia = 0
        ' PosCodes is rebuilt from the current equipment choice before any day is extracted.
        Calcular_PosCodes()

        For i = limiteInferior To limiteSuperior
            If i Mod 100 <= 31 Then
                Archivo = "MC" & i & ".txt"
                If chkVerProcesoMC.Checked Then
                    ' Shows day/month/20yy without padding, e.g. 240315 displays 15/3/2024.
                    Label27.Text = "Procesando día " & i Mod 100 & "/" & Int(i / 100) Mod 100 & "/20" & Int(i / 10000)
                    System.Windows.Forms.Application.DoEvents() : Espera(0.5)
                End If
                Extraer_Fichadas_Del_MC(Archivo)
            End If
        Next

        ' Sin archivos de monitor en el rango no se crea fichextr.txt: tampoco hay registros.
        If Dir(DirFic & "fichextr.txt") <> "" AndAlso FileLen(DirFic & "fichextr.txt") > 0 Then
            Transformar_A_Archivo_De_Salida()
            MsgBox("Archivo generado")
        Else
            MsgBox("No se encontraron registros")
        End If

        Me.Cursor = Cursors.Default : Label27.Text = ""
    End Sub

    ''' <summary>
    ''' Scans CodeFich slots 1 to 16384 and appends Serie, " I &lt;STX&gt;", Codigo and a comma,
    ''' e.g. "12345 I &lt;STX&gt;7,". With EFMEquipo checked, only the Serie equal to the last five
    ''' characters of CBEquipo's text counts; empty Serie entries are always skipped.
    ''' </summary>
    Private Sub Calcular_PosCodes()
        Dim i_codes As Integer

        PosCodes = ","
        If EFMEquipo.Checked Then
            For i_codes = 1 To 16384
                If CodeFich(i_codes).Serie = Strings.Right(CBEquipo.Text, 5) And CodeFich(i_codes).Serie <> "" Then PosCodes = PosCodes & CodeFich(i_codes).Serie & " I <STX>" & CodeFich(i_codes).Codigo & ","
            Next
        Else
            For i_codes = 1 To 16384
                If CodeFich(i_codes).Serie <> "" Then PosCodes = PosCodes & CodeFich(i_codes).Serie & " I <STX>" & CodeFich(i_codes).Codigo & ","
            Next
        End If

    End Sub

#End Region

End Class
