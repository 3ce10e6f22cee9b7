' Ayuda de las pruebas: todo corre en un único hilo STA (los formularios por defecto de My.Forms
' son por hilo) y cada prueba arranca el programa sobre una carpeta de datos vacía.
Imports System.Threading
Imports System.Collections.Concurrent

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Ayuda
    Private ReadOnly Cola As New BlockingCollection(Of Action)
    Private Hilo As Thread

    Public ReadOnly Property Formas As CyvaNex.My.MyProject.MyForms
        Get
            Return CyvaNex.My.MyProject.Forms
        End Get
    End Property

    Public Sub EnHilo(ByVal Trabajo As Action)
        If Hilo Is Nothing Then
            Hilo = New Thread(Sub()
                                  For Each T As Action In Cola.GetConsumingEnumerable()
                                      T()
                                  Next
                              End Sub)
            Hilo.SetApartmentState(ApartmentState.STA)
            Hilo.IsBackground = True
            Hilo.Start()
        End If
        Dim Falla As Exception = Nothing
        Dim Listo As New ManualResetEventSlim(False)
        Cola.Add(Sub()
                     Try
                         Trabajo()
                     Catch ex As Exception
                         Falla = ex
                     Finally
                         Listo.Set()
                     End Try
                 End Sub)
        Listo.Wait()
        If Falla IsNot Nothing Then Throw New Exception(Falla.Message, Falla)
    End Sub

    ' Cierra lo abierto por la prueba anterior y arranca sobre una carpeta vacía, como la primera vez.
    Public Function Arrancar() As String
        For Each F As Form In Application.OpenForms.Cast(Of Form).Concat(Formas.CyvaNex.MdiChildren).Distinct.ToList()
            If F.Name <> "CyvaNex" Then F.Close() : F.Dispose()
        Next
        Dim Carpeta As String = Path.Combine(Path.GetTempPath(), "cyvanex-" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(Carpeta)
        DirApp = Carpeta
        App_Inicio()
        Validar_Usuario("Supervisor", "")
        Formas.CyvaNex.Show()
        Respuestas.Clear()
        Vistos.Clear()
        AlVer = Nothing
        Responder()
        Return Carpeta
    End Function

    Public Sub Esperar(ByVal Segundos As Double)
        Dim Hasta As Date = Now.AddSeconds(Segundos)
        Do While Now < Hasta
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
    End Sub
End Module

' Una terminal de prueba (stubs/Terminal) escuchando en un puerto libre de 127.0.0.1.
Class TerminalDePrueba
    Implements IDisposable
    Public ReadOnly Puerto As Integer
    Public ReadOnly Fichadas As String = Path.GetTempFileName()
    Public ReadOnly Registro As String = Path.GetTempFileName()
    Private ReadOnly Proceso As Process

    Public Sub New(ByVal Serie As String, ParamArray Lineas() As String)
        Dim Libre As New Net.Sockets.UdpClient(0)
        Puerto = CType(Libre.Client.LocalEndPoint, Net.IPEndPoint).Port
        Libre.Close()
        File.WriteAllLines(Fichadas, Lineas)
        Dim Exe As String = Path.Combine(Path.GetDirectoryName(GetType(TerminalDePrueba).Assembly.Location), "Terminal.exe")
        Proceso = Process.Start(New ProcessStartInfo("mono", $"""{Exe}"" {Puerto} {Serie} ""{Fichadas}"" ""{Registro}""") With {.UseShellExecute = False})
        Threading.Thread.Sleep(700)
    End Sub

    Public Function Comandos() As String()
        Return File.ReadAllLines(Registro)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Proceso.HasExited Then Proceso.Kill()
    End Sub
End Class

Module Datos
    ' Un equipo en 127.0.0.1 con un código 20 "Entrada" y uno 21 "Salida", y una persona con tarjeta 1234.
    Sub Cargar_Equipo_Y_Persona(ByVal Serie As String, ByVal Puerto As Integer, Optional ByVal Tipo As String = "Regis")
        File.WriteAllLines(FileEquipos, {"Id;Numero;Codigo;Descripcion;Ubicacion;Modelo;Hardware;TipoCom;IsDHCP;IPAddr;IPPort;IPGateway;IPMask;IPMACAddr;TipoPlaca;Seteos;TipoEqu;LastComu;UsoEqu;Usuario;Password;HusoHorario;",
                                         $"1;{Serie};P1;Puerta;Planta;{Tipo};;UDP;0;127.0.0.1;{Puerto};;;;0;0;{Tipo};;;;;0;"})
        File.WriteAllLines(FileCodeFich, {$"{Serie};0;20;20;Entrada;1;E;", $"{Serie};0;21;21;Salida;1;S;"})
        File.WriteAllLines(FilePersonas, {"1;1;L1;1234;0;20111222;0;0;0;0;0;0;0;19800101;1;Perez;Juan;0;20200101;19000101;"})
        Cargar_Equipos()
        Cargar_Codigos_De_Fichadas()
        Cargar_Personas()
    End Sub
End Module

Module Grillas
    ' Pone la celda actual en (Columna, Fila). Mono avisa CellEnter solo cuando cambia la columna, así
    ' que pasa antes por otra columna de la misma fila.
    Sub Seleccionar(ByVal Grilla As DataGridView, ByVal Fila As Integer, Optional ByVal Columna As Integer = 0)
        Grilla.CurrentCell = Grilla.Item(IIf(Columna = 0, 1, 0), Fila)
        Grilla.CurrentCell = Grilla.Item(Columna, Fila)
    End Sub

    ' Un clic del usuario en la celda.
    Sub Clic(ByVal Grilla As DataGridView, ByVal Fila As Integer, Optional ByVal Columna As Integer = 0)
        Seleccionar(Grilla, Fila, Columna)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grilla, {New DataGridViewCellEventArgs(Columna, Fila)})
    End Sub

    ' Escribe en la celda como el usuario: la celda queda actual y su edición toma el valor.
    Sub Escribir(ByVal Grilla As DataGridView, ByVal Columna As String, ByVal Fila As Integer, ByVal Valor As Object)
        Seleccionar(Grilla, Fila, Grilla.Columns(Columna).Index)
        Grilla.Item(Columna, Fila).Value = Valor
        Grilla.CancelEdit()
    End Sub
End Module

Module Formularios
    ' Un doble clic del usuario sobre el formulario o control.
    Sub DobleClic(ByVal Control As Control)
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Control, {EventArgs.Empty})
    End Sub

    ' El usuario oprime una tecla sobre el control.
    Sub Tecla(ByVal Control As Control, ByVal Cual As Keys)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Control, {New KeyEventArgs(Cual)})
    End Sub
End Module
