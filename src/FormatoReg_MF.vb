''' <summary>
''' Edits up to ten export targets, each a record-file path with a line format, a set of chosen
''' accesses, a mail recipient and a sender, and generates that file from the daily record files.
''' The five targets live in parallel module-level arrays indexed by slot 0 to 9, and the CBRegFile
''' combo index is used directly as the slot index. Choosing an entry copies its slot into the
''' controls, and menuSalvar copies the controls back and persists every slot. GeneSalida collects
''' the matching lines into FichTemp, then fills a copy of the format for each line and writes it
''' out, optionally mailing the result. The Cargando flag marks programmatic control changes so that
''' handlers ignore them; only user edits arm TimerSave, which makes the save button blink.
''' </summary>
Public Class FormatoReg_MF
    ''' <summary>
    ''' Starts True so that handlers do nothing until Load finishes. Methods also set it around
    ''' programmatic changes so those changes do not clamp dates, reload slots or arm TimerSave.
    ''' </summary>
    Dim Cargando As Boolean = True
    ''' <summary>
    ''' Path of the last generated file after the time placeholder is filled in; GeneSalida sets it
    ''' and VerArchivoGenerado opens it.
    ''' </summary>
    Dim NomSalida As String = ""

    Private Sub FormatoReg_MF_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' Runs every time the form is activated, so the visibility rules and the warning below are
        ' applied again on each return to the form.
        GBGenFile.Visible = Not GenFichComuni
        GBByEmail.Visible = ModuloEmails
        Label7.Visible = GBGenFile.Visible
        chkEnviar.Visible = GBGenFile.Visible
        ' When the generation group is visible the sender box is narrowed to 160; otherwise it
        ' takes the width of the recipient box.
        inEmisorMail.Width = IIf(GBGenFile.Visible, 160, inCorreo.Width)
        ' The list is empty when no valid code entry flagged E, S or P belongs to a known device;
        ' with chkSoloPres on, only P entries count.
        If AccList.Items.Count = 0 Then
            MsgBox("Debe seleccionar los accesos que son de presentismo en la definición de cada equipo, solapa 'Códigos de registros válidos', columnas 'Entrada', 'Salida' y 'Present'")
        End If
    End Sub

    Private Sub FormtaReg_MF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Users whose level is not 1 get a form capped at 720x540.
        If UserLevel <> 1 Then
            Me.MaximumSize = New Size(720, 540)
        End If
        ' The help text shown by FormatoHelp leaves out the person fields L, N and D when
        ' SinPersonas is set.
        If SinPersonas Then
            Label19.Text = "Ejemplos de formato:" & vbCrLf & "  TTTTTT dd/MM/yyyy HH:mm RR CC" & vbCrLf & "  dd/MM/yyyy HH:mm TTTTTT EEEEE CC" & vbCrLf & "Donde:" & vbCrLf & "  T...T: Posición y largo de la tarjeta" & vbCrLf & "  dd/MM/yyyy HH:mm: Posición y formato de la fecha y hora" & vbCrLf & "  R...R: Código del equipo (mayúscula principio, minúscula final)" & vbCrLf & "  E...E: Número de serie del equipo" & vbCrLf & "  A...A: Código del acceso (generado por el sistema)" & vbCrLf & "  C...C: Código del registro" & vbCrLf & vbCrLf & "ATENCION: Respete las mayúsculas y minúsculas para cada dato."
        Else
            Label19.Text = "Ejemplos de formato:" & vbCrLf & "  TTTTTT dd/MM/yyyy HH:mm 01 CC EEEEE" & vbCrLf & "  LLLLLLLLL yyyyMMddhhmm RRRRRRRR CC" & vbCrLf & "  yyyy-MM-dd;hh:mm;CC;NNNNNNNNNNNNNNNN;DDDDDDDDDDDD" & vbCrLf & vbCrLf & "Donde:" & vbCrLf & "  T...T: Posición y largo de la tarjeta" & vbCrLf & "  dd/MM/yyyy HH:mm: Posición y formato de la fecha y hora" & vbCrLf & "  L...L: Posición y largo del legajo de la persona" & vbCrLf & "  N...N: Posición y largo del nombre de la persona" & vbCrLf & "  D...D: Posición y largo el documento de la persona" & vbCrLf & "  R...R: Código del equipo (mayúscula principio, minúscula final)" & vbCrLf & "  E...E: Número de serie del equipo" & vbCrLf & "  A...A: Código del acceso (generado por el sistema)" & vbCrLf & "  C...C: Código del registro" & vbCrLf & vbCrLf & "ATENCION: Respete las mayúsculas y minúsculas para cada dato."
        End If
        ' Accesses are listed before a slot is chosen so that Mostrar_Accesos_Seleccionados has
        ' items to check.
        Cargar_Accesos_Local()
        Cargar_Archivos_De_Fichadas()
        If CBRegFile.Items.Count > 0 Then CBRegFile.SelectedIndex = 0
        ' With no record file yet there is nothing to show until one is added.
        If CBRegFile.SelectedIndex >= 0 Then
            inFormato.Text = FormatoRegFile(CBRegFile.SelectedIndex)
            Mostrar_Accesos_Seleccionados()
            Mostrar_Correo_Seleccionados()
        End If
        ' Gives the first day of the current month: on day 17, AddDays(-17 + 1) moves back 16 days
        ' to day 1.
        DTDesde.Value = Today.Date.AddDays(-DateAndTime.Day(Now()) + 1)
        ' Gives 23:59:59 of the previous day.
        DTHasta.Value = Today.Date.AddSeconds(-1)
        ' Cleared only after the default dates are set, so the date handlers did not clamp them
        ' during load.
        Cargando = False
    End Sub

    ''' <summary>
    ''' Only non-empty slots 0 to 9 are listed, in slot order. A slot emptied by Eliminar is
    ''' filled by the next ones, so each combo index is its slot's index.
    ''' </summary>
    Private Sub Cargar_Archivos_De_Fichadas()
        CBRegFile.Items.Clear()
        For X = 0 To 9
            If RegFileMF(X) <> "" Then
                ' N is the next free combo index, which is also the slot this path must occupy.
                Dim N As Integer = CBRegFile.Items.Count
                If N < X Then
                    ' Moves the whole target down to slot N. Only the path at X is blanked, which
                    ' is enough for the loop not to list it again. Example: slots 0="a", 1="",
                    ' 2="b": at X=2, N=1 and slot 2 moves to slot 1.
                    RegFileMF(N) = RegFileMF(X) : FormatoRegFile(N) = FormatoRegFile(X) : AccesosRegFile(N) = AccesosRegFile(X) : CorreoRegFile(N) = CorreoRegFile(X) : EmisorRegFile(N) = EmisorRegFile(X)
                    RegFileMF(X) = ""
                End If
                CBRegFile.Items.Add(RegFileMF(N))
            End If
        Next
        If CBRegFile.Items.Count > 0 Then CBRegFile.SelectedIndex = 0
    End Sub

    Private Sub Cargar_Accesos_Local()
        AccList.Items.Clear()
        Dim NomEqui As String = ""
        ' Scans every code definition, 1 to 16384; entries with an empty Serie are unused.
        For N = 1 To 16384
            If CodeFich(N).Serie <> "" Then
                ' Looks up the device code by serial among the first 64 devices; NomEqui is
                ' declared outside the loop and is not cleared between entries.
                For X = 1 To 64
                    If Equipo(X).Numero = CodeFich(N).Serie Then
                        NomEqui = Equipo(X).Codigo
                        Exit For
                    End If
                Next
                If NomEqui <> "" Then
                    ' Only valid codes that carry an E, S or P property can be listed.
                    If (InStr(CodeFich(N).Propiedades, "E") > 0 Or InStr(CodeFich(N).Propiedades, "S") > 0 Or InStr(CodeFich(N).Propiedades, "P") > 0) And CodeFich(N).CFValido Then
                        ' With chkSoloPres checked, only entries that also have P are added.
                        If chkSoloPres.Checked Then
                            For X = 1 To MaxEquipos
                                If Equipo(X).Numero = CodeFich(N).Serie And InStr(CodeFich(N).Propiedades, "P") > 0 Then
                                    ' Item text is "Descripcion (Acceso)". EntreParentesis of this
                                    ' text is the key that is saved in AccesosRegFile and searched
                                    ' for in the record lines.
                                    AccList.Items.Add(Equipo(X).Descripcion & " (" & CodeFich(N).Acceso & ")")
                                    Exit For
                                End If
                            Next
                        Else
                            For X = 1 To MaxEquipos
                                If Equipo(X).Numero = CodeFich(N).Serie Then
                                    AccList.Items.Add(Equipo(X).Descripcion & " (" & CodeFich(N).Acceso & ")")
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub DTDesde_ValueChanged(sender As Object, e As EventArgs) Handles DTDesde.ValueChanged
        If Cargando Then Exit Sub
        ' The start date is never in the future, and the end date is pushed forward so the range
        ' never inverts. Setting DTHasta here runs its own handler, which applies the same clamps.
        If DTDesde.Value > Now Then DTDesde.Value = Now
        If DTHasta.Value < DTDesde.Value Then DTHasta.Value = DTDesde.Value
    End Sub

    Private Sub DTHasta_ValueChanged(sender As Object, e As EventArgs) Handles DTHasta.ValueChanged
        If Cargando Then Exit Sub
        ' Mirror of the start-date rule: the end date is capped at now and drags the start back
        ' with it.
        If DTHasta.Value > Now Then DTHasta.Value = Now
        If DTDesde.Value > DTHasta.Value Then DTDesde.Value = DTHasta.Value
    End Sub

    Private Sub chkFecHorFile_CheckedChanged(sender As Object, e As EventArgs) Handles chkFecHorFile.CheckedChanged
        Dim S As String
        ' Only checking the box does anything; unchecking leaves the path unchanged.
        If chkFecHorFile.Checked Then
            Dim Item As Integer
            Dim SLB As Integer
            S = ""
            For X = 0 To 9
                If CBRegFile.Text = RegFileMF(X) Then
                    ' Keeps the folder and replaces the file name with the YYYYMMDDHHMM.TXT
                    ' placeholder, which GeneSalida fills with the current time. Example:
                    ' "C:\out\reg.txt" becomes "C:\out\YYYYMMDDHHMM.TXT".
                    SLB = InStrRev(CBRegFile.Text, "\")
                    If SLB = 0 Then
                        S = "YYYYMMDDHHMM.TXT"
                        RegFileMF(X) = "YYYYMMDDHHMM.TXT"
                    Else
                        S = Strings.Left(CBRegFile.Text, SLB) & "YYYYMMDDHHMM.TXT"
                        RegFileMF(X) = Strings.Left(CBRegFile.Text, SLB) & "YYYYMMDDHHMM.TXT"
                    End If
                    ' The combo is rebuilt from the slots, so the new path appears; it is written
                    ' to disk only when menuSalvar runs.
                    Cargar_Archivos_De_Fichadas()
                    CBRegFile.Text = S
                    inFormato.Text = FormatoRegFile(X)
                    For Item = 0 To AccList.Items.Count - 1
                        ' Re-checks the accesses stored for this slot, since rebuilding the combo
                        ' does not restore them.
                        If InStr(AccesosRegFile(X), "^" & EntreParentesis(AccList.Items(Item)) & "^") > 0 Then
                            AccList.SetItemCheckState(Item, CheckState.Checked)
                        Else
                            AccList.SetItemCheckState(Item, CheckState.Unchecked)
                        End If
                    Next
                    TimerSave.Enabled = False
                End If
            Next
        End If
    End Sub

    Private Sub TimerSave_Tick(sender As Object, e As EventArgs) Handles TimerSave.Tick
        If Cargando Then Exit Sub
        ' Flipping between red and the normal colour on each tick makes the save button blink
        ' while there are unsaved edits.
        menuSalvar.BackColor = IIf(menuSalvar.BackColor = Color.Red, SystemColors.ButtonFace, Color.Red)
    End Sub

    Private Sub menuAgregar_Click(sender As Object, e As EventArgs) Handles menuAgregar.Click
        ' Switches to edit mode before the dialog opens.
        Botones(True)
        SFDialog1.InitialDirectory = DirFic
        SFDialog1.Filter = "Archivo de texto|*.txt|Planilla de cálculo CSV|*.CSV"
        SFDialog1.FileName = ""
        SFDialog1.ShowDialog()
        ' A cancelled dialog leaves FileName empty, since it was cleared above.
        If SFDialog1.FileName = "" Then Exit Sub

        Dim Fn As String
        Dim N As Integer
        Dim X As Integer

        Fn = SFDialog1.FileName
        Cargando = True
        For N = 0 To CBRegFile.Items.Count - 1
            ' Duplicate paths are found without regard to case and the existing entry is
            ' reselected instead.
            If UCase(CBRegFile.Items(N)) = UCase(Fn) Then
                MsgBox("Archivo ya cargado")
                CBRegFile.Text = Fn
                Cargando = False
                Exit Sub
            End If
        Next
        ' The new path exists only in the combo until menuSalvar writes it into the slot at its
        ' index, which is the next slot after the listed ones. Cargando keeps the selection change
        ' from loading that slot's old values.
        CBRegFile.Items.Add(Fn)
        CBRegFile.Text = Fn
        ' A new entry starts with no accesses checked; the format box keeps its current text.
        For X = 0 To AccList.Items.Count - 1
            AccList.SetItemChecked(X, False)
        Next
        Cargando = False
    End Sub

    Private Sub Botones(ByVal Tof As Boolean)
        ' Nothing changes unless MultiplesFS is set. Tof True enables saving, cancelling, the
        ' access group and the format box, and locks add, delete and edit.
        If MultiplesFS Then
            menuAgregar.Enabled = Not Tof
            menuEliminar.Enabled = Not Tof
            menuEditar.Enabled = Not Tof
            menuSalvar.Enabled = Tof
            menuCancelar.Enabled = Tof
            GBAccesos.Enabled = Tof
            inFormato.Enabled = Tof
        End If
    End Sub

    Private Sub menuSalvar_Click(sender As Object, e As EventArgs) Handles menuSalvar.Click
        ' The selected index is the slot being written, so a selection is required.
        If CBRegFile.SelectedIndex < 0 Then
            MsgBox("Debe seleccionar uno de los archivos de fichadas")
            CBRegFile.Focus()
            Exit Sub
        End If
        If CBRegFile.Text = "" Then
            MsgBox("No ha ingresado el archivo de registros")
            CBRegFile.Focus()
            Exit Sub
        End If
        If inFormato.Text = "" Then
            MsgBox("No ha ingresado el formato del archivo de registros")
            inFormato.Focus()
            Exit Sub
        End If
        Dim Rf As String = Trim(CBRegFile.Text)
        ' Normalizes the letters GeneSalida looks for: card T, year y, hour h, code C, legajo L.
        ' The replacements are case-sensitive, so the month "MM" and minute "mm" stay distinct.
        ' Example: "TTTTTT dd/MM/YYYY HH:mm cc" becomes "TTTTTT dd/MM/yyyy hh:mm CC".
        inFormato.Text = Replace(inFormato.Text, "t", "T")
        inFormato.Text = Replace(inFormato.Text, "Y", "y")
        inFormato.Text = Replace(inFormato.Text, "H", "h")
        inFormato.Text = Replace(inFormato.Text, "S", "s")
        inFormato.Text = Replace(inFormato.Text, "c", "C")
        inFormato.Text = Replace(inFormato.Text, "l", "L")
        RegFileMF(CBRegFile.SelectedIndex) = CBRegFile.Text
        FormatoRegFile(CBRegFile.SelectedIndex) = inFormato.Text
        AccesosRegFile(CBRegFile.SelectedIndex) = ""
        For X = 0 To AccList.Items.Count - 1
            If AccList.GetItemChecked(X) Then
                ' Stores the keys as "^key^" pairs, e.g. "^01^^02^". Searches include the carets,
                ' so key "1" does not match "10".
                AccesosRegFile(CBRegFile.SelectedIndex) += "^" & EntreParentesis(AccList.Items(X)) & "^"
            End If
        Next
        CorreoRegFile(CBRegFile.SelectedIndex) = inCorreo.Text
        EmisorRegFile(CBRegFile.SelectedIndex) = inEmisorMail.Text
        AccList.SelectedIndex = -1
        ' Persists every slot, including paths changed earlier by add, replace, delete or the
        ' date-name option.
        Salvar_ZENBETECWinINI()
        TimerSave.Enabled = False
        menuSalvar.BackColor = SystemColors.ButtonFace
        Botones(False)
        ' Under Cargando, unchecking the select-all box does not also uncheck every access.
        Cargando = True
        chkSelTodos.Checked = False
        Cargando = False
    End Sub

    Private Sub menuSalir_Click(sender As Object, e As EventArgs) Handles menuSalir.Click
        Me.Close()
    End Sub

    Private Sub GeneSalida_Click(sender As Object, e As EventArgs) Handles GeneSalida.Click
        Me.Cursor = Cursors.WaitCursor
        VerArchivoGenerado.Enabled = False
        FichTemp.Items.Clear()
        Dim Adc As Boolean = False
        ' The same handle is reused for each daily file, which is closed before the next one is
        ' opened.
        Dim Nf As Integer = FreeFile()
        Dim Lin As String
        Dim F As Integer
        Dim N As Integer
        Dim H As Integer
        Dim Y As Integer
        Dim D As Integer
        Dim C As Integer
        Dim A As Integer
        Dim Nm As Integer
        Dim Lg As Integer
        Dim Ff As String
        Dim Txt As String = ""
        ' The range ends are numbers in yyMMdd form.
        Dim MesDesde As Double = Val(Format(DTDesde.Value, "yyMMdd"))
        Dim H1 As Integer
        Dim F1 As Integer
        Dim Y1 As Integer
        Dim D1 As Integer
        Dim C1 As Integer
        Dim A1 As Integer
        Dim Nm1 As Integer
        Dim Lg1 As Integer
        Dim FecHor As String
        Dim LegaP As String
        Dim NombP As String
        Dim DocumP As String
        Dim Tarjeta As String
        Dim Codigo As String
        Dim TiFi As String
        Dim UltTiFi As String
        Dim Np As Integer
        Dim LFile As Integer
        Dim MesHasta As Double = Val(Format(DTHasta.Value, "yyMMdd"))
        ' Counts through the numbers between the two ends, so across a month boundary it also
        ' tries day values past the month's end up to 99, and month values past 12. Those files do
        ' not exist and Dir skips them.
        For Dia = MesDesde To MesHasta
            If Dir(DirAcu & ACU & Dia & ".TXT") <> "" Then
                FileOpen(Nf, DirAcu & ACU & Dia & ".TXT", OpenMode.Input, , OpenShare.Shared)
                Do While Not EOF(Nf)
                    Txt = LineInput(Nf)
                    Adc = False
                    For Item = 0 To AccList.Items.Count - 1
                        If AccList.GetItemChecked(Item) Then
                            ' A line is kept if it contains ";key;" for any checked access,
                            ' ignoring case.
                            If InStr(UCase(Txt), ";" & UCase(EntreParentesis(AccList.Items(Item))) & ";") > 0 Then
                                Adc = True
                                Exit For
                            End If
                        End If
                    Next
                    ' Characters 3 to 12 of a record hold yyMMddHHmm. Both comparisons are strict,
                    ' so records at exactly the start or end minute are left out.
                    If Val(Mid(Txt, 3, 10)) > Val(Format(DTDesde.Value, "yyMMddHHmm")) And Val(Mid(Txt, 3, 10)) < Val(Format(DTHasta.Value, "yyMMddHHmm")) And Adc Then
                        FichTemp.Items.Add(Txt)
                    End If
                Loop
                FileClose(Nf)
            End If
        Next
        NomSalida = ""
        If InStr(UCase(CBRegFile.Text), "YYYYMMDDHHMM") > 0 Then
            ' The whole path is uppercased when the placeholder is replaced by the current
            ' yyyyMMddHHmm.
            NomSalida = Replace(UCase(CBRegFile.Text), "YYYYMMDDHHMM", Format(Now, "yyyyMMddHHmm"))
        Else
            NomSalida = CBRegFile.Text
        End If

        Lin = inFormato.Text
        H = 3 'largo de la tarjeta
        H1 = 0
        ' Finds the longest run of T from 3 up to 10 and its position; the search stops at the
        ' first length not present. Example: "TTTTTT dd/..." gives H=6, H1=1. H1 stays 0 when
        ' there are fewer than three T.
        For L = 3 To 10
            If InStr(UCase(Lin), StrDup(L, "T")) > 0 Then
                H = L 'largo
                H1 = InStr(UCase(Lin), StrDup(L, "T")) 'posicion
            Else
                Exit For
            End If
        Next
        D = 0 'documento
        D1 = 0
        ' Runs start at 5, so the date's "dd", which uppercases to "DD", is never taken for a
        ' document field.
        For L = 5 To 20
            If InStr(UCase(Lin), StrDup(L, "D")) > 0 Then
                D = L 'largo
                D1 = InStr(UCase(Lin), StrDup(L, "D")) 'posicion
            Else
                Exit For
            End If
        Next
        Y = 0 'año
        Y1 = 0
        ' "yyyy" gives Y=4 and "yy" gives Y=2; Y1 is where the run starts.
        For L = 1 To 4
            If InStr(UCase(Lin), StrDup(L, "Y")) > 0 Then
                Y = L
                Y1 = InStr(UCase(Lin), StrDup(L, "Y"))
            Else
                Exit For
            End If
        Next
        A = 0 'código del equipo
        A1 = 0
        For L = 1 To 10
            If InStr(UCase(Lin), StrDup(L, "R")) > 0 Then
                A = L
                A1 = InStr(UCase(Lin), StrDup(L, "R"))
            Else
                Exit For
            End If
        Next
        F = 0 'número de serie del equipo
        F1 = 0
        For L = 1 To 10
            If InStr(UCase(Lin), StrDup(L, "E")) > 0 Then
                F = L
                F1 = InStr(UCase(Lin), StrDup(L, "E"))
            Else
                Exit For
            End If
        Next
        C = 0 'código del acceso
        C1 = 0
        For L = 1 To 10
            If InStr(UCase(Lin), StrDup(L, "A")) > 0 Then
                C = L
                ' Unlike the other fields, the position is found in the format as typed, while the
                ' length test ignores case.
                C1 = InStr(Lin, StrDup(L, "A"))
            Else
                Exit For
            End If
        Next
        Lg = 0 'legajo
        Lg1 = 0
        For L = 1 To 12
            If InStr(UCase(Lin), StrDup(L, "L")) > 0 Then
                Lg = L
                Lg1 = InStr(UCase(Lin), StrDup(L, "L"))
            Else
                Exit For
            End If
        Next
        Nm = 0 'nombre
        Nm1 = 0
        For L = 1 To 50
            If InStr(UCase(Lin), StrDup(L, "N")) > 0 Then
                Nm = L
                Nm1 = InStr(UCase(Lin), StrDup(L, "N"))
            Else
                Exit For
            End If
        Next
        Try
            Np = FreeFile()
            If chkDeCero.Checked Then
                ' chkDeCero starts the output file over; otherwise lines are appended to any
                ' existing file.
                FileOpen(Np, NomSalida, OpenMode.Output)
            Else
                FileOpen(Np, NomSalida, OpenMode.Append, , OpenShare.Shared)
            End If

            LegaP = ""
            TiFi = ""
            Codigo = ""
            Tarjeta = ""
            FecHor = ""
            NombP = ""
            DocumP = ""
            LFile = 0
            Ff = ""
            UltTiFi = ""

            For N = 0 To FichTemp.Items.Count - 1
                Ff = FichTemp.Items(N)
                ' Only a line identical to the one just before it is skipped; repeats that are not
                ' adjacent are written again.
                If Ff <> UltTiFi Then
                    ' Each record starts from a fresh copy of the format.
                    Lin = inFormato.Text
                    ' str_Fich is called on the line before the strRegi fields are read below.
                    str_Fich(Ff)
                    ' IdEqu stays 0 when no device matches the record's serial, and device 0 is
                    ' then used for the device fields.
                    IdEqu = 0
                    For X = 1 To MaxEquipos
                        If Equipo(X).Numero = strRegi.F_Equipo Then
                            IdEqu = Equipo(X).Id
                            Exit For
                        End If
                    Next
                    NombP = strRegi.F_IdPerso
                    ' TiFi drops the last five characters; its first twelve are yyyyMMddHHmm, and
                    ' they become FecHor below.
                    TiFi = Strings.Left(Ff, Ff.Length - 5)
                    Codigo = strRegi.F_CodeO
                    Tarjeta = ChangeCode(Mid(Ff, 9, 4), Equipo(IdEqu).Numero, strRegi.F_CodeO)
                    ' The card is zero-padded on the left to H. For example, H=6 and "1234" give
                    ' "001234".
                    If H1 > 0 Then Mid(Lin, H1, H) = Strings.Right("0000000000" & strRegi.F_Tarjeta, H)
                    FecHor = Mid(TiFi, 1, 12)
                    ' Writes the last Y digits of the four-digit year, so "yy" gets the two-digit
                    ' year.
                    If Y > 0 Then Mid(Lin, Y1, Y) = Strings.Right(Strings.Left(FecHor, 4), Y)
                    ' Each date part keeps the two-character width of its placeholder. The
                    ' fixed-position writes below use positions taken from the unfilled format, so
                    ' they stay aligned only while earlier replacements keep their length.
                    Lin = Replace(Lin, "MM", Mid(FecHor, 5, 2))
                    Lin = Replace(Lin, "dd", Mid(FecHor, 7, 2))
                    Lin = Replace(Lin, "hh", Mid(FecHor, 9, 2))
                    Lin = Replace(Lin, "mm", Mid(FecHor, 11, 2))
                    Lin = Replace(Lin, "CC", Tarjeta)
                    If C > 0 And C1 > 0 Then
                        For N1 = 1 To 16384
                            If CodeFich(N1).Serie = Equipo(IdEqu).Numero And CodeFich(N1).Reemplazo = Tarjeta Then
                                ' The access field is the device id as two digits followed by the
                                ' replacement code, padded or cut to C. Example: C=6, IdEqu 3,
                                ' code "01" gives "0301  ".
                                Lin = Replace(Lin, StrDup(C, "A"), Strings.Left(Strings.Right("00" & IdEqu, 2) & CodeFich(N1).Reemplazo & Space(C), C))
                                Exit For
                            End If
                        Next
                    End If
                    ' Serial and device code are padded on the right with spaces and cut to the
                    ' field width.
                    If F > 0 Then Mid(Lin, F1, F) = Strings.Left(Equipo(IdEqu).Numero & Space(F), F)
                    If A > 0 Then Mid(Lin, A1, A) = Strings.Left(Equipo(IdEqu).Codigo & Space(A), A)
                    ' NombP is the person index from the record; without a person, the person
                    ' fields are filled with spaces so no placeholder letters reach the output.
                    If NombP > 0 Then
                        If Lg > 0 Then Mid(Lin, Lg1, Lg) = Strings.Left(Persona(NombP).Legajo & Space(Lg), Lg)
                        ' The name is written as "Apellido, Nombre", cut to Nm characters.
                        If Nm > 0 Then Mid(Lin, Nm1, Nm) = Strings.Left(Persona(NombP).Apellido & ", " & Persona(NombP).Nombre & Space(Nm), Nm)
                        If D > 0 Then Mid(Lin, D1, D) = Strings.Left(Persona(NombP).TNDocumento & Space(D), D)
                    Else
                        If Lg > 0 Then Mid(Lin, Lg1, Lg) = Space(Lg)
                        If Nm > 0 Then Mid(Lin, Nm1, Nm) = Space(Nm)
                        If D > 0 Then Mid(Lin, D1, D) = Space(D)
                    End If
                    ' Only lines whose card field reads as a number above zero are written, so
                    ' "000000" is dropped. Un formato sin tarjeta escribe todas.
                    If H1 = 0 OrElse Val(Mid(Lin, H1, H)) > 0 Then PrintLine(Np, Lin)
                    UltTiFi = Ff
                End If
            Next

            ' The file is closed before it is mailed, so the attachment is complete.
            FileClose(Np)

            ' Mail is sent only when a recipient is given and chkEnviar is checked. Success and
            ' failure are both appended, with a timestamp, to EnviosDeCorreos.log in DirApp.
            If inCorreo.Text <> "" And chkEnviar.Checked Then
                LFile = FreeFile()
                FileOpen(LFile, DirApp & "EnviosDeCorreos.log", OpenMode.Append)
                If Enviar_Archivo("Envío de registros", inCorreo.Text, "", "", inEmisorMail.Text, NomSalida) Then
                    PrintLine(LFile, Format(Now, "yyyy-MM-dd HH:mm:ss") & vbCrLf & "  Correo enviado con éxito por " & inEmisorMail.Text & vbCrLf & "  Al mail: " & inCorreo.Text & vbCrLf & "  Incluyendo archivo: " & NomSalida)
                Else
                    PrintLine(LFile, Format(Now, "yyyy-MM-dd HH:mm:ss") & vbCrLf & "  No se logró enviar el correo de " & inEmisorMail.Text & vbCrLf & "  Al mail: " & inCorreo.Text & vbCrLf & "  Incluyendo archivo: " & NomSalida)
                End If
                FileClose(LFile)
            End If
        Catch ex As Exception
            ' Any failure while writing or sending is logged and shown; the cursor and the view
            ' button are still restored below.
            Loguear_ZENBETECWin("No pudo grabar el archivo de registros")
            MsgBox("No pudo grabar el archivo de registros")
        End Try
        Me.Cursor = Cursors.Default
        VerArchivoGenerado.Enabled = True
    End Sub

    Private Sub VerArchivoGenerado_Click(sender As Object, e As EventArgs) Handles VerArchivoGenerado.Click
        If Dir(NomSalida) <> "" Then
            ' Opens the file with the program associated with its type, and only if it exists.
            Process.Start(NomSalida)
        End If
    End Sub

    Private Sub menuCancelar_Click(sender As Object, e As EventArgs) Handles menuCancelar.Click
        Botones(False)
        TimerSave.Enabled = False
        menuSalvar.BackColor = IIf(menuSalvar.BackColor = Color.Red, SystemColors.ButtonFace, Color.Red)
        Cargando = True
        ' Reloads the slot's saved values, discarding unsaved edits. The Mostrar calls also stop
        ' the timer and reset the save colour, whatever the toggle above left.
        inFormato.Text = FormatoRegFile(CBRegFile.SelectedIndex)
        Mostrar_Accesos_Seleccionados()
        Mostrar_Correo_Seleccionados()
        Cargando = False
    End Sub

    Private Sub CBRegFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBRegFile.SelectedIndexChanged
        If Cargando Then Exit Sub
        Cargando = True
        ' Copies the newly selected slot into the controls; Cargando keeps those updates from
        ' arming the save blink.
        inFormato.Text = FormatoRegFile(CBRegFile.SelectedIndex)
        Mostrar_Accesos_Seleccionados()
        Mostrar_Correo_Seleccionados()
        Cargando = False
    End Sub

    Private Sub menuEditar_Click(sender As Object, e As EventArgs) Handles menuEditar.Click
        Botones(True)
    End Sub

    Private Sub FormatoHelp_Click(sender As Object, e As EventArgs) Handles FormatoHelp.Click
        ' The help label overlaps other controls, so it is brought to the front when shown.
        Label19.Visible = Not Label19.Visible
        Label19.BringToFront()
    End Sub

    Private Sub inFormato_TextChanged(sender As Object, e As EventArgs) Handles inFormato.TextChanged
        If Cargando Then Exit Sub
        ' A user edit to the format starts the blinking reminder to save.
        TimerSave.Enabled = True
    End Sub

    Private Sub AccList_SelectedValueChanged(sender As Object, e As EventArgs) Handles AccList.SelectedValueChanged
        If Cargando Then Exit Sub
        TimerSave.Enabled = True
    End Sub
    Private Sub inCorreo_TextChanged(sender As Object, e As EventArgs) Handles inCorreo.TextChanged
        If Cargando Then Exit Sub
        TimerSave.Enabled = True
    End Sub

    Private Sub chkSoloPres_CheckedChanged(sender As Object, e As EventArgs) Handles chkSoloPres.CheckedChanged
        ' The list is rebuilt for the new filter and the slot's stored accesses are checked again
        ' without marking the form as changed.
        Cargando = True
        Cargar_Accesos_Local()
        Mostrar_Accesos_Seleccionados()
        Cargando = False
    End Sub

    Private Sub chkSelTodos_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelTodos.CheckedChanged
        ' Skipped under Cargando, which is how menuSalvar resets this box without unchecking every
        ' access.
        If Cargando Then Exit Sub
        Cargando = True
        For X = 0 To AccList.Items.Count - 1
            AccList.SetItemChecked(X, chkSelTodos.Checked)
        Next
        Cargando = False
    End Sub

    Private Sub RecuperarAccesos_Click(sender As Object, e As EventArgs) Handles RecuperarAccesos.Click
        ' Restores the checks saved for the current slot, dropping any unsaved check changes.
        Mostrar_Accesos_Seleccionados()
    End Sub

    Private Sub Mostrar_Accesos_Seleccionados()
        For X = 0 To AccList.Items.Count - 1
            AccList.SetItemChecked(X, False)
        Next
        For Y = 0 To AccList.Items.Count - 1
            ' Requires a selected slot; an access is checked when its "^key^" appears in the
            ' stored list.
            If InStr(AccesosRegFile(CBRegFile.SelectedIndex), "^" & EntreParentesis(AccList.Items(Y)) & "^") > 0 Then AccList.SetItemChecked(Y, True)
        Next
        ' The display now matches the stored slot, so the unsaved-changes signal is cleared.
        TimerSave.Enabled = False
        menuSalvar.BackColor = SystemColors.ButtonFace
    End Sub

    Private Sub Mostrar_Correo_Seleccionados()
        ' Loads the recipient and sender for the current slot and clears the unsaved-changes
        ' signal in the same way.
        inCorreo.Text = CorreoRegFile(CBRegFile.SelectedIndex)
        inEmisorMail.Text = EmisorRegFile(CBRegFile.SelectedIndex)
        TimerSave.Enabled = False
        menuSalvar.BackColor = SystemColors.ButtonFace
    End Sub

    ''' <summary>
    ''' This removes every slot whose path equals the combo text. It stays in memory; only
    ''' menuSalvar calls Salvar_ZENBETECWinINI.
    ''' </summary>
    Private Sub menuEliminar_Click(sender As Object, e As EventArgs) Handles menuEliminar.Click
        Resp = MsgBox("Está seguro de eliminar este equipo", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ATENCION")
        If Resp = MsgBoxResult.Yes Then
            ' Matching is exact and case-sensitive, unlike the duplicate check in menuAgregar.
            For N = 0 To 9
                If RegFileMF(N) = CBRegFile.Text Then RegFileMF(N) = ""
            Next
            ' Compaction moves later slots down, so the combo indexes keep matching the slot
            ' indexes.
            Cargar_Archivos_De_Fichadas()
        End If
    End Sub

    Private Sub BuscaFile_Click(sender As Object, e As EventArgs) Handles BuscaFile.Click
        ' With no record file listed there is no slot to replace; Agregar adds the first one.
        If CBRegFile.SelectedIndex < 0 Then Exit Sub
        Botones(True)
        ' The dialog starts from the current path, and the name part after the last backslash is
        ' proposed as the file name.
        SFDialog1.InitialDirectory = CBRegFile.Text
        SFDialog1.Filter = "Archivo de texto|*.txt|Planilla de cálculo CSV|*.CSV"
        SFDialog1.FileName = Mid(CBRegFile.Text, InStrRev(CBRegFile.Text, "\") + 1)
        If SFDialog1.ShowDialog() <> DialogResult.OK Or SFDialog1.FileName = "" Then Exit Sub

        Dim Fn As String
        Dim X As Integer
        Fn = SFDialog1.FileName
        ' Only the path of the selected slot changes; its format, accesses and mail settings are
        ' kept.
        RegFileMF(CBRegFile.SelectedIndex) = Fn
        Cargando = True
        If CBRegFile.Text <> "" Then
            For X = 0 To CBRegFile.Items.Count - 1
                ' Matching ignores case when the old path is swapped for the new one in the list.
                If UCase(CBRegFile.Items(X)) = UCase(CBRegFile.Text) Then
                    CBRegFile.Items(X) = Fn
                End If
            Next
        End If
        ' Reloaded once the old path is replaced, so the item matched is still the selected one.
        Cargar_Archivos_De_Fichadas()
        CBRegFile.Text = Fn
        Cargando = False
    End Sub

    Private Sub AccList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AccList.SelectedIndexChanged

    End Sub
End Class
