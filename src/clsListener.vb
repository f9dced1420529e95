Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Listens for tray programs on the LAN and relays the messages of each allowed connection.
''' </summary>
Public Class clsListener
    Public Event ConnectionRequest(ByVal requestor As TcpClient, ByRef AllowConnection As Boolean)
    Public Event DataReceived(ByVal Sender As tcpConnection, ByVal msgTag As Byte, ByVal mStream As MemoryStream)
    Public Event MessageReceived(ByVal sender As tcpConnection, ByVal message As Byte)
    Public Event StringReceived(ByVal Sender As tcpConnection, ByVal msgTag As Byte, ByVal message As String)

    Private listener As TcpListener
    Private bufferSize As Integer

    Public Sub New(ByVal port As String, ByVal bufferSize As Integer)
        Me.bufferSize = bufferSize
        ' CInt throws on port text that is not a number, and Start throws if the port is already
        ' bound, so a bad port fails the constructor before any thread starts.
        listener = New TcpListener(IPAddress.Any, CInt(port))
        listener.Start()
        Dim acceptor As New Thread(AddressOf AcceptLoop)
        ' It runs as a background thread, so the blocked accept does not keep the process alive
        ' once the forms are gone.
        acceptor.IsBackground = True
        acceptor.Start()
    End Sub

    Private Sub AcceptLoop()
        Do
            Dim requestor As TcpClient
            Try
                requestor = listener.AcceptTcpClient()
            Catch ex As Exception
                Exit Do
            End Try
            ' It starts as False, so a request that no handler answers, or that a handler leaves
            ' unset, is refused and closed.
            Dim AllowConnection As Boolean = False
            RaiseEvent ConnectionRequest(requestor, AllowConnection)
            If AllowConnection Then
                Dim conn As New tcpConnection(requestor, bufferSize)
                ' The handlers are attached before StartReading, so no frame can arrive
                ' unreported. Each connection raises its events on its own reader thread, not on
                ' the UI thread.
                AddHandler conn.DataReceived, AddressOf OnDataReceived
                AddHandler conn.MessageReceived, AddressOf OnMessageReceived
                AddHandler conn.StringReceived, AddressOf OnStringReceived
                conn.StartReading()
            Else
                requestor.Close()
            End If
        Loop
    End Sub

    Private Sub OnDataReceived(ByVal Sender As tcpConnection, ByVal msgTag As Byte, ByVal mStream As MemoryStream)
        RaiseEvent DataReceived(Sender, msgTag, mStream)
    End Sub

    Private Sub OnMessageReceived(ByVal sender As tcpConnection, ByVal message As Byte)
        RaiseEvent MessageReceived(sender, message)
    End Sub

    Private Sub OnStringReceived(ByVal Sender As tcpConnection, ByVal msgTag As Byte, ByVal message As String)
        RaiseEvent StringReceived(Sender, msgTag, message)
    End Sub
End Class
