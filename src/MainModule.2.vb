' Loads the program's semicolon-separated text files into shared module arrays and list boxes:
' visitors, visitors currently inside, people, punch codes and enabled-device lines. Each loader
' checks the file with Dir, opens it on a FreeFile number, pads every line with extra separators
' and peels off fields with InStr and Mid or Left. Records go into the array slot whose index
' equals the id read from the line, and the Max counters keep the highest id seen. The arrays and
' list boxes must already be sized and assigned before a loader runs, and Cargar_Habilitados also
' relies on Equipo, MaxEquipos and MaxIdEqu.
Partial Module MainModule

#Region "Registros Principales"
    ''' <summary>
    ''' Filled by Cargar_Personas with the Legajo right-aligned in 12 characters and then the id
    ''' right-aligned in 5, so Legajo "A12" with id 7 becomes nine spaces, "A12", four spaces and
    ''' "7".
    ''' </summary>
    Private LegaList As ListBox
    ''' <summary>
    ''' Same layout as LegaList but with a 10-character card number; a person with both cards gets
    ''' two entries pointing to the same id.
    ''' </summary>
    Private TarjeList As ListBox
    ''' <summary>
    ''' Chooses how Cargar_Personas stores Apellido and Nombre: 0 keeps the text as read, 1 passes
    ''' it through ConvertirMayuMinu, and any other value uppercases it.
    ''' </summary>
    Public ComoSeIngresanNoAp As Integer

    ''' <summary>
    ''' Highest index whose Id Cargar_Personas resets to 0 before reading.
    ''' </summary>
    Public MaxPersonas As Integer
