Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' One LAN connection between two tray programs. Each message goes as a frame: tag (1 byte),
''' kind (1 byte: 0 message, 1 string, 2 data), payload length (4 bytes) and the payload.
''' A failure inside the connection ends this connection only.
''' </summary>
Public Class tcpConnection
    Public Event DataReceived(ByVal Sender As tcpConnection, ByVal msgTag As Byte, ByVal mStream As MemoryStream)
    Public Event MessageReceived(ByVal sender As tcpConnection, ByVal message As Byte)
    Public Event StringReceived(ByVal Sender As tcpConnection, ByVal msgTag As Byte, ByVal message As String)

    Private Const KindMessage As Byte = 0
    Private Const KindString As Byte = 1
    Private Const KindData As Byte = 2

    Private client As TcpClient
    Private stream As NetworkStream
    Private bufferSize As Integer
    ''' <summary>
    ''' WriteFrame locks on this object, so frames sent from several threads never interleave on the
    ''' stream.
    ''' </summary>
    Private sendLock As New Object

    Public Sub New(ByVal host As String, ByVal port As String)
        ' TcpClient connects inside its constructor, so an unreachable host throws here. 8192
        ' becomes the largest chunk per read.
        Me.New(New TcpClient(host, CInt(port)), 8192)
        StartReading()
    End Sub

    ''' <summary>
    ''' This constructor does not start reading, so the listener can attach its handlers before it
    ''' calls StartReading.
    ''' </summary>
    Friend Sub New(ByVal client As TcpClient, ByVal bufferSize As Integer)
        Me.client = client
        Me.bufferSize = bufferSize
        stream = client.GetStream()
    End Sub

    Friend Sub StartReading()
        Dim reader As New Thread(AddressOf ReadLoop)
        reader.IsBackground = True
        reader.Start()
    End Sub

    Public Sub Send(ByVal msgTag As Byte, ByVal message As String)
        WriteFrame(msgTag, KindString, Encoding.UTF8.GetBytes(message))
    End Sub

    Public Sub SendFile(ByVal msgTag As Byte, ByVal path As String)
        WriteFrame(msgTag, KindData, File.ReadAllBytes(path))
    End Sub

    Private Sub WriteFrame(ByVal msgTag As Byte, ByVal kind As Byte, ByVal payload() As Byte)
        SyncLock sendLock
            stream.Write(New Byte() {msgTag, kind}, 0, 2)
            ' BitConverter uses the machine's byte order, and ReadLoop decodes with the same
            ' converter, so both ends must share that order.
            stream.Write(BitConverter.GetBytes(payload.Length), 0, 4)
            stream.Write(payload, 0, payload.Length)
        End SyncLock
    End Sub

    Private Function ReadExactly(ByVal count As Integer) As Byte()
        ' A count of 0 gives an empty array and skips the loop, as for an empty string payload.
        Dim buf(count - 1) As Byte
        Dim pos As Integer = 0
        Do While pos < count
            ' Read may return fewer bytes than asked, so the loop repeats until count bytes are
            ' in, taking at most bufferSize per call.
            Dim n As Integer = stream.Read(buf, pos, Math.Min(bufferSize, count - pos))
            If n <= 0 Then Throw New IOException("Koneksi terputus")
            pos += n
        Loop
        Return buf
    End Function

    Private Sub ReadLoop()
        Try
            Do
                Dim head() As Byte = ReadExactly(6)
                Dim payload() As Byte = ReadExactly(BitConverter.ToInt32(head, 2))
                ' An unknown kind raises nothing, but its payload has already been read, so the
                ' next frame still starts on its tag byte.
                Select Case head(1)
                    Case KindMessage
                        RaiseEvent MessageReceived(Me, head(0))
                    Case KindString
                        RaiseEvent StringReceived(Me, head(0), Encoding.UTF8.GetString(payload))
                    Case KindData
                        RaiseEvent DataReceived(Me, head(0), New MemoryStream(payload))
                End Select
            Loop
        Catch ex As Exception
            ' Any read failure, or an exception thrown by a handler, lands here and closes only
            ' this client; the owner gets no event.
            client.Close()
        End Try
    End Sub
End Class
