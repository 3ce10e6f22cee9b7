' Saves the program's in-memory tables (people, visitors, saved filters, profiles, users,
' divisions, devices, schedules and schedule history) to their data files. Each save routine
' writes the whole table to the shared TempFile, closes it, deletes the existing target file if
' there is one, and then renames TempFile to the target name, so the target is only replaced once
' the new content has been written and closed. Every routine except Salvar_Visitas first calls
' Hacer_Backups_Files or Hacer_Backups_Ini. Because every routine writes through the same
' TempFile, two saves must not overlap. Profile and user lines pass through
' Seguridad.Encriptar_Texto before they are written.
Partial Module MainModule


    ''' <summary>
    ''' Upper bound of the Visita slots that Salvar_Visitas scans, from 1 up to and including this
    ''' value.
    ''' </summary>
    Public MaxVisitas As Integer

    ''' <summary>
    ''' Slots are read from 1 to 100 by Salvar_Usuarios, so the array must have at least 101
    ''' elements before that call; an empty Nombre marks a free slot.
    ''' </summary>
    Public strUsuario() As strUsers
    ''' <summary>
    ''' Read from 1 to 100 by Salvar_Perfiles, with an empty Nombre meaning an unused profile.
    ''' </summary>
    Public strPerfil() As strPerfiles
    ''' <summary>
    ''' Read from 1 upward by Salvar_Horarios, which stops at the first slot whose Nombre is empty.
    ''' </summary>
    Public strHorario() As strHorarios

    ''' <summary>
    ''' The first index is the schedule number and the second is a day slot from 1 to 367;
    ''' Salvar_Horarios treats an empty string as the end of that schedule's day list.
    ''' </summary>
    Public HorDia(,) As String  'HorDia (Horario, dia)

    ''' <summary>
    ''' Full target paths used for the final Kill and Rename of each save.
    ''' </summary>
    Public FileHorarios As String
    Public FileUsuarios As String
    Public FilePerfiles As String

    ''' <summary>
    ''' Writes a semicolon-separated file with a header row and one row per Persona whose Id is
    ''' above zero, with dates as yyyyMMdd. Name and document fixes are stored back into Persona as
    ''' well as written.
    ''' </summary>
    Public Sub Salvar_Personas()
        Hacer_Backups_Files("Personas")
        Dim hndl As Integer = FreeFile()

        FileOpen(hndl, TempFile, OpenMode.Output)
        PrintLine(hndl, "Id;Status;Legajo;Tarjeta1;Tarjeta2;Documento;Divi;Divi2;Divi3;Divi4;Divi5;Divi6;Divi7;FechaNac;Sexo;Apellido;Nombre;Horario;Ingreso;Egreso;PaswZK")
        For xP = 1 To MaxPersonas
            If (Persona(xP).Id) > 0 Then
                ' Mode 1 applies ConvertirMayuMinu and mode 2 upper-cases the names; any other
                ' value leaves them as typed.
                If ComoSeIngresanNoAp = 1 Then
                    Persona(xP).Apellido = ConvertirMayuMinu(Persona(xP).Apellido)
                    Persona(xP).Nombre = ConvertirMayuMinu(Persona(xP).Nombre)
                ElseIf ComoSeIngresanNoAp = 2 Then
                    Persona(xP).Apellido = UCase(Persona(xP).Apellido)
                    Persona(xP).Nombre = UCase(Persona(xP).Nombre)
                End If

                ' When ObliTNDoc is set, a missing document ("" or "0") gets a placeholder built
                ' from the Id; for example, Id 57 becomes "XXX:57", which keeps the field
                ' non-empty and different for each person.
                If Persona(xP).TNDocumento = "" Or Persona(xP).TNDocumento = "0" Then
                    If ObliTNDoc = True Then Persona(xP).TNDocumento = "XXX:" & Persona(xP).Id
                End If

                Try
                    If SinPersonas = False Then
                        ' Val gives 0 for a Legajo with no leading digits, so Tarjeta1 becomes 0.
                        ' A Legajo too large for CInt throws here; the message is shown and
                        ' Tarjeta1 keeps its previous value.
                        Try
                            If LegEsTarj = True Then Persona(xP).Tarjeta1 = CInt(Val(Trim(Persona(xP).Legajo)))
                        Catch exConv As Exception
                            MsgBox(exConv.Message)
                        End Try
                    End If

                    ' This write sits inside the Try, so a person whose write throws is shown
                    ' in a message box and left out of the file. The remaining people are still
                    ' saved.
                    PrintLine(hndl, Persona(xP).Id & ";" &
                            Persona(xP).Status & ";" &
                        Trim(Persona(xP).Legajo) & ";" &
                        Trim(Persona(xP).Tarjeta1) & ";" &
                        Trim(Persona(xP).Tarjeta2) & ";" &
                            Trim(Persona(xP).TNDocumento) & ";" &
                        Persona(xP).Divi1 & ";" &
                        Persona(xP).Divi2 & ";" &
                        Persona(xP).Divi3 & ";" &
                        Persona(xP).Divi4 & ";" &
                        Persona(xP).Divi5 & ";" &
                        Persona(xP).Divi6 & ";" &
                        Persona(xP).Divi7 & ";" &
                        Format(Persona(xP).FechaNac, "yyyyMMdd") & ";" &
                        Persona(xP).Sexo & ";" &
                        Trim(Persona(xP).Apellido) & ";" &
                        Trim(Persona(xP).Nombre) & ";" &
                        Persona(xP).Horario & ";" &
                            IIf(Format(Persona(xP).FIngreso, "yyyyMMdd") = "19000101", "19000101", Format(Persona(xP).FIngreso, "yyyyMMdd")) & ";" &
                            IIf(Format(Persona(xP).FEgreso, "yyyyMMdd") = "19000101", "19000101", Format(Persona(xP).FEgreso, "yyyyMMdd")) & ";" &
                            Persona(xP).PaswZK)

                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        Next
        FileClose(hndl)
        ' The old file is deleted only after FileClose, then TempFile takes its name; Dir
        ' returning "" means there is nothing to delete.
        If Dir(FilePersonas, FileAttribute.Normal) <> "" Then Kill(FilePersonas)
        Rename(TempFile, FilePersonas)
    End Sub

    ''' <summary>
    ''' Writes visitors with Id above zero as semicolon-separated rows under a header, with no
    ''' backup and no per-row error handling, so one failing write aborts the whole save.
    ''' </summary>
    Public Sub Salvar_Visitas()
        Dim hndl As Integer = FreeFile()
        FileOpen(hndl, TempFile, OpenMode.Output)
        PrintLine(hndl, "IdV;Apellido;Nombre;TNDocumento;Empresa;Tarjeta;Donde;")
        For xP = 1 To MaxVisitas

            If Visita(xP).Id > 0 Then
                PrintLine(hndl,
                            Visita(xP).Id & ";" &
                            Visita(xP).Apellido & ";" &
                            Visita(xP).Nombre & ";" &
                            Visita(xP).TNDocumento & ";" &
                            Visita(xP).Empresa & ";" &
                            Visita(xP).Tarjeta & ";" &
                            Visita(xP).Donde)
            End If
        Next
        FileClose(hndl)
        If Dir(FileVisitas, FileAttribute.Normal) <> "" Then Kill(FileVisitas)
        Rename(TempFile, FileVisitas)

    End Sub

    ''' <summary>
    ''' Each filter with a name becomes a block: a line of "[" plus the name, eight lines Filtro1 to
    ''' Filtro8, and a closing "]" line. Slots 1 to 100 are scanned, and the file has no header row.
    ''' </summary>
    Public Sub Salvar_Filtros()
        Hacer_Backups_Files("FiltrosPerso")
        Dim hndl As Integer = FreeFile()
        FileOpen(hndl, TempFile, OpenMode.Output)
        For xF = 1 To 100
            If (FiltrosPer(xF).Nombre) <> "" Then
                PrintLine(hndl, "[" & FiltrosPer(xF).Nombre)
                PrintLine(hndl, FiltrosPer(xF).Filtro1)
                PrintLine(hndl, FiltrosPer(xF).Filtro2)
                PrintLine(hndl, FiltrosPer(xF).Filtro3)
                PrintLine(hndl, FiltrosPer(xF).Filtro4)
                PrintLine(hndl, FiltrosPer(xF).Filtro5)
                PrintLine(hndl, FiltrosPer(xF).Filtro6)
                PrintLine(hndl, FiltrosPer(xF).Filtro7)
                PrintLine(hndl, FiltrosPer(xF).Filtro8)
                PrintLine(hndl, "]")
            End If
        Next
        FileClose(hndl)

        If Dir(FileFiltrosPerso, FileAttribute.Normal) <> "" Then Kill(FileFiltrosPerso)
        Rename(TempFile, FileFiltrosPerso)
    End Sub

    Public Sub Salvar_Perfiles()
        Hacer_Backups_Ini("Permisos")
        Dim hndl As Integer = FreeFile()

        FileOpen(hndl, TempFile, OpenMode.Output)
        For xU = 1 To 100
            If strPerfil(xU).Nombre <> "" Then

                ' The name is compared case-insensitively, and a profile named supervisor is saved
                ' with a fixed run of thirty-two F characters in place of whatever its Operaciones
                ' holds.
                If LCase(strPerfil(xU).Nombre) = "supervisor" Then
                    PrintLine(hndl, Seguridad.Encriptar_Texto(strPerfil(xU).Nombre & "^\¿FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"))
                Else
                    ' Name and Operaciones are joined by the separator "^\¿" and the whole joined
                    ' line is encrypted, so the separator must not occur inside either value.
                    PrintLine(hndl, Seguridad.Encriptar_Texto(strPerfil(xU).Nombre & "^\¿" & strPerfil(xU).Operaciones))
                End If
            End If

        Next
        FileClose(hndl)
        If Dir(FilePerfiles, FileAttribute.Normal) <> "" Then Kill(FilePerfiles)
        Rename(TempFile, FilePerfiles)
    End Sub

    ''' <summary>
    ''' Each user with a name becomes one encrypted line holding Nombre, Clave and Perfil joined by
    ''' "^\¿", in that order.
    ''' </summary>
    Public Sub Salvar_Usuarios()
        Hacer_Backups_Ini("Usuarios")
        Dim hndl As Integer = FreeFile()
        FileOpen(hndl, TempFile, OpenMode.Output)
        For xU = 1 To 100
            If strUsuario(xU).Nombre <> "" Then
                PrintLine(hndl, Seguridad.Encriptar_Texto(strUsuario(xU).Nombre & "^\¿" & strUsuario(xU).Clave & "^\¿" & strUsuario(xU).Perfil))
            End If

        Next
        FileClose(hndl)

        If Dir(FileUsuarios, FileAttribute.Normal) <> "" Then Kill(FileUsuarios)
        Rename(TempFile, FileUsuarios)
    End Sub

    ''' <summary>
    ''' Writes divisions with a non-empty Nombre; each row ends in a semicolon, matching the
    ''' trailing semicolon of the header.
    ''' </summary>
    Public Sub Salvar_Divisiones()
        Hacer_Backups_Files("Divisiones")
        Dim hndl As Integer = FreeFile()
        FileOpen(hndl, TempFile, OpenMode.Output)
        PrintLine(hndl, "Id;Tipo;Nombre;Propi;")
        For xD = 1 To MaxDivis
            If (DatoDivis(xD).Nombre) <> "" Then
                PrintLine(hndl, DatoDivis(xD).IdD & ";" &
                              DatoDivis(xD).Tipo & ";" &
                              DatoDivis(xD).Nombre & ";" &
                              DatoDivis(xD).Propi & ";")
            End If
        Next
        FileClose(hndl)
        If Dir(FileDivisiones, FileAttribute.Normal) <> "" Then Kill(FileDivisiones)
        Rename(TempFile, FileDivisiones)
    End Sub

    ''' <summary>
    ''' Writes each device whose Numero is not empty as one row with the 22 fields in the same order
    ''' as the header, each followed by a semicolon.
    ''' </summary>
    Public Sub Salvar_Equipos()
        Hacer_Backups_Files("Equipos")

        Dim hndl As Integer = FreeFile()
        FileOpen(hndl, TempFile, OpenMode.Output)

        PrintLine(hndl, "Id;Numero;Codigo;Descripcion;Ubicacion;Modelo;Hardware;TipoCom;IsDHCP;IPAddr;IPPort;IPGateway;IPMask;IPMACAddr;TipoPlaca;Seteos;TipoEqu;LastComu;UsoEqu;Usuario;Password;HusoHorario;")

        For xE = 1 To MaxEquipos
            If (Equipo(xE).Numero) <> "" Then
                PrintLine(hndl, Equipo(xE).Id & ";" &
                                Equipo(xE).Numero & ";" &
                                Equipo(xE).Codigo & ";" &
                                Equipo(xE).Descripcion & ";" &
                                Equipo(xE).Ubicacion & ";" &
                                Equipo(xE).Modelo & ";" &
                                Equipo(xE).Hardware & ";" &
                                Equipo(xE).TipoCom & ";" &
                                Equipo(xE).IsDHCP & ";" &
                                Equipo(xE).IPAddr & ";" &
                                Equipo(xE).IPPort & ";" &
                                Equipo(xE).IPGateway & ";" &
                                Equipo(xE).IPMask & ";" &
                                Equipo(xE).IPMACAddr & ";" &
                                Equipo(xE).TipoPlaca & ";" &
                                Equipo(xE).Seteos & ";" &
                                Equipo(xE).TipoEqu & ";" &
                                Equipo(xE).LastComu & ";" &
                                Equipo(xE).UsoEqu & ";" &
                                Equipo(xE).Usuario & ";" &
                                Equipo(xE).Password & ";" &
                                Equipo(xE).HusoHorario & ";"
                           )
            End If
        Next
        FileClose(hndl)
        If Dir(FileEquipos, FileAttribute.Normal) <> "" Then Kill(FileEquipos)
        Rename(TempFile, FileEquipos)
    End Sub

    ''' <summary>
    ''' Writes schedules as blocks with no closing marker: an opening line, then the day lines, then
    ''' seven key=value settings lines.
    ''' </summary>
    Public Sub Salvar_Horarios()
        Hacer_Backups_Files("Horarios")

        Dim hndl As Integer = FreeFile()
        FileOpen(hndl, TempFile, OpenMode.Output)

        ' Saving stops at the first slot with an empty Nombre, so schedules placed after a gap are
        ' dropped from the file.
        For xHorario = 1 To 9999
            If (strHorario(xHorario).Nombre) <> "" Then
                ' The opening line is "[" plus the schedule number padded to four digits (for
                ' example, 7 gives "0007"), then "1" or "0" for Activo, then Vence and Nombre with
                ' no separators. Four digits hold every number up to the loop limit of 9999.
                PrintLine(hndl, "[" & Right("0000" & xHorario, 4) & IIf(strHorario(xHorario).Activo = True, "1", "0") & strHorario(xHorario).Vence & strHorario(xHorario).Nombre)
                ' Day lines are written as "D=" plus the text, and the list ends at the first
                ' empty day or after slot 367.
                For xD = 1 To 367
                    If (HorDia(xHorario, xD)) <> "" Then
                        PrintLine(hndl, "D=" & HorDia(xHorario, xD))
                    Else
                        Exit For
                    End If
                Next
                ' The settings follow the day lines, so a reader can tell the day list has ended
                ' when a line does not start with "D=".
                PrintLine(hndl, "Flexi=" & strHorario(xHorario).Flexi)
                PrintLine(hndl, "ToleE=" & strHorario(xHorario).ToleE)
                PrintLine(hndl, "ToleS=" & strHorario(xHorario).ToleS)

                PrintLine(hndl, "HEMin=" & strHorario(xHorario).HEMin)
                PrintLine(hndl, "HEMax=" & strHorario(xHorario).HEMax)
                PrintLine(hndl, "HEMod=" & strHorario(xHorario).HEMod)

                PrintLine(hndl, "CorAu=" & strHorario(xHorario).CorAu)

            Else
                Exit For
            End If
        Next
        FileClose(hndl)
        If Dir(FileHorarios, FileAttribute.Normal) <> "" Then Kill(FileHorarios)
        Rename(TempFile, FileHorarios)
    End Sub
    ''' <summary>
    ''' Copies the HorariosProg lines unchanged, stopping at the first empty entry or after entry
    ''' 32000.
    ''' </summary>
    Public Sub Salvar_Historicos_De_Horarios()
        Dim hndl As Integer

        Hacer_Backups_Files("HisHorarios")
        ' Every error in the write, delete or rename is caught here, the temp file is closed and
        ' the message is shown.
        Try
            hndl = FreeFile()

            FileOpen(hndl, TempFile, OpenMode.Output)
            For xA = 1 To 32000
                If HorariosProg(xA) <> "" Then
                    PrintLine(hndl, HorariosProg(xA))
                Else
                    Exit For
                End If
            Next
            FileClose(hndl)
            If Dir(FileHisHorarios, FileAttribute.Normal) <> "" Then Kill(FileHisHorarios)
            Rename(TempFile, FileHisHorarios)

        Catch ex As Exception
            FileClose(hndl)
            MsgBox(ex.Message)
        End Try
    End Sub
End Module
