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
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList()
            If F.Name <> "CyvaNex" Then F.Close()
        Next
        Dim Carpeta As String = Path.Combine(Path.GetTempPath(), "cyvanex-" & Guid.NewGuid().ToString("N")) & "\"
        Directory.CreateDirectory(Carpeta)
        DirApp = Carpeta
        App_Inicio()
        Validar_Usuario("Supervisor", "")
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
