''' <summary>
''' Runs a countdown and then, for each checked grid row, talks to the terminal it names: connect,
''' read the stored punch count, download the punches, erase them on the device, save them and set
''' its clock. Rows that fail stay checked and later passes retry them, and each pass stops early
''' once the global PararComunicaciones is set. The helpers share globals (IdEqu, the
''' Respuesta_Recibida/Fichada_Recibida replies, OPEC) and this form's fields QtyAcum, Cual and
''' ChangesCodes, so the order Obtener_Cambios_De_Codigos_De_Fichadas, Inicializar_Equipo,
''' Bajar_Fichadas, Resguardar_Fichadas must hold. FichTemp is the buffer between the code that
''' gathers punches and Resguardar_Fichadas/Transformar_A_Archivo_De_Salida, which write daily
''' accumulator files and the configured output layouts. Every wait polls with Application.DoEvents,
''' so button clicks and timer ticks run in the middle of a pass.
''' </summary>
Public Class Comunicador
    ''' <summary>
    ''' Grid row index of the terminal being processed. Comenzar_Comunicaciones sets it, and
    ''' Comunicar_Y_Bajar_Fichadas uses it to write the Acumuladas cell and to read and clear
    ''' PonerFyH.
    ''' </summary>
    Dim Cual As Integer = 0
    ''' <summary>
    ''' Seconds left on the countdown. TimerComu, at a 1000 ms interval, subtracts one per tick and
    ''' starts the pass at 0. Load sets 30, chkTodos sets 10, and Comenzar sets 0 so the pass starts
    ''' on the next tick.
    ''' </summary>
    Public Comienzo As Integer = 30
    ''' <summary>
    ''' Passes left before the form closes itself. With 3, a first failed pass leaves 2, a second
    ''' leaves 1, and a third reaches 0 and closes the form, so three passes in all.
    ''' </summary>
    Public Reintentos As Integer = 3
    ''' <summary>
    ''' Record count reported by the current terminal. Inicializar_Equipo sets it and Bajar_Fichadas
    ''' loops until that many records arrive; for ZK it is replaced by the number of lines actually
    ''' transferred.
    ''' </summary>
    Dim QtyAcum As Integer = 0
    Dim FichFilTmp As Integer = 0
    ''' <summary>
    ''' True while the form loads and while Preparar_Comunicacion_Automatica resets CBDesde, so the
    ''' SelectedIndexChanged handlers neither save settings nor rebuild the schedule from half-set
    ''' controls.
    ''' </summary>
    Dim Cargando As Boolean = True
    ''' <summary>
    ''' Lowest and highest yyMMdd day, as numbers, among the records of the last Resguardar_Fichadas
    ''' call. They bound the day files Eliminar_Fichadas_Repetidas visits.
    ''' </summary>
    Dim PrimerDia As Integer
    Dim UltimoDia As Integer
    ''' <summary>
    ''' Output file of the layout being written in Transformar_A_Archivo_De_Salida; it is also the
    ''' attachment sent by mail.
    ''' </summary>
    Dim RegFileMFEnUso As String = ""
    ''' <summary>
    ''' Comma-delimited code-replacement list for the current terminal, rebuilt per row and read by
    ''' Resguardar_Fichadas.
    ''' </summary>
    Dim ChangesCodes As String = ""

    Private Sub Comunicador_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim r As Integer
        Dim c As Integer
        Dim FR As Integer
        Dim NREG As Integer

        ' Global flag cleared again by both close handlers and by Cerrar.
        FormComunicadorActivo = True

        ' The main form's Timer2 stays off while this form is open; FormClosing and FormClosed
        ' turn it back on.
        CyvaNex.Timer2.Enabled = False

        ' Asigno la lista de equipos a comunicar
        For r = 1 To MaxEquipos
            ' Only terminals with a Numero get a row. The last cell stores the array index r,
            ' which Comenzar_Comunicaciones reads back through the IdControl column into IdEqu;
            ' for example, Equipo(4) gives a row whose IdControl is "4".
            If Equipo(r).Numero = "" Then Continue For
            ' Cell order is ColActivar, Descripcion, Numero, Acumuladas (empty until counted),
            ' PonerFyH, IdControl.
            Grid1.Rows.Add(False, Equipo(r).Descripcion, Equipo(r).Numero, "", False, CStr(r))
        Next r

        ' Item order matters. Index 0 is manual. Preparar_Comunicacion_Automatica lets indexes 1
        ' to 6, from 24 hours down to hourly, choose a start time, and from index 7 on the start
        ' time is forced to 00:00.
        CBComuProg.Items.Add("Nunca (manual)")
        CBComuProg.Items.Add("Cada 24 horas")
        CBComuProg.Items.Add("Cada 12 horas")
        CBComuProg.Items.Add("Cada 8 horas")
        CBComuProg.Items.Add("Cada 4 horas")
        CBComuProg.Items.Add("Cada 2 horas")
        CBComuProg.Items.Add("Cada hora")
        CBComuProg.Items.Add("Cada 30 minutos")
        CBComuProg.Items.Add("Cada 15 minutos")
        CBComuProg.Items.Add("Cada 10 minutos")
        CBComuProg.Items.Add("Cada 5 minutos")
        CBComuProg.Items.Add("Cada 2 minutos")

        ' En CBDesde:
        CBDesde.Items.Clear()
        ' 96 entries, one every 15 minutes of the day. For NREG = 75, Int(75/60) = 1 and 75 Mod 60
        ' = 15, giving "01:15".
        For NREG = 0 To (1440 - 1) Step 15
            CBDesde.Items.Add(Strings.Right("00" & Int(NREG / 60), 2) & ":" & Strings.Right("00" & NREG Mod 60, 2))
        Next NREG

        ' Asigno CadaCuantoComunico
        CBComuProg.Text = Strings.Left(CadaCuantoComunico, InStr(CadaCuantoComunico, ";") - 1)
        ' CadaCuantoComunico holds "label;HH:MM". For "Cada 4 horas;06:30", the text before ";"
        ' selects the item, FR = 6 from the two characters after ";", and NREG, reused here, = 30
        ' from the two after the colon.
        FR = Val(Mid(CadaCuantoComunico, InStr(CadaCuantoComunico, ";") + 1, 2))
        NREG = Val(Mid(CadaCuantoComunico, InStr(CadaCuantoComunico, ";") + 4, 2))
        ' A stored "00:00" is shown as is; any other time is rebuilt zero-padded from the two
        ' numbers.
        If Mid(CadaCuantoComunico, InStr(CadaCuantoComunico, ";") + 1, 5) = "00:00" Then
            CBDesde.Text = "00:00"
        Else
            CBDesde.Text = Strings.Right("00" & CStr(FR), 2) & ":" & Strings.Right("00" & CStr(NREG), 2)
        End If
        ' A start time can only be picked for a schedule other than manual. Cargando is still
        ' True, so neither combo handler reacts to these assignments.
        CBDesde.Enabled = CBComuProg.SelectedIndex > 0

        ' With ActualizarSiempreHora set, every row starts with PonerFyH checked, so each
        ' successful contact also sets that terminal's clock.
        If ActualizarSiempreHora Then
            For c = 0 To Grid1.Rows.Count - 1
                Grid1.Item("PonerFyH", c).Value = True
            Next c
        End If

        ' With at least one terminal the 30-second countdown starts by itself at one tick per
        ' second; an empty grid leaves the timer off and hides the countdown label.
        If Grid1.Rows.Count > 0 Then
            Comienzo = 30
            TimerComu.Enabled = False
            TimerComu.Interval = 1000
            TimerComu.Enabled = True

        Else
            TimerComu.Enabled = False

        End If
        lbTimer.Visible = TimerComu.Enabled

        ' Starting is allowed with either permission or with PermitirBajadas. Comenzar_Click
        ' checks again and accepts only the two permissions.
        Comenzar.Enabled = OpePermitida(False, 42) Or OpePermitida(False, 43) Or PermitirBajadas
        ' Without the first permission but with the second, or with NoBorrarFichadas set, erasing
        ' on the terminal is forced off and the user cannot change it.
        If (Not OpePermitida(False, 42) And OpePermitida(False, 43)) Or NoBorrarFichadas Then
            chkNoBorrarF.Checked = True
            chkNoBorrarF.Enabled = False
        Else
            chkNoBorrarF.Enabled = True
        End If
        btFromFichExtr.Visible = False
        ' From here on, combo changes come from the user and are saved.
        Cargando = False
    End Sub

    Private Sub Comunicador_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' PararComunicaciones makes each wait loop that polls it return, so a pass running under
        ' DoEvents stops when the form closes.
        PararComunicaciones = True
        Comunicando = False
        FormComunicadorActivo = False
        TimerComu.Enabled = False
        TimerWait.Enabled = False
        CyvaNex.Timer2.Enabled = True

    End Sub

    Private Sub Comunicador_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The same resets as FormClosing; applying them a second time leaves the same state.
        PararComunicaciones = True
        Comunicando = False
        FormComunicadorActivo = False
        TimerComu.Enabled = False
        TimerWait.Enabled = False
        CyvaNex.Timer2.Enabled = True

    End Sub

    Private Sub Grid1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid1.CellContentClick
        ' Column 0 is colActivar. Changing a selection stops the countdown and clears that row's
        ' count. A click on the header (row -1) changes nothing.
        If e.ColumnIndex = 0 And e.RowIndex >= 0 Then
            TimerComu.Enabled = False
            Grid1.Item("Acumuladas", e.RowIndex).Value = ""
        End If
    End Sub

    ''' <summary>
    ''' The button text is the state: "Parar" stops a running pass, and "Comenzar" or "Reintentar"
    ''' starts one. The click is handled inside the DoEvents calls of a running pass.
    ''' </summary>
    Private Sub Comenzar_Click(sender As System.Object, e As System.EventArgs) Handles Comenzar.Click
        Dim h As Integer
        Dim l As New System.Drawing.Color

        ' Both permissions missing blocks starting and stopping alike.
        If Not OpePermitida(False, 42) And Not OpePermitida(False, 43) Then
            MsgBox("No tiene autorización para comunicarse con los equipos")
            Exit Sub
        End If
        PararComunicaciones = False

        ' Arranca las TERMINALES
        If Comenzar.Text = "Parar" Then
            ' Setting PararComunicaciones makes the wait loops of the running pass return, and
            ' Comenzar_Comunicaciones then leaves through ParoComu.
            Comienzo = 0
            TimerComu.Enabled = False
            PararComunicaciones = True
            lbOcupado.BackColor = SystemColors.Control
            lbOcupado.Text = ""
            Comenzar.Text = "Comenzar"
        ElseIf Comenzar.Text = "Comenzar" Or Comenzar.Text = "Reintentar" Then
            Comenzar.Text = "Parar"
            PararComunicaciones = False
            lbTimer.Text = ""
            ' Appends an empty line to the day's MC<yyMMdd>.txt file under DirMon before the pass
            ' starts.
            h = FreeFile()
            FileOpen(h, (DirMon) & "MC" & Format(Now, "yyMMdd") & ".txt", OpenMode.Append)
            PrintLine(h, "")
            FileClose(h)
            ' With Comienzo at 0, the first tick, one second later, starts the pass.
            Comienzo = 0
            TimerComu.Enabled = False
            TimerComu.Interval = 1000
            TimerComu.Enabled = True
        End If
    End Sub

    Private Sub TimerComu_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerComu.Tick
        Dim Campo As Integer
        Dim Renglon As Integer
        Dim Hay As Boolean

        ' Floors the countdown at zero.
        If Comienzo > 0 Then Comienzo -= 1

        lbTimer.Text = "Comienzo en " & CStr(Comienzo) & " segundos"
        ' Reports RUNNING once a second while counting down.
        Call Estoy_Vivo("RUNNING")
        Hay = False
        If Comienzo <= 0 Then
            ' The timer stops before the pass because the pass calls DoEvents; a live timer would
            ' fire Tick and start a second pass inside the first.
            TimerComu.Enabled = False
            ' A pass that starts by itself clears an earlier stop, as Comenzar does.
            PararComunicaciones = False
            ' An automatic start also needs this reset after an earlier stop, or every row would
            ' be skipped.
            Cursor = Cursors.WaitCursor
            Me.Refresh()
            ' Verifica si selecciono algún equipo
            For Renglon = 0 To Grid1.Rows.Count - 1
                ' Looks for at least one checked row.
                If Grid1.Item("ColActivar", Renglon).Value Then
                    Hay = True
                    Exit For
                End If
            Next Renglon
            ' No seleccionó ningún equipo. Los selecciona todos
            If Not Hay Then
                ' With nothing checked, an automatic start communicates with every terminal.
                For Renglon = 0 To Grid1.Rows.Count - 1
                    Grid1.Item("ColActivar", Renglon).Value = True
                Next Renglon
            End If
            ' Runs the whole pass synchronously, including any retry passes, before the cursor is
            ' restored.
            Comenzar_Comunicaciones()

            Comenzar.Enabled = True
            Cursor = Cursors.Default
            Me.Refresh()

        End If
    End Sub

    Private Sub Comenzar_Comunicaciones()
        '   Región Comenzar a comunicar
        Dim R As Integer
        Dim C As Integer
        Dim p As Integer
        Dim l As New System.Drawing.Color

        Do
            ' In automatic mode with UsuarioActual equal to 9, each checked row also gets its
            ' clock set on this pass.
            If Comunicacion_Automatica And UsuarioActual = 9 Then
                CyvaNex.SBComuProg.Text = "Comunicación automática en ejecución"
                CyvaNex.StatusStrip1.Refresh()
                For R = 0 To Grid1.Rows.Count - 1
                    If Grid1.Item("ColActivar", R).Value Then
                        Grid1.Item("PonerFyH", R).Value = True
                    End If
                Next R
            Else
                CyvaNex.SBComuProg.Text = ""
            End If

            ' Para cada equipo ...
            For R = 0 To Grid1.Rows.Count - 1
                ' Once a stop is requested, the remaining rows are skipped, but the loop still
                ' runs to the end resetting the busy label.
                If Not PararComunicaciones Then
                    Call Estoy_Vivo("RUNNING")
                    If Grid1.Item("ColActivar", R).Value Then
                        ' Toma el renglón como activo
                        Grid1.CurrentCell = Grid1.Rows(R).Cells(0)
                        ' Moving the current cell highlights the terminal in progress; DoEvents
                        ' repaints before the blocking work.
                        System.Windows.Forms.Application.DoEvents()

                        ' Carga el Id del Equipo
                        IdEqu = Val(Grid1.Item("IdControl", R).Value)
                        ' IdEqu is global and Resguardar_Fichadas and
                        ' Transformar_A_Archivo_De_Salida overwrite it per record, so each row
                        ' sets it again from IdControl.
                        Cual = R

                        ' Tabla de códigos para cambiar los eventos por otro
                        Call Obtener_Cambios_De_Codigos_De_Fichadas()

                        ' Comunicarse con Equipo y bajar fichadas
                        If Comunicar_Y_Bajar_Fichadas() Then
                            ' Unchecking a finished row means a retry pass revisits only the rows
                            ' that failed.
                            Grid1.Item("ColActivar", R).Value = False

                        ElseIf PararComunicaciones Then
                            ' A failure caused by a stop ends the pass at once, without retry or
                            ' restart.
                            Loguear_ZENBETECWin("No terminó la comunicación con los equipos")
                            Comenzar.Text = "Comenzar"
                            lbTimer.Text = "Oprima 'Comenzar' para iniciar comunicaciones"
                            GoTo ParoComu
                        End If
                        ' A half-second lime flash between terminals.
                        lbOcupado.BackColor = Color.Lime
                        Call Espera(0.5)
                    End If
                    lbOcupado.BackColor = SystemColors.Control
                    lbOcupado.Text = ""
                End If
            Next R

