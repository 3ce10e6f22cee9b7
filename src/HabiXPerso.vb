''' <summary>
''' Habilitación de una persona en los accesos de todos los equipos: guarda las marcas en las
''' mismas tablas que HabiXAcceso (HabiList) y las manda a cada equipo con
''' Enviar_Habilitacion_De_Persona. Los envíos que fallan anotan el equipo en DondeNoPudo.
''' </summary>
Public Class HabiXPerso
    ''' <summary>
    ''' Cleared before each round of sends. If it is not empty afterwards, the label turns red and a
    ''' message lists it.
    ''' </summary>
    Public DondeNoPudo As String = ""
    ''' <summary>
    ''' Index into Persona and also a character position in each HabiList line (IdPer + 7). A value
    ''' of 0 means nobody is selected, and Enviar refuses.
    ''' </summary>
    Dim IdPer As Integer = 0

    Private Sub HabiXPerso_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PerList.Items.Clear()
        For p As Integer = 1 To MaxPersonas
            If (Persona(p).Status And 1) = 1 And Persona(p).Id <> 0 Then
                ' The index sits after 100 spaces so the last 5 characters hold only the index:
                ' person 42 ends in "   42", which Val reads back on selection.
                PerList.Items.Add(Persona(p).Apellido & IIf(Persona(p).Nombre = "", "", ", " & Persona(p).Nombre) & Space(100) & p)
            End If
        Next
        ' Los accesos que se habilitan: los lectores válidos de cada equipo, como en HabiXAcceso.
        GridA.Rows.Clear()
        For k As Integer = 1 To 16384
            If CodeFich(k).Serie = "" Then Continue For
            For i As Integer = 1 To MaxEquipos
                If Equipo(i).Numero = CodeFich(k).Serie Then
                    ' Only valid codes of enabled readers count: 20-27 on an M33 and 20-23 on
                    ' other models. The search stops at the first device with that serie.
                    If CodeFich(k).CFValido And InStr(IIf(UCase(Equipo(i).TipoEqu) = "M33", ",20,21,22,23,24,25,26,27,", ",20,21,22,23,"), "," & CodeFich(k).Codigo & ",") > 0 Then
                        GridA.Rows.Add(False, Equipo(i).Descripcion, CodeFich(k).Acceso, CStr(i), CodeFich(k).Lector)
                    End If
                    Exit For
                End If
            Next
        Next
    End Sub

    Private Function Tabla_De(ByVal Fila As Integer) As String
        ' The 7-character key of a HabiList line is the 5-character serie plus the reader
        ' right-aligned in 2 characters, so serie 00123 with reader 3 gives "00123 3".
        Return Equipo(Val(GridA.Item("GAIdEqu", Fila).Value)).Numero & Strings.Right("  " & GridA.Item("GALector", Fila).Value, 2)
    End Function

    Private Sub PerList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PerList.SelectedIndexChanged
        If PerList.SelectedIndex < 0 Then Exit Sub
        IdPer = Val(Strings.Right(PerList.SelectedItem, 5))
        For r As Integer = 0 To GridA.Rows.Count - 1
            GridA.Item("GAHabi", r).Value = False
            For Each Item As String In HabiList.Items
                ' Character 8 belongs to person 1, so person IdPer is at IdPer + 7. Rows whose
                ' access has no line stay unchecked.
                If Strings.Left(Item, 7) = Tabla_De(r) Then GridA.Item("GAHabi", r).Value = (Mid(Item, IdPer + 7, 1) = "1")
            Next
        Next
    End Sub

    Private Sub GridA_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles GridA.CurrentCellDirtyStateChanged
        If GridA.IsCurrentCellDirty Then GridA.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub Enviar_Click(sender As Object, e As EventArgs) Handles Enviar.Click
        Dim Linea As String
        Dim h As Integer
        If IdPer = 0 Then
            MsgBox("Debe seleccionar una persona")
            Exit Sub
        End If
        ' Guardar la marca de la persona en la tabla de cada acceso
        For r As Integer = 0 To GridA.Rows.Count - 1
            For h = 0 To HabiList.Items.Count - 1
                If Strings.Left(HabiList.Items(h), 7) = Tabla_De(r) Then Exit For
            Next
            ' If no line matched, the For leaves h equal to Count (also when the list is empty),
            ' so a new line of 1024 zeros is added at index h.
            If h = HabiList.Items.Count Then HabiList.Items.Add(Tabla_De(r) & StrDup(1024, "0"))
            Linea = HabiList.Items(h)
            Mid(Linea, IdPer + 7, 1) = IIf(GridA.Item("GAHabi", r).Value, "1", "0")
            HabiList.Items(h) = Linea
        Next
        ' Saved before any send, so the marks are kept even where a send fails.
        Salvar_Habilitaciones()
        ' Enviar a cada acceso
        DondeNoPudo = ""
        ' Hands this form's status label to ModuleSendHabi.
        ModuleSendHabi.lbOcupado = lbOcupado
        For r As Integer = 0 To GridA.Rows.Count - 1
            lbOcupado.BackColor = Color.Yellow
            lbOcupado.Text = GridA.Item("GAEquipo", r).Value & " - " & GridA.Item("GAAcceso", r).Value
            ' Lets the label repaint before the next send.
            Application.DoEvents()
            ' IdEqu is not declared in this form and Habilitar_Una_Tarjeta receives no device, so
            ' IdEqu is set for each row before the calls.
            IdEqu = Val(GridA.Item("GAIdEqu", r).Value)
            If Habilitar_Una_Tarjeta(Val(GridA.Item("GALector", r).Value), Persona(IdPer).Tarjeta1, GridA.Item("GAHabi", r).Value) Then
                ' Every row is sent, checked or not, but only when Habilitar_Una_Tarjeta returns
                ' True.
                Enviar_Habilitacion_De_Persona(IdEqu, Val(GridA.Item("GALector", r).Value), IdPer)
            End If
        Next
        lbOcupado.Text = ""
        If DondeNoPudo <> "" Then
            lbOcupado.BackColor = Color.Red
            MsgBox("No se pudo enviar la habilitación a:" & DondeNoPudo)
        Else
            lbOcupado.BackColor = Color.Lime
        End If
    End Sub

    Private Sub Cerrar_Click(sender As Object, e As EventArgs) Handles Cerrar.Click
        Me.Close()
    End Sub
End Class
