Partial Module MainModule
    Public Const QtyCamposFichadas As Int32 = 11 'Tots els 7 + 3 espais especials, 'Acceso' i 'Legajo'
    Public LenTar As Integer

    'Fin de EquipoS
    Public Equipo() As strEquipo '(1 To MaxEquipos)
    ''' <summary>
    ''' Ids read from the terminals file index Equipo directly, so Equipo must be sized past both
    ''' MaxEquipos and the largest Id in the file.
    ''' </summary>
    Public MaxEquipos As Integer

    Public FiltrosPer() As strFiltros '(0To15)    'Activar_Filtro

    Public DatoDivis() As strDivision
    Public Timbres() As strTimbres '(1 To 128)
    Public DatosInfPre() As strQueDatos '(0 To 14)    'Impresiones y pantallas
    Public DatoMenu() As strMenus
    Public MaxIdDivi As Integer
    Public MaxIdEqu As Integer 'Ultimo ID con Equipo cargado en Memoria!!!
    Public MaxQtyXDivi() As Integer
    Public LegEsTarj As Boolean '12-10-2011

    Public TituDivision1 As String
    Public TituDivision2 As String
    Public TituDivision3 As String
    Public TituDivision4 As String
    Public TituDivision5 As String
    Public TituDivision6 As String
    Public TituDivision7 As String

    Public ChkFichCal As Boolean
    Public ChkPriUlt As Boolean
    Public ChkMinimo12H As Boolean
    Public MinimoDescanso As Integer
    Public DatoExten() As Int32

    Public FileEquipos As String
    Public FileTimbres As String
    Public FileMenus As String
    Public FileFiltrosPerso As String
    Public FileDivisiones As String
    Public FileParamEqu As String

    Private Sub Cargar_Defaults()
        ' DatoExten needs at least three slots and DatosInfPre fifteen (0 to 14) before this runs.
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
        ' By default only "Apellido y nombre" and "Legajo" are active columns. Activo holds "1" or
        ' "0" as text.
        DatosInfPre(0).Activo = "1"
        DatosInfPre(1).Descripcion = "Documento"
        DatosInfPre(1).Activo = "0"
        DatosInfPre(2).Descripcion = "Legajo"
        DatosInfPre(2).Activo = "1"
        DatosInfPre(3).Descripcion = "Tarjeta"
        DatosInfPre(3).Activo = "0"
        DatosInfPre(4).Descripcion = "Acceso"
        DatosInfPre(4).Activo = "0"
        ' Descriptions copy the titles' current text, so TituDivision1 to TituDivision7 must be
        ' set before this runs. Later changes to the titles do not reach DatosInfPre.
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
        ' QtyCamposFichadas is 11, so this fills slot 11. Changing the constant moves the seventh
        ' division title out of its column slot.
        DatosInfPre(QtyCamposFichadas).Descripcion = TituDivision7
        DatosInfPre(QtyCamposFichadas).Activo = "0"
        DatosInfPre(12).Descripcion = "Fecha Ingreso"
        DatosInfPre(12).Activo = "0"
        DatosInfPre(13).Descripcion = "Fecha Egreso"
        DatosInfPre(13).Activo = "0"
        DatosInfPre(14).Descripcion = "0" 'vacio
        DatosInfPre(14).Activo = "0"
    End Sub

    Public Sub Cargar_Divisiones()
        For i As Integer = 1 To 7 'Tantas Divis como "solapas" de categorías (parametrizable)
            MaxQtyXDivi(i) = 0
        Next 'i
        ' With no file, MaxQtyXDivi stays all zero and DatoDivis and MaxIdDivi keep whatever they
        ' held.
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
                    ' As with terminals, the first field picks the slot, so the I += 1 below only
                    ' matters for MaxIdDivi, which becomes the last line's Id, or 0 for a file
                    ' with no data lines.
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

                    ' Tipo indexes MaxQtyXDivi directly, and only slots 1 to 7 are reset above, so
                    ' the counts start from zero only for types 1 to 7.
                    MaxQtyXDivi(DatoDivis(I).Tipo) += 1
                    I += 1
                End If
            Loop
            MaxIdDivi = I - 1

            FileClose(NumeArch)
        End If
    End Sub

    Public Sub Cargar_Equipos()

        ' Every field except Parametros is cleared, so a terminal dropped from the file does not
        ' keep stale data. Parametros is only replaced by a matching entry in the parameters file.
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
                If Left(strTemp, 3) <> "Id;" Then
                    ' Padding with semicolons lets a line that stops short of the last fields
                    ' still find a delimiter for each one, so the missing fields load as empty
                    ' text or zero instead of Left failing on a negative length.
                    strTemp = strTemp & StrDup(20, ";")
                    marca = InStr(strTemp, ";")
                    ' The slot comes from the Id in the first field, not from line order, so the
                    ' increment below is overwritten by the next line, and an Id above the upper
                    ' bound of Equipo raises an index error.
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

                    ' This ends up as the Id of the last data line read, which is the largest Id
                    ' only when the file lists terminals in ascending order.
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

            ' Holds, per terminal, the greatest 14-character stamp seen so far. Stamps compare as
            ' strings, which matches numeric order only while all are 14 digits, e.g.
            ' "00000000000120" beats "00000000000099".
            Dim UltiLect(MaxEquipos) As String
            For int As Integer = 1 To MaxEquipos
                UltiLect(int) = "00000000000000"
            Next
            '''''''''''''''''''''''
            Do While Not EOF(NumeArch)
                strTemp = LineInput(NumeArch)
                If strTemp <> "" Then
                    For int As Integer = 1 To MaxEquipos
                        ' ZK models never take parameters from this file.
                        If Left(Equipo(int).Modelo, 2) <> "ZK" Then 'y las ZK no acept
                            ' A header line carries the terminal Numero in characters 1 to 5 and
                            ' the stamp in characters 7 to 20. Only a stamp newer than the kept
                            ' one replaces the parameters, so the last block in the file need not
                            ' win.
                            If Equipo(int).Numero = Left(strTemp, 5) And UltiLect(int) < Mid(strTemp, 7, 14) Then 'Validar que sea el máximo
                                UltiLect(int) = Mid(strTemp, 7, 14)
                                ' When the header is the final line, reading past the end throws
                                ' and is ignored, so Parametros keeps its previous value.
                                Try
                                    ' The line after a matching header is consumed as the
                                    ' parameter block. A header that matches no terminal leaves
                                    ' that line to be read as the next header.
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

    Public Sub Cargar_Timbres()
        ' Only Serie is cleared, so slots beyond the loaded lines keep their other fields from any
        ' earlier load.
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
                ' Unlike terminals, bells are numbered by line order from 1. The header line is
                ' skipped, and Descripcion takes the rest of the line, semicolons included.
                If Left(strTemp, 6) <> "Serie;" Then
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
                    Timbres(I).Descripcion = strTemp   'Descripcion
                    I += 1
                End If
            Loop
            FileClose(NumeArch)
        End If
    End Sub

    ''' <summary>
    ''' There is no header and no blank-line skip. Every line must hold eight fields, each ended by
    ''' ';'. Text after the eighth ';' is dropped, and prices stay as text.
    ''' </summary>
    Private Sub Cargar_Menus()
        Dim NumeArch As Integer
        If Dir(FileMenus) <> "" Then
            Dim cursE As Integer = 1
            NumeArch = FreeFile() ' próximo archivo válido
            FileOpen(NumeArch, FileMenus, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            Dim strTemp As String = ""
            Dim marca As Integer = 1
            Do While Not EOF(NumeArch)
                strTemp = LineInput(NumeArch)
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
                cursE += 1
            Loop
            FileClose(NumeArch)
        End If
    End Sub

    Public Sub Cargar_Filtros()
        Dim FileHora As Integer = FreeFile()
        If Dir(FileFiltrosPerso) <> "" Then
            FileOpen(FileHora, FileFiltrosPerso, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Dim i As Integer = 1
            Dim Datos As String
            Do While Not EOF(FileHora)
                Datos = LineInput(FileHora)
                ' A record is a "[name" line followed by exactly eight filter lines. Lines not
                ' starting with "[" between records, such as the "]" closer, are skipped.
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
            ' Blanking the slot after the last record marks the end of the list, so FiltrosPer
            ' needs one more slot than there are records.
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
            ' The file is closed first so the recursive call can open it again and load the record
            ' just written.
            Cargar_Filtros()
        End If
    End Sub

End Module
