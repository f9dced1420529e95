Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>The POS program handed on from the branch server to the branch PCs over the LAN.</summary>
Public Class LanTests
    Inherits TrayTest

    Private Shared Function FreePort() As String
        ' Port 0 lets the system choose a free port. The probe is stopped at once so the tray can
        ' bind that port.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Return port.ToString()
    End Function

    ''' <summary>Asks the listener for a file and returns what arrives within a few seconds.</summary>
    Private Function Ask(ByVal port As String, ByVal name As String) As Byte()
        Dim received As Byte() = Nothing
        ' The handler sets this on the connection's reader thread while the test thread waits on
        ' it.
        Dim arrived As New ManualResetEvent(False)
        Dim conn As New tcpConnection("127.0.0.1", port)
        ' It is recorded so that CloseLan closes its socket, which also ends its reader thread.
        opened.Add(conn)
        AddHandler conn.DataReceived, Sub(sender, tag, stream)
                                          received = stream.ToArray()
                                          arrived.Set()
                                      End Sub
        conn.Send(Form1.Requests.DataFile, name)
        ' If nothing arrives within 3 seconds, received stays Nothing, so a refused request shows
        ' up as Nothing.
        arrived.WaitOne(3000)
        Return received
    End Function

    ''' <summary>
    ''' The list holds tcpConnection, clsListener and Form1 objects alike, which is why it is typed
    ''' as Object.
    ''' </summary>
    Private opened As New List(Of Object)

    ''' <summary>
    ''' Closes the sockets of what the test opened, the trays' too, so that no LAN thread outlives
    ''' the test: Mono may crash when it aborts one as the tests' domain unloads.
    ''' </summary>
    <TearDown>
    Public Sub CloseLan()
        ' The open Form1 windows join the list here, so their own non-public sockets are closed
        ' too.
        opened.AddRange(Application.OpenForms.OfType(Of Form1)())
        opened.ForEach(AddressOf Shut)
    End Sub

    Private Shared Sub Shut(ByVal owner As Object)
        ' Only the non-public instance fields reachable from the object's own type are scanned. A
        ' TcpListener is stopped, a TcpClient closed, and a clsListener or tcpConnection is
        ' searched one level deeper in the same way.
        For Each field As Reflection.FieldInfo In owner.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim value As Object = field.GetValue(owner)
            If TypeOf value Is TcpListener Then DirectCast(value, TcpListener).Stop()
            If TypeOf value Is TcpClient Then DirectCast(value, TcpClient).Close()
            If TypeOf value Is clsListener OrElse TypeOf value Is tcpConnection Then Shut(value)
        Next
    End Sub

    <Test>
    Public Sub ServerSendsAFileFromItsDownloadFolderOnlyFromInsideIt()
        Dim port As String = FreePort()
        SiteSettings("2", "cab1", "", "")
        Setting("tray", "ipservercab", "127.0.0.1")
        Setting("tray", "portservercab", port)
        ' Five bytes are enough to compare what the tray sends with what was written.
        Dim program As Byte() = {77, 90, 1, 2, 3}
        File.WriteAllBytes(Path.Combine(Folder("download"), "nornemex.exe"), program)
        StartTray()

        CollectionAssert.AreEqual(program, Ask(port, "nornemex.exe"))
        ' A path leading out of the download folder gets no reply, whether written with a forward
        ' slash or a backslash, and neither does a missing name.
        Assert.IsNull(Ask(port, "../Myconfig.xml"))
        Assert.IsNull(Ask(port, "..\Myconfig.xml"))
        Assert.IsNull(Ask(port, "missing.exe"))
        CollectionAssert.AreEqual(program, Ask(port, "nornemex.exe"), "the listener keeps serving")
    End Sub

    <Test>
    Public Sub ClientStoresTheProgramItAskedForAndInstallsItWhenNewer()
        Dim port As String = FreePort()
        ' The NUnit assembly file serves as the program that the test server sends.
        Dim newer As String = GetType(Assert).Assembly.Location
        Dim server As New clsListener(port, 8192)
        opened.Add(server)
        ' Every connection is allowed, and any string request is answered with that file under the
        ' same tag.
        AddHandler server.ConnectionRequest, Sub(requestor As TcpClient, ByRef allow As Boolean) allow = True
        AddHandler server.StringReceived, Sub(sender, tag, message) sender.SendFile(tag, newer)
        SiteSettings("3", "cab1", "", "")
        Setting("tray", "ipservercab", "127.0.0.1")
        Setting("tray", "portservercab", port)
        Dim installed As String = Path.Combine(RunDir, "nornemex.exe")
        ' A copy of the tray's own assembly is the installed program that the sent file must
        ' replace.
        File.Copy(GetType(Form1).Assembly.Location, installed)
        Dim tray As Form1 = StartTray()

        tray.UpdateKoreksiDariHOToolStripMenuItem.PerformClick()
        Dim stored As String = Path.Combine(RunDir, "download", "nornemex.exe")
        ' The stored copy counts only once its length equals the sent file's, so a partly written
        ' file does not pass.
        Assert.IsTrue(PumpUntil(Function() File.Exists(stored) AndAlso New FileInfo(stored).Length = New FileInfo(newer).Length))
        tray.IntUpdateProgcount = 59
        Tick(tray)
        CollectionAssert.AreEqual(File.ReadAllBytes(newer), File.ReadAllBytes(installed))
    End Sub
End Class
