' Sends commands to a networked device through a Winsock control set to UDP, and reads the replies
' according to the operation code held in OPEC. Framed commands carry STX, "S", a 5-character
' serial, the command, ETX and an XOR checksum, while commands on the AVR path go out raw. Each
' send stores the command and wait time and arms WRTimer. DataArrival gathers incoming text into
' DatoRecibido and passes it to the parser, which stops the timer once it recognises a complete
' answer. If the timer fires first, the tick handler resends, and after repeated misses it writes
' "Timeout" into the shared result fields, using the serial and endpoint set by Armar_Conexion.
Imports System.Threading

Public Class Comunica2
    Dim ConSensor As Boolean = False
    ''' <summary>
    ''' Holds the reply text gathered across DataArrival events until the parser clears it, and also
    ''' receives "Timeout" from the tick handler, which ends the parser's wait loops.
    ''' </summary>
    Dim DatoRecibido As String = ""
    Dim ConAVR As Boolean = False
    ''' <summary>
    ''' LastComando and LastEspera are kept so WRTimer_Tick can resend the same command with the
    ''' same wait.
    ''' </summary>
    Dim LastComando As String = ""
    Dim LastEspera As Integer = 0
    ''' <summary>
    ''' Counts timer expiries for the current command; a timeout is declared on the fifth.
    ''' </summary>
    Dim Veces As Integer = 0


    ''' <summary>
    ''' A T of 0 becomes a 2-second wait. Clearing the reply and ACK/NAK flags first means any value
    ''' found later belongs to this command.
    ''' </summary>
    Sub Send_Comando_ZENBETEC(ByVal Comando As String, ByVal T As Integer)

        ConAVR = False
        ConSensor = False
        If T = 0 Then
            T = 2
        End If
        Dim sComando As String = ""
        LastComando = Comando
        LastEspera = T
        Respuesta_Recibida = ""
        DatoRecibido = ""
        ACK_Recibido = False
        NAK_Recibido = False

        WRTimer.Enabled = False

        ' Ordinary commands are framed and armed with a T-second retry timer. A bare ACK (Chr(6))
        ' or NAK (Chr(21)) is sent unframed, and it arms a fixed 3-second timer only while OPEC is
        ' "LF"; otherwise no timer runs, so no retry or timeout follows.
        If Comando <> Chr(6) And Comando <> Chr(21) Then
            sComando = Chr(2) & "S" & IIf(DesconozcoSerie, "_____", NroSerie) & Comando & Chr(3)
            ' The checksum XORs every character of the frame, STX and ETX included, and is
            ' appended after ETX. For "AB" alone it would be 0x41 Xor 0x42 = 0x03.
            sComando = sComando & Get_Xor(sComando)
            WRTimer.Interval = T * 1000
            WRTimer.Enabled = True

        ElseIf (Comando = Chr(6) Or Comando = Chr(21)) And OPEC = "LF" Then
            'OK por ahora
            sComando = Comando
            WRTimer.Interval = 3000
            WRTimer.Enabled = True
        ElseIf Comando = Chr(6) Or Comando = Chr(21) Then
            sComando = Comando

        End If

        Try
            Monitorear(0, sComando)
            WSock.SendData(sComando)
        Catch ex As Exception
            ' The timer is stopped on a send failure so no resend follows, and the reply carries
            ' the exception text after "Timeout ".
            WRTimer.Enabled = False
            Respuesta_Recibida = "Timeout " & ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Sends the command exactly as given, with no framing. Setting ConAVR makes the tick handler
    ''' resend through this method and makes received data logged through UnoADos. The timer is
    ''' always armed here.
    ''' </summary>
    Sub Send_Comando_MTR(ByVal Comando As String, ByVal T As Integer)

        LastComando = Comando
        If T = 0 Then
            T = 2
        End If
        LastEspera = T
        ConAVR = True
        ConSensor = False
        Respuesta_Recibida = ""
        DatoRecibido = ""

        WRTimer.Enabled = False
        Application.DoEvents()

        WRTimer.Interval = T * 1000
        WRTimer.Enabled = True
        Try

            WSock.SendData(Comando)
            Monitorear(0, UnoADos(Comando))

        Catch ex As Exception
            Respuesta_Recibida = "Timeout"
        End Try
    End Sub

    Private Sub WSock_DataArrival(ByVal sender As System.Object, ByVal e As AxMSWinsockLib.DMSWinsockControlEvents_DataArrivalEvent) Handles WSock.DataArrival
        Dim sin As String = ""
        Try
            ' Reads this event's chunk and appends it to DatoRecibido.
            Do While (e.bytesTotal > 0 And sin = "")
                ' This loop body normally runs once, since the loop ends as soon as sin holds
                ' text.
                WSock.GetData(sin)
                DatoRecibido = DatoRecibido & sin
                Monitorear(1, IIf(ConSensor Or ConAVR, UnoADos(sin), sin))
                Application.DoEvents()
            Loop
            If DatoRecibido = "Timeout" Then
                Respuesta_Recibida = "Timeout"
                Exit Sub
            End If
            Respuesta_Recibida = DatoRecibido
            Analizar_Data_Received()
            ' A parser branch that recognised a full answer has disabled the timer, so the retry
            ' counter is reset for the next command.
            If Not WRTimer.Enabled Then Veces = 0

        Catch ex As Exception
            WRTimer.Enabled = False
            Respuesta_Recibida = "Timeout"
        End Try
    End Sub

    Private Sub Analizar_Data_Received()
        If OPEC = "GQH" Then
            ' Character 13 of the reply selects the result: "a" passes characters 9 to 12 to
            ' XF4E1, and "i" reports no fingerprints.
            If Mid(DatoRecibido, 13, 1) = "a" Then
                Respuesta_Recibida = XF4E1(Mid(DatoRecibido, 9, 4))
            ElseIf Mid(DatoRecibido, 13, 1) = "i" Then
                Respuesta_Recibida = "No tiene huellas"
            End If
            WRTimer.Enabled = False
        ElseIf OPEC = "GNH" Then
            WRTimer.Enabled = False
        ElseIf OPEC = "DLH" Then
            WRTimer.Enabled = False
        ElseIf OPEC = "ULH" Then
            WRTimer.Enabled = False
        ElseIf OPEC = "LF" Then


            ' Spins while pumping messages, so later DataArrival or Tick events can extend
            ' DatoRecibido or set it to "Timeout". A frame counts as complete only when the
            ' checksum character after ETX has also arrived.
            Do While DatoRecibido <> "Timeout" And DatoRecibido <> ""
                Application.DoEvents()
                Dim I As Integer = InStr(DatoRecibido, Chr(2))
                Dim f As Integer = InStr(DatoRecibido, Chr(3))
                ' For example, with STX at 1 and ETX at 10, 11 characters are needed from position
                ' 1. XorDe must then give Chr(0) over those 11, and the payload is characters 2 to
                ' 9.
                If I > 0 AndAlso f > 0 AndAlso Mid(DatoRecibido, I).Length >= f - I + 2 Then
                    If XorDe(Mid(DatoRecibido, I, f - I + 2)) <> Chr(0) Then
                        WRTimer.Enabled = False
                        Fichada_Recibida = "BADXOR"
                        DatoRecibido = ""
                        Exit Do
                    Else
                        WRTimer.Enabled = False
                        Fichada_Recibida = Mid(DatoRecibido, I + 1, f - I - 1)
                        DatoRecibido = ""
                        Exit Do
                    End If
                End If
            Loop
        ElseIf OPEC = "LM" Then
            Do While DatoRecibido <> "Timeout" And DatoRecibido <> ""
                Application.DoEvents()
                Dim I As Integer = InStr(DatoRecibido, Chr(2))
                Dim f As Integer = InStr(DatoRecibido, Chr(3))

                If I > 0 AndAlso f > 0 AndAlso Mid(DatoRecibido, I).Length >= f - I + 2 Then
                    If XorDe(Mid(DatoRecibido, I, f - I + 2)) <> Chr(0) Then
                        WRTimer.Enabled = False
                        MemoriaLeida = "BADXOR"
                        DatoRecibido = ""
                        Exit Do

                    Else
                        WRTimer.Enabled = False
                        MemoriaLeida = Mid(DatoRecibido, I + 1, f - I - 1)
                        Respuesta_Recibida = MemoriaLeida
                        Exit Do
                    End If
                End If
            Loop

        ElseIf OPEC = "RA" Or OPEC = "RB" Then
            Do While DatoRecibido <> "Timeout" And DatoRecibido <> ""
                Application.DoEvents()
                Dim I As Integer = InStr(DatoRecibido, Chr(2))
                Dim f As Integer = InStr(DatoRecibido, Chr(3))

                If I > 0 AndAlso f > 0 AndAlso Mid(DatoRecibido, I).Length >= f - I + 2 Then
                    If XorDe(Mid(DatoRecibido, I, f - I + 2)) <> Chr(0) Then
                        WRTimer.Enabled = False
                        Respuesta_Recibida = "BADXOR"
                        DatoRecibido = ""
                        Exit Do

                    Else
                        WRTimer.Enabled = False
                        Respuesta_Recibida = Mid(DatoRecibido, I + 1, f - I - 1)
                        DatoRecibido = ""
                        Exit Do
                    End If
                End If
            Loop

        ElseIf InStr(LastComando, "XDOWNLOAD") > 0 Then

            ' Waits, pumping messages, until the marker appears anywhere in the accumulated text
            ' or the timer writes "Timeout".
            Do While InStr(DatoRecibido, "BOOTLOADER_READY") = 0 And DatoRecibido <> "Timeout"
                Application.DoEvents()
            Loop
            If InStr(DatoRecibido, "BOOTLOADER_READY") > 0 Then
                WRTimer.Enabled = False
                DatoRecibido = "BOOTLOADER_READY"
                Respuesta_Recibida = "BOOTLOADER_READY"
            Else
                Respuesta_Recibida = "Timeout"
            End If

        ElseIf OPEC = "CHANGEFW0" Then

            Do While InStr(DatoRecibido, "AVRBOOT") = 0 And DatoRecibido <> "Timeout"
                Application.DoEvents()
            Loop
            If InStr(DatoRecibido, "AVRBOOT") > 0 Then
                WRTimer.Enabled = False
                DatoRecibido = "AVRBOOT"
                Respuesta_Recibida = "AVRBOOT"
            Else
                Respuesta_Recibida = "Timeout"
            End If

        ElseIf OPEC = "CHANGEFW1" Then

            Do While InStr(DatoRecibido, vbCr) = 0 And DatoRecibido <> "Timeout"
                Application.DoEvents()
            Loop
            If InStr(DatoRecibido, vbCr) > 0 Then
                WRTimer.Enabled = False
                DatoRecibido = vbCr
                Respuesta_Recibida = vbCr
            Else
                Respuesta_Recibida = "Timeout"
            End If

        Else
            ' An ACK only has to lead the buffer, but a NAK must be the whole buffer. Any other
            ' text leaves the timer running, so the command is retried.
            If Strings.Left(DatoRecibido, 1) = Chr(6) Then
                WRTimer.Enabled = False
                ACK_Recibido = True
                Respuesta_Recibida = Chr(6)
            ElseIf DatoRecibido = Chr(21) Then
                WRTimer.Enabled = False
                NAK_Recibido = True
                Respuesta_Recibida = Chr(21)
            End If


        End If
    End Sub

    ''' <summary>
    ''' Builds the one-character checksum appended by Send_Comando_ZENBETEC by XOR-ing the character
    ''' codes in order, starting from 0.
    ''' </summary>
    Private Function Get_Xor(ByVal TXT)
        Dim I
        Dim CHK As Integer
        For I = 1 To TXT.length
            CHK = CHK Xor Asc(Mid(TXT, I, 1))
        Next
        Return Chr(CHK)
    End Function
    Private Function Get_Xor_Hue(ByVal TXT)
        Dim I
        Dim CHK As Integer = 0
        For I = 1 To TXT.length
            CHK = (CHK + Asc(Mid(TXT, I, 1))) Mod 256
        Next
        Return Chr(CHK)
    End Function
    Private Sub WRTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WRTimer.Tick
        WRTimer.Enabled = False
        ' Forces the count past the limit, so stopping communications gives an immediate timeout
        ' instead of a resend.
        If PararComunicaciones Then
            Veces = 5
        End If

        Veces = Veces + 1
        ' With Veces starting at 0, ticks one to four each resend, so a command gets five waits in
        ' total before timing out.
        If Veces < 5 Then
            Beep()
            If ConAVR Then
                Send_Comando_MTR(LastComando, LastEspera)
            Else
                Send_Comando_ZENBETEC(LastComando, LastEspera)
            End If
        Else
            ' Reset here and when a reply ends the command, so the retry count carries across resends.
            Veces = 0
            ' Setting every result field to "Timeout" lets callers polling any of them stop
            ' waiting. The DatoRecibido value also ends the parser's wait loops.
            DatoRecibido = "Timeout"
            Fichada_Recibida = "Timeout"
            Respuesta_Recibida = "Timeout"
            MemoriaLeida = "Timeout"
        End If
    End Sub

    Public Sub Armar_Conexion()

        Conectado = True
        ' The device number is left-padded to five digits, for example 42 gives "0000042", which
        ' becomes "00042". When the serial is unknown, underscores are used instead.
        NroSerie = IIf(DesconozcoSerie, "_____", Strings.Right("00000" & Equipo(IdEqu).Numero, 5))
        ' The socket is closed before protocol and remote endpoint change. A DHCP device is
        ' reached by a host name built from its serial, and any other by AddressIP.
        WSock.Close()
        WSock.Protocol = MSWinsockLib.ProtocolConstants.sckUDPProtocol
        WSock.RemoteHost = IIf(Equipo(IdEqu).IsDHCP = "1", "MNETSN_" & NroSerie, AddressIP)
        WSock.RemotePort = PuertoIP

    End Sub


End Class