#End Region
    Public Persona() As strPersona
    Public Visita() As strVisita
    Public VisitaIn() As strVisitaIn
    ''' <summary>
    ''' Cargar_Codigos_De_Fichadas writes identical values into CodeFich and TCodeFich for each
    ''' line, but clears only CodeFich's Serie beforehand.
    ''' </summary>
    Public CodeFich() As strCodeFich
    Public TCodeFich() As strCodeFich
    Public HabiList As ListBox

    ''' <summary>
    ''' Reset to 0 by Cargar_Personas, while MaxIdVis and MaxIdVisIn are only ever raised by their
    ''' loaders, never reset.
    ''' </summary>
    Public MaxIdPer As Integer
    Public MaxIdVis As Integer
    Public MaxIdVisIn As Integer

    Public FileHabiList, FileCodeFich As String
    Public FilePersonas, FileVisitas, FileVisitasIn As String


    ''' <summary>
    ''' Reads FileVisitas as Id;Apellido;Nombre;TNDocumento;Empresa;Tarjeta;Donde, skipping blank
    ''' lines and the header that starts with "IdV;". If the file is missing, nothing changes and
    ''' earlier contents stay.
    ''' </summary>
    Public Sub Cargar_Visitas()
        If Dir(FileVisitas) <> "" Then
            Dim NumFile As Integer = FreeFile()
            Dim Rs As String = ""
            Dim id = 0
            Dim pos As Integer

            FileOpen(NumFile, FileVisitas, OpenMode.Input)
            Do Until EOF(NumFile)
                Rs = LineInput(NumFile)
                If Rs <> "" And Left(Rs, 4) <> "IdV;" Then
                    ' As in Cargar_Visitas_Adentro, the extra separators leave the fields missing
                    ' from a short line empty.
                    Rs &= ";;;;;;"
                    pos = InStr(Rs, ";")
                    ' The id is the Val of the text before the first separator, so
                    ' "5;Perez;Ana;30111222;X;1234;2" fills Visita(5), with Tarjeta 1234 and Donde
                    ' 2.
                    id = Val(Mid(Rs, 1, pos - 1))
                    Visita(id).Id = id
                    Rs = Mid(Rs, pos + 1)
                    pos = InStr(Rs, ";")
                    Visita(id).Apellido = Mid(Rs, 1, pos - 1)
                    Rs = Mid(Rs, pos + 1)
                    pos = InStr(Rs, ";")
                    Visita(id).Nombre = Mid(Rs, 1, pos - 1)
                    Rs = Mid(Rs, pos + 1)
                    pos = InStr(Rs, ";")
                    Visita(id).TNDocumento = Mid(Rs, 1, pos - 1)
                    Rs = Mid(Rs, pos + 1)
                    pos = InStr(Rs, ";")
                    Visita(id).Empresa = Mid(Rs, 1, pos - 1)
                    Rs = Mid(Rs, pos + 1)
                    pos = InStr(Rs, ";")
                    ' Val takes the leading number only, so "1234abc" gives 1234 and an empty
                    ' field gives 0.
                    Visita(id).Tarjeta = Val(Mid(Rs, 1, pos - 1))
                    Rs = Mid(Rs, pos + 1)
                    ' The last field has no separator of its own; Val reads it and stops at the
                    ' added ones.
                    Visita(id).Donde = Val(Rs)
                    If id > MaxIdVis Then MaxIdVis = id
                End If
            Loop
            FileClose(NumFile)
        End If
    End Sub

    ''' <summary>
    ''' Reads FileVisitasIn as Id;IdP;FecHor;Tarjeta;Motivo;Donde. Unlike Cargar_Visitas, it skips
    ''' no header or blank line, and FecHor, Tarjeta and Donde are kept as text.
    ''' </summary>
    Public Sub Cargar_Visitas_Adentro()
        If Dir(FileVisitasIn) <> "" Then
            Dim NumFile As Integer = FreeFile()
            Dim Rs As String = ""
            Dim id = 0
            Dim pos As Integer
            FileOpen(NumFile, FileVisitasIn, OpenMode.Input)
            Do Until EOF(NumFile)
                ' Six added separators are enough for all six fields even when the line has none
                ' of its own.
                Rs = LineInput(NumFile) & ";;;;;;"
                pos = InStr(Rs, ";")
                id = Val(Mid(Rs, 1, pos - 1))
                VisitaIn(id).Id = id
                Rs = Mid(Rs, pos + 1)
                pos = InStr(Rs, ";")
                VisitaIn(id).IdP = Val(Mid(Rs, 1, pos - 1))
                Rs = Mid(Rs, pos + 1)
                pos = InStr(Rs, ";")
                VisitaIn(id).FecHor = Mid(Rs, 1, pos - 1)
                Rs = Mid(Rs, pos + 1)
                pos = InStr(Rs, ";")
                VisitaIn(id).Tarjeta = Mid(Rs, 1, pos - 1)
                Rs = Mid(Rs, pos + 1)
                pos = InStr(Rs, ";")
                VisitaIn(id).Motivo = Mid(Rs, 1, pos - 1)
                If id > MaxIdVisIn Then MaxIdVisIn = id
                Rs = Mid(Rs, pos + 1)
                pos = InStr(Rs, ";")
                VisitaIn(id).Donde = Mid(Rs, 1, pos - 1)
            Loop
            FileClose(NumFile)
        End If
    End Sub


    Public Sub Cargar_Personas()
        ' Clears every Id, MaxIdPer and both index lists before checking for the file, so a
        ' missing file leaves an empty state instead of stale records.
        For k As Integer = 1 To MaxPersonas
            Persona(k).Id = 0
        Next k
        MaxIdPer = 0
        LegaList.Items.Clear()
        TarjeList.Items.Clear()
        If Dir(FilePersonas) = "" Then Exit Sub
        Dim nFile, Pos1, id, i As Integer
        Dim Rs, Sexo, fn As String
        nFile = FreeFile()
        FileOpen(nFile, FilePersonas, OpenMode.Input)

        Rs = ""
        id = 0
        Pos1 = 0
        fn = ""
        Sexo = ""
        i = 20
        Do Until EOF(nFile)
            ' Fifty padding separators cover the 21 fields of the record format listed after this
            ' method, so missing trailing fields read as empty.
            Rs = LineInput(nFile) & StrDup(50, ";")
            ' Lines starting with "Id;" are headers and are skipped.
            If Left(Rs, 3) <> "Id;" Then
                Pos1 = InStr(Rs, ";")
                id = Val(Left(Rs, Pos1 - 1))
                ' A line whose id reads as 0, such as an empty or non-numeric first field, is
                ' ignored completely.
                If id > 0 Then
                    Persona(id).Id = id
                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    Persona(id).Status = Val(Left(Rs, Pos1 - 1))
                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    Persona(id).Legajo = Trim(Left(Rs, Pos1 - 1))
                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    Persona(id).Tarjeta1 = Val(Left(Rs, Pos1 - 1))
                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    Persona(id).Tarjeta2 = Val(Left(Rs, Pos1 - 1))
                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    Persona(id).TNDocumento = Trim(Left(Rs, Pos1 - 1))
                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    Persona(id).Divi1 = Val(Left(Rs, Pos1 - 1))
                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    Persona(id).Divi2 = Val(Left(Rs, Pos1 - 1))
                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    Persona(id).Divi3 = Val(Left(Rs, Pos1 - 1))
                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    Persona(id).Divi4 = Val(Left(Rs, Pos1 - 1))
                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    Persona(id).Divi5 = Val(Left(Rs, Pos1 - 1))
                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    Persona(id).Divi6 = Val(Left(Rs, Pos1 - 1))
                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    Persona(id).Divi7 = Val(Left(Rs, Pos1 - 1))
                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    fn = Trim(Left(Rs, Pos1 - 1))
                    ' Dates are 8-character text passed to Str_2_Datetime; any other length, empty
                    ' included, gives 1/1/1990.
                    If Len(fn) = 8 Then
                        Persona(id).FechaNac = Str_2_Datetime(fn)
                    Else
                        Persona(id).FechaNac = #1/1/1990#
                    End If
                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    Persona(id).Sexo = Val(Left(Rs, Pos1 - 1))
                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    ' Apellido and Nombre follow the same rule chosen by ComoSeIngresanNoAp.
                    If ComoSeIngresanNoAp = 0 Then
                        Persona(id).Apellido = Trim(Left(Rs, Pos1 - 1))
                    ElseIf ComoSeIngresanNoAp = 1 Then
                        Persona(id).Apellido = Trim(ConvertirMayuMinu(Left(Rs, Pos1 - 1)))
                    Else
                        Persona(id).Apellido = Trim(UCase(Left(Rs, Pos1 - 1)))
                    End If

                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    If ComoSeIngresanNoAp = 0 Then
                        Persona(id).Nombre = Trim(Left(Rs, Pos1 - 1))
                    ElseIf ComoSeIngresanNoAp = 1 Then
                        Persona(id).Nombre = Trim(ConvertirMayuMinu(Left(Rs, Pos1 - 1)))
                    Else
                        Persona(id).Nombre = Trim(UCase(Left(Rs, Pos1 - 1)))
                    End If

                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    Persona(id).Horario = Val(Left(Rs, Pos1 - 1))

                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    fn = Trim(Left(Rs, Pos1 - 1))
                    If Len(fn) = 8 Then
                        Persona(id).FIngreso = Str_2_Datetime(fn)
                    Else
                        Persona(id).FIngreso = #1/1/1990#
                    End If

                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    fn = Trim(Left(Rs, Pos1 - 1))
                    If Len(fn) = 8 Then
                        ' FEgreso is split here instead: the first four characters give the year,
                        ' the next two the month and the last two the day, each through Val.
                        Persona(id).FEgreso = DateSerial(Val(Left(fn, 4)), Val(Mid(fn, 5, 2)), Val(Mid(fn, 7, 2)))
                    Else
                        Persona(id).FEgreso = #1/1/1990#
                    End If
                    Rs = Mid(Rs, Pos1 + 1) : Pos1 = InStr(Rs, ";")
                    Persona(id).PaswZK = Trim(Left(Rs, Pos1 - 1))

                    ' Only people with a Legajo or a nonzero card get index entries, so the lists
                    ' can have fewer entries than there are loaded people.
                    If Persona(id).Legajo <> "" Then
                        LegaList.Items.Add(Right(Space(12) & Persona(id).Legajo, 12) & Right(Space(5) & id, 5))
                    End If
                    If Val(Persona(id).Tarjeta1) > 0 Then
                        TarjeList.Items.Add(Right(Space(10) & Persona(id).Tarjeta1, 10) & Right(Space(5) & id, 5))
                    End If
                    If Val(Persona(id).Tarjeta2) > 0 Then
                        TarjeList.Items.Add(Right(Space(10) & Persona(id).Tarjeta2, 10) & Right(Space(5) & id, 5))
                    End If
                End If
                ' Sits outside the id > 0 check, but an id of 0 can never raise the maximum.
                If id > MaxIdPer Then MaxIdPer = id
            End If
        Loop

        FileClose(nFile)
    End Sub
    ' Formato de grabacion
    ' Id;Estado;Legajo;
    ' Tarjeta1;Tarjeta2;N Doc;
    ' Div1;Div2;Div3;Div4;Div5;Div6;Div7;
    ' Fecha Nac;Sexo;Apellido;Nombre;Horario;Fecha ingreso;FEgreso;PaswZK;
    Public Sub Cargar_Codigos_De_Fichadas()
        ' Clears Serie in slots 1 to 16384, so CodeFich must reach that index. Then each
        ' non-header line fills the next slot from 1 upward with
        ' Serie;Lector;Codigo;Reemplazo;Acceso;CFValido;Propiedades, and a blank line still uses
        ' up a slot with empty fields.
        Dim i As Integer = 1
        Dim j, nFile As Integer
        Dim Rs As String
        Do
            CodeFich(i).Serie = ""
            i = i + 1
        Loop Until i > 16384
        If Dir(FileCodeFich) <> "" Then
            j = 1
            nFile = FreeFile()
            FileOpen(nFile, FileCodeFich, OpenMode.Input)
            Rs = ""
            i = 1
            Do Until EOF(nFile)
                ' Twenty padding separators cover the seven fields.
                Rs = LineInput(nFile) & StrDup(20, ";")
                ' Lines starting with "Serie;" are headers.
                If Left(Rs, 6) <> "Serie;" Then
                    i = InStr(Rs, ";")
                    CodeFich(j).Serie = Left(Rs, i - 1)
                    TCodeFich(j).Serie = Left(Rs, i - 1)
                    Rs = Mid(Rs, i + 1)
                    i = InStr(Rs, ";")
                    CodeFich(j).Lector = Left(Rs, i - 1)
                    TCodeFich(j).Lector = Left(Rs, i - 1)
                    Rs = Mid(Rs, i + 1)
                    i = InStr(Rs, ";")
                    CodeFich(j).Codigo = Left(Rs, i - 1)
                    TCodeFich(j).Codigo = Left(Rs, i - 1)
                    Rs = Mid(Rs, i + 1)
                    i = InStr(Rs, ";")
                    CodeFich(j).Reemplazo = Left(Rs, i - 1)
                    TCodeFich(j).Reemplazo = Left(Rs, i - 1)
                    Rs = Mid(Rs, i + 1)
                    i = InStr(Rs, ";")
                    CodeFich(j).Acceso = Left(Rs, i - 1)
                    TCodeFich(j).Acceso = Left(Rs, i - 1)
                    Rs = Mid(Rs, i + 1)
                    i = InStr(Rs, ";")
                    ' Only the exact text "1" counts as valid; "0", "" or "si" all give False.
                    CodeFich(j).CFValido = IIf(Left(Rs, i - 1) = "1", True, False)
                    TCodeFich(j).CFValido = IIf(Left(Rs, i - 1) = "1", True, False)
                    Rs = Mid(Rs, i + 1)
                    i = InStr(Rs, ";")
                    CodeFich(j).Propiedades = Left(Rs, i - 1)
                    TCodeFich(j).Propiedades = Left(Rs, i - 1)
                    j = j + 1
                End If
            Loop
            FileClose(nFile)
        End If
    End Sub


    Private Sub Cargar_Habilitados()
        ' Either loads each line of an existing file as one HabiList entry, or, when the file is
        ' missing and MaxIdEqu > 0, creates the file and fills HabiList from the devices.
        HabiList.Items.Clear()

        If Dir(FileHabiList) <> "" Then
            Dim i, j As Integer
            Dim nFile As Integer = FreeFile()
1111:
            FileOpen(nFile, FileHabiList, OpenMode.Input)
            ' A file under 8192 bytes is treated as missing or cut short: it is overwritten with 8
            ' lines for each device that has a Numero, each line holding 8192 zeros, and then
            ' opened and read again from label 1111. With no such device it stays empty and
            ' nothing is read.
            If FileLen(FileHabiList) < 8192 Then
                FileClose(nFile)
                FileOpen(nFile, FileHabiList, OpenMode.Output)
                For i = 1 To MaxEquipos
                    If Equipo(i).Numero <> "" Then
                        For j = 0 To 7
                            ' Each line is the device Numero, j right-aligned in two characters
                            ' and then 8192 zeros; Numero "12" with j 3 gives "12 3" followed by
                            ' the zeros.
                            PrintLine(nFile, Equipo(i).Numero & Right("  " & j, 2) & StrDup(8192, "0"))
                        Next j
                    End If
                Next i
                FileClose(nFile)
                If FileLen(FileHabiList) = 0 Then Exit Sub
                ' Any written line is longer than 8192 bytes, so the second pass always passes the
                ' size check and reads the lines instead of rebuilding again.
                GoTo 1111
            End If
            Do Until EOF(nFile)
                HabiList.Items.Add(LineInput(nFile))
            Loop
            FileClose(nFile)
        ElseIf MaxIdEqu > 0 Then
            ' This branch scans from index 0 and uses devices with a nonzero Id, not the ones with
            ' a non-empty Numero as the rebuild above does.
            Dim nFile, id, j As Integer
            Dim Cant As Integer
            nFile = FreeFile()
            FileOpen(nFile, FileHabiList, OpenMode.Output)
            For id = 0 To MaxEquipos
                If Equipo(id).Id <> 0 Then
                    Cant = 0
                    ' Cant is the last j, so an "M33" device gets 8 lines (0 to 7) and any other
                    ' device gets 1.
                    If Equipo(id).TipoEqu = "M33" Then
                        Cant = 7
                    Else
                        Cant = 0
                    End If
                    For j = 0 To Cant
                        PrintLine(nFile, Equipo(id).Numero & Right("  " & j, 2) & StrDup(8192, "0"))
                        ' Entries are added here as they are written, because this branch does not
                        ' read the new file back.
                        HabiList.Items.Add(Equipo(id).Numero & Right("  " & j, 2) & StrDup(8192, "0"))
                    Next j
                End If
            Next id
            FileClose(nFile)
        End If
    End Sub

End Module
