' Programa auxiliar de prueba: reemplaza al programa del fabricante que maneja los equipos ZK y al
' equipo mismo (estas máquinas no tienen ninguno de los dos). El programa lo arranca con
'   ZKMNETCom.exe COMANDO:cmd;serie;ip;p1;p2;p3;usuario;clave;
' y lee la respuesta de RespZK.txt, junto a este programa: "OK" en la primera línea, o "BAD" si
' no pudo. El estado de cada equipo queda en ZK_<serie>.txt, también junto a este programa, con
' tres secciones: [Reloj] (la última puesta en hora), [Fichadas] (una por línea,
' "CC MMddHHmm usuario", que se cargan a mano) y [Tarjetas] (las personas habilitadas).
'   COUNTF          cantidad de fichadas en la tercera línea de la respuesta
'   GETFIN, GETFIC  escribe las fichadas en p1 ("CCMMddHHmm" y el usuario); GETFIC además las borra
'   PUTFYH          pone el reloj en hora
'   CLRHAB          borra las tarjetas
'   PUTHAB          agrega las personas del archivo p1 (id en 10, nombre en 8, tarjeta en 10, 1/0)
Module ZKMNETCom
    Dim Carpeta As String = Path.GetDirectoryName(GetType(ZKMNETCom).Assembly.Location)

    Sub Main(ByVal Args() As String)
        Dim Campos() As String = Split(Join(Args, " ") & ";;;;;;;;", ";")
        Dim Respuesta As String = "BAD"
        If Campos(0).StartsWith("COMANDO:") And Campos(1) <> "" Then
            Dim Estado As String = Path.Combine(Carpeta, "ZK_" & Campos(1) & ".txt")
            Dim Secciones As Dictionary(Of String, List(Of String)) = Leer(Estado)
            Dim Fichadas As List(Of String) = Secciones("Fichadas")
            Select Case Mid(Campos(0), 9)
                Case "COUNTF"
                    Respuesta = "OK" & vbCrLf & Campos(1) & vbCrLf & Fichadas.Count
                Case "GETFIN", "GETFIC"
                    File.WriteAllLines(Path.Combine(Carpeta, Campos(3)), Fichadas.Select(Function(F) F.Replace(" ", "")))
                    If Mid(Campos(0), 9) = "GETFIC" Then Fichadas.Clear()
                    Respuesta = "OK"
                Case "PUTFYH"
                    Secciones("Reloj") = New List(Of String) From {Format(Now, "yyyyMMddHHmmss")}
                    Respuesta = "OK"
                Case "CLRHAB"
                    Secciones("Tarjetas").Clear()
                    Respuesta = "OK"
                Case "PUTHAB"
                    Dim Archivo As String = Path.Combine(Carpeta, Campos(3))
                    If File.Exists(Archivo) Then
                        For Each Linea As String In File.ReadAllLines(Archivo)
                            If Linea.Length < 29 Then Continue For
                            Secciones("Tarjetas").RemoveAll(Function(T) Left(T, 10) = Left(Linea, 10))
                            If Right(Linea, 1) = "1" Then Secciones("Tarjetas").Add(Left(Linea, 28))
                        Next
                        Respuesta = "OK"
                    End If
            End Select
            If Respuesta <> "BAD" Then Guardar(Estado, Secciones)
        End If
        ' La respuesta se escribe entera de una vez, así el programa no la lee a medias.
        File.WriteAllText(Path.Combine(Carpeta, "RespZK.tmp"), Respuesta & vbCrLf)
        File.Delete(Path.Combine(Carpeta, "RespZK.txt"))
        File.Move(Path.Combine(Carpeta, "RespZK.tmp"), Path.Combine(Carpeta, "RespZK.txt"))
    End Sub

    Function Leer(ByVal Estado As String) As Dictionary(Of String, List(Of String))
        Dim Secciones As New Dictionary(Of String, List(Of String)) From {{"Reloj", New List(Of String)}, {"Fichadas", New List(Of String)}, {"Tarjetas", New List(Of String)}}
        Dim Actual As String = ""
        If File.Exists(Estado) Then
            For Each Linea As String In File.ReadAllLines(Estado)
                If Linea.StartsWith("[") Then
                    Actual = Linea.Trim("["c, "]"c)
                ElseIf Linea.Trim <> "" And Secciones.ContainsKey(Actual) Then
                    Secciones(Actual).Add(Linea)
                End If
            Next
        End If
        Return Secciones
    End Function

    Sub Guardar(ByVal Estado As String, ByVal Secciones As Dictionary(Of String, List(Of String)))
        Dim Lineas As New List(Of String)
        For Each S In Secciones
            Lineas.Add("[" & S.Key & "]")
            Lineas.AddRange(S.Value)
        Next
        File.WriteAllLines(Estado, Lineas)
    End Sub
End Module
