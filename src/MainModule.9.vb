' Supports device communication and attendance-file housekeeping through module-level state shared
' with the rest of the program. A device is looked up by the last five digits of its serial, which
' also stores its index in IdEqu; Inicializar_Equipo checks that index before sending a command
' and busy-waits for a reply. Device commands can also be handed to an external executable as one
' semicolon-joined argument, and the old response file is deleted first. Punch files are merged
' under this branch's "S" prefix, and observation lines in a date range are loaded into strFObser.
' Other helpers validate or normalize user input and work out the next automatic communication
' time.
Partial Module MainModule

    ''' <summary>
    ''' Filled from index 1 by Cargar_Fich_Obser and only grown, never shrunk; UBound must work on
    ''' it, so it has to be dimensioned before the first load.
    ''' </summary>
    Public strFObser() As strFichObs
    Public ProximaComunicacion As String
    Public DesconozcoSerie As Boolean
    ''' <summary>
    ''' Set True when an interval-based schedule is active and False for "Continuo" or unrecognised
    ''' settings; the other branches leave it unchanged.
    ''' </summary>
    Public ComuProgStatus As Boolean
    Public PersonasFormateadas As Boolean
    ''' <summary>
    ''' Index into Equipo set by Get_Id_Del_Equipo_Desde_Serie on a match; zero means no device is
    ''' selected, which Inicializar_Equipo rejects unless DesconozcoSerie is True.
    ''' </summary>
    Public IdEqu As Integer
    Public FileRespZK As String
    Public FileFObser As String

    Public Sub Estoy_Vivo(ByVal Vivo As String)
        Dim Nf As Integer
        Dim Reg_Est_Op As Estados
        Nf = FreeFile()

        ' Random-access file with 10-byte records; only record 1 is written, so each call
        ' overwrites the previous status.
        FileOpen(Nf, Application.StartupPath & "\CyvaNex.CEP", OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, 10)
        Reg_Est_Op = New Estados
        ' LSet pads with spaces or truncates to exactly 10 characters so the value fits the record
        ' length.
        Reg_Est_Op.Valor = LSet(Vivo, 10)
        FilePut(Nf, Reg_Est_Op, 1)
        FileClose(Nf)
    End Sub

    ' TRAE EL IDEQUIPO DADO EL NUMERO DE SERIE
    Public Function Get_Id_Del_Equipo_Desde_Serie(ByVal Serie As String)
        Dim i As Integer
        For i = 1 To MaxEquipos
            ' Both sides are left-padded with zeros and cut to five characters, so "123" matches
            ' "00123", and "1234567" matches "99934567" because only "34567" is compared.
            If Right("00000" & Equipo(i).Numero, 5) = Right("00000" & Serie, 5) Then
                IdEqu = i
                Return i
            End If
        Next
        ' No match returns 0 and leaves IdEqu as it was.
        Return 0
    End Function

    ' EJECUTAR COMANDO 
    Public Sub Enviar_Comando_ZK(ByVal cmdZK As String, ByVal NSerie As String, ByVal IpEquipo As String, ByVal Param1 As String, ByVal Param2 As String, ByVal Param3 As String, ByVal UserZK As String, ByVal PaswZK As String)

        ' Deletes the previous response before launching, and the external program is not waited
        ' for; each parameter must be free of ";" or the fields shift.
        If Dir(FileRespZK) <> "" Then Kill(FileRespZK)
        Process.Start(DirApp & "ZKMNETCom.exe", "COMANDO:" & cmdZK _
        & ";" & NSerie & ";" & IpEquipo & ";" & Param1 & ";" & Param2 & ";" & Param3 _
        & ";" & UserZK & ";" & PaswZK & ";")

    End Sub

    Public Function Controlar_Nombre_Acceso_Repetido(ByVal Serie As String, ByVal Grilla As DataGridView)
        Dim NomEqu As String = ""

        Dim i As Integer
        For i = 1 To MaxEquipos
            ' Exact serial comparison, unlike the padded match above; with no match NomEqu stays
            ' "" and suggestions start with "_".
            If Equipo(i).Numero = Serie Then
                NomEqu = Equipo(i).Codigo
                Exit For
            End If
        Next
