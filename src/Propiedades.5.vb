' Event handlers for a settings form that maintain day files of records, user and person tables,
' and backups of the data files. The access-repair button renames each day file in the chosen
' range to a T copy, has Corregir_Donde_Falte_Acceso write a corrected S file from it, then
' deletes the T copies. Most setting handlers return early while Cargando is set and otherwise
' raise HuboCambios. The backup handlers share one ArchivoList index, so the item order must match
' the Choose lists in Seleccionar_Archivos_BKP, btRecBackup_Click and btResguardar_Click.
Option Explicit On

Imports System.IO
Imports System.IO.File

Partial Public Class Propiedades
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind to these controls.
    ''' </summary>
    Friend WithEvents VerDMPHab As System.Windows.Forms.Button
    Friend WithEvents VerDMPFich As System.Windows.Forms.Button
    Friend WithEvents GBTiposF As System.Windows.Forms.GroupBox
    Friend WithEvents chkTipoF1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTipoF0 As System.Windows.Forms.CheckBox
    Friend WithEvents GBEFFL As System.Windows.Forms.GroupBox
    Friend WithEvents btConvertFichXSuc As System.Windows.Forms.Button
    Friend WithEvents ArchivoList As System.Windows.Forms.ListBox
    Friend WithEvents GridR As System.Windows.Forms.DataGridView
    Friend WithEvents btRecBackup As System.Windows.Forms.Button

    ''' <summary>
    ''' Enables the conversion button when DirAcu holds at least one .txt file whose first four
    ''' characters differ from ACU.
    ''' </summary>
    Private Sub Chequear_Fichadas_Externas()
        Dim Fich As String
        Dim EnCarpeta As Boolean
        btConvertFichXSuc.Enabled = False
        ' This first Dir only tests whether any file exists. The next Dir call starts the
        ' enumeration again from the first match.
        If Dir(DirAcu & "*.txt") <> "" Then
            Cursor = Cursors.WaitCursor
            Fich = Dir(DirAcu & "*.TXT")
            EnCarpeta = False
            ' The loop stops at the first file that does not start with ACU, because one such file
            ' is enough to enable the button.
            Do While Fich <> "" And Not EnCarpeta
                If Microsoft.VisualBasic.Left(Fich, 4) <> ACU Then
                    btConvertFichXSuc.Enabled = True
                    EnCarpeta = True
                End If
                Fich = Dir()
            Loop
            Cursor = Cursors.Default
        End If
    End Sub
    Private Sub btAgregarAccesoEnACUs_Click(sender As Object, e As System.EventArgs) Handles btAgregarAccesoEnACUs.Click
        Dim AniMesDiaD As Integer
        Dim AniMesDiaH As Integer
        Dim FichAcu As String
        Dim Fecha As Integer
        Dim Err As Exception
        Dim Mensaje As String
        Cursor = Cursors.WaitCursor
        ' Each date becomes a yyMMdd integer, so 15 Mar 2024 gives 240315. The loop that follows
        ' counts through integers, not calendar days.
        AniMesDiaD = Val(Format(DTDesdeAA.Value, "yyMMdd"))
        AniMesDiaH = Val(Format(DTHastaAA.Value, "yyMMdd"))
        Label26.Text = "Aguarde..."
        Application.DoEvents()
        For Fecha = AniMesDiaD To AniMesDiaH
            ' Counting integers from 240130 to 240205 also passes through 240132 to 240199. The
            ' day test drops those whose last two digits are 32 or more. A rename that finds no
            ' file raises an error, and the Catch absorbs it.
            If Fecha Mod 100 < 32 And Fecha Mod 10000 < 13000 Then
                Try
                    ' The rename swaps the first character of ACU for T. With a four-character ACU
                    ' such as X123, X123240315.txt becomes T123240315.txt.
                    Rename(DirAcu & ACU & Fecha & ".txt", DirAcu & "T" & Mid(ACU, 2) & Fecha & ".txt")
                Catch ex As Exception
                    Err = ex
                    Mensaje = Err.Message
                End Try
            End If
        Next
        ' Dir keeps a single enumeration, so nothing called inside this loop may call Dir with a
        ' pattern, or the enumeration would restart. The date check below skips T files from
        ' outside the range.
        FichAcu = Dir(DirAcu & "T*.TXT")
        Fecha = 0
        Do While FichAcu <> ""
            ' Right(…, 10) keeps "yyMMdd.txt" and Left(…, 6) keeps the date. T123240315.TXT gives
            ' 240315, which is then compared with both range limits.
            If Val(Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(FichAcu, 10), 6)) >= AniMesDiaD And Val(Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(FichAcu, 10), 6)) <= AniMesDiaH Then
                Application.DoEvents()
                If chkVerProcesoMN.Checked Then
                    Fecha = Val(Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(FichAcu, 10), 6))
                    ' 240315 shows as "15/3/2024": Mod 100 gives the day, Int(/100) Mod 100 gives
                    ' the month, and Int(/10000) gives the year after "/20".
                    Label26.Text = "Procesando día " & Fecha Mod 100 & "/" & Int(Fecha / 100) Mod 100 & "/20" & Int(Fecha / 10000)
                    Espera(0.5)
                End If
                ' This writes the S file for the day. The T copy is deleted afterwards by the loop
                ' below.
                Corregir_Donde_Falte_Acceso(FichAcu)
            End If
            FichAcu = Dir()
        Loop
        Label26.Text = ""
        Try
            ' The Try wraps the whole loop, so a Kill that fails ends the deletions for all
            ' remaining days.
            For Fecha = AniMesDiaD To AniMesDiaH
                ' A day with no file is passed over, so the later days' copies are deleted too.
                If Dir(DirAcu & "T" & Mid(ACU, 2) & Fecha & ".txt") <> "" Then Kill(DirAcu & "T" & Mid(ACU, 2) & Fecha & ".txt")
            Next
        Catch ex As Exception
            Err = ex
        End Try
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Rewrites the T copy of one day file into an S file line by line. Each line is parsed into
    ''' strRegi by str_Fich, given the Acceso of the matching CodeFich entry, and rebuilt by
    ''' Rearmar_Fich. MNFile is the T file name, and its first character is replaced by S or T.
    ''' </summary>
    Private Sub Corregir_Donde_Falte_Acceso(MNFile)
        Dim Fich As Integer
        Dim Cont As Integer
        Dim PosArrayFich As Integer
        Dim sdf As String
        Dim sdf2 As String
        Dim Err As Exception
        Fich = FreeFile()
        Try
            FileOpen(Fich, DirAcu & "S" & Mid(MNFile, 2), OpenMode.Output)
            ' FreeFile is asked again only after the output file is open. Called earlier, it would
            ' return the same number that Fich holds.
            Cont = FreeFile()
            FileOpen(Cont, DirAcu & "T" & Mid(MNFile, 2), OpenMode.Input, , OpenShare.Shared)
            sdf = ""
            sdf2 = ""
            Do While Not EOF(Cont)
                sdf = LineInput(Cont)
                str_Fich(sdf)
                PosArrayFich = 1
                ' The scan covers entries 1 to 16384 and stops at the first entry whose Codigo and
                ' Serie both match. With duplicates the lowest index wins. If no entry matches,
                ' the line is written back with the Acceso it was parsed with.
                Do
                    If CodeFich(PosArrayFich).Codigo = strRegi.F_CodeR And CodeFich(PosArrayFich).Serie = strRegi.F_Equipo Then
                        strRegi.F_Acceso = CodeFich(PosArrayFich).Acceso
                        Exit Do
                    End If
                    PosArrayFich = PosArrayFich + 1
                Loop While PosArrayFich <= 16384
                sdf = Rearmar_Fich()
                PrintLine(Fich, sdf)
            Loop
            FileClose(Cont)
            FileClose(Fich)
        Catch ex As Exception
            Err = ex
            ' The day is left as it was: the S file gets back the T copy the caller deletes.
            FileClose(Fich)
            ' Cont is still 0 when the failure happened before the input file got its number, so
            ' there is nothing to close.
            If Cont > 0 Then FileClose(Cont)
            FileCopy(DirAcu & "T" & Mid(MNFile, 2), DirAcu & "S" & Mid(MNFile, 2))
        End Try
    End Sub
    ''' <summary>
    ''' Checking switches to login by Windows account. It hides the three session menus and makes
    ''' sure the current Windows user has a slot in strUsuario.
    ''' </summary>
    Private Sub chkTipoLogin_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTipoLogin.CheckedChanged
        Dim Enc As Boolean
        Dim Cont As Integer
        If Cargando Then Exit Sub
        HuboCambios = True
        TipoLoginAD = chkTipoLogin.Checked
        CyvaNex.menuCambioDeClave.Visible = Not chkTipoLogin.Checked
        CyvaNex.menuCambioDeUsuario.Visible = Not chkTipoLogin.Checked
        CyvaNex.MenuCerrarSesión.Visible = Not chkTipoLogin.Checked
        If chkTipoLogin.Checked Then
            Enc = False
            Cont = 1
            Do
                ' The names are compared case-insensitively, so "JPerez" matches "jperez".
                If LCase(strUsuario(Cont).Nombre) = LCase(Environment.UserName) Then
                    Enc = True
                    Exit Do
                End If
                Cont = Cont + 1
            Loop While Cont <= 100
            ' The user goes into the first slot with an empty Nombre, with an empty Clave and the
            ' profile name of the current UserLevel. If all 100 slots are taken, nothing is added,
            ' but Salvar_Usuarios still runs.
            If Not Enc Then
                Cont = 1
                Do
                    If strUsuario(Cont).Nombre = "" Then
                        strUsuario(Cont).Nombre = Environment.UserName
                        strUsuario(Cont).Clave = ""
                        strUsuario(Cont).Perfil = strPerfil(UserLevel).Nombre
                        Exit Do
                    End If
                    Cont = Cont + 1
                Loop While Cont <= 100
                Salvar_Usuarios()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds a "DNI:" prefix to every document without a type. "12345678" becomes "DNI:12345678",
    ''' while a value that already holds a colon is kept. An empty value becomes "DNI:".
    ''' </summary>
    Private Sub AddTipoDoc_Click(sender As System.Object, e As System.EventArgs) Handles AddTipoDoc.Click
        Dim Cont As Integer
        For Cont = 1 To MaxPersonas
            If InStr(UCase(Persona(Cont).TNDocumento), ":") = 0 Then Persona(Cont).TNDocumento = "DNI:" & Persona(Cont).TNDocumento
        Next
        Salvar_Personas()
    End Sub
    Private Sub Separar_Ape_Nom_Click(sender As System.Object, e As System.EventArgs) Handles Separar_Ape_Nom.Click
        Dim Cont As Integer
        ' Only persons with an empty Nombre are split, at the first space. "AAA BBB CCC" leaves
        ' Apellido "AAA" and Nombre "BBB CCC".
        For Cont = 1 To MaxPersonas
            If Persona(Cont).Nombre = "" Then
                If InStr(Persona(Cont).Apellido, " ") > 0 Then
                    ' Nombre has to be taken before Apellido is shortened, because both are cut
                    ' from the original Apellido.
                    Persona(Cont).Nombre = Mid(Persona(Cont).Apellido, InStr(Persona(Cont).Apellido, " ") + 1)
                    Persona(Cont).Apellido = Microsoft.VisualBasic.Left(Persona(Cont).Apellido, InStr(Persona(Cont).Apellido, " ") - 1)
                End If
            End If
        Next
        Salvar_Personas()
    End Sub
    ''' <summary>
    ''' Deletes the selected backup file and then reloads the list, so the grid no longer shows it.
    ''' </summary>
    Private Sub btDelBackup_Click(sender As System.Object, e As System.EventArgs) Handles btDelBackup.Click
        If GridR.CurrentCell.RowIndex >= 0 Then
            If Dir(DirBKP & GridR.Item("Archivo", GridR.CurrentCell.RowIndex).Value) <> "" Then
                Kill(DirBKP & GridR.Item("Archivo", GridR.CurrentCell.RowIndex).Value)
            End If
        End If
        Seleccionar_Archivos_BKP()
    End Sub
    Private Sub ArchivoList_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ArchivoList.SelectedIndexChanged
        Seleccionar_Archivos_BKP()
    End Sub
    ''' <summary>
    ''' Lists the DirBKP files that match the pattern for the selected ArchivoList item. Choose is
    ''' 1-based, hence SelectedIndex + 1.
    ''' </summary>
    Private Sub Seleccionar_Archivos_BKP()
        Dim Archivo As String = ""
        Dim File As String
        GridR.Rows.Clear()
        Archivo = Choose(ArchivoList.SelectedIndex + 1, "Personas.*", "Divisiones.*", "FiltrosPerso.*", "Equipos.*", "FileCodeFich.*", "ListasHabi.*", "Menus.*", "Horarios.*", "HisHorarios.*", "ZENBETECWin.*", "Permisos.*", "Usuarios.*")
        File = Dir(DirBKP & Archivo)
        Do While File <> ""
            ' The date is stored as "yyyy-MM-dd HH:mm:ss" text, so sorting the strings in
            ' descending order puts the newest backup first.
            GridR.Rows.Add(Format(FileDateTime(DirBKP & File), "yyyy-MM-dd HH:mm:ss"), File)
            File = Dir()
        Loop
        btRecBackup.Enabled = (GridR.Rows.Count > 0)
        GridR.Sort(GridR.Columns(0), System.ComponentModel.ListSortDirection.Descending)
    End Sub
    ''' <summary>
    ''' After the user confirms, the chosen backup is copied over the live file. ArcA is the
    ''' readable name for the prompt and ArcB is the target path, and both use the same item order.
    ''' </summary>
    Private Sub btRecBackup_Click(sender As System.Object, e As System.EventArgs) Handles btRecBackup.Click
        If GridR.CurrentCell.RowIndex >= 0 Then
            Dim ArcA, ArcB As String
            ArcA = Choose(ArchivoList.SelectedIndex + 1, "Personas", "Divisiones de personas", "Filtros de personas", "Equipos", "Códigos de registros", "Listas de habilitados", "Menús de comedor", "Horarios", "Históricos de horarios", "Parámetros del sistema", "Perfiles de usuarios", "Usuarios")
            ArcB = Choose(ArchivoList.SelectedIndex + 1, FilePersonas, FileDivisiones, FileFiltrosPerso, FileEquipos, FileCodeFich, FileHabiList, FileMenus, FileHorarios, FileHisHorarios, FileZenbetecWini, FilePerfiles, FileUsuarios)
            Resp = MessageBox.Show("Está seguro de reemplazar el archivo de " & ArcA, "Reemplazar archivo", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If Resp = Windows.Forms.DialogResult.Yes Then
                FileCopy(DirBKP & GridR.Item("Archivo", GridR.CurrentCell.RowIndex).Value, ArcB)
                ' The configuration is reloaded after every restore, whichever file was replaced.
                Cargar_ZENBETECWinINI()
            End If
        End If
    End Sub
    Private Sub btResguardar_Click(sender As System.Object, e As System.EventArgs) Handles btResguardar.Click
        Dim ArchOri As String
        Dim ArchDes As String
        ArchOri = Choose(ArchivoList.SelectedIndex + 1, "Personas", "Divisiones de personas", "Filtros de personas", "Equipos", "Códigos de registros", "Listas de habilitados", "Menús de comedor", "Horarios", "Históricos de horarios", "Parámetros del sistema", "Perfiles de usuarios", "Usuarios")
        ' ArchDes is the base name that the backup routines use, matching the patterns listed in
        ' Seleccionar_Archivos_BKP.
        ArchDes = Choose(ArchivoList.SelectedIndex + 1, "Personas", "Divisiones", "FiltrosPerso", "Equipos", "FileCodeFich", "ListasHabi", "Menus", "Horarios", "HisHorarios", "ZenbetecWin", "Permisos", "Usuarios")
        ' Items 0 to 8 are data files. Items 9 to 11 (ZenbetecWin, Permisos, Usuarios) are backed up
        ' by Hacer_Backups_Ini.
        If ArchivoList.SelectedIndex < 9 Then
            Hacer_Backups_Files(ArchDes)
        Else
            Hacer_Backups_Ini(ArchDes)
        End If
    End Sub
    ''' <summary>
    ''' Like the other InDivi handlers, it marks unsaved changes only when the user edits the text,
    ''' and not while the form is loading.
    ''' </summary>
    Private Sub InDivi1_TextChanged(sender As Object, e As System.EventArgs) Handles InDivi1.TextChanged
        If Cargando Then Exit Sub
        HuboCambios = True
    End Sub
    Private Sub InDivi2_TextChanged(sender As Object, e As System.EventArgs) Handles InDivi2.TextChanged
        If Cargando Then Exit Sub
        HuboCambios = True
    End Sub
    Private Sub InDivi3_TextChanged(sender As Object, e As System.EventArgs) Handles InDivi3.TextChanged
        If Cargando Then Exit Sub
        HuboCambios = True
    End Sub
    Private Sub InDivi4_TextChanged(sender As Object, e As System.EventArgs) Handles InDivi4.TextChanged
        If Cargando Then Exit Sub
        HuboCambios = True
    End Sub
    Private Sub InDivi5_TextChanged(sender As Object, e As System.EventArgs) Handles InDivi5.TextChanged
        If Cargando Then Exit Sub
        HuboCambios = True
    End Sub
    Private Sub InDivi6_TextChanged(sender As Object, e As System.EventArgs) Handles InDivi6.TextChanged
        If Cargando Then Exit Sub
        HuboCambios = True
    End Sub
    Private Sub InDivi7_TextChanged(sender As Object, e As System.EventArgs) Handles InDivi7.TextChanged
        If Cargando Then Exit Sub
        HuboCambios = True
    End Sub
    Private Sub CBQPongo_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CBQPongo.SelectedIndexChanged
        If Cargando Then Exit Sub
        HuboCambios = True
    End Sub
    Private Sub DTDesdeMN_ValueChanged(sender As Object, e As System.EventArgs) Handles DTDesdeMN.ValueChanged
        ' Keeps Desde no later than Hasta and both in one calendar year. With Hasta at 10 Mar
        ' 2024, choosing Desde 20 Dec 2023 moves Desde to 1 Jan 2024.
        If DTHastaMN.Value < DTDesdeMN.Value Then DTHastaMN.Value = DTDesdeMN.Value
        If Year(DTDesdeMN.Value) < Year(DTHastaMN.Value) Then DTDesdeMN.Value = DateSerial(Year(DTHastaMN.Value), 1, 1)
    End Sub
    Private Sub DTHastaMN_ValueChanged(sender As Object, e As System.EventArgs) Handles DTHastaMN.ValueChanged
        If DTDesdeMN.Value > DTHastaMN.Value Then DTDesdeMN.Value = DTHastaMN.Value
        ' With Desde at 1 Jun 2024, choosing Hasta 1 Feb 2025 moves Hasta to 31 Dec 2024.
        If Year(DTHastaMN.Value) > Year(DTDesdeMN.Value) Then DTHastaMN.Value = DateSerial(Year(DTDesdeMN.Value), 12, 31)
    End Sub
    Private Sub DTDesdeAA_ValueChanged(sender As Object, e As System.EventArgs) Handles DTDesdeAA.ValueChanged
        ' The AA and plain pairs only keep the order of the two dates, with no limit to one year.
        If DTHastaAA.Value < DTDesdeAA.Value Then DTHastaAA.Value = DTDesdeAA.Value
    End Sub
    Private Sub DTHastaAA_ValueChanged(sender As Object, e As System.EventArgs) Handles DTHastaAA.ValueChanged
        If DTDesdeAA.Value > DTHastaAA.Value Then DTDesdeAA.Value = DTHastaAA.Value
    End Sub
    Private Sub DTDesde_ValueChanged(sender As Object, e As System.EventArgs) Handles DTDesde.ValueChanged
        If DTHasta.Value < DTDesde.Value Then DTHasta.Value = DTDesde.Value
    End Sub
    Private Sub DTHasta_ValueChanged(sender As Object, e As System.EventArgs) Handles DTHasta.ValueChanged
        If DTDesde.Value > DTHasta.Value Then DTDesde.Value = DTHasta.Value
    End Sub
    Private Sub BuscarDUMP_Click(sender As System.Object, e As System.EventArgs) Handles BuscarDUMP.Click
        OpenFileDialog1.Filter = "Archivos DUMP|*.DMP"
        OpenFileDialog1.InitialDirectory = DirDump
        ' FileName is cleared first, so a cancelled dialog leaves it empty and the current path
        ' stays as it was.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName <> "" Then
            inDUMPFile.Text = OpenFileDialog1.FileName
        End If
    End Sub
    Private Sub inDUMPFile_TextChanged(sender As System.Object, e As System.EventArgs) Handles inDUMPFile.TextChanged
        ' The DUMP viewers and the record-type options are usable only while a file path is
        ' entered.
        VerDMPFich.Enabled = (inDUMPFile.Text <> "")
        VerDMPHab.Enabled = (inDUMPFile.Text <> "")
        GBTiposF.Enabled = (inDUMPFile.Text <> "")
    End Sub
    Private Sub chkTipoF1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTipoF1.CheckedChanged
        ' The dependent boxes keep their values while disabled. They are only greyed out.
        chkTipoF0.Enabled = chkTipoF1.Checked
        chkTipoF9.Enabled = chkTipoF1.Checked
        chkParaSCAZenbetec.Enabled = chkTipoF1.Checked
    End Sub
    Private Sub optApNoCSE_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optApNoCSE.CheckedChanged
        ' CheckedChanged fires for the option being unchecked too, so only the one becoming
        ' checked stores its code (0, 1 or 2).
        If Cargando Then Exit Sub
        If optApNoCSE.Checked Then
            ComoSeIngresanNoAp = 0
            HuboCambios = True
        End If
    End Sub
    Private Sub optApNoMaMi_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optApNoMaMi.CheckedChanged
        If Cargando Then Exit Sub
        If optApNoMaMi.Checked Then
            ComoSeIngresanNoAp = 1
            HuboCambios = True
            ' Codes 1 and 2 reformat the existing names at once. Code 0 leaves them unchanged.
            Formatear_Nombres()
        End If
    End Sub
    Private Sub optApNOMaMa_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optApNOMaMa.CheckedChanged
        If Cargando Then Exit Sub
        If optApNOMaMa.Checked Then
            ComoSeIngresanNoAp = 2
            HuboCambios = True
            Formatear_Nombres()
        End If
    End Sub
    ''' <summary>
    ''' Click fires even when the option is already selected, so the pages and menus are refreshed
    ''' again in that case.
    ''' </summary>
    Private Sub optConPersonas_Click(sender As System.Object, e As System.EventArgs) Handles optConPersonas.Click
        If Cargando Then Exit Sub
        HuboCambios = True
        SinPersonas = False
        Mostrar_Paginas_Propiedades()
        Habilitar_Menus_Segun_Personas()
    End Sub
    Private Sub optSoloTarjetas_Click(sender As System.Object, e As System.EventArgs) Handles optSoloTarjetas.Click
        If Cargando Then Exit Sub
        HuboCambios = True
        SinPersonas = True
        Mostrar_Paginas_Propiedades()
        Habilitar_Menus_Segun_Personas()
    End Sub
    Private Sub optGenFichComuni_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optGenFichComuni.CheckedChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        GenFichComuni = True
    End Sub
    Private Sub optGenFichManual_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optGenFichManual.CheckedChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        GenFichComuni = False
    End Sub
    Private Sub chkGenFichPriUlt_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkGenFichPriUlt.CheckedChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        GenFichPriUlt = chkGenFichPriUlt.Checked
    End Sub
    Private Sub chkVerProcesoMC_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkVerProcesoMC.CheckedChanged
        ' Adds 25 pixels when checked. This is a layout change only and does not mark the settings
        ' as changed.
        GBEFFL.Height = IIf(chkVerProcesoMC.Checked, 150, 125)
    End Sub
    Private Sub chkVerProcesoMN_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkVerProcesoMN.CheckedChanged
        GBRegInv.Height = IIf(chkVerProcesoMN.Checked, 200, 175)
    End Sub
    Private Sub chkMultipleFS_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMultipleFS.CheckedChanged
        If Cargando Then Exit Sub
        HuboCambios = True
        MultiplesFS = chkMultipleFS.Checked
    End Sub
End Class
