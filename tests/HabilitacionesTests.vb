''' <summary>
''' Drives the habilitation windows end to end against two test terminals, one per reader model, and
''' checks what reaches each terminal and what is written to disk. Preparar writes equipment,
''' access-code and person files that point at the terminals' local ports, then calls App_Inicio so
''' the program loads them. Fila finds grid rows by cell text. Each test runs inside EnHilo after
''' Arrancar, opens a window through its main-menu item and edits grids or lists. It then compares
''' the commands recorded by each terminal with the sequence expected for that model.
''' </summary>
Public Class HabilitacionesTests

    ' Un Regis y un M33 en terminales de prueba, con un lector cada uno, y dos personas.
    Private Sub Preparar(ByVal Regis As TerminalDePrueba, ByVal M33 As TerminalDePrueba, Optional ByVal PuertoMalo As Integer = 0)
        Dim Lineas As New List(Of String) From {$"1;00123;P1;Puerta;;Regis;;;0;127.0.0.1;{Regis.Puerto};;;;0;0;Regis;;;;;0;",
                                                $"2;00321;M1;Molinete;;M33;;;0;127.0.0.1;{M33.Puerto};;;;0;0;M33;;;;;0;"}
        Dim Codigos As New List(Of String) From {"00123;0;20;20;Puerta entrada;1;E;", "00321;0;20;20;Molinete entrada;1;E;"}
        ' A nonzero PuertoMalo adds a third Regis-model equipment, 00555, with its own access
        ' code, aimed at the port the caller chose. Zero, the default, leaves only the two working
        ' equipments.
        If PuertoMalo > 0 Then
            Lineas.Add($"3;00555;X1;Portón;;Regis;;;0;127.0.0.1;{PuertoMalo};;;;0;0;Regis;;;;;0;")
            Codigos.Add("00555;0;20;20;Portón entrada;1;E;")
        End If
        File.WriteAllLines(FileEquipos, Lineas)
        File.WriteAllLines(FileCodeFich, Codigos)
        File.WriteAllLines(FilePersonas, {"1;1;L1;1111;0;100;0;0;0;0;0;0;0;19800101;1;Gomez;Ana;0;20200101;19000101;",
                                          "2;1;L2;2222;0;200;0;0;0;0;0;0;0;19800101;1;Lopez;Eva;0;20200101;19000101;"})
        App_Inicio()
    End Sub

    ''' <summary>
    ''' Returns the first row whose cell in Columna reads as Valor; CStr turns an empty cell into an
    ''' empty string. A missing value throws, so the test stops and names what it looked for.
    ''' </summary>
    Private Function Fila(ByVal Grilla As DataGridView, ByVal Columna As String, ByVal Valor As String) As Integer
        For r As Integer = 0 To Grilla.Rows.Count - 1
            If CStr(Grilla.Item(Columna, r).Value) = Valor Then Return r
        Next
        Throw New Exception("No está: " & Valor)
    End Function

    <Fact>
    Public Sub Las_Marcas_Por_Acceso_Se_Guardan_Vuelven_Y_Llegan_A_Cada_Modelo()
        EnHilo(Sub()
                   Arrancar()
                   ' Sin accesos en la grilla, Enviar sólo a uno no hace nada
                   Formas.CyvaNex.menuHabilitadosXAcceso.PerformClick()
                   Formas.HabiXAcceso.chkDeTodos.Checked = False
                   Formas.HabiXAcceso.btEnviar.PerformClick()
                   Formas.HabiXAcceso.Close()
                   Using R As New TerminalDePrueba("00123"), M As New TerminalDePrueba("00321")
                       ' El M33 todavía no tiene tabla de habilitados
                       File.WriteAllLines(FileHabiList, {"00123 0" & StrDup(8192, "0")})
                       Preparar(R, M)
                       Formas.CyvaNex.menuHabilitadosXAcceso.PerformClick()
                       Dim H = Formas.HabiXAcceso
                       For Each Serie As String In {"00123", "00321"}
                           Seleccionar(H.GridA, Fila(H.GridA, "GASerie", Serie))
                           ' Only person 1 is ticked on each access; person 2 stays unmarked,
                           ' which the reload checks as False.
                           Escribir(H.GridP, "GPHabi", Fila(H.GridP, "GPIdPer", "1"), True)
                       Next
                       H.SalvarCambios.PerformClick()
                       H.Close()

                       ' App_Inicio reloads everything from the files, so the values read back
                       ' prove the marks went to disk and returned rather than staying in the open
                       ' window.
                       App_Inicio()
                       Formas.CyvaNex.menuHabilitadosXAcceso.PerformClick()
                       H = Formas.HabiXAcceso
                       For Each Serie As String In {"00123", "00321"}
                           Seleccionar(H.GridA, Fila(H.GridA, "GASerie", Serie))
                           Assert.Equal(True, H.GridP.Item("GPHabi", Fila(H.GridP, "GPIdPer", "1")).Value)
                           Assert.Equal(False, H.GridP.Item("GPHabi", Fila(H.GridP, "GPIdPer", "2")).Value)
                           H.btEnviar.PerformClick()
                       Next
                       ' Each model gets its own command format. The Regis receives 6 and then 5
                       ' plus card 1111 in six digits; the M33 receives X3T0 and then X+T plus the
                       ' padded card.
                       Assert.Equal({"6", "5001111"}, R.Comandos())
                       Assert.Equal({"X3T0", "X+T00000001111"}, M.Comandos())

                       ' Buscar con un filtro elegido busca el texto escrito
                       H.CBFiltros.SelectedIndex = 1
                       H.BusText.Text = "Lopez"
                       H.BuscarPer.PerformClick()
                       Assert.Equal(1, H.GridP.Rows.Count)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub Una_Lista_De_Tarjetas_Con_Un_Rango_Llega_A_Los_Lectores()
        EnHilo(Sub()
                   Arrancar()
                   Using R As New TerminalDePrueba("00123"), M As New TerminalDePrueba("00321")
                       Preparar(R, M)
                       SinPersonas = True
                       Formas.CyvaNex.Setear_Opciones()
                       ' SinPersonas and the options are set before the menu opens; SinPersonas
                       ' and LenTar are restored at the end of the test.
                       Formas.CyvaNex.menuHabilitarTarjetas.PerformClick()
                       Dim T = Formas.HabiXTarjeta
                       T.menuAgregar.PerformClick()
                       T.inAcceHabi.Text = "Oficina"
                       T.Aceptar.PerformClick()
                       Responder("1000-1002")
                       T.AgregarTarjetas.PerformClick()
                       T.menuSalvar.PerformClick()
                       Assert.Equal({"[Oficina]", "    001000", "    001001", "    001002"}, File.ReadAllLines(FileTarjeList))
                       T.chkTodos.Checked = True
                       T.Enviar.PerformClick()
                       Assert.Equal({"6", "5001000", "5001001", "5001002"}, R.Comandos())
                       Assert.Equal({"X3T0", "X+T0001000", "X+T0001001", "X+T0001002"}, M.Comandos())
                       ' Un rango de tarjetas de diez cifras, más allá de un Integer, se agrega y se manda
                       LenTar = 10
                       Responder("2999999999-3000000000")
                       T.AgregarTarjetas.PerformClick()
                       T.chkTodos.Checked = False : T.chkTodos.Checked = True
                       T.Enviar.PerformClick()
                       ' Skip(4) drops the four commands of the first send, leaving 6 followed by
                       ' the three earlier cards and the two new ones.
                       Assert.Equal({"6", "50000001000", "50000001001", "50000001002", "52999999999", "53000000000"}, R.Comandos().Skip(4).ToArray())
                       LenTar = 6
                       SinPersonas = False
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub Habilita_Una_Persona_En_Dos_Accesos_Y_Nombra_Al_Equipo_Que_Falla()
        EnHilo(Sub()
                   Arrancar()
                   ' Binding a UDP client to port 0 lets the system pick a free port. Closing it
                   ' right away leaves a port with no listener for the third equipment.
                   Dim Libre As New Net.Sockets.UdpClient(0)
                   Dim Puerto As Integer = CType(Libre.Client.LocalEndPoint, Net.IPEndPoint).Port
                   Libre.Close()
                   Using R As New TerminalDePrueba("00123"), M As New TerminalDePrueba("00321")
                       Preparar(R, M, Puerto)
                       Formas.CyvaNex.menuHabilitacionIndividual.PerformClick()
                       Dim P = Formas.HabiXPerso
                       P.PerList.SelectedIndex = P.PerList.FindString("Lopez")
                       Escribir(P.GridA, "GAHabi", Fila(P.GridA, "GAAcceso", "Puerta entrada"), True)
                       Escribir(P.GridA, "GAHabi", Fila(P.GridA, "GAAcceso", "Molinete entrada"), True)
                       Escribir(P.GridA, "GAHabi", Fila(P.GridA, "GAAcceso", "Portón entrada"), True)
                       ' Sending for Lopez reaches both working terminals with card 2222 while the
                       ' Portón equipment fails. DondeNoPudo and the shown messages name only the
                       ' failing equipment.
                       P.Enviar.PerformClick()
                       Assert.Equal({"5002222"}, R.Comandos())
                       Assert.Equal({"X+T00000002222"}, M.Comandos())
                       Assert.Contains("Portón", P.DondeNoPudo)
                       Assert.DoesNotContain("Puerta", P.DondeNoPudo)
                       Assert.Contains(Vistos, Function(v) v.Contains("Portón"))
                       ' Both stored lines must hold 1 at character 9, the second character after
                       ' the seven-character prefix, which lines up with Lopez's Id of 2.
                       Assert.True(File.ReadAllLines(FileHabiList).Where(Function(L) L.StartsWith("00123 0") Or L.StartsWith("00321 0")).All(Function(L) Mid(L, 9, 1) = "1"))
                   End Using
               End Sub)
    End Sub
End Class
