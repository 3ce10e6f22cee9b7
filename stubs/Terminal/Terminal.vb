' Terminal de tarjetas de prueba: reemplaza a las terminales Regis, LT8 y M33, que estas máquinas
' no tienen. Escucha en 127.0.0.1:PUERTO los comandos UDP con marco (STX "S" serie comando ETX XOR)
' y contesta como el programa espera:
'   A      su reloj (MMddHHmm en los caracteres 3 a 10)
'   B      último borrado (MMddHHmm) y la cantidad de fichadas en los últimos 5 caracteres
'   0      la primera fichada; cada ACK siguiente, la próxima (NAK la repite); tras la última, nada
'   2      borra las fichadas (vacía el archivo) y contesta ACK
'   1...   pone su reloj en yyMMdd D HHmmss y contesta ACK
'   otros  (tarjetas 4/5/6, X3T/X+T/X-T, timbres E.../WFFF...) ACK
' Las fichadas se leen del archivo de fichadas, una por línea: "CC MMddHHmm tarjeta".
' Cada comando recibido se agrega al archivo de registro.
' Uso: mono Terminal.exe PUERTO SERIE ARCHIVO_FICHADAS ARCHIVO_REGISTRO
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module Terminal
    Const STX As Byte = 2, ETX As Byte = 3, ACK As Byte = 6, NAK As Byte = 21
    Dim Serie, ArchivoFichadas, ArchivoRegistro As String
    Dim DesfaseReloj As TimeSpan = TimeSpan.Zero
    Dim UltimoBorrado As Date = Now
    Dim Bajando As Boolean
    Dim Proxima As Integer

    Sub Main(ByVal Args() As String)
        Dim Socket As New UdpClient(New IPEndPoint(IPAddress.Loopback, CInt(Args(0))))
        Serie = Right("00000" & Args(1), 5)
        ArchivoFichadas = Args(2)
        ArchivoRegistro = Args(3)
        Do
            Dim Origen As New IPEndPoint(IPAddress.Any, 0)
            Dim Datos As Byte() = Socket.Receive(Origen)
            Dim Respuesta As Byte() = Atender(Datos)
            If Respuesta IsNot Nothing Then Socket.Send(Respuesta, Respuesta.Length, Origen)
        Loop
    End Sub

    Function Fichadas() As List(Of String)
        Dim Lista As New List(Of String)
        If File.Exists(ArchivoFichadas) Then
            For Each Linea As String In File.ReadAllLines(ArchivoFichadas)
                If Linea.Trim <> "" Then Lista.Add(Linea.Replace(" ", ""))
            Next
        End If
        Return Lista
    End Function

    Function Marco(ByVal Texto As String) As Byte()
        Dim Bytes As New List(Of Byte) From {STX}
        Bytes.AddRange(Encoding.ASCII.GetBytes(Texto))
        Bytes.Add(ETX)
        Dim X As Byte = 0
        For Each B As Byte In Bytes
            X = X Xor B
        Next
        Bytes.Add(X)
        Return Bytes.ToArray
    End Function

    Function Fichada(ByVal Indice As Integer) As Byte()
        Dim Lista As List(Of String) = Fichadas()
        If Indice >= Lista.Count Then
            Bajando = False
            Return Nothing
        End If
        Return Marco(Lista(Indice))
    End Function

    Sub Registrar(ByVal Texto As String)
        File.AppendAllText(ArchivoRegistro, Texto & Environment.NewLine)
    End Sub

    Function Atender(ByVal Datos As Byte()) As Byte()
        If Datos.Length = 1 AndAlso (Datos(0) = ACK Or Datos(0) = NAK) Then
            Registrar(IIf(Datos(0) = ACK, "<ACK>", "<NAK>"))
            If Not Bajando Then Return Nothing
            If Datos(0) = ACK Then Proxima += 1
            Return Fichada(Proxima)
        End If
        Dim X As Byte = 0
        For Each B As Byte In Datos
            X = X Xor B
        Next
        If Datos.Length < 9 OrElse Datos(0) <> STX OrElse Datos(1) <> AscW("S"c) OrElse Datos(Datos.Length - 2) <> ETX Then Return Nothing
        Dim SerieRecibida As String = Encoding.ASCII.GetString(Datos, 2, 5)
        If SerieRecibida <> Serie And SerieRecibida <> "_____" Then Return Nothing
        If X <> 0 Then Return New Byte() {NAK}
        Dim Comando As String = Encoding.ASCII.GetString(Datos, 7, Datos.Length - 9)
        Registrar(Comando)
        Dim Reloj As Date = Now.Add(DesfaseReloj)
        Select Case Left(Comando, 1)
            Case "A"
                Return Marco("00" & Format(Reloj, "MMddHHmm"))
            Case "B"
                Return Marco("00" & Format(UltimoBorrado, "MMddHHmm") & Right("00000" & Fichadas().Count, 5))
            Case "0"
                Bajando = True
                Proxima = 0
                Return Fichada(0)
            Case "2"
                File.WriteAllText(ArchivoFichadas, "")
                UltimoBorrado = Reloj
                Bajando = False
            Case "1"
                If Comando.Length = 14 Then
                    Dim Fecha As New Date(2000 + CInt(Mid(Comando, 2, 2)), CInt(Mid(Comando, 4, 2)), CInt(Mid(Comando, 6, 2)), CInt(Mid(Comando, 9, 2)), CInt(Mid(Comando, 11, 2)), CInt(Mid(Comando, 13, 2)))
                    DesfaseReloj = Fecha - Now
                End If
        End Select
        Return New Byte() {ACK}
    End Function
End Module
