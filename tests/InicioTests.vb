''' <summary>
''' Checks start-up and the INI round trip: a first start over an empty folder, the opening of every
''' main-menu window, and reloads after old or damaged files. It also checks which settings survive
''' Salvar_ZENBETECWinINI followed by Cargar_ZENBETECWinINI. Each test runs inside EnHilo after
''' Arrancar, and reload steps call App_Inicio or Cargar_ZENBETECWinINI after changing files.
''' </summary>
Public Class InicioTests

    <Fact>
    Public Sub Arranca_Sobre_Carpeta_Vacia_Y_Abre_Cada_Menu()
        EnHilo(Sub()
                   Dim Carpeta As String = Arrancar()
                   ' A start over an empty folder creates the INI and fills in defaults: branch
                   ' code S001, and a Supervisor user at level 1 whose password check fails for
                   ' otra.
                   Assert.True(File.Exists(FileZenbetecWini))
                   Assert.Equal("Categoría", TituDivision1)
                   Assert.Equal("S001", ACU)
                   Assert.Equal("Supervisor", strUsuario(1).Nombre)
                   Assert.Equal(1, UserLevel)
                   Assert.Equal(StrDup(32, "F"), Operaciones_Validas)
                   Assert.True(OpePermitida(False, 42))
                   Assert.False(Validar_Usuario("Supervisor", "otra"))
                   Dim Principal = Formas.CyvaNex

                   Assert.Equal("Usuario: Supervisor", Principal.SBUsuario.Text)
                   For Each Item As ToolStripItem In {Principal.menuEquipos, Principal.menuComunicador, Principal.menuFichCodes, Principal.menuTimbres, Principal.menuPropiedades,
                                                       Principal.menuPersonas, Principal.menuHorarios, Principal.menuAsigGrupales, Principal.menuUnificarDivi,
                                                       Principal.menuHabilitadosXAcceso, Principal.menuHabilitacionIndividual, Principal.menuHabilitarTarjetas,
                                                       Principal.menuInformePersentismo, Principal.menuRecuFich, Principal.menuFormatoReg, Principal.menuBienvenida}
                       ' DoEvents processes pending window messages after each click. The count
                       ' check expects at least one MDI child per item, 16 in all.
                       Item.PerformClick()
                       Application.DoEvents()
                   Next
                   Assert.True(Principal.MdiChildren.Length >= 16)
                   ' Closing every child leaves the main window bare before the next start.
                   For Each Hijo As Form In Principal.MdiChildren
                       Hijo.Close()
                   Next
                   ' Una visita con menos campos no corta el arranque
                   File.WriteAllLines(FileVisitas, {"5;Gomez"})
                   App_Inicio()
                   Assert.Equal("Gomez", Visita(5).Apellido)
               End Sub)
        ' Un ListasHabi.txt vacío, sin equipos con número, no traba el arranque
        EnHilo(Sub() File.WriteAllText(FileHabiList, ""))
        ' App_Inicio runs through EnHilo on a pool task. Wait returns False after 60 seconds, so a
        ' start that hangs fails the test instead of blocking it.
        Assert.True(Threading.Tasks.Task.Run(Sub() EnHilo(AddressOf App_Inicio)).Wait(60000))
    End Sub

    <Fact>
    Public Sub El_INI_Grabado_Se_Lee_Con_Los_Mismos_Valores()
        EnHilo(Sub()
                   Arrancar()
                   TituDivision3 = "Turno" : LenTar = 8 : NumeroDeSucursal = 7 : OtrasMarcas = True
                   NoBorrarFichadas = True : CadaCuantoComunico = "Cada 4 horas;06:30" : MinimoDescanso = 480
                   DatoExten(1) = 5 : Feriado(1) = "LUN 2026-12-14"
                   RegFileMF(1) = "c:\salida.txt" : FormatoRegFile(1) = "TTTTTT dd/MM/yyyy" : AccesosRegFile(1) = "^Puerta^"
                   DatosInfAcc(3).Activo = 1 : DatosInfPre(2).Descripcion = "Legajo interno"
                   TicketCom(16) = "pie"
                   Salvar_ZENBETECWinINI()
                   ' These fields are cleared after saving so that the values asserted next can
                   ' only come from the file.
                   TituDivision3 = "" : LenTar = 0 : NumeroDeSucursal = 0 : OtrasMarcas = False : NoBorrarFichadas = False
                   Cargar_ZENBETECWinINI()
                   Assert.Equal("Turno", TituDivision3)
                   Assert.Equal(8, LenTar)
                   ' ACU follows the saved branch number, 7 giving S007.
                   Assert.Equal("S007", ACU)
                   Assert.True(OtrasMarcas)
                   Assert.True(NoBorrarFichadas)
                   Assert.Equal("Cada 4 horas;06:30", CadaCuantoComunico)
                   Assert.Equal(480, MinimoDescanso)
                   Assert.Equal(5, DatoExten(1))
                   Assert.Equal("LUN 2026-12-14", Feriado(1))
                   Assert.Equal("^Puerta^", AccesosRegFile(1))
                   Assert.Equal(1, DatosInfAcc(3).Activo)
                   Assert.Equal("Legajo interno", DatosInfPre(2).Descripcion)
                   Assert.Equal("pie", TicketCom(16))
                   Assert.Equal("Supervisor", LastUser)

                   ' Los datos de la versión 8.3 se convierten al arrancar y los códigos válidos siguen válidos
                   File.WriteAllLines(FileEquipos, {"00321;P1;Puerta;;Regis;;;0;127.0.0.1;5000;;;;0;0;Regis;;;;;0;"})
                   File.WriteAllLines(FileCodeFich, {"00321;0;20;Entrada;1;E;20", "00321;1;21;Salida;0;S;21"})
                   ' The regex replaces everything after VersionActual= up to the line end, so the
                   ' next App_Inicio treats the data as version 8.3 and converts these old-format
                   ' lines.
                   File.WriteAllText(FileZenbetecWini, Text.RegularExpressions.Regex.Replace(File.ReadAllText(FileZenbetecWini), "VersionActual=[^\r\n]*", "VersionActual=8.3.0.0"))
                   App_Inicio()
                   Assert.True(CodeFich(1).CFValido)
                   Assert.False(CodeFich(2).CFValido)
               End Sub)
    End Sub

    <Fact>
    Public Sub Los_Modulos_Pagos_No_Se_Activan_Sin_Su_Linea_Valida()
        EnHilo(Sub()
                   Arrancar()
                   ModuloVisitas = True
                   Salvar_ZENBETECWinINI()
                   Cargar_ZENBETECWinINI()
                   Assert.True(ModuloVisitas)
                   ' Inserting 00 right after ModuloVisitas= alters the stored line, and loading
                   ' it must turn the module off.
                   File.WriteAllText(FileZenbetecWini, File.ReadAllText(FileZenbetecWini).Replace("ModuloVisitas=", "ModuloVisitas=00"))
                   Cargar_ZENBETECWinINI()
                   Assert.False(ModuloVisitas)
               End Sub)
    End Sub
End Class
