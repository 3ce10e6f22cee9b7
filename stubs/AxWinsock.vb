' Stand-in for the Winsock ActiveX control (MSWINSCK.OCX) that Comunica2 hosts: only the members
' the program calls. It sends and receives real UDP datagrams with System.Net.Sockets and raises
' DataArrival on the form's thread (a Windows Forms timer polls the socket).
Imports System.Net
Imports System.Net.Sockets

Namespace MSWinsockLib
    Public Enum ProtocolConstants
        sckTCPProtocol = 0
        sckUDPProtocol = 1
    End Enum
End Namespace

Namespace AxMSWinsockLib
    Public Class DMSWinsockControlEvents_DataArrivalEvent
        Public bytesTotal As Integer
        Public Sub New(ByVal bytesTotal As Integer)
            Me.bytesTotal = bytesTotal
        End Sub
    End Class

    Public Delegate Sub DMSWinsockControlEvents_DataArrivalEventHandler(ByVal sender As Object, ByVal e As DMSWinsockControlEvents_DataArrivalEvent)

    Public Class AxWinsock
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Event DataArrival As DMSWinsockControlEvents_DataArrivalEventHandler

        Public Property Protocol As MSWinsockLib.ProtocolConstants
        Public Property RemoteHost As String = ""
        Public Property RemotePort As Integer
        Public Property OcxState As AxHost.State

        Private Socket As UdpClient
        Private WithEvents Sondeo As New Timer With {.Interval = 10}
        Private Pendiente As String = ""
        Private Avisando As Boolean

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ' Closing drops the socket; the next SendData binds a new local port, as the control does.
        Public Sub Close()
            Sondeo.Stop()
            If Socket IsNot Nothing Then Socket.Close()
            Socket = Nothing
            Pendiente = ""
        End Sub

        ' Strings travel one byte per character, through the same Asc/Chr the program's checksums use.
        Public Sub SendData(ByVal data As Object)
            Dim Texto As String = CStr(data)
            Dim Bytes(Texto.Length - 1) As Byte
            For i As Integer = 0 To Texto.Length - 1
                Bytes(i) = CByte(Asc(Texto(i)) And 255)
            Next
            If Socket Is Nothing Then
                Socket = New UdpClient(0)
                Sondeo.Start()
            End If
            Socket.Send(Bytes, Bytes.Length, RemoteHost, RemotePort)
        End Sub

        Public Sub GetData(ByRef data As Object, Optional ByVal type As Object = Nothing, Optional ByVal maxLen As Object = Nothing)
            data = Pendiente
            Pendiente = ""
        End Sub

        Private Sub Sondeo_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Sondeo.Tick
            If Avisando OrElse Socket Is Nothing Then Return
            Try
                If Socket.Available = 0 Then Return
                Dim Origen As New IPEndPoint(IPAddress.Any, 0)
                Dim Bytes As Byte() = Socket.Receive(Origen)
                Dim Texto As New System.Text.StringBuilder
                For Each b As Byte In Bytes
                    Texto.Append(Chr(b))
                Next
                Pendiente = Texto.ToString
            Catch ex As SocketException
                Return
            End Try
            Avisando = True
            Try
                RaiseEvent DataArrival(Me, New DMSWinsockControlEvents_DataArrivalEvent(Pendiente.Length))
            Finally
                Avisando = False
            End Try
        End Sub
    End Class
End Namespace
