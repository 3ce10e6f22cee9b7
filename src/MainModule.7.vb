' Holds module-wide state and helpers for a program that works with devices known by five-digit
' serial numbers and keeps their data in text files. Changing a serial goes through one public
' routine. It asks for the new number and can first rewrite dated record files under DirAcu
' through two private helpers that share the FichModificadas counter. It then rewrites each
' configuration file line by line into TempFile, swaps it in and restarts the application. The
' other routines check operation permissions against a hex bit mask, convert between text and hex,
' append traffic to a daily monitor log, map codes through time windows and fill a list with
' matching people.
Partial Module MainModule

    ''' <summary>
    ''' Rules read by ChangeCode from index 1; an empty OldCode marks the end of the entries in use.
    ''' </summary>
    Public ChangeCodes() As strChCodes
    ''' <summary>
    ''' Hex string read by OpePermitida, two characters for each group of eight operation bits.
    ''' </summary>
    Public Operaciones_Validas As String
    ''' <summary>
    ''' Printed on every monitor log line.
    ''' </summary>
    Public NroSerie As String
    Public Resp As MessageBoxButtons
    ''' <summary>
    ''' When True, operation 8 passes OpePermitida whatever the mask says.
    ''' </summary>
    Public Comunicacion_Automatica As Boolean
    ''' <summary>
    ''' Count of record lines rewritten during a serial change, reported to the user afterwards.
    ''' </summary>
    Public FichModificadas As Integer
    ''' <summary>
    ''' Folder prefix joined directly to the log file name, so it must include its trailing
    ''' separator.
    ''' </summary>
    Public DirMon As String
    ''' <summary>
    ''' Folder of the record files, joined directly to file names, so it must end with a separator.
    ''' </summary>
    Public DirAcu As String
    ''' <summary>
    ''' Name prefix of the record files searched during a serial change.
    ''' </summary>
    Public ACU As String

    ''' <summary>
    ''' Each file rewrite below reads the source into TempFile, deletes the source and renames
    ''' TempFile over it. TempFile must therefore be closed and renamed before the next block reuses
    ''' the same name.
    ''' </summary>
    Public Sub Cambiar_Numero_De_Serie(ByVal OldSerie)

        Dim Ind As Integer
        Dim IndAux As Integer
        Dim Nrs As Integer
        Dim Nrsaux As Integer
        Dim Temp As String
        Dim NewSerie As String
        NewSerie = InputBox("Digite nuevo número de serie", "Cambiar número de serie", OldSerie)
        ' Pads with leading zeros to five characters, so "42" becomes "00042"; an empty reply
        ' stays empty and leaves on the next check.
        If Len(NewSerie) > 0 Then NewSerie = Microsoft.VisualBasic.Right("00000" & NewSerie, 5)
        ' Reset before any exit, so the count reported later covers only this call.
        FichModificadas = 0
        If Len(NewSerie) = 0 Then Exit Sub
        If Len(NewSerie) <> 5 Then
            MsgBox("Número erróneo")
            Exit Sub
        End If
        If NewSerie = OldSerie Then
            MsgBox("Es el mismo número de serie")
            Exit Sub
        End If
        ' The button flags add up as 1 + 2 = 3, the Yes/No/Cancel set, plus the question icon. Yes
        ' rewrites the records first, No skips straight to the configuration files, and Cancel
        ' quits.
        Resp = MsgBox("Cambiar el número de serie de un equipo implica que los" & vbCrLf & "registros no quedarán relacionadas al nuevo número." & vbCrLf & "Desea modificar todas los regitros que fueron capturados" & vbCrLf & "por ese equipo y asignárselos al nuevo número de serie." & vbCrLf & "Si contesta que 'SI', deberá indicar desde que fecha desea" & vbCrLf & "modificar los regitros, dependiendo de la misma la demora" & vbCrLf & "del proceso de edición. Si contesta que 'NO', recuerde que" & vbCrLf & "no podrá reutilizar nuevamente esos regitros. Oprima" & vbCrLf & "'Cancelar' para no hacer nada", vbOKCancel + vbQuestion + vbAbortRetryIgnore, "Cambiar número de serie")
        If Resp = MsgBoxResult.Cancel Then Exit Sub
        If Resp = MsgBoxResult.Yes Then
            Do
                ' An empty reply cancels the whole change; a reply of the wrong length asks again.
                Temp = InputBox("Digite la fecha en formato yyyymmdd (año, mes y dia) a partir de la cual desea modificar los registros", "Cambiar número de serie")
                If Temp.Length = 0 Then
                    MsgBox("Operación cancelada")
                    Exit Sub
                End If
                If Temp.Length <> 8 Then
                    MsgBox("Ingreso erróneo")
                    Continue Do
                End If
                Try
                    ' DateSerial takes year, month and day from characters 1-4, 5-6 and 7-8, and
                    ' only dates before now are accepted. An exception from the conversion lands
                    ' in the outer Catch, which asks again.
                    If DateSerial(Val(Mid(Temp, 1, 4)), Val(Mid(Temp, 5, 2)), Val(Mid(Temp, 7, 2))) < Now Then
                        ' The waiting form is shown and DoEvents lets it paint before the long
                        ' file pass; Finally closes it whether the pass succeeds or fails.
                        Aguarde_Un_Momento()
                        Application.DoEvents()
                        Try
                            Call Cambiar_Serie_En_Archivos_De_Fichadas(Temp, OldSerie, NewSerie)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                            Exit Sub
                        Finally
                            Aguarde.Close()
                        End Try
                    Else
                        MsgBox("Fecha inválida")
                        Continue Do
                    End If
                Catch ex As Exception
                    MsgBox("Fecha inválida")
                    Continue Do
                End Try
                ' Reached only after a completed pass, leaving the prompt loop.
                Exit Do
            Loop
            If FichModificadas > 0 Then
                MsgBox("Se modificaron " & FichModificadas & " registros")
            Else
                MsgBox("No se modificaron registros")
            End If
        End If
        Temp = ""
        ' FreeFile is taken for Ind before Ind is opened and again for IndAux afterwards, so the
        ' two numbers differ. Both numbers are reused by the later blocks once closed.
        Ind = FreeFile()
        'Abro archivo de equipos
        FileOpen(Ind, FileEquipos, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        IndAux = FreeFile()
        'Abro archivo temporal
        FileOpen(IndAux, TempFile, OpenMode.Output)
        Nrs = 1

        'Leo todas las lineas del archivo de equipos hasta el final del archivo
        While Not EOF(Ind)
            Temp = LineInput(Ind)
            ' The serial is the five characters after the first semicolon. For "Caja;00123;..."
            ' InStr gives 5, Nrsaux is 6 and Mid reads "00123". A line without a semicolon gives
            ' Nrsaux 1, so its first five characters are compared.
            Nrsaux = InStr(Temp, ";") + 1
            If Mid(Temp, Nrsaux, 5) = OldSerie Then
                ' Rebuilds the line, keeping everything before and after the five serial
                ' characters.
                PrintLine(IndAux, Left(Temp, Nrsaux - 1) & NewSerie & Mid(Temp, Nrsaux + 5))
            Else
                PrintLine(IndAux, Temp)
            End If
        End While
        FileClose(Ind)
        FileClose(IndAux)

        'Elimino el viejo archivo de equipos
        Kill(FileEquipos)
        'El archivo temporal pasa a ser el archivo de equipos
        Rename(TempFile, FileEquipos)

        ' Each optional file is processed only when Dir finds it. In these files the serial is the
        ' first five characters of a line.
        If FileSystem.Dir(FileCodeFich, vbNormal) <> "" Then


            'Abro archivo de Cambio de Codigos

            FileOpen(Ind, FileCodeFich, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            'Abro archivo temporal

            FileOpen(IndAux, TempFile, OpenMode.Output)

            'Leo todas las lineas del archivo de Cambio de codigos hasta el final del archivo

            While Not EOF(Ind)

                Temp = LineInput(Ind)
                If Left(Temp, 5) = OldSerie Then
                    PrintLine(IndAux, NewSerie & Mid(Temp, 6))
                Else
                    PrintLine(IndAux, Temp)
                End If
            End While
            FileClose(Ind)
            FileClose(IndAux)

            'Elimino el viejo archivo de Cambio de Codigos

            Kill(FileCodeFich)
            'El archivo temporal pasa a ser el archivo de Cambio de codigos

            Rename(TempFile, FileCodeFich)
        End If

        If FileSystem.Dir(FileTimbres, vbNormal) <> "" Then


            'Abro archivo de Timbres

            FileOpen(Ind, FileTimbres, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            'Abro archivo temporal

            FileOpen(IndAux, TempFile, OpenMode.Output)

            'Leo todas las lineas del archivo de Timbres hasta el final del archivo

            While Not EOF(Ind)

                Temp = LineInput(Ind)
                If Left(Temp, 5) = OldSerie Then
                    PrintLine(IndAux, NewSerie & Mid(Temp, 6))
                Else
                    PrintLine(IndAux, Temp)
                End If
            End While
            FileClose(Ind)
            FileClose(IndAux)

            'Elimino el viejo archivo de Timbres

            Kill(FileTimbres)
            'El archivo temporal pasa a ser el archivo de Timbres

            Rename(TempFile, FileTimbres)
        End If

        If FileSystem.Dir(FileParamEqu, vbNormal) <> "" Then


            'Abro archivo de Parametros de equipos

            FileOpen(Ind, FileParamEqu, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            'Abro archivo temporal

            FileOpen(IndAux, TempFile, OpenMode.Output)

            'Leo todas las lineas del archivo de Parametros de equipos hasta el final del archivo

            While Not EOF(Ind)

                Temp = LineInput(Ind)
                If Left(Temp, 5) = OldSerie Then
                    PrintLine(IndAux, NewSerie & Mid(Temp, 6))
                Else
                    PrintLine(IndAux, Temp)
                End If
            End While
            FileClose(Ind)
            FileClose(IndAux)

            'Elimino el viejo archivo de Parametros de equipos

            Kill(FileParamEqu)
            'El archivo temporal pasa a ser el archivo de Parametros de equipos

            Rename(TempFile, FileParamEqu)
        End If

        ' Application.Restart starts a new instance and End stops this one.
        MsgBox("La aplicación se cerrará y se reiniciará")
        Application.Restart()
        End
    End Sub
    ''' <summary>
    ''' FDesde is yyyymmdd, and Mid(FDesde, 3) keeps its yymmdd part. That part is compared
    ''' numerically with characters 3 to 8 of each file name matched by DirAcu &amp; ACU &amp;
    ''' "*.txt". Dir() without arguments continues the same enumeration.
    ''' </summary>
    Private Sub Cambiar_Serie_En_Archivos_De_Fichadas(ByVal FDesde, ByVal OldSerie, ByVal NewSerie)
        Dim FD As String

        FD = Dir(DirAcu & ACU & "*.txt", vbNormal)
        While FD <> ""
            If Val(Mid(FD, 3, 6)) >= Val(Mid(FDesde, 3)) Then
                Modificar_Serie_En_Este_Archivo(FD, OldSerie, NewSerie)
            End If
            FD = Dir()
        End While
    End Sub
    ''' <summary>
    ''' The serial sits at columns 14-18 of each line. The Mid statement overwrites those five
    ''' characters in place, and each replaced line adds one to FichModificadas. IndAux starts at 0,
    ''' so Finally closes it only once FreeFile has assigned it. An exception propagates to the
    ''' caller after the closes and skips the delete and rename.
    ''' </summary>
    Private Sub Modificar_Serie_En_Este_Archivo(ByVal FichFile, ByVal OldSerie, ByVal NewSerie)
        Dim Ind As Integer
        Dim IndAux As Integer
        Dim Temp As String
        Ind = FreeFile()
        Try
        'Abro archivo de fichadas
        FileOpen(Ind, DirAcu & FichFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        IndAux = FreeFile()
        'Abro archivo temporal
        FileOpen(IndAux, DirAcu & "FichTemp.tmp", OpenMode.Output)
        Temp = ""
        'Leo todas las lineas del archivo de fichadas hasta el final del archivo
        While Not EOF(Ind)
            Temp = LineInput(Ind)
            If Mid(Temp, 14, 5) = OldSerie Then
                Mid(Temp, 14, 5) = NewSerie
                FichModificadas = FichModificadas + 1
            End If
            PrintLine(IndAux, Temp)
        End While
        Finally
            FileClose(Ind)
            If IndAux <> 0 Then FileClose(IndAux)
        End Try
        'Elimino el viejo archivo
        Kill(DirAcu & FichFile)
        'El archivo temporal pasa a ser el archivo nuevo
        Rename(DirAcu & "FichTemp.tmp", DirAcu & FichFile)
    End Sub
    ''' <summary>
    ''' Operaciones_Validas holds two hex characters per group of eight operations. Int(QueOpe / 8)
    ''' picks the group and Mod 8 picks the bit. For QueOpe 10, BIT is 1 and INDICE is 2, so
    ''' characters 3-4 are read and bit value 4 is tested. VerMsg only controls the refusal message.
    ''' </summary>
    Public Function OpePermitida(ByVal VerMsg, ByVal QueOpe)
        Dim INDICE As Integer
        Dim BIT As Integer
        Dim VALOR As Integer

        BIT = 0
        INDICE = 0
        BIT = Int(QueOpe / 8)
        INDICE = QueOpe Mod 8
        VALOR = Val("&H" & Mid(Operaciones_Validas, BIT * 2 + 1, 2))
        If (VALOR And (2 ^ INDICE)) = 2 ^ INDICE Or (Comunicacion_Automatica And QueOpe = 8) Then
            OpePermitida = True
        Else
            If VerMsg Then MsgBox("Operación no permitida")
            OpePermitida = False
        End If
    End Function
    ''' <summary>
    ''' Returns the text between the first "(" and the next ")". For "Caja (123)", Inicio is 7 and
    ''' ")" is at 10, giving "123". With no "(", Inicio is 1 and the text up to the first ")" is
    ''' returned. With no ")" after Inicio, the length is negative and Mid raises ArgumentException.
    ''' </summary>
    Public Function EntreParentesis(ByVal TXT)
        Dim Inicio As Integer
        Inicio = InStr(TXT, "(") + 1
        EntreParentesis = Mid(TXT, Inicio, InStr(Inicio, TXT, ")") - Inicio)
    End Function
    ''' <summary>
    ''' Turns each character into two upper-case hex digits, so "AB" becomes "4142"; Right keeps
    ''' only the last two digits of any wider code.
    ''' </summary>
    Public Function UnoADos(ByVal Dato As String)
        Dim TX As String
        Dim Ind As Integer
        TX = ""
        For Ind = 1 To Len(Dato)
            TX = TX & Right("00" & Hex(Asc(Mid(Dato, Ind, 1))), 2)
        Next
        UnoADos = TX
    End Function
    ''' <summary>
    ''' Reverses UnoADos by reading two hex digits at a time, so "4142" becomes "AB". The loop ends
    ''' at Length - 1, so an odd trailing digit is dropped.
    ''' </summary>
    Public Function Hex2ASCII(ByVal TXT)
        Dim Texto As String
        Dim Indice
        Texto = ""
        For Indice = 1 To TXT.length - 1 Step 2
            Texto = Texto & Chr(Val("&H" & Mid(TXT, Indice, 2)))
        Next
        Hex2ASCII = Texto
    End Function
    ''' <summary>
    ''' Appends to one log per day, DirMon &amp; "MC" &amp; yyMMdd &amp; ".txt", opening and closing
    ''' it on every call. Tipo 9 writes a blank separator line. Otherwise each line holds the time
    ''' with milliseconds, NroSerie, " O " for Tipo 0 or " I " for any other Tipo, and the text
    ''' passed through Convertir.
    ''' </summary>
    Public Sub Monitorear(ByVal Tipo As Integer, ByVal Texto As String)
        Dim Ind As Integer
        Ind = FreeFile()
        FileOpen(Ind, DirMon & "MC" & Format(Now, "yyMMdd") & ".txt", OpenMode.Append)
        If Tipo = 9 Then
            PrintLine(Ind, "")
        Else
            ' Incoming text that starts with ACK gets that byte logged on its own line and
            ' stripped, so a lone ACK produces only that line.
            If Left(Texto, 1) = Chr(6) And Tipo = 1 Then
                PrintLine(Ind, Format(Now, "HH:mm:ss.fff") & " " & NroSerie & IIf(Tipo = 0, " O ", " I ") & "<ACK>")
                Texto = Mid(Texto, 2)
            End If
            If Texto.Length > 0 Then PrintLine(Ind, Format(Now, "HH:mm:ss.fff") & " " & NroSerie & IIf(Tipo = 0, " O ", " I ") & Convertir(Texto))
        End If
        FileClose(Ind)
    End Sub
    ''' <summary>
    ''' Keeps digits, letters, "-", "+" and space as they are, and names STX, ETX, ACK and NAK. Any
    ''' other character becomes its code in angle brackets, so a carriage return shows as
    ''' "&lt;13&gt;" and ":" as "&lt;58&gt;".
    ''' </summary>
    Private Function Convertir(ByVal TXT As String)
        Dim Indice As Integer
        Dim TX As String
        Dim Mascara As String
        Mascara = "0123456789abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLMNOPQRSTUVWXYZ-+ "
        TX = ""
        For Indice = 1 To Len(TXT)
            If InStr(Mascara, Mid(TXT, Indice, 1)) = 0 Then
                If Asc(Mid(TXT, Indice, 1)) = 2 Then
                    TX = TX & "<STX>"
                Else
                    If Asc(Mid(TXT, Indice, 1)) = 3 Then
                        TX = TX & "<ETX>"
                    Else
                        If Asc(Mid(TXT, Indice, 1)) = 6 Then
                            TX = TX & "<ACK>"
                        Else
                            If Asc(Mid(TXT, Indice, 1)) = 21 Then
                                TX = TX & "<NAK>"
                            Else
                                TX = TX & "<" & CStr(Asc(Mid(TXT, Indice, 1))) & ">"
                            End If
                        End If
                    End If
                End If
            Else
                TX = TX & Mid(TXT, Indice, 1)
            End If
        Next
        Convertir = TX
    End Function

    ''' <summary>
    ''' The first CodeFich entry with this Serie and Code decides, and ChangeCodes is searched only
    ''' when its Reemplazo is "XX". That search stops at the first empty OldCode. A rule matches on
    ''' OldCode and Serie when Hora lies within Desde and Hasta with colons removed. For example,
    ''' Hora "0830" is 830, inside "08:00" to "12:00" read as 800 to 1200, so NewCode is returned.
    ''' Every other path returns Code unchanged.
    ''' </summary>
    Public Function ChangeCode(ByVal Hora As String, ByVal Serie As String, ByVal Code As String) As String
        Dim INDICE As Integer
        Dim Retorno As String
        Retorno = ""
        For INDICE = 1 To 4000
            If CodeFich(INDICE).Serie = Serie And CodeFich(INDICE).Codigo = Code Then
                If CodeFich(INDICE).Reemplazo = "XX" Then
                    Dim B As Integer
                    For B = 1 To 1000
                        If ChangeCodes(B).OldCode = "" Then Return Code
                        If ChangeCodes(B).OldCode = Code And ChangeCodes(B).Serie = Serie Then
                            If Val(Hora) >= Val(Replace(ChangeCodes(B).Desde, ":", "")) And Val(Hora) <= Val(Replace(ChangeCodes(B).Hasta, ":", "")) Then
                                Return ChangeCodes(B).NewCode
                            End If
                        End If
                    Next
                    Return Code
                Else
                    Return Code
                End If
            End If
        Next
        Return Code
    End Function

    ''' <summary>
    ''' Matches the text, ignoring case, inside Apellido, Nombre, Legajo and TNDocumento. Tarjeta1
    ''' and Tarjeta2 are searched with the upper-cased text but are not upper-cased themselves. Each
    ''' hit shows "Apellido, Nombre" followed by 100 spaces, with its Persona index at the end of
    ''' the item. The list is hidden while it fills, and the filter combo is reset to its first
    ''' entry.
    ''' </summary>
    Public Sub Buscar_Personas_Por_Parte(ByVal CBFiltros As ComboBox, ByVal Perlist As CheckedListBox, ByVal QueBuscar As String)
        Dim INDICE As Integer
        If QueBuscar = "" Then
            MsgBox("Debe digitar algún dato para buscar")
            Exit Sub
        End If
        CBFiltros.SelectedIndex = 0
        Perlist.Items.Clear()
        Perlist.Visible = False
        For INDICE = 1 To MaxPersonas
            If InStr(UCase(Persona(INDICE).Apellido), UCase(QueBuscar)) > 0 Or InStr(UCase(Persona(INDICE).Nombre), UCase(QueBuscar)) > 0 Or InStr(UCase(Persona(INDICE).Legajo), UCase(QueBuscar)) > 0 Or InStr(UCase(Persona(INDICE).TNDocumento), UCase(QueBuscar)) > 0 Or InStr(Persona(INDICE).Tarjeta1, UCase(QueBuscar)) > 0 Or InStr(Persona(INDICE).Tarjeta2, UCase(QueBuscar)) > 0 Then
                Perlist.Items.Add(Persona(INDICE).Apellido & ", " & Persona(INDICE).Nombre & Space(100) & INDICE)
            End If
        Next
        Perlist.Visible = True
    End Sub

End Module
