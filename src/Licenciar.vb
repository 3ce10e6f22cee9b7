''' <summary>
''' Muestra la licencia cargada y permite ingresar otra: Aceptar la guarda en el INI y la vuelve a
''' chequear con Chequear_Validez_Licencia.
''' </summary>
Public Class Licenciar

    Private Sub Licenciar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        inLicencia.Text = Licencia
    End Sub

    Private Sub Aceptar_Click(sender As Object, e As EventArgs) Handles Aceptar.Click
        If InStr(inLicencia.Text, "-") = 0 Then
            MsgBox("Licencia inválida")
            Exit Sub
        End If
        Licencia = Trim(inLicencia.Text)
        Salvar_ZENBETECWinINI()
        Chequear_Validez_Licencia()
        If VersionLicenciada Then Me.Close()
    End Sub

    Private Sub Cerrar_Click(sender As Object, e As EventArgs) Handles Cerrar.Click
        Me.Close()
    End Sub
End Class
