''' <summary>
''' Editor de horarios: lo que leen Cargar_Horarios y Salvar_Horarios (strHorario y las líneas
''' "D=" de HorDia). HorList lista los nombres en el orden de los Id, que van de 1 en adelante sin
''' huecos.
''' </summary>
Public Class Horarios
    ''' <summary>
    ''' Id of the horario in strHorario and HorDia. It equals the HorList index plus 1.
    ''' </summary>
    Dim IdHorario As Integer = 0    ' 0 = horario nuevo

    Private Sub Horarios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cargar_Lista_Horarios()
        Nuevo_Horario()
    End Sub

    Private Sub Cargar_Lista_Horarios()
        HorList.Items.Clear()
        For n As Integer = 1 To 9999
            ' The first empty name ends the list, so HorList item i is strHorario(i + 1).
            If strHorario(n).Nombre = "" Then Exit For
            HorList.Items.Add(strHorario(n).Nombre)
        Next
    End Sub

    Private Sub Nuevo_Horario()
        IdHorario = 0
        ' Clearing the selection fires HorList_SelectedIndexChanged, which returns at once for -1.
        HorList.SelectedIndex = -1
        inNombre.Text = ""
        chkActivo.Checked = True
        ' The default expiry is 31 December of the year after the current one.
        DTVence.Value = DateSerial(Year(Now) + 1, 12, 31)
        For Each UD As NumericUpDown In {UDFlexi, UDToleE, UDToleS, UDHEMod, UDHEMin, UDHEMax, UDCorAu}
            UD.Value = 0
        Next
        inDias.Text = ""
    End Sub

    Private Sub HorList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles HorList.SelectedIndexChanged
        If HorList.SelectedIndex < 0 Then Exit Sub
        IdHorario = HorList.SelectedIndex + 1
        With strHorario(IdHorario)
            inNombre.Text = .Nombre
            chkActivo.Checked = .Activo
            Try
                ' The first 12 characters of Vence are year, month, day, hour and minute; the
                ' seconds are ignored. A value that does not form a valid date falls back to
                ' today.
                DTVence.Value = New Date(Val(Mid(.Vence, 1, 4)), Val(Mid(.Vence, 5, 2)), Val(Mid(.Vence, 7, 2)), Val(Mid(.Vence, 9, 2)), Val(Mid(.Vence, 11, 2)), 0)
            Catch ex As Exception
                DTVence.Value = Today
            End Try
            UDFlexi.Value = .Flexi
            UDToleE.Value = .ToleE
            UDToleS.Value = .ToleS
            UDHEMod.Value = .HEMod
            UDHEMin.Value = .HEMin
            UDHEMax.Value = .HEMax
            UDCorAu.Value = .CorAu
        End With
        inDias.Text = ""
        For d As Integer = 1 To 367
            ' Day lines run from 1 to 367, and the first empty one ends them.
            If HorDia(IdHorario, d) = "" Then Exit For
            inDias.AppendText(HorDia(IdHorario, d) & vbCrLf)
        Next
    End Sub

    Private Sub Agregar_Click(sender As Object, e As EventArgs) Handles Agregar.Click
        Nuevo_Horario()
        inNombre.Focus()
    End Sub

    Private Sub Salvar_Click(sender As Object, e As EventArgs) Handles Salvar.Click
        Dim d As Integer
        If Trim(inNombre.Text) = "" Then
            MsgBox("Debe ingresar el nombre del horario")
            Exit Sub
        End If
        ' A new horario goes after the last one, keeping the Ids without gaps.
        If IdHorario = 0 Then IdHorario = HorList.Items.Count + 1
        With strHorario(IdHorario)
            .Id = IdHorario
            .Nombre = Trim(inNombre.Text)
            .Activo = chkActivo.Checked
            ' Vence ocupa 14 caracteres en el archivo, antes del nombre.
            .Vence = Format(DTVence.Value, "yyyyMMddHHmm") & "00"
            .Flexi = UDFlexi.Value
            .ToleE = UDToleE.Value
            .ToleS = UDToleS.Value
            .HEMod = UDHEMod.Value
            .HEMin = UDHEMin.Value
            .HEMax = UDHEMax.Value
            .CorAu = UDCorAu.Value
        End With
        d = 0
        For Each Linea As String In inDias.Lines
            ' Blank lines are dropped and the rest are trimmed, with at most 367 kept.
            If Trim(Linea) <> "" And d < 367 Then
                d += 1
                HorDia(IdHorario, d) = Trim(Linea)
            End If
        Next
        ' Clears the slots after the last line, so saving 3 lines over 5 leaves slots 4 to 367
        ' empty.
        For d = d + 1 To 367
            HorDia(IdHorario, d) = ""
        Next
        Salvar_Horarios()
        Dim Actual As Integer = IdHorario
        Cargar_Lista_Horarios()
        ' Reselecting fires HorList_SelectedIndexChanged, so the form shows what was stored.
        HorList.SelectedIndex = Actual - 1
    End Sub

    Private Sub Cerrar_Click(sender As Object, e As EventArgs) Handles Cerrar.Click
        Me.Close()
    End Sub
End Class
