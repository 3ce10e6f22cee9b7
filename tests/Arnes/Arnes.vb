' Uso: mono Arnes.exe CARPETA RESPUESTA... : arranca el programa sobre CARPETA, abre el primer equipo
' y oprime "Cambiar número de serie", contestando los cuadros con las respuestas dadas. Al avisar que
' se reinicia deja la marca "reiniciado", así el proceso que arranca Application.Restart termina solo.
Module Arnes
    Sub Main(ByVal Args() As String)
        DirApp = Args(0) & Path.DirectorySeparatorChar
        If File.Exists(DirApp & "reiniciado") Then Exit Sub
        App_Inicio()
        Validar_Usuario("Supervisor", "")
        Dim Formas = CyvaNex.My.MyProject.Forms
        Formas.CyvaNex.Show()
        Responder(Args.Skip(1).ToArray())
        AlVer = Sub(Texto) If InStr(Texto, "se reiniciará") > 0 Then File.WriteAllText(DirApp & "reiniciado", "")
        Formas.CyvaNex.menuEquipos.PerformClick()
        Formas.Equipos.Grid1.CurrentCell = Formas.Equipos.Grid1.Item(1, 0)
        Formas.Equipos.Grid1.CurrentCell = Formas.Equipos.Grid1.Item(0, 0)
        Formas.Equipos.menuEditar.PerformClick()
        Formas.EquiposM33.btCambiarSerie.PerformClick()
    End Sub
End Module
