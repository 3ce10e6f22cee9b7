' Pushes card enable lists held in memory out to access-control devices. Each entry point picks a
' device from the Equipo array and sets the module state that the senders read: IdEqu, Tabla2S,
' LDH and AgregarTar. For non-ZK types it then points the Winsock UDP socket at the device and
' dispatches on TipoEqu to a per-type sender. Socket senders issue every command through
' Comunica2.Send_Comando_ZENBETEC and pump Application.DoEvents until Respuesta_Recibida is
' non-empty or NAK_Recibido is True, stopping at the first failure. ZK senders instead write a
' text file, call Enviar_Comando_ZK and poll for a response file. A HabiList row is a 5-character
' device number, a 2-character table number, then one 0/1 flag per person starting at column 8.
Imports MSWinsockLib

Module ModuleSendHabi
    ''' <summary>
    ''' Colored by the bulk senders and by the ZK per-person sender: yellow while busy, red on
    ''' failure, lime on success. It must be assigned before Enviar_Tabla_A_Equipo or the ZK path of
    ''' Enviar_Habilitacion_De_Persona runs. Enviar_Tarjeta_A_Equipo instead passes its own label
    ''' parameter down.
    ''' </summary>
    Public lbOcupado As System.Windows.Forms.Label
    ''' <summary>
    ''' Enviar_Tabla_A_Equipo resets this bar to the range 0..8192 and back to 0 when it finishes,
    ''' and the LT8 bulk sender uses its Maximum as the number of persons to scan.
    ''' </summary>
    Public Barra1 As ProgressBar
    Dim IdEqu2SH As Integer = 0
    ''' <summary>
    ''' Table or reader number of the current send. It is filled by Enviar_Tabla_A_Equipo and
    ''' Enviar_Habilitacion_De_Persona and written right after "X3T", "X+T" or "X-T" in device
    ''' commands.
    ''' </summary>
    Dim Tabla2S As Integer = 0
    ''' <summary>
    ''' Flag string of the current table, where character n belongs to person n and "1" means
    ''' enabled. A position past its end reads as "" and so counts as not enabled.
    ''' </summary>
    Dim LDH As String = ""
    Dim IdPH As Integer = 0
    ''' <summary>
    ''' When True, every sender skips its opening command, whether "6", "X3T…" or CLRHAB, and only
    ''' sends the cards.
    ''' </summary>
    Dim AgregarTar As Boolean

    ''' <summary>
    ''' Sends the numbers listed in Tarlist to the device whose number equals Serie. The function
    ''' returns the sender's Boolean result.
    ''' </summary>
    Public Function Enviar_Tarjeta_A_Equipo(ByVal Tarlist As ListBox, ByVal Serie As Integer, ByVal Tabla As Integer, ByVal Bar1 As ProgressBar, ByVal lbOcupado As Label, ByVal Agregar As Boolean)
        AgregarTar = Agregar
        Dim Resp As Boolean = False
        ' The loop does not stop at a match, so Resp ends as the result of the last matching
        ' device, or False when no device matches.
        For k = 1 To 500

            ' The Numero <> "" test is needed because Val("") is 0 and would otherwise match a
            ' request for Serie 0.
            If Val(Equipo(k).Numero) = Serie And Equipo(k).Numero <> "" Then
                ' IdEqu holds the device's Id, and every later access is Equipo(IdEqu), so the Id
                ' is used as the array index from here on.
                IdEqu = Equipo(k).Id


                ' Clears any pending stop request; otherwise Conectar_Con_Equipo and the senders
                ' would return at once.
                PararComunicaciones = False


                ' ZK devices are never reached through the Winsock socket, so only other types get
                ' it configured.
                If Not Microsoft.VisualBasic.Left(Equipo(IdEqu).TipoEqu, 2) = "ZK" Then
                    Conectar_Con_Equipo()
                End If


                If Equipo(IdEqu).TipoEqu = "Regis" Then
                    Resp = Enviar_Tarjetas_Equipo_Regis(Tarlist, Tabla, Bar1, lbOcupado)

                ElseIf Equipo(IdEqu).TipoEqu = "LT8" Then
                    Resp = Enviar_Tarjetas_Equipo_LT8(Tarlist, Bar1, lbOcupado)

                ElseIf Equipo(IdEqu).TipoEqu = "M33" Then
                    ' M33 is handled elsewhere with only the table number; Tarlist, the bar and
                    ' the label are not passed.
                    Resp = HabiXTarjeta.Enviar_Habilitados_M33(Tabla)

                End If

            End If

        Next

        Return Resp


    End Function

    ' acepta solo 1 lector
    Private Function Enviar_Tarjetas_Equipo_Regis(ByVal Tarlist As ListBox, ByVal Tabla As Integer, ByVal Bar1 As ProgressBar, ByVal lbOcupado As Label)
        Dim TardeRep As Long
        Dim TardeRecib As Integer

        ' Uses the label passed in, not the module field of the same name.
        lbOcupado.BackColor = Color.Yellow

        ' Unless AgregarTar is set, command "6" must be acknowledged before any card goes out. A
        ' failed acknowledgment returns False with no card sent.
        If Not AgregarTar Then
            Comunica2.Send_Comando_ZENBETEC("6", 5)

            ' Application.DoEvents lets the communication events run while this waits. The loop
            ' ends when Respuesta_Recibida gets any text, including "Timeout", or when
            ' NAK_Recibido is set.
            While Respuesta_Recibida = "" And Not Respuesta_Recibida = "Timeout" And NAK_Recibido = False
                Application.DoEvents()
            End While
            If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido = True Then
                lbOcupado.BackColor = Color.Red
                Espera(0.2)
                Return False
            End If
        End If


        For Reg = 0 To Tarlist.Items.Count - 1

            ' Val reads the leading digits of the item's text. A blank or non-numeric item gives 0
            ' and is skipped without moving the bar.
            TardeRep = Microsoft.VisualBasic.Val(Tarlist.Items(Reg))
            If TardeRep > 0 Then
                ' ProgressBar.Value throws when set above Maximum, so the caller's Maximum must be
                ' at least the number of positive entries.
                Bar1.Value = Bar1.Value + 1
                Dim i As Integer = 0
                ' Clearing the reply first makes the loop below wait for this card's answer rather
                ' than a stale one.
                Respuesta_Recibida = ""
                lbOcupado.BackColor = Color.Yellow

                ' The card is zero-padded and cut to its last LenTar characters. For example, with
                ' LenTar = 6, card 1234 becomes "001234" and the command is "5001234".
                Comunica2.Send_Comando_ZENBETEC("5" & Microsoft.VisualBasic.Right("0000000000" & TardeRep, LenTar), 2)

                While Respuesta_Recibida = "" And Not Respuesta_Recibida = "Timeout" And NAK_Recibido = False
                    Application.DoEvents()

                End While
                ' The first card that fails marks the link down and aborts; cards already sent
                ' stay on the device.
                If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido = True Then
                    lbOcupado.BackColor = Color.Red
                    Espera(0.2)
                    Conectado = False
                    Return False
                End If
            End If
        Next
        ' On success the label is left yellow; only the failure paths change it here.
        Return True
    End Function

    ' acepta solo 1 lector
    Private Function Enviar_Tarjetas_Equipo_LT8(ByVal Tarlist As ListBox, ByVal Bar1 As ProgressBar, ByVal lbOcupado As Label)
        Dim TardeRep As Long
        Dim TardeRecib As Integer

        ' Follows the same flow as the Regis sender, but the opening command is "X3T0".
        lbOcupado.BackColor = Color.Yellow

        If Not AgregarTar Then
            Comunica2.Send_Comando_ZENBETEC("X3T0", 5)
            While Respuesta_Recibida = "" And Not Respuesta_Recibida = "Timeout" And NAK_Recibido = False
                Application.DoEvents()
            End While
            If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido = True Then
                lbOcupado.BackColor = Color.Red
                Espera(0.2)
                Return False
            End If
        End If


        For Reg = 0 To Tarlist.Items.Count - 1

            TardeRep = Microsoft.VisualBasic.Val(Tarlist.Items(Reg))
            If TardeRep > 0 Then
                Bar1.Value = Bar1.Value + 1

                Dim i As Integer = 0
                Respuesta_Recibida = ""
                lbOcupado.BackColor = Color.Yellow

                ' Cards use the same "5" plus LenTar-digit command as the Regis sender.
                Comunica2.Send_Comando_ZENBETEC("5" & Microsoft.VisualBasic.Right("0000000000" & TardeRep, LenTar), 2)

                While Respuesta_Recibida = "" And Not Respuesta_Recibida = "Timeout" And NAK_Recibido = False
                    Application.DoEvents()

                End While
                If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido = True Then
                    lbOcupado.BackColor = Color.Red
                    Espera(0.2)
                    Conectado = False
                    Return False
                End If
            End If

        Next
        Return True
    End Function
    ' por el momento nada 
    Private Function Enviar_Tarjetas_Equipo_ZK(ByVal Tarlist As ListBox, ByVal Tabla As Integer, ByVal Bar1 As ProgressBar, ByVal lbOcupado As Label)

        ' Returns True without contacting the device.
        Return True
    End Function


    ''' <summary>
    ''' HeaderTH is the 7-character key of one HabiList row: device number, then table number. The
    ''' function loads that row into module state, prepares Barra1 and runs the bulk sender for the
    ''' device's type. It returns False for an unknown type.
    ''' </summary>
    Public Function Enviar_Tabla_A_Equipo(ByVal HeaderTH As String)
        Dim Resp As Boolean
        For s = 0 To HabiList.Items.Count - 1

            ' For example, HeaderTH "00012 3" matches the row "00012 3" & "0110…". That sets
            ' Tabla2S to 3 and LDH to "0110…", flagging persons 2 and 3.
            If Mid(HabiList.Items(s), 1, 7) = HeaderTH Then
                For i = 1 To MaxIdEqu
                    ' Numero is compared with exactly 5 characters, so it must be stored already 5
                    ' characters long. If no device matches, IdEqu keeps its previous value.
                    If Equipo(i).Numero = Microsoft.VisualBasic.Left(HeaderTH, 5) Then
                        IdEqu = Equipo(i).Id
                        Exit For
                    End If
                Next
                ' Val(" 3") is 3, so a table padded with a leading space still parses.
                Tabla2S = Microsoft.VisualBasic.Val(Microsoft.VisualBasic.Mid(HeaderTH, 6, 2))
                LDH = Microsoft.VisualBasic.Mid(HabiList.Items(s), 8)
                ' When no row matches, Tabla2S and LDH keep the values from the previous call.
                Exit For
            End If
        Next


        PararComunicaciones = False

        If Not Microsoft.VisualBasic.Left(Equipo(IdEqu).TipoEqu, 2) = "ZK" Then
            Conectar_Con_Equipo()
            Barra1.Minimum = 0
            ' Both branches set the same 0..8192 range. The LT8 sender walks persons 1 to this
            ' Maximum, and the other senders count up toward it.
            Barra1.Maximum = 8192
            Barra1.Value = 0
        Else
            Barra1.Minimum = 0
            Barra1.Maximum = 8192
            Barra1.Value = 0

        End If


        Resp = False
        If Equipo(IdEqu).TipoEqu = "Regis" Then
            Resp = Enviar_Habilitados_Equipos_Regis()

        ElseIf Equipo(IdEqu).TipoEqu = "LT8" Then
            Resp = Enviar_Habilitados_Equipos_LT8()

        ElseIf Equipo(IdEqu).TipoEqu = "M33" Then
            Resp = Enviar_Habilitados_Equipos_M33()

        ElseIf Microsoft.VisualBasic.Left(Equipo(IdEqu).TipoEqu, 2) = "ZK" Then

            ' ZK is matched by its first two letters, so any type starting with "ZK" lands here.
            Resp = Enviar_Habilitados_Equipos_ZK(Equipo(IdEqu).Numero)

        End If

        ' The bar is reset after any outcome, so it shows the final value only briefly.
        Barra1.Value = 0
        Return Resp
    End Function

    ''' <summary>
    ''' Copies the device at IdEqu into the shared connection variables and reconfigures the socket.
    ''' Since UDP is connectionless, no packet is exchanged here, and Conectado only means the
    ''' socket was set up without an exception.
    ''' </summary>
    Private Sub Conectar_Con_Equipo()

        If PararComunicaciones Then Exit Sub

        ' Left-pads the number with zeros to 5 characters and keeps the last 5; for example, "12"
        ' becomes "00012".
        NroSerie = Microsoft.VisualBasic.Right("00000" & Equipo(IdEqu).Numero, 5)
        OPEC = ""
        AddressIP = Equipo(IdEqu).IPAddr
        PuertoIP = Equipo(IdEqu).IPPort

        Try

            ' The socket is closed first so that its protocol and remote endpoint can be changed
            ' for the new device.
            Comunica2.WSock.Close()
            Comunica2.WSock.Protocol = ProtocolConstants.sckUDPProtocol
            Comunica2.WSock.RemoteHost = AddressIP
            Comunica2.WSock.RemotePort = PuertoIP
            Conectado = True

        Catch ex As Exception
            Conectado = False

        End Try


    End Sub

    ''' <summary>
    ''' Sends card 1 and card 2 of every person who is flagged in LDH and has Status bit 0 set. It
    ''' returns False at the first unacknowledged card and True otherwise.
    ''' </summary>
    Private Function Enviar_Habilitados_Equipos_Regis()
        Dim Timeout As Integer
        Dim Tarjeta As Integer
        Dim TardeRep As String
        Dim i As Integer
        Dim CantHabilitados As Integer
        Dim IntExtDig As String = ""
        Dim TardeRec As String = ""
        Dim Habi As Boolean

        ' A stop request that is already pending counts as success and sends nothing.
        If PararComunicaciones Then Return True

        Dim Extension As Integer
        Dim TipoDigito As String = ""

        Espera(1)
        Timeout = 0
        Respuesta_Recibida = ""

        lbOcupado.BackColor = Color.Yellow
        ' Unless AgregarTar is set, command "6" goes first, and a failed acknowledgment returns
        ' False before any card.
        If Not AgregarTar Then
            Comunica2.Send_Comando_ZENBETEC("6", 5)
            While Respuesta_Recibida = "" And Not Respuesta_Recibida = "Timeout" And NAK_Recibido = False
                Application.DoEvents()

            End While
            If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido = True Then
                lbOcupado.BackColor = Color.Red
                Espera(0.2)
                Return False
            End If
        End If


        i = 0
        CantHabilitados = 0
        ' hay de la persona 1 es tarjeta pin y la 2 si la tiene
        For Reg = 1 To MaxPersonas

            ' When PararComunicaciones becomes True during the loop, the remaining persons are
            ' skipped. The function still ends down the success path with the bar full.
            If Not PararComunicaciones Then
                ' A person is sent only when both the LDH flag is "1" and Status bit 0 is set; a
                ' person beyond LDH's length is never sent.
                If Microsoft.VisualBasic.Mid(LDH, Reg, 1) = "1" And (Persona(Reg).Status And 1) = 1 Then '1770 
                    ' A person with Id 0 still advances the bar below but has no cards sent.
                    If Persona(Reg).Id > 0 Then
                        Tarjeta = Persona(Reg).Tarjeta1

                        If Tarjeta > 0 Then
                            If Tarjeta > 0 Then
                                Timeout = 0
                                Respuesta_Recibida = ""
                                lbOcupado.BackColor = Color.Yellow

                                ' The card is padded with six zeros before the last LenTar
                                ' characters are kept. If LenTar exceeds the padded length, Right
                                ' returns the whole string.
                                Comunica2.Send_Comando_ZENBETEC("5" & Microsoft.VisualBasic.Right("000000" & Tarjeta, LenTar), 2)

                                While Respuesta_Recibida = "" And Not Respuesta_Recibida = "Timeout" And NAK_Recibido = False
                                    Application.DoEvents()
                                End While
                                If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido = True Then
                                    lbOcupado.BackColor = Color.Red
                                    Espera(0.2)
                                    Conectado = False
                                    Return False
                                End If
                            End If
                        End If
                        ' The second card is sent only after the first was acknowledged, since a
                        ' failure above has already returned.
                        Tarjeta = Persona(Reg).Tarjeta2
                        If Tarjeta > 0 Then
                            If Tarjeta > 0 Then
                                Timeout = 0
                                Respuesta_Recibida = ""
                                lbOcupado.BackColor = Color.Yellow

                                Comunica2.Send_Comando_ZENBETEC("5" & Microsoft.VisualBasic.Right("000000" & Tarjeta, LenTar), 2)

                                While Respuesta_Recibida = "" And Not Respuesta_Recibida = "Timeout" And NAK_Recibido = False
                                    Application.DoEvents()
                                End While
                                If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido = True Then
                                    lbOcupado.BackColor = Color.Red
                                    Espera(0.2)
                                    Conectado = False
                                    Return False
                                End If
                            End If
                        End If

                    End If
                    ' The bar advances once per flagged person, not once per card.
                    Barra1.Value = Barra1.Value + 1
                    Application.DoEvents()
                End If
                Application.DoEvents()
            End If
        Next

        ' Clears the stop flag so the next send starts unblocked.
        PararComunicaciones = False
        Barra1.Value = Barra1.Maximum
        lbOcupado.BackColor = Color.Lime
        Espera(0.2)
        Conectado = False
        Return True

    End Function

    ''' <summary>
    ''' Sends both cards of each flagged, active person with Id &gt; 0 as "5" plus a 10-digit
    ''' number. It returns False at the first failure.
    ''' </summary>
    Private Function Enviar_Habilitados_Equipos_LT8()
        Dim Timeout As Integer
        Dim Tarjeta As Integer
        Dim TardeRep As String = ""
        Dim i As Integer
        Dim LBita As String = ""
        Dim LDig As String = ""
        Dim LNyD As String = ""

        If PararComunicaciones Then Return True

        Espera(1)
        Respuesta_Recibida = ""
        Timeout = 0
        lbOcupado.BackColor = Color.Yellow
        If Not AgregarTar Then
            ' The opening command is "X3T0", the same as in the list sender.
            Comunica2.Send_Comando_ZENBETEC("X3T0", 8)
            While Respuesta_Recibida = "" And Not Respuesta_Recibida = "Timeout" And NAK_Recibido = False
                Application.DoEvents()
            End While
            If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido = True Then
                lbOcupado.BackColor = Color.Red
                Espera(0.2)
                Return False
            End If
        End If

        ' The person count comes from Barra1.Maximum, which is 8192 when called from
        ' Enviar_Tabla_A_Equipo. Persona must therefore be indexable up to that value.
        For Reg = 1 To Barra1.Maximum
            If Persona(Reg).Id > 0 Then
                If Microsoft.VisualBasic.Mid(LDH, Reg, 1) = "1" And (Persona(Reg).Status And 1) = 1 Then '1770 
                    For D = 1 To 2
                        If Persona(Reg).Id > 0 Then
                            ' Choose picks Tarjeta1 for D = 1 and Tarjeta2 for D = 2.
                            Tarjeta = Choose(D, Persona(Reg).Tarjeta1, Persona(Reg).Tarjeta2)
                            If Tarjeta > 0 Then
                                Timeout = 0
                                ' LNyD and LDig are never filled in this function, so card 1234
                                ' goes out as "50000001234".
                                TardeRep = "5" & Microsoft.VisualBasic.Right(StrDup(10, "0") & Tarjeta, 10) & LNyD & LDig
                                Respuesta_Recibida = ""
                                lbOcupado.BackColor = Color.Yellow

                                Comunica2.Send_Comando_ZENBETEC(TardeRep, 3)

                                While Respuesta_Recibida = "" And Not Respuesta_Recibida = "Timeout" And NAK_Recibido = False
                                    Application.DoEvents()

                                End While
                                If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido = True Then
                                    lbOcupado.BackColor = Color.Red
                                    Espera(0.2)
                                    Conectado = False
                                    Return False
                                End If
                            End If
                        End If
                    Next
                End If
                ' The bar tracks the person index, but only for persons with Id > 0.
                Barra1.Value = Reg
                Application.DoEvents()
            End If

        Next

        Barra1.Value = Barra1.Maximum
        lbOcupado.BackColor = Color.Lime
        Espera(0.2)
        Conectado = False
        Return True

    End Function

    ''' <summary>
    ''' Sends every flagged, active person to the table in Tabla2S. The card is followed by an
    ''' optional text block whose layout depends on bits of Equipo(IdEqu).Seteos.
    ''' </summary>
    Private Function Enviar_Habilitados_Equipos_M33()
        Dim Timeout As Integer
        Dim Tarjeta As Integer
        Dim TardeRep As String = ""
        Dim i As Integer
        Dim IntExtDig As String = ""
        Dim TardeRec As String = ""
        Dim Habi As String
        Dim LBita As String = ""
        Dim LDig As String = ""
        Dim LNyD As String = ""

        If PararComunicaciones Then Return True

        Respuesta_Recibida = ""
        Timeout = 0
        If Not AgregarTar Then
            lbOcupado.BackColor = Color.Yellow

            ' The opening command carries the table number; for table 2 it is "X3T2".
            Comunica2.Send_Comando_ZENBETEC("X3T" & Tabla2S, 5)

            While Respuesta_Recibida = "" And Not Respuesta_Recibida = "Timeout" And NAK_Recibido = False
                Application.DoEvents()

            End While
            If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido = True Then
                lbOcupado.BackColor = Color.Red
                Espera(0.2)
                Return False
            End If
        End If

        Dim Extension As Integer
        ' borro hay que recorrer los perso y encontrara los habilitados en LDH
        For idPer = 1 To MaxPersonas
            If Microsoft.VisualBasic.Mid(LDH, idPer, 1) = "1" And (Persona(idPer).Status And 1) = 1 Then '1770 

                ' LDig is emptied for each person and stays empty on every path below, so messages
                ' end with the card and LNyD.
                LDig = ""
                If (Equipo(IdEqu).Seteos And 16) = 16 Then    ' con Digito 
                    For k = 1 To 250
                    Next
                    LDig = ""
                End If
                ' Seteos bits 0-1 choose the block. Value 2 gives three fields, value 1 gives one
                ' 16-character field chosen by bits 2-3, and value 0 gives none.
                If (Equipo(IdEqu).Seteos And 3) = 2 Then
                    ' DatoExten(n) + 1 selects among 11 sources: 0 "Apellido, Nombre", 1 "Nombre
                    ' Apellido", 2 TNDocumento, 3 Legajo, and 4 to 10 Divi1 to Divi7. An index
                    ' outside 1..11 makes Choose return Nothing.
                    Dim Divis1 As String = Choose(DatoExten(0) + 1, Persona(idPer).Apellido & ", " & Persona(idPer).Nombre, Persona(idPer).Nombre & " " & Persona(idPer).Apellido, Persona(idPer).TNDocumento, Persona(idPer).Legajo, Persona(idPer).Divi1, Persona(idPer).Divi2, Persona(idPer).Divi3, Persona(idPer).Divi4, Persona(idPer).Divi5, Persona(idPer).Divi6, Persona(idPer).Divi7)
                    Dim Divis2 As String = Choose(DatoExten(1) + 1, Persona(idPer).Apellido & ", " & Persona(idPer).Nombre, Persona(idPer).Nombre & " " & Persona(idPer).Apellido, Persona(idPer).TNDocumento, Persona(idPer).Legajo, Persona(idPer).Divi1, Persona(idPer).Divi2, Persona(idPer).Divi3, Persona(idPer).Divi4, Persona(idPer).Divi5, Persona(idPer).Divi6, Persona(idPer).Divi7)
                    Dim Divis3 As String = Choose(DatoExten(2) + 1, Persona(idPer).Apellido & ", " & Persona(idPer).Nombre, Persona(idPer).Nombre & " " & Persona(idPer).Apellido, Persona(idPer).TNDocumento, Persona(idPer).Legajo, Persona(idPer).Divi1, Persona(idPer).Divi2, Persona(idPer).Divi3, Persona(idPer).Divi4, Persona(idPer).Divi5, Persona(idPer).Divi6, Persona(idPer).Divi7)
                    ' Each field is padded with spaces or cut to a fixed width, giving 12 + 20 +
                    ' 32 = 64 characters. For example, "Perez" in the first field becomes "Perez"
                    ' followed by 7 spaces.
                    LNyD = Microsoft.VisualBasic.Left(Divis2 & Space(12), 12) & Microsoft.VisualBasic.Left(Divis3 & Space(20), 20) & Microsoft.VisualBasic.Left(Divis1 & Space(32), 32)
                ElseIf (Equipo(IdEqu).Seteos And 3) = 1 Then
                    ' Bits 2-3 equal to 8 select the file number (Legajo); equal to 4, they select
                    ' "Apellido Nombre". Each is cut to 16 characters.
                    If (Equipo(IdEqu).Seteos And 12) = 8 Then
                        LNyD = Microsoft.VisualBasic.Left(Persona(idPer).Legajo & Space(16), 16)
                    ElseIf (Equipo(IdEqu).Seteos And 12) = 4 Then
                        LNyD = Microsoft.VisualBasic.Left(Persona(idPer).Apellido & " " & Persona(idPer).Nombre & Space(16), 16)
                    End If
                ElseIf (Equipo(IdEqu).Seteos And 3) = 0 Then
                    LNyD = ""
                End If

                For D = 1 To 2
                    Tarjeta = Choose(D, Persona(idPer).Tarjeta1, Persona(idPer).Tarjeta2)
                    If Tarjeta > 0 Then
                        Timeout = 0
                        ' For example, table 1, card 1234 and mode 0 give "X+T10000001234".
                        TardeRep = "X+T" & Tabla2S & Microsoft.VisualBasic.Right(StrDup(10, "0") & Tarjeta, 10) & LNyD & LDig
                        Respuesta_Recibida = ""
                        lbOcupado.BackColor = Color.Yellow

                        Comunica2.Send_Comando_ZENBETEC(TardeRep, 3)

                        While Respuesta_Recibida = "" And Not Respuesta_Recibida = "Timeout" And NAK_Recibido = False
                            Application.DoEvents()

                        End While
                        If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido = True Then
                            lbOcupado.BackColor = Color.Red
                            Espera(0.2)
                            Conectado = False

                            Return False
                        End If
                    End If
                Next
            End If
            ' This guard stops the bar at Maximum, so a person count above 8192 does not throw.
            If Barra1.Maximum > Barra1.Value Then Barra1.Value = Barra1.Value + 1
            Application.DoEvents()

        Next
        Barra1.Value = Barra1.Maximum
        lbOcupado.BackColor = Color.Lime
        Espera(0.2)
        Conectado = False
        Return True

    End Function

    ''' <summary>
    ''' Replaces the ZK device's list through file exchange with Enviar_Comando_ZK. The helper's
    ''' reply appears as FileRespZK, and a first line of "BAD" means failure.
    ''' </summary>
    Private Function Enviar_Habilitados_Equipos_ZK(ByVal Serie)

        Dim RespFile As Integer
        Dim tardes As String
        Dim tardeAv As String
        Dim HExtDig As String
        Dim Digitos As String
        Dim Extens As String
        Dim IdPer As Integer
        Dim Cant As Integer

        If PararComunicaciones Then Return True

        If Not AgregarTar Then

            ' Unless AgregarTar is set, CLRHAB must succeed first, and both its timeout and a
            ' "BAD" reply return False.
            Enviar_Comando_ZK("CLRHAB", Equipo(IdEqu).Numero, Equipo(IdEqu).IPAddr, "", "", "", Equipo(IdEqu).Usuario, Equipo(IdEqu).Password)
            ' DateAndTime.Timer is seconds since midnight. Storing the deadline in an Integer
            ' rounds it to a whole second.
            RespFile = DateAndTime.Timer + 3

            ' Dir returns "" while the file does not exist, so this polls for up to about 3
            ' seconds.
            While (Dir(FileRespZK) = "") And RespFile > DateAndTime.Timer
                Application.DoEvents()
            End While

            If (Dir(FileRespZK) = "") Then
                lbOcupado.BackColor = Color.Red
                Espera(0.2)
                Return False
            End If

            Dim Fnum1 As Integer
            Fnum1 = FreeFile()
            Fnum1 = FreeFile()
            FileOpen(Fnum1, FileRespZK, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            If LineInput(Fnum1) = "BAD" Then
                FileClose(Fnum1)
                lbOcupado.BackColor = Color.Red
                Espera(0.2)
                Return False
            End If
            FileClose(Fnum1)
            ' Deleting the reply ensures that the PUTHAB wait below sees only a file written for
            ' that command.
            Kill(FileRespZK)

        End If

        tardes = 0
        tardeAv = ""
        Digitos = 0
        IdPer = 0
        Cant = 0

        Dim Fnum As Integer
        Fnum = FreeFile()
        FileOpen(Fnum, DirApp & "HabiFileZK.txt", OpenMode.Output)

        For IdPer = 1 To MaxPersonas
            Application.DoEvents()
            ' A person is listed when any table of this device flags them, they have Status bit 0
            ' set and they have a Tarjeta1; Tarjeta2 is not written.
            If Habilitada_En_Equipo_ZK(IdPer) = "1" And (Persona(IdPer).Status And 1) = 1 Then '1770 
                If Persona(IdPer).Tarjeta1 > 0 Then
                    Cant = Cant + 1
                    ' Each line is fixed width: Id right-aligned in 10, name cut to 8, Tarjeta1
                    ' right-aligned in 10, then "1". For example, Id 42, "Perez Juan" and card
                    ' 1234 give "        42Perez Ju      12341".
                    Digitos = Microsoft.VisualBasic.Right(Space(10) & Persona(IdPer).Id, 10)
                    tardeAv = Microsoft.VisualBasic.Left(Persona(IdPer).Apellido & " " & Persona(IdPer).Nombre & Space(8), 8)
                    tardes = Microsoft.VisualBasic.Right("          " & Persona(IdPer).Tarjeta1, 10)
                    PrintLine(Fnum, Digitos & tardeAv & tardes & "1")
                End If

            End If
        Next
        FileClose(Fnum)
        Enviar_Comando_ZK("PUTHAB", Equipo(IdEqu).Numero, Equipo(IdEqu).IPAddr, "HabiFileZK.txt", "", "", Equipo(IdEqu).Usuario, Equipo(IdEqu).Password)
        ' The wait grows by 0.1 second per line; for example, 50 lines allow about 8 seconds.
        RespFile = DateAndTime.Timer + (Cant * 0.1) + 3
        While (Dir(FileRespZK) = "") And RespFile > DateAndTime.Timer
            Application.DoEvents()
        End While

        ' The upload file is deleted whatever the outcome, before the reply is checked.
        Kill(DirApp & "HabiFileZK.txt")
        If (Dir(FileRespZK) = "") Then
            lbOcupado.BackColor = Color.Red

            Espera(0.2)
            Return False
        Else
            Dim Fnum1 As Integer
            Fnum1 = FreeFile()
            Fnum1 = FreeFile()
            FileOpen(Fnum1, FileRespZK, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            If LineInput(Fnum1) = "BAD" Then
                FileClose(Fnum1)
                lbOcupado.BackColor = Color.Red
                Espera(0.2)
                Return False
            End If
            FileClose(Fnum1)

        End If

        Barra1.Value = Barra1.Maximum
        lbOcupado.BackColor = Color.Lime
        Espera(0.2)
        Conectado = False
        Return True

    End Function

    ''' <summary>
    ''' e is the Equipo index, l the table or reader, and p the person index. The result is the
    ''' empty string when all succeed, otherwise ";" plus the device description. The senders read
    ''' Equipo(IdEqu), and the ZK one every HabiList table of that device, so these must already
    ''' point to device e.
    ''' </summary>
    Public Function Enviar_Habilitacion_De_Persona(ByVal e As Integer, ByVal l As Integer, ByVal p As Integer)

        Dim Habi2Enviar As Integer
        Dim LDigitos As String = ""
        Dim LHabExt As String = ""
        Dim EquiosNoSend As String = ""

        ' If several rows share the key, the last one wins. If none matches, LDigitos stays "" and
        ' the person is treated as disabled.
        For h = 0 To HabiList.Items.Count - 1
            ' The table is left-padded with spaces to 2 characters; for example, device "00012"
            ' and l = 3 give the key "00012 3".
            If Microsoft.VisualBasic.Left(HabiList.Items(h), 7) = (Equipo(e).Numero & (Microsoft.VisualBasic.Right("  " & l, 2))) Then
                LDigitos = Microsoft.VisualBasic.Mid(HabiList.Items(h), 8)
            End If
        Next

        ' Val turns the flag into 1 or 0. A missing position yields Val("") = 0, so the card is
        ' removed.
        Habi2Enviar = Microsoft.VisualBasic.Val(Microsoft.VisualBasic.Mid(LDigitos, p, 1))
        ' Los envíos leen el equipo, la tabla y los habilitados de estas variables.
        IdEqu = e
        Tabla2S = l
        LDH = LDigitos
        PararComunicaciones = False

        If Not Microsoft.VisualBasic.Left(Equipo(e).TipoEqu, 2) = "ZK" Then
            Conectar_Con_Equipo()
        End If

        ' Dispatch uses the first two letters of TipoEqu. Only the "RE" test ignores case, and a
        ' type matching none returns "" as if it had succeeded.
        If Microsoft.VisualBasic.Left(Equipo(e).TipoEqu, 2) = "ZK" Then
            If Not Send_Habilitacion_Personas_ZK(p, Habi2Enviar) Then
                EquiosNoSend = EquiosNoSend & ";" & Equipo(e).Descripcion

            End If

        ElseIf Microsoft.VisualBasic.UCase(Microsoft.VisualBasic.Left(Equipo(e).TipoEqu, 2)) = "RE" Then  ' caso Regis
            If Not Send_Habilitacion_Personas_Regis(p, Habi2Enviar) Then
                EquiosNoSend = EquiosNoSend & ";" & Equipo(e).Descripcion

            End If

        ElseIf Microsoft.VisualBasic.Left(Equipo(e).TipoEqu, 2) = "LT" Then  ' caso LT8
            If Not Send_Habilitacion_Personas_LT8(p, Habi2Enviar) Then
                EquiosNoSend = EquiosNoSend & ";" & Equipo(e).Descripcion

            End If

        ElseIf Microsoft.VisualBasic.Left(Equipo(e).TipoEqu, 2) = "M3" Then  ' caso M330 u otro ZK
            If Not Send_Habilitacion_Personas_M33(p, Habi2Enviar, l) Then
                EquiosNoSend = EquiosNoSend & ";" & Equipo(e).Descripcion

            End If


        End If
        Return EquiosNoSend
    End Function

    ''' <summary>
    ''' For an active person, enables (Habi 1) or removes (otherwise) each nonzero card with command
    ''' "5" or "4". An inactive person returns True with nothing sent.
    ''' </summary>
    Private Function Send_Habilitacion_Personas_Regis(ByVal idPer As Integer, ByVal Habi As Integer)
        Dim Tarjeta As Integer
        Dim Mensaje As String
        Dim Timeout As Integer

        If (Persona(idPer).Status And 1) = 1 Then   ' si esta activo 
            For V = 1 To 2
                Tarjeta = Choose(V, Persona(idPer).Tarjeta1, Persona(idPer).Tarjeta2)
                If Tarjeta > 0 Then
                    Timeout = 0
                    Mensaje = ""
                    ' Habi is an Integer, so comparing it with "1" is a numeric comparison with 1.
                    If Habi = "1" Then
                        Mensaje = "5" & Microsoft.VisualBasic.Right(StrDup(6, "0") & Tarjeta, LenTar)
                    Else
                        Mensaje = "4" & Microsoft.VisualBasic.Right(StrDup(6, "0") & Tarjeta, LenTar)
                    End If
                    Respuesta_Recibida = ""

                    Comunica2.Send_Comando_ZENBETEC(Mensaje, 3)

                    While Respuesta_Recibida = "" And Not Respuesta_Recibida = "Timeout" And NAK_Recibido = False
                        Application.DoEvents()

                    End While
                    If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido = True Then
                        ' This uses the HabiXPerso form's label, not this module's lbOcupado.
                        HabiXPerso.lbOcupado.BackColor = Color.Red
                        Espera(0.2)
                        Conectado = False

                        ' agrego un equipo que no pudo enviar 13/8
                        HabiXPerso.DondeNoPudo = HabiXPerso.DondeNoPudo & vbCrLf & Equipo(IdEqu).Descripcion   'que equipo 

                        ' Before returning False, the device's description is appended on a new
                        ' line of HabiXPerso.DondeNoPudo; a failure on card 1 means card 2 is
                        ' never tried.
                        Return False
                    End If

                    ' Pauses 0.2 second after each acknowledged card before the next one.
                    Espera(0.2)
                End If

            Next

        End If

        Return True
    End Function

    ''' <summary>
    ''' Enables or removes each nonzero card of an active person on table Tabla2S, using "X+T" or
    ''' "X-T" with a 10-digit card. On failure it records the device in DondeNoPudo without coloring
    ''' any label.
    ''' </summary>
    Private Function Send_Habilitacion_Personas_LT8(ByVal idPer As Integer, ByVal Habi As Integer)
        Dim Tarjeta As Integer
        Dim Mensaje As String
        Dim Timeout As Integer
        ' dejo con un ciclo por si el dia de mañana quieren hacer algo con los dos lectores del LT8
        If (Persona(idPer).Status And 1) = 1 Then   ' si esta activo 
            For l = 1 To 2

                Tarjeta = Choose(l, Persona(idPer).Tarjeta1, Persona(idPer).Tarjeta2)
                If Tarjeta > 0 Then

                    Timeout = 0
                    Mensaje = ""

                    ' For example, table 2 and card 1234 give "X+T20000001234" to enable and
                    ' "X-T20000001234" to remove.
                    If Habi = "1" Then
                        Mensaje = "X+T" & Tabla2S & Microsoft.VisualBasic.Right(StrDup(10, "0") & Tarjeta, 10)
                    Else
                        Mensaje = "X-T" & Tabla2S & Microsoft.VisualBasic.Right(StrDup(10, "0") & Tarjeta, 10)
                    End If

                    Respuesta_Recibida = ""

                    Comunica2.Send_Comando_ZENBETEC(Mensaje, 3)

                    While Respuesta_Recibida = "" And Not Respuesta_Recibida = "Timeout" And NAK_Recibido = False
                        Application.DoEvents()

                    End While
                    If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido = True Then
                        Espera(0.2)
                        Conectado = False
                        HabiXPerso.DondeNoPudo = HabiXPerso.DondeNoPudo & vbCrLf & Equipo(IdEqu).Descripcion

                        Return False

                    End If
                    Espera(0.2)
                End If

            Next
        End If

        Return True

    End Function

    ''' <summary>
    ''' Per-person version of the M33 bulk sender that uses Lector, not Tabla2S. It builds the same
    ''' Seteos-driven text block, so the enable message matches the bulk layout.
    ''' </summary>
    Private Function Send_Habilitacion_Personas_M33(ByVal idPer As Integer, ByVal Habi As Integer, ByVal Lector As Integer)
        Dim Tarjeta As Integer
        Dim Mensaje As String
        Dim Timeout As Integer
        Dim LNyD As String
        Dim LDig As String


        If (Persona(idPer).Status And 1) = 1 Then   ' si esta activo 
            LNyD = ""
            LDig = ""
            If (Equipo(IdEqu).Seteos And 3) = 2 Then
                Dim Divis1 As String = Choose(DatoExten(0) + 1, Persona(idPer).Apellido & ", " & Persona(idPer).Nombre, Persona(idPer).Nombre & " " & Persona(idPer).Apellido, Persona(idPer).TNDocumento, Persona(idPer).Legajo, Persona(idPer).Divi1, Persona(idPer).Divi2, Persona(idPer).Divi3, Persona(idPer).Divi4, Persona(idPer).Divi5, Persona(idPer).Divi6, Persona(idPer).Divi7)
                Dim Divis2 As String = Choose(DatoExten(1) + 1, Persona(idPer).Apellido & ", " & Persona(idPer).Nombre, Persona(idPer).Nombre & " " & Persona(idPer).Apellido, Persona(idPer).TNDocumento, Persona(idPer).Legajo, Persona(idPer).Divi1, Persona(idPer).Divi2, Persona(idPer).Divi3, Persona(idPer).Divi4, Persona(idPer).Divi5, Persona(idPer).Divi6, Persona(idPer).Divi7)
                Dim Divis3 As String = Choose(DatoExten(2) + 1, Persona(idPer).Apellido & ", " & Persona(idPer).Nombre, Persona(idPer).Nombre & " " & Persona(idPer).Apellido, Persona(idPer).TNDocumento, Persona(idPer).Legajo, Persona(idPer).Divi1, Persona(idPer).Divi2, Persona(idPer).Divi3, Persona(idPer).Divi4, Persona(idPer).Divi5, Persona(idPer).Divi6, Persona(idPer).Divi7)
                LNyD = Microsoft.VisualBasic.Left(Divis2 & Space(12), 12) & Microsoft.VisualBasic.Left(Divis3 & Space(20), 20) & Microsoft.VisualBasic.Left(Divis1 & Space(32), 32)

            ElseIf (Equipo(IdEqu).Seteos And 3) = 1 Then
                If (Equipo(IdEqu).Seteos And 12) = 8 Then
                    LNyD = Microsoft.VisualBasic.Left(Persona(idPer).Legajo & Space(16), 16)
                ElseIf (Equipo(IdEqu).Seteos And 12) = 4 Then
                    LNyD = Microsoft.VisualBasic.Left(Persona(idPer).Apellido & " " & Persona(idPer).Nombre & Space(16), 16)
                End If
            ElseIf (Equipo(IdEqu).Seteos And 3) = 0 Then
                ' If bits 0-1 are 1 but bits 2-3 are neither 4 nor 8, LNyD stays empty from the
                ' reset above.
                LNyD = ""
            End If


            For l = 1 To 2

                Tarjeta = Choose(l, Persona(idPer).Tarjeta1, Persona(idPer).Tarjeta2)
                If Tarjeta > 0 Then
                    Timeout = 0
                    Mensaje = ""
                    If Habi = "1" Then
                        Mensaje = "X+T" & Lector & Microsoft.VisualBasic.Right(StrDup(10, "0") & Tarjeta, 10) & LNyD & LDig
                    Else
                        ' The removal message carries only the reader and the card, without the
                        ' text block.
                        Mensaje = "X-T" & Lector & Microsoft.VisualBasic.Right(StrDup(10, "0") & Tarjeta, 10)
                    End If

                    Respuesta_Recibida = ""

                    ' NroSerie is reassigned the raw Numero here, without the 5-digit padding that
                    ' Conectar_Con_Equipo applies.
                    NroSerie = Equipo(IdEqu).Numero

                    Comunica2.Send_Comando_ZENBETEC(Mensaje, 3)

                    While Respuesta_Recibida = "" And Not Respuesta_Recibida = "Timeout" And NAK_Recibido = False
                        Application.DoEvents()

                    End While
                    If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido = True Then
                        Espera(0.2)
                        Conectado = False

                        HabiXPerso.DondeNoPudo = HabiXPerso.DondeNoPudo & vbCrLf & Equipo(IdEqu).Descripcion

                        Return False

                    End If
                    Espera(0.2)
                End If

            Next

        End If
        Return True
    End Function

    ' El ZK guarda una sola lista: la persona queda mientras algún acceso del equipo la habilite.
    Private Function Habilitada_En_Equipo_ZK(ByVal idPer As Integer) As String
        ' Checks every HabiList row of the device at IdEqu, reading column idPer + 7 because flags
        ' start at column 8. For example, the row "00012 1" & "0100" with idPer = 2 yields "1".
        ' Positions past a row's end read "" and do not count.
        For h = 0 To HabiList.Items.Count - 1
            If Microsoft.VisualBasic.Left(HabiList.Items(h), 5) = Equipo(IdEqu).Numero And Microsoft.VisualBasic.Mid(HabiList.Items(h), idPer + 7, 1) = "1" Then Return "1"
        Next
        Return "0"
    End Function

    ''' <summary>
    ''' Uploads a file of at most one line, ending in 1 or, for a person off at every access of the
    ''' device, in 0 so the helper removes it. When the person is inactive or has no Tarjeta1, the
    ''' file is empty.
    ''' </summary>
    Private Function Send_Habilitacion_Personas_ZK(ByVal IdPH As Integer, ByVal Habi As Integer)
        Dim Timeout As Integer
        Dim tardes As String
        Dim tardeAv As String
        Dim HExtDig As String
        Dim Digitos As String
        Dim Extens As String
        Dim Cant As Integer
        Dim idPer As Integer

        ' Waits up to about 3 seconds for a reply file to exist before building the upload.
        Timeout = DateAndTime.Timer + 3
        Do While (Dir(FileRespZK) = "") And Timeout > DateAndTime.Timer
            Application.DoEvents()
        Loop

        idPer = IdPH
        tardes = 0
        tardeAv = ""
        Digitos = 0
        Cant = 0

        Dim Fnum As Integer
        Fnum = FreeFile()
        FileOpen(Fnum, DirApp & "HabiFileZK.txt", OpenMode.Output)

        If (Persona(idPer).Status And 1) = 1 Then
            If Persona(idPer).Tarjeta1 > 0 Then
                Cant = Cant + 1
                Digitos = Microsoft.VisualBasic.Right(Space(10) & Persona(idPer).Id, 10)
                tardeAv = Microsoft.VisualBasic.Left(Persona(idPer).Apellido & " " & Persona(idPer).Nombre & Space(8), 8)
                tardes = Microsoft.VisualBasic.Right("          " & Persona(idPer).Tarjeta1, 10)
                ' The last character comes from Habilitada_En_Equipo_ZK, so the device's other
                ' tables decide whether the person stays.
                PrintLine(Fnum, Digitos & tardeAv & tardes & Habilitada_En_Equipo_ZK(idPer))
            End If
        End If

        FileClose(Fnum)
        Enviar_Comando_ZK("PUTHAB", Equipo(IdEqu).Numero, Equipo(IdEqu).IPAddr, "HabiFileZK.txt", "", "", Equipo(IdEqu).Usuario, Equipo(IdEqu).Password)
        ' Cant is at most 1 here, so the wait is 3 or 3.1 seconds, rounded by the Integer
        ' variable.
        Timeout = DateAndTime.Timer + (Cant * 0.1) + 3

        While (Dir(FileRespZK) = "") And Timeout > DateAndTime.Timer
            Application.DoEvents()

        End While
        Kill(DirApp & "HabiFileZK.txt")

        ' The failure paths color this module's lbOcupado, which therefore must be set, and they
        ' also record the device in HabiXPerso.DondeNoPudo.
        If (Dir(FileRespZK) = "") Then
            lbOcupado.BackColor = Color.Red
            Espera(0.2)
            HabiXPerso.DondeNoPudo = HabiXPerso.DondeNoPudo & vbCrLf & Equipo(IdEqu).Descripcion

            Return False
        Else
            Dim Fnum1 As Integer
            Fnum1 = FreeFile()
            Fnum1 = FreeFile()
            FileOpen(Fnum1, FileRespZK, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            If LineInput(Fnum1) = "BAD" Then
                FileClose(Fnum1)
                lbOcupado.BackColor = Color.Red
                Espera(0.2)
                HabiXPerso.DondeNoPudo = HabiXPerso.DondeNoPudo & vbCrLf & Equipo(IdEqu).Descripcion

                Return False
            Else
                lbOcupado.BackColor = Color.Lime
                Espera(0.2)
                FileClose(Fnum1)
                Return True
            End If

        End If


    End Function

    ''' <summary>
    ''' Sets up the socket for the device at IdEqu, but not for ZK. It returns False when TipoEqu
    ''' starts with none of ZK, RE (any case), LT or M3, and True otherwise.
    ''' </summary>
    Public Function Habilitar_Una_Tarjeta(ByVal Lec As Integer, ByVal Tar As Integer, ByVal ToF As Boolean)

        PararComunicaciones = False
        ' For non-ZK types, the branch below calls Conectar_Con_Equipo a second time with the same
        ' settings.
        If Not Microsoft.VisualBasic.Left(Equipo(IdEqu).TipoEqu, 2) = "ZK" Then
            Conectar_Con_Equipo()
        End If

        If Microsoft.VisualBasic.Left(Equipo(IdEqu).TipoEqu, 2) = "ZK" Then

        ElseIf Microsoft.VisualBasic.UCase(Microsoft.VisualBasic.Left(Equipo(IdEqu).TipoEqu, 2)) = "RE" Then  ' caso Regis
            Conectar_Con_Equipo()
        ElseIf Microsoft.VisualBasic.Left(Equipo(IdEqu).TipoEqu, 2) = "LT" Then  ' caso LT8
            Conectar_Con_Equipo()
        ElseIf Microsoft.VisualBasic.Left(Equipo(IdEqu).TipoEqu, 2) = "M3" Then  ' caso M330 u otro ZK
            Conectar_Con_Equipo()
        Else
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Clears person IdPer's flag in every HabiList row, across all devices and tables, and then
    ''' saves the lists.
    ''' </summary>
    Public Sub Eliminar_De_Listas_De_Habilitados(ByVal IdPer)

        For i = 0 To HabiList.Items.Count - 1
            ' The Mid statement overwrites the single character at column IdPer + 7 with "0" and
            ' leaves the row's length unchanged.
            Mid(HabiList.Items(i), IdPer + 7, 1) = "0"
        Next
        ' The save runs only after all rows are updated, so the stored lists get the whole change
        ' at once.
        Salvar_Habilitaciones()

    End Sub

End Module