' After any accepted rename, both checks restart from the beginning, because the new name could
' collide with a record already passed.
Controlar_Nombre_Acceso_Repetido_1:
        For j = 1 To 16384
            ' Only access names owned by other devices' records are compared, and only when both
            ' the record and the grid row are marked valid.
            If CodeFich(j).Serie <> Serie And CodeFich(j).Serie <> "" Then
                For e = 0 To Grilla.Rows.Count - 1
                    If CodeFich(j).CFValido And Grilla.Item("Valido", e).Value Then
                        If UCase(Grilla.Item("Acceso", e).Value) = UCase(CodeFich(j).Acceso) Then
                            Resp = MsgBox("Nombre de acceso repetido." & vbCrLf & "Sugerido: " & NomEqu & "_" & Grilla.Item("Codigo", e).Value, vbOKCancel)
                            ' vbOKCancel has the same value (1) as the OK result, so this branch
                            ' runs when OK is pressed.
                            If Resp = vbOKCancel Then
                                Grilla.Item("Acceso", e).Value = NomEqu & "_" & Grilla.Item("Codigo", e).Value
                                GoTo Controlar_Nombre_Acceso_Repetido_1
                            Else
                                Grilla.CurrentCell = Grilla.Item("Acceso", e)
                                Return False
                            End If
                        End If
                    End If
                Next
            End If

        Next j

        ' Pairwise check of valid grid rows, case-insensitive; the later row of a pair is the one
        ' renamed, using its own Codigo.
        For i = 0 To Grilla.Rows.Count - 2
            If Grilla.Item("Valido", i).Value Then
                For j = i + 1 To Grilla.Rows.Count - 1
                    If Grilla.Item("Valido", j).Value Then
                        If UCase(Grilla.Item("Acceso", i).Value) = UCase(Grilla.Item("Acceso", j).Value) Then
                            Resp = MsgBox("Nombre de acceso repetido." & vbCrLf & "Sugerido: " & NomEqu & "_" & Grilla.Item("Codigo", j).Value, vbOKCancel)
                            If Resp = vbOKCancel Then
                                Grilla.Item("Acceso", j).Value = NomEqu & "_" & Grilla.Item("Codigo", j).Value
                                GoTo Controlar_Nombre_Acceso_Repetido_1
                            Else
                                Grilla.CurrentCell = Grilla.Item("Acceso", j)
                                Return False
                            End If
                        End If
                    End If
                Next
            End If
        Next

        ' Reached only when a full pass finds no collision.
        Return True
    End Function

    Public Sub Adjuntar_Fichadas_De_Otra_Sucursal()

        'Antes de adjuntar fichadas de otra sucursal guardamos con el código de nuestra sucursal todas las fichadas que quedaron sin renombrar
        Dim Arch As String

        If Dir(DirAcu & "MN*.txt") <> "" Then
            ' Each file is renamed as Dir spells it; the prefix is compared without case.
            Arch = Dir(DirAcu & "MN*.txt")
            Do While Arch <> ""
                ' With branch 7, "MNabc.txt" becomes "S007abc.txt", merged into an existing file
                ' of that name if there is one.
                Renombrar_O_Agregar(DirAcu & Arch, Replace(DirAcu & Arch, DirAcu & "MN", DirAcu & "S" & Right("000" & CStr(NumeroDeSucursal), 3), 1, -1, CompareMethod.Text))
                Arch = Dir
            Loop
        End If

        'Ahora adjuntamos las fichadas de otras sucursales
        Dim arch2 As String
        Dim arch3 As String
        If Dir(DirAcu & "S*.txt") <> "" Then
            arch3 = ""
            arch2 = Dir(DirAcu & "S*.txt")
            Do While arch2 <> ""
                ' Any "S" file whose first four characters differ from this branch's prefix is
                ' taken; e.g. "S012abc.txt" is renamed to "S007abc.txt". Mid from 5 assumes a
                ' three-digit branch number.
                If UCase(Left(arch2, 4)) <> "S" & Right("000" & CStr(NumeroDeSucursal), 3) Then
                    arch3 = "S" & Right("000" & CStr(NumeroDeSucursal), 3) & Mid(arch2, 5)
                    Renombrar_O_Agregar(DirAcu & arch2, DirAcu & arch3)
                End If
                arch2 = Dir
            Loop
        End If
    End Sub

    ' Si el día ya tiene archivo en esta sucursal (el nombre, sin distinguir mayúsculas), se le agregan
    ' las líneas del otro y el otro se borra. No usa Dir, para no cortar la recorrida de quien llama.
    Private Sub Renombrar_O_Agregar(ByVal Origen As String, ByVal Destino As String)
        Dim Existentes As List(Of String) = Archivos_Que_Coinciden(Destino, FileAttribute.Normal)
        If Existentes.Count > 0 Then
            ' The origin's bytes are appended (True) to the existing file, using the name
            ' Archivos_Que_Coinciden found, then the origin is deleted so its lines are not merged
            ' twice.
            My.Computer.FileSystem.WriteAllBytes(IO.Path.Combine(IO.Path.GetDirectoryName(Destino.Replace("\"c, "/"c)), Existentes(0)), My.Computer.FileSystem.ReadAllBytes(Origen), True)
            Kill(Origen)
        Else
            Rename(Origen, Destino)
        End If
    End Sub

    Public Function SoloNumeros(ByVal TXT As String) As String
        ' Comparing with Nothing is also True for "", so empty input returns "0"; input with no
        ' digits returns "", e.g. "A-12b3" gives "123".
        If TXT = Nothing Then
            Return "0"
        End If
        SoloNumeros = ""
        Dim i As Integer
        For i = 1 To CType(TXT, String).Length
            If InStr("0123456789", Mid(TXT, i, 1)) > 0 Then
                SoloNumeros = SoloNumeros & Mid(TXT, i, 1)
            End If
        Next
    End Function

    Public Function Inicializar_Equipo(ByVal Registro As String)
        Dim er As String
        Dim Reintentos As Integer

        ' IdEqu = Nothing means IdEqu is 0, so an unselected device is refused unless the serial
        ' is declared unknown.
        If IdEqu = Nothing And DesconozcoSerie = False Then
            MsgBox("Antes de comunicar debe salvar el equipo")
            Return ""
        End If
        Aguarde_Un_Momento()

        er = ""
        Reintentos = 0
        OPEC = "R" & Registro

        Comunica2.Send_Comando_ZENBETEC(Registro, 2) ' Envía el comando solicitando la config 
        ' The loop ends when Respuesta_Recibida becomes non-empty or NAK_Recibido is set while
        ' DoEvents runs; the "Timeout" test cannot change the result here.
        Do While Respuesta_Recibida = "" And Respuesta_Recibida <> "Timeout" And NAK_Recibido = False
            System.Windows.Forms.Application.DoEvents()
        Loop

        ' A checksum error, timeout or NAK marks the link as disconnected, but the reply text is
        ' still returned.
        If Respuesta_Recibida = "BADXOR" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido = True Then Conectado = False

        Reintentos = 0
        er = Respuesta_Recibida
        ' ASCII ACK (Chr(6)) is sent whatever the outcome, after the reply has been captured in
        ' er.
        Comunica2.Send_Comando_ZENBETEC(Chr(6), 2)
        Return er
    End Function
    Public Sub Cargar_Fich_Obser(ByVal Desde As Date, ByVal hasta As Date)
        Dim CantFichObse As Integer
        Dim rEnt As Integer
        Dim linea As String
        Dim Posic As Integer

        If Dir(FileFObser) = "" Then Exit Sub
        rEnt = FreeFile()
        FileOpen(rEnt, FileFObser, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        CantFichObse = 1
        linea = ""
        Posic = 0
        Try
        Do While Not EOF(rEnt)
            linea = LineInput(rEnt)
            ' Text comparison of the first eight characters against yyyyMMdd strings, inclusive at
            ' both ends.
            If Left(linea, 8) >= Format(Desde, "yyyyMMdd") And Left(linea, 8) <= Format(hasta, "yyyyMMdd") Then
                If CantFichObse > UBound(strFObser) Then ReDim Preserve strFObser(CantFichObse)
                strFObser(CantFichObse).O_FecHora = Left(linea, 8)
                ' The first nine characters are dropped. In the remainder the id runs from
                ' character 10 up to the first ";": for "xxxxxxxxx42;texto", Posic is 12 and
                ' Mid(...,10,2) gives "42", and the observation is "texto".
                linea = Mid(linea, 10)
                Posic = InStr(linea, ";")
                strFObser(CantFichObse).O_IdPerso = CType(Mid(linea, 10, Posic - 10), Integer)
                linea = Mid(linea, Posic + 1)
                strFObser(CantFichObse).O_Observa = linea
                CantFichObse = CantFichObse + 1
            End If
        Loop
        Finally
            ' Closing in Finally releases the file number even if a line fails to parse.
            FileClose(rEnt)
        End Try

    End Sub

    Public Function Check_Valid_HHMM(ByVal HHMM As String)
        ' Normaliza la hora al formato "00:00"; devuelve "" si no es válida
        Do
            ' Each pass either returns or lengthens the string to 4 or 5 characters, so the loop
            ' always ends; longer than 5 returns "".
            Select Case HHMM.Length
                Case Is = 5
                    If InStr(HHMM, ":") = 3 Then
                        If Val(Left(HHMM, 2)) < 24 And Val(Right(HHMM, 2)) < 60 Then
                            Return HHMM
                        Else
                            Return ""
                        End If
                    Else
                        Return ""
                    End If
                Case Is = 4
                    If InStr(HHMM, ":") = 0 Then
                        ' "1230" becomes "12:30", "12:3" becomes "12:03" and "9:30" becomes
                        ' "09:30"; a colon first or last rejects the value.
                        HHMM = Left(HHMM, 2) & ":" & Right(HHMM, 2)
                    ElseIf InStr(HHMM, ":") = 3 Then
                        HHMM = Left(HHMM, 3) & "0" & Right(HHMM, 1)
                    ElseIf InStr(HHMM, ":") = 2 Then
                        HHMM = "0" & Left(HHMM, 2) & Right(HHMM, 2)
                    ElseIf InStr(HHMM, ":") = 1 Or InStr(HHMM, ":") = 4 Then
                        Return ""
                    End If
                Case Is = 3
                    If InStr(HHMM, ":") = 0 Then
                        ' "930" becomes "09:30", ":30" becomes "00:30", "9:3" becomes "09:03" and
                        ' "12:" becomes "12:00", and the next pass then handles the 4- or
                        ' 5-character form.
                        HHMM = "0" & Left(HHMM, 1) & ":" & Right(HHMM, 2)
                    ElseIf InStr(HHMM, ":") = 1 Then
                        HHMM = "00" & HHMM
                    ElseIf InStr(HHMM, ":") = 2 Then
                        HHMM = "0" & Left(HHMM, 2) & "0" & Right(HHMM, 1)
                    ElseIf InStr(HHMM, ":") = 3 Then
                        HHMM = HHMM & "00"
                    End If
                Case Is <= 2
                    Return ""
                Case Else : Return ""
            End Select
        Loop
    End Function

    Public Sub Preparar_Proxima_Comunicacion()

        If InStr(CadaCuantoComunico, "Nunca") > 0 Then
            Comunicacion_Automatica = False
        ElseIf InStr(CadaCuantoComunico, "Cada 24 horas") > 0 Then
            Comunicacion_Automatica = True
        Else
            Dim Cicl As Integer = 0
            Comunicacion_Automatica = True
            ComuProgStatus = True

            ' Interval in seconds, matching the seconds-since-midnight scale of DateAndTime.Timer.
            If InStr(CadaCuantoComunico, "Cada 12 horas") > 0 Then
                Cicl = 43200
            ElseIf InStr(CadaCuantoComunico, "Cada 8 horas") > 0 Then
                Cicl = 28800
            ElseIf InStr(CadaCuantoComunico, "Cada 4 horas") > 0 Then
                Cicl = 14400
            ElseIf InStr(CadaCuantoComunico, "Cada 2 horas") > 0 Then
                Cicl = 7200
            ElseIf InStr(CadaCuantoComunico, "Cada hora") > 0 Then
                Cicl = 3600
            ElseIf InStr(CadaCuantoComunico, "Cada 30 minutos") > 0 Then
                Cicl = 1800
            ElseIf InStr(CadaCuantoComunico, "Cada 15 minutos") > 0 Then
                Cicl = 900
            ElseIf InStr(CadaCuantoComunico, "Cada 10 minutos") > 0 Then
                Cicl = 600
            ElseIf InStr(CadaCuantoComunico, "Cada 5 minutos") > 0 Then
                Cicl = 300
            ElseIf InStr(CadaCuantoComunico, "Cada 2 minutos") > 0 Then
                Cicl = 120
            ElseIf InStr(CadaCuantoComunico, "Continuo") > 0 Then
                Cicl = 0
                CadaCuantoComunico = "Nunca (manual);00:00"
                Comunicacion_Automatica = False
                ComuProgStatus = False
            Else
                Comunicacion_Automatica = False
                ComuProgStatus = False
            End If

            If Cicl > 0 Then
                ' Minute intervals are anchored to the start of the current hour; hour intervals
                ' are anchored to the "HH:MM" at the end of the setting, reduced modulo the
                ' interval.
                Dim CuandoComunico As Integer = Int(DateAndTime.Timer / 3600) * 3600
                If InStr(CadaCuantoComunico, "minuto") = 0 Then
                    Dim aux As String
                    aux = Right(CadaCuantoComunico, 5)
                    CuandoComunico = Val(Left(aux, 2)) * 3600 + Val(Right(aux, 2)) * 60
                    CuandoComunico = CuandoComunico Mod Cicl
                End If

                ' For "Cada 8 horas;06:00" the anchor is 21600; at Timer 50000 the loop stops at
                ' 21600, and adding Cicl gives 50400, i.e. "14:00". For "Cada 15 minutos" at 37000
                ' the slot 36900 is kept and the result is 37800, "10:30".
                Do Until CuandoComunico + Cicl >= DateAndTime.Timer
                    CuandoComunico = CuandoComunico + Cicl
                Loop
                CuandoComunico = CuandoComunico + Cicl
                ' Wraps times past midnight back into 0–86399.
                CuandoComunico = CuandoComunico Mod 86400

                Dim hh As String = Right("00" & (Int(CuandoComunico / 3600)), 2)
                Dim mm As String = Right("00" & ((CuandoComunico - Val(hh * 3600)) / 60), 2)


                ProximaComunicacion = (hh & ":" & mm)
            End If
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Public Function ConvertirMayuMinu(ByVal Text As String) As String
        Dim PasarAmayuscula As Boolean = True
        Dim Tx As String = Space(Text.Length)
        Dim i As Integer
        For i = 1 To Text.Length
            If PasarAmayuscula = True Then
                Mid(Tx, i, 1) = UCase(Mid(Text, i, 1))
                PasarAmayuscula = False
                ' The flag ends True only when the character just copied was a space, so "jUAN
                ' pEREZ" becomes "Juan  Perez".
                PasarAmayuscula = (Mid(Text, i, 1) = " ")
            Else
                Mid(Tx, i, 1) = LCase(Mid(Text, i, 1))
            End If
        Next
        Return Tx
    End Function

    Public Sub Formatear_Nombres()
        Resp = MsgBox("Desea formatear los nombres ahora", MsgBoxStyle.YesNo + vbQuestion, "Formatear nombres")
        If Resp = MsgBoxResult.Yes Then
            Dim i As Integer
            For i = 1 To MaxIdPer
                ' Modes other than 1 or 2 leave names unchanged but still save and set
                ' PersonasFormateadas.
                If ComoSeIngresanNoAp = 1 Then
                    Persona(i).Apellido = ConvertirMayuMinu(Persona(i).Apellido)
                    Persona(i).Nombre = ConvertirMayuMinu(Persona(i).Nombre)
                ElseIf ComoSeIngresanNoAp = 2 Then
                    Persona(i).Apellido = UCase(Persona(i).Apellido)
                    Persona(i).Nombre = UCase(Persona(i).Nombre)
                End If
            Next
            Salvar_Personas()
            PersonasFormateadas = True
        End If
    End Sub


    '___________________________________________________________________________________________
    '   Funcion creada para validar que no exista mas de un equipo con el mismo
    '   Codigo al salvar el equipo.
    '___________________________________________________________________________________________
    Public Function Chequear_Descri_Repetida(ByVal IdEqu As Object)
        Dim i As Integer
        Dim Repetido As Integer = 0

        For i = 1 To MaxIdEqu

            ' The parameter IdEqu shadows the module field. Codes and descriptions are compared
            ' case-insensitively and Numero exactly; the first clashing index decides, checking
            ' code, then description, then number.
            If UCase(Equipo(IdEqu).Codigo) = UCase(Equipo(i).Codigo) And i <> IdEqu Then
                Repetido = 1
                Exit For
            End If

            If UCase(Equipo(IdEqu).Descripcion) = UCase(Equipo(i).Descripcion) And i <> IdEqu Then
                Repetido = 2
                Exit For
            End If

            If Equipo(IdEqu).Numero = Equipo(i).Numero And i <> IdEqu Then
                Repetido = 3
                Exit For
            End If

        Next

        ' 0 means no clash, and 1, 2 or 3 name the field that clashed.
        Return Repetido

    End Function

End Module
