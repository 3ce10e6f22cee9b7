Module ChangeVersion
    Public Sub Convertir_Segun_Version()

        'Abril 2015
        'Se cambia el formato del archivo ZENBETECWin.INI
        'se cambia el formato del archivo CODEFICH.DAT
        'Esto se hace en el Sub-Modulo Variables - Proc-Ini_ZENBETECWinINI. 
        'Cuendo se identifica que el INI es viejo (versión menor a V8.4) y descarga
        ' los archivos .DAT y carga los nuevos valores. Actualizando las variables.

        'Para versiones NO LOCALES, también cambia, por la seguidilla de peticiones
        'al servidor, requiriendo varios segundos de demora. En la v 8.8 eran 7 segundos.
        'ahora el proceso se demora menos de medio segundo.
        'Esto cambia el orden del menú (_IniciarSesc), se elimino botónConfiguración
        'y están todas las actualizaciones en el Sub-Modulo Autenticación

        'Las sucesivas modificaciones de versión también están en el sub-modulo
        'Autenticación, al final _ChequearOpcionesMenúYSubMenús.
        'Ya que los cambios necesita estar disponible para todos los usuarios.

        Dim Cambiar_Version As Boolean = False

        If VersionActual = "" Then
            'Si no puedo leer la VERSION es porque el archivo es de
            'la versión 8.4 o inferior
            VersionActual = "8.4.0.0"
            Cambiar_Version = True
        End If

        Dim ArchivoEntrada As String
        ArchivoEntrada = ""

        If VersionActual <= "8.2.0.0" Then
            Mostrar_Actividad("Cambiando versión 8.2 a 8.3")
            Espera(1)

            'Convertir el Archivo .ACU agregando los segundos
            Limpiar_Archivos_ACU()

            VersionActual = "8.3.0.0"
            ' Only the first line of the first MN??????.txt file is checked. If its first ";" is
            ' at position 13, the logs still have a 12-character time without seconds.
            ArchivoEntrada = Dir(DirAcu & "MN??????.txt")
            Dim fh_ent As Integer = FreeFile()
            If ArchivoEntrada <> "" Then
                If FileLen(DirAcu & ArchivoEntrada) > 0 Then
                    FileOpen(fh_ent, DirAcu & ArchivoEntrada, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                    ' ArchivoEntrada is reused here to hold that first line, not a file name.
                    ArchivoEntrada = LineInput(fh_ent)
                    FileClose(fh_ent)
                    If InStr(ArchivoEntrada, ";") = 13 Then
                        Agregar_Segundos_En_ACUs()
                    End If
                End If
            End If

            Cambiar_Version = True

        End If

        If VersionActual <= "8.3.0.0" Then
            Mostrar_Actividad("Cambiando versión 8.3 a 8.4")
            Espera(1)
            Actualizar_De_8_3_a_8_4()
            VersionActual = "8.4.0.0"
            Cambiar_Version = True
        End If

        If VersionActual <= "8.4.1.0" Then
            Mostrar_Actividad("Cambiando versión 8.4 a 8.6")
            Espera(1)
            Actualizar_De_8_4_a_8_6()
            VersionActual = "8.6.0.0"
            Cambiar_Version = True
        End If

        If VersionActual <= "8.6.0.0" Then
            Mostrar_Actividad("Cambiando versión 8.6 a 8.7")
            Espera(1)
            Actualizar_De_8_6_a_8_7()
            VersionActual = "8.7.0.0"
            Cambiar_Version = True
        End If

        If VersionActual <= "8.9.0.0" Then
            VersionActual = "8.9.0.0"
            Cambiar_Version = True
        End If

        ' This step does not set Cambiar_Version, so a file that needs only this step is not
        ' saved.
        If VersionActual <= "8.9.0.1" Then
            VersionActual = "8.9.0.1"
        End If

        ' The settings file is written only if some earlier step set the flag.
        If Cambiar_Version Then
            Salvar_ZENBETECWinINI()
        End If

    End Sub

#Region "Procedimientos para convertir la versión"
    Private Sub Limpiar_Archivos_ACU()
        Dim ArchivoEntrada As String = Dir(DirAcu & "MN??????.TXT")
        Dim LineaACU As String
        LineaACU = ""

        While ArchivoEntrada <> ""
            Dim fh_ent As Integer = FreeFile()
            FileOpen(fh_ent, DirAcu & ArchivoEntrada, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Dim fh_sal As Integer = FreeFile()
            FileOpen(fh_sal, DirApp & "FichTmp.TXT", OpenMode.Output)
            While Not EOF(fh_ent)
                LineaACU = LineInput(fh_ent)
                ' The condition is true when the line has fewer than 11 ";". The E or S entry then
                ' gets an extra empty field in front of it. Replace changes every match in the
                ' line, not only the one at the end.
                If Replace(LineaACU, ";", "").Length > LineaACU.Length - 11 Then
                    If Right(LineaACU, 4) = ";E;;" Then LineaACU = Replace(LineaACU, ";E;;", ";;E;;")
                    If Right(LineaACU, 4) = ";S;;" Then LineaACU = Replace(LineaACU, ";S;;", ";;S;;")
                End If
                PrintLine(fh_sal, LineaACU)
            End While
            FileClose(fh_ent)
            FileClose(fh_sal)
            'Renombrar archivo
            Kill(DirAcu & ArchivoEntrada)
            Rename(DirApp & "FichTmp.TXT", DirAcu & ArchivoEntrada)
            ' Dir() with no argument continues the listing started by Dir(pattern). Calling Dir
            ' with a pattern inside the loop would restart it.
            ArchivoEntrada = Dir()
        End While

    End Sub

    Private Sub Agregar_Segundos_En_ACUs()
        ' This works on every *.TXT file in DirAcu, not only the MN??????.TXT files.
        Dim ArchivoEntrada As String = Dir(DirAcu & "*.TXT")
        Dim LineaACU As String
        LineaACU = ""

        While ArchivoEntrada <> ""
            Dim fh_ent As Integer = FreeFile()
            FileOpen(fh_ent, DirAcu & ArchivoEntrada, OpenMode.Input)
            Dim fh_sal As Integer = FreeFile()
            FileOpen(fh_sal, TempFile, OpenMode.Output)
            While Not EOF(fh_ent)
                LineaACU = LineInput(fh_ent)
                ' Only lines with the first ";" at 13 change: "123456789012;X" becomes
                ' "12345678901200;X". Lines already converted have their first ";" at 15 and stay
                ' as they are.
                If InStr(LineaACU, ";") = 13 Then
                    LineaACU = Left(LineaACU, 12) & "00" & Mid(LineaACU, 13)
                End If
                PrintLine(fh_sal, LineaACU)
            End While
            FileClose(fh_ent)
            FileClose(fh_sal)
            'Renombrar archivo
            Kill(DirAcu & ArchivoEntrada)
            Rename(TempFile, DirAcu & ArchivoEntrada)
            ArchivoEntrada = Dir()
        End While
    End Sub

    Private Sub Actualizar_De_8_3_a_8_4()
        'Hay que actualizar los archivos:
        '  Con el modo se puede separar la programación de las Lectoras
        '   .CodeFich: Se cambia el formato
        '   .Acces.Hab: Se cambia de nombre y se cambia el formato y contenido
        '  Cuando se detecta la version del .INI como anterior a 8.4 App_Inicio llama a este
        '   proceso agregando los "Tipos de Acceso"
        Dim fh_ent_entrada, fh_tmp_salida As Integer
        Dim LineaCF, LineaAcceso As String
        Dim Encontrado As Boolean
        Dim SepPos As Integer
        Dim F As Integer
        Dim G As Integer
        fh_ent_entrada = FreeFile()
        F = 1

        '  Con el modo se puede separar la programación de las Lectoras
        'Cambia formato del archivo .CodeFich
        'Separando los tipos de acceso. Une la info de los archivos .CodeFich
        'y .AcceHabi
        If Dir(FileCodeFich) <> "" Then
            FileOpen(fh_ent_entrada, FileCodeFich, OpenMode.Input)

            LineaCF = ""
            SepPos = 0
            While Not EOF(fh_ent_entrada)
                LineaCF = LineInput(fh_ent_entrada)
                SepPos = InStr(LineaCF, ";")
                ' Each line needs at least six ";". If one is missing, SepPos is 0 and Left gets
                ' -1, which raises an error.
                CodeFich(F).Serie = Left(LineaCF, SepPos - 1)

                LineaCF = Mid(LineaCF, SepPos + 1)
                SepPos = InStr(LineaCF, ";")
                CodeFich(F).Lector = Left(LineaCF, SepPos - 1)

                LineaCF = Mid(LineaCF, SepPos + 1)
                SepPos = InStr(LineaCF, ";")
                CodeFich(F).Codigo = Left(LineaCF, SepPos - 1)

                LineaCF = Mid(LineaCF, SepPos + 1)
                SepPos = InStr(LineaCF, ";")
                CodeFich(F).Acceso = Left(LineaCF, SepPos - 1)

                LineaCF = Mid(LineaCF, SepPos + 1)
                SepPos = InStr(LineaCF, ";")
                CodeFich(F).CFValido = (Left(LineaCF, SepPos - 1) = "1")

                LineaCF = Mid(LineaCF, SepPos + 1)
                SepPos = InStr(LineaCF, ";")
                CodeFich(F).Propiedades = Left(LineaCF, SepPos - 1)
                LineaCF = Mid(LineaCF, SepPos + 1)

                CodeFich(F).Reemplazo = LineaCF
                'Buscar la tabla del horario en el archivo .AcceHabi
                Encontrado = False
                ' The .AcceHabi file is opened and searched again for each CodeFich line, and the
                ' first line with the same Serie (characters 1 to 5) and Lector (character 7) is
                ' used.
                If Dir(FileAcceHabi) <> "" Then
                    fh_tmp_salida = FreeFile()
                    FileOpen(fh_tmp_salida, FileAcceHabi, OpenMode.Input)
                    Encontrado = False
                    While Not EOF(fh_tmp_salida) And Not Encontrado
                        LineaAcceso = LineInput(fh_tmp_salida)
                        If Left(LineaAcceso, 5) = CodeFich(F).Serie And
                            Mid(LineaAcceso, 7, 1) = CodeFich(F).Lector Then
                            'Leer datos del acceso en el archivo de CODES
                            LineaAcceso = Mid(LineaAcceso, 11)
                            SepPos = InStr(LineaAcceso, ";")
                            CodeFich(F).Acceso = Left(LineaAcceso, SepPos - 1)

                            LineaAcceso = Mid(LineaAcceso, SepPos + 1)
                            SepPos = InStr(LineaAcceso, ";")
                            CodeFich(F).Actualizado = Left(LineaAcceso, SepPos - 1)

                            LineaAcceso = Mid(LineaAcceso, SepPos + 1)
                            SepPos = InStr(LineaAcceso, ";")
                            ' The third field after position 11 is skipped. The rest of the line
                            ' becomes TablaHabi.
                            LineaAcceso = Mid(LineaAcceso, SepPos + 1)
                            CodeFich(F).TablaHabi = LineaAcceso

                            Encontrado = True
                        End If
                    End While
                    FileClose(fh_tmp_salida)
                End If
                F += 1
            End While
            FileClose(fh_ent_entrada)
        End If

        ' From this point the data exists only in the CodeFich array until the file is written
        ' again.
        If Dir(FileCodeFich) <> "" Then
            Kill(FileCodeFich)
        End If

        FileOpen(fh_ent_entrada, FileCodeFich, OpenMode.Output)
        'Guardando el archivo de CodeFich con las nuevas modificaciones
        For G = 1 To F - 1
            If CodeFich(G).Serie <> "" Then
                Print(fh_ent_entrada, CodeFich(G).Serie & ";")
                Print(fh_ent_entrada, CodeFich(G).Lector & ";")
                Print(fh_ent_entrada, CodeFich(G).Codigo & ";")
                Print(fh_ent_entrada, CodeFich(G).Reemplazo & ";")
                Print(fh_ent_entrada, CodeFich(G).Acceso & ";")
                ' The Boolean is written back as "1" or "0", the same form that was read.
                Print(fh_ent_entrada, If(CodeFich(G).CFValido, "1", "0") & ";")
                Print(fh_ent_entrada, CodeFich(G).Propiedades & ";")
                Print(fh_ent_entrada, CodeFich(G).TablaHabi & ";")
                PrintLine(fh_ent_entrada, CodeFich(G).Actualizado)
            End If
        Next
        FileClose(fh_ent_entrada)

        'Eliminar archivos que no se usan más
        If FileChangeCodes <> "" Then
            If Dir(FileChangeCodes) <> "" Then
                Kill(FileChangeCodes)
            End If
        End If

        If FileAcceHabi <> "" Then
            If Dir(FileAcceHabi) <> "" Then
                Kill(FileAcceHabi)
            End If
        End If
    End Sub

    Private Sub Actualizar_De_8_4_a_8_6()
        'El archivo de EQUIPOS no tiene el # de equipo adelante
        Dim F As Integer
        Dim Linea As String
        Dim fh_ent_entrada, fh_tmp_salida As Integer
        fh_ent_entrada = FreeFile()
        FileOpen(fh_ent_entrada, FileEquipos, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        fh_tmp_salida = FreeFile()
        FileOpen(fh_tmp_salida, TempFile, OpenMode.Output)

        'Asistido agrega el # del equipo
        F = 1
        Linea = ""
        While Not EOF(fh_ent_entrada)
            Linea = LineInput(fh_ent_entrada)
            ' Each line gets its 1-based position in front of it, so "X" on the first line becomes
            ' "1;X".
            PrintLine(fh_tmp_salida, F & ";" & Linea)
            F += 1
        End While
        FileClose(fh_ent_entrada)
        FileClose(fh_tmp_salida)
        Kill(FileEquipos)
        Rename(TempFile, FileEquipos)

        Cargar_Equipos()
        Salvar_Equipos()

        'Hay que cambiar el formato del archivo CODEFICH
        FileOpen(fh_ent_entrada, FileCodeFich, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        FileOpen(fh_tmp_salida, TempFile, OpenMode.Output)

        While Not EOF(fh_ent_entrada)
            Linea = LineInput(fh_ent_entrada)
            ' The last ";" and everything after it are dropped: "a;b;c" becomes "a;b". A line with
            ' no ";" gives F = 0 and an error in Left.
            F = InStrRev(Linea, ";")
            PrintLine(fh_tmp_salida, Left(Linea, F - 1))

        End While
        FileClose(fh_ent_entrada)
        FileClose(fh_tmp_salida)
        Kill(FileCodeFich)
        Rename(TempFile, FileCodeFich)

        ' The user is told first, then the enabled list, the profiles and the users are deleted
        ' and rebuilt with only a Supervisor entry.
        MsgBox("Deberá rearmar los habilitados por equipos." & vbCrLf &
            "También deberá crear nuevamente los usuarios" & vbCrLf &
            "y sus permisos." & vbCrLf & vbCrLf &
            "Siga las instrucciones del manual")

        If Dir(FileHabiList) <> "" Then
            Kill(FileHabiList)
        End If

        Dim ArchPerfiles As Integer
        If Dir(FilePerfiles) <> "" Then
            Kill(FilePerfiles)
        End If

        Dim ArchUsuarios As Integer
        If Dir(FileUsuarios) <> "" Then
            Kill(FileUsuarios)
        End If
        ArchUsuarios = FreeFile()
        FileOpen(ArchUsuarios, FileUsuarios, OpenMode.Output)
        ' The fields are separated by "^\¿". The middle field is empty.
        PrintLine(ArchUsuarios, Encriptar_Texto("Supervisor^\¿" & "^\¿Supervisor"))
        FileClose(ArchUsuarios)

        ArchPerfiles = FreeFile()
        FileOpen(ArchPerfiles, FilePerfiles, OpenMode.Output)
        PrintLine(ArchPerfiles, Encriptar_Texto("Supervisor" & "^\¿" & "FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"))
        PrintLine(ArchPerfiles, Encriptar_Texto("Nulo" & "^\¿" & "00000000000000000000000000000000"))
        FileClose(ArchPerfiles)
    End Sub

    Private Sub Mostrar_Actividad(TXT As String)
    End Sub
    Private Sub Actualizar_De_8_6_a_8_7() 'Vacío, sin cambios de archivo
    End Sub
#End Region

End Module
