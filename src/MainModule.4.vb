' Holds module-wide settings and the routines that save them to flat text files. Each Salvar_
' routine calls a backup helper, opens the shared TempFile path on a free file number, writes the
' whole content, and closes it. It then deletes the target file if Dir finds it and renames
' TempFile onto the target. All four writers use the same TempFile, so one must finish its rename
' before another starts.
Partial Module MainModule

    '--- Variables que se siven de lo que hay en el ZENBETECWin.INI ---

    Public HayEquiposDeComedor As Boolean
    ''' <summary>
    ''' The five Modulo flags are written to [ModulosExtras] only when true. The value is
    ''' Encriptar_Texto2 applied to the key's own name, so a false flag leaves no line at all.
    ''' </summary>
    Public ModuloControlHorario As Boolean
    ''' <summary>
    ''' Saved only as "ConOtrasMarcas=1" when true; when false the key is simply absent.
    ''' </summary>
    Public OtrasMarcas As Boolean
    Public ModuloVisitas As Boolean
    Public ModuloComedor As Boolean
    Public ModuloPresentismo As Boolean
    Public ModuloEmails As Boolean
    ''' <summary>
    ''' When ModuloPresentismo is true and this is non-empty, the saved line is "DEMOPRES" followed
    ''' by this value with no equals sign, in place of the encrypted ModuloPresentismo entry.
    ''' </summary>
    Public VenceDemoPres As String
    Public TipoLoginAD As Boolean
    Public GenFichComuni As Boolean
    Public GenFichPriUlt As Boolean


    Public Licencia As String


    '/////////////////////////////////////////////////////////////

    Public Mostrar_Bienvenida As Boolean
    Public MultiplesFS As Boolean
    Public ActualizarSiempreHora As Boolean
    Public LastUser As String
    Public MonitHue As Boolean
    ''' <summary>
    ''' An empty value is never saved as empty; it is replaced by a fixed default string.
    ''' </summary>
    Public LenCamposExp As String

    ''' <summary>
    ''' Only indices 1 to 64 are saved, and empty entries are skipped, so the saved list has no
    ''' gaps.
    ''' </summary>
    Public Feriado() As String
    Public SinPersonas As Boolean
    Public ObliApellido As Boolean
    Public ObliNombre As Boolean
    Public ObliLegajo As Boolean
    Public ObliTarjeta1 As Boolean
    ''' <summary>
    ''' FiMaEnt and FiMaSal are saved padded to two characters by Right("00" &amp; value, 2): "5"
    ''' becomes "05" and "123" becomes "23".
    ''' </summary>
    Public FiMaEnt As String
    Public FiMaSal As String
    Public PuertoEnrol As String
    Public EliminarRepetidas As Boolean
    Public PermitirBajadas As Boolean
    Public NoBorrarFichadas As Boolean
    ''' <summary>
    ''' Its text is not saved. Any non-empty value is replaced by the save moment's date as an
    ''' eight-digit yyyyMMdd stamp.
    ''' </summary>
    Public BajarAlInicio As String
    ''' <summary>
    ''' Saved under the key LoopComu, not under its own name.
    ''' </summary>
    Public CadaCuantoComunico As String
    ''' <summary>
    ''' FormatoRegFile, RegFileMF, AccesosRegFile, CorreoRegFile and EmisorRegFile are parallel by
    ''' index 0 to 9 and are saved together as one semicolon row per index.
    ''' </summary>
    Public FormatoRegFile() As String
    Public RegFileMF() As String
    Public AccesosRegFile() As String
    Public CorreoRegFile() As String
    Public EmisorRegFile() As String
    ''' <summary>
    ''' Scratch path shared by every Salvar_ routine; each one overwrites it and then renames it
    ''' away.
    ''' </summary>
    Public TempFile As String
    Public NumeroDeSucursal As Integer
    Public QueIdentificaHuella As Integer


    ''' <summary>
    ''' Writes every general setting to TempFile, then deletes FileZenbetecWini and renames TempFile
    ''' over it. Sections come out in a fixed order, and flags are written as "1" or "0".
    ''' </summary>
    Public Sub Salvar_ZENBETECWinINI()
        Dim I As Integer, FN As Integer
        Dim DatoInfPresDescripcion As String = DatosInfPre(14).Descripcion
        Dim DatoInfPresActivoInt As Integer

        'Anoto si estaba la opcion de info de presentismo activada antes de hacerlo
        DatoInfPresActivoInt = DatosInfPre(14).Activo

        ' The backup is taken before TempFile is written, so it holds the settings as they were
        ' before this save.
        Hacer_Backups_Ini("ZENBETECWin")

        '//////////////////////////////////////////////////////////////

        FN = FreeFile()

        ' Output mode creates TempFile or truncates whatever an earlier save left there.
        FileOpen(FN, TempFile, OpenMode.Output)

        'Indica que efectivamente estamos grabando los datos de Generales
        PrintLine(FN, "[Generales]")
        ' Takes the user from the status bar text with the "Usuario: " prefix removed, so
        ' "Usuario: admin" is saved as "admin".
        PrintLine(FN, "LastUser=" & Replace(CyvaNex.SBUsuario.Text, "Usuario: ", ""))
        ' The running application's version at save time is written, not a value read earlier.
        PrintLine(FN, "VersionActual=" & Application.ProductVersion)
        PrintLine(FN, "Licencia=" & Licencia)
        PrintLine(FN, "NumeroDeSucursal=" & NumeroDeSucursal)
        PrintLine(FN, "LenTar=" & LenTar)
        PrintLine(FN, "Division1=" & TituDivision1)
        PrintLine(FN, "Division2=" & TituDivision2)
        PrintLine(FN, "Division3=" & TituDivision3)
        PrintLine(FN, "Division4=" & TituDivision4)
        PrintLine(FN, "Division5=" & TituDivision5)
        PrintLine(FN, "Division6=" & TituDivision6)
        PrintLine(FN, "Division7=" & TituDivision7)
        ' Boolean settings are saved as "1" or "0" through IIf.
        PrintLine(FN, "SinPerson=" & IIf(SinPersonas, "1", "0"))
        PrintLine(FN, "ObliApell=" & IIf(ObliApellido, "1", "0"))
        PrintLine(FN, "ObliNombr=" & IIf(ObliNombre, "1", "0"))
        PrintLine(FN, "ObliLegaj=" & IIf(ObliLegajo, "1", "0"))
        PrintLine(FN, "ObliTNDoc=" & IIf(ObliTNDoc, "1", "0"))
        PrintLine(FN, "ObliTarje=" & IIf(ObliTarjeta1, "1", "0"))
        PrintLine(FN, "LegEsTarj=" & IIf(LegEsTarj, "1", "0"))
        PrintLine(FN, "VerCumples=" & IIf(VerCumples, "1", "0"))
        PrintLine(FN, "LenCamposExp=" & IIf(LenCamposExp = "", "015030020012010010030030030030030030030008008001", LenCamposExp))
        PrintLine(FN, "LoopComu=" & CadaCuantoComunico)
        PrintLine(FN, "TipoLoginAD=" & IIf(TipoLoginAD = True, "1", "0"))
        PrintLine(FN, "EquiposDeComedor=" & IIf(HayEquiposDeComedor = True, "1", "0"))
        PrintLine(FN, "GeneFich=" & IIf(GenFichComuni = True, "1", "0"))
        PrintLine(FN, "GeneFPyU=" & IIf(GenFichPriUlt = True, "1", "0"))

        If OtrasMarcas = True Then PrintLine(FN, "ConOtrasMarcas=1")
        PrintLine(FN, "AnchoPanel1=" & AnchoPanel1)
        PrintLine(FN, "AltoPanel1=" & AltoPanel1)
        PrintLine(FN, "Bienvenida=" & IIf(Mostrar_Bienvenida = True, "1", "0"))
        PrintLine(FN, "FiMaEnt=" & Right("00" & FiMaEnt, 2))
        PrintLine(FN, "FiMaSal=" & Right("00" & FiMaSal, 2))
        PrintLine(FN, "DatoExtendido0=" & DatoExten(0))
        PrintLine(FN, "DatoExtendido1=" & DatoExten(1))
        PrintLine(FN, "DatoExtendido2=" & DatoExten(2))
        PrintLine(FN, "PuertoEnrol=" & PuertoEnrol)
        PrintLine(FN, "NoBorrarFichadas=" & IIf(NoBorrarFichadas = True, "1", "0"))
        PrintLine(FN, "EliminarRepetidas=" & IIf(EliminarRepetidas = True, "1", "0"))
        PrintLine(FN, "PermitirBajadas=" & IIf(PermitirBajadas = True, "1", "0"))
        PrintLine(FN, "BajarAlInicio=" & IIf(BajarAlInicio <> "", Format(Now, "yyyyMMdd"), ""))
        PrintLine(FN, "ComoSeIngresanNoAp=" & ComoSeIngresanNoAp)
        PrintLine(FN, "MultiplesFS=" & IIf(MultiplesFS = True, "1", "0"))
        PrintLine(FN, "ActualizarSiempreHora=" & IIf(ActualizarSiempreHora = True, "1", "0"))
        PrintLine(FN, "QueIdentificaHuella=" & QueIdentificaHuella)
        PrintLine(FN, "MonitHue=" & IIf(MonitHue = True, "1", "0"))

        'Indica que hay otros modulos habilitados sobre el de control horario
        PrintLine(FN, "[ModulosExtras]")
        ' Only enabled modules get a line, so the section header is written even when no module
        ' follows it.
        If ModuloComedor = True Then PrintLine(FN, "ModuloComedor=" & Encriptar_Texto2("ModuloComedor"))

        If ModuloPresentismo = True Then
            If VenceDemoPres = "" Then
                PrintLine(FN, "ModuloPresentismo=" & Encriptar_Texto2("ModuloPresentismo"))
            Else
                PrintLine(FN, "DEMOPRES" & VenceDemoPres)
            End If
        End If

        If ModuloControlHorario Then PrintLine(FN, "ModuloControlHorario=" & Encriptar_Texto2("ModuloControlHorario"))

        If ModuloEmails Then PrintLine(FN, "ModuloEmails=" & Encriptar_Texto2("ModuloEmails"))

        If ModuloVisitas Then PrintLine(FN, "ModuloVisitas=" & Encriptar_Texto2("ModuloVisitas"))


        '//////////////////////////////////////////////////////////////
        PrintLine(FN, "[DatosInfAcc]")
        ' Exactly 19 entries, indices 0 to 18, each saved as "Descripcion;Activo", including ones
        ' with an empty description.
        For I = 0 To 18
            PrintLine(FN, DatosInfAcc(I).Descripcion & ";" & DatosInfAcc(I).Activo)
        Next

        PrintLine(FN, "[DatosInfPres]")
        ' Exactly 15 entries, indices 0 to 14, in the same "Descripcion;Activo" form.
        For I = 0 To 14
            PrintLine(FN, DatosInfPre(I).Descripcion & ";" & DatosInfPre(I).Activo)
        Next

        PrintLine(FN, "[Liquidación]")

        PrintLine(FN, "ChkFichCal=" & IIf(ChkFichCal = True, "1", "0"))
        PrintLine(FN, "ChkPriUlt=" & IIf(ChkPriUlt = True, "1", "0"))
        PrintLine(FN, "ChkMinimo12H=" & IIf(ChkMinimo12H = True, "1", "0"))
        PrintLine(FN, "MinimoDescanso=" & MinimoDescanso)

        PrintLine(FN, "[Fichadas]")
        For I = 0 To 9
            ' A row is saved only when both RegFileMF and FormatoRegFile are non-empty. The other
            ' three fields may be empty, and each row ends with a trailing semicolon.
            If RegFileMF(I) <> "" And FormatoRegFile(I) <> "" Then
                PrintLine(FN, RegFileMF(I) & ";" & FormatoRegFile(I) & ";" & AccesosRegFile(I) & ";" & CorreoRegFile(I) & ";" & EmisorRegFile(I) & ";")
            End If
        Next

        PrintLine(FN, "[TicketCom]")
        ' All 16 lines are written even when empty, so the section always has a fixed line count,
        ' unlike [Feriados].
        For I = 1 To 16
            PrintLine(FN, TicketCom(I))
        Next

        PrintLine(FN, "[TicketFic]")
        ' Likewise always 10 lines, indices 1 to 10.
        For I = 1 To 10
            PrintLine(FN, TicketFic(I))
        Next

        PrintLine(FN, "[Feriados]")
        For I = 1 To 64
            If Feriado(I) <> "" Then PrintLine(FN, Feriado(I))
        Next
        FileClose(FN)

        'Si habia un archivo ZENBETECWin.INI, lo elimino...
        If Dir(FileZenbetecWini, FileAttribute.Normal) <> "" Then Kill(FileZenbetecWini)

        'Y renombro el Input, que sera el nuevo archivo COMPLETO que usara el
        Rename(TempFile, FileZenbetecWini)

    End Sub

    ''' <summary>
    ''' Writes a header line with a trailing semicolon, then one row for each of Timbres(1) to
    ''' Timbres(128) whose Serie is non-empty. Data rows carry no trailing semicolon.
    ''' </summary>
    Public Sub Salvar_Timbres()

        Dim I As Integer
        Dim FN As Integer

        Hacer_Backups_Files("Timbres")

        FN = FreeFile()

        FileOpen(FN, TempFile, OpenMode.Output)

        PrintLine(FN, "Serie;Hora;DLMXJVSF;Duracion;Descripcion;")
        For I = 1 To 128
            If Timbres(I).Serie <> "" Then
                PrintLine(FN, Timbres(I).Serie & ";" & Timbres(I).Hora & ";" & Timbres(I).Dias & ";" & Timbres(I).Duracion & ";" & Timbres(I).Descripcion)
            End If
        Next
        FileClose(FN)

        ' Reloads the bells data after TempFile is closed and before the target file is replaced.
        Cargar_Timbres()

        'Si habia un archivo previo, lo elimino...
        If Dir(FileTimbres, FileAttribute.Normal) <> "" Then Kill(FileTimbres)

        'Y renombro el Input, que sera el nuevo archivo COMPLETO que usara el 
        Rename(TempFile, FileTimbres)

    End Sub

    ''' <summary>
    ''' Saves DatoMenu(1) to DatoMenu(100) with no header. A menu is kept only if its Descripcion is
    ''' non-empty, even when Codigo is set. Each row has eight fields plus a trailing semicolon.
    ''' </summary>
    Public Sub Salvar_Menus()

        Dim I As Integer
        Dim FN As Integer

        Hacer_Backups_Files("Menus")

        FN = FreeFile()

        FileOpen(FN, TempFile, OpenMode.Output)

        For I = 1 To 100
            If DatoMenu(I).Descripcion <> "" Then
                PrintLine(FN, DatoMenu(I).Codigo & ";" & DatoMenu(I).Descripcion & ";" & DatoMenu(I).Inicio & ";" & DatoMenu(I).Fin & ";" & DatoMenu(I).Precio1 & ";" & DatoMenu(I).Precio2 & ";" & DatoMenu(I).Precio3 & ";" & DatoMenu(I).Precio4 & ";")
            End If
        Next
        FileClose(FN)

        'Si habia un archivo previo, lo elimino...
        If Dir(FileMenus, FileAttribute.Normal) <> "" Then Kill(FileMenus)

        'Y renombro el Input, que sera el nuevo archivo COMPLETO que usara el 
        Rename(TempFile, FileMenus)

    End Sub

    ''' <summary>
    ''' Keeps a HabiList item only when its first five characters equal the Numero of some Equipo
    ''' from 1 to MaxEquipos. An item "00012..." survives only if some Equipo(N).Numero is "00012".
    ''' </summary>
    Public Sub Salvar_Habilitaciones()
        Dim FN As Integer
        Dim I As Integer
        Dim N As Integer

        Hacer_Backups_Files("ListasHabi")

        FN = FreeFile()

        FileOpen(FN, TempFile, OpenMode.Output)

        ' Items are written in list order. If MaxEquipos is zero or nothing matches, the saved
        ' file is empty.
        For I = 0 To HabiList.Items.Count - 1
            For N = 1 To MaxEquipos
                If Left(HabiList.Items(I), 5) = Equipo(N).Numero Then
                    PrintLine(FN, HabiList.Items(I))
                    ' Stops at the first matching equipment, so an item is written once even when
                    ' several equipments share that number.
                    Exit For
                End If
            Next
        Next

        FileClose(FN)

        'Si habia un archivo previo, lo elimino...
        If Dir(FileHabiList, FileAttribute.Normal) <> "" Then Kill(FileHabiList)

        'Y renombro el Input, que sera el nuevo archivo COMPLETO que usara el 
        Rename(TempFile, FileHabiList)

    End Sub


End Module