ParoComu:
            ' Stop path: leaves the method without touching Reintentos, without restarting, and
            ' without the final button reset.
            If PararComunicaciones Then
                Call Estoy_Vivo("RUNNING")
                lbOcupado.BackColor = SystemColors.Control
                lbOcupado.Text = ""
                Comunicando = False
                Exit Sub
            End If

            Comunicando = False
            ' Selection goes back to the first row and the progress bar to zero.
            Grid1.CurrentCell = Grid1.Rows(0).Cells(0)
            Barra1.Value = 0

            If Comunicacion_Automatica Then
                ' In automatic mode the application restarts after each pass instead of retrying;
                ' End then ends the current process.
                Application.Restart()
                Me.Close()
                End

            Else
                ' After a manual pass the button reads "Reintentar" when any row is still checked,
                ' that is, when some terminal failed.
                Comenzar.Text = "Comenzar"
                lbTimer.Text = "Seleccione equipos a comunicar"
                For R = 0 To Grid1.Rows.Count - 1
                    If Grid1.Item("ColActivar", R).Value Then
                        Comenzar.Text = "Reintentar"
                        Exit For
                    End If
                Next R

                ' Each failed pass uses up one retry, and the pass that brings Reintentos to 0
                ' closes the form. When nothing failed or no retries are left, the loop ends.
                If Reintentos > 0 And Comenzar.Text = "Reintentar" Then
                    Reintentos -= 1
                    If Reintentos = 0 Then
                        FormComunicadorActivo = False
                        Me.Close()
                        Exit Do
                    Else
                        Loguear_ZENBETECWin("Reintento comunicar con equipos")
                        Call Estoy_Vivo("RUNNING")
                    End If

                Else
                    Exit Do

                End If
            End If
        Loop
        Comenzar.Text = "Comenzar"
    End Sub

    Private Sub Obtener_Cambios_De_Codigos_De_Fichadas()
        Dim C As Integer

        ' Collects this terminal's entries whose Codigo differs from Reemplazo, each as the code
        ' followed by its replacement and a comma, for example ",0712," for 07 read as 12.
        ChangesCodes = ","

        ' Busca los reemplazos
        For C = 1 To 16384
            ' Unlike Resguardar_Fichadas, this scans all 16384 entries and does not stop at the
            ' first empty Serie.
            If CodeFich(C).Serie = Equipo(IdEqu).Numero Then
                If CodeFich(C).Codigo <> CodeFich(C).Reemplazo Then
                    ' Entries whose code equals its replacement are left out, so
                    ' Resguardar_Fichadas keeps the reader code for them. Codes are read as two
                    ' characters, because the replacement is taken from three characters after the
                    ' comma.
                    ChangesCodes += CodeFich(C).Codigo & CodeFich(C).Reemplazo & ","
                End If
            End If
        Next C
    End Sub

    Private Function Comunicar_Y_Bajar_Fichadas() As Object
        ' Cleared first so a failed terminal does not leave the previous terminal's count behind.
        QtyAcum = 0
        If PararComunicaciones Then
            Return False
        End If
        ' Keeps the countdown from restarting while this terminal is handled.
        TimerComu.Enabled = False

        ' Conectar con equipo
        If Conectar_Con_Equipo() Then
            ' Termina de grabar las impresiones
            Espera(0.5)

            ' Inicializar equipo
            QtyAcum = Inicializar_Equipo()
            ' -1 means Inicializar_Equipo gave up. A stop makes it return 0, which passes this
            ' test and is caught by the PararComunicaciones check below.
            If QtyAcum < 0 Then
                Loguear_ZENBETECWin("No se comunica con equipo " & Equipo(IdEqu).Descripcion)
                Return False
            End If
            ' Progress runs from 0 to the record count.
            Barra1.Maximum = QtyAcum
            If PararComunicaciones Then
                Return False
            End If
            Grid1.Item("Acumuladas", Cual).Value = CStr(QtyAcum)
            ' A ZK terminal reports no per-record progress, so the bar is shown full as soon as
            ' the count is known.
            If Strings.Left(Equipo(IdEqu).TipoEqu, 2) = "ZK" Then
                ' Para modelo de ZK es la única forma que hay de saber donde está parado
                Barra1.Value = QtyAcum
                System.Windows.Forms.Application.DoEvents()
            End If

            ' With no records stored, only the clock can be set.
            If QtyAcum > 0 Then
                '  Bajar fichadas obtiene un archivo con las fichadas capturadas
                If Not chkNoBajarF.Checked Then
                    ' Bajar_Fichadas already writes the records to the day's FC file, so they are
                    ' kept on disk even if a later step fails.
                    If Bajar_Fichadas() Then
                        ' Espera que el equipo se reinicie 
                        Espera(1)

                        ' Borrar fichadas que se han bajado
                        If Not chkNoBorrarF.Checked Then
                            ' ZK terminals skip Borrar_Fichadas; the command Bajar_Fichadas sends
                            ' to them already depends on chkNoBorrarF.
                            If Strings.Left(Equipo(IdEqu).TipoEqu, 2) = "ZK" Then
                                Resguardar_Fichadas()
                                Espera(1)

                            ElseIf Borrar_Fichadas() Then
                                '   Resguardar fichadas capturadas en RAM y genera comunicaciones para Admin
                                Resguardar_Fichadas()
                                ' Records reach the accumulators only after the terminal answers
                                ' the erase command. If the erase fails, the method returns False
                                ' without saving them.
                                Espera(1)

                            Else
                                Loguear_ZENBETECWin("No puede borrar registros del equipo " & Equipo(IdEqu).Descripcion)
                                Barra1.Value = 0
                                Return False
                            End If

                        Else
                            ' Keep-records mode saves the punches without erasing them from the
                            ' terminal.
                            Resguardar_Fichadas()

                        End If

                        ' Puesta en hora
                        If Grid1.Item("PonerFyH", Cual).Value Then
                            ' The clock is set only after a successful download. Clearing PonerFyH
                            ' afterwards keeps a retry from setting it again.
                            If Poner_En_Hora() Then
                                ' Espera que ponga en hora el equipo 
                                Espera(1)

                            Else
                                Loguear_ZENBETECWin("No puede poner en hora al equipo " & Equipo(IdEqu).Descripcion)
                                Barra1.Value = 0
                                Return False
                            End If
                            Grid1.Item("PonerFyH", Cual).Value = False
                        End If
                    Else
                        Loguear_ZENBETECWin("No logra bajar registros del equipo " & Equipo(IdEqu).Descripcion)
                        Barra1.Value = 0
                        Return False
                    End If
                Else
                    ' Downloading is switched off by chkNoBajarF, but the clock can still be set.
                    If Grid1.Item("PonerFyH", Cual).Value Then
                        If Poner_En_Hora() Then
                            ' Espera que ponga en hora el equipo 
                            Espera(1)
                        Else
                            Loguear_ZENBETECWin("No puede poner en hora al equipo " & Equipo(IdEqu).Descripcion)
                            Barra1.Value = 0
                            Return False
                        End If
                        Grid1.Item("PonerFyH", Cual).Value = False
                    End If
                End If
            Else
                ' Zero records stored; only the clock, if asked.
                If Grid1.Item("PonerFyH", Cual).Value Then
                    If Poner_En_Hora() Then
                        ' Espera que ponga en hora el equipo 
                        Espera(1)

                    Else
                        Loguear_ZENBETECWin("No puede poner en hora al equipo " & Equipo(IdEqu).Descripcion)
                        Barra1.Value = 0
                        Return False
                    End If
                    Grid1.Item("PonerFyH", Cual).Value = False
                End If
            End If
            Loguear_ZENBETECWin("Comunicado con equipo " & Equipo(IdEqu).Descripcion)
        Else
            Loguear_ZENBETECWin("No se comunica con equipo " & Equipo(IdEqu).Descripcion)
            Barra1.Value = 0
            Return False

        End If

        ' Stamps the last successful contact and saves the terminal table; Comenzar_Comunicaciones
        ' then unchecks the row.
        Equipo(IdEqu).LastComu = Format(Now, "yyyMMddHHmmss")
        Call Salvar_Equipos()
        Barra1.Value = 0

        ' Todo ok, bajó las fichadas capturadas
        Return True
    End Function

    Private Function Conectar_Con_Equipo() As Object
        ' Inicia el protoclo de comunicación con los equipos
        lbTimer.Text = "Conectando con equipo"
        ' Serial zero-padded to 5 characters, for example "123" becomes "00123".
        NroSerie = Strings.Right("00000" & Equipo(IdEqu).Numero, 5)
        AddressIP = Equipo(IdEqu).IPAddr
        PuertoIP = Equipo(IdEqu).IPPort

        Try
            ' ZK terminals need no socket here; every Enviar_Comando_ZK call is given the address
            ' and credentials itself.
            If Strings.Left(Equipo(IdEqu).TipoEqu, 2) = "ZK" Then
                Return True

            Else
                Call Estoy_Vivo("RUNNING")
                ' Closes any earlier socket and points it at the terminal over UDP. Nothing is
                ' sent yet, so True only means these settings were accepted; any exception returns
                ' False.
                Comunica2.WSock.Close()
                Comunica2.WSock.Protocol = MSWinsockLib.ProtocolConstants.sckUDPProtocol
                Comunica2.WSock.RemoteHost = AddressIP
                Comunica2.WSock.RemotePort = PuertoIP
                Return True

            End If

        Catch ex As Exception
            Return False

        End Try
    End Function

    Private Function Inicializar_Equipo() As Object
        ' Inicia el protoclo de comunicación con los equipos
        Dim IntentoFallido As Integer
        ' Deadline for the ZK reply file, in DateAndTime.Timer seconds since midnight.
        Dim BuscarHasta As Integer
        Dim ANError As Integer

        lbTimer.Text = "Inicializando equipo"
        lbOcupado.BackColor = Color.Yellow

        IntentoFallido = 0
        ' Result is the record count, -1 when the terminal does not answer or reports BAD, and 0
        ' when a stop is requested while waiting.
        If Strings.Left(Equipo(IdEqu).TipoEqu, 2) = "ZK" Then
            Enviar_Comando_ZK("COUNTF", Equipo(IdEqu).Numero, Equipo(IdEqu).IPAddr, "", "", "", Equipo(IdEqu).Usuario, Equipo(IdEqu).Password)
            ' Waits up to 10 seconds for the reply file to appear, polling for a stop.
            BuscarHasta = DateAndTime.Timer + 10
            ' Espera respuesta de ZK
            While Dir(FileRespZK) = "" And BuscarHasta > DateAndTime.Timer
                If PararComunicaciones Then
                    Return 0
                End If
                System.Windows.Forms.Application.DoEvents()
            End While

            ' No reply file after the wait counts as a failure.
            If Dir(FileRespZK) = "" Then
                MsgBox("No se pudo contar las fichadas acumuladas")
                Return -1

            End If
            ANError = FreeFile()
            ANError = FreeFile()
            FileOpen(ANError, FileRespZK, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            ' A first line of "BAD" means the count failed.
            If LineInput(ANError) = "BAD" Then
                FileClose(ANError)
                MsgBox("No se pudo contar las fichadas acumuladas")
                Return -1
            End If

            ' After the status line, the second line is read and dropped, and the third is kept as
            ' the count.
            QtyAcum = Val(LineInput(ANError))
            QtyAcum = Val(LineInput(ANError))
            FileClose(ANError)

            Return QtyAcum

        Else

            ' Non-ZK handshake: send "A" and acknowledge the reply, then send "B" and acknowledge
            ' it; the last five characters of the B reply are the count.
            While True
                OPEC = "RA"
                RegistroA = ""

                ' Watch dog detecta si entra y no lee uno de los registros
                TimerWait.Enabled = False
                ' Three-second watchdog. TimerWait_Tick only disables the timer, and the wait
                ' below treats a disabled timer as no answer.
                TimerWait.Interval = 3000
                TimerWait.Enabled = True

                lbOcupado.BackColor = Color.Yellow
                Comunica2.Send_Comando_ZENBETEC("A", 2)
                ' Waits for a reply, a NAK or the watchdog, returning 0 if a stop is requested
                ' meanwhile.
                While Respuesta_Recibida = "" And Respuesta_Recibida <> "Timeout" And Not NAK_Recibido And TimerWait.Enabled
                    If PararComunicaciones Then
                        Return 0
                    End If
                    System.Windows.Forms.Application.DoEvents()
                End While

                ' A bad checksum, a timeout, a NAK or the watchdog counts as a failed try. Tries 1
                ' to 4 resend "A", and the fifth returns -1.
                If Respuesta_Recibida = "BADXOR" Or
                   Respuesta_Recibida = "Timeout" Or
                   NAK_Recibido Or Not TimerWait.Enabled Then
                    lbOcupado.BackColor = Color.Red
                    Conectado = False
                    IntentoFallido += 1
                    lbOcupado.Text = IntentoFallido
                    If IntentoFallido < 5 Then
                        Continue While
                    End If
                    lbOcupado.Text = ""
                    Return -1
                End If
                IntentoFallido = 0
                RegistroA = Respuesta_Recibida
                ' Acknowledges record A before asking for B.
                Comunica2.Send_Comando_ZENBETEC(Chr(6), 2)

                lbOcupado.BackColor = Color.Green
                IntentoFallido = 0
                ' Continue While inside this loop restarts only this inner loop, so a failed B
                ' resends "B" without repeating "A". IntentoFallido was reset, so B gets its own
                ' five tries.
                While True
                    OPEC = "RB"
                    RegistroB = ""
                    TimerWait.Enabled = False
                    TimerWait.Interval = 3000
                    TimerWait.Enabled = True

                    lbOcupado.BackColor = Color.Yellow
                    Comunica2.Send_Comando_ZENBETEC("B", 3)

                    While Respuesta_Recibida = "" And Respuesta_Recibida <> "Timeout" And Not NAK_Recibido And TimerWait.Enabled
                        If PararComunicaciones Then
                            Return 0
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    End While

                    If Respuesta_Recibida = "BADXOR" Or
                       Respuesta_Recibida = "Timeout" Or
                       NAK_Recibido Or Not TimerWait.Enabled Then
                        lbOcupado.BackColor = Color.Red
                        Conectado = False
                        IntentoFallido += 1
                        lbOcupado.Text = IntentoFallido
                        If IntentoFallido < 5 Then
                            Continue While
                        End If
                        lbOcupado.Text = ""
                        Return -1
                    End If

                    IntentoFallido = 0
                    RegistroB = Respuesta_Recibida
                    Comunica2.Send_Comando_ZENBETEC(Chr(6), 3)

                    lbOcupado.BackColor = Color.Lime
                    OPEC = ""
                    ' Assigning to the function name sets the return value. For a RegistroB ending
                    ' "00123" the count is 123; the two Exit While statements then leave both
                    ' loops.
                    Inicializar_Equipo = Val(Strings.Right(RegistroB, 5))
                    Exit While
                End While
                Exit While
            End While
        End If

    End Function

    Private Function Bajar_Fichadas() As Object
        Dim CantRegistros As Integer
        Dim FichFile As Integer
        Dim FichLeida As Integer
        Dim Fich As Integer
        Dim FilRespZK As Integer
        Dim BuscarHasta As Integer

        ' Baja las fichadas del equipo
        If PararComunicaciones Then
            Return False
        End If
        lbTimer.Text = "Bajando registros"

        ' Count read by Inicializar_Equipo; the non-ZK loop below stops after this many records.
        CantRegistros = QtyAcum
        ' FichTemp holds only this terminal's records from here on, until Resguardar_Fichadas
        ' consumes them.
        FichTemp.Items.Clear()
        Fich = 0
        lbOcupado.BackColor = Color.Yellow
        FichLeida = 0

        Call Estoy_Vivo("RUNNING")

        If Strings.Left(Equipo(IdEqu).TipoEqu, 2) <> "ZK" Then
            Barra1.Minimum = 0
            Barra1.Maximum = QtyAcum
            Barra1.Value = 0
            ' OPEC stays "LF" while more records are expected and is cleared after the last one.
            OPEC = "LF"
            lbOcupado.BackColor = Color.Yellow
            Call Espera(1)

            ' Command "0" starts the transfer; each record must then be acknowledged before the
            ' next arrives.
            Comunica2.Send_Comando_ZENBETEC("0", 3)
            ' Runs until QtyAcum records have been read. Only a stop, or five consecutive errors,
            ' ends it early.
            While FichLeida < QtyAcum

                If PararComunicaciones Then
                    Return False
                End If

                ' No watchdog in this wait: only a reply or a stop ends it.
                While (Fichada_Recibida = "" Or NAK_Recibido)
                    If PararComunicaciones Then
                        Return False
                    End If
                    System.Windows.Forms.Application.DoEvents()
                End While

                If Fichada_Recibida = "Timeout" Or
                   Fichada_Recibida = "BADXOR" Then
                    Beep()
                    lbOcupado.BackColor = Color.Red
                    Conectado = False
                    ' Fich counts consecutive errors and is reset by each good record. Errors 1 to
                    ' 4 are handled below, and the fifth closes Aguarde and returns False.
                    Fich = Fich + 1
                    If Fich < 5 Then
                        If Fichada_Recibida = "BADXOR" Then
                            Fichada_Recibida = ""
                            Espera(0.2)

                            ' Pide reenvío
                            Comunica2.Send_Comando_ZENBETEC(Chr(21), 2)

                        Else
                            OPEC = "LF"

                            ' Este código es para casos de BADXOR repetidos. Son fichadas que no leyeron bien el CRC, 
                            ' un delay mayor no solucionó el problema. La solución para que siga bajando los datos
                            ' es informar OK al equipo.
                            Fichada_Recibida = ""
                            '' Espera 8 segundos no pudedo solucinar el faltante del último carácter de la última fichada 
                            '' bajada por lo cual se degradó el delay a 2 segunos
                            '' El timeout es de 8 segundos
                            Espera(2)
                            ' Chr(6) is the ASCII ACK, telling the terminal to go on.
                            Comunica2.Send_Comando_ZENBETEC(Chr(6), 2)
                        End If

                    Else
                        Aguarde.Close()
                        Conectado = False
                        Return False

                    End If

                ElseIf Fichada_Recibida <> "" Then
                    ' Tomar las Fichadas y concatenar en la Bandeja de Fichadas Recibidas.
                    Fich = 0
                    ' FichLeida drives both the loop bound and the progress bar.
                    FichLeida += 1
                    Barra1.Value = FichLeida
                    ' Every downloaded record gets the terminal's serial appended, zero-padded to 5
                    ' characters, and later code treats the last 5 characters as that serial
                    ' (Resguardar_Fichadas, Transformar_A_Archivo_De_Salida). A record therefore
                    ' reads: chars 1-2 reader code, 3-4 month, 5-6 day, 7-8 hour, 9-10 minute, then
                    ' the card, then the serial.
                    FichTemp.Items.Add(Fichada_Recibida & Strings.Right("00000" & Equipo(IdEqu).Numero, 5))
                    Fichada_Recibida = ""
                    ' After the last record OPEC is cleared before it is acknowledged.
                    If FichLeida = QtyAcum Then
                        OPEC = ""
                    Else
                        OPEC = "LF"
                    End If
                    System.Windows.Forms.Application.DoEvents()
                    lbOcupado.BackColor = Color.Yellow
                    ' Short pause, then the acknowledgement that asks for the next record.
                    Espera(0.05)
                    Comunica2.Send_Comando_ZENBETEC(Chr(6), 2)

                End If
                ' Heartbeat every 50 records; it also fires on error rounds while FichLeida is
                ' still 0.
                If FichLeida Mod 50 = 0 Then
                    Call Estoy_Vivo("RUNNING")
                End If

            End While

            OPEC = ""
            lbOcupado.BackColor = Color.Lime
            Call Estoy_Vivo("RUNNING")
            ' Appends each record plus "00" to the day's FC<yyMMdd>.TXT under DirFCr.
            ' RecuperarRF_Click and the fichextr.txt reader strip those two characters again.
            If FichTemp.Items.Count > 0 Then
                FichFile = FreeFile()
                FileOpen(FichFile, DirFCr & "FC" & Format(Now, "yyMMdd") & ".TXT", OpenMode.Append)

                For FichLeida = 0 To (FichTemp.Items.Count - 1)
                    PrintLine(FichFile, FichTemp.Items(FichLeida) & "00")
                Next FichLeida
                FileClose(FichFile)
            End If

            Return True

        Else
            ' Para los ZK
            Barra1.Minimum = 0
            Barra1.Value = 0
            ' Sends GETFIN when records must be kept and GETFIC otherwise, asking for the punches
            ' in FichadasZK.txt, then waits up to 10 seconds for the reply file.
            Enviar_Comando_ZK(IIf(chkNoBorrarF.Checked, "GETFIN", "GETFIC"), Equipo(IdEqu).Numero, Equipo(IdEqu).IPAddr, "FichadasZK.txt", "", "", Equipo(IdEqu).Usuario, Equipo(IdEqu).Password)
            BuscarHasta = DateAndTime.Timer + 10
            ' Espera respuesta de ZK
            While Dir(FileRespZK) = "" And BuscarHasta > DateAndTime.Timer
                If PararComunicaciones Then
                    Return False
                End If
                System.Windows.Forms.Application.DoEvents()
            End While

            If Dir(FileRespZK) = "" Then
                MsgBox("No se pudieron capturar las fichadas")
                Return False

            End If
            FilRespZK = FreeFile()
            FilRespZK = FreeFile()
            FileOpen(FilRespZK, FileRespZK, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            ' A first line of "BAD" means the download failed.
            If LineInput(FilRespZK) = "BAD" Then
                FileClose(FilRespZK)
                MsgBox("No se pudieron capturar las fichadas")
                Return False
            End If
            FileClose(FilRespZK)
            ' The count becomes the number of lines actually transferred, and the bar is shown
            ' full.
            QtyAcum = Trasferir_Fichadas_ZK_A_FichTemp()
            Barra1.Maximum = QtyAcum
            Barra1.Value = QtyAcum
            Return True

        End If
    End Function

    Private Function Trasferir_Fichadas_ZK_A_FichTemp() As Object
        Dim Cont As Integer
        Dim Renglon As String
        Dim FilFichZK As Integer
        Dim Tarjeta As String

        Cont = 0
        ' No file means nothing is added and 0 is returned.
        If Dir(DirApp & "FichadasZK.txt") <> "" Then
            FilFichZK = FreeFile()
            FilFichZK = FreeFile()
            FileOpen(FilFichZK, DirApp & "FichadasZK.txt", OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Renglon = ""
            Tarjeta = ""
            While Not EOF(FilFichZK)
                Renglon = LineInput(FilFichZK)
                Cont += 1
                ' Characters from position 11 on are a number used as an index into Persona, and
                ' the record gets that person's Tarjeta1.
                Tarjeta = Persona(Val(Mid(Renglon, 11))).Tarjeta1
                ' Builds the same layout as non-ZK records: the first 10 characters, the card
                ' left-padded with zeros to LenTar, then the 5-digit serial. With LenTar 8, a line
                ' "0103150830" & "42" whose Persona(42).Tarjeta1 is "1234" becomes "0103150830" &
                ' "00001234" & the serial.
                FichTemp.Items.Add(Strings.Left(Renglon, 10) & Strings.Right(StrDup(LenTar, "0") & Tarjeta, LenTar) & Strings.Right("00000" & Equipo(IdEqu).Numero, 5))
            End While
            FileClose(FilFichZK)
            ' The file is deleted after reading so a later call cannot add the same punches again.
            Kill(DirApp & "FichadasZK.txt")
        End If

        Return Cont

    End Function

    Private Sub Resguardar_Fichadas()
        Dim FichOriginal As String
        Dim FichAcumMes As String
        Dim DiaAbierto As String
        Dim CodLectora As String
        Dim CodConvertido As String
        Dim TarRaw, Tarjeta As String
        Dim FichFile, X As Integer
        Dim Autorizacion As String
        Dim Cargo As String
        Dim FichAux As String
        Dim FicMes As Integer
        Dim C As Integer
        Dim Y As Integer
        Dim Fich As Integer

        FichOriginal = ""
        FichAcumMes = ""
        DiaAbierto = ""
        CodLectora = ""
        CodConvertido = ""
        TarRaw = ""
        Tarjeta = ""
        FichFile = 0
        X = 0
        Autorizacion = ""
        Cargo = ""
        FichAux = ""

        ' Reset per call; every record then widens the range with its own yyMMdd day.
        PrimerDia = 991332
        UltimoDia = 0
        For Fich = 0 To FichTemp.Items.Count - 1
            FichOriginal = FichTemp.Items(Fich)

            ' Previene si en el acumulador mensual llegó un vencido (de un mes mayor del que está procesando)
            FicMes = Year(Now)
            ' Records have no year. A month later than the current one is taken as last year's, so
            ' in month 01 a record of month 12 gets the current year minus one.
            If Val(Mid(FichOriginal, 3, 2)) > Month(Now) Then
                FicMes = Year(Now) - 1
            End If

            ' Four-digit year plus the record's MMddhhmm, 12 characters; Mid(FichAcumMes, 3, 6) is
            ' its yyMMdd day.
            FichAcumMes = CStr(FicMes) _
                            & Mid(FichOriginal, 3, 2) _
                            & Mid(FichOriginal, 5, 2) _
                            & Mid(FichOriginal, 7, 2) _
                            & Mid(FichOriginal, 9, 2)

            ' PrimerDia and UltimoDia end as the lowest and highest day touched.
            If Val(Mid(FichAcumMes, 3, 6)) < PrimerDia Then
                PrimerDia = Val(Mid(FichAcumMes, 3, 6))
            End If

            If Val(Mid(FichAcumMes, 3, 6)) > UltimoDia Then
                UltimoDia = Val(Mid(FichAcumMes, 3, 6))
            End If

            ' Card digits start at character 11. The result of Quien_Tiene_Esta_Tarjeta is written
            ' to the line and, for COMEDOR terminals, used as an index into Persona.
            TarRaw = Mid(FichOriginal, 11, LenTar)
            Tarjeta = Quien_Tiene_Esta_Tarjeta(TarRaw)

            CodLectora = Strings.Left(FichOriginal, 2)

            ' Finds "," plus the two-character code; the replacement runs from three characters
            ' after that comma up to the next comma. For ",0712," and code "07": X = 1, the next
            ' comma is at 6, so Mid(ChangesCodes, 4, 6 - 1 - 3) gives "12". With no match the code
            ' is kept.
            X = InStr(ChangesCodes, "," & CodLectora, CompareMethod.Binary)
            If X > 0 Then
                CodConvertido = Mid(ChangesCodes, X + 3, InStr(X + 1, ChangesCodes, ",", CompareMethod.Binary) - X - 3)
            Else
                CodConvertido = CodLectora
            End If

            ' One accumulator file is open at a time, and records of a different day switch to
            ' ACU<yyMMdd>.txt under DirAcu, opened for append. Records from several days therefore
            ' land in several files.
            If Mid(FichAcumMes, 3, 6) <> DiaAbierto Then
                If DiaAbierto <> "" Then FileClose(FichFile)
                FichFile = FreeFile()
                FileOpen(FichFile, DirAcu & ACU & Mid(FichAcumMes, 3, 6) & ".txt", OpenMode.Append)
                DiaAbierto = Mid(FichAcumMes, 3, 6)
            End If

            FichAux = ""
            Autorizacion = ""
            ' FichTemp can hold records from several terminals (RecuperarRF_Click), so IdEqu is
            ' found again from each record's last five characters. With no match it stays 0 and
            ' the record is not written.
            IdEqu = 0
            ' Set IdEqu of actual computer o equipment 
            For X = 1 To MaxIdEqu
                If Strings.Right("00000" & Equipo(X).Numero, 5) = Strings.Right(FichOriginal, 5) Then
                    IdEqu = X
                    Exit For
                End If
            Next X

            ' Looks up the original reader code, not the replaced one, and stops at the first
            ' empty Serie.
            For C = 1 To 16384
                If CodeFich(C).Serie = "" Then
                    Exit For
                ElseIf CodeFich(C).Serie = Equipo(IdEqu).Numero And
                       CodeFich(C).Codigo = CodLectora Then
                    Autorizacion = CodeFich(C).Acceso
                    FichAux = CodeFich(C).Propiedades
                    Exit For
                End If
            Next C

            If IdEqu > 0 Then
                ' COMEDOR terminals also get a charge: the price of the menu item whose code is
                ' the converted code, at the price level of the person's division category.
                If Equipo(IdEqu).UsoEqu = "COMEDOR" Then
                    Cargo = "0,00"
                    For Y = 1 To MaxDivis
                        If PreCate(Y).IdCate = DatoDivis(Persona(CInt(Tarjeta)).Divi1).IdD Then
                            For X = 1 To 99
                                If DatoMenu(X).Codigo = CodConvertido Then
                                    ' Choose picks Precio1 to Precio4 by the category's Precio, so
                                    ' level 2 gives DatoMenu(X).Precio2. With no matching category
                                    ' or item the charge stays "0,00".
                                    Cargo = Choose(PreCate(Y).Precio, DatoMenu(X).Precio1, DatoMenu(X).Precio2, DatoMenu(X).Precio3, DatoMenu(X).Precio4)
                                    Exit For
                                End If
                            Next X
                            Exit For
                        End If
                    Next Y
                    ' Fields: date key; serial; reader code; converted code; raw card; card owner;
                    ' access; charge; empty; properties; and two empty fields.
                    PrintLine(FichFile, FichAcumMes & ";" _
                              & Equipo(IdEqu).Numero & ";" _
                              & CodLectora & ";" _
                              & CodConvertido & ";" _
                              & TarRaw & ";" _
                              & Tarjeta & ";" _
                              & Autorizacion & ";" _
                              & Cargo & ";;" _
                              & FichAux & ";;")
                Else
                    ' Same line with an empty charge; a write error is caught and that record is
                    ' skipped.
                    Try
                        PrintLine(FichFile, FichAcumMes & ";" _
                                  & Equipo(IdEqu).Numero & ";" _
                                  & CodLectora & ";" _
                                  & CodConvertido & ";" _
                                  & TarRaw & ";" _
                                  & Tarjeta & ";" _
                                  & Autorizacion & ";;;" _
                                  & FichAux & ";;")
                    Catch ex As Exception
                    End Try

                End If
            End If
        Next Fich
        ' Closes the last day's file.
        FileClose(FichFile)

        ' Duplicate removal and output generation run only over the days just written, and only
        ' when configured.
        If EliminarRepetidas Then
            Eliminar_Fichadas_Repetidas()
        End If

        If GenFichComuni Then
            Transformar_A_Archivo_De_Salida()
        End If

    End Sub

    Private Sub Eliminar_Fichadas_Repetidas()
        Dim X As Integer

        X = PrimerDia
        ' Walks yyMMdd numbers from PrimerDia to UltimoDia; Dir skips the days that have no file.
        Do While X <= UltimoDia
            ' PARA ELIMINAR LAS REPETIDAS MÁS EFICIENTEMENTE SE HACE EN DISCO 19/11/20023
            If Dir(DirAcu & ACU & Strings.Right("00" & CStr(X), 6) & ".TXT") <> "" Then
                ' Left-padding to six digits keeps a year below 10 from losing its leading zero.
                Call Limpiar_File(DirAcu & ACU & Strings.Right("00" & CStr(X), 6) & ".TXT")
            End If
            X += 1
            ' Day 32 jumps to day 01 of the next month (yy0132 + 69 = yy0201), and month 13 jumps
            ' to January of the next year (yy1301 + 8800 = the next year's 0101). Days 29 to 31
            ' are still tried in every month.
            If X Mod 100 > 31 Then
                X += 69
                If X Mod 10000 > 1231 Then
                    X += 8800
                End If
            End If
        Loop
    End Sub

    Private Sub Transformar_A_Archivo_De_Salida()
        Dim CodLectora As String
        Dim Fecha, Tarjeta, FichaNum As String
        Dim X As Integer
        Dim Autorizacion As String
        Dim UserPass As String
        Dim A As String
        Dim LargoA, LargoC, LargoD, LargoE, LargoL, LargoN, LargoR, LargoT, LargoY As Integer
        Dim PosA, PosC, PosD, PosE, PosL, PosN, PosR, PosT, PosY As Integer
        Dim Registro As String
        Dim Destino As String
        Dim FicMes As Integer
        Dim Fich As String
        Dim PrevFich As String
        Dim n As Integer
        Dim Proc As Integer
        Dim FilFichR As Integer
        Dim FilSAX As Integer
        Dim FilCom As Integer
        Dim C As Integer
        Dim ExtrLeidas As Boolean

        ' Up to ten output layouts; a layout runs only when both its format and its output file
        ' are set.
        For n = 0 To 9
            If FormatoRegFile(n) <> "" And RegFileMF(n) <> "" Then
                RegFileMFEnUso = RegFileMF(n)
                Registro = FormatoRegFile(n)
                Destino = CorreoRegFile(n)
                UserPass = EmisorRegFile(n)
                ' Trasforma el archivo con las Fichadas consolidadas al archivo de salida

                ' The extracted punches join the list once, for every layout.
                If Not ExtrLeidas And Dir(DirFic & "fichextr.txt") <> "" Then
                    FilFichR = FreeFile()
                    FileOpen(FilFichR, DirFic & "fichextr.txt", OpenMode.Input)
                    While Not EOF(FilFichR)
                        ' Extracted lines end with the serial and "00", as the FC files do.
                        Fich = LineInput(FilFichR)
                        FichTemp.Items.Add(Strings.Left(Fich, Len(Fich) - 2))
                    End While
                    FileClose(FilFichR)
                    ExtrLeidas = True
                End If

                ' Identifica posición de los campos en el formato del archivo de salida
                LargoT = 3
                ' Each field is a run of one letter in the format, matched without regard to case.
                ' The loop tries longer runs until one is missing and keeps the longest run with
                ' its position. For "TTTTTT dd/MM/YYYY", T gives length 6 at position 1 and Y
                ' gives length 4.
                PosT = 0
                ' T is the card, from 3 to 10 digits. If there is no run of three T's, the
                ' position stays 0 and the card is not written.
                For X = 3 To 10
                    If InStr(UCase(Registro), StrDup(X, "T")) > 0 Then
                        LargoT = X
                        PosT = InStr(UCase(Registro), StrDup(X, "T"))
                    Else
                        Exit For
                    End If
                Next X

                LargoD = 0
                PosD = 0
                ' Runs from 5 to 20 D's hold the document number, so the two-letter "dd" day mark
                ' is not taken as one.
                For X = 5 To 20
                    If InStr(UCase(Registro), StrDup(X, "D")) > 0 Then
                        LargoD = X
                        PosD = InStr(UCase(Registro), StrDup(X, "D"))
                    Else
                        Exit For
                    End If
                Next X

                LargoY = 0
                PosY = 0
                For X = 1 To 4
                    If InStr(UCase(Registro), StrDup(X, "Y")) > 0 Then
                        LargoY = X
                        PosY = InStr(UCase(Registro), StrDup(X, "Y"))
                    Else
                        Exit For
                    End If
                Next X

                LargoR = 0
                PosR = 0
                For X = 1 To 10
                    If InStr(UCase(Registro), StrDup(X, "R")) > 0 Then
                        LargoR = X
                        PosR = InStr(UCase(Registro), StrDup(X, "R"))
                    Else
                        Exit For
                    End If
                Next X

                LargoE = 0
                PosE = 0
                For X = 1 To 10
                    If InStr(UCase(Registro), StrDup(X, "E")) > 0 Then
                        LargoE = X
                        PosE = InStr(UCase(Registro), StrDup(X, "E"))
                    Else
                        Exit For
                    End If
                Next X

                LargoL = 0
                PosL = 0
                For X = 1 To 12
                    If InStr(UCase(Registro), StrDup(X, "L")) > 0 Then
                        LargoL = X
                        PosL = InStr(UCase(Registro), StrDup(X, "L"))
                    Else
                        Exit For
                    End If
                Next X

                LargoA = 0
                PosA = 0
                For X = 1 To 10
                    If InStr(UCase(Registro), StrDup(X, "A")) > 0 Then
                        LargoA = X
                        PosA = InStr(UCase(Registro), StrDup(X, "A"))
                    Else
                        Exit For
                    End If
                Next X

                LargoN = 0
                PosN = 0
                For X = 1 To 50
                    If InStr(UCase(Registro), StrDup(X, "N")) > 0 Then
                        LargoN = X
                        PosN = InStr(UCase(Registro), StrDup(X, "N"))
                    Else
                        Exit For
                    End If
                Next X

                LargoC = 0
                PosC = 0
                For X = 1 To 10
                    If InStr(UCase(Registro), StrDup(X, "C")) > 0 Then
                        LargoC = X
                        PosC = InStr(UCase(Registro), StrDup(X, "C"))
                    Else
                        Exit For
                    End If
                Next X

                ' Output is appended; an error anywhere in this block only logs a message, and the
                ' next layout is still tried.
                Try
                    FilSAX = FreeFile()
                    FileOpen(FilSAX, RegFileMFEnUso, OpenMode.Append)

                    Autorizacion = ""
                    FichaNum = ""
                    A = ""
                    CodLectora = ""
                    Fecha = ""
                    Tarjeta = ""
                    FicMes = 0
                    Fich = ""
                    PrevFich = ""
                    ' FichTemp here holds the records just saved plus, when present, the lines of
                    ' fichextr.txt.
                    For Proc = 0 To FichTemp.Items.Count - 1
                        Fich = FichTemp.Items(Proc)
                        If Fich <> PrevFich Then
                            ' Registro is reset from the format for each record, because Mid and
                            ' Replace below change it in place.
                            Registro = FormatoRegFile(n)
                            ' The last five characters are the serial, and the rest of the record
                            ' is used below.
                            IdEqu = Get_Id_Del_Equipo_Desde_Serie(Strings.Right(Fich, 5))
                            FichaNum = Strings.Left(Fich, Fich.Length - 5)
                            Tarjeta = Quien_Tiene_Esta_Tarjeta(Mid(FichaNum, 11))

                            ' Verifica que el usuario este autorizado a leer ese código
                            A = Mid(FichaNum, 1, 2)
                            ' A record is written only if an entry for this terminal and reader
                            ' code has an access value, and the code is then replaced by that
                            ' entry's Reemplazo.
                            CodLectora = A
                            Autorizacion = ""
                            For C = 1 To 16384
                                If CodeFich(C).Codigo = A And CodeFich(C).Serie = Equipo(IdEqu).Numero Then
                                    Autorizacion = CodeFich(C).Acceso
                                    CodLectora = CodeFich(C).Reemplazo
                                    Exit For
                                End If
                            Next C
                            If Autorizacion <> "" Then
                                ' An empty access list admits everything; otherwise the list must
                                ' contain the value wrapped in "^", as "^3^" inside "^1^3^".
                                If AccesosRegFile(n) = "" Or InStr(AccesosRegFile(n), "^" & Autorizacion & "^") > 0 Then

                                    If LargoT > 0 And PosT > 0 Then
                                        ' Keeps the rightmost LargoT digits, zero-padded: with
                                        ' LargoT 6, card "00001234" becomes "001234".
                                        Mid(Registro, PosT, LargoT) = Strings.Right("0000000000" & Mid(FichaNum, 11), LargoT)
                                    End If

                                    ' Same year inference as Resguardar_Fichadas.
                                    If Val(Mid(FichaNum, 3, 2)) > Month(Now) Then
                                        FicMes = Year(Now) - 1
                                    Else
                                        FicMes = Year(Now)
                                    End If

                                    Fecha = CStr(FicMes) _
                                             & Mid(FichaNum, 3, 2) _
                                             & Mid(FichaNum, 5, 2) _
                                             & Mid(FichaNum, 7, 2) _
                                             & Mid(FichaNum, 9, 2)

                                    If LargoY > 0 Then
                                        ' Y takes the last LargoY digits of the year, so "YY"
                                        ' writes two digits.
                                        Mid(Registro, PosY, LargoY) = Strings.Right(Strings.Left(Fecha, 4), LargoY)
                                    End If
                                    ' Replace compares case-sensitively here, so "MM" is the month
                                    ' while "mm" is the minute, and "dd" and "hh" must be
                                    ' lowercase.
                                    Registro = Replace(Registro, "MM", Mid(Fecha, 5, 2))
                                    Registro = Replace(Registro, "dd", Mid(Fecha, 7, 2))
                                    Registro = Replace(Registro, "hh", Mid(Fecha, 9, 2))
                                    Registro = Replace(Registro, "mm", Mid(Fecha, 11, 2))
                                    Registro = Replace(Registro, StrDup(LargoC, "C"), CodLectora)

                                    If LargoA > 0 And PosA > 0 Then
                                        ' A is the two-digit IdEqu followed by the access value,
                                        ' padded or cut to LargoA: IdEqu 4 and access "3" with
                                        ' four A's give "043 ".
                                        Registro = Replace(Registro, StrDup(LargoA, "A"), Strings.Left(Strings.Right("00" & IdEqu, 2) & Autorizacion & Space(LargoA), LargoA))
                                    End If

                                    If LargoE > 0 Then
                                        ' E is the terminal's Numero, left-aligned and
                                        ' space-padded.
                                        Mid(Registro, PosE, LargoE) = Strings.Left(Equipo(IdEqu).Numero & Space(LargoE), LargoE)
                                    End If

                                    If LargoR > 0 Then
                                        ' R is left-aligned while the run of R's is still in
                                        ' Registro; otherwise it is written right-aligned at the
                                        ' same position.
                                        If InStr(Registro, StrDup(LargoR, "R")) > 0 Then
                                            Mid(Registro, PosR, LargoR) = Strings.Left(Equipo(IdEqu).Codigo & Space(LargoR), LargoR)
                                        Else
                                            Mid(Registro, PosR, LargoR) = Strings.Right(Space(LargoR) & Equipo(IdEqu).Codigo, LargoR)
                                        End If
                                    End If

                                    ' With a card owner found, L, N and D get that person's
                                    ' Legajo, "Apellido, Nombre" and TNDocumento, each cut or
                                    ' padded to its run; without one they are blanked.
                                    If Tarjeta > 0 Then
                                        If LargoL > 0 Then
                                            Mid(Registro, PosL, LargoL) = Strings.Left(Persona(Tarjeta).Legajo & Space(LargoL), LargoL)
                                        End If
                                        If LargoN > 0 Then
                                            Mid(Registro, PosN, LargoN) = Strings.Left(Persona(Tarjeta).Apellido & ", " & Persona(Tarjeta).Nombre & Space(LargoN), LargoN)
                                        End If
                                        If LargoD > 0 Then
                                            Mid(Registro, PosD, LargoD) = Strings.Left(Persona(Tarjeta).TNDocumento & Space(LargoD), LargoD)
                                        End If

                                    Else

                                        If LargoL > 0 Then
                                            Mid(Registro, PosL, LargoL) = Space(LargoL)
                                        End If

                                        If LargoN > 0 Then
                                            Mid(Registro, PosN, LargoN) = Space(LargoN)
                                        End If

                                        If LargoD > 0 Then
                                            Mid(Registro, PosD, LargoD) = Space(LargoD)
                                        End If

                                    End If
                                    PrintLine(FilSAX, Registro)

                                End If
                            End If
                        End If
                    Next Proc
                    FileClose(FilSAX)
                    ' When the layout has recipients, the finished file is mailed, and each
                    ' attempt is logged with its time in EnviosDeCorreos.log.
                    If CorreoRegFile(n) <> "" Then
                        FilCom = FreeFile()
                        FileOpen(FilCom, DirApp & "EnviosDeCorreos.log", OpenMode.Append)
                        If Enviar_Archivo("Envío de registros", Destino, "", "", EmisorRegFile(n), RegFileMFEnUso) Then
                            PrintLine(FilCom, Format(Now, "yyyy-MM-dd HH:mm:ss") & vbCrLf _
                                          & "  Correo enviado con éxito por " & EmisorRegFile(n) & vbCrLf _
                                          & "  Al mail: " & CorreoRegFile(n) & vbCrLf _
                                          & "  Incluyendo archivo: " & CorreoRegFile(n))
                        Else
                            PrintLine(FilCom, Format(Now, "yyyy-MM-dd HH:mm:ss") & vbCrLf _
                                          & "  No se logró enviar el correo de " & EmisorRegFile(n) & vbCrLf _
                                          & "  Al mail: " & CorreoRegFile(n) & vbCrLf _
                                          & "  Incluyendo archivo: " & CorreoRegFile(n))
                        End If
                        FileClose(FilCom)
                    End If
                Catch ex As Exception
                    ' One message covers any error in writing or mailing this layout.
                    Loguear_ZENBETECWin("No pudo grabar el archivo de registros")
                End Try
            End If
        Next n
    End Sub

    Private Sub Limpiar_File(ByVal AcuFile As String)
        Dim Fil As Integer
        Dim Str As String
        Dim I As Integer

        ' Loads the whole file, then keeps a line only if it differs from the line kept before it,
        ' so only adjacent duplicates go: A, A, B, A becomes A, B, A.
        ListF1.Items.Clear()
        ListF2.Items.Clear()
        Fil = FreeFile()
        FileOpen(Fil, AcuFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Str = ""
        While Not EOF(Fil)
            ListF1.Items.Add(LineInput(Fil))
        End While
        Str = ""
        For I = 0 To ListF1.Items.Count - 1
            If ListF1.Items(I) <> Str Then
                ListF2.Items.Add(ListF1.Items(I))
                Str = ListF1.Items(I)
            End If
        Next I
        FileClose(Fil)
        ' The file is deleted and written again from the kept lines with the same handle.
        Kill(AcuFile)

        FileOpen(Fil, AcuFile, OpenMode.Output)
        For I = 0 To ListF2.Items.Count - 1
            PrintLine(Fil, ListF2.Items(I))
        Next I
        FileClose(Fil)
    End Sub


    Private Function Borrar_Fichadas() As Object
        ' Borrar las fichadas que se han bajado
        Dim IntentoFallido As Integer
        If PararComunicaciones Then
            Return False
        End If

        lbTimer.Text = "Borrando registros bajados"

        lbOcupado.BackColor = Color.Yellow
        IntentoFallido = 0
        ' Sends "2" and waits for any reply or NAK; this wait has no watchdog and no stop check.
        While True
            lbOcupado.BackColor = Color.Yellow
            Espera(0.05)
            Comunica2.Send_Comando_ZENBETEC("2", 10)
            While Respuesta_Recibida = "" And Respuesta_Recibida <> "Timeout" And Not NAK_Recibido
                System.Windows.Forms.Application.DoEvents()
            End While

            ' Every attempt counts. A failed attempt sends NAK and then "2" again, and the fifth
            ' failure returns False.
            IntentoFallido += 1
            If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido Then
                If IntentoFallido < 5 Then
                    lbOcupado.BackColor = Color.Red
                    Comunica2.Send_Comando_ZENBETEC(Chr(21), 3)

                Else
                    Return False
                End If
            Else
                Exit While


            End If
        End While

        lbOcupado.BackColor = Color.Lime
        IntentoFallido = 0
        Return True

    End Function

    Private Function Poner_En_Hora() As Object
        ' Puesta en hora
        Dim IntentoFallido As Integer
        IntentoFallido = 0

        lbTimer.Text = "Puesta en hora"
        ' ZK: sends PUTFYH and returns True without waiting for an answer.
        If Strings.Left(Equipo(IdEqu).TipoEqu, 2) = "ZK" Then
            Enviar_Comando_ZK("PUTFYH", Equipo(IdEqu).Numero, Equipo(IdEqu).IPAddr, "", "", "", Equipo(IdEqu).Usuario, Equipo(IdEqu).Password)
        Else

            While True
                lbOcupado.BackColor = Color.Yellow
                ' Weekday with Monday as 1 and Sunday as 7, taken from the local time.
                Dim DiaHoraMuertos As String = Weekday(Now, vbMonday)
                Dim fh As Date = Now
                ' Terminal time is shifted by the terminal's HusoHorario hours, and the weekday
                ' digit replaces the space between date and time: on a Monday at 08:30:00 the
                ' command is "1" & yyMMdd & "1" & "083000".
                Dim SetHora2 As String = Replace(Format(fh.AddHours(Equipo(IdEqu).HusoHorario), "yyMMdd HHmmss"), " ", DiaHoraMuertos)
                Comunica2.Send_Comando_ZENBETEC("1" & SetHora2, 2)

                While Respuesta_Recibida = "" And Respuesta_Recibida <> "Timeout" And Not NAK_Recibido
                    System.Windows.Forms.Application.DoEvents()
                End While

                ' Falló la comunicación intenta nuevamente
                IntentoFallido += 1
                ' Same rule as Borrar_Fichadas: up to five attempts, each failure followed by a
                ' NAK.
                If Respuesta_Recibida = "" Or Respuesta_Recibida = "Timeout" Or NAK_Recibido Then
                    If IntentoFallido < 5 Then
                        lbOcupado.BackColor = Color.Red
                        Comunica2.Send_Comando_ZENBETEC(Chr(21), 3)
                    Else
                        Return False
                    End If
                Else
                    Exit While
                End If
            End While

            lbOcupado.BackColor = Color.Lime
            IntentoFallido = 0
        End If

        Return True
    End Function

    Private Sub chkTodos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTodos.CheckedChanged
        Dim X As Integer

        ' Checks or unchecks every row. Checking starts a 10-second countdown, and unchecking
        ' stops the timer.
        For X = 0 To Grid1.Rows.Count - 1
            Grid1.Item("ColActivar", X).Value = chkTodos.Checked
        Next X

        Comienzo = 10
        TimerComu.Enabled = chkTodos.Checked
        lbTimer.Text = IIf(chkTodos.Checked, "Comienzo en 10 segundos", "")

    End Sub

    Private Sub Cerrar_Click(sender As System.Object, e As System.EventArgs) Handles Cerrar.Click
        ' Close already runs both close handlers, which clear the flag too.
        Me.Close()
        FormComunicadorActivo = False
    End Sub


    '************************************************************
    '*** Rutinas para manejo de la comunicación automáticas
    '************************************************************
    Private Sub CBDesde_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBDesde.SelectedIndexChanged
        ' Ignores changes made during loading or by Preparar_Comunicacion_Automatica itself;
        ' otherwise it rebuilds the schedule and saves it.
        If Cargando Then Exit Sub
        TimerComu.Enabled = False
        Call Preparar_Comunicacion_Automatica()
        Call Salvar_ZENBETECWinINI()
    End Sub

    Private Sub CBComuProg_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBComuProg.SelectedIndexChanged
        If Cargando Then Exit Sub
        TimerComu.Enabled = False
        ' Other choices rebuild CadaCuantoComunico and the next time, as a new start time does.
        If CBComuProg.SelectedIndex = 0 Then
            ' Manual is stored as "Nunca (manual);00:00", the form Load parses back.
            Comunicacion_Automatica = False
            ComuProgStatus = False
            CyvaNex.SBComuProg.Text = ""
            CadaCuantoComunico = "Nunca (manual);00:00"
        Else
            Call Preparar_Comunicacion_Automatica()
        End If
        Call Salvar_ZENBETECWinINI()
    End Sub

    Private Sub Preparar_Comunicacion_Automatica()
        ' Index 0 (manual) only clears the status text.
        If CBComuProg.SelectedIndex > 0 Then
            If CBComuProg.SelectedIndex > 0 And CBComuProg.SelectedIndex <= 6 Then
                CBDesde.Enabled = True
            Else
                ' From "Cada 30 minutos" on, the start time is fixed at 00:00. CBDesde is reset
                ' under Cargando so its own handler does not run again.
                CBDesde.Enabled = False
                Cargando = True
                CBDesde.SelectedIndex = 0
                Cargando = False
            End If
            ' Stored as "label;HH:MM", for example "Cada 4 horas;06:30", or "Cada 30
            ' minutos;00:00" for the short intervals.
            CadaCuantoComunico = CBComuProg.Text & ";" & IIf(CBDesde.Enabled, CBDesde.Text, "00:00")

            Preparar_Proxima_Comunicacion()

        Else
            CyvaNex.SBComuProg.Text = ""
        End If
    End Sub

    Private Sub TimerWait_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerWait.Tick
        ' Only disabling matters: the wait loops in Inicializar_Equipo read a disabled TimerWait
        ' as no answer.
        TimerWait.Enabled = False
    End Sub

    Private Sub btFromFichExtr_Click(sender As Object, e As EventArgs) Handles btFromFichExtr.Click
        ' Shows the recovery panel and blocks the button until it is closed.
        GBRecuFich.Visible = True
        GBRecuFich.BringToFront()
        btFromFichExtr.Enabled = False
    End Sub

    Private Sub CancelarRF_Click(sender As Object, e As EventArgs) Handles CancelarRF.Click
        GBRecuFich.Visible = False
        btFromFichExtr.Enabled = True
    End Sub

    Private Sub RecuperarRF_Click(sender As Object, e As EventArgs) Handles RecuperarRF.Click
        Dim Desde As Double
        Dim FilFICs As Integer
        Dim Renglon As String
        Dim Hasta As Double
        Dim DiaProc As Double
        Dim DiaMin As Double
        Dim DiaMax As Double
        Dim Momento As Double

        ' Rebuilds FichTemp from the FC files written by Bajar_Fichadas and saves what falls in
        ' the chosen span again.
        FichTemp.Items.Clear()
        FilFICs = FreeFile()
        ' Bounds as yyMMddHHmm numbers, compared with each record's moment below.
        Desde = Val(Format(DesdeRF.Value, "yyMMddHHmm"))
        Hasta = Val(Format(HastaRF.Value, "yyMMddHHmm"))
        ' Searches DeltaBus extra days on each side, since a punch can sit in the file of a day
        ' other than its own.
        DiaMin = Val(Format(DesdeRF.Value.AddDays(-Val(DeltaBus.Text)), "yyMMdd"))
        DiaMax = Val(Format(HastaRF.Value.AddDays(Val(DeltaBus.Text)), "yyMMdd"))

        ' Steps one yyMMdd number at a time, so days such as yy0132 are tried as well; Dir skips
        ' files that do not exist.
        For DiaProc = DiaMin To DiaMax
            Renglon = ""
            If Dir(DirFCr & "FC" & CStr(DiaProc) & ".txt") <> "" Then
                FileOpen(FilFICs, DirFCr & "FC" & CStr(DiaProc) & ".txt", OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                While Not EOF(FilFICs)
                    Renglon = LineInput(FilFICs)
                    ' The record has no year: it takes the file's, or the one before when its month
                    ' is later than the file's, as Resguardar_Fichadas does with today's date.
                    Momento = Val(Format(Val(Strings.Left(CStr(DiaProc), 2)) - IIf(Val(Mid(Renglon, 3, 2)) > Val(Mid(CStr(DiaProc), 3, 2)), 1, 0), "00") & Mid(Renglon, 3, 8))
                    ' For the file of yy0105, a record of month 12 gets year yy minus 1,
                    ' zero-padded to two digits, before the comparison.
                    If Momento >= Desde And Momento <= Hasta Then
                        ' Each line ends in the serial and "00"; the record read from the terminal
                        ' ends in the serial.
                        FichTemp.Items.Add(Strings.Left(Renglon, Len(Renglon) - 2))
                    End If
                End While
                FileClose(FilFICs)
            End If
        Next DiaProc

        btFromFichExtr.Enabled = True
        GBRecuFich.Visible = False
        ' Saves with whatever ChangesCodes the last terminal left, and may also remove duplicates
        ' and write output, as after a download.
        Resguardar_Fichadas()

    End Sub

End Class
