''' <summary>
''' Drives the communicator form against the test terminal and checks what each pass leaves behind.
''' Comunicar opens the communicator, ticks the first device, starts a pass with the button or
''' through the countdown, and pumps events until the pass ends or its time runs out. The tests then
''' check the day file, the FC file, the output files, the log and the commands the terminal
''' recorded. Each test runs on the single STA thread through EnHilo, after Arrancar has given it an
''' empty data folder. The last test covers the automatic schedule: it is saved to the ini file,
''' reloaded by App_Inicio, and Timer2 opens the communicator only when the scheduled minute comes.
''' </summary>
Public Class ComunicacionTests

    ' Abre el comunicador desde el menú, marca el equipo y oprime Comenzar (o deja que termine la
    ' cuenta regresiva); espera el fin de la pasada.
    Private Function Comunicar(Optional ByVal SoloHora As Boolean = False, Optional ByVal Segundos As Integer = 40, Optional ByVal PorCuenta As Boolean = False) As CyvaNex.Comunicador
        Formas.CyvaNex.menuComunicador.PerformClick()
        Dim C = Formas.Comunicador
        ' A single retry keeps the pass short when a device never answers, so the 90-second wait
        ' in the silent-device test is enough.
        C.Reintentos = 1
        C.Grid1.Item("ColActivar", 0).Value = True
        C.Grid1.Item("PonerFyH", 0).Value = SoloHora
        C.chkNoBajarF.Checked = SoloHora
        ' Setting Comienzo to 1 lets the countdown start the pass on its own instead of the
        ' button.
        If PorCuenta Then C.Comienzo = 1 Else C.Comenzar.PerformClick()
        Dim Hasta As Date = Now.AddSeconds(Segundos)
        ' Polls every 0.2 s while pumping events, and stops when the form is disposed, when the
        ' button reads Comenzar again with TimerComu off, or at the deadline. On timeout the form
        ' is returned anyway and the test's assertions decide.
        Do
            Esperar(0.2)
        Loop Until C.IsDisposed OrElse (C.Comenzar.Text = "Comenzar" And Not C.TimerComu.Enabled) OrElse Now > Hasta
        Return C
    End Function

    <Fact>
    Public Sub Baja_Las_Fichadas_Las_Guarda_Con_Su_Persona_Y_Borra_El_Equipo()
        EnHilo(Sub()
                   Arrancar()
                   Dim Hoy As String = Format(Now, "MMdd")
                   ' El equipo 123 contesta como 00123; el código 22 no tiene acceso
                   Using T As New TerminalDePrueba("00123", "20 " & Hoy & "0800 001234", "21 " & Hoy & "1700 001234", "22 " & Hoy & "1750 001234", "20 " & Hoy & "1800 009999")
                       ' Registered as "123" while the terminal answers as "00123", so the pass
                       ' has to match the two serials.
                       Cargar_Equipo_Y_Persona("123", T.Puerto)
                       ' El código 21 se guarda como 31, y el archivo de salida no lleva tarjeta
                       File.WriteAllLines(FileCodeFich, {"123;0;20;20;Entrada;1;E;", "123;0;21;31;Salida;1;S;"})
                       Cargar_Codigos_De_Fichadas()
                       GenFichComuni = True
                       ' Both output files use the same format, so their contents must match line
                       ' for line.
                       RegFileMF(0) = DirApp & "salida.txt" : FormatoRegFile(0) = "yyyyMMddhhmm CC"
                       ' Dos archivos de salida reciben una vez cada fichada extraída del monitoreo
                       RegFileMF(1) = DirApp & "salida2.txt" : FormatoRegFile(1) = "yyyyMMddhhmm CC"
                       ' A line already in the monitor's extraction file, code 20 at 12:00 for
                       ' card 001234 on device 00123. It must reach both output files (last line
                       ' of Salida) but never the day file, which keeps 4 lines.
                       File.WriteAllLines(DirFic & "fichextr.txt", {"20" & Hoy & "1200001234" & "00123" & "00"})
                       ' Cerrado una vez, la cuenta regresiva de la próxima apertura igual comunica
                       Formas.CyvaNex.menuComunicador.PerformClick()
                       ' Opening and closing once first makes the countdown run on a second
                       ' opening of the form.
                       Formas.Comunicador.Close()
                       Comunicar(PorCuenta:=True)
                       Dim Dia As String() = File.ReadAllLines(DirAcu & ACU & Format(Now, "yyMMdd") & ".txt")
                       Assert.Equal(4, Dia.Length)
                       Assert.Equal(Format(Now, "yyyyMMdd") & "0800;123;20;20;001234;1;Entrada;;;E;;", Dia(0))
                       Assert.Equal(Format(Now, "yyyyMMdd") & "1700;123;21;31;001234;1;Salida;;;S;;", Dia(1))
                       ' Code 22 has no line in FileCodeFich, so its replacement stays 22 and its
                       ' access fields are empty.
                       Assert.Equal(Format(Now, "yyyyMMdd") & "1750;123;22;22;001234;1;;;;;;", Dia(2))
                       ' Card 009999 belongs to no loaded person, so the field after the card is 0
                       ' instead of 1.
                       Assert.StartsWith(Format(Now, "yyyyMMdd") & "1800;123;20;20;009999;0;", Dia(3))
                       Assert.Contains("2", T.Comandos())
                       Assert.Equal("", File.ReadAllText(T.Fichadas))
                       Assert.True(File.Exists(DirFCr & "FC" & Format(Now, "yyMMdd") & ".TXT"))
                       Assert.NotEqual("", Equipo(1).LastComu)
                       Assert.Contains("Comunicado con equipo Puerta", File.ReadAllText(DirApp & "ZENBETECWin.log"))
                       ' The 17:50 code-22 punch is missing from the output files, and code 21 is
                       ' written as its replacement 31.
                       Dim Salida As String() = {Format(Now, "yyyyMMdd") & "0800 20", Format(Now, "yyyyMMdd") & "1700 31", Format(Now, "yyyyMMdd") & "1800 20", Format(Now, "yyyyMMdd") & "1200 20"}
                       Assert.Equal(Salida, File.ReadAllLines(DirApp & "salida.txt"))
                       Assert.Equal(Salida, File.ReadAllLines(DirApp & "salida2.txt"))

                       ' Recuperadas de los archivos FC, vuelven las del período con su equipo. El
                       ' programa no muestra ese botón; la prueba lo muestra.
                       File.Delete(DirAcu & ACU & Format(Now, "yyMMdd") & ".txt")
                       Formas.CyvaNex.menuComunicador.PerformClick()
                       Dim C = Formas.Comunicador
                       C.btFromFichExtr.Visible = True
                       C.btFromFichExtr.PerformClick()
                       ' The window runs from 07:00 to 17:30, so only the 08:00 and 17:00 punches
                       ' fall in it, which is why the recovered file must equal Dia.Take(2).
                       C.DesdeRF.Value = Today.AddHours(7) : C.HastaRF.Value = Today.AddHours(17.5)
                       C.RecuperarRF.PerformClick()
                       Assert.Equal(Dia.Take(2), File.ReadAllLines(DirAcu & ACU & Format(Now, "yyMMdd") & ".txt"))
                       C.Close()
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub Pone_En_Hora_Sin_Bajar_Fichadas()
        EnHilo(Sub()
                   Arrancar()
                   Using T As New TerminalDePrueba("00124", "20 01010800 001234")
                       Cargar_Equipo_Y_Persona("00124", T.Puerto)
                       Comunicar(SoloHora:=True)
                       Dim Comandos As String() = T.Comandos()
                       ' The terminal must have logged a 14-character command that starts with "1"
                       ' followed by today's yyMMdd.
                       Assert.Contains(Comandos, Function(c) c.StartsWith("1" & Format(Now, "yyMMdd")) And c.Length = 14)
                       Assert.DoesNotContain("0", Comandos)
                       Assert.DoesNotContain("2", Comandos)
                       ' Since no punches were requested, the terminal's punch file still holds
                       ' its one line.
                       Assert.NotEqual("", File.ReadAllText(T.Fichadas))
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub Un_Equipo_Que_No_Contesta_No_Queda_Comunicado()
        EnHilo(Sub()
                   Arrancar()
                   ' Binding to port 0 gets a free port and closing it leaves nothing listening
                   ' there, so the device is configured but silent.
                   Dim Libre As New Net.Sockets.UdpClient(0)
                   Dim Puerto As Integer = CType(Libre.Client.LocalEndPoint, Net.IPEndPoint).Port
                   Libre.Close()
                   Cargar_Equipo_Y_Persona("00125", Puerto)
                   Comunicar(Segundos:=90)
                   Assert.Equal("", Equipo(1).LastComu)
                   Dim Log As String = File.ReadAllText(DirApp & "ZENBETECWin.log")
                   Assert.Contains("No se comunica con equipo Puerta", Log)
                   Assert.DoesNotContain("Comunicado con equipo", Log)
               End Sub)
    End Sub

    <Fact>
    Public Sub La_Comunicacion_Automatica_Elegida_Se_Guarda_Y_Abre_El_Comunicador_A_La_Hora()
        EnHilo(Sub()
                   Arrancar()
                   ' Lejos del cambio de minuto, así la próxima comunicación no llega en medio
                   Do While Now.Second > 50 : Esperar(1) : Loop
                   Formas.CyvaNex.menuComunicador.PerformClick()
                   Dim C = Formas.Comunicador
                   ' Un clic en el título de la primera columna no hace nada. Mono no lo avisa; Windows
                   ' sí, con la fila -1.
                   C.GetType().GetMethod("Grid1_CellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(C, {C.Grid1, New DataGridViewCellEventArgs(0, -1)})
                   C.CBComuProg.SelectedItem = "Cada 8 horas"
                   Assert.True(C.CBDesde.Enabled)
                   C.CBDesde.SelectedItem = "06:15"
                   Assert.Contains("LoopComu=Cada 8 horas;06:15", File.ReadAllLines(FileZenbetecWini))
                   C.CBComuProg.SelectedItem = "Cada 2 minutos"
                   ' A schedule of every 2 minutes has no start time, so the start-time box is
                   ' disabled.
                   Assert.False(C.CBDesde.Enabled)
                   C.Close()
                   Esperar(1.5)
                   Assert.Equal("Próxima comunicación: " & ProximaComunicacion, Formas.CyvaNex.SBComuProg.Text)
                   ' The next run must fall 1 to 2 minutes after the current minute. For example,
                   ' at 10:37:20 it lies between 10:38 and 10:39.
                   Assert.InRange(CDate(ProximaComunicacion), CDate(Format(Now, "HH:mm")).AddMinutes(1), CDate(Format(Now, "HH:mm")).AddMinutes(2))
                   App_Inicio()
                   Assert.Equal("Cada 2 minutos;00:00", CadaCuantoComunico)
                   ' A daily time one minute in the past must not trigger, so after Timer2 ticks
                   ' the communicator stays closed.
                   CadaCuantoComunico = "Cada 24 horas;" & Format(Now.AddMinutes(-1), "HH:mm")
                   Preparar_Proxima_Comunicacion()
                   Formas.CyvaNex.Timer2.Enabled = True
                   Esperar(1.5)
                   Assert.False(FormComunicadorActivo)
                   ' Moving the time to the current minute makes the next Timer2 tick open the
                   ' communicator and start communicating.
                   CadaCuantoComunico = "Cada 24 horas;" & Format(Now, "HH:mm")
                   Esperar(1.5)
                   Assert.True(FormComunicadorActivo)
                   Assert.True(Comunicando)
                   Formas.Comunicador.Close()
                   ' Stops the timer and automatic communication so later tests on the same thread
                   ' don't get a communicator opening by itself.
                   Formas.CyvaNex.Timer2.Enabled = False
                   Comunicacion_Automatica = False
               End Sub)
    End Sub
End Class
