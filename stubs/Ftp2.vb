' Stand-in for Chilkat.Ftp2, a commercial FTP component that no registry serves. Only the members
' that DaldaTec calls are here; the FTP work itself is handed on to FluentFTP.
' UnlockComponent is the component's 30-day trial and stays in force: nothing passes it.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Threading
Imports FluentFTP

Namespace Chilkat
    Public Class Ftp2
        Public Property Hostname As String = ""
        Public Property Username As String = ""
        Public Property Password As String = ""
        Public Property Port As Integer = 21
        Public Property LastErrorText As String = ""
        Public Property AsyncLog As String = ""
        Public Property ListPattern As String = "*"

        Private client As FtpClient
        Private listing As New List(Of FtpListItem)
        Private worker As Thread
        Private aborted As Boolean
        Private transferOk As Boolean
        Private bytesDone As Long
        Private rate As Long

        ''' <summary>Any string begins a 30-day trial for this user; after it, False.</summary>
        Public Function UnlockComponent(ByVal code As String) As Boolean
            Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Chilkat")
            Dim stamp As String = Path.Combine(folder, "ftp2.trial")
            If Not File.Exists(stamp) Then
                Directory.CreateDirectory(folder)
                File.WriteAllText(stamp, DateTime.UtcNow.Ticks.ToString())
            End If
            Dim began As New DateTime(CLng(File.ReadAllText(stamp).Trim()), DateTimeKind.Utc)
            If DateTime.UtcNow - began <= TimeSpan.FromDays(30) Then Return True
            LastErrorText = "The 30-day trial period has ended."
            Return False
        End Function

        Public Function Connect() As Boolean
            Try
                client = New FtpClient(Hostname, Username, Password, Port)
                client.Connect()
                Return True
            Catch ex As Exception
                LastErrorText = ex.Message
                Return False
            End Try
        End Function

        Public Function Disconnect() As Boolean
            If client IsNot Nothing Then client.Dispose()
            Return True
        End Function

        ''' <summary>Lists the remote folder's entries that match ListPattern; -1 on failure.</summary>
        Public ReadOnly Property NumFilesAndDirs As Integer
            Get
                Try
                    ' In this stub each read fetches the listing anew, while Chilkat serves a
                    ' cached listing of the remote directory.
                    listing = Matching(ListPattern, False)
                    Return listing.Count
                Catch ex As Exception
                    LastErrorText = ex.Message
                    Return -1
                End Try
            End Get
        End Property

        Public Function GetFilename(ByVal index As Integer) As String
            ' An index outside the listing throws here, whereas Chilkat returns Nothing.
            Return listing(index).Name
        End Function

        Public Function GetSize(ByVal index As Integer) As Long
            Return listing(index).Size
        End Function

        Public Function AsyncPutFileStart(ByVal localPath As String, ByVal remotePath As String) As Boolean
            Return StartTransfer(Function(progress) client.UploadFile(LocalName(localPath), remotePath, FtpRemoteExists.Overwrite, False, FtpVerify.None, progress))
        End Function

        Public Function AsyncGetFileStart(ByVal remotePath As String, ByVal localPath As String) As Boolean
            Return StartTransfer(Function(progress) client.DownloadFile(LocalName(localPath), remotePath, FtpLocalExists.Overwrite, FtpVerify.None, progress))
        End Function

        Public ReadOnly Property AsyncFinished As Boolean
            Get
                Return worker Is Nothing OrElse Not worker.IsAlive
            End Get
        End Property

        Public ReadOnly Property AsyncSuccess As Boolean
            Get
                Return AsyncFinished AndAlso transferOk
            End Get
        End Property

        Public Sub AsyncAbort()
            aborted = True
        End Sub

        Public ReadOnly Property AsyncBytesSent As Long
            Get
                Return bytesDone
            End Get
        End Property

        Public ReadOnly Property AsyncBytesReceived As Long
            Get
                Return bytesDone
            End Get
        End Property

        Public ReadOnly Property UploadRate As Long
            Get
                Return rate
            End Get
        End Property

        Public ReadOnly Property DownloadRate As Long
            Get
                Return rate
            End Get
        End Property

        ''' <summary>Downloads the remote files matching the pattern; the count, or -1 on failure.</summary>
        Public Function MGetFiles(ByVal remotePattern As String, ByVal localFolder As String) As Integer
            Try
                Dim n As Integer = 0
                For Each item As FtpListItem In Matching(remotePattern, True)
                    If client.DownloadFile(Path.Combine(LocalName(localFolder), item.Name), item.Name) = FtpStatus.Success Then n += 1
                Next
                Return n
            Catch ex As Exception
                LastErrorText = ex.Message
                Return -1
            End Try
        End Function

        ''' <summary>Deletes the remote files matching the pattern; the count, or -1 on failure.</summary>
        Public Function DeleteMatching(ByVal remotePattern As String) As Integer
            Try
                Dim n As Integer = 0
                For Each item As FtpListItem In Matching(remotePattern, True)
                    client.DeleteFile(item.Name)
                    n += 1
                Next
                Return n
            Catch ex As Exception
                LastErrorText = ex.Message
                Return -1
            End Try
        End Function

        Public Function DeleteRemoteFile(ByVal remotePath As String) As Boolean
            Try
                client.DeleteFile(remotePath)
                Return True
            Catch ex As Exception
                LastErrorText = ex.Message
                Return False
            End Try
        End Function

        Private Function Matching(ByVal wildcard As String, ByVal filesOnly As Boolean) As List(Of FtpListItem)
            Dim rx As New Regex("^" & Regex.Escape(wildcard).Replace("\*", ".*").Replace("\?", ".") & "$", RegexOptions.IgnoreCase)
            Return client.GetListing().Where(Function(item) (item.Type = FtpObjectType.File OrElse Not filesOnly) AndAlso rx.IsMatch(item.Name)).ToList()
        End Function

        ''' <summary>The program passes Windows paths; here they take this system's separator.</summary>
        Private Shared Function LocalName(ByVal localPath As String) As String
            Return localPath.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

        Private Function StartTransfer(ByVal transfer As Func(Of Action(Of FtpProgress), FtpStatus)) As Boolean
            If client Is Nothing OrElse Not client.IsConnected Then Return False
            aborted = False
            transferOk = False
            bytesDone = 0
            rate = 0
            AsyncLog = ""
            worker = New Thread(Sub()
                                    Try
                                        transferOk = transfer(AddressOf OnProgress) = FtpStatus.Success AndAlso Not aborted
                                    Catch ex As Exception
                                        AsyncLog = ex.Message
                                        LastErrorText = ex.Message
                                    End Try
                                End Sub)
            worker.IsBackground = True
            worker.Start()
            Return True
        End Function

        Private Sub OnProgress(ByVal progress As FtpProgress)
            bytesDone = progress.TransferredBytes
            rate = CLng(progress.TransferSpeed)
            If aborted Then Throw New OperationCanceledException("Transfer aborted")
        End Sub
    End Class
End Namespace
