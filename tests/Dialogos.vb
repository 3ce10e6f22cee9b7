' Contesta por el usuario los cuadros modales (MsgBox, MessageBox, InputBox) que abre el programa:
' toma la próxima respuesta de la cola (texto para un InputBox, nombre del botón para un mensaje) y,
' si no hay, oprime el primer botón. Anota el texto de cada cuadro en Vistos.
Imports System.Linq
Imports System.Windows.Forms

Module Dialogos
    Public ReadOnly Respuestas As New Queue(Of String)
    Public ReadOnly Vistos As New List(Of String)
    Public AlVer As Action(Of String)
    Private WithEvents Reloj As Timer

    Public Sub Responder(ParamArray Lista() As String)
        For Each R As String In Lista
            Respuestas.Enqueue(R)
        Next
        If Reloj Is Nothing Then
            Reloj = New Timer With {.Interval = 50}
            Reloj.Start()
        End If
    End Sub

    Private Sub Reloj_Tick(sender As Object, e As EventArgs) Handles Reloj.Tick
        Try
            For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
                If Not F.Modal Or Not F.Visible Then Continue For
                Dim Campo = F.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Dim Texto As String = If(Campo IsNot Nothing, CStr(Campo.GetValue(F)), String.Join(" ", F.Controls.OfType(Of Label).Select(Function(L) L.Text)))
                Vistos.Add(Texto)
                If AlVer IsNot Nothing Then AlVer(Texto)
                Dim Respuesta As String = If(Respuestas.Count > 0, Respuestas.Dequeue(), Nothing)
                Dim Botones = F.Controls.OfType(Of Button).ToList()
                Dim Caja = F.Controls.OfType(Of TextBox).FirstOrDefault()
                Dim Combos = F.Controls.OfType(Of ComboBox).ToList()
                If Botones.Any(Function(B) B.Text = "Save" Or B.Text = "Open") And Combos.Count >= 2 Then
                    ' Cuadro de archivo: "ruta|número de tipo" (el número es el FilterIndex)
                    Dim Partes() As String = Respuesta.Split("|"c)
                    If Partes.Length > 1 Then Combos(0).SelectedIndex = CInt(Partes(1)) - 1
                    Combos(1).Text = Partes(0)
                    Botones.First(Function(B) B.Text = "Save" Or B.Text = "Open").PerformClick()
                ElseIf Caja IsNot Nothing Then
                    If Respuesta IsNot Nothing Then Caja.Text = Respuesta
                    Botones.First(Function(B) B.Text = IIf(Respuesta Is Nothing, "Cancel", "OK")).PerformClick()
                Else
                    Dim Boton = Botones.FirstOrDefault(Function(B) B.Text = Respuesta)
                    If Boton Is Nothing Then Boton = Botones.First()
                    Boton.PerformClick()
                End If
            Next
        Catch ex As Exception
            Vistos.Add("Error del contestador: " & ex.Message)
        End Try
    End Sub
End Module
