' Keeps each device's reader codes in the shared CodeFich table (slots 1 to 16384) and moves them
' between a DataGridView and a semicolon-delimited file. It also keeps rotating numbered backups
' of text and ini files. Saving a device frees every slot holding its serial and refills the first
' free slots from the grid's non-empty rows. It then backs up the old file, rewrites the whole
' table through a temp file and reloads the grid from the table. Espera blocks its caller while
' still pumping window messages until a one-shot timer sets a shared flag.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Threading
Imports System.Net.Sockets


Partial Module MainModule
    ''' <summary>
    ''' Shared by Espera and TimerOnTick: the timer's tick sets the flag that ends Espera's loop.
    ''' </summary>
    Private mi_Espera As System.Windows.Forms.Timer
    Private mi_Espera_Termino As Boolean

    Public DirFiles, DirIni, DirBKP As String

    '=====================00000003000000000000000000000000=============================
    Public Sub Salvar_Codigos_De_Este_Equipo(ByVal Serie As String, ByVal GridVC As DataGridView)
        Dim i As Integer, CCfg As String
        Dim c As Integer, NuevoC As Boolean

        ' Clearing Serial marks a slot as free, so the loop below can reuse this device's old
        ' slots or any other empty ones. A grid row that finds no empty slot is not stored.
        For i = 1 To 16384
            If CodeFich(i).Serie = Serie Then CodeFich(i).Serie = ""
        Next i

        CCfg = ""
        For c = 0 To GridVC.Rows.Count - 1
            If GridVC.Item("Codigo", c).Value <> "" Then
                For i = 1 To 16384
                    If CodeFich(i).Serie = "" Then
                        CodeFich(i).Serie = Serie
                        CodeFich(i).Lector = GridVC.Item("Lector", c).Value
                        CodeFich(i).Codigo = GridVC.Item("Codigo", c).Value
                        CodeFich(i).Reemplazo = GridVC.Item("ChCode", c).Value
                        CodeFich(i).Acceso = GridVC.Item("Acceso", c).Value
                        CodeFich(i).CFValido = GridVC.Item("Valido", c).Value
                        ' EntraP wins over SaleP, so at most one of E or S is written, then P may
                        ' follow: EntraP and Present checked gives "EP", and only SaleP checked
                        ' gives "S".
                        CodeFich(i).Propiedades = IIf(GridVC.Item("EntraP", c).Value, "E", IIf(GridVC.Item("SaleP", c).Value, "S", "")) & IIf(GridVC.Item("Present", c).Value, "P", "")
                        Exit For
                    End If
                Next i
            End If
        Next c
        Call Salvar_Codigos_De_Todos_Los_Equipos()
    End Sub

    '=====================00000003000000000000000000000000=============================
    Public Sub Salvar_Codigos_Del_Equipo(ByVal Serie As String, ByVal Grilla As DataGridView)
        ' The save and the reload run only when this check returns True.
        If Controlar_Nombre_Acceso_Repetido(Serie, Grilla) Then
            Call Salvar_Codigos_De_Este_Equipo(Serie, Grilla)
            Call Cargar_Codigos_De_Fichadas_De_Este_Equipo(Serie, Grilla)
        End If
    End Sub

    '=====================00000004000000000000000000000000=============================
    Public Sub Salvar_Codigos_De_Todos_Los_Equipos()
        Dim ArchivoSalir As Integer
        Dim r As Integer
        ' The current file is copied into the backup rotation before it is overwritten.
        Call Hacer_Backups_Files("FileCodeFich")
        ArchivoSalir = FreeFile()
        FileOpen(ArchivoSalir, TempFile, OpenMode.Output)
        PrintLine(ArchivoSalir, "Serie;Lector;Codigo;Reemplazo;Acceso;CFValido;Propiedades")
        For r = 1 To 16384
            If CodeFich(r).Serie <> "" Then
                ' CFValido is written as 1 or 0, and each line ends with a trailing semicolon
                ' after Propiedades.
                PrintLine(ArchivoSalir, CodeFich(r).Serie & ";" & CodeFich(r).Lector & ";" & CodeFich(r).Codigo & ";" & CodeFich(r).Reemplazo & ";" & CodeFich(r).Acceso & ";" & IIf(CodeFich(r).CFValido, "1", "0") & ";" & CodeFich(r).Propiedades & ";")
            End If
        Next r
        FileClose(ArchivoSalir)
        ' The old file is deleted first so the temp file can be renamed into its place.
        If Dir(FileCodeFich) <> "" Then Kill(FileCodeFich)
        Rename(TempFile, FileCodeFich)
    End Sub

    '=====================00000004000000000000000000000000=============================
    Public Sub Cargar_Codigos_De_Fichadas_De_Este_Equipo(ByVal Serie, ByVal GridVC)
        Dim k As Integer
        Dim r As Object
        For k = 1 To 16384
            If CodeFich(k).Serie <> vbNullString Then
                ' Only valid entries for this serial are shown, each on the first grid row whose
                ' Codigo matches. Entries with no matching row are skipped.
                If CodeFich(k).Serie = Serie And CodeFich(k).CFValido Then
                    For r = 0 To GridVC.Rows.Count - 1
                        If GridVC.Item("Codigo", r).Value = CodeFich(k).Codigo Then
                            GridVC.Rows(r).Visible = True
                            GridVC.Item("Lector", r).Value = CodeFich(k).Lector
                            GridVC.Item("Codigo", r).Value = CodeFich(k).Codigo
                            GridVC.Item("ChCode", r).Value = CodeFich(k).Reemplazo
                            GridVC.Item("Acceso", r).Value = CodeFich(k).Acceso
                            ' Valido can be set to True directly because invalid entries never
                            ' reach this point.
                            GridVC.Item("Valido", r).Value = True
                            ' Each flag is read by checking for its letter, so "EP" checks EntraP
                            ' and Present.
                            GridVC.Item("EntraP", r).Value = InStr(CodeFich(k).Propiedades, "E") > 0
                            GridVC.Item("SaleP", r).Value = InStr(CodeFich(k).Propiedades, "S") > 0
                            GridVC.Item("Present", r).Value = InStr(CodeFich(k).Propiedades, "P") > 0
                            Exit For
                        End If
                    Next r
                End If
            End If
        Next k
    End Sub

    '=====================00000006000000000000000000000000=============================
    Public Sub Hacer_Backups_Files(ByVal QTXT As String)
        Dim i As Integer
        ' The name is lowercased and ".txt" is stripped, so "FileCodeFich" becomes "filecodefich",
        ' with backups .tx1 (newest) through .tx99.
        QTXT = Replace(LCase(QTXT), ".txt", "")
        If Dir(DirBKP & QTXT & ".tx99") <> "" Then Kill(DirBKP & QTXT & ".tx99")
        ' The oldest copy is removed first, then counting down moves .tx98 to .tx99, .tx97 to
        ' .tx98 and so on, so each rename targets a name already vacated. A failed rename is
        ' ignored and that copy stays where it is.
        For i = 98 To 1 Step -1
            If Dir(DirBKP & QTXT & ".tx" & i) <> "" Then
                Try
                    Rename(DirBKP & QTXT & ".tx" & i, DirBKP & QTXT & ".tx" & i + 1)
                Catch ex As Exception
                End Try
            End If
        Next i
        If Dir(DirFiles & QTXT & ".txt") <> "" Then
            FileCopy(DirFiles & QTXT & ".txt", DirBKP & QTXT & ".tx1")
        End If
    End Sub

    '=====================00000006000000000000000000000000=============================
    Public Sub Hacer_Backups_Ini(ByVal QTXT As String)
        Dim i As Integer
        ' Same rotation as for text files, using .in1 through .in99 under DirBKP for files in
        ' DirIni.
        QTXT = Replace(LCase(QTXT), ".ini", "")
        If Dir(DirBKP & QTXT & ".in99") <> "" Then Kill(DirBKP & QTXT & ".in99")
        For i = 98 To 1 Step -1
            If Dir(DirBKP & QTXT & ".in" & i) <> "" Then
                Try
                    Rename(DirBKP & QTXT & ".in" & i, DirBKP & QTXT & ".in" & i + 1)
                Catch ex As Exception
                End Try
            End If
        Next i
        If Dir(DirIni & QTXT & ".ini") <> "" Then
            FileCopy(DirIni & QTXT & ".ini", DirBKP & QTXT & ".in1")
        End If
    End Sub

    '=====================00000002000003000000000000400300=============================
    Public Sub Espera(ByVal T As Decimal)
        mi_Espera_Termino = False
        mi_Espera = New System.Windows.Forms.Timer
        AddHandler mi_Espera.Tick, AddressOf TimerOnTick
        ' T is in seconds, so 0.5 gives a 500 ms interval.
        mi_Espera.Interval = T * 1000
        mi_Espera.Start()
        ' Application.DoEvents keeps the UI responsive, so other event handlers can run before
        ' Espera returns.
        While mi_Espera_Termino = False
            Application.DoEvents()
        End While
    End Sub

    '=====================00000002020000000000703100000000=============================
    Private Sub TimerOnTick(ByVal sender As Object, ByVal e As EventArgs)
        ' Stopping the timer makes the wait fire only once.
        mi_Espera.Stop()
        mi_Espera_Termino = True
    End Sub


End Module
