''' <summary>
''' End-to-end test of a ZK clock. It enables other brands in Propiedades, adds the device through
''' Equipos, then downloads its punches and sets its clock through Comunicador. After that it sends
''' the person's card from Habilitados por acceso and from Habilitación individual. The device is
''' the ZKMNETCom helper copied into DirApp, which keeps its state in a ZK_ file with bracketed
''' sections. The test seeds punches there and reads sections back with Seccion.
''' </summary>
Public Class ZKTests

    ' Lo que el programa ayudante de prueba (stubs/ZKMNETCom) guardó de una sección de su equipo.
    Private Function Seccion(ByVal Estado As String, ByVal Nombre As String) As String()
        ' Returns the lines after the header [Nombre] up to the next line starting with [. A
        ' missing section gives an empty array, the same as an empty one.
        Return File.ReadAllLines(Estado).SkipWhile(Function(L) L <> "[" & Nombre & "]").Skip(1).TakeWhile(Function(L) Not L.StartsWith("[")).ToArray()
    End Function

    <Fact>
    Public Sub Un_Equipo_ZK_Agregado_Baja_Sus_Fichadas_Se_Pone_En_Hora_Y_Recibe_Sus_Personas()
        EnHilo(Sub()
                   Arrancar()
                   ' The helper executable is copied from the test assembly's folder into DirApp
                   ' before the program is asked to talk to the device.
                   File.Copy(Path.Combine(Path.GetDirectoryName(GetType(ZKTests).Assembly.Location), "ZKMNETCom.exe"), DirApp & "ZKMNETCom.exe")
                   File.WriteAllLines(FilePersonas, {"1;1;L1;1234;0;20111222;0;0;0;0;0;0;0;19800101;1;Perez;Juan;0;20200101;19000101;"})
                   Cargar_Personas()
                   Formas.CyvaNex.menuPropiedades.PerformClick()
                   Formas.Propiedades.chkOtrasMarcas.Checked = True
                   Formas.Propiedades.Close()

                   Formas.CyvaNex.menuEquipos.PerformClick()
                   Formas.Equipos.menuAgregar.PerformClick()
                   Formas.Equipos.CBtiposEqu.SelectedItem = "ZK"
                   Dim D = Formas.EquiposZK
                   D.inSerie.Text = "777" : D.inCodigo.Text = "Z1" : D.inDescripcion.Text = "Reloj" : D.inIP.Text = "127.0.0.1"
                   D.inUsuario.Text = "admin" : D.inPassword.Text = "1234"
                   D.Salvar.PerformClick()
                   D.Close()
                   ' The state file name pads the serial 777 to 00777, the same form the
                   ' downloaded punches carry in their second field.
                   Dim Estado As String = DirApp & "ZK_00777.txt"
                   ' Two punches for today at 08:00 and 17:00, under 20 and 21. After download
                   ' they should become lines with card 001234 and person field 1.
                   File.WriteAllLines(Estado, {"[Fichadas]", "20 " & Format(Now, "MMdd") & "0800 1", "21 " & Format(Now, "MMdd") & "1700 1"})

                   Formas.CyvaNex.menuComunicador.PerformClick()
                   Dim C = Formas.Comunicador
                   ' A single retry keeps a failed connection from stretching the wait.
                   C.Reintentos = 1
                   C.Grid1.Item("ColActivar", 0).Value = True
                   C.Grid1.Item("PonerFyH", 0).Value = True
                   C.Comenzar.PerformClick()
                   ' Polls every 0.2 s for up to 60 s until the form closes or goes idle (button
                   ' text back to Comenzar and timer off). A further 2 s wait follows.
                   Dim Hasta As Date = Now.AddSeconds(60)
                   Do
                       Esperar(0.2)
                   Loop Until C.IsDisposed OrElse (C.Comenzar.Text = "Comenzar" And Not C.TimerComu.Enabled) OrElse Now > Hasta
                   Esperar(2)
                   Dim Dia As String() = File.ReadAllLines(DirAcu & ACU & Format(Now, "yyMMdd") & ".txt")
                   Assert.Equal(2, Dia.Length)
                   Assert.StartsWith(Format(Now, "yyyyMMdd") & "0800;00777;20;20;001234;1;", Dia(0))
                   Assert.StartsWith(Format(Now, "yyyyMMdd") & "1700;00777;21;21;001234;1;", Dia(1))
                   ' An empty Fichadas section shows the punches were cleared from the device, and
                   ' a Reloj line starting with today's date shows the clock was set.
                   Assert.Empty(Seccion(Estado, "Fichadas"))
                   Assert.StartsWith(Format(Now, "yyyyMMdd"), Seccion(Estado, "Reloj")(0))

                   Formas.CyvaNex.menuHabilitadosXAcceso.PerformClick()
                   Dim H = Formas.HabiXAcceso
                   Seleccionar(H.GridA, 0)
                   Escribir(H.GridP, "GPHabi", 0, True)
                   H.SalvarCambios.PerformClick()
                   H.btEnviar.PerformClick()
                   ' The device is expected to hold one fixed-width card line: the person number
                   ' right-aligned, the name cut to Perez Ju, and card 1234 at the end.
                   Assert.Equal({"         1Perez Ju      1234"}, Seccion(Estado, "Tarjetas"))
                   ' Destildada enseguida del envío, sale con el próximo
                   Escribir(H.GridP, "GPHabi", 0, False)
                   H.SalvarCambios.PerformClick()
                   H.btEnviar.PerformClick()
                   Assert.Empty(Seccion(Estado, "Tarjetas"))

                   ' En Habilitación individual queda mientras algún acceso del equipo la habilite
                   Formas.CyvaNex.menuHabilitacionIndividual.PerformClick()
                   Dim P = Formas.HabiXPerso
                   ' Index 0 is Perez, the only person loaded.
                   P.PerList.SelectedIndex = 0
                   Escribir(P.GridA, "GAHabi", 0, True)
                   P.Enviar.PerformClick()
                   Assert.Equal({"         1Perez Ju      1234"}, Seccion(Estado, "Tarjetas"))
                   Escribir(P.GridA, "GAHabi", 0, False)
                   P.Enviar.PerformClick()
                   Assert.Empty(Seccion(Estado, "Tarjetas"))
                   ' Habilitada sólo en el acceso 3, sigue cuando Habilitados por acceso envía el 0
                   Escribir(P.GridA, "GAHabi", 3, True)
                   P.Enviar.PerformClick()
                   H.btEnviar.PerformClick()
                   Assert.Equal({"         1Perez Ju      1234"}, Seccion(Estado, "Tarjetas"))
               End Sub)
    End Sub
End Class
