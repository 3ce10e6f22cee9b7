Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Module MainModule
    ''' <summary>
    ''' Shared record that str_Fich fills and that Rearmar_Fich and Recomponer_Fichada read, so it
    ''' holds whichever record was parsed or assigned last.
    ''' </summary>
    Public strRegi As strFichada
    Public MyHostName As String

    'Sección referida a funciones rutinarias
    Public Function Rearmar_Fich()
        'Intenta rearmar una fichadas a partir de la estructura, para crearla en la cola
        Dim Fich As String = ""
        ' The date loses its dashes and the time its colons, so "08:15:30" becomes "081530" right
        ' after the eight date digits, with no separator between them.
        Fich = Replace(strRegi.F_Fecha, "-", "") & Replace(strRegi.F_Hora, ":", "") & ";"
        Fich = Fich & strRegi.F_Equipo & ";"
        Fich = Fich & strRegi.F_CodeO & ";"
        Fich = Fich & strRegi.F_CodeR & ";"
        Fich = Fich & strRegi.F_Tarjeta & ";"
        Fich = Fich & strRegi.F_IdPerso & ";"
        Fich = Fich & strRegi.F_Acceso & ";"
        Fich = Fich & strRegi.F_Precio & ";"
        Fich = Fich & strRegi.F_Obser & ";"
        Fich = Fich & strRegi.F_Calif & ";"
        Fich = Fich & strRegi.F_Otros & ";"
        ' Every one of the eleven fields, the last included, ends with ';', which is the layout
        ' str_Fich reads back.
        Rearmar_Fich = Fich
    End Function
    ''' <summary>
    ''' Parses a semicolon-separated record into strRegi. It expects eight date digits (yyyyMMdd),
    ''' then HHMM or HHMMSS up to the first ';', then the remaining fields, each ended by ';' except
    ''' possibly the last.
    ''' </summary>
    Public Sub str_Fich(ByVal Fich)
        Dim c As String = Fich
        Dim ip As Integer = 0
        Dim ip0 As Integer = 0
        strRegi.F_Fecha = Mid(c, 1, 4) & "-" & Mid(c, 5, 2) & "-" & Mid(c, 7, 2)
        ' The time length is the first ';' position minus 9. With "081530" the length is 6, so
        ' seconds are kept ("08:15:30"); with "0815" the result is "08:15".
        strRegi.F_Hora = Mid(c, 9, InStr(c, ";") - 9)
        strRegi.F_Hora = Mid(c, 9, 2) & ":" & Mid(c, 11, 2) & IIf(strRegi.F_Hora.Length = 6, ":" & VB.Right(strRegi.F_Hora, 2), "")
        ' ip0 marks where a field starts and ip marks its closing ';'. Each pair of lines moves
        ' both forward by one field.
        ip0 = InStr(c, ";") + 1 : ip = InStr(ip0, c, ";")
        strRegi.F_Equipo = Mid(c, ip0, ip - ip0)
        ip0 = ip + 1 : ip = InStr(ip0, c, ";")
        strRegi.F_CodeO = Mid(c, ip0, ip - ip0)
        ip0 = ip + 1 : ip = InStr(ip0, c, ";")
        strRegi.F_CodeR = Mid(c, ip0, ip - ip0)
        ip0 = ip + 1 : ip = InStr(ip0, c, ";")
        ' Val turns the card and person fields into numbers. Text that does not start with digits
        ' yields 0.
        strRegi.F_Tarjeta = Val(Mid(c, ip0, ip - ip0))
        ip0 = ip + 1 : ip = InStr(ip0, c, ";")
        strRegi.F_IdPerso = Val(Mid(c, ip0, ip - ip0))
        ip0 = ip + 1 : ip = InStr(ip0, c, ";")
        strRegi.F_Acceso = Mid(c, ip0, ip - ip0)
        ip0 = ip + 1 : ip = InStr(ip0, c, ";")
        strRegi.F_Precio = Mid(c, ip0, ip - ip0)
        ip0 = ip + 1 : ip = InStr(ip0, c, ";")
        strRegi.F_Obser = Mid(c, ip0, ip - ip0)
        ip0 = ip + 1 : ip = InStr(ip0, c, ";")
        strRegi.F_Calif = Mid(c, ip0, ip - ip0)
        ip0 = ip + 1 : ip = InStr(ip0, c, ";")
        ' The final field may end without a ';'. InStr then returns 0, so the rest of the line is
        ' taken.
        If ip = 0 Then
            strRegi.F_Otros = Mid(c, ip0)
        Else
            strRegi.F_Otros = Mid(c, ip0, ip - ip0)
        End If
    End Sub
    ''' <summary>
    ''' Builds the same string as Rearmar_Fich in a single expression.
    ''' </summary>
    Public Function Recomponer_Fichada()
        'Intenta rearmar una fichadas a partir de la estructura, para crearla en la cola
        Dim Fich As String = Replace(strRegi.F_Fecha, "-", "") & Replace(strRegi.F_Hora, ":", "") & ";" &
                             strRegi.F_Equipo & ";" &
                             strRegi.F_CodeO & ";" &
                             strRegi.F_CodeR & ";" &
                             strRegi.F_Tarjeta & ";" &
                             strRegi.F_IdPerso & ";" &
                             strRegi.F_Acceso & ";" &
                             strRegi.F_Precio & ";" &
                             strRegi.F_Obser & ";" &
                             strRegi.F_Calif & ";" &
                             strRegi.F_Otros & ";"
        Recomponer_Fichada = Fich
    End Function
    ''' <summary>
    ''' Reads four characters as a little-endian integer, with the first character as the low byte.
    ''' Codes 1,2,0,0 give 1 + 2*256 = 513.
    ''' </summary>
    Public Function XF4E1(ByVal ValStr) As Object
        Dim P0 As Long
        P0 = Asc(Mid(ValStr, 1, 1)) + 256L * Asc(Mid(ValStr, 2, 1)) + 65536L * Asc(Mid(ValStr, 3, 1)) + 16777216L * Asc(Mid(ValStr, 4, 1))
        XF4E1 = P0
    End Function
    ''' <summary>
    ''' Same as XF4E1 but big-endian. Codes 0,0,2,1 give 2*256 + 1 = 513.
    ''' </summary>
    Public Function XF4E1Dir(ByVal ValStr) As Object
        Dim P0 As Long
        P0 = Asc(Mid(ValStr, 4, 1)) + 256L * Asc(Mid(ValStr, 3, 1)) + 65536L * Asc(Mid(ValStr, 2, 1)) + 16777216L * Asc(Mid(ValStr, 1, 1))
        XF4E1Dir = P0
    End Function
    ''' <summary>
    ''' Turns each pair of hex digits into one character, so "4142" gives "AB". With an odd length,
    ''' the last digit is dropped.
    ''' </summary>
    Public Function DosaUno(ByVal N As String)
        Dim Vak As String = ""
        For i As Integer = 1 To N.Length - 1 Step 2
            Vak = Vak + CStr(Chr(Val("&H" + Mid(N, i, 2))))
        Next
        Return Vak
    End Function
    ''' <summary>
    ''' Emits the low 16 bits of N as two characters, low byte first. N=258 gives hex "0102", which
    ''' yields Chr(2) &amp; Chr(1).
    ''' </summary>
    Public Function XFDToH2inv(ByVal N)
        Dim Val0 As String
        Val0 = Right("0000" & Hex(N), 4)
        XFDToH2inv = Chr(Val("&H" & Mid(Val0, 3, 2))) & Chr(Val("&H" & Mid(Val0, 1, 2)))
    End Function

    ''' <summary>
    ''' Four-byte little-endian form of N, the inverse of XF4E1. Right keeps only the last eight hex
    ''' digits.
    ''' </summary>
    Public Function XFDToH4inv(ByVal N)
        Dim Val0 As String
        Val0 = Right("000000000" & Hex(N), 8)
        XFDToH4inv = Chr(Val("&H" & Mid(Val0, 7, 2))) & Chr(Val("&H" & Mid(Val0, 5, 2))) & Chr(Val("&H" & Mid(Val0, 3, 2))) & Chr(Val("&H" & Mid(Val0, 1, 2)))
    End Function

    ''' <summary>
    ''' Uses the same byte order as XFDToH4inv but returns hex text. N=258 gives "00000102", which
    ''' becomes "02010000".
    ''' </summary>
    Public Function XFDToH8inv(ByVal N)
        Dim Val0 As String
        Val0 = Right("000000000" & Hex(N), 8)
        XFDToH8inv = Mid(Val0, 7, 2) + Mid(Val0, 5, 2) + Mid(Val0, 3, 2) + Mid(Val0, 1, 2)
    End Function


    ''' <summary>
    ''' The loop adds the character codes modulo 256 instead of XORing them. "AB" gives (65+66) Mod
    ''' 256 = 131, returned as Chr(131).
    ''' </summary>
    Public Function CalculaXorSuprema(ByVal str2cal)
        '' La suprema pretende que el XOR llegue hasta el último caracter de la estructura del protocolo ZENBETEC
        '' Es decir, que esté incluído el último campo var del XOR
        Dim XX As Integer = 0
        Dim XX0 As Integer = 0
        For i = 1 To str2cal.length
            XX = (XX + Asc(Mid(str2cal, i, 1))) Mod 256
        Next
        Return Chr(XX)
    End Function
    ''' <summary>
    ''' XOR of all character codes. "AB" gives 65 Xor 66 = 3. An empty string gives Chr(0).
    ''' </summary>
    Public Function XorDe(ByVal TXT)
        Dim XX As Integer = 0
        For i As Integer = 1 To Len(TXT)
            XX = XX Xor Asc(Mid(TXT, i, 1))
        Next
        Return Chr(XX)
    End Function
    Public Sub Aguarde_Un_Momento()
        Aguarde.Show() : Aguarde.BringToFront()
    End Sub
    ''' <summary>
    ''' Applies the same checked state to every item in the list.
    ''' </summary>
    Public Sub SetChecked(ByVal clb As CheckedListBox, ByVal check_items As Boolean)
        Dim i As Integer
        For i = 0 To clb.Items.Count - 1
            clb.SetItemChecked(i, check_items)
        Next i
    End Sub
    ''' <summary>
    ''' Appends only while Traceando is set. The file is opened and closed on each call, so every
    ''' line is on disk at once. DirApp is joined directly to the file name, so it must end with a
    ''' path separator.
    ''' </summary>
    Public Sub Tracear(ByVal txt As String)
        If Not Traceando Then Return
        Dim fs0 As Integer
        fs0 = FreeFile()
        FileOpen(fs0, DirApp + "TraceM8.txt", OpenMode.Append)
        PrintLine(fs0, txt)
        FileClose(fs0)
    End Sub
    Public Function dameIP() As String
        Dim HostName, IP As String
        Dim HostInfo As System.Net.IPHostEntry
        HostName = System.Net.Dns.GetHostName
        HostInfo = System.Net.Dns.GetHostByName(HostName)
        ' Returns the first address the resolver lists for this host; the list order decides which
        ' one that is.
        IP = HostInfo.AddressList(0).ToString
        Return IP
    End Function
    ''' <summary>
    ''' "08:15" gives 8*60 + 15 = 495. Hours may have any number of digits before the colon, and two
    ''' characters after it are read as minutes.
    ''' </summary>
    Public Function HMMinutos(ByVal Hora)
        Dim Minutos As Integer
        Minutos = Val(VB.Left(Hora, InStr(Hora, ":") - 1)) * 60
        Minutos = Minutos + Val(Mid(Hora, InStr(Hora, ":") + 1, 2))
        Return Minutos
    End Function
    ''' <summary>
    ''' Inverse of HMMinutos: 495 gives Int(8.25)=8 and 495 Mod 60=15, so "08:15". Right keeps two
    ''' hour digits, so this holds below 100 hours.
    ''' </summary>
    Public Function Min2HHMM(ByVal HMMin)
        'Convierte un tipo de datos correspondiente a HMMinutos en HH:MM
        Min2HHMM = Right("00" & CType(Int(HMMin / 60), String), 2) & ":" & Right("00" & CType(HMMin Mod 60, String), 2)
    End Function

    ''' <summary>
    ''' Licencia carries a number before the first '-', 16 hex characters after it, and an expiry
    ''' date in yyyy-MM-dd as its last 10 characters. An expected code is built from the number and
    ''' the date, passed through Xorear_MachineName, and compared with the 16 characters.
    ''' VersionLicenciada becomes True only when they match and the date has not passed.
    ''' </summary>
    Public Sub Chequear_Validez_Licencia()
        Dim NFichero, Crypta, Fecha, Xredo As String
        Dim NumFich As Long
        VersionLicenciada = False
        ' Licencia must contain a '-', since the position found here sets the lengths used below.
        NFichero = Left(Licencia, InStr(Licencia, "-") - 1)
        Crypta = Mid(Licencia, InStr(Licencia, "-") + 1, 16)

        Dim SagradoNro, XRear As String
        ' Only the low 8 bits of the number take part.
        NumFich = Val(NFichero) And 255
        SagradoNro = "63524817"
        XRear = Right(Licencia, 10)
        ' The date is rebuilt as yyyyMMdd so that each digit of SagradoNro can pick a character
        ' position from 1 to 8 in it.
        Fecha = Format(DateSerial(Val(Mid(XRear, 1, 4)), Val(Mid(XRear, 6, 2)), Val(Mid(XRear, 9, 2))), "yyyyMMdd")
        Xredo = ""
        For I As Integer = 1 To 8
            NumFich = NumFich Xor (29 * Val(Mid(SagradoNro, I, 1)))
            ' NumFich changes on each pass and can exceed 255. Right keeps two hex digits, so each
            ' pass adds exactly two characters and the total is 16.
            Xredo = Xredo + Right("00" + Hex(Val(Mid(Fecha, Val(Mid(SagradoNro, I, 1)), 1)) Xor NumFich), 2)
        Next
        Xredo = Xorear_MachineName(Xredo)
        If Crypta = Xredo Then
            ' Dates are compared as yyyyMMdd numbers, so a license is still valid on its expiry
            ' day.
            If Val(Replace(XRear, "-", "")) < Val(Format(Now, "yyyyMMdd")) Then
                ' The main form stays disabled while the message box is open and is re-enabled
                ' once the box closes. Licenciar stays open as a child window.
                Licenciar.MdiParent = CyvaNex
                Licenciar.Show() : Licenciar.BringToFront()
                CyvaNex.Enabled = False
                'Aquí vencimiento de la licencia
                MsgBox("Debe renovar su licencia. Llame a su proveedor")
                CyvaNex.Enabled = True
            Else
                VersionLicenciada = True
            End If
        Else
            Licenciar.MdiParent = CyvaNex
            Licenciar.Show() : Licenciar.BringToFront()
            CyvaNex.Enabled = False
            MsgBox("Licencia inválida")
            CyvaNex.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Folds every character of MyHostName into one XOR value, then XORs each hex pair of PH with
    ''' it. MyHostName must be set before this runs. PH should hold 16 hex digits, and both operands
    ''' are below 256, so each result fits two digits.
    ''' </summary>
    Public Function Xorear_MachineName(ByVal PH)
        Dim SagradoNro, [XoR] As String
        Dim XX0 As Integer

        SagradoNro = MyHostName
        XX0 = 0
        For I As Integer = 1 To SagradoNro.Length
            XX0 = XX0 Xor Asc(Mid(SagradoNro, I, 1))
        Next
        ' Sixteen-character buffer that the Mid statement below overwrites two characters at a
        ' time.
        [XoR] = "                "
        For I As Integer = 1 To 16 Step 2
            Mid([XoR], I, 2) = Right("00" & Hex(Val("&H" & Mid(PH, I, 2)) Xor XX0), 2)
        Next
        Return [XoR]
    End Function
    ''' <summary>
    ''' A line starting with "[" opens a schedule. Its characters 2-5 give the id, character 6 is
    ''' the active flag (1), characters 7-20 the expiry and characters 21 onward the name. Later
    ''' "D=" and key lines fill that schedule, lines before any header go to index 0, and unknown
    ''' lines are ignored.
    ''' </summary>
    Public Sub Cargar_Horarios()
        If Dir(FileHorarios) <> "" Then
            Dim FSal, ip, ipv As Integer
            Dim ln As String = ""
            FSal = FreeFile()
            FileOpen(FSal, FileHorarios, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            ipv = 0 : ip = 0
            Do While Not EOF(FSal)
                ln = LineInput(FSal)
                If Left(ln, 1) = "[" Then
                    ' Day lines are numbered from 1 again for each schedule.
                    ip = 1
                    ipv = Val(Mid(ln, 2, 4))
                    strHorario(ipv).Id = ipv
                    strHorario(ipv).Activo = Val(Mid(ln, 6, 1)) = 1
                    strHorario(ipv).Nombre = Mid(ln, 21)
                    strHorario(ipv).Vence = Mid(ln, 7, 14)
                ElseIf Left(ln, 2) = "D=" Then
                    HorDia(ipv, ip) = Mid(ln, 3) : ip = ip + 1
                ElseIf Left(ln, 6) = "Flexi=" Then
                    strHorario(ipv).Flexi = Val(Mid(ln, 7))
                ElseIf Left(ln, 6) = "ToleE=" Then
                    strHorario(ipv).ToleE = Val(Mid(ln, 7))
                ElseIf Left(ln, 6) = "ToleS=" Then
                    strHorario(ipv).ToleS = Val(Mid(ln, 7))
                ElseIf Left(ln, 6) = "HEMod=" Then
                    strHorario(ipv).HEMod = Val(Mid(ln, 7))
                ElseIf Left(ln, 6) = "HEMin=" Then
                    strHorario(ipv).HEMin = Val(Mid(ln, 7))
                ElseIf Left(ln, 6) = "HEMax=" Then
                    strHorario(ipv).HEMax = Val(Mid(ln, 7))
                ElseIf Left(ln, 6) = "CorAu=" Then
                    strHorario(ipv).CorAu = Val(Mid(ln, 7))
                End If
            Loop
            FileClose(FSal)
        End If
    End Sub
    ''' <summary>
    ''' Clears the reply, sends the command, then pumps DoEvents until the receiving code sets
    ''' Respuesta_Recibida or NAK_Recibido. There is no time limit in the loop itself. It returns
    ''' True only when ACK_Recibido is set, and any other outcome sets Conectado to False.
    ''' </summary>
    Public Function Enviar_Este_Comando(ByVal Comando As String, ByVal TRespu As Integer)
        Dim CupoTiempo As Integer = 0
        Respuesta_Recibida = ""
        OPEC = "" : Comunica2.Send_Comando_ZENBETEC(Comando, TRespu)
        Do While Respuesta_Recibida = "" And Respuesta_Recibida <> "Timeout" And Not NAK_Recibido
            Application.DoEvents()
        Loop
        If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido Then
            MsgBox("El equipo no responde") : Conectado = False : Return False
        End If
        CupoTiempo = 0
        If ACK_Recibido Then
            Return True
        End If
        Conectado = False : Return False
    End Function
    ''' <summary>
    ''' File number for the monitor log. Zero means it is not open yet; once opened it stays open
    ''' across calls.
    ''' </summary>
    Public mhFil As Integer  'Generalizco la variable id de MonitHue
    ''' <summary>
    ''' Logs traffic only while MonitHue is set. With IO=2, codes below 32 or above 122 are written
    ''' as &lt;HH&gt;, so Chr(2) becomes "&lt;02&gt;". Otherwise the line is tagged " I " for IO=1
    ''' or " O " for any other value, and the text goes through UnoADos.
    ''' </summary>
    Public Sub MonitorH(ByVal TXT As String, ByVal IO As Integer)
        If MonitHue Then
            'Graba en éste archivo todo lo que entre y si desea lo que va
            If mhFil = 0 Then mhFil = FreeFile() : FileOpen(mhFil, DirMon + "MonitHue.txt", OpenMode.Append, OpenAccess.Default, OpenShare.Shared)
            If IO = 2 Then
                Dim XX, XX0 As String
                Dim CC As Integer = 0
                XX = "" : XX0 = ""
                For I As Integer = 1 To Len(TXT)
                    CC = Asc(Mid(TXT, I, 1))
                    If CC < 32 Or CC > 122 Then
                        XX0 = Right("00" & Hex(CC), 2)
                        XX = XX & "<" & XX0 & ">"
                    Else
                        XX = XX + Mid(TXT, I, 1)
                    End If
                Next
                PrintLine(mhFil, Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & " - " & XX)
            Else
                PrintLine(mhFil, Format(Now, "yyyy-MM-dd HH:mm:ss.fff") & IIf(IO = 1, " I ", " O ") & UnoADos(TXT))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Link state that Enviar_Este_Comando sets to False when a command fails.
    ''' </summary>
    Public Conectado As Boolean
    Public Traceando As Boolean
    Public OPEC As String
    ''' <summary>
    ''' Enviar_Este_Comando clears these reply fields before sending and then waits on them.
    ''' </summary>
    Public Respuesta_Recibida As String
    Public NAK_Recibido, ACK_Recibido As Boolean
End Module
