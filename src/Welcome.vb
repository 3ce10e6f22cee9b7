''' <summary>
''' Shows a fixed Spanish welcome text, positions itself relative to the CyvaNex form when loaded,
''' and closes through the Cerrar button. The check box feeds the shared Mostrar_Bienvenida flag in
''' inverted form and then calls Salvar_ZENBETECWinINI, so each toggle is handled at once rather
''' than on close.
''' </summary>
Public Class Welcome
    Dim ClaveTec As String = ""
    Private Sub Welcome_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Label2.Text = "Para los nuevos usuarios de ZENBETECWin, adjuntamos un manual con los usos más comunes del programa, donde se enseña como cargar a las personas, equipos y divisiones." & vbNewLine & _
        "También se muestra como capturar las fichadas de los equipos y generar listados de todo tipo, ordenados por el campo que se necesite." & vbNewLine & vbNewLine & _
        "Para aquellos usuarios de la versión anterior (ZENBETECWin 7), aclaramos que si bien no es compatible con los archivos que se generaron en aquella, nuestro departamento técnico les puede facilitar la conversión." & vbNewLine & vbNewLine & _
        "Esta nueva versión, si bien sigue sin ser un liquidador de horas, puede manejarse simplemente con tarjetas o con personas, cargando los nombre de las mismas, legajos, tarjeta a utilizar o número de identificación en el caso de equipos de huella digital." & vbNewLine & _
        "Adicionalmente podrán agregarse datos a las personas para generar listados con filtros, entre otros Categoría, Sección, Sector, Centro de costo, Planta, Cargo, Empresa. Dichos nombres de divisiones pueden renombrarse a gusto del usuario." & vbNewLine & vbNewLine & _
        "Esperamos disfruten la nueva versión y ante cualquier consulta, nuestro departamento técnico estará a su disposición para evacuar las dudas que les surjan. Consulte siempre en nuestra página web sobre actualizaciones." & vbNewLine & vbNewLine & _
        "Gracias por mantenernos como su proveedor en este tipo de sistemas."
        ' Positions are computed from CyvaNex's size only. For example, a 1024-wide main window
        ' and this 720-wide form give (1024 - 720) / 2 = 152.
        Me.Left = (CyvaNex.Width - Me.Width) / 2
        ' Same centring vertically, then raised 45 pixels; a 768-high main window and a 500-high
        ' form give (768 - 500) / 2 - 45 = 89.
        Me.Top = ((CyvaNex.Height - Me.Height) / 2) - 45
    End Sub

    Private Sub Cerrar_Click(sender As System.Object, e As System.EventArgs) Handles Cerrar.Click
        Me.Close()
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Checked means the flag becomes False, and unchecked restores it to True.
        Mostrar_Bienvenida = Not CheckBox1.Checked
        ' Called only after the flag is updated, so it sees the new value on every toggle.
        Salvar_ZENBETECWinINI()
    End Sub
End Class
