' Groups the punch records listed in FList into working days and writes each day into the matching
' row of Listados.Grid1, and lets FList be dragged or shifted on the form.
' Poner_Fichadas_En_Listado walks FList and collects up to four punches per group. It hands each
' group to Insertar_Dia, which finds the grid row by date. Insertar_Dia puts the times in columns
' 13–16 and the raw strings in 19–22, then sums two in/out spans into column 17. Momento turns the
' yyyyMMddHHmm[ss] prefix of a punch into a Date for both steps.
Option Strict Off
Option Explicit On


Partial Public Class InformesPres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set between MouseDown and MouseUp on FList; PosicionX/PosicionY keep the pointer's offset
    ''' inside FList at the moment of the press.
    ''' </summary>
    Dim dragging As Boolean
    Dim PosicionX As Integer
    Dim PosicionY As Integer

    Private Sub Poner_Fichadas_En_Listado()
        ' FxDia holds the previous punch, seeded with midnight of Desde. While no group is open, a
        ' punch within MinimoDescanso minutes of the previous one (or earlier than it) is skipped.
        Dim FxDia As String = Format(Desde, "yyyyMMdd")
        Dim ColE As Integer = -1
        Dim FxD(4) As String
        Dim indice As Integer = 1
        FxD(1) = "" : FxD(2) = "" : FxD(3) = "" : FxD(4) = ""
        For i = 0 To FList.Items.Count - 1
            ' A gap longer than MinimoDescanso minutes starts a new day. With MinimoDescanso 240,
            ' 06:00 after 23:00 (420 minutes) splits, but 13:00 after 09:00 (240) does not.
            If DateDiff(DateInterval.Minute, Momento(FxDia), Momento(Strings.Left(FList.Items(i), InStr(FList.Items(i), ";") - 1))) > MinimoDescanso Then
                If FxD(1) <> "" Then
                    ' A group is written only when its first punch lies between DTDesde and two
                    ' days after DTHasta.
                    If Momento(FxD(1)) >= DTDesde.Value And Momento(FxD(1)) <= DateAdd(DateInterval.Day, 2, DTHasta.Value) Then
                        Insertar_Dia(FxD)
                        FxD(1) = "" : FxD(2) = "" : FxD(3) = "" : FxD(4) = ""
                    End If
                End If
                indice = 1
                FxD(indice) = FList.Items(i)
                FxD(2) = "" : FxD(3) = "" : FxD(4) = ""
                FxDia = FList.Items(i)
                indice += 1
            Else
                ' A day holds at most four punches; later ones in the same group are dropped but
                ' still advance FxDia.
                If FxD(1) <> "" And indice < 5 Then
                    FxD(indice) = FList.Items(i)
                    indice += 1
                End If
                FxDia = FList.Items(i)
            End If
        Next
        ' The last group is flushed only with at least two punches, while flushes inside the loop
        ' also write single-punch groups.
        If FxD(1) <> "" And FxD(2) <> "" Then
            If Momento(FxD(1)) >= DTDesde.Value And Momento(FxD(1)) <= DateAdd(DateInterval.Day, 2, DTHasta.Value) Then
                Insertar_Dia(FxD)
            End If
        End If
    End Sub

    Private Sub Insertar_Dia(ByVal FxD)
        Dim lasfot As Integer = 0
        Dim dato As Integer = 0
        Dim ubi As Integer
        Dim segs(4) As Integer
        ubi = 0
        Dim hastas As Integer = 0
        ' Searches upward for the row whose column 12 holds the first punch's date; with no match
        ' the loop leaves ubi at -1 and nothing is written.
        For ubi = Listados.Grid1.Rows.Count - 1 To 0 Step -1
            If Listados.Grid1.Item(12, ubi).Value = Format(Momento(FxD(1)), "yyyy-MM-dd") Then Exit For
        Next
        If ubi >= 0 Then
            ' -1 marks a slot not filled, so a span is summed only when both its ends were placed.
            segs(1) = -1 : segs(2) = -1 : segs(3) = -1 : segs(4) = -1
            hastas = 0
            ' With ChkFichCal, code 20 takes the first free entry column (13, else 15) and code 21
            ' the first free exit (14, else 16), each only while empty. Otherwise slot i goes
            ' straight to column i+12.
            If ChkFichCal Then
                For i = 1 To 4
                    ' An empty slot places nothing; strRegi still holds the previous punch.
                    If FxD(i) = "" Then Continue For
                    dato = 0
                    str_Fich(FxD(i))
                    lasfot = Val("&H" & strRegi.F_Calif)
                    If strRegi.F_CodeR = "20" Then
                        If Listados.Grid1.Item(13, ubi).Value = "" And Listados.Grid1.Item(14, ubi).Value = "" Then
                            Listados.Grid1.Item(13, ubi).Value = Strings.Left(strRegi.F_Hora, 5)
                            Listados.Grid1.Item(19, ubi).Value = FxD(i)
                            ' Choose maps qualifier 0–3 to the row's normal colour, red, green or
                            ' blue.
                            Listados.Grid1.Item(13, ubi).Style.ForeColor = Choose(lasfot + 1, Listados.Grid1.Item(0, ubi).Style.ForeColor, Color.Red, Color.Green, Color.Blue)
                            Listados.Grid1.Item(ColAcce, ubi).Value &= strRegi.F_Acceso & "-"
                            dato = 13
                            ' Minutes since midnight from the HHmm at characters 9–12: "…1730"
                            ' gives 17*60+30 = 1050.
                            segs(1) = Val(Mid(FxD(i), 9, 2)) * 60 + Val(Mid(FxD(i), 11, 2))
                        ElseIf Listados.Grid1.Item(15, ubi).Value = "" And Listados.Grid1.Item(16, ubi).Value = "" Then
                            Listados.Grid1.Item(15, ubi).Value = Strings.Left(strRegi.F_Hora, 5)
                            Listados.Grid1.Item(21, ubi).Value = FxD(i)
                            Listados.Grid1.Item(15, ubi).Style.ForeColor = Choose(lasfot + 1, Listados.Grid1.Item(0, ubi).Style.ForeColor, Color.Red, Color.Green, Color.Blue)
                            Listados.Grid1.Item(ColAcce, ubi).Value &= strRegi.F_Acceso & "-"
                            dato = 15
                            segs(3) = Val(Mid(FxD(i), 9, 2)) * 60 + Val(Mid(FxD(i), 11, 2))
                        End If
                    ElseIf strRegi.F_CodeR = "21" Then
                        If Listados.Grid1.Item(14, ubi).Value = "" And Listados.Grid1.Item(15, ubi).Value = "" And Listados.Grid1.Item(16, ubi).Value = "" Then
                            Listados.Grid1.Item(14, ubi).Value = Strings.Left(strRegi.F_Hora, 5)
                            Listados.Grid1.Item(20, ubi).Value = FxD(i)
                            Listados.Grid1.Item(14, ubi).Style.ForeColor = Choose(lasfot + 1, Listados.Grid1.Item(0, ubi).Style.ForeColor, Color.Red, Color.Green, Color.Blue)
                            Listados.Grid1.Item(ColAcce, ubi).Value &= strRegi.F_Acceso & "-"
                            dato = 14
                            segs(2) = Val(Mid(FxD(i), 9, 2)) * 60 + Val(Mid(FxD(i), 11, 2))
                        ElseIf Listados.Grid1.Item(16, ubi).Value = "" Then
                            Listados.Grid1.Item(16, ubi).Value = Strings.Left(strRegi.F_Hora, 5)
                            Listados.Grid1.Item(22, ubi).Value = FxD(i)
                            Listados.Grid1.Item(16, ubi).Style.ForeColor = Choose(lasfot + 1, Listados.Grid1.Item(0, ubi).Style.ForeColor, Color.Red, Color.Green, Color.Blue)
                            Listados.Grid1.Item(ColAcce, ubi).Value &= strRegi.F_Acceso & "-"
                            dato = 16
                            segs(4) = Val(Mid(FxD(i), 9, 2)) * 60 + Val(Mid(FxD(i), 11, 2))
                        End If
                    End If
                    ' Reapplies the colour from the decimal value of F_Calif; for the digits 0–3
                    ' this equals the hex-parsed lasfot.
                    If dato > 0 Then Listados.Grid1.Item(dato, ubi).Style.ForeColor = Choose(Val(strRegi.F_Calif) + 1, Listados.Grid1.Item(0, ubi).Style.ForeColor, Color.Red, Color.Green, Color.Blue)
                Next
            Else
                For i = 1 To 4
                    If FxD(i) <> "" Then
                        str_Fich(FxD(i))
                        lasfot = Val("&H" & strRegi.F_Calif)
                        Listados.Grid1.Item(i + 12, ubi).Value = Strings.Left(strRegi.F_Hora, 5)
                        Listados.Grid1.Item(i + 18, ubi).Value = FxD(i)
                        Listados.Grid1.Item(ColAcce, ubi).Value &= strRegi.F_Acceso & "-"
                        segs(i) = Val(Mid(FxD(i), 9, 2)) * 60 + Val(Mid(FxD(i), 11, 2))
                        Listados.Grid1.Item(i + 12, ubi).Style.ForeColor = Choose(Val(strRegi.F_Calif) + 1, Listados.Grid1.Item(0, ubi).Style.ForeColor, Color.Red, Color.Green, Color.Blue)
                    End If
                Next
            End If
            ' An exit earlier than its entry counts as next day: entry 22:00 (1320), exit 06:00
            ' (360) gives 360+1440-1320 = 480. An exit at exactly 00:00 (0) is not summed.
            If segs(2) > 0 And segs(1) >= 0 And segs(2) >= 0 Then
                If segs(2) < segs(1) Then segs(2) += 1440
                hastas += segs(2) - segs(1)
            End If
            If segs(4) > 0 And segs(3) >= 0 And segs(4) >= 0 Then
                If segs(4) < segs(3) Then segs(4) += 1440
                hastas += segs(4) - segs(3)
            End If
            ' Writes the total as hh:mm, so 500 minutes becomes "08:20".
            Listados.Grid1.Item(17, ubi).Value = Strings.Right("0" & Int(hastas / 60), 2) & ":" & Strings.Right("0" & hastas Mod 60, 2)
        End If
    End Sub

    ''' <summary>
    ''' Reads year, month, day, hour and minute from fixed positions, and Val turns non-digits into
    ''' 0. Seconds are added only for text of exactly 14 characters, so a whole list item loses
    ''' them.
    ''' </summary>
    Private Function Momento(ByVal FyH)
        Dim hmz As Date
        hmz = DateSerial(Val(Mid(FyH, 1, 4)), Val(Mid(FyH, 5, 2)), Val(Mid(FyH, 7, 2)))
        hmz = DateAdd(DateInterval.Hour, Val(Mid(FyH, 9, 2)), hmz)
        hmz = DateAdd(DateInterval.Minute, Val(Mid(FyH, 11, 2)), hmz)
        If FyH.length = 14 Then hmz = DateAdd(DateInterval.Second, Val(Mid(FyH, 13, 2)), hmz)
        Return hmz
    End Function

    Private Sub FList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FList.MouseDown
        dragging = True
        PosicionX = e.X
        PosicionY = e.Y
    End Sub

    Private Sub FList_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FList.MouseMove
        If dragging Then
            ' e.X and e.Y are relative to FList, so shifting it by the distance from the press
            ' point keeps the pointer on the same spot.
            FList.Location = New Point(FList.Location.X + e.X - PosicionX, FList.Location.Y + e.Y - PosicionY)
            Me.Refresh()
        End If
    End Sub

    Private Sub FList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FList.MouseUp
        dragging = False
    End Sub

    Private Sub btFeriados_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btFeriados.MouseDown
        ' A right-click at user level 9998 or above toggles FList.Left between 380 and 1000; any
        ' other Left becomes 380.
        If UserLevel >= 9998 And e.Button = MouseButtons.Right Then FList.Left = IIf(FList.Left = 380, 1000, 380)
    End Sub

End Class
