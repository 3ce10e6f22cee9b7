''' <summary>
''' Exercises the persons window and its companion windows, checking both the in-memory Persona
''' array and the lines written to the persons, divisions, filters and schedule files. AbrirPersonas
''' opens the window from the main menu, and Elegir selects the first list entry starting with a
''' surname. Each test writes its starting files, loads them with App_Inicio or a Cargar_ routine
''' and works through the window's buttons. Most checks follow a reload with Cargar_Personas,
''' Cargar_Filtros or Cargar_Horarios, so results come from disk.
''' </summary>
Public Class PersonasTests

    Private Function AbrirPersonas() As CyvaNex.Personas
        Formas.CyvaNex.menuPersonas.PerformClick()
        Return Formas.Personas
    End Function

    Private Sub Elegir(ByVal P As CyvaNex.Personas, ByVal Apellido As String)
        For i As Integer = 0 To P.PerList.Items.Count - 1
            ' The first match wins; with none, the test fails and names the surname.
            If CStr(P.PerList.Items(i)).StartsWith(Apellido) Then P.PerList.SelectedIndex = i : Exit Sub
        Next
        Throw New Exception("No está en la lista: " & Apellido)
    End Sub

    <Fact>
    Public Sub Alta_Modificacion_Y_Baja_De_Una_Persona_Quedan_En_El_Archivo()
        EnHilo(Sub()
                   Arrancar()
                   File.WriteAllLines(FileDivisiones, {"Id;Tipo;Nombre;Propi;", "1;1;Operario;1;"})
                   File.WriteAllLines(FilePersonas, {"1;1;L1;1111;0;100;0;0;0;0;0;0;0;19800101;1;Gomez;Ana;0;20200101;19000101;"})
                   App_Inicio()
                   Dim P = AbrirPersonas()
                   ' Una persona nueva empieza con su ingreso hoy y sin egreso, aunque antes se viera otra
                   Elegir(P, "Gomez")
                   P.menuAgregar.PerformClick()
                   P.inApellido.Text = "Perez" : P.inNombre.Text = "Juan" : P.inTNDoc.Text = "200" : P.inLegajo.Text = "L2"
                   P.inTarjeta1.Text = "2222" : P.CBSexo.SelectedIndex = 1 : P.CBDivision1.SelectedIndex = 1
                   P.menuSalvar.PerformClick()
                   Assert.DoesNotContain(Vistos, Function(v) v.Contains("Conversion"))
                   ' The saved line has Id 2, a birth date of 1 January thirty years back, today
                   ' as admission and 19000101 as leaving date. The expected text is built from
                   ' the clock, so it matches on any day.
                   Assert.Contains("2;1;L2;2222;0;200;1;0;0;0;0;0;0;" & Format(Now.AddYears(-30), "yyyy") & "0101;1;Perez;Juan;0;" & Format(Today, "yyyyMMdd") & ";19000101;", File.ReadAllText(FilePersonas))
                   Assert.Equal(2, MaxIdPer)
                   ' Sin documento obligatorio, una persona sin documento también se da de alta
                   ObliTNDoc = False
                   P.menuAgregar.PerformClick()
                   P.inApellido.Text = "Sosa" : P.inNombre.Text = "Eva" : P.inLegajo.Text = "L3" : P.inTarjeta1.Text = "3333"
                   P.menuSalvar.PerformClick()
                   Assert.Equal(3, MaxIdPer)

                   ' Guardar sin cambiar la tarjeta deja la huella con su nombre
                   File.WriteAllText(DirHTmp & "P0000002222.HUL", "huella")
                   Elegir(P, "Perez")
                   P.inNombre.Text = "Juan Carlos"
                   P.menuSalvar.PerformClick()
                   Cargar_Personas()
                   Assert.Equal("Juan Carlos", Persona(2).Nombre)
                   Assert.True(File.Exists(DirHTmp & "P0000002222.HUL"))

                   Elegir(P, "Perez")
                   Responder("Yes")
                   ' The first delete only sets Status to 0 and keeps Id 2; btBajados later lists
                   ' Perez.
                   P.menuEliminar.PerformClick()
                   Cargar_Personas()
                   Assert.Equal(0, Persona(2).Status)
                   Assert.Equal(2, Persona(2).Id)

                   ' Sin filtros, el cumpleaños de quien está de baja se anuncia en su lista y no
                   ' en la de activos
                   P.Close()
                   FiltrosPer(1).Nombre = ""
                   P = AbrirPersonas()
                   ' The birth date becomes today in memory and VerCumples is on. Showing those
                   ' removed then announces Perez's birthday, and the second click, back to active
                   ' people, must not.
                   Persona(2).FechaNac = Today
                   VerCumples = True
                   P.btBajados.PerformClick()
                   Assert.Contains(Vistos, Function(v) v.Contains("cumplen") And v.Contains("Perez"))
                   Vistos.Clear()
                   P.btBajados.PerformClick()
                   VerCumples = False
                   Assert.DoesNotContain(Vistos, Function(v) v.Contains("cumplen"))

                   ' A third click shows those removed again, with Label14 visible.
                   P.btBajados.PerformClick()
                   Assert.True(P.Label14.Visible)
                   ' Con la pantalla limpia, Reactivar no toca a nadie
                   Elegir(P, "Perez")
                   P.menuAgregar.PerformClick()
                   ' menuAgregar clears the screen, so Reactivar has no person to act on and
                   ' Status stays 0.
                   P.btReactivar.PerformClick()
                   Assert.Equal(0, Persona(2).Status)
                   Elegir(P, "Perez")
                   Responder("Yes")
                   ' A second delete of someone already removed clears the Id and takes the line
                   ' out of the file, leaving Gomez.
                   P.menuEliminar.PerformClick()
                   Cargar_Personas()
                   Assert.Equal(0, Persona(2).Id)
                   Assert.DoesNotContain("Perez", File.ReadAllText(FilePersonas))
                   Assert.Contains("Gomez", File.ReadAllText(FilePersonas))

                   ' Con el legajo como tarjeta, un legajo mayor que una tarjeta no saca a la persona del archivo,
                   ' y un segundo documento en blanco no cuenta como repetido
                   LegEsTarj = True
                   P.menuAgregar.PerformClick()
                   P.inApellido.Text = "Ruiz" : P.inNombre.Text = "Ana" : P.inLegajo.Text = "3000000000" : P.inTarjeta1.Text = "4444"
                   ' 3000000000 is above the Integer maximum of 2147483647, yet the line must
                   ' still be written with it and card 4444.
                   P.menuSalvar.PerformClick()
                   LegEsTarj = False
                   Assert.Contains(";1;3000000000;4444;", File.ReadAllText(FilePersonas))
               End Sub)
    End Sub

    <Fact>
    Public Sub La_Foto_Tomada_Se_Vuelve_A_Ver_Y_La_Camara_Queda_Apagada()
        EnHilo(Sub()
                   Arrancar()
                   File.WriteAllLines(FilePersonas, {"1;1;L1;1111;0;100;0;0;0;0;0;0;0;19800101;1;Gomez;Ana;0;20200101;19000101;", "2;1;L2;2222;0;200;0;0;0;0;0;0;0;19800101;1;Lopez;Eva;0;20200101;19000101;"})
                   ObliLegajo = False
                   App_Inicio()
                   Dim P = AbrirPersonas()
                   Elegir(P, "Gomez")
                   P.btTomaFoto.PerformClick()
                   ' Half a second after the second click, picFoto must hold an image.
                   P.btTomaFoto.PerformClick()
                   Esperar(0.5)
                   Assert.NotNull(P.picFoto.Image)
                   P.btCapturar.PerformClick()
                   ' The capture is saved under the legajo, L1.jpg.
                   Assert.True(File.Exists(DirFoto & "L1.jpg"))
                   Dim Captada = P.picFoto.Image
                   Esperar(0.5)
                   ' The same Image object half a second later shows the box no longer receives
                   ' new frames after the capture.
                   Assert.Same(Captada, P.picFoto.Image)
                   Elegir(P, "Lopez")
                   ' Lopez has no photo file, so the box is emptied; choosing Gomez again loads
                   ' L1.jpg.
                   Assert.Null(P.picFoto.Image)
                   Elegir(P, "Gomez")
                   Assert.NotNull(P.picFoto.Image)

                   ' Una foto que no es imagen no se ve y su archivo no queda abierto
                   File.WriteAllText(DirFoto & "L2.jpg", "no es una imagen")
                   Elegir(P, "Lopez")
                   Assert.Null(P.picFoto.Image)
                   ' Opening with FileShare.None throws if any other handle on the file is still
                   ' open, so this block succeeding shows the failed load released it.
                   Using New FileStream(DirFoto & "L2.jpg", FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub Importa_Un_CSV_Con_Division_Nueva_Y_Fecha_De_Ingreso_Y_Lo_Exporta()
        EnHilo(Sub()
                   Arrancar()
                   Dim Entrada As String = DirApp & "entrada.csv"
                   File.WriteAllLines(Entrada, {"Apellidos;Nombres;Documento;Legajo;Tarjeta 1;Tarjeta 2;Categoría;Planta;Sector;Sección;Centro de costo;Cargo;Empresa;Fecha de nacimiento;Fecha de ingreso;Sexo;",
                                                "Perez;Juan;300;L3;3333;;Ventas;;;;;;;19900315;20210601;M;",
                                                "Diaz;Rosa;400;L4;4444;;Ventas;;;;;;;19920101;20220102;F;"})
                   Dim P = AbrirPersonas()
                   P.menuImportar.PerformClick()
                   Dim I = Formas.ImportPerso
                   I.RBFileCSV.Checked = True
                   I.ImpExpFile.Text = Entrada
                   I.btImportar.PerformClick()
                   ' Both rows name Ventas, yet only one division line is added, leaving the
                   ' header and Ventas, and both persons point to it.
                   Assert.Equal(1, File.ReadAllLines(FileDivisiones).Count(Function(L) L.Contains("Ventas")))
                   Assert.Equal(2, File.ReadAllLines(FileDivisiones).Length)
                   Assert.Equal(#6/1/2021#, Persona(1).FIngreso)
                   ' No leaving date comes from the file, so FEgreso is 1 January 1900.
                   Assert.Equal(#1/1/1900#, Persona(1).FEgreso)
                   Assert.Equal("Ventas", DatoDivis(Persona(1).Divi1).Nombre)
                   Assert.Equal(Persona(1).Divi1, Persona(2).Divi1)
                   Assert.Equal(0, Persona(2).Sexo)

                   Dim Salida As String = DirApp & "salida.csv"
                   P.menuExportar.PerformClick()
                   I.ImpExpFile.Text = Salida
                   I.btExportar.PerformClick()
                   Dim Lineas As String() = File.ReadAllLines(Salida)
                   ' On export the empty second card is written as 0 and the sex letter as its
                   ' number, M as 1 and F as 0.
                   Assert.Equal("Perez;Juan;300;L3;3333;0;Ventas;;;;;;;19900315;20210601;1;", Lineas(1))
                   Assert.Equal("Diaz;Rosa;400;L4;4444;0;Ventas;;;;;;;19920101;20220102;0;", Lineas(2))

                   ' Con la lista en otro orden (Nombres primero, Fecha de ingreso última) las columnas
                   ' se toman en ese orden, y sin fecha de nacimiento queda la de "sin fecha". El
                   ' programa no muestra los botones de orden; la prueba los muestra.
                   P.menuImportar.PerformClick()
                   I.RBFileCSV.Checked = True
                   I.btBajaDato.Visible = True
                   ' Moving entry 0 down puts Nombres before Apellidos. Moving entry 14 down puts
                   ' Fecha de ingreso after Sexo, in the last place.
                   I.CampoList.SelectedIndex = 0
                   I.btBajaDato.PerformClick()
                   I.CampoList.SelectedIndex = 14
                   I.btBajaDato.PerformClick()
                   ' After 5555 the nine semicolons leave nine empty fields, second card through
                   ' birth date. So F falls on Sexo and 20230301 on Fecha de ingreso.
                   File.WriteAllLines(Entrada, {"Ana;Sosa;500;L5;5555;" & StrDup(9, ";") & "F;20230301;"})
                   I.ImpExpFile.Text = Entrada
                   I.btImportar.PerformClick()
                   Assert.Equal({"Sosa", "Ana"}, {Persona(3).Apellido, Persona(3).Nombre})
                   Assert.Equal(#1/1/1900#, Persona(3).FechaNac)
                   Assert.Equal(#3/1/2023#, Persona(3).FIngreso)
                   Assert.Equal(0, Persona(3).Sexo)

                   ' En TXT, con Nombres antes que Apellidos en la grilla, cada campo sale de su
                   ' columna, y el sexo en letra vale su número
                   I.RBFileTXT.Checked = True
                   Seleccionar(I.GridD, 0)
                   I.btBajaDato.PerformClick()
                   Entrada = DirApp & "entrada.txt"
                   ' The line is fixed-width: Luis in the first 30 characters and Vera in the next
                   ' 15, then document, legajo and first card. After 210 blank characters come the
                   ' birth date, the admission date and M.
                   File.WriteAllLines(Entrada, {"Luis".PadRight(30) & "Vera".PadRight(15) & "600".PadRight(20) & "L6".PadRight(12) & "6666".PadRight(20) & Space(210) & "1970010120240101M"})
                   I.ImpExpFile.Text = Entrada
                   I.btImportar.PerformClick()
                   Assert.Equal({"Vera", "Luis", "600", "L6"}, {Persona(4).Apellido, Persona(4).Nombre, Persona(4).TNDocumento, Persona(4).Legajo})
                   Assert.Equal(1, Persona(4).Sexo)
               End Sub)
    End Sub

    <Fact>
    Public Sub Filtro_Asignacion_Grupal_Y_Unificacion_De_Divisiones()
        EnHilo(Sub()
                   Arrancar()
                   File.WriteAllLines(FileDivisiones, {"Id;Tipo;Nombre;Propi;", "1;2;Norte;0;", "2;2;Sur;0;", "3;2;Centro;0;"})
                   File.WriteAllLines(FilePersonas, {"1;1;L1;1111;0;100;0;1;0;0;0;0;0;19800101;1;Gomez;Ana;0;20200101;19000101;",
                                                     "2;1;L2;2222;0;200;0;2;0;0;0;0;0;19800101;1;Lopez;Eva;0;20200101;19000101;"})
                   App_Inicio()
                   ' Un filtro nuevo con una planta y solo mujeres, guardado y vuelto a leer
                   Formas.CyvaNex.menuPersonas.PerformClick()
                   Formas.Personas.FiltrarPersonas.PerformClick()
                   Dim F = Formas.FiltroPer
                   Responder("Planta Norte")
                   F.menuAgregar.PerformClick()
                   F.btDivi2.PerformClick()
                   Dim Norte As Integer = F.DiviList.FindString("Norte")
                   F.DiviList.SetItemChecked(Norte, True)
                   F.DiviList.SelectedIndex = Norte
                   F.CBSexo.SelectedIndex = 0
                   F.menuSalvar.PerformClick()
                   Cargar_Filtros()
                   Assert.Equal("Planta Norte", FiltrosPer(2).Nombre)
                   ' Filtro2 keeps the chosen ids between commas, Norte alone being ,1,; the first
                   ' sex entry saves as 0 in Filtro8.
                   Assert.Equal(",1,", FiltrosPer(2).Filtro2)
                   Assert.Equal("0", FiltrosPer(2).Filtro8)
                   ' Seleccionar toda la planta la pone entera en el filtro
                   F.chkDivision.Checked = True
                   F.menuSalvar.PerformClick()
                   Cargar_Filtros()
                   ' With chkDivision the whole type goes in, in the order 1, 3, 2.
                   Assert.Equal(",1,3,2,", FiltrosPer(2).Filtro2)

                   ' Asignación grupal: las dos personas a la planta Centro
                   Formas.CyvaNex.menuAsigGrupales.PerformClick()
                   Dim A = Formas.AsigGrupales
                   A.CBTipoDivi.SelectedIndex = 1
                   A.DiviList.SelectedIndex = A.DiviList.FindString("Centro")
                   A.chkTodos.Checked = True
                   ' Both persons get Centro, Id 3, as Divi2 once the file is reloaded.
                   A.Asignar.PerformClick()
                   Cargar_Personas()
                   Assert.Equal(3, Persona(1).Divi2)
                   Assert.Equal(3, Persona(2).Divi2)

                   ' Unificación: Norte y Centro pasan a Sur, y se borran las que quedan sin uso
                   Formas.CyvaNex.menuUnificarDivi.PerformClick()
                   Dim U = Formas.UnificarDivi
                   U.CBTipo.SelectedIndex = 1
                   U.DiviList.SetItemChecked(U.DiviList.FindString("Norte"), True)
                   U.DiviList.SetItemChecked(U.DiviList.FindString("Centro"), True)
                   U.DestinoList.SelectedIndex = U.DestinoList.FindString("Sur")
                   Responder("Yes")
                   U.btUnificar.PerformClick()
                   Cargar_Personas()
                   Assert.Equal(2, Persona(1).Divi2)
                   Assert.Equal(2, Persona(2).Divi2)
                   ' Norte and Centro are no longer used after the merge, so only the header and
                   ' Sur remain.
                   Assert.Equal({"Id;Tipo;Nombre;Propi;", "2;2;Sur;0;"}, File.ReadAllLines(FileDivisiones))
               End Sub)
    End Sub

    <Fact>
    Public Sub Un_Horario_Guardado_Vuelve_Y_Se_Ofrece_En_Personas()
        EnHilo(Sub()
                   Arrancar()
                   ModuloControlHorario = True
                   Formas.CyvaNex.menuHorarios.PerformClick()
                   Dim H = Formas.Horarios
                   H.Agregar.PerformClick()
                   H.inNombre.Text = "Mañana"
                   H.UDToleE.Value = 10
                   H.inDias.Text = "1;08:00;12:00" & vbCrLf & "2;08:00;12:00"
                   H.Salvar.PerformClick()
                   ' Names in every slot are cleared in memory, so Cargar_Horarios must bring
                   ' Mañana back from the file into slot 1.
                   For n As Integer = 1 To 9999 : strHorario(n).Nombre = "" : Next
                   Cargar_Horarios()
                   Assert.Equal("Mañana", strHorario(1).Nombre)
                   Assert.True(strHorario(1).Activo)
                   Assert.Equal(10, strHorario(1).ToleE)
                   ' HorDia(1, 2) keeps the second day line as typed.
                   Assert.Equal("2;08:00;12:00", HorDia(1, 2))
                   File.WriteAllLines(FilePersonas, {"1;1;L1;1111;0;100;0;0;0;0;0;0;0;19800101;1;Gomez;Ana;0;20200101;19000101;"})
                   Cargar_Personas()
                   Dim P = AbrirPersonas()
                   ' The persons window opened after the reload offers the schedule under a name
                   ' starting with Mañana.
                   Assert.Contains(P.CBChHorarios.Items.Cast(Of String), Function(i) i.StartsWith("Mañana"))
                   ' Un cambio de horario programado para la persona, y su baja
                   Elegir(P, "Gomez")
                   P.TabControl1.SelectedTab = P.TabPage3
                   P.CBChHorarios.SelectedIndex = 0
                   ' Adding a scheduled change writes one line to FileHisHorarios; clicking its
                   ' grid row and deleting it leaves the file empty.
                   P.AgregarCH.PerformClick()
                   Assert.Single(File.ReadAllLines(FileHisHorarios))
                   Clic(P.GridChH, 0, 1)
                   P.EliminarCH.PerformClick()
                   Assert.Empty(File.ReadAllLines(FileHisHorarios))
                   ModuloControlHorario = False
               End Sub)
    End Sub
End Class
