' Stand-in for AForge.NET's camera classes (AForge.Video, AForge.Video.DirectShow): only the members
' Personas calls. There is one plain camera; while started, it raises NewFrame with a generated
' picture (the frame number and the time drawn on a grey field) on the form's thread.
Namespace AForge.Video
    Public Class NewFrameEventArgs
        Inherits EventArgs
        Public ReadOnly Property Frame As Bitmap
        Public Sub New(ByVal Frame As Bitmap)
            Me.Frame = Frame
        End Sub
    End Class

    Public Delegate Sub NewFrameEventHandler(ByVal sender As Object, ByVal eventArgs As NewFrameEventArgs)
End Namespace

Namespace AForge.Video.DirectShow
    Public Class FilterCategory
        Public Shared ReadOnly VideoInputDevice As New Guid("860BB310-5D01-11D0-BD3B-00A0C911CE86")
    End Class

    Public Class FilterInfo
        Public ReadOnly Property Name As String
        Public ReadOnly Property MonikerString As String
        Public Sub New(ByVal Name As String, ByVal MonikerString As String)
            Me.Name = Name
            Me.MonikerString = MonikerString
        End Sub
    End Class

    Public Class FilterInfoCollection
        Inherits System.Collections.ObjectModel.ReadOnlyCollection(Of FilterInfo)
        Public Sub New(ByVal Category As Guid)
            ' Always lists this one device whatever Category is, unlike AForge.NET, which
            ' enumerates the DirectShow devices of that category.
            MyBase.New(New List(Of FilterInfo) From {New FilterInfo("Cámara de prueba", "@stub:camara0")})
        End Sub
    End Class

    Public Class VideoCaptureDevice
        Public Event NewFrame As AForge.Video.NewFrameEventHandler
        Public Property DesiredFrameSize As Size = New Size(320, 240)
        Private WithEvents Reloj As New Timer With {.Interval = 100}
        Private Cuadro As Integer

        ''' <summary>
        ''' The moniker is ignored, and every instance gives the same generated frames.
        ''' </summary>
        Public Sub New(ByVal Moniker As String)
        End Sub

        Public ReadOnly Property IsRunning As Boolean
            Get
                Return Reloj.Enabled
            End Get
        End Property

        Public Sub Start()
            Reloj.Start()
        End Sub

        Public Sub [Stop]()
            Reloj.Stop()
        End Sub

        Public Sub SignalToStop()
            Reloj.Stop()
        End Sub

        Private Sub Reloj_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Reloj.Tick
            Cuadro += 1
            Using Imagen As New Bitmap(DesiredFrameSize.Width, DesiredFrameSize.Height)
                Using g As Graphics = Graphics.FromImage(Imagen)
                    g.Clear(Color.LightGray)
                    g.DrawString(Cuadro & "  " & Format(Now, "HH:mm:ss"), SystemFonts.DefaultFont, Brushes.Black, 10, 10)
                End Using
                RaiseEvent NewFrame(Me, New AForge.Video.NewFrameEventArgs(Imagen))
            End Using
        End Sub
    End Class
End Namespace
