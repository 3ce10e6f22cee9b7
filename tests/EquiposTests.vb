''' <summary>
''' Tests the device screens: adding, editing, deleting, chimes and punch codes, each checked
''' against the data files the program writes. Agregar and Editar go through the device list menus
''' and return the detail form, with the Regis form handled through the EquiposM33 members so both
''' models are driven the same way. Saves are checked line by line in FileEquipos, FileCodeFich and
''' FileHabiList, and reloads check that the same values come back into the controls. The chime test
''' also sends the program to a TerminalDePrueba and compares the exact commands it logged.
''' </summary>
Public Class EquiposTests

    Private Function Agregar(ByVal Tipo As String) As CyvaNex.EquiposM33
        Formas.CyvaNex.menuEquipos.PerformClick()
        Formas.Equipos.menuAgregar.PerformClick()
        Formas.Equipos.CBtiposEqu.SelectedItem = Tipo
        ' The CType lets callers use the same members on the M33 and Regis forms.
        Return If(Tipo = "M33", Formas.EquiposM33, CType(Formas.EquiposRegis, CyvaNex.EquiposM33))
    End Function

    Private Function Editar(ByVal Fila As Integer) As CyvaNex.EquiposM33
        Dim E = Formas.Equipos
        ' Refreshes the list from the files first, so the row index points at what was just saved.
        E.menuActualizar.PerformClick()
        Seleccionar(E.Grid1, Fila)
        E.menuEditar.PerformClick()
        Return Formas.EquiposM33
    End Function

    <Fact>
    Public Sub Un_Equipo_Agregado_Queda_En_El_Archivo_Y_Vuelve_Con_Sus_Datos_Y_Codigos()
        EnHilo(Sub()
                   Arrancar()
                   Dim D = Agregar("M33")
                   D.inSerie.Text = "321" : D.inCodigo.Text = "M1" : D.inDescripcion.Text = "Molinete"
                   D.inIP.Text = "127.0.0.1" : D.inPuerto.Text = "5000" : D.UDHuso.Value = -3 : D.CBVisor.SelectedIndex = 2
                   D.GridVC.Item("Acceso", 0).Value = "Molinete entrada"
                   D.GridVC.Item("EntraP", 0).Value = True
                   D.GridVC.Item("Valido", 8).Value = False
                   D.Salvar.PerformClick()
                   ' The serial "321" is saved padded to 00321. The line also carries port 5000,
                   ' Seteos 9 and time zone -3 in the last column.
                   Assert.Contains("1;00321;M1;Molinete;;M33;;;0;127.0.0.1;5000;;;;0;9;M33;;;;;-3;", File.ReadAllLines(FileEquipos))
                   ' Saving a new device writes exactly 8 lines starting with its serial into the
                   ' habilitation list.
                   Assert.Equal(8, File.ReadAllLines(FileHabiList).Count(Function(L) L.StartsWith("00321")))
                   ' The first code row, with its access text and EntraP ticked, is saved with the
                   ' E property.
                   Assert.Contains("00321;0;20;20;Molinete entrada;1;E;", File.ReadAllLines(FileCodeFich))
                   D.Close()

                   ' Otro equipo con el mismo código no se guarda
                   Dim R = Agregar("Regis")
                   R.inSerie.Text = "654" : R.inCodigo.Text = "M1" : R.inDescripcion.Text = "Puerta"
                   R.Salvar.PerformClick()
                   Assert.Contains("Código repetido en otro equipo", Vistos)
                   ' The rejected save leaves the line count at 2, the same as after the first
                   ' device.
                   Assert.Equal(2, File.ReadAllLines(FileEquipos).Length)
                   R.inCodigo.Text = "P1"
                   R.Salvar.PerformClick()
                   ' A Regis device with no IP saves port 0 and Seteos 0, and gets the next Id, 2.
                   Assert.Contains("2;00654;P1;Puerta;;Regis;;;0;;0;;;;0;0;Regis;;;;;0;", File.ReadAllLines(FileEquipos))
                   R.Close()

                   ' Otro del mismo modelo a continuación
                   R = Agregar("Regis")
                   ' Adding again right after closing must show the form again.
                   Assert.True(R.Visible)
                   R.inSerie.Text = "655" : R.inCodigo.Text = "P2" : R.inDescripcion.Text = "Portón"
                   R.Salvar.PerformClick()
                   Assert.Contains("3;00655;P2;Portón;;Regis;;;0;;0;;;;0;0;Regis;;;;;0;", File.ReadAllLines(FileEquipos))
                   R.Close()

                   ' Una línea en blanco al final del archivo no oculta los equipos
                   File.AppendAllText(FileEquipos, vbCrLf)
                   Cargar_Equipos()
                   ' The trailing blank line must not stop the read: MaxIdEqu 3 means all three
                   ' devices were loaded.
                   Assert.Equal(3, MaxIdEqu)
                   Cargar_Codigos_De_Fichadas()
                   D = Editar(0)
                   ' On edit the serial is read-only, because the other files key their lines by
                   ' it.
                   Assert.True(D.inSerie.ReadOnly)
                   Assert.Equal("Molinete", D.inDescripcion.Text)
                   Assert.Equal(-3D, D.UDHuso.Value)
                   Assert.Equal(2, D.CBVisor.SelectedIndex)
                   Assert.Equal("Molinete entrada", D.GridVC.Item("Acceso", 0).Value)
                   Assert.Equal(True, D.GridVC.Item("EntraP", 0).Value)
                   Assert.Equal(False, D.GridVC.Item("Valido", 8).Value)
                   ' An untouched code row shows the default access text, serial plus reader
                   ' number.
                   Assert.Equal("00321 Lector 1", D.GridVC.Item("Acceso", 1).Value)
                   D.inUbicacion.Text = "Acceso norte"
                   D.Salvar.PerformClick()
                   ' Editing rewrites the same Id-1 line with the new location in place, instead
                   ' of adding a line.
                   Assert.Contains("1;00321;M1;Molinete;Acceso norte;M33;;;0;127.0.0.1;5000;;;;0;9;M33;;;;;-3;", File.ReadAllLines(FileEquipos))
               End Sub)
    End Sub

    <Fact>
    Public Sub Eliminar_Un_Equipo_Quita_Sus_Lineas_De_Cada_Archivo()
        EnHilo(Sub()
                   Arrancar()
                   ' Each of the five files gets one line per serial, so every file can be checked
                   ' for removal of 13579 and survival of 24680.
                   File.WriteAllLines(FileEquipos, {"1;13579;A;Uno;;Regis;;;0;;0;;;;0;0;Regis;;;;;0;", "2;24680;B;Dos;;Regis;;;0;;0;;;;0;0;Regis;;;;;0;"})
                   File.WriteAllLines(FileCodeFich, {"13579;0;20;20;Uno;1;;", "24680;0;20;20;Dos;1;;"})
                   File.WriteAllLines(FileTimbres, {"Serie;Hora;DLMXJVSF;Duracion;Descripcion;", "13579;08:00;01111100;5;", "24680;09:00;01111100;5;"})
                   File.WriteAllLines(FileParamEqu, {"13579 20260101000000", "PARAMETROS UNO", "24680 20260101000000", "PARAMETROS DOS"})
                   File.WriteAllLines(FileHabiList, {"13579 0" & StrDup(8192, "0"), "24680 0" & StrDup(8192, "0")})
                   App_Inicio()
                   Formas.CyvaNex.menuEquipos.PerformClick()
                   Dim E = Formas.Equipos
                   Seleccionar(E.Grid1, 0)
                   ' Queues "Yes" for the confirmation box before the delete is clicked.
                   Responder("Yes")
                   E.menuEliminar.PerformClick()
                   For Each Archivo As String In {FileEquipos, FileCodeFich, FileTimbres, FileParamEqu, FileHabiList}
                       Dim Texto As String = File.ReadAllText(Archivo)
                       Assert.DoesNotContain("13579", Texto)
                       Assert.Contains("24680", Texto)
                   Next
                   Assert.Equal(1, E.Grid1.Rows.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub Los_Timbres_Guardados_Vuelven_Y_Se_Mandan_En_Orden_Al_Equipo()
        EnHilo(Sub()
                   Arrancar()
                   Using T As New TerminalDePrueba("00321")
                       Cargar_Equipo_Y_Persona("00321", T.Puerto, "M33")
                       Formas.CyvaNex.menuTimbres.PerformClick()
                       Dim S = Formas.TimbresSirenas
                       S.EquList.SelectedIndex = 0
                       S.menuEditar.PerformClick()
                       S.menuAgregar.PerformClick()
                       Escribir(S.GridT, "Duracion", 0, "5")
                       ' La hora queda a medio escribir en la celda cuando se agrega otra fila
                       Seleccionar(S.GridT, 0)
                       S.GridT.BeginEdit(True)
                       S.GridT.EditingControl.Text = "0730"
                       S.menuAgregar.PerformClick()
                       Escribir(S.GridT, "Hora", 1, "12:00")
                       Escribir(S.GridT, "Duracion", 1, "3")
                       For Each Dia As String In {"LUN", "MAR", "MIE", "JUE", "VIE"}
                           ' The columns follow DLMXJVSF. Clearing Monday to Friday and setting
                           ' Saturday and holiday gives "00000011", while the first row keeps
                           ' "01111100".
                           Escribir(S.GridT, Dia, 1, False)
                       Next
                       Escribir(S.GridT, "SAB", 1, True)
                       Escribir(S.GridT, "FER", 1, True)
                       ' Una hora inválida avisa y deja al usuario en la celda
                       Seleccionar(S.GridT, 1)
                       S.GridT.BeginEdit(True)
                       ' "2599" is not a valid hour. Leaving the cell must warn and keep column 0
                       ' current, and CancelEdit then restores 12:00.
                       S.GridT.EditingControl.Text = "2599"
                       S.GridT.CurrentCell = S.GridT.Item("Duracion", 1)
                       Assert.Contains("Hora inválida", Vistos)
                       Assert.Equal(0, S.GridT.CurrentCell.ColumnIndex)
                       S.GridT.CancelEdit()
                       S.menuSalvar.PerformClick()
                       Cargar_Timbres()
                       Assert.Equal("07:30", Timbres(1).Hora)
                       Assert.Equal("01111100", Timbres(1).Dias)
                       Assert.Equal("00000011", Timbres(2).Dias)
                       Assert.Equal(3, Timbres(2).Duracion)
                       S.menuProgramar.PerformClick()
                       ' The commands are compared as an exact ordered sequence, with the 07:30
                       ' chime sent before the 12:00 ones.
                       Assert.Equal({"E0Q", "WFFF02800", "E7A073005", "E6A120003", "E9A120003"}, T.Comandos())

                       ' Con los 128 lugares ocupados entre este equipo y otro no se agrega otro timbre
                       File.AppendAllLines(FileTimbres, Enumerable.Range(0, 126).Select(Function(n) $"99999;{n \ 60:00}:{n Mod 60:00};01111100;5;"))
                       Cargar_Timbres()
                       ' Going through -1 forces the selection-change event, so the grid reloads
                       ' from the new Timbres.
                       S.EquList.SelectedIndex = -1
                       S.EquList.SelectedIndex = 0
                       S.menuEditar.PerformClick()
                       S.menuAgregar.PerformClick()
                       Assert.Contains("La cantidad de timbres está completa", Vistos)
                       Assert.Equal(2, S.GridT.Rows.Count)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub Los_Codigos_Editados_Se_Guardan_Y_Cerrar_Cierra()
        EnHilo(Sub()
                   Arrancar()
                   Cargar_Equipo_Y_Persona("00321", 5000)
                   Formas.CyvaNex.menuFichCodes.PerformClick()
                   Dim F = Formas.FichCodes
                   ' Column 3 of the second row is the replacement code, so code 21 is saved with
                   ' replacement 20.
                   F.Grid1.Item(3, 1).Value = "20"
                   F.Grid1.Item(8, 0).Value = True
                   F.menuSalvar.PerformClick()
                   ' The header is rewritten, and the first row's properties become "EP" because
                   ' of the ticked column 8.
                   Assert.Equal({"Serie;Lector;Codigo;Reemplazo;Acceso;CFValido;Propiedades", "00321;0;20;20;Entrada;1;EP;", "00321;0;21;20;Salida;1;S;"}, File.ReadAllLines(FileCodeFich))
                   F.menuSalir.PerformClick()
                   Assert.True(F.IsDisposed)
               End Sub)
    End Sub
End Class

''' <summary>
''' Changing a serial restarts the application through Application.Restart, so the test runs the
''' Arnes helper as a separate mono process. It prepares the files in EnHilo, answers "777", "No"
''' and "OK" to the dialogs, and then checks that the new padded serial 00777 replaced 13579 in all
''' three files.
''' </summary>
Public Class CambioDeSerieTests
    <Fact>
    Public Sub Cambiar_El_Numero_De_Serie_Pasa_Sus_Codigos_Y_Timbres_Al_Nuevo()
        ' Declared outside the lambda so the folder path survives after EnHilo returns.
        Dim Carpeta As String = ""
        EnHilo(Sub()
                   Carpeta = Arrancar()
                   File.WriteAllLines(FileEquipos, {"1;13579;A;Uno;;M33;;;0;;0;;;;0;0;M33;;;;;0;"})
                   File.WriteAllLines(FileCodeFich, {"13579;0;20;20;Uno;1;;"})
                   File.WriteAllLines(FileTimbres, {"Serie;Hora;DLMXJVSF;Duracion;Descripcion;", "13579;08:00;01111100;5;"})
               End Sub)
        Dim Exe As String = Path.Combine(Path.GetDirectoryName(GetType(CambioDeSerieTests).Assembly.Location), "Arnes.exe")
        ' The trailing separator is trimmed because Arnes appends its own to the folder it
        ' receives.
        Dim Proceso As Process = Process.Start(New ProcessStartInfo("mono", $"""{Exe}"" ""{Carpeta.TrimEnd(Path.DirectorySeparatorChar)}"" 777 No OK") With {.UseShellExecute = False})
        Assert.True(Proceso.WaitForExit(60000))
        ' The marker file exists only if the restart notice was shown, which confirms that the
        ' change was accepted.
        Assert.True(File.Exists(Carpeta & "reiniciado"))
        For Each Archivo As String In {"Archivos/Equipos.txt", "Archivos/FileCodeFich.txt", "Archivos/Timbres.txt"}
            Dim Texto As String = File.ReadAllText(Path.Combine(Carpeta, Archivo))
            Assert.Contains("00777", Texto)
            Assert.DoesNotContain("13579", Texto)
        Next
    End Sub
End Class
