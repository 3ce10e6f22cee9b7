''' <summary>
''' Recovers stored punch records for a chosen date range and set of terminals, and rewrites them
''' into up to ten configured output files. On load it lists the terminals and sets the range to the
''' last 30 days. The recover button first runs Obtener_Las_Fichadas, which reads the daily files
''' into FichList, and then Generar_Archivo_De_Salida, which turns each FichList item into one line
''' shaped by each slot's letter template. The two steps pass data only through FichList, so the
''' read must come first. For each slot the output path is kept in RegFileMFEnUso, and the file may
''' then be mailed, with the result logged.
''' </summary>
Public Class RecuFich
    Dim DoH As Integer = 0
    ''' <summary>
    ''' Output path of the slot being written, with any YYYYMMDDHHMM placeholder already filled in;
    ''' the same path is handed to Enviar_Archivo as the file to send.
    ''' </summary>
    Dim RegFileMFEnUso As String = ""


    Private Sub RecuFich_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' The terminal list must be filled before any recovery, because Obtener_Las_Fichadas reads
        ' each serial back from the text of the list items.
        Cargar_Equipos_Local()
        DTDesde.Value = Now.AddDays(-30)
        DTHasta.Value = Now
        Label1.Text = "1) Seleccione desde que fecha y hasta que fecha desea recuperar registros." & vbCrLf & vbCrLf & "2) Seleccione desde que equipos desea recuperarlos (todos o ninguno es lo mismo)" & vbCrLf & vbCrLf & "3) Recuerde que si los registros ya fueron utilizadas por el liquidador de horas volveran a computarse" & vbCrLf & vbCrLf & "4) Oprima 'Recuperar ahora' una vez seleccionados los datos mencionados"
    End Sub
    ''' <summary>
    ''' Each item is the description, 200 spaces, then the serial, so Obtener_Las_Fichadas can
    ''' recover the serial with Trim(Right(item, 10)); the padding keeps the description out of
    ''' those last ten characters while the serial is at most ten long. Slots with an empty Numero
    ''' are not listed.
    ''' </summary>
    Private Sub Cargar_Equipos_Local()
        Dim I As Integer
        For I = 1 To MaxEquipos
            If Equipo(I).Numero <> "" Then
                EquList.Items.Add(Equipo(I).Descripcion & Space(200) & Equipo(I).Numero)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pulls Hasta forward when Desde passes it, so the range never inverts; the Hasta handler
    ''' below does the reverse.
    ''' </summary>
    Private Sub DTDesde_ValueChanged_1(sender As System.Object, e As System.EventArgs) Handles DTDesde.ValueChanged
        If DTDesde.Value > DTHasta.Value Then
            DTHasta.Value = DTDesde.Value
        End If
    End Sub

    Private Sub DTHasta_ValueChanged_1(sender As System.Object, e As System.EventArgs) Handles DTHasta.ValueChanged
        If DTDesde.Value > DTHasta.Value Then
            DTDesde.Value = DTHasta.Value
        End If
    End Sub

    Private Sub chkTodos_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkTodos.CheckedChanged
        ' Checks or unchecks every terminal at once by handing the list and the box state to
        ' SetChecked.
        SetChecked(EquList, chkTodos.Checked)
    End Sub

    ''' <summary>
    ''' The order matters: Generar_Archivo_De_Salida writes whatever FichList holds when it starts,
    ''' so the read must finish first. The wait window is closed only after both steps.
    ''' </summary>
    Private Sub btRecuperar_Click(sender As System.Object, e As System.EventArgs) Handles btRecuperar.Click
        Aguarde_Un_Momento()
        Obtener_Las_Fichadas()
        Generar_Archivo_De_Salida()
        Aguarde.Close()
        MsgBox("Fichadas recuperadas")
    End Sub
    ''' <summary>
    ''' Fills FichList with one item per stored punch that falls in the date range and comes from a
    ''' checked terminal, by reading one text file per day.
    ''' </summary>
    Private Sub Obtener_Las_Fichadas()
        Dim D1 As String
        Dim FN As Integer
        Dim A As Double
        Dim B As String
        Dim IntI As Integer
        Dim Dia As Double, DiaN As Double

        'Se agrega que si "no hay ninguno seleccionado" los selecciona a todos ya que el caso es contrario
        If EquList.CheckedItems.Count = 0 Then
            ' Applies the rule shown to the user that none selected means all; the items stay
            ' checked afterwards.
            For IntI = 0 To EquList.Items.Count - 1
                EquList.SetItemChecked(IntI, True)
            Next
        End If

        ' D1 starts and ends with a comma and separates serials with one, so the test below
        ' matches whole serials only; with ",12345,23456," the serial 2345 is not found.
        D1 = ","
        For IntI = 0 To EquList.Items.Count - 1
            If EquList.GetItemChecked(IntI) = True Then
                D1 = D1 & Trim(Microsoft.VisualBasic.Right(EquList.Items(IntI), 10)) & ","
            End If
        Next
        ' Cleared so each click starts fresh; otherwise punches from an earlier click would be
        ' written out again.
        FichList.Items.Clear()

        ' Dates become yyMMdd numbers, e.g. 15 March 2024 gives 240315.
        DiaN = Val(Format(DTDesde.Value, "yyMMdd"))
        Dia = Val(Format(DTHasta.Value, "yyMMdd"))

        ' The number steps by one, so across a month end it also visits numbers that are not
        ' dates; from 240131 to 240201 it passes 240132 through 240199. No file exists for those,
        ' so Dir returns "" and they are skipped.
        For A = DiaN To Dia
            If Dir(DirAcu & ACU & A & ".txt") <> "" Then
                FN = FreeFile()
                FileOpen(FN, DirAcu & ACU & A & ".txt", OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                B = ""
                While EOF(FN) = False
                    ' DoEvents keeps the form responsive during long reads, and it also lets other
                    ' events on the form run in the middle of the read.
                    System.Windows.Forms.Application.DoEvents()
                    B = LineInput(FN)
                    ' Characters 14 to 18 of a stored line hold the terminal serial; only lines
                    ' whose serial is in D1 are kept.
                    If InStr(D1, "," & Mid(B, 14, 5) & ",") > 0 Then
                        ' Each item is the punch's year (4), then code (2), MMddhhmm (8), the card
                        ' (LenTar characters) and the serial (5), the layout of a record read
                        ' from a terminal.
                        FichList.Items.Add(Mid(B, 1, 4) & Mid(B, 20, 2) & Mid(B, 5, 8) & Mid(B, 26, LenTar) & Mid(B, 14, 5))
                    End If
                End While
                FileClose(FN)
            End If
        Next
    End Sub
    ''' <summary>
    ''' For each of the ten slots with both a template and a path, it measures the template's letter
    ''' runs once, then fills a fresh copy of the template for every FichList item and appends it to
    ''' that slot's file.
    ''' </summary>
    Private Sub Generar_Archivo_De_Salida()
        Dim IntI As Integer = 0
        Dim CantFich As Integer
        Dim IntF As Integer, ChangeID As String, ChangeD As Integer
        Dim ChangeT As Integer, IntT As Integer, IntY As Integer
        Dim ChangeTar As Integer
        Dim ChangeY As Integer
        Dim IntR As Integer, ChangeR As Integer
        Dim IntL As Integer, ChangeL As Integer
        Dim ChangeE As Integer
        Dim IntE As Integer, IntC As Integer, ChangeC As Integer
        Dim IntN As Integer, ChangeN As Integer, IntD As Integer
        Dim IntMFU As Integer
        Dim RegAnt As String, ChangeS As Integer
        Dim Reg As String, EquAnt As String, FechaAnt As String
        Dim IdPersona As String
        Dim ChangeSec As Integer 'Se usa para cambiar el numero de secuencia
        Dim AccesoReg As String
        Dim NumCorrel As String
        Dim FichAnt As String
        Dim Secuencia As Integer
        Dim Anio As Integer

        For IntD = 0 To 9
            CantFich = FichList.Items.Count
            If FormatoRegFile(IntD) <> "" And RegFileMF(IntD) <> "" Then
                ' The placeholder is matched case-insensitively; "reg_YYYYMMDDHHMM.txt" at 14:05
                ' on 15 March 2024 gives "reg_202403151405.txt". Two runs within the same minute
                ' append to the same file.
                RegFileMFEnUso = Replace(RegFileMF(IntD), "YYYYMMDDHHMM", Format(Now, "yyyyMMddHHmm"), , , CompareMethod.Text)
                Reg = FormatoRegFile(IntD)

                'Regulando el formato a vaciar:
                ChangeTar = 3
                ' Each scan grows the run length while that many adjacent letters still occur,
                ' keeping the width and the start of the longest run. For a template containing
                ' "TTTTTT", lengths 3 to 6 are found and 7 is not, so ChangeTar is 6. The card
                ' field also needs at least three Ts, and each scan stops at its own maximum
                ' width.
                ChangeT = 0
                IntF = 3
                While InStr(UCase(Reg), StrDup(IntF, "T")) > 0
                    ChangeTar = IntF
                    ChangeT = InStr(UCase(Reg), StrDup(IntF, "T"))
                    IntF = IntF + 1
                    If IntF > 10 Then Exit While
                End While
                ChangeD = 0
                ChangeS = 0
                ' Document runs must be at least five long, so the two-letter "dd" day mark is not
                ' taken for this field.
                IntF = 5
                While InStr(UCase(Reg), StrDup(IntF, "D")) > 0
                    ChangeD = IntF
                    ChangeS = InStr(UCase(Reg), StrDup(IntF, "D"))
                    IntF = IntF + 1
                    If IntF > 20 Then Exit While
                End While
                ChangeY = 0
                IntY = 0
                ' From here on the scans start at length 1, so a single Y, R, E, L, A, N or C
                ' anywhere in the template, in either case, marks that field.
                IntF = 1
                While InStr(UCase(Reg), StrDup(IntF, "Y")) > 0
                    ChangeY = IntF
                    IntY = InStr(UCase(Reg), StrDup(IntF, "Y"))
                    IntF = IntF + 1
                    If IntF > 4 Then Exit While
                End While
                ChangeR = 0
                IntR = 0
                IntF = 1
                While InStr(UCase(Reg), StrDup(IntF, "R")) > 0
                    ChangeR = IntF
                    IntR = InStr(UCase(Reg), StrDup(IntF, "R"))
                    IntF = IntF + 1
                    If IntF > 10 Then Exit While
                End While
                ChangeE = 0
                IntE = 0
                IntF = 1
                While InStr(UCase(Reg), StrDup(IntF, "E")) > 0
                    ChangeE = IntF
                    IntE = InStr(UCase(Reg), StrDup(IntF, "E"))
                    IntF = IntF + 1
                    If IntF > 10 Then Exit While
                End While
                ChangeL = 0
                IntL = 0
                IntF = 1
                While InStr(UCase(Reg), StrDup(IntF, "L")) > 0
                    ChangeL = IntF
                    IntL = InStr(UCase(Reg), StrDup(IntF, "L"))
                    IntF = IntF + 1
                    If IntF > 12 Then Exit While
                End While
                ChangeC = 0
                IntC = 0
                IntF = 1
                While InStr(UCase(Reg), StrDup(IntF, "A")) > 0
                    ChangeC = IntF
                    IntC = InStr(UCase(Reg), StrDup(IntF, "A"))
                    IntF = IntF + 1
                    If IntF > 10 Then Exit While
                End While
                ChangeN = 0
                IntN = 0
                IntF = 1
                While InStr(UCase(Reg), StrDup(IntF, "N")) > 0
                    ChangeN = IntF
                    IntN = InStr(UCase(Reg), StrDup(IntF, "N"))
                    IntF = IntF + 1
                    If IntF > 50 Then Exit While
                End While
                ChangeSec = 0
                Secuencia = 0
                IntF = 1
                While InStr(UCase(Reg), StrDup(IntF, "C")) > 0
                    ChangeSec = IntF
                    Secuencia = InStr(UCase(Reg), StrDup(IntF, "C"))
                    IntF = IntF + 1
                    If IntF > 10 Then Exit While
                End While

                Try
                    'Comienza a recorrer las fichadas para grabar la salida en el archivo
                    IntF = FreeFile()
                    ' Append mode adds to an existing file of the same name instead of replacing
                    ' it.
                    FileOpen(IntF, RegFileMFEnUso, OpenMode.Append)

                    AccesoReg = ""
                    EquAnt = ""
                    ChangeID = ""
                    NumCorrel = ""
                    FechaAnt = ""
                    IdPersona = ""
                    Anio = 0
                    RegAnt = ""
                    FichAnt = ""
                    IntI = 0
                    While IntI < FichList.Items.Count
                        RegAnt = FichList.Items(IntI)
                        ' Only a punch identical to the one just before it is skipped; a repeat
                        ' that is not adjacent is written again.
                        If RegAnt <> FichAnt Then
                            ' The template is reloaded for each punch because the Mid and Replace
                            ' calls below change Reg in place.
                            Reg = FormatoRegFile(IntD)
                            IdEqu = CInt(Get_Id_Del_Equipo_Desde_Serie(Microsoft.VisualBasic.Right(RegAnt, 5)))
                            ' EquAnt drops the 4-character year and the 5-character serial,
                            ' leaving code, MMddhhmm and card; for "2024" & "01" & "03151230" &
                            ' "1234" & "12345" it is "01031512301234", and the card is "1234".
                            EquAnt = Mid(RegAnt, 5, RegAnt.Length - 9)
                            IdPersona = Quien_Tiene_Esta_Tarjeta(Mid(EquAnt, 11))
                            ChangeID = Mid(EquAnt, 1, 2)
                            NumCorrel = ChangeID
                            AccesoReg = ""
                            ' The first CodeFich entry that matches both the punch code and this
                            ' terminal's serial supplies the access class and the replacement
                            ' number. When none matches, AccesoReg stays empty and nothing is
                            ' written for this punch.
                            For IntT = 1 To 16384
                                If CodeFich(IntT).Codigo = ChangeID And CodeFich(IntT).Serie = Equipo(IdEqu).Numero Then
                                    AccesoReg = CodeFich(IntT).Acceso
                                    NumCorrel = CodeFich(IntT).Reemplazo
                                    Exit For
                                End If
                            Next
                            'Tiene que haber AccesoReg, si no no hay Registro válido
                            If AccesoReg <> "" Then
                                ' The slot's list is delimited by carets, so access "1" does not
                                ' match "^12^".
                                If AccesosRegFile(IntD) = "" Or InStr(AccesosRegFile(IntD), "^" & AccesoReg & "^") > 0 Then 'Si no hay ninguna definida o si coinciden con la habilitada para el archivo a grabar

                                    If ChangeT > 0 Then
                                        ' The card is zero-padded on the left to the run width;
                                        ' card "1234" in a six-T run gives "001234".
                                        Mid(Reg, ChangeT, ChangeTar) = Microsoft.VisualBasic.Right("0000000000" & Mid(EquAnt, 11), ChangeTar)
                                    End If

                                    ' The punch keeps its own year, which leads the item.
                                    Anio = Val(Microsoft.VisualBasic.Left(RegAnt, 4))
                                    ' Continuing the example, FechaAnt becomes "202403151230":
                                    ' year, month, day, hour, minute.
                                    FechaAnt = Anio & Mid(EquAnt, 3, 2) & Mid(EquAnt, 5, 2) & Mid(EquAnt, 7, 2) & Mid(EquAnt, 9, 2)
                                    If ChangeY > 0 Then
                                        ' Takes the last ChangeY digits of the year, e.g. "24" for
                                        ' a run of YY.
                                        Mid(Reg, IntY, ChangeY) = Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(FechaAnt, 4), ChangeY)
                                    End If

                                    ' This Replace compares case-sensitively, so uppercase "MM"
                                    ' gets the month and lowercase "mm" the minute, and each pair
                                    ' is replaced wherever it occurs.
                                    Reg = Microsoft.VisualBasic.Replace(Reg, "MM", Mid(FechaAnt, 5, 2))
                                    Reg = Microsoft.VisualBasic.Replace(Reg, "dd", Mid(FechaAnt, 7, 2))
                                    Reg = Microsoft.VisualBasic.Replace(Reg, "hh", Mid(FechaAnt, 9, 2))
                                    Reg = Microsoft.VisualBasic.Replace(Reg, "mm", Mid(FechaAnt, 11, 2))
                                    ' Every run of Cs as long as the measured one gets the
                                    ' replacement number from CodeFich, or the raw punch code when
                                    ' no entry matched.
                                    Reg = Microsoft.VisualBasic.Replace(Reg, StrDup(ChangeSec, "C"), NumCorrel) 'Numero de correlativo 

                                    If ChangeC > 0 And IntC > 0 Then
                                        ' Fills the A run with the two-digit equipment id followed
                                        ' by the access class, padded or cut to the run width; id
                                        ' 7 with access "E" in a four-A run gives "07E ".
                                        Reg = Microsoft.VisualBasic.Replace(Reg, StrDup(ChangeC, "A"), Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right("00" & IdEqu, 2) & AccesoReg & StrDup(ChangeC, " "), ChangeC))
                                    End If
                                    If ChangeE > 0 Then
                                        Mid(Reg, IntE, ChangeE) = Microsoft.VisualBasic.Left(Equipo(IdEqu).Numero & StrDup(ChangeE, " "), ChangeE)
                                    End If
                                    If ChangeR > 0 Then
                                        ' The scan above ignored case but this test does not: an
                                        ' uppercase R run left-justifies the code, while a
                                        ' lowercase one is found only by the scan and gets the
                                        ' code right-justified.
                                        If InStr(Reg, StrDup(ChangeR, "R")) > 0 Then
                                            Mid(Reg, IntR, ChangeR) = Microsoft.VisualBasic.Left(Equipo(IdEqu).Codigo & StrDup(ChangeR, " "), ChangeR)
                                        Else
                                            Mid(Reg, IntR, ChangeR) = Microsoft.VisualBasic.Right(StrDup(ChangeR, " ") & Equipo(IdEqu).Codigo, ChangeR)
                                        End If
                                    End If

                                    'si el id de persona es aceptable, utiliza datos del legajo y nombre
                                    If IdPersona > 0 Then
                                        If ChangeL > 0 Then
                                            Mid(Reg, IntL, ChangeL) = Microsoft.VisualBasic.Left(Persona(IdPersona).Legajo & StrDup(ChangeL, " "), ChangeL)
                                        End If
                                        If ChangeN > 0 Then
                                            ' Writes "Apellido, Nombre", padded with spaces or cut
                                            ' to the N run width.
                                            Mid(Reg, IntN, ChangeN) = Microsoft.VisualBasic.Left(Persona(IdPersona).Apellido & ", " & Persona(IdPersona).Nombre & StrDup(ChangeN, " "), ChangeN)
                                        End If
                                        If ChangeD > 0 Then
                                            Mid(Reg, ChangeS, ChangeD) = Microsoft.VisualBasic.Left(Persona(IdPersona).TNDocumento & StrDup(ChangeD, " "), ChangeD)
                                        End If
                                    Else
                                        ' Without a known owner the person fields are filled with
                                        ' spaces, so the template letters do not reach the file.
                                        If ChangeL > 0 Then
                                            Mid(Reg, IntL, ChangeL) = StrDup(ChangeL, " ")
                                        End If
                                        If ChangeN > 0 Then
                                            Mid(Reg, IntN, ChangeN) = StrDup(ChangeN, " ")
                                        End If
                                        If ChangeD > 0 Then
                                            Mid(Reg, ChangeS, ChangeD) = StrDup(ChangeD, " ")
                                        End If
                                    End If
                                    PrintLine(IntF, Reg)
                                End If
                            End If
                            ' Set even when no line was written, so an adjacent identical punch is
                            ' still skipped.
                            FichAnt = RegAnt
                        End If
                        IntI = IntI + 1
                    End While
                    FileClose(IntF)
                    ' Mailing is attempted only for slots with a recipient, and only after the
                    ' file is closed, so the whole file goes out.
                    If CorreoRegFile(IntD) <> "" Then
                        IntMFU = FreeFile()
                        FileOpen(IntMFU, DirApp & "EnviosDeCorreos.log", OpenMode.Append)
                        ' Enviar_Archivo reports success as a Boolean; both outcomes get a
                        ' timestamped entry in EnviosDeCorreos.log under DirApp.
                        If Enviar_Archivo("Envío de registros", CorreoRegFile(IntD), "", "", EmisorRegFile(IntD), RegFileMFEnUso) Then
                            PrintLine(IntMFU, Format(Now, "yyyy-MM-dd HH:mm:ss") & vbCrLf & "  Correo enviado con éxito por " & EmisorRegFile(IntD) & vbCrLf & "  Al mail: " & CorreoRegFile(IntD) & vbCrLf & "  Incluyendo archivo: " & CorreoRegFile(IntD))

                        Else
                            PrintLine(IntMFU, Format(Now, "yyyy-MM-dd HH:mm:ss") & vbCrLf & "  No se logró enviar el correo de " & EmisorRegFile(IntD) & vbCrLf & "  Al mail: " & CorreoRegFile(IntD) & vbCrLf & "  Incluyendo archivo: " & CorreoRegFile(IntD))
                        End If
                        FileClose(IntMFU)
                    End If
                Catch ex As Exception
                    ' Any failure while writing or mailing this slot is logged, and the loop goes
                    ' on with the next slot.
                    Loguear_ZENBETECWin("No pudo grabar el archivo de registros")
                End Try
            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes only slot 0. It reads each item with the serial in the first five characters, the
    ''' code at 6, MMddhhmm from 8 and the card from 16, and it infers the year instead of reading
    ''' it.
    ''' </summary>
    Private Sub Generar_Archivo_De_Salida_Old()
        Dim I As Integer
        Dim IntF As Integer, ChangeID As String, ChangeD As Integer, Fecha As String
        Dim Reg As String
        Dim FA As Integer, ChangeT As Integer, IntT As Integer, IntY As Integer
        Dim ChangeTar As Integer
        Dim ChangeY As Integer
        Dim IntR As Integer, ChangeR As Integer
        Dim IntL As Integer, ChangeL As Integer
        Dim ChangeE As Integer
        Dim IntE As Integer, IntC As Integer, ChangeC As Integer
        Dim IntN As Integer, ChangeN As Integer
        Dim IntTMP As Integer
        Dim Reg1 As String, RegPos As String, RegAnt As String, ChangeS As Integer
        Dim IdPersona As String
        Dim IntEq As Integer


        If FormatoRegFile(0) = "" Or RegFileMF(0) = "" Then Exit Sub
        ' When the placeholder is present, the whole path is upper-cased before the current time
        ' is put in.
        If InStr(UCase(RegFileMF(0)), "YYYYMMDDHHMM") > 0 Then
            RegFileMFEnUso = Replace(UCase(RegFileMF(0)), "YYYYMMDDHHMM", Format(Now, "yyyyMMddHHmm"))
        Else
            RegFileMFEnUso = RegFileMF(0)
        End If

        'Regulando el formato a vaciar:
        Reg = FormatoRegFile(0)
        ChangeTar = 3
        ChangeT = 0
        IntF = 3
        While InStr(UCase(Reg), StrDup(IntF, "T")) > 0
            ChangeTar = IntF
            ChangeT = InStr(UCase(Reg), StrDup(IntF, "T"))
            IntF = IntF + 1
            If IntF > 10 Then Exit While
        End While
        ChangeD = 0
        ChangeS = 0
        IntF = 5
        While InStr(UCase(Reg), StrDup(IntF, "D")) > 0
            ChangeD = IntF
            ChangeS = InStr(UCase(Reg), StrDup(IntF, "D"))
            IntF = IntF + 1
            If IntF > 20 Then Exit While
        End While
        ChangeY = 0
        IntY = 0
        IntF = 1
        While InStr(UCase(Reg), StrDup(IntF, "Y")) > 0
            ChangeY = IntF
            IntY = InStr(UCase(Reg), StrDup(IntF, "Y"))
            IntF = IntF + 1
            If IntF > 4 Then Exit While
        End While
        ChangeR = 0
        IntR = 0
        IntF = 1
        While InStr(UCase(Reg), StrDup(IntF, "R")) > 0
            ChangeR = IntF
            IntR = InStr(Reg, StrDup(IntF, "R"))
            IntF = IntF + 1
            If IntF > 10 Then Exit While
        End While
        ChangeE = 0
        IntE = 0
        IntF = 1
        While InStr(UCase(Reg), StrDup(IntF, "E")) > 0
            ChangeE = IntF
            IntE = InStr(Reg, StrDup(IntF, "E"))
            IntF = IntF + 1
            If IntF > 10 Then Exit While
        End While
        ChangeC = 0
        IntC = 0
        IntF = 1
        While InStr(UCase(Reg), StrDup(IntF, "A")) > 0
            ChangeC = IntF
            IntC = InStr(Reg, StrDup(IntF, "A"))
            IntF = IntF + 1
            If IntF > 10 Then Exit While
        End While
        ChangeL = 0
        IntL = 0
        IntF = 1
        While InStr(UCase(Reg), StrDup(IntF, "L")) > 0
            ChangeL = IntF
            IntL = InStr(UCase(Reg), StrDup(IntF, "L"))
            IntF = IntF + 1
            If IntF > 12 Then Exit While
        End While
        ChangeN = 0
        IntN = 0
        IntF = 1
        While InStr(UCase(Reg), StrDup(IntF, "N")) > 0
            ChangeN = IntF
            IntN = InStr(UCase(Reg), StrDup(IntF, "N"))
            IntF = IntF + 1
            If IntF > 50 Then Exit While
        End While
        'Comienza a recorrer las fichadas para grabar la salida en el archivo
        IntTMP = FreeFile()
        FileOpen(IntTMP, RegFileMFEnUso, OpenMode.Append)

        Reg1 = ""
        RegPos = ""
        ChangeID = ""
        RegAnt = ""
        IdPersona = ""
        Fecha = ""
        FA = 0
        For I = 0 To FichList.Items.Count - 1
            System.Windows.Forms.Application.DoEvents()
            RegPos = Reg
            RegAnt = FichList.Items(I)
            For IntEq = 1 To 64
                ' The terminal is found by comparing each of the first 64 Equipo numbers with the
                ' numeric value of the item's first five characters.
                If Equipo(IntEq).Numero = Val(Microsoft.VisualBasic.Left(RegAnt, 5)) Then
                    IdEqu = IntEq
                    Exit For
                End If
            Next
            IdPersona = Quien_Tiene_Esta_Tarjeta(Mid(RegAnt, 16))
            ChangeID = Mid(RegAnt, 6, 2)
            ' Reg1 comes from ChangeCode, given the hour and minute, the serial and the punch
            ' code; it fills "CC" and is later matched against CodeFich.Reemplazo.
            Reg1 = ChangeCode(Mid(RegAnt, 12, 2) & Mid(RegAnt, 14, 2), Microsoft.VisualBasic.Left(RegAnt, 5), Mid(RegAnt, 6, 2))
            If ChangeTar > 0 Then
                Mid(RegPos, ChangeT, ChangeTar) = Microsoft.VisualBasic.Right("0000000000" & Mid(RegAnt, 16), ChangeTar)
            End If

            'Si el mes de la fecha es menor o igual al actual le pone el año actual
            If Val(Mid(RegAnt, 8, 2)) > Month(Now) Then
                FA = Year(Now) - 1
            Else
                FA = Year(Now)
            End If
            Fecha = FA & Mid(RegAnt, 8, 2) & Mid(RegAnt, 10, 2) & Mid(RegAnt, 12, 2) & Mid(RegAnt, 14, 2)
            If ChangeY > 0 Then
                Mid(RegPos, IntY, ChangeY) = Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(Fecha, 4), ChangeY)
            End If

            RegPos = Microsoft.VisualBasic.Replace(RegPos, "MM", Mid(Fecha, 5, 2))
            RegPos = Microsoft.VisualBasic.Replace(RegPos, "dd", Mid(Fecha, 7, 2))
            RegPos = Microsoft.VisualBasic.Replace(RegPos, "hh", Mid(Fecha, 9, 2))
            RegPos = Microsoft.VisualBasic.Replace(RegPos, "mm", Mid(Fecha, 11, 2))
            RegPos = Microsoft.VisualBasic.Replace(RegPos, "ss", Mid(Fecha, 13, 2))
            RegPos = Microsoft.VisualBasic.Replace(RegPos, "CC", Reg1)
            If ChangeC > 0 And IntC > 0 Then


                ' The A run gets the serial of the first CodeFich entry whose serial and
                ' replacement match this punch, padded or cut to the run width.
                For IntT = 1 To 16384
                    If CodeFich(IntT).Serie = Equipo(IdEqu).Numero And CodeFich(IntT).Reemplazo = Reg1 Then
                        RegPos = Microsoft.VisualBasic.Replace(RegPos, StrDup(ChangeC, "A"), Microsoft.VisualBasic.Left(CodeFich(IntT).Serie & StrDup(ChangeC, " "), ChangeC))
                        Exit For
                    End If
                Next

            End If
            If ChangeE > 0 Then
                Mid(RegPos, IntE, ChangeE) = Microsoft.VisualBasic.Left(Equipo(IdEqu).Numero & StrDup(ChangeE, " "), ChangeE)
            End If
            If ChangeR > 0 Then
                Mid(RegPos, IntR, ChangeR) = Microsoft.VisualBasic.Left(Equipo(IdEqu).Codigo & StrDup(ChangeR, " "), ChangeR)
            End If
            If ChangeL > 0 Then
                ' Unlike the newer method, the person fields are filled here without checking
                ' IdPersona first.
                Mid(RegPos, IntL, ChangeL) = Microsoft.VisualBasic.Left(Persona(IdPersona).Legajo & StrDup(ChangeL, " "), ChangeL)
            End If
            If ChangeN > 0 Then
                Mid(RegPos, IntN, ChangeN) = Microsoft.VisualBasic.Left(Persona(IdPersona).Apellido & ", " & Persona(IdPersona).Nombre & StrDup(ChangeN, " "), ChangeN)
            End If
            If ChangeD > 0 Then
                Mid(RegPos, ChangeS, ChangeD) = Microsoft.VisualBasic.Left(Persona(IdPersona).TNDocumento & StrDup(ChangeD, " "), ChangeD)
            End If
            PrintLine(IntTMP, RegPos)
        Next
        FileClose(IntTMP)
    End Sub
    Private Sub Cerrar_Click(sender As System.Object, e As System.EventArgs) Handles Cerrar.Click
        Me.Close()
    End Sub
End Class
