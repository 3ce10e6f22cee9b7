' Holds shared settings and lookup tables, and the routines that fill them from text files. Report
' column labels are set in DatosInfAcc and DatosInfPre. Category prices are read from the file
' named by FilePrecioCate, or seeded into it when it is missing. The schedule history file is
' copied line by line into HorariosProg. Generar_Parametros_Ini writes a default parameter file
' and then calls Cargar_ZENBETECWinINI to read it back. The two Quien_Tiene functions search
' sorted list boxes by legajo or tarjeta and return the number stored after the key, or 0.
Partial Module MainModule

    Public VersionActual As String
    ''' <summary>
    ''' Used as a path prefix with no separator added, so it must end in a backslash for the
    ''' Fichadas path written below to be valid.
    ''' </summary>
    Public DirApp As String
    Public MaxDivis As Integer
    Public DatosInfAcc() As strQueDatos
    ''' <summary>
    ''' The loaders in this module fill entries starting at index 1 and never write index 0.
    ''' </summary>
    Public PreCate() As strPrecioCate
    Public HorariosProg() As String
    Public TicketCom() As String
    Public TicketFic() As String
    Public ObliTNDoc As Boolean
    Public VerCumples As Boolean

    Public AnchoPanel1 As Integer
    Public AltoPanel1 As Integer

    ' Nombre de archivo de precios por categoría.
    Public FilePrecioCate As String
    ' Archivo de histórico de horarios
    Public FileHisHorarios As String
    ''' <summary>
    ''' Generar_Parametros_Ini overwrites this file with defaults, so it must be set before that
    ''' call.
    ''' </summary>
    Public FileZenbetecWini As String

    ''' <summary>
    ''' Both arrays must already be sized to hold the highest index written here (18 and 14) before
    ''' this runs.
    ''' </summary>
    Private Sub Cargar_Datos_Informes()
        DatosInfAcc(0).Descripcion = "Apellido"
        DatosInfAcc(1).Descripcion = "Nombre"
        DatosInfAcc(2).Descripcion = "Apellido y nombre"
        DatosInfAcc(3).Descripcion = "Nombre y apellido"
        DatosInfAcc(4).Descripcion = "Legajo"
        DatosInfAcc(5).Descripcion = "Tarjeta"
        DatosInfAcc(6).Descripcion = "Fecha y hora de fichada"
        DatosInfAcc(7).Descripcion = "Fecha de fichada"
        DatosInfAcc(8).Descripcion = "Hora de fichada"
        DatosInfAcc(9).Descripcion = "Código de fichada"
        DatosInfAcc(10).Descripcion = "Acceso"
        ' The slot after "Acceso" is addressed through QtyCamposFichadas rather than a literal, so
        ' a change to that value moves where the first division title lands.
        DatosInfAcc(QtyCamposFichadas).Descripcion = TituDivision1
        DatosInfAcc(12).Descripcion = TituDivision2
        DatosInfAcc(13).Descripcion = TituDivision3
        DatosInfAcc(14).Descripcion = TituDivision4
        DatosInfAcc(15).Descripcion = TituDivision5
        DatosInfAcc(16).Descripcion = TituDivision6
        DatosInfAcc(17).Descripcion = TituDivision7
        DatosInfAcc(18).Descripcion = "Documento"

        DatosInfPre(0).Descripcion = "Apellido y nombre"
        DatosInfPre(1).Descripcion = "Documento"
        DatosInfPre(2).Descripcion = "Legajo"
        DatosInfPre(3).Descripcion = "Tarjeta"
        DatosInfPre(4).Descripcion = "Acceso"
        DatosInfPre(5).Descripcion = TituDivision1
        DatosInfPre(6).Descripcion = TituDivision2
        DatosInfPre(7).Descripcion = TituDivision3
        DatosInfPre(8).Descripcion = TituDivision4
        DatosInfPre(9).Descripcion = TituDivision5
        DatosInfPre(10).Descripcion = TituDivision6
        ' As above, this slot is addressed through QtyCamposFichadas, so the last division title
        ' depends on that value.
        DatosInfPre(QtyCamposFichadas).Descripcion = TituDivision7
        DatosInfPre(12).Descripcion = "Fecha ingreso"
        DatosInfPre(13).Descripcion = "Fecha egreso"
        DatosInfPre(14).Descripcion = ""

    End Sub

    ' Cargar y grabar los precios por categoría.
    Public Sub Cargar_Precios_X_Categoria()
        ' An existing file is read as one "IdCate;Precio" line per row into PreCate starting at
        ' index 1. A missing file is created with price 1 for every DatoDivis entry of Tipo 1, and
        ' PreCate is filled to match.
        Dim FilePre As Integer
        Dim Cadena As String
        Dim fila As Integer
        FilePre = FreeFile()
        If Dir(FilePrecioCate) <> "" Then
            FileOpen(FilePre, FilePrecioCate, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Cadena = ""
            'Cuando el archivo existe cargo los datos
            fila = 1
            Try
                While Not EOF(FilePre)
                    Cadena = LineInput(FilePre)
                    ' For the line "7;150", InStr finds ";" at position 2, giving IdCate "7" and
                    ' Precio "150". A line without ";" makes InStr return 0, and Left with length
                    ' -1 throws.
                    PreCate(fila).IdCate = Left(Cadena, InStr(Cadena, ";") - 1)
                    PreCate(fila).Precio = Mid(Cadena, InStr(Cadena, ";") + 1)
                    fila = fila + 1
                End While
            Catch
                ' Any read or parse failure closes the file before rethrowing, so the file number
                ' is not left open. This includes a malformed line or more rows than PreCate can
                ' hold.
                FileClose(FilePre)
                Throw
            End Try
        Else
            'Cuando el archivo no existe lo genero
            FileOpen(FilePre, FilePrecioCate, OpenMode.Output)
            ' j counts only the divisions written, so PreCate stays packed even when some
            ' DatoDivis entries are skipped.
            Dim j, i As Integer
            j = 1
            For i = 1 To MaxDivis
                If DatoDivis(i).Tipo = 1 Then
                    PrintLine(FilePre, DatoDivis(i).IdD & ";1")
                    PreCate(j).IdCate = DatoDivis(i).IdD
                    PreCate(j).Precio = 1
                    j = j + 1
                End If
            Next
        End If
        ' This close serves both branches: the read path after a normal end of file, and the newly
        ' created file.
        FileClose(FilePre)
    End Sub

    ''' <summary>
    ''' When the file is missing, HorariosProg is left as it was. Otherwise, line n of the file
    ''' lands in HorariosProg(n), starting at 1.
    ''' </summary>
    Public Sub Cargar_Historico_De_Horarios()
        Dim FileHiHo As Integer
        If Dir(FileHisHorarios) <> "" Then
            FileHiHo = FreeFile()
            FileOpen(FileHiHo, FileHisHorarios, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Dim j As Integer
            j = 1
            While Not EOF(FileHiHo)
                HorariosProg(j) = LineInput(FileHiHo)
                j = j + 1
            End While
            FileClose(FileHiHo)
        End If
    End Sub

    ''' <summary>
    ''' OpenMode.Output truncates any existing file. The sections and their order written here are
    ''' what Cargar_ZENBETECWinINI reads immediately afterwards.
    ''' </summary>
    Private Sub Generar_Parametros_Ini()
        Dim NumFil As Integer
        Dim Archi As String
        Archi = FileZenbetecWini
        NumFil = FreeFile()
        FileOpen(NumFil, Archi, OpenMode.Output)

        PrintLine(NumFil, "[Generales]")
        PrintLine(NumFil, "LenTar = 6")
        PrintLine(NumFil, "Division1=Categoría")
        PrintLine(NumFil, "Division2=Planta")
        PrintLine(NumFil, "Division3=Sector")
        PrintLine(NumFil, "Division4=Sección")
        PrintLine(NumFil, "Division5=Centro de costo")
        PrintLine(NumFil, "Division6=Cargo")
        PrintLine(NumFil, "Division7=Empresa")
        PrintLine(NumFil, "SinPerson=0")
        PrintLine(NumFil, "ObliApell=1")
        PrintLine(NumFil, "ObliNombr=1")
        PrintLine(NumFil, "ObliLegaj=1")
        PrintLine(NumFil, "ObliTNDoc=1")
        PrintLine(NumFil, "ObliTarje=1")
        PrintLine(NumFil, "LegEsTarj=0")
        PrintLine(NumFil, "VerCumples=0")
        PrintLine(NumFil, "LoopComu=Nunca (manual);00:00")
        PrintLine(NumFil, "EquiposDeHuellas=1")
        PrintLine(NumFil, "EquiposDeComedor=1")
        PrintLine(NumFil, "AnchoPanel1=320")
        PrintLine(NumFil, "AltoPanel1=280")
        ' Records the running build's version, so the stored version matches the executable that
        ' created the file.
        PrintLine(NumFil, "VersionActual=" & Application.ProductVersion)
        PrintLine(NumFil, "ComoSeIngresanNoAp=0")
        PrintLine(NumFil, "[DatosInfAcc]")
        PrintLine(NumFil, "Apellido y nombre;1")
        PrintLine(NumFil, "Legajo;1")
        PrintLine(NumFil, "Fecha y hora de fichada;1")
        PrintLine(NumFil, "Acceso;1")
        PrintLine(NumFil, "Documento;1")
        PrintLine(NumFil, "Tarjeta;1")
        PrintLine(NumFil, "Categoría;0")
        PrintLine(NumFil, "Planta;0")
        PrintLine(NumFil, "Sector;0")
        PrintLine(NumFil, "Sección;0")
        PrintLine(NumFil, "Centro de costo;0")
        PrintLine(NumFil, "Cargo;0")
        PrintLine(NumFil, "Empresa;0")
        PrintLine(NumFil, "Apellido;0")
        PrintLine(NumFil, "Nombre;0")
        PrintLine(NumFil, "Nombre y apellido;0")
        PrintLine(NumFil, "Fecha de fichada;0")
        PrintLine(NumFil, "Hora de fichada;0")
        PrintLine(NumFil, "Código de fichada;0")
        PrintLine(NumFil, "[DatosInfPres]")
        PrintLine(NumFil, "Apellido y nombre;1")
        PrintLine(NumFil, "Documento;0")
        PrintLine(NumFil, "Legajo;1")
        PrintLine(NumFil, "Tarjeta;0")
        PrintLine(NumFil, "Acceso;0")
        PrintLine(NumFil, "Categoría;0")
        PrintLine(NumFil, "Planta;0")
        PrintLine(NumFil, "Sector;0")
        PrintLine(NumFil, "Sección;0")
        PrintLine(NumFil, "Centro de costo;0")
        PrintLine(NumFil, "Cargo;0")
        PrintLine(NumFil, "Empresa;0")
        PrintLine(NumFil, "0;0")
        PrintLine(NumFil, "[Fichadas]")
        PrintLine(NumFil, DirApp & "Fichadas\" & "Fichadas.txt;" & "TTTTTT dd/MM/yyyy hh:mm RRRRR CC")
        ' Each ticket section is written as ten blank lines, leaving placeholder rows for the
        ' TicketCom and TicketFic arrays.
        PrintLine(NumFil, "[TicketCom]")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "[TicketFic]")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "")
        PrintLine(NumFil, "[Feriados]")
        PrintLine(NumFil, "")
        FileClose(NumFil)
        Cargar_ZENBETECWinINI()
    End Sub

    ''' <summary>
    ''' LegaList items hold the legajo right-aligned in their first 12 characters and a number from
    ''' character 13. Padding with spaces makes string order match numeric order for digit-only
    ''' keys. The search starts at the middle with a step that halves down to a minimum of 1. It
    ''' gives up after 16 probes and returns 0.
    ''' </summary>
    Public Function Quien_Tiene_Este_Legajo(Lega As String)
        Dim Desde As Integer
        Dim Medio As Integer
        Dim LegBuscado As String
        Dim PosiDesde As Integer
        LegBuscado = Right(Space(12) + Lega, 12)
        If LegaList.Items.Count = 0 Then Return 0
        Desde = Int(LegaList.Items.Count / 2)
        ' CInt rounds half to even, so Desde 5 gives step 2, while Desde 7 gives 4.
        Medio = CInt(Desde / 2)
        PosiDesde = 0
        Dim VarMax As Integer
        VarMax = 16
        While PosiDesde < VarMax
            PosiDesde = PosiDesde + 1
            ' Clamping keeps the 1-based position inside the list, so a step that overshoots stops
            ' at the first or last item instead of indexing out of range.
            If Desde < 1 Then Desde = 1
            If Desde > LegaList.Items.Count Then Desde = LegaList.Items.Count
            If Left(LegaList.Items(Desde - 1), 12) > LegBuscado Then
                Desde = Int(Desde - Medio)
            ElseIf Left(LegaList.Items(Desde - 1), 12) < LegBuscado Then
                Desde = Int(Desde + Medio)
            Else
                Return Val(Mid(LegaList.Items(Desde - 1), 13))
            End If
            Medio = Int(Medio / 2)
            If Medio = 0 Then Medio = 1
        End While
        Return 0
    End Function

    ''' <summary>
    ''' Cards are compared with Val, so leading spaces or zeros in the 10-character key do not
    ''' affect matches. Lists shorter than 16 items are scanned linearly. Longer ones use the same
    ''' halving search, without clamping.
    ''' </summary>
    Public Function Quien_Tiene_Esta_Tarjeta(Ident As String)
        Dim Desde As Integer
        Dim Medio As Integer
        Dim LegBuscado As String
        Dim PosiDesde As Integer
        Dim QtyLista As Integer
        QtyLista = TarjeList.Items.Count
        Desde = Int(QtyLista / 2)
        Medio = CInt(Desde / 2)
        PosiDesde = 0
        Dim VarMax As Integer
        VarMax = 16
        LegBuscado = Right(Space(10) + Ident, 10)
        If QtyLista < 16 Then
            Try
                Dim Fila As Integer
                For Fila = 0 To QtyLista - 1
                    If Val(Left(TarjeList.Items(Fila), 10)) = Val(LegBuscado) Then
                        ' The returned number is read from the character position given by
                        ' QtyCamposFichadas in the matching item.
                        Return Val(Mid(TarjeList.Items(Fila), QtyCamposFichadas))
                    End If
                Next
                Return 0
            Catch ex As Exception
                Return 0
            End Try
        Else
            ' With 40 items the search starts at item 20 with step 10. If the key is larger, it
            ' moves to 30 with step 5, and so on. An index that steps outside the list throws, and
            ' the handler turns that into 0.
            Try
                While PosiDesde < VarMax
                    PosiDesde = PosiDesde + 1
                    If Val(Left(TarjeList.Items(Desde - 1), 10)) > Val(LegBuscado) Then
                        Desde = Int(Desde - Medio)
                    ElseIf Val(Left(TarjeList.Items(Desde - 1), 10)) < Val(LegBuscado) Then
                        Desde = Int(Desde + Medio)
                    Else
                        Return Val(Mid(TarjeList.Items(Desde - 1), QtyCamposFichadas))
                    End If
                    Medio = Int(Medio / 2)
                    If Medio = 0 Then Medio = 1
                End While
                Return 0
            Catch ex As Exception
                Return 0
            End Try
        End If
    End Function

End Module
