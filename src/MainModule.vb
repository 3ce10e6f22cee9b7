' Starts the application and holds its shared state. App_Inicio builds the folder and file paths
' under DirApp, sizes the global tables, reads the INI settings and then runs each loader. Each
' loader fills the public arrays by index from a semicolon-separated text file, so App_Inicio must
' run before any of them. Dir, the argument-less Dir and Kill replace the Visual Basic versions so
' that file names match without regard to case outside Windows. Persona_En_El_Filtro applies a
' loaded filter to a person, and the session routines check names and passwords against the tables
' read by Cargar_Usuarios_Y_Perfiles.
Partial Module MainModule
    ''' <summary>
    ''' Used as an index into DatosInfPre: slot 11 holds the seventh division title in
    ''' Cargar_Defaults, after slots 5 to 10 for the first six.
    ''' </summary>
    Public Const QtyCamposFichadas As Int32 = 11 'Tots els 7 + 3 espais especials, 'Acceso' i 'Legajo'
    ''' <summary>
    ''' Length of a card number; Cargar_Defaults sets 6 and the INI key LenTar can replace it.
    ''' </summary>
    Public LenTar As Integer

    'Fin de EquipoS
    Public Equipo() As strEquipo '(1 To MaxEquipos)
    ''' <summary>
    ''' Set to 500 in App_Inicio before the ReDim that uses it; Cargar_Equipos loops up to it.
    ''' </summary>
    Public MaxEquipos As Integer

    ''' <summary>
    ''' Slots from 1 hold the filters read by Cargar_Filtros, followed by an entry with an empty
    ''' Nombre; Persona_En_El_Filtro treats filter 0 as letting everyone through.
    ''' </summary>
    Public FiltrosPer() As strFiltros '(0To15)    'Activar_Filtro

    ''' <summary>
    ''' Indexed by the division ID read from Divisiones.txt, not by line order.
    ''' </summary>
    Public DatoDivis() As strDivision
    ''' <summary>
    ''' Slots 1 to 128 are cleared by Cargar_Timbres and then filled in file order.
    ''' </summary>
    Public Timbres() As strTimbres '(1 To 128)
    ''' <summary>
    ''' Fifteen rows, 0 to 14, each a description and an Activo flag; Cargar_Defaults fills them and
    ''' the DatosInfPres section of the INI overwrites them by row.
    ''' </summary>
    Public DatosInfPre() As strQueDatos '(0 To 14)    'Impresiones y pantallas
    Public DatoMenu() As strMenus
    ''' <summary>
    ''' ID found on the last non-blank line of Divisiones.txt, or 0 when that file has no data
    ''' lines.
    ''' </summary>
    Public MaxIdDivi As Integer
    ''' <summary>
    ''' After Cargar_Equipos this is the Id on the last data line of Equipos.txt, so it is the
    ''' highest loaded Id only when the file lists equipment in rising order.
    ''' </summary>
    Public MaxIdEqu As Integer 'Ultimo ID con Equipo cargado en Memoria!!!
    ''' <summary>
    ''' Number of divisions of each type, indexed by the Tipo field; Cargar_Divisiones resets slots
    ''' 1 to 7 and adds one per line.
    ''' </summary>
    Public MaxQtyXDivi() As Integer
    ''' <summary>
    ''' True only when the INI key LegEsTarj is "1".
    ''' </summary>
    Public LegEsTarj As Boolean '12-10-2011

    ''' <summary>
    ''' Titles of the seven division types, read from the INI keys Division1 to Division7;
    ''' Cargar_Defaults copies whatever they hold at that moment into DatosInfPre rows 5 to 11.
    ''' </summary>
    Public TituDivision1 As String
    Public TituDivision2 As String
    Public TituDivision3 As String
    Public TituDivision4 As String
    Public TituDivision5 As String
    Public TituDivision6 As String
    Public TituDivision7 As String

    ''' <summary>
    ''' These three flags start False in Cargar_Defaults and become True only when their INI key is
    ''' exactly "1".
    ''' </summary>
    Public ChkFichCal As Boolean
    Public ChkPriUlt As Boolean
    Public ChkMinimo12H As Boolean
    Public CorteDelInforme As String = ""   ' El corte (break) con que se hizo el último informe
    ''' <summary>
    ''' Minutes; 0 by default and set with Val from the INI key MinimoDescanso.
    ''' </summary>
    Public MinimoDescanso As Integer
    ''' <summary>
    ''' Three values, indexes 0 to 2, defaulting to 0, 3 and 2 and replaced by the INI keys
    ''' DatoExtendido0 to DatoExtendido2.
    ''' </summary>
    Public DatoExten() As Int32

    ''' <summary>
    ''' Full paths filled in by App_Inicio; each loader checks its file with this module's Dir
    ''' before opening it.
    ''' </summary>
    Public FileEquipos As String
    Public FileTimbres As String
    Public FileMenus As String
    Public FileFiltrosPerso As String
    Public FileDivisiones As String
    Public FileParamEqu As String

    ''' <summary>
    ''' Resets the settings the INI can override, so keys missing from the file keep these values.
    ''' It runs inside Cargar_ZENBETECWinINI before the file is read, so the division titles copied
    ''' into DatosInfPre are the ones held before that read; a DatosInfPres section in the INI then
    ''' replaces the rows it lists.
    ''' </summary>
    Private Sub Cargar_Defaults()
        LenTar = 6
        '------------------------------
        DatoExten(0) = 0
        DatoExten(1) = 3
        DatoExten(2) = 2
        '---------------------------------
        ChkFichCal = False
        ChkPriUlt = False
        ChkMinimo12H = False
        LegEsTarj = False
        MinimoDescanso = 0  'mínimo descanso entre jornadas  (en MINUTOS)
        '--------------------------------------------
        DatosInfPre(0).Descripcion = "Apellido y nombre"
        DatosInfPre(0).Activo = "1"
        DatosInfPre(1).Descripcion = "Documento"
        DatosInfPre(1).Activo = "0"
        DatosInfPre(2).Descripcion = "Legajo"
        DatosInfPre(2).Activo = "1"
        DatosInfPre(3).Descripcion = "Tarjeta"
        DatosInfPre(3).Activo = "0"
        DatosInfPre(4).Descripcion = "Acceso"
        DatosInfPre(4).Activo = "0"
        DatosInfPre(5).Descripcion = TituDivision1
        DatosInfPre(5).Activo = "0"
        DatosInfPre(6).Descripcion = TituDivision2
        DatosInfPre(6).Activo = "0"
        DatosInfPre(7).Descripcion = TituDivision3
        DatosInfPre(7).Activo = "0"
        DatosInfPre(8).Descripcion = TituDivision4
        DatosInfPre(8).Activo = "0"
        DatosInfPre(9).Descripcion = TituDivision5
        DatosInfPre(9).Activo = "0"
        DatosInfPre(10).Descripcion = TituDivision6
        DatosInfPre(10).Activo = "0"
        DatosInfPre(QtyCamposFichadas).Descripcion = TituDivision7
        DatosInfPre(QtyCamposFichadas).Activo = "0"
        DatosInfPre(12).Descripcion = "Fecha Ingreso"
        DatosInfPre(12).Activo = "0"
        DatosInfPre(13).Descripcion = "Fecha Egreso"
        DatosInfPre(13).Activo = "0"
        DatosInfPre(14).Descripcion = "0" 'vacio
        DatosInfPre(14).Activo = "0"
    End Sub

    ''' <summary>
    ''' Reads Divisiones.txt as id;tipo;nombre;propi, where the first three fields end in ';' and
    ''' the rest of the line is Propi. Each line fills the DatoDivis slot named by its own id and
    ''' adds one to MaxQtyXDivi for its Tipo. For example "12;3;Ventas;0" fills DatoDivis(12) with
    ''' Tipo 3 and Nombre "Ventas" and raises MaxQtyXDivi(3) by one.
    ''' </summary>
    Public Sub Cargar_Divisiones()
        ' The counts are reset first so a reload doesn't add to the previous totals.
        For i As Integer = 1 To 7 'Tantas Divis como "solapas" de categorías (parametrizable)
            MaxQtyXDivi(i) = 0
        Next 'i
        ' With no file the divisions keep their old contents and only the counts are zero.
        If Dir(FileDivisiones) <> "" Then
            Dim NumeArch As Integer = FreeFile() ' próximo archivo válido
            FileOpen(NumeArch, FileDivisiones, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            Dim I As Integer = 1
            Dim Tipo As Integer = 0
            Dim strTemp As String = ""
            Dim Marca As Integer = 0
            Do While Not EOF(NumeArch)
                strTemp = LineInput(NumeArch)
                If strTemp <> "" Then
                    Marca = InStr(strTemp, ";")
                    ' Each non-blank line must contain its separators, since InStr returning 0
                    ' would give Left a length of -1, which it rejects.
                    I = Val(Left(strTemp, Marca - 1))
                    DatoDivis(I).IdD = I   'no se usa 
                    strTemp = Mid(strTemp, Marca + 1)
                    Marca = InStr(strTemp, ";")
                    Tipo = Val(Left(strTemp, Marca - 1))
                    DatoDivis(I).Tipo = Tipo
                    strTemp = Mid(strTemp, Marca + 1)
                    Marca = InStr(strTemp, ";")
                    DatoDivis(I).Nombre = Left(strTemp, Marca - 1)
                    strTemp = Mid(strTemp, Marca + 1)
                    DatoDivis(I).Propi = Val(strTemp)   'no se usa

                    ' Tipo must lie within 0 to 7, the bounds App_Inicio gives MaxQtyXDivi.
                    MaxQtyXDivi(DatoDivis(I).Tipo) += 1
                    I += 1
                End If
            Loop
            MaxIdDivi = I - 1

            FileClose(NumeArch)
        End If
    End Sub

    ''' <summary>
    ''' Clears every equipment slot, fills slots from Equipos.txt by the Id in each line's first
    ''' field, then reads ParamEqu.txt to attach to each equipment the parameter line with the
    ''' largest stamp for its Numero. Fields in Equipos.txt come in the order Id, Numero, Codigo,
    ''' Descripcion, Ubicacion, Modelo, Hardware, TipoCom, IsDHCP, IPAddr, IPPort, IPGateway,
    ''' IPMask, IPMACAddr, TipoPlaca, Seteos, TipoEqu, LastComu, UsoEqu, Usuario, Password and
    ''' HusoHorario.
    ''' </summary>
    Public Sub Cargar_Equipos()

        ' Parametros is not reset here, so it keeps any earlier value until ParamEqu.txt supplies
        ' one.
        For I As Integer = 1 To MaxEquipos
            Equipo(I).Id = 0
            Equipo(I).Numero = ""
            Equipo(I).Descripcion = ""
            Equipo(I).Codigo = ""
            Equipo(I).Ubicacion = ""

            Equipo(I).Modelo = ""
            Equipo(I).Hardware = ""
            Equipo(I).TipoCom = ""
            Equipo(I).IsDHCP = ""
            Equipo(I).IPAddr = ""
            Equipo(I).IPPort = 0
            Equipo(I).IPGateway = ""
            Equipo(I).IPMask = ""
            Equipo(I).IPMACAddr = ""
            Equipo(I).TipoPlaca = 0
            Equipo(I).Seteos = 0
            Equipo(I).TipoEqu = ""
            Equipo(I).LastComu = ""
            Equipo(I).UsoEqu = ""

            Equipo(I).Usuario = ""
            Equipo(I).Password = ""
            Equipo(I).HusoHorario = 0
        Next 'I


        MaxIdEqu = 0
        Dim ForzarOtraVez As Boolean = False
        If Dir(FileEquipos) <> "" Then
            Dim cursEqui As Integer = 0

            Dim NumeArch As Integer = FreeFile() ' próximo archivo válido
            FileOpen(NumeArch, FileEquipos, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Dim strTemp As String = ""
            Dim marca As Integer = 1
            Do While Not EOF(NumeArch)
                strTemp = LineInput(NumeArch)
                '''''''''''''''''''''''
                If strTemp <> "" And Left(strTemp, 3) <> "Id;" Then
                    ' The padding gives a line that stops a few fields early empty values for its
                    ' trailing fields, because each InStr still finds a ';'. For example "7;0007;"
                    ' reads Id 7 and Numero "0007", and Codigo and the fields after it come out as
                    ' "" or, for numbers, 0.
                    strTemp = strTemp & StrDup(20, ";")
                    marca = InStr(strTemp, ";")
                    ' The Id picks the slot, so lines may come in any order and a repeated Id
                    ' overwrites the earlier line; it must be within 0 to MaxEquipos.
                    cursEqui = CType(Val(Left(strTemp, marca - 1)), Int32)
                    Equipo(cursEqui).Id = cursEqui
                    strTemp = Mid(strTemp, marca + 1)
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).Numero = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).Codigo = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).Descripcion = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).Ubicacion = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)
                    '''''''''''''''''''
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).Modelo = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)
                    '''''''''''''''''''
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).Hardware = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)

                    '''''''''''''''''''
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).TipoCom = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).IsDHCP = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).IPAddr = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).IPPort = Val(Left(strTemp, marca - 1))
                    strTemp = Mid(strTemp, marca + 1)
                    '''''''''''''''''''
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).IPGateway = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).IPMask = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)
                    '''''''''''''''''''
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).IPMACAddr = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).TipoPlaca = Val(Left(strTemp, marca - 1))
                    strTemp = Mid(strTemp, marca + 1)
                    '''''''''''''''''''
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).Seteos = Val(Left(strTemp, marca - 1))
                    strTemp = Mid(strTemp, marca + 1)
                    '''''''''''''''''''
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).TipoEqu = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)
                    '''''''''''''''''''
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).LastComu = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).UsoEqu = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).Usuario = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).Password = Left(strTemp, marca - 1)
                    strTemp = Mid(strTemp, marca + 1)
                    marca = InStr(strTemp, ";")
                    Equipo(cursEqui).HusoHorario = Val(Left(strTemp, marca - 1))
                    strTemp = Mid(strTemp, marca + 1)

                    ' Overwritten by each line, so it ends as the Id of the last data line;
                    ' cursEqui is likewise replaced by the next line's Id.
                    MaxIdEqu = cursEqui   'Ultimo ID de EquipoS en Memoria
                    cursEqui += 1
                End If
            Loop
            FileClose(NumeArch)
        End If

        If ForzarOtraVez Then
            Salvar_Equipos()
        End If

        '-------------------------------------
        'Ahora actualizamos los parametros (ultimo cargado)
        If Dir(FileParamEqu) <> "" Then
            Dim NumeArch As Integer = FreeFile() ' próximo archivo válido
            FileOpen(NumeArch, FileParamEqu, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Dim strTemp As String = ""

            ' One stamp per equipment, starting at fourteen zeros; stamps are compared as text,
            ' which orders fixed-width digit strings by their value.
            Dim UltiLect(MaxEquipos) As String
            For int As Integer = 1 To MaxEquipos
                UltiLect(int) = "00000000000000"
            Next
            '''''''''''''''''''''''
            Do While Not EOF(NumeArch)
                ' Each header line holds the equipment Numero in its first five characters and a
                ' fourteen-character stamp from the seventh; the parameters themselves are on the
                ' line after it.
                strTemp = LineInput(NumeArch)
                If strTemp <> "" Then
                    For int As Integer = 1 To MaxEquipos
                        ' Equipment whose Modelo starts with "ZK" never gets Parametros from this
                        ' file.
                        If Left(Equipo(int).Modelo, 2) <> "ZK" Then 'y las ZK no acept
                            ' Example: if two header lines for Numero "00001" carry stamps that
                            ' differ only in ending 05 and 09, Parametros ends up as the line
                            ' after the 09 header, whichever of the two comes first in the file.
                            If Equipo(int).Numero = Left(strTemp, 5) And UltiLect(int) < Mid(strTemp, 7, 14) Then 'Validar que sea el máximo
                                UltiLect(int) = Mid(strTemp, 7, 14)
                                ' Reading the parameter line here consumes it, so the outer loop
                                ' resumes at the line after it; if the file ends right after a
                                ' header the read fails and Parametros keeps its value.
                                Try
                                    Equipo(int).Parametros = LineInput(NumeArch)
                                Catch ex As Exception

                                End Try
                            End If
                        End If  'Saltear los modelos ZK
                    Next 'int
                End If
            Loop

            '''''''''''''''''''''''''
            FileClose(NumeArch)
        End If
        '-------------------------------------
    End Sub

    ''' <summary>
    ''' Reloads the bell schedule from Timbres.txt, one bell per line as
    ''' serie;hora;dias;duracion;descripcion, skipping blank lines and the header that starts with
    ''' "Serie;", into slots 1 upward in file order.
    ''' </summary>
    Public Sub Cargar_Timbres()
        ' Only Serie is cleared, so an empty Serie marks an unused slot while its other fields may
        ' keep older values.
        For I As Integer = 1 To 128          'Inicializacion
            Timbres(I).Serie = ""
        Next 'I
        If Dir(FileTimbres) <> "" Then
            Dim I As Integer = 1
            Dim marca As Integer = 1
            Dim NumeArch As Integer = FreeFile() ' próximo archivo válido
            FileOpen(NumeArch, FileTimbres, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Dim strTemp As String = ""
            Do While Not EOF(NumeArch)
                strTemp = LineInput(NumeArch)
                If strTemp <> "" And Left(strTemp, 6) <> "Serie;" Then
                    marca = InStr(strTemp, ";")
                    Timbres(I).Serie = Left(strTemp, marca - 1)             'N°  0000/00000
                    strTemp = Mid(strTemp, marca + 1)
                    marca = InStr(strTemp, ";")
                    Timbres(I).Hora = Left(strTemp, marca - 1)              'Hora 00:00
                    strTemp = Mid(strTemp, marca + 1)
                    marca = InStr(strTemp, ";")
                    Timbres(I).Dias = Left(strTemp, marca - 1)              'Dias "L;M;W;J;V;S;D"
                    strTemp = Mid(strTemp, marca + 1)
                    marca = InStr(strTemp, ";")
                    Timbres(I).Duracion = Val(Left(strTemp, marca - 1))     'Duracion = 0 a 255 (seg.)
                    strTemp = Mid(strTemp, marca + 1)
                    ' Everything after the fourth ';' becomes the description, so it may itself
                    ' contain ';'.
                    Timbres(I).Descripcion = strTemp   'Descripcion
                    I += 1
                End If
            Loop
            FileClose(NumeArch)
        End If
    End Sub

    ''' <summary>
    ''' There is no header, and a blank line is skipped. Every other line must hold eight fields,
    ''' each ended by ';'. Text after the eighth ';' is dropped, and prices stay as text.
    ''' </summary>
    Private Sub Cargar_Menus()
        Dim NumeArch As Integer
        If Dir(FileMenus) <> "" Then
            ' Menus go into DatoMenu from slot 1 in file order; slots past the last line keep
            ' whatever they held before.
            Dim cursE As Integer = 1
            NumeArch = FreeFile() ' próximo archivo válido
            FileOpen(NumeArch, FileMenus, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            Dim strTemp As String = ""
            Dim marca As Integer = 1
            Do While Not EOF(NumeArch)
                strTemp = LineInput(NumeArch)
                If strTemp = "" Then Continue Do
                marca = InStr(strTemp, ";")
                DatoMenu(cursE).Codigo = Left(strTemp, marca - 1)
                strTemp = Mid(strTemp, marca + 1)

                marca = InStr(strTemp, ";")
                DatoMenu(cursE).Descripcion = Left(strTemp, marca - 1)
                strTemp = Mid(strTemp, marca + 1)

                marca = InStr(strTemp, ";")
                DatoMenu(cursE).Inicio = Left(strTemp, marca - 1)
                strTemp = Mid(strTemp, marca + 1)

                marca = InStr(strTemp, ";")
                DatoMenu(cursE).Fin = Left(strTemp, marca - 1)
                strTemp = Mid(strTemp, marca + 1)

                '================================
                marca = InStr(strTemp, ";")
                DatoMenu(cursE).Precio1 = Left(strTemp, marca - 1)
                strTemp = Mid(strTemp, marca + 1)

                marca = InStr(strTemp, ";")
                DatoMenu(cursE).Precio2 = Left(strTemp, marca - 1)
                strTemp = Mid(strTemp, marca + 1)

                marca = InStr(strTemp, ";")
                DatoMenu(cursE).Precio3 = Left(strTemp, marca - 1)
                strTemp = Mid(strTemp, marca + 1)

                marca = InStr(strTemp, ";")
                DatoMenu(cursE).Precio4 = Left(strTemp, marca - 1)
                ' cursE advances only for non-blank lines, since blank ones leave the loop body
                ' early.
                cursE += 1
            Loop
            FileClose(NumeArch)
        End If
    End Sub

    ''' <summary>
    ''' Reads custom person filters from FiltrosPerso.txt, or creates that file with one filter when
    ''' it is missing and reads it back. A filter starts at a line beginning with "[" whose
    ''' remaining text is its name, and the next eight lines are Filtro1 to Filtro8 in the form
    ''' Persona_En_El_Filtro expects. Lines outside a block, such as a closing "]", are passed over.
    ''' </summary>
    Public Sub Cargar_Filtros()
        ' The file number is taken before the branch because both the reading and the writing
        ' paths use it.
        Dim FileHora As Integer = FreeFile()
        If Dir(FileFiltrosPerso) <> "" Then
            FileOpen(FileHora, FileFiltrosPerso, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Dim i As Integer = 1
            Dim Datos As String
            Do While Not EOF(FileHora)
                Datos = LineInput(FileHora)
                ' Only a line starting with "[" opens a block, and the eight reads below take the
                ' following lines whatever they hold, so each block must have exactly eight lines
                ' after its name.
                If Left(Datos, 1) = "[" Then
                    FiltrosPer(i).Id = i  'No lo uso asi, no es xAutoincrem.
                    FiltrosPer(i).Nombre = Mid(Datos, 2)
                    Datos = LineInput(FileHora)
                    FiltrosPer(i).Filtro1 = Datos   'No esta REALIZADO
                    Datos = LineInput(FileHora)
                    FiltrosPer(i).Filtro2 = Datos  'NOT MASCARA(DIA, 1) = "S" And MASCARA(6) = "J" 
                    Datos = LineInput(FileHora)
                    FiltrosPer(i).Filtro3 = Datos  'NOT MASCARA(DIA, 1) = "S"
                    Datos = LineInput(FileHora)
                    FiltrosPer(i).Filtro4 = Datos '5 DIAS CON FERIADOS EN DIAS IJV-SL
                    Datos = LineInput(FileHora)
                    FiltrosPer(i).Filtro5 = Datos '5 DIAS CON FERIADOS EN DIAS IJV-SL + FINES+ FERIADOS
                    Datos = LineInput(FileHora)
                    FiltrosPer(i).Filtro6 = Datos 'No estuvo
                    Datos = LineInput(FileHora)
                    FiltrosPer(i).Filtro7 = Datos
                    Datos = LineInput(FileHora)
                    FiltrosPer(i).Filtro8 = Datos
                    i += 1
                End If
            Loop
            FileClose(FileHora)
            ' The slot after the last filter gets an empty name and empty filters, which marks the
            ' end of the list.
            FiltrosPer(i).Nombre = ""
            FiltrosPer(i).Filtro1 = ""
            FiltrosPer(i).Filtro2 = ""
            FiltrosPer(i).Filtro3 = ""
            FiltrosPer(i).Filtro4 = ""
            FiltrosPer(i).Filtro5 = ""
            FiltrosPer(i).Filtro6 = ""
            FiltrosPer(i).Filtro7 = ""
            FiltrosPer(i).Filtro8 = ""
        Else
            FileOpen(FileHora, FileFiltrosPerso, OpenMode.Output)

            PrintLine(FileHora, "[TODOS")
            PrintLine(FileHora, ",")
            PrintLine(FileHora, ",")
            PrintLine(FileHora, ",")
            PrintLine(FileHora, ",")
            PrintLine(FileHora, ",")
            PrintLine(FileHora, ",")
            PrintLine(FileHora, ",")
            PrintLine(FileHora, "3")
            PrintLine(FileHora, "]")
            FileClose(FileHora)
            ' The second call finds the file just written and takes the reading branch.
            Cargar_Filtros()
        End If
    End Sub

    '--- Carpetas y archivos que arma App_Inicio ---
    Public DirFic, DirFCr, DirFoto, DirHTmp, DirDump As String
    ''' <summary>
    ''' Paths built by App_Inicio from DirApp.
    ''' </summary>
    Public FileTarjeList, FileAcceHabi, FileChangeCodes As String

    '--- Sesión y licencia ---
    Public UserLevel As Integer     'Índice del perfil del usuario (1 = Supervisor/Administrador)
    Public UsuarioActual As Integer
    Public VersionLicenciada As Boolean

    '--- Comunicaciones con los equipos ---
    Public PararComunicaciones As Boolean
    Public Comunicando As Boolean
    Public FormComunicadorActivo As Boolean
    Public Fichada_Recibida As String = ""
    Public MemoriaLeida As String = ""
    Public RegistroA As String = ""
    Public RegistroB As String = ""
    Public AddressIP As String
    Public PuertoIP As Integer

    ''' <summary>
    ''' Inicio de la aplicación: carpetas bajo DirApp (que termina en el separador del sistema, "\" en
    ''' Windows), nombres de los archivos, tamaños de las tablas, parámetros del INI, conversión de
    ''' versión y carga de datos.
    ''' </summary>
    Public Sub App_Inicio()
        ' S is the platform's separator, so the folders form valid paths where it is "/" as well
        ' as "\".
        Dim S As String = IO.Path.DirectorySeparatorChar
        DirFiles = DirApp & "Archivos" & S
        DirIni = DirApp & "Ini" & S
        DirBKP = DirApp & "Backups" & S
        DirMon = DirApp & "Monitor" & S
        DirAcu = DirApp & "Acumulados" & S
        DirFic = DirApp & "Fichadas" & S
        DirFCr = DirApp & "FichadasCrudas" & S
        DirFoto = DirApp & "Fotos" & S
        DirHTmp = DirApp & "Huellas" & S
        DirDump = DirApp & "Dump" & S
        ' Each folder is created only when missing, since MkDir raises an error for a folder that
        ' already exists.
        For Each Carpeta As String In New String() {DirFiles, DirIni, DirBKP, DirMon, DirAcu, DirFic, DirFCr, DirFoto, DirHTmp, DirDump}
            If Not IO.Directory.Exists(Carpeta) Then MkDir(Carpeta)
        Next

        ' INI files sit under Ini and data files under Archivos; the ZK response file and the
        ' temporary file sit directly in DirApp.
        FileZenbetecWini = DirIni & "ZENBETECWin.ini"
        FileUsuarios = DirIni & "Usuarios.ini"
        FilePerfiles = DirIni & "Permisos.ini"
        FilePersonas = DirFiles & "Personas.txt"
        FileDivisiones = DirFiles & "Divisiones.txt"
        FileFiltrosPerso = DirFiles & "FiltrosPerso.txt"
        FileEquipos = DirFiles & "Equipos.txt"
        FileCodeFich = DirFiles & "FileCodeFich.txt"
        FileHabiList = DirFiles & "ListasHabi.txt"
        FileMenus = DirFiles & "Menus.txt"
        FileHorarios = DirFiles & "Horarios.txt"
        FileHisHorarios = DirFiles & "HisHorarios.txt"
        FileTimbres = DirFiles & "Timbres.txt"
        FilePrecioCate = DirFiles & "PrecioCate.txt"
        FileParamEqu = DirFiles & "ParamEqu.txt"
        FileTarjeList = DirFiles & "TarjeList.txt"
        FileVisitas = DirFiles & "Visitas.txt"
        FileVisitasIn = DirFiles & "VisitasIn.txt"
        FileFObser = DirFiles & "FichObser.txt"
        FileAcceHabi = DirFiles & "Acces.Hab"
        FileChangeCodes = DirFiles & "ChangeCodes.txt"
        FileRespZK = DirApp & "RespZK.txt"
        TempFile = DirApp & "Temporal.tmp"
        MyHostName = Environment.MachineName

        ' These sizes must be set before the ReDim below, which uses them as upper bounds, so each
        ' table has bound + 1 slots.
        MaxEquipos = 500
        MaxPersonas = 8192
        MaxDivis = 1000
        MaxVisitas = 1000
        ' ReDim without Preserve empties the tables, so this must come before the loaders, which
        ' all write by index into the sizes chosen here.
        ReDim Equipo(MaxEquipos), Persona(MaxPersonas), DatoDivis(MaxDivis), PreCate(MaxDivis)
        ReDim Visita(MaxVisitas), VisitaIn(MaxVisitas)
        ReDim CodeFich(16384), TCodeFich(16384), ChangeCodes(1000)
        ReDim DatosInfAcc(18), DatosInfPre(14), DatoExten(2), MaxQtyXDivi(7)
        ReDim Timbres(128), DatoMenu(100), FiltrosPer(101), strUsuario(100), strPerfil(100)
        ReDim strHorario(9999), HorDia(9999, 367), HorariosProg(32000), strFObser(1000)
        ReDim Feriado(64), TicketCom(16), TicketFic(10)
        ReDim RegFileMF(9), FormatoRegFile(9), AccesosRegFile(9), CorreoRegFile(9), EmisorRegFile(9)
        ' The two sorted lists keep their items in order as they are added; the third keeps
        ' insertion order.
        LegaList = New ListBox With {.Sorted = True}
        TarjeList = New ListBox With {.Sorted = True}
        HabiList = New ListBox

        ' The INI comes first so that LenTar, the division titles and the flags are in place
        ' before Convertir_Segun_Version and the data loaders run.
        Cargar_ZENBETECWinINI()
        Convertir_Segun_Version()

        Cargar_Divisiones()
        Cargar_Precios_X_Categoria()
        Cargar_Equipos()
        Cargar_Codigos_De_Fichadas()
        Cargar_Habilitados()
        Cargar_Timbres()
        Cargar_Menus()
        Cargar_Filtros()
        Cargar_Personas()
        Cargar_Horarios()
        Cargar_Historico_De_Horarios()
        Cargar_Visitas()
        Cargar_Visitas_Adentro()
        Cargar_Usuarios_Y_Perfiles()

        _SMSMTP = New Net.Mail.SmtpClient
        _SMMessage = New Net.Mail.MailMessage
        ' El formulario oculto que aloja el socket de los equipos
        Comunica2.CreateControl()
    End Sub

    ''' <summary>
    ''' Lee ZENBETECWin.ini tal como lo escribe Salvar_ZENBETECWinINI. Si no existe lo genera con
    ''' Generar_Parametros_Ini, que vuelve a llamar a esta rutina.
    ''' </summary>
    Public Sub Cargar_ZENBETECWinINI()
        If Dir(FileZenbetecWini) = "" Then
            Generar_Parametros_Ini()
            Exit Sub
        End If
        ' Defaults go in first so keys missing from the file keep them.
        Cargar_Defaults()
        ' Valores de lo que el archivo puede no traer (el INI generado trae pocas claves)
        LastUser = "" : Licencia = "" : LenCamposExp = "" : FiMaEnt = "" : FiMaSal = "" : PuertoEnrol = "" : BajarAlInicio = ""
        SinPersonas = False : ObliApellido = False : ObliNombre = False : ObliLegajo = False : ObliTNDoc = False : ObliTarjeta1 = False
        VerCumples = False : TipoLoginAD = False : HayEquiposDeComedor = False : GenFichComuni = False : GenFichPriUlt = False
        NoBorrarFichadas = False : EliminarRepetidas = False : PermitirBajadas = False : MultiplesFS = False
        ActualizarSiempreHora = False : MonitHue = False : QueIdentificaHuella = 0 : ComoSeIngresanNoAp = 0
        OtrasMarcas = False
        ModuloComedor = False
        ModuloPresentismo = False
        ModuloControlHorario = False
        ModuloEmails = False
        ModuloVisitas = False
        VenceDemoPres = ""
        Mostrar_Bienvenida = True
        ' Branch 1 by default, which yields ACU = "S001" at the end.
        NumeroDeSucursal = 1
        ' Same form as the text read from the INI key LoopComu, which replaces it.
        CadaCuantoComunico = "Nunca (manual);00:00"
        ' Only rows 0 to 9 of the record-file tables exist; the Fichadas section fills them from
        ' row 0.
        For I As Integer = 0 To 9
            RegFileMF(I) = "" : FormatoRegFile(I) = "" : AccesosRegFile(I) = "" : CorreoRegFile(I) = "" : EmisorRegFile(I) = ""
        Next
        ' Holidays use slots 1 to 64; slot 0 is left as it is.
        For I As Integer = 1 To 64
            Feriado(I) = ""
        Next

        Dim FN As Integer = FreeFile()
        Dim Seccion As String = ""
        Dim Linea, Clave, Valor As String
        Dim Fila As Integer = 0
        FileOpen(FN, FileZenbetecWini, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Do While Not EOF(FN)
            Linea = LineInput(FN)
            If Left(Linea, 1) = "[" Then
                ' The section name is the text between "[" and the first "]", or the rest of the
                ' line when there is no "]": "[Generales]" gives InStr 11 and a length of 9, so
                ' "Generales".
                Seccion = Mid(Linea, 2, InStr(Linea & "]", "]") - 2)
                ' Los títulos de las divisiones ya están leídos: los informes los toman de ahí.
                If Seccion = "DatosInfAcc" Then Cargar_Datos_Informes()
                ' Each section restarts its row counter, which the list sections use as their
                ' index.
                Fila = 0
                Continue Do
            End If
            Select Case Seccion
                Case "Generales", "Liquidación"
                    ' Lines without "=" are ignored, as are keys not listed below.
                    If InStr(Linea, "=") = 0 Then Continue Do
                    ' Key and value are trimmed, so "LenTar = 8" sets LenTar to 8.
                    Clave = Trim(Left(Linea, InStr(Linea, "=") - 1))
                    Valor = Trim(Mid(Linea, InStr(Linea, "=") + 1))
                    Select Case Clave
                        Case "LastUser" : LastUser = Valor
                        Case "VersionActual" : VersionActual = Valor
                        Case "Licencia" : Licencia = Valor
                        Case "NumeroDeSucursal" : NumeroDeSucursal = Val(Valor)
                        Case "LenTar" : LenTar = Val(Valor)
                        Case "Division1" : TituDivision1 = Valor
                        Case "Division2" : TituDivision2 = Valor
                        Case "Division3" : TituDivision3 = Valor
                        Case "Division4" : TituDivision4 = Valor
                        Case "Division5" : TituDivision5 = Valor
                        Case "Division6" : TituDivision6 = Valor
                        Case "Division7" : TituDivision7 = Valor
                        ' Boolean keys are True only for the exact value "1"; "0", "true" or
                        ' anything else gives False.
                        Case "SinPerson" : SinPersonas = (Valor = "1")
                        Case "ObliApell" : ObliApellido = (Valor = "1")
                        Case "ObliNombr" : ObliNombre = (Valor = "1")
                        Case "ObliLegaj" : ObliLegajo = (Valor = "1")
                        Case "ObliTNDoc" : ObliTNDoc = (Valor = "1")
                        Case "ObliTarje" : ObliTarjeta1 = (Valor = "1")
                        Case "LegEsTarj" : LegEsTarj = (Valor = "1")
                        Case "VerCumples" : VerCumples = (Valor = "1")
                        Case "LenCamposExp" : LenCamposExp = Valor
                        Case "LoopComu" : CadaCuantoComunico = Valor
                        Case "TipoLoginAD" : TipoLoginAD = (Valor = "1")
                        Case "EquiposDeComedor" : HayEquiposDeComedor = (Valor = "1")
                        Case "GeneFich" : GenFichComuni = (Valor = "1")
                        Case "GeneFPyU" : GenFichPriUlt = (Valor = "1")
                        Case "ConOtrasMarcas" : OtrasMarcas = (Valor = "1")
                        Case "AnchoPanel1" : AnchoPanel1 = Val(Valor)
                        Case "AltoPanel1" : AltoPanel1 = Val(Valor)
                        Case "Bienvenida" : Mostrar_Bienvenida = (Valor = "1")
                        Case "FiMaEnt" : FiMaEnt = Valor
                        Case "FiMaSal" : FiMaSal = Valor
                        Case "DatoExtendido0" : DatoExten(0) = Val(Valor)
                        Case "DatoExtendido1" : DatoExten(1) = Val(Valor)
                        Case "DatoExtendido2" : DatoExten(2) = Val(Valor)
                        Case "PuertoEnrol" : PuertoEnrol = Valor
                        Case "NoBorrarFichadas" : NoBorrarFichadas = (Valor = "1")
                        Case "EliminarRepetidas" : EliminarRepetidas = (Valor = "1")
                        Case "PermitirBajadas" : PermitirBajadas = (Valor = "1")
                        Case "BajarAlInicio" : BajarAlInicio = Valor
                        Case "ComoSeIngresanNoAp" : ComoSeIngresanNoAp = Val(Valor)
                        Case "MultiplesFS" : MultiplesFS = (Valor = "1")
                        Case "ActualizarSiempreHora" : ActualizarSiempreHora = (Valor = "1")
                        Case "QueIdentificaHuella" : QueIdentificaHuella = Val(Valor)
                        Case "MonitHue" : MonitHue = (Valor = "1")
                        Case "ChkFichCal" : ChkFichCal = (Valor = "1")
                        Case "ChkPriUlt" : ChkPriUlt = (Valor = "1")
                        Case "ChkMinimo12H" : ChkMinimo12H = (Valor = "1")
                        Case "MinimoDescanso" : MinimoDescanso = Val(Valor)
                    End Select
                Case "ModulosExtras"
                    ' A DEMOPRES line needs no "="; what follows its first eight characters is
                    ' kept and Chequear_Demo_Activa decides ModuloPresentismo from it.
                    If Left(Linea, 8) = "DEMOPRES" Then
                        VenceDemoPres = Mid(Linea, 9)
                        ModuloPresentismo = Chequear_Demo_Activa(VenceDemoPres)
                    ElseIf InStr(Linea, "=") > 0 Then
                        Clave = Left(Linea, InStr(Linea, "=") - 1)
                        ' Each module is on only when the decrypted value equals its own key name;
                        ' unlike the general keys, the key here is not trimmed.
                        Valor = Desencriptar_Texto2(Mid(Linea, InStr(Linea, "=") + 1))
                        Select Case Clave
                            Case "ModuloComedor" : ModuloComedor = (Valor = Clave)
                            Case "ModuloPresentismo" : ModuloPresentismo = (Valor = Clave)
                            Case "ModuloControlHorario" : ModuloControlHorario = (Valor = Clave)
                            Case "ModuloEmails" : ModuloEmails = (Valor = Clave)
                            Case "ModuloVisitas" : ModuloVisitas = (Valor = Clave)
                        End Select
                    End If
                Case "DatosInfAcc", "DatosInfPres"
                    ' "0;0" cierra la lista en el INI de la primera vez: no es un dato.
                    If InStr(Linea, ";") = 0 Or Linea = "0;0" Then Continue Do
                    ' The description is everything before the last ';', so it may hold ';'
                    ' itself, and Activo is Val of what follows: "Legajo;1" gives "Legajo" and 1.
                    ' Rows past the table bounds are skipped, but Fila still counts them.
                    If Seccion = "DatosInfAcc" And Fila <= 18 Then
                        DatosInfAcc(Fila).Descripcion = Left(Linea, InStrRev(Linea, ";") - 1)
                        DatosInfAcc(Fila).Activo = Val(Mid(Linea, InStrRev(Linea, ";") + 1))
                    ElseIf Seccion = "DatosInfPres" And Fila <= 14 Then
                        DatosInfPre(Fila).Descripcion = Left(Linea, InStrRev(Linea, ";") - 1)
                        DatosInfPre(Fila).Activo = Val(Mid(Linea, InStrRev(Linea, ";") + 1))
                    End If
                    Fila += 1
                Case "Fichadas"
                    ' Blank lines and rows past the tenth are skipped; Fila counts only stored
                    ' rows here.
                    If Linea = "" Or Fila > 9 Then Continue Do
                    ' Ruta;formato;accesos;correo;emisor; como los escribe Salvar_ZENBETECWinINI. El
                    ' formato puede llevar ";": es lo que queda entre la ruta y los tres últimos.
                    Do While UBound(Split(Linea, ";")) < 5
                        Linea &= ";"
                    Loop
                    ' Lines are expected to end in ';', as Salvar_ZENBETECWinINI writes them, and
                    ' the empty element after that last ';' is ignored.
                    Dim Campos() As String = Split(Linea, ";")
                    Dim U As Integer = UBound(Campos)
                    RegFileMF(Fila) = Campos(0)
                    ' Example: "p;a;b;x;y;z;" splits into seven elements and U = 6, so the format
                    ' takes two elements from index 1 and is "a;b", with Accesos "x", Correo "y"
                    ' and Emisor "z".
                    FormatoRegFile(Fila) = Join(Campos.Skip(1).Take(U - 4).ToArray(), ";")
                    AccesosRegFile(Fila) = Campos(U - 3)
                    CorreoRegFile(Fila) = Campos(U - 2)
                    EmisorRegFile(Fila) = Campos(U - 1)
                    Fila += 1
                ' Fila is raised before storing, so ticket lines land in slots 1 to 16 and blank
                ' lines count as lines.
                Case "TicketCom"
                    Fila += 1
                    If Fila <= 16 Then TicketCom(Fila) = Linea
                Case "TicketFic"
                    ' Same scheme, with slots 1 to 10.
                    Fila += 1
                    If Fila <= 10 Then TicketFic(Fila) = Linea
                Case "Feriados"
                    ' Blank lines are skipped and at most 64 dates are kept, in slots 1 to 64.
                    If Linea <> "" And Fila < 64 Then
                        Fila += 1
                        Feriado(Fila) = Linea
                    End If
            End Select
        Loop
        FileClose(FN)
        ' ACU is "S" plus the last three digits of the zero-padded branch number: 7 gives "S007"
        ' and 1234 gives "S234".
        ACU = "S" & Right("000" & NumeroDeSucursal, 3)
    End Sub

    ''' <summary>
    ''' Dir como en Windows, sin distinguir mayúsculas de minúsculas en el nombre, también cuando
    ''' el programa corre con Mono en Linux, donde los nombres de archivo sí las distinguen. En
    ''' Windows es el Dir de Visual Basic.
    ''' </summary>
    Public Function Dir(ByVal PathName As String, Optional ByVal Attributes As FileAttribute = FileAttribute.Normal) As String
        ' On Windows the standard function is used, with its own search state. Elsewhere all
        ' matching names are found at once and queued, and the first one is returned.
        If IO.Path.DirectorySeparatorChar = "\"c Then Return FileSystem.Dir(PathName, Attributes)
        DirPendientes = New Queue(Of String)(Archivos_Que_Coinciden(PathName, Attributes))
        Return Dir()
    End Function
    ''' <summary>
    ''' Names still to be returned by the argument-less Dir; each new search replaces the queue.
    ''' </summary>
    Private DirPendientes As New Queue(Of String)
    Public Function Dir() As String
        If IO.Path.DirectorySeparatorChar = "\"c Then Return FileSystem.Dir()
        ' Returns "" once the queue is empty, the way the standard Dir ends a search.
        Return If(DirPendientes.Count > 0, DirPendientes.Dequeue(), "")
    End Function
    ''' <summary>
    ''' Kill con la misma regla de nombres que Dir, sin tocar una búsqueda de Dir en curso.
    ''' </summary>
    Public Sub Kill(ByVal PathName As String)
        If IO.Path.DirectorySeparatorChar = "\"c Then FileSystem.Kill(PathName) : Exit Sub
        ' Uses its own list, so DirPendientes and any Dir search in progress are left alone.
        Dim Nombres As List(Of String) = Archivos_Que_Coinciden(PathName, FileAttribute.Normal)
        ' With no match the standard Kill is called, so a missing file is reported the way that
        ' function reports it.
        If Nombres.Count = 0 Then FileSystem.Kill(PathName)
        For Each Nombre As String In Nombres
            ' Names come back without a folder, so each is joined to the pattern's folder.
            IO.File.Delete(IO.Path.Combine(IO.Path.GetDirectoryName(PathName.Replace("\"c, "/"c)), Nombre))
        Next
    End Sub
    Private Function Archivos_Que_Coinciden(ByVal PathName As String, ByVal Attributes As FileAttribute) As List(Of String)
        ' Backslashes become slashes so paths written in Windows form split into folder and name
        ' on other systems.
        PathName = PathName.Replace("\"c, "/"c)
        Dim Carpeta As String = IO.Path.GetDirectoryName(PathName)
        Dim Patron As String = IO.Path.GetFileName(PathName)
        Dim Nombres As New List(Of String)
        ' A bare pattern searches the current folder.
        If Carpeta = "" Then Carpeta = "."
        If IO.Directory.Exists(Carpeta) Then
            Nombres.AddRange(IO.Directory.GetFiles(Carpeta))
            ' Folders are listed only when the Directory attribute is asked for; other attribute
            ' bits are not checked.
            If (Attributes And FileAttribute.Directory) = FileAttribute.Directory Then Nombres.AddRange(IO.Directory.GetDirectories(Carpeta))
        End If
        ' Like with CompareMethod.Text matches names without regard to case, with * and ? as
        ' wildcards, so "divisiones.TXT" matches "Divisiones.txt". Results hold names only, sorted
        ' by name.
        Return Nombres.Select(Function(N) IO.Path.GetFileName(N)).Where(Function(N) LikeOperator.LikeString(N, Patron, CompareMethod.Text)).OrderBy(Function(N) N).ToList()
    End Function

    ''' <summary>
    ''' Una persona pasa el filtro si cada división está en su lista (",id,id,"; "," no restringe)
    ''' y el sexo coincide (3 = todos). El filtro 0 deja pasar a todos.
    ''' </summary>
    Public Function Persona_En_El_Filtro(ByVal IdFiltro As Integer, ByVal p As Integer) As Boolean
        If IdFiltro = 0 Then Return True
        With FiltrosPer(IdFiltro)
            ' Both arrays follow the same order, so Filtros(d) is tested against the person's
            ' division d + 1.
            Dim Divis() As Integer = {Persona(p).Divi1, Persona(p).Divi2, Persona(p).Divi3, Persona(p).Divi4, Persona(p).Divi5, Persona(p).Divi6, Persona(p).Divi7}
            Dim Filtros() As String = {.Filtro1, .Filtro2, .Filtro3, .Filtro4, .Filtro5, .Filtro6, .Filtro7}
            For d As Integer = 0 To 6
                ' Commas on both sides force whole-ID matches: ",12," is not found in ",112,5,",
                ' so division 12 fails that list while division 5 passes.
                If Filtros(d) <> "," And InStr(Filtros(d), "," & Divis(d) & ",") = 0 Then Return False
            Next
            ' An empty Filtro8 or "3" lets any sex pass; otherwise Val of Filtro8 must equal Sexo.
            Return .Filtro8 = "" Or .Filtro8 = "3" Or Persona(p).Sexo = Val(.Filtro8)
        End With
    End Function

    ''' <summary>
    ''' Agrega una línea con fecha y hora al registro de la aplicación (ZENBETECWin.log en DirApp).
    ''' </summary>
    Public Sub Loguear_ZENBETECWin(ByVal Texto As String)
        ' Append mode creates the log on first use, and the file is closed after each line so no
        ' handle stays open between calls.
        Dim FN As Integer = FreeFile()
        FileOpen(FN, DirApp & "ZENBETECWin.log", OpenMode.Append, OpenAccess.Default, OpenShare.Shared)
        PrintLine(FN, Format(Now, "yyyy-MM-dd HH:mm:ss") & " " & Texto)
        FileClose(FN)
    End Sub

    ''' <summary>
    ''' Carga usuarios y perfiles con Desencriptar_Texto. Si faltan, se crean como en la conversión a
    ''' 8.6: usuario Supervisor sin clave y perfiles Supervisor (todo permitido) y Nulo.
    ''' </summary>
    Public Sub Cargar_Usuarios_Y_Perfiles()
        ' When either file is missing both are rewritten from these defaults and then read back
        ' below like any saved file.
        If Dir(FileUsuarios) = "" Or Dir(FilePerfiles) = "" Then
            strUsuario(1).Nombre = "Supervisor" : strUsuario(1).Clave = "" : strUsuario(1).Perfil = "Supervisor"
            strPerfil(1).Nombre = "Supervisor"
            strPerfil(2).Nombre = "Nulo" : strPerfil(2).Operaciones = StrDup(32, "0")
            Salvar_Usuarios()
            Salvar_Perfiles()
        End If
        Dim FN As Integer
        Dim Partes() As String
        Dim I As Integer
        ' ReDim clears both tables, so only what the files hold remains, including any defaults
        ' just saved.
        ReDim strUsuario(100), strPerfil(100)
        FN = FreeFile()
        FileOpen(FN, FileUsuarios, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        I = 1
        ' At most 100 users are kept; lines beyond that are left unread.
        Do While Not EOF(FN) And I <= 100
            ' Two separators are appended so Partes(1) and Partes(2) exist even for a line with
            ' only a name: "x" becomes "x^\¿^\¿" and splits into "x", "" and "".
            Partes = Split(Desencriptar_Texto(LineInput(FN)) & "^\¿^\¿", "^\¿")
            ' Lines with a blank name don't take a slot.
            If Trim(Partes(0)) <> "" Then
                strUsuario(I).Nombre = Trim(Partes(0))
                strUsuario(I).Clave = Trim(Partes(1))
                strUsuario(I).Perfil = Trim(Partes(2))
                I += 1
            End If
        Loop
        FileClose(FN)
        FN = FreeFile()
        FileOpen(FN, FilePerfiles, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        I = 1
        Do While Not EOF(FN) And I <= 100
            ' One separator is enough here, since only the name and the operations are read.
            Partes = Split(Desencriptar_Texto(LineInput(FN)) & "^\¿", "^\¿")
            If Trim(Partes(0)) <> "" Then
                strPerfil(I).Nombre = Trim(Partes(0))
                strPerfil(I).Operaciones = Trim(Partes(1))
                I += 1
            End If
        Loop
        FileClose(FN)
    End Sub

    ''' <summary>
    ''' Da por iniciada la sesión del usuario si existe y la clave coincide (con TipoLoginAD no se
    ''' pide clave). Fija UserLevel (índice del perfil), Operaciones_Validas y la barra de estado.
    ''' </summary>
    Public Function Validar_Usuario(ByVal Nombre As String, ByVal Clave As String) As Boolean
        ' Names are compared without regard to case, and empty slots are skipped.
        For I As Integer = 1 To 100
            If strUsuario(I).Nombre <> "" And LCase(strUsuario(I).Nombre) = LCase(Nombre) Then
                ' A wrong password ends the search with False at the first name that matches.
                If Not TipoLoginAD And strUsuario(I).Clave <> Clave Then Return False
                ' Level 0 and no operations remain when the user's profile name is not among the
                ' loaded profiles.
                UserLevel = 0
                Operaciones_Validas = ""
                For K As Integer = 1 To 100
                    If strPerfil(K).Nombre <> "" And LCase(strPerfil(K).Nombre) = LCase(strUsuario(I).Perfil) Then
                        UserLevel = K
                        Operaciones_Validas = strPerfil(K).Operaciones
                        Exit For
                    End If
                Next
                ' LastUser takes the stored spelling of the name, which Cambiar_Clave later
                ' compares exactly.
                LastUser = strUsuario(I).Nombre
                CyvaNex.SBUsuario.Text = "Usuario: " & LastUser
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Pide usuario y clave hasta que sean válidos; con TipoLoginAD entra con el usuario de
    ''' Windows. Cancelar el nombre de usuario cierra la aplicación.
    ''' </summary>
    Public Sub Iniciar_Sesion()
        Dim Nombre, Clave As String
        ' With directory login the Windows account name is tried first; if it isn't a listed user,
        ' the prompts below are used instead.
        If TipoLoginAD Then
            If Validar_Usuario(Environment.UserName, "") Then Exit Sub
        End If
        Do
            Nombre = InputBox("Usuario", "Iniciar sesión", LastUser)
            ' InputBox returns "" both for Cancel and for an empty entry, and End then stops the
            ' whole application.
            If Nombre = "" Then End
            Clave = InputBox("Clave del usuario " & Nombre, "Iniciar sesión")
            If Validar_Usuario(Nombre, Clave) Then Exit Do
            MsgBox("Usuario o clave incorrectos")
        Loop
    End Sub

    ''' <summary>
    ''' Cambia la clave del usuario de la sesión y guarda los usuarios.
    ''' </summary>
    Public Sub Cambiar_Clave()
        Dim Nueva As String
        For I As Integer = 1 To 100
            ' The session user is matched exactly against LastUser as Validar_Usuario set it; if
            ' no slot matches, nothing happens.
            If strUsuario(I).Nombre <> "" And strUsuario(I).Nombre = LastUser Then
                ' Cancel on this prompt returns "", which passes only for a user whose password is
                ' empty.
                If InputBox("Clave actual", "Cambio de clave") <> strUsuario(I).Clave Then
                    MsgBox("Clave incorrecta")
                    Exit Sub
                End If
                Nueva = InputBox("Nueva clave", "Cambio de clave")
                ' Both entries must match; an empty new password is accepted when it is given the
                ' same way twice.
                If Nueva <> InputBox("Repita la nueva clave", "Cambio de clave") Then
                    MsgBox("Las claves no coinciden")
                    Exit Sub
                End If
                ' The new password is stored in memory first and then written out by
                ' Salvar_Usuarios.
                strUsuario(I).Clave = Nueva
                Salvar_Usuarios()
                MsgBox("Clave cambiada")
                Exit Sub
            End If
        Next
    End Sub

End Module
