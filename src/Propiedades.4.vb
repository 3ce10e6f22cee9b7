' Part of the Propiedades form that moves punch records from a monitor file into configurable
' output files, and also deduplicates files, imports card lists and tracks the branch number.
' Extraer_Fichadas_Del_MC filters lines of a monitor file and appends them in a fixed layout to
' fichextr.txt under DirFic. Transformar_A_Archivo_De_Salida then reads that file, sorts it, and
' renders each distinct line through up to ten template slots (FormatoRegFile/RegFileMF) into
' output files. Extraction must therefore run before transformation. Both depend on shared module
' state such as DirMon, DirFic, LenTar, PosCodes and the Persona, Equipo and CodeFich arrays.
Partial Public Class Propiedades
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that the Handles clause on inNumSuc_ValueChanged can bind to it.
    ''' </summary>
    Friend WithEvents inNumSuc As System.Windows.Forms.NumericUpDown

    ''' <summary>
    ''' Copies matching records from DirMon &amp; MCFile into fichextr.txt, filtered by allowed
    ''' code, date range and optionally by one person's cards or one device.
    ''' </summary>
    Private Sub Extraer_Fichadas_Del_MC(ByVal MCFile)
        Dim Buscar_Tarjeta As String
        Dim Buscar_Pos As Integer
        Dim Largo_Tarjeta As Integer
        Dim FileOrigen As Integer
        Dim FileDestino As Integer
        Dim Auxis As String
        Dim PErsoFiltro As Integer

        FileOrigen = FreeFile()
        ' When the source file does not exist, nothing is opened or written.
        If Dir(DirMon & MCFile, FileAttribute.Normal) = "" Then
        Else
            FileOpen(FileOrigen, DirMon & MCFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            FileDestino = FreeFile()
            ' Append mode, so repeated calls for several monitor files pile their records into the
            ' same extraction file.
            FileOpen(FileDestino, DirFic & "fichextr.txt", OpenMode.Append, OpenAccess.Default, OpenShare.Default)

            Auxis = ""
            Buscar_Tarjeta = ""
            Buscar_Pos = 0
            Largo_Tarjeta = 0
            PErsoFiltro = 0
            If EFMTarje.Checked = True And Not CBPerso.Text = "" Then
                ' The person index is taken from the last ten characters of the combo text. If it
                ' parses to 0, the card filter below writes nothing.
                PErsoFiltro = Val(Strings.Right(CBPerso.Text, 10).Trim)
            End If
            Do While Not EOF(FileOrigen)
                Auxis = LineInput(FileOrigen)
                ' A line qualifies only if characters 14–28 appear as a comma-delimited entry in
                ' PosCodes, and "<ETX>" sits right after a card field of LenTar characters
                ' starting at 37.
                If InStr(PosCodes, "," & Mid(Auxis, 14, 15) & ",") > 0 And Mid(Auxis, 37 + LenTar, 5) = "<ETX>" Then
                    ' MMdd strings are compared as text, so a range whose start MMdd is later than
                    ' its end matches no line.
                    If Mid(Auxis, 29, 4) >= Format(DTDesdeMN.Value, "MMdd") And Mid(Auxis, 29, 4) <= Format(DTHastaMN.Value, "MMdd") Then
                        Buscar_Pos = InStr(Auxis, "<ETX>")
                        ' Position 47 means at most ten characters between 37 and "<ETX>", so card
                        ' lengths over ten are never extracted.
                        If Buscar_Pos <= 47 Then
                            Buscar_Tarjeta = Mid(Auxis, 27, 10)
                            ' Val drops leading zeros. The card is zero-padded back to LenTar
                            ' below, e.g. LenTar 6 and card 1234 give "001234".
                            Largo_Tarjeta = Val(Mid(Auxis, 37, Buscar_Pos - 37))
                            If EFMTarje.Checked Then
                                ' Only cards matching the selected person's Tarjeta1 or Tarjeta2
                                ' are written when the card filter is active.
                                If PErsoFiltro > 0 And (Persona(PErsoFiltro).Tarjeta1 = Largo_Tarjeta Or Persona(PErsoFiltro).Tarjeta2 = Largo_Tarjeta) Then
                                    Buscar_Tarjeta = Buscar_Tarjeta & Strings.Right("0000000000" & Largo_Tarjeta, LenTar)
                                    Buscar_Tarjeta = Buscar_Tarjeta & Mid(Auxis, 14, 5)
                                    ' Output layout is the ten characters from 27, then the padded
                                    ' card, then the five characters from 14, then "00". With
                                    ' LenTar 6 that is a 23-character line, and the transformer
                                    ' depends on this ending.
                                    PrintLine(FileDestino, Buscar_Tarjeta & "00")
                                End If
                            Else
                                If EFMEquipo.Checked Then
                                    ' The device filter compares characters 14–18 with the last
                                    ' five characters of the device combo text.
                                    If Mid(Auxis, 14, 5) = Strings.Right(CBEquipo.Text, 5) Then
                                        Buscar_Tarjeta = Buscar_Tarjeta & Strings.Right("0000000000" & Largo_Tarjeta, LenTar)
                                        Buscar_Tarjeta = Buscar_Tarjeta & Mid(Auxis, 14, 5)
                                        PrintLine(FileDestino, Buscar_Tarjeta & "00")
                                    End If
                                Else
                                    Buscar_Tarjeta = Buscar_Tarjeta & Strings.Right("0000000000" & Largo_Tarjeta, LenTar)
                                    Buscar_Tarjeta = Buscar_Tarjeta & Mid(Auxis, 14, 5)
                                    PrintLine(FileDestino, Buscar_Tarjeta & "00")
                                End If
                            End If
                        End If
                    End If
                End If
            Loop
            FileClose(FileOrigen)
            FileClose(FileDestino)
        End If
    End Sub

    ''' <summary>
    ''' For each of the ten template slots that has both a format and a file name, writes one
    ''' formatted line per distinct extracted record to that slot's output file.
    ''' </summary>
    Private Sub Transformar_A_Archivo_De_Salida()
        Dim Cual_Archivo As Integer
        Dim Cual_Pos_T As Integer
        Dim Cual_Largo_T As Integer
        Dim Cual_UnSR As Integer
        Dim Este_Nombre_Archi As String
        Dim La_Posi_D As Integer
        Dim La_Posi_Y As Integer
        Dim La_Posi_R As Integer
        Dim La_Posi_E As Integer
        Dim La_Posi_A As Integer
        Dim La_Posi_L As Integer
        Dim La_Posi_N As Integer
        Dim Cual_Pos_D As Integer
        Dim Cual_Pos_Y As Integer
        Dim Cual_Pos_R As Integer
        Dim Cual_Pos_E As Integer
        Dim Cual_Pos_A As Integer
        Dim Cual_Pos_L As Integer
        Dim Cual_Pos_N As Integer
        Dim LaLinea_T As String
        Dim ElFile As Integer
        Dim LaLinea As String
        Dim LasFichas As System.Windows.Forms.ListBox
        Dim TarjetaFecha As String
        Dim TarjetaEquipo As String
        Dim HaComoWinNet As Integer
        Dim HaComoNumEq As String
        Dim HaComoFeHo As String
        Dim IndiceAnt As String
        Dim NumerowWN As String
        Dim Cada As Integer
        Dim Cual_Code As Integer

        Cual_Archivo = 0
        Do While Cual_Archivo <= 9
            ' Slots with an empty format or empty file name are skipped entirely.
            If Not FormatoRegFile(Cual_Archivo) = "" And Not RegFileMF(Cual_Archivo) = "" Then
                Este_Nombre_Archi = ""
                If InStr(UCase(RegFileMF(Cual_Archivo)), "YYYYMMDDHHMM") > 0 Then
                    ' The whole file name is upper-cased when the timestamp token is present, and
                    ' the token becomes the current time to the minute.
                    Este_Nombre_Archi = Replace(UCase(RegFileMF(Cual_Archivo)), "YYYYMMDDHHMM", Format(Now, "yyyyMMddHHmm"))
                Else
                    Este_Nombre_Archi = RegFileMF(Cual_Archivo)
                End If
                LaLinea = FormatoRegFile(Cual_Archivo)

                LasFichas = New System.Windows.Forms.ListBox
                ' Sorting places identical extracted lines next to each other, so the loop below
                ' can drop duplicates by comparing with the previous line only.
                LasFichas.Sorted = True

                'si hay fichadas
                Dim iFile As Integer
                iFile = FreeFile()
                ' This open sits outside the Try, so a missing extraction file raises to the
                ' caller instead of being logged.
                FileOpen(iFile, DirFic & "fichextr.txt", OpenMode.Input, OpenAccess.Default, OpenShare.Default)
                Dim Auxis As String = ""

                Do While Not EOF(iFile)
                    Auxis = LineInput(iFile)
                    LasFichas.Items.Add(Auxis)
                Loop
                FileClose(iFile)

                'Si posicion
                Cual_Largo_T = 3
                Cual_Pos_T = 0
                ' Finds the longest run of T's, from three up to ten, by growing the run until it
                ' is no longer found. For example, "TTTTTT" in the template gives length 6 and the
                ' position of its first occurrence. With fewer than three T's, the position stays
                ' 0 and the card is not written.
                For Cual_UnSR = 3 To 10
                    If InStr(UCase(LaLinea), StrDup(Cual_UnSR, "T")) > 0 Then
                        Cual_Largo_T = Cual_UnSR
                        Cual_Pos_T = InStr(UCase(LaLinea), StrDup(Cual_UnSR, "T"))
                    Else
                        Exit For
                    End If
                Next
                'si ponchada, Que equipo, tarjeta y Legajo
                La_Posi_D = 0
                Cual_Pos_D = 0
                ' The document run must be at least five D's. Shorter runs such as "dd" leave it
                ' unused.
                For Cual_UnSR = 5 To 20
                    If InStr(UCase(LaLinea), StrDup(Cual_UnSR, "D")) > 0 Then
                        La_Posi_D = Cual_UnSR
                        Cual_Pos_D = InStr(UCase(LaLinea), StrDup(Cual_UnSR, "D"))
                    Else
                        Exit For
                    End If
                Next
                'Ano de la Fichada
                La_Posi_Y = 0
                Cual_Pos_Y = 0
                For Cual_UnSR = 1 To 4
                    If InStr(UCase(LaLinea), StrDup(Cual_UnSR, "Y")) > 0 Then
                        La_Posi_Y = Cual_UnSR
                        Cual_Pos_Y = InStr(UCase(LaLinea), StrDup(Cual_UnSR, "Y"))
                    Else
                        Exit For
                    End If
                Next
                'si con dato de Cod de Equipo
                La_Posi_R = 0
                Cual_Pos_R = 0
                ' Runs starting at length 1 match any single letter anywhere in the template, in
                ' either case, because the search uses the upper-cased template.
                For Cual_UnSR = 1 To 10
                    If InStr(UCase(LaLinea), StrDup(Cual_UnSR, "R")) > 0 Then
                        La_Posi_R = Cual_UnSR
                        Cual_Pos_R = InStr(UCase(LaLinea), StrDup(Cual_UnSR, "R"))
                    Else
                        Exit For
                    End If
                Next
                'si con dato de Serie Equipo
                La_Posi_E = 0
                Cual_Pos_E = 0
                For Cual_UnSR = 1 To 10
                    If InStr(UCase(LaLinea), StrDup(Cual_UnSR, "E")) > 0 Then
                        La_Posi_E = Cual_UnSR
                        Cual_Pos_E = InStr(UCase(LaLinea), StrDup(Cual_UnSR, "E"))
                    Else
                        Exit For
                    End If
                Next
                'Si con dato del Codigo de Tarjeta
                La_Posi_A = 0
                Cual_Pos_A = 0
                For Cual_UnSR = 1 To 10
                    If InStr(UCase(LaLinea), StrDup(Cual_UnSR, "A")) > 0 Then
                        La_Posi_A = Cual_UnSR
                        ' Unlike the others, the A position is searched case-sensitively, so a
                        ' template with only lowercase a's gets a length but position 0, which the
                        ' A step later treats as unused.
                        Cual_Pos_A = InStr(LaLinea, StrDup(Cual_UnSR, "A"))
                    Else
                        Exit For
                    End If
                Next
                'si con Legajo del que Marco
                La_Posi_L = 0
                Cual_Pos_L = 0
                For Cual_UnSR = 1 To 12
                    If InStr(UCase(LaLinea), StrDup(Cual_UnSR, "L")) > 0 Then
                        La_Posi_L = Cual_UnSR
                        Cual_Pos_L = InStr(UCase(LaLinea), StrDup(Cual_UnSR, "L"))
                    Else
                        Exit For
                    End If
                Next
                ' si Con nombre del que marco
                La_Posi_N = 0
                Cual_Pos_N = 0
                For Cual_UnSR = 1 To 50
                    If InStr(UCase(LaLinea), StrDup(Cual_UnSR, "N")) > 0 Then
                        La_Posi_N = Cual_UnSR
                        Cual_Pos_N = InStr(UCase(LaLinea), StrDup(Cual_UnSR, "N"))
                    Else
                        Exit For
                    End If
                Next
                Try
                    ElFile = FreeFile()

                    ' Append mode adds to any existing file of the same name rather than replacing
                    ' it.
                    FileOpen(ElFile, Este_Nombre_Archi, OpenMode.Append, OpenAccess.Default, OpenShare.Default)

                    TarjetaFecha = ""
                    TarjetaEquipo = ""
                    HaComoNumEq = ""
                    HaComoFeHo = ""
                    NumerowWN = ""
                    HaComoWinNet = 0
                    LaLinea_T = ""
                    IndiceAnt = ""

                    For Cada = 0 To LasFichas.Items.Count - 1
                        LaLinea_T = LasFichas.Items(Cada)
                        ' Consecutive equal lines are skipped, which, given the sorted list,
                        ' removes every duplicate.
                        If Not LaLinea_T = IndiceAnt Then
                            IndiceAnt = LaLinea_T
                            ' The template is reloaded for each record because the steps below
                            ' overwrite it in place.
                            LaLinea = FormatoRegFile(Cual_Archivo)
                            ' Extracted lines end in the serial (5) and "00".
                            IdEqu = Get_Id_Del_Equipo_Desde_Serie(Mid(LaLinea_T, LaLinea_T.Length - 6, 5))
                            ' Drops the serial and trailing "00", leaving the ten date characters
                            ' followed by the card.
                            TarjetaFecha = Strings.Left(LaLinea_T, LaLinea_T.Length - 7)
                            ' The card part (from character 11) picks the Persona index used for
                            ' the L, N and D fields.
                            NumerowWN = Quien_Tiene_Esta_Tarjeta(Mid(TarjetaFecha, 11))

                            TarjetaEquipo = Mid(TarjetaFecha, 1, 2)
                            ' ChangeCode receives characters 7–10 (the ones later used as hour and
                            ' minute), the device number and the first two characters.
                            HaComoNumEq = ChangeCode(Mid(TarjetaFecha, 7, 4), Equipo(IdEqu).Numero, Mid(TarjetaFecha, 1, 2))
                            If Cual_Pos_T > 0 Then
                                ' The card is zero-padded or cut on the left to the T run length.
                                Mid(LaLinea, Cual_Pos_T, Cual_Largo_T) = Strings.Right("0000000000" & Mid(TarjetaFecha, 11), Cual_Largo_T)
                            End If

                            ' The records carry no year, so a month later than the current month
                            ' is taken as last year. For example, in month 3 a record for month 11
                            ' gets the previous year.
                            If Val(Mid(TarjetaFecha, 3, 2)) > Month(Now) Then
                                HaComoWinNet = Year(Now) - 1
                            Else
                                HaComoWinNet = Year(Now)
                            End If

                            ' Builds a twelve-digit yyyyMMddhhmm string that the token
                            ' replacements below slice by position.
                            HaComoFeHo = HaComoWinNet & Mid(TarjetaFecha, 3, 2) & Mid(TarjetaFecha, 5, 2) & Mid(TarjetaFecha, 7, 2) & Mid(TarjetaFecha, 9, 2)
                            If La_Posi_Y > 0 Then
                                ' Writes the rightmost digits of the year, e.g. a "YY" run gets
                                ' the last two.
                                Mid(LaLinea, Cual_Pos_Y, La_Posi_Y) = Strings.Right(Strings.Left(HaComoFeHo, 4), La_Posi_Y)
                            End If

                            ' The tokens are case-sensitive and each becomes exactly two
                            ' characters, so field positions found on the template stay valid.
                            ' Later positional writes assume "CC" and the A run also kept the line
                            ' length.
                            LaLinea = Replace(LaLinea, "MM", Mid(HaComoFeHo, 5, 2)) ' "10"
                            LaLinea = Replace(LaLinea, "dd", Mid(HaComoFeHo, 7, 2)) ' "08"
                            LaLinea = Replace(LaLinea, "hh", Mid(HaComoFeHo, 9, 2)) ' "13"
                            LaLinea = Replace(LaLinea, "mm", Mid(HaComoFeHo, 11, 2)) ' "00"
                            LaLinea = Replace(LaLinea, "CC", HaComoNumEq)

                            If La_Posi_A > 0 And Cual_Pos_A > 0 Then
                                ' Looks for the code entry of this device whose replacement equals
                                ' the computed code. If none matches, the A run stays in the
                                ' output as literal letters.
                                For Cual_Code = 1 To 16384
                                    If CodeFich(Cual_Code).Serie = Equipo(IdEqu).Numero And CodeFich(Cual_Code).Reemplazo = HaComoNumEq Then
                                        ' Fills the A run with the two-digit device index followed
                                        ' by the replacement code, space-padded or cut to the run
                                        ' length.
                                        LaLinea = Replace(LaLinea, StrDup(La_Posi_A, "A"), Strings.Left(Strings.Right("00" & IdEqu, 2) & CodeFich(Cual_Code).Reemplazo & Space(La_Posi_A), La_Posi_A))
                                        Exit For
                                    End If
                                Next
                            End If
                            If La_Posi_E > 0 Then
                                ' The Mid statement overwrites at most the given length and never
                                ' lengthens the line. Each field is left-justified and
                                ' space-padded.
                                Mid(LaLinea, Cual_Pos_E, La_Posi_E) = Strings.Left(Equipo(IdEqu).Numero & Space(La_Posi_E), La_Posi_E)
                            End If
                            If La_Posi_R > 0 Then
                                Mid(LaLinea, Cual_Pos_R, La_Posi_R) = Strings.Left(Equipo(IdEqu).Codigo & Space(La_Posi_R), La_Posi_R)
                            End If
                            If La_Posi_L > 0 Then
                                Mid(LaLinea, Cual_Pos_L, La_Posi_L) = Strings.Left(Persona(NumerowWN).Legajo & Space(La_Posi_L), La_Posi_L)
                            End If
                            If La_Posi_N > 0 Then
                                ' The name is written as surname, comma, given name, cut to the N
                                ' run length.
                                Mid(LaLinea, Cual_Pos_N, La_Posi_N) = Strings.Left(Persona(NumerowWN).Apellido & ", " & Persona(NumerowWN).Nombre & Space(La_Posi_N), La_Posi_N)
                            End If
                            If La_Posi_D > 0 Then
                                Mid(LaLinea, Cual_Pos_D, La_Posi_D) = Strings.Left(Persona(NumerowWN).TNDocumento & Space(La_Posi_D), La_Posi_D)
                            End If
                            PrintLine(ElFile, LaLinea)
                        End If
                    Next
                    FileClose(ElFile)
                Catch ex As Exception
                    ' Any failure while writing is logged, and the loop moves on to the next slot.
                    Loguear_ZENBETECWin("No pudo grabar el archivo de registros")
                End Try
            End If
            Cual_Archivo += 1
        Loop
    End Sub

    ''' <summary>
    ''' Rewrites the file with equal lines removed, but only where they come next to each other in
    ''' ListF1's item order.
    ''' </summary>
    Private Sub Limpiar_File(ByVal AcuFile As String)
        ListF1.Items.Clear()
        ListF2.Items.Clear()

        Dim LaLinea As String
        Dim FI As Integer
        Dim CA As Integer

        FI = FreeFile()
        FileOpen(FI, AcuFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        LaLinea = ""
        Do While Not EOF(FI)
            ListF1.Items.Add(LineInput(FI))
        Loop
        LaLinea = ""
        For CA = 0 To ListF1.Items.Count - 1
            If ListF1.Items(CA) <> LaLinea Then
                ListF2.Items.Add(ListF1.Items(CA))
                LaLinea = ListF1.Items(CA)
            End If
        Next
        FileClose(FI)
        ' The original is deleted before rewriting, so during the rewrite its content exists only
        ' in ListF2.
        Kill(AcuFile)
        FileOpen(FI, AcuFile, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
        For CA = 0 To ListF2.Items.Count - 1
            PrintLine(FI, ListF2.Items(CA))
        Next
        FileClose(FI)
    End Sub

    Private Sub ConvertirHUL_MouseHover(sender As Object, e As EventArgs) Handles ConvertirHUL.MouseHover
        ' Hover handlers only set the help text shown before each import button is pressed.
        lbExplica.Text = "Antes de oprimir este botón, recuerde colocar el subdirectorio 'Huellas' del ZENBETECWin7 dentro del subdirectorio 'FROM_ZENBETECWin7' del CyvaNex. También asegúrese de que el largo de tarjeta está bien definido. Finalmente recuerde que deben estar definidos cada uno de los accesos corresopndiente a los lectores de cada equipos."
    End Sub

    Private Sub ConvertirHAB_MouseHover(sender As Object, e As EventArgs) Handles ConvertirHAB.MouseHover
        lbExplica.Text = "Antes de oprimir este botón, recuerde colocar los archivos *.HAB del ZENBETECWin7 dentro del subdirectorio 'FROM_ZENBETECWin7' del CyvaNex. También asegúrese de que el largo de tarjeta está bien definido. Finalmente recuerde que deben estar definidos cada uno de los accesos corresopndiente a los lectores de cada equipos."
    End Sub
    Private Sub ConvertirEVN_MouseHover(sender As Object, e As EventArgs) Handles ConvertirEVN.MouseHover
        lbExplica.Text = "Antes de oprimir este botón, recuerde colocar los archivos *.EVN del ZENBETECWin7 dentro del subdirectorio 'FROM_ZENBETECWin7' del CyvaNex. También asegúrese de que el largo de tarjeta está bien definido. Finalmente recuerde que deben estar definidos cada uno de los accesos corresopndiente a los lectores de cada equipos."
    End Sub

    ''' <summary>
    ''' Appends every *.HAB file in the import folder to FileTarjeList as a bracketed section of
    ''' card numbers.
    ''' </summary>
    Private Sub ConvertirHAB_Click(sender As Object, e As EventArgs) Handles ConvertirHAB.Click
        Dim FHAB As String = Dir(DirApp & "FROM_ZENBETECWin7\*.HAB", FileAttribute.Normal)
        Dim UnNumero As String = ""
        Do While Not FHAB = ""
            Dim iFile As Integer
            iFile = FreeFile()

            FileOpen(iFile, DirApp & "FROM_ZENBETECWin7\" & FHAB, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

            ' Dir returns bare names, so InStrRev gives 0 and the whole name is kept. The name is
            ' upper-cased before ".HAB" is removed, so the extension matches in any case.
            FHAB = Replace(UCase(Mid(FHAB, InStrRev(FHAB, "\") + 1)), ".HAB", "")

            Dim iTARJE As Integer
            iTARJE = FreeFile()
            FileOpen(iTARJE, FileTarjeList, OpenMode.Append, OpenAccess.Default, OpenShare.Default)
            PrintLine(iTARJE, "[" & FHAB & "]")
            Do While Not EOF(iFile)
                UnNumero = LineInput(iFile)
                ' Each line becomes its numeric value right-aligned in ten characters. Non-numeric
                ' lines give 0, and longer values keep only their last ten characters.
                PrintLine(iTARJE, Strings.Right("          " & Val(UnNumero), 10))
            Loop
            FileClose(iFile)
            FileClose(iTARJE)

            ' Dir() without arguments continues the enumeration started above. Reusing FHAB for
            ' the section name does not affect it.
            FHAB = Dir()
        Loop
    End Sub

    Private Sub ConvertirEVN_Click(sender As Object, e As EventArgs) Handles ConvertirEVN.Click
        Dim FEVN As String = Dir(DirApp & "FROM_ZENBETECWin7\*.EVN", FileAttribute.Normal)

        Do While Not FEVN = ""
            FEVN = Dir()
        Loop
    End Sub

    Private Sub btConvertFichXSuc_Click(sender As Object, e As EventArgs) Handles btConvertFichXSuc.Click
        Adjuntar_Fichadas_De_Otra_Sucursal()
    End Sub

    Private Sub inNumSuc_ValueChanged(sender As System.Object, e As System.EventArgs) Handles inNumSuc.ValueChanged
        ' Changes made while the form is loading are ignored, so only user edits mark the form as
        ' changed.
        If Not Cargando Then
            HuboCambios = True
            NumeroDeSucursal = Convert.ToInt32(inNumSuc.Value)
            ' The branch code is "S" plus the number's last three digits, zero-padded, e.g. 7
            ' gives "S007" and 1234 gives "S234".
            ACU = "S" & Strings.Right("000" & NumeroDeSucursal, 3)
            Chequear_Fichadas_Externas()
        End If
    End Sub
End Class
