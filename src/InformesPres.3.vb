Partial Public Class InformesPres
    Inherits System.Windows.Forms.Form

    Private Desde As Date       ' Este no es el desde del DT, 
    ' sino el despues de pasar por las rutinas de "Siguiente periodo" o "Anterior Periodo
    Private Hasta As Date
    Private DoH As Integer

    Private H_Flexi, H_ToleE, H_ToleS As String
    Private H_HEMod, H_HEMin, H_HEMax As String

    Private ColFIng, ColFEgre As Integer

    Friend WithEvents GridAcc As System.Windows.Forms.DataGridView
    Friend WithEvents PerList As System.Windows.Forms.CheckedListBox
    Friend WithEvents FList As System.Windows.Forms.ListBox
    Friend WithEvents PBFich As System.Windows.Forms.ProgressBar
    Friend WithEvents chkHayCorte As System.Windows.Forms.CheckBox
    Friend WithEvents CBPeriodos As System.Windows.Forms.ComboBox
    Friend WithEvents DTDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents DTHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents btDespues As System.Windows.Forms.Button
    Friend WithEvents btAntes As System.Windows.Forms.Button
    Friend WithEvents CBBreack As System.Windows.Forms.ComboBox


    ''' <summary>
    ''' Reads one file and adds to FList every line for this person or for anyone in FPer whose
    ''' access is in FAcc.
    ''' </summary>
    Private Sub Capturar_Este_Dia(ByVal Desde As Date, ByVal Hasta As Date, ByVal FFile As String, ByVal FList As ListBox, ByVal IdPer As Integer, ByVal FAcc As String, ByVal FPer As String)
        Dim Flin As String
        Dim f As Integer

        ' Guardo en una lista, todo el fichero en memoria, 
        ' para despues operar sobre esta lista en lugar de leer mil veces el archivo
        f = FreeFile()
        ' The file is opened shared, so it can be read while another process also has it open.
        FileOpen(f, FFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Flin = ""
        Do While Not EOF(f)
            Flin = LineInput(f)
            ' Pads with ";" until the line holds at least 11 separators, so str_Fich always gets
            ' at least 12 fields even when trailing ones were left off.
            Do While (Flin.Length - Replace(Flin, ";", "").Length) < 11
                Flin = Flin & ";"
            Loop
            ' Cargo Fich Str desde el Flin
            str_Fich(Flin)
            ' The lists are wrapped in commas so ",12," never matches inside ",123,". An FAcc of
            ' just "," accepts any access.
            If (IdPer = strRegi.F_IdPerso Or InStr(FPer, "," & strRegi.F_IdPerso & ",") > 0) And (InStr(FAcc, "," & strRegi.F_Acceso & ",") > 0 Or FAcc = ",") Then
                If strRegi.F_Fecha = Format(Desde, "yyyyMMdd") Then
                    If strRegi.F_Fecha = Format(Hasta, "yyyyMMdd") Then
                        FList.Items.Add(Flin)
                    Else
                        FList.Items.Add(Flin)
                    End If
                Else
                    If strRegi.F_Fecha = Format(Hasta, "yyyyMMdd") Then
                        FList.Items.Add(Flin)
                    Else
                        FList.Items.Add(Flin)
                    End If
                End If
            End If
        Loop
        FileClose(f)

    End Sub

    ''' <summary>
    ''' Punch columns 13 to 16 hold "HH:mm" text, and ":00" is appended so TimeValue reads a full
    ''' time.
    ''' </summary>
    Friend Shared Function Calcular_Este_Dia(ByVal QFila) As Object
        Dim x, y As Long
        x = 0
        y = 0

        With Listados
            ' With ChkPriUlt only the first entry (column 13) and the last exit (column 16) count.
            ' Otherwise columns 13-14 and 15-16 are two pairs added together.
            If ChkPriUlt Then
                ' Cuando hay ent y sal SOLO 4 FICHADAS
                If (.Grid1.Item(13, QFila).Value <> "") And (.Grid1.Item(16, QFila).Value <> "") Then
                    x = DateDiff(DateInterval.Minute, TimeValue(.Grid1.Item(13, QFila).Value & ":00"), TimeValue(.Grid1.Item(16, QFila).Value & ":00"))
                    ' A negative difference means the exit is after midnight: in at 22:00 and out
                    ' at 06:00 gives -960 + 1440 = 480 minutes.
                    If x < 0 Then x = x + 24 * 60
                End If
            Else
                ' El grueso del problema, cuando hay ent sal, tambien pueden haber 
                ' dos fichadas intermedias 
                ' Estamos cargando Fichadas primer par y Segundo par
                ' las fichadas no pueden andar mezcladas, salvo en caso de turnos repartidos
                If (.Grid1.Item(13, QFila).Value <> "") And (.Grid1.Item(14, QFila).Value <> "") Then
                    x = DateDiff(DateInterval.Minute, TimeValue(.Grid1.Item(13, QFila).Value & ":00"), TimeValue(.Grid1.Item(14, QFila).Value & ":00"))
                    If x < 0 Then x = x + 24 * 60
                End If
                If (.Grid1.Item(15, QFila).Value <> "") And (.Grid1.Item(16, QFila).Value <> "") Then
                    y = DateDiff(DateInterval.Minute, TimeValue(.Grid1.Item(15, QFila).Value & ":00"), TimeValue(.Grid1.Item(16, QFila).Value & ":00"))
                    If y < 0 Then y = y + 24 * 60
                    x = x + y
                End If
            End If
        End With
        If x > 0 Then
            ' Esto no tiene nada que ver con el Breack y el limite del mismo.
            ' Creo que es una porqueria de rutina el calculo de ese Breack, porque 
            ' interfiere en funciones como esta.
            If CorteDelInforme <> "" Then
                ' Hay que calcular las horas extras aqui arriba
                ' El Breack desde el punto de vista de las horas extras 
                x = x - Val(Strings.Left(CorteDelInforme, 1)) * 60 - Val(Strings.Right(CorteDelInforme, 2))
            End If
            ' A break longer than the time worked gives a signed result: 45 minutes worked less 60
            ' shows "-0:15".
            If x < 0 Then
                x = x * -1
                Return "-" & Int(x / 60) & ":" & Strings.Right("00" & CStr((x Mod 60)), 2)
            Else
                ' 485 minutes gives "8:05".
                Return Int(x / 60) & ":" & Strings.Right("00" & CStr((x Mod 60)), 2)
            End If
        Else
            ' Empty when no complete pair gives any time, so the cell stays blank and the period
            ' total skips it.
            Return ""
        End If
    End Function

    Private Function DameDia(ByVal TXT As String) As Object
        ' Reads the text by position as dd/MM/yyyy whatever the culture, so "07/03/2015" gives 7
        ' March 2015.
        Return DateSerial(Val(Strings.Right(TXT, 4)), Val(Mid(TXT, 4, 2)), Val(Strings.Left(TXT, 2)))
    End Function

    Private Sub CBPeriodos_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBPeriodos.SelectedIndexChanged
        DoH = 0
        ' Previous and next are offered only for indexes 2 and 3. Indexes from 4 on leave the
        ' dates as they are.
        btAntes.Enabled = CBPeriodos.SelectedIndex = 2 Or CBPeriodos.SelectedIndex = 3
        btDespues.Enabled = CBPeriodos.SelectedIndex = 2 Or CBPeriodos.SelectedIndex = 3
        If CBPeriodos.SelectedIndex < 4 Then Seleccionar_Periodo()
    End Sub
    Private Sub Seleccionar_Periodo()
        DTDesde.Value = Desde
        If CBPeriodos.SelectedIndex = 0 Then
            Desde = DTDesde.Value
            Ultimo_Dia(Desde)
        ElseIf CBPeriodos.SelectedIndex = 1 Then
            Desde = DTDesde.Value
            Ultima_Semana(Desde)
        ElseIf CBPeriodos.SelectedIndex = 2 Then
            Desde = DTDesde.Value
            Ultima_Quincena(Desde)
        ElseIf CBPeriodos.SelectedIndex = 3 Then
            ' DateValue reads the "01/MM/yyyy" text in the current culture, so this relies on a
            ' day-first date format.
            Desde = DateValue("01/" & Format(DTDesde.Value, "MM/yyyy"))
            Ultimo_Mes(Desde)
        End If
    End Sub

    Private Sub Generar_Informe_Pre_Cor()
        Dim FColPer, Antes, N_Apor As String
        Dim i, q, Maxi, Qpa, idPer As Integer
        Dim FAccBiome As String
        Dim NDivi As Boolean
        Dim FPerParaLis, FParaLis As String
        Dim STATUS() As Integer
        Dim blSTATUS As Boolean
        Dim MidStr As String

        ' The read window opens a day before DTDesde and ends a day and a half after DTHasta, so
        ' the daily files on both sides of the period are scanned too.
        Desde = DateAdd(DateInterval.Hour, -24, DTDesde.Value)
        Hasta = DateAdd(DateInterval.Hour, 36, DTHasta.Value)


        ' The two virtual codes are always included. The checked codes are added between commas
        ' for the InStr lookups.
        FColPer = ",VIRTUALE,VIRTUALS,"
        With GridAcc
            For i = 0 To .Rows.Count - 1
                If .Item(0, i).Value Then FColPer = FColPer & Trim(.Item(1, i).Value) & ","
            Next
        End With


        FPerParaLis = ""
        Maxi = 0
        Qpa = 0
        q = 0

        ReDim STATUS(32768)
        blSTATUS = False

        MidStr = ""
        Antes = ""
        N_Apor = ""
        FParaLis = ""

        ' variable para listados por division
        FParaLis = ","
        ' A division qualifies when its Tipo is 1 and bit 0 of Propi is set.
        For i = 1 To MaxDivis
            If DatoDivis(i).Tipo = 1 And (DatoDivis(i).Propi And 1) = 1 Then FParaLis = FParaLis & CStr(i) & ","
        Next


        q = 0
        Qpa = 0
        i = 0
        Dim ColorActual As Boolean
        ColorActual = False

        ' ESTA ESTUPIDEZ TIENE DOS FOR/NEXT PEGADOS
        If PerList.CheckedItems.Count = 0 Then SetChecked(PerList, True)

        PBFich.Minimum = 0
        PBFich.Maximum = PerList.CheckedItems.Count
        PBFich.Value = 0
        PBFich.Visible = True
        PBFich.BringToFront()
        Application.DoEvents()

        ' SI.HAY.DISPOSITIVOS.DE.IN.Y.OUT.EN.EL.MISMO.LECTOR...
        Dim SerieAnterior As String
        Dim LectoresOutDeEsaSerieSalida As String
        SerieAnterior = ""
        LectoresOutDeEsaSerieSalida = ",00000;20;00000;21,"
        For j As Integer = 0 To GridAcc.Rows.Count - 1
            If GridAcc.Item(0, j).Value Then
                ' El nodo de la serie A es igual al nodo de la serie B
                ' el lector de la entrada de la serie A es el mismo que el de la salida de la serie B
                For s As Integer = 1 To 16384
                    If CodeFich(s).Codigo = Trim(GridAcc.Item(1, j).Value) Then
                        SerieAnterior = CodeFich(s).Serie
                        For y As Integer = 1 To 16384
                            If CodeFich(y).Serie = SerieAnterior And _
                                CodeFich(s).Lector = Strings.Right(CodeFich(y).Codigo, 1) Then
                                LectoresOutDeEsaSerieSalida = LectoresOutDeEsaSerieSalida & SerieAnterior & ";" & _
                                     CodeFich(y).Codigo & ","
                                Exit For
                            End If
                        Next
                    End If

                Next
            End If
        Next


        For Qpa = 0 To PerList.Items.Count - 1
            If PerList.GetItemCheckState(Qpa) = CheckState.Checked Then
                ' Vuelco una Persona
                ' Persona input
                ' fil input
                idPer = Val(Strings.Right(PerList.Items(Qpa), 5))

                Cargar_Historico_de_Horarios(idPer)

                ' Vuelco un Día
                ' Dia input
                ' fil input
                Dim Desde1 As Date
                Desde1 = Desde


                ' Only people whose first division is in FParaLis get rows and a progress step.
                If InStr(FParaLis, "," & Persona(idPer).Divi1 & ",") > 0 Then


                    ' Pongo la linea que indica un dia y agrego los valores que figuran debajo
                    Listados.Grid1.Rows.Add(New Object() {""})

                    With Listados
                        .Grid1.Item(ColApNo, .Grid1.Rows.Count - 1).Value = Persona(idPer).Apellido & ", " & Persona(idPer).Nombre
                        .Grid1.Item(ColLega, .Grid1.Rows.Count - 1).Value = Persona(idPer).Legajo
                        .Grid1.Item(ColDocu, .Grid1.Rows.Count - 1).Value = Persona(idPer).TNDocumento
                        .Grid1.Item(ColTarj, .Grid1.Rows.Count - 1).Value = CStr(Persona(idPer).Tarjeta1)

                        .Grid1.Item(ColDiv1, .Grid1.Rows.Count - 1).Value = DatoDivis(Persona(idPer).Divi1).Nombre
                        .Grid1.Item(ColDiv2, .Grid1.Rows.Count - 1).Value = DatoDivis(Persona(idPer).Divi2).Nombre
                        .Grid1.Item(ColDiv3, .Grid1.Rows.Count - 1).Value = DatoDivis(Persona(idPer).Divi3).Nombre
                        .Grid1.Item(ColDiv4, .Grid1.Rows.Count - 1).Value = DatoDivis(Persona(idPer).Divi4).Nombre
                        .Grid1.Item(ColDiv5, .Grid1.Rows.Count - 1).Value = DatoDivis(Persona(idPer).Divi5).Nombre
                        .Grid1.Item(ColDiv6, .Grid1.Rows.Count - 1).Value = DatoDivis(Persona(idPer).Divi6).Nombre
                        .Grid1.Item(ColDiv7, .Grid1.Rows.Count - 1).Value = DatoDivis(Persona(idPer).Divi7).Nombre
                        ' A date on or before 1/1/1900 counts as not set, and the cell is left
                        ' blank.
                        If Persona(idPer).FIngreso > #1/1/1900# Then .Grid1.Item("FecIngre", .Grid1.Rows.Count - 1).Value = Format(Persona(idPer).FIngreso, "yyyy-MM-dd")
                        If Persona(idPer).FEgreso > #1/1/1900# Then .Grid1.Item("FecEgres", .Grid1.Rows.Count - 1).Value = Format(Persona(idPer).FEgreso, "yyyy-MM-dd")

                        ' lazo los dias
                        For r As Integer = 0 To DateDiff(DateInterval.Day, DTDesde.Value, DTHasta.Value)
                            Dim fff As Date = DateAdd(DateInterval.Day, r, DTDesde.Value)
                            .Grid1.Item(12, .Grid1.Rows.Count - 1).Value = Format(fff, "yyyy-MM-dd")
                            If fff.DayOfWeek = DayOfWeek.Saturday Or fff.DayOfWeek = DayOfWeek.Sunday Then
                                .Grid1.Item(12, .Grid1.Rows.Count - 1).Style.BackColor = Color.LightSalmon
                            End If

                            ' Holidays are read up to the first empty entry, at most 64. The date
                            ' starts at the 5th character of each entry. Gold is set after the
                            ' weekend colour, so a holiday on a weekend shows gold.
                            For fei As Integer = 1 To 64

                                If Feriado(fei) = "" Then
                                    Exit For
                                End If
                                If Strings.Right(Feriado(fei), 10) = .Grid1.Item(12, .Grid1.Rows.Count - 1).Value Then .Grid1.Item(12, .Grid1.Rows.Count - 1).Style.BackColor = Color.Gold
                            Next

                            ' a la ultima le agrego una fila en blanco, 
                            ' pero no importa porque esto va en horizontal, para abrirse hacia los días
                            .Grid1.Rows.Add(New Object() {""})
                        Next
                    End With


                    PBFich.Value = PBFich.Value + 1
                    ' Capturo las fichadas del día

                    Cargo_Fichadas_De_Esta_Persona(idPer, FColPer)
                    Poner_Fichadas_En_Listado()
                    Sumarizar_Horas_Del_Periodo()
                End If
            End If
        Next
        PBFich.Visible = False
    End Sub

    Private Sub Sumarizar_Horas_Del_Periodo()
        Dim TotalHorasPeriodo As Integer
        Dim f As Integer
        Dim Hayfichada As Boolean

        ' primer obstaculos con los 25, 25 y 26 de octubre del 2014
        TotalHorasPeriodo = 0
        ' con el Hasta de 26 del 010 yo arranco a sumar las horas 
        ' desde la fila 49, porque desde ahi hacia abajo no hay mas d eusuario
        f = Listados.Grid1.Rows.Count - 2
        Hayfichada = False
        If Listados.Grid1.Rows.Count > 0 Then
            ' Walks upward from the row above that trailing empty row until it reaches the row
            ' dated DTDesde, adding up column 17 on the way. That row must exist above, or the
            ' index runs below zero.
            Do While Listados.Grid1.Item(12, f).Value <> Format(DTDesde.Value, "yyyy-MM-dd")
                ' Column 17 holds "H:mm". Val of the first two characters stops at the colon, so
                ' "8:05" gives 8 * 60 + 5 = 485 minutes.
                If Listados.Grid1.Item(17, f).Value <> "" Then TotalHorasPeriodo = TotalHorasPeriodo + Val(Strings.Left(Listados.Grid1.Item(17, f).Value, 2)) * 60 + Val(Strings.Right(Listados.Grid1.Item(17, f).Value, 2))
                f = f - 1
            Loop
            If Listados.Grid1.Item(17, f).Value <> "" Then TotalHorasPeriodo = TotalHorasPeriodo + Val(Strings.Left(Listados.Grid1.Item(17, f).Value, 2)) * 60 + Val(Strings.Right(Listados.Grid1.Item(17, f).Value, 2))
            f = f - 1
            With Listados
                ' The total goes into the empty row left after the last day.
                .Grid1.Item(ColApNo, .Grid1.Rows.Count - 1).Value = "Total período"
                .Grid1.Item(17, .Grid1.Rows.Count - 1).Value = Int(TotalHorasPeriodo / 60) & ":" & Strings.Right("00" & CStr((TotalHorasPeriodo Mod 60)), 2)
            End With

        End If
        ' This empty row keeps this person apart from the next.
        Listados.Grid1.Rows.Add()
    End Sub

    Private Sub Cargo_Fichadas_De_Esta_Persona(ByVal idPer As Object, ByVal FColPer As String)
        Dim Linea As String
        Dim Desde1 As Date
        Dim f As Integer
        Desde1 = Desde

        f = FreeFile()
        Linea = ""
        ' Cleared for each person, so FList holds only this person's punches.
        FList.Items.Clear()

        Do While Desde1 <= Hasta
            If VersionLicenciada Then Get_Horario_De_Ese_dia(idPer, Desde1)

            H_Flexi = ""
            H_ToleE = ""
            H_ToleS = ""
            H_HEMod = ""
            H_HEMin = ""
            H_HEMax = ""

            ' rulemos, pero ojo, si el dia esta abierto, estamos jodidos 17-11-10
            If Dir(DirAcu & ACU & Format(Desde1, "yyMMdd") & ".txt") <> "" Then
                FileOpen(f, DirAcu & ACU & Format(Desde1, "yyMMdd") & ".txt", OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                Do While Not EOF(f)
                    Linea = LineInput(f)
                    ' Cargo Fich Str desde el Linea
                    str_Fich(Linea)
                    ' Only punches at the ticked accesses (and the virtual ones) count.
                    If strRegi.F_IdPerso = idPer And InStr(FColPer, "," & strRegi.F_Acceso & ",") > 0 Then
                        ' Aver aver, me traigo los Desdes y Hastas completos y filtro por las Fechas como caracteres
                        If strRegi.F_Fecha >= Format(Desde, "yyyy-MM-dd") And strRegi.F_Fecha <= Format(Hasta, "yyyy-MM-dd") Then
                            FList.Items.Add(Linea)
                        End If
                    End If
                Loop
                FileClose(f)
            End If
            Desde1 = DateAdd(DateInterval.Day, 1, Desde1)
        Loop
    End Sub

End Class
