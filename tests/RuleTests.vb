Imports System.Net

''' <summary>The rules and error paths that the transfers, updates and head-office monitoring rest on.</summary>
Public Class RuleTests
    Inherits TrayTest

    <Test>
    Public Sub WeekdayTimeStartsTheTransferOncePerSlotAndNeverOnSunday()
        ' This waits out the last ten seconds of a minute, so the HHmm slots written below and the
        ' ticks fall in the same minute.
        Do While Now.Second > 50
            Threading.Thread.Sleep(1000)
        Loop
        SiteSettings("2", "cab1", "dt_nodb", "")
        Setting("ftp", "backupjnsdata", "1")
        ' jam1 to jam6 all get the current minute; no seventh slot is set.
        For day As Integer = 1 To 6
            Setting("ftp", "jam" & day, Now.ToString("HHmm"))
        Next
        File.WriteAllText(Path.Combine(RunDir, "tabel.txt"), "")
        Dim tray As Form1 = StartTray()

        Tick(tray)
        If Now.DayOfWeek = DayOfWeek.Sunday Then
            Assert.AreEqual("1", StrStaTransferkeHO)
            Return
        End If
        Assert.AreEqual("3", StrStaTransferkeHO, "the slot's transfer ran")
        ' The balloon text is cleared, so any text after the next tick would show that a second
        ' transfer started.
        tray.NIcon.BalloonTipText = ""
        Tick(tray)
        Assert.AreEqual("", tray.NIcon.BalloonTipText, "no second transfer in the same slot")
        Dim later As String = Now.AddMinutes(5).ToString("HHmm")
        ' Moving all six slots five minutes ahead takes the current minute out of every slot.
        StrTransferHOJam1 = later : StrTransferHOJam2 = later : StrTransferHOJam3 = later
        StrTransferHOJam4 = later : StrTransferHOJam5 = later : StrTransferHOJam6 = later
        Tick(tray)
        Assert.AreEqual("1", StrStaTransferkeHO, "the next slot may start again")
    End Sub

    Private Shared Sub BigFile(ByVal name As String)
        Using big As New FileStream(name, FileMode.Create)
            ' SetLength makes a file of 200 × 1024 × 1024 = 209,715,200 bytes without writing any
            ' data.
            big.SetLength(200 * 1024 * 1024)
        End Using
    End Sub

    <Test>
    Public Sub CancelOnTheProgressWindowAbortsTheUploadAndTheHeadOfficesDownloadAndKeepsTheirZips()
        SiteSettings("2", "cab1", "", "")
        Dim tray As Form1 = StartTray()
        BigFile(Path.Combine(RunDir, "upload", "CAB1big.zip"))
        ' A WinForms timer ticks on the UI thread, so it can click BtnBatal only while the code
        ' under test pumps messages.
        Dim canceller As New Timer With {.Interval = 1}
        AddHandler canceller.Tick, Sub()
                                       For Each progress As FrmProgress In Application.OpenForms.OfType(Of FrmProgress)().ToList()
                                           progress.BtnBatal.PerformClick()
                                       Next
                                   End Sub
        canceller.Start()
        tray.ChilkatUploadFtp("CAB1big.zip")
        canceller.Stop()

        Assert.IsFalse(BooFrmProgress)
        Dim remote As New FileInfo(Path.Combine(FtpDir, "CAB1big.zip"))
        ' The assertion accepts either no remote file or one shorter than the full 209,715,200
        ' bytes.
        Assert.IsTrue(Not remote.Exists OrElse remote.Length < 200 * 1024 * 1024)
        Assert.IsTrue(File.Exists(Path.Combine(RunDir, "upload", "CAB1big.zip")), "the zip waits for the next transfer")

        CloseForms()
        ' A full-size zip is placed on the FTP server for the head-office run, with the server
        ' setting "1", to download.
        BigFile(remote.FullName)
        Setting("tray", "server", "1")
        canceller.Start()
        UpdateFromBranches(StartTray())
        canceller.Dispose()
        Assert.IsTrue(File.Exists(remote.FullName), "the server keeps a zip whose download was cancelled")
    End Sub

    <Test>
    Public Sub WithTheFtpServerDownTheBranchKeepsItsZipAndTheHeadOfficeGoesOn()
        SiteSettings("2", "cab1", "dt_nodb", "")
        ' Nothing is expected to listen on port 9 here, so connecting to the FTP server fails.
        Setting("ftp", "port", "9")
        Setting("ftp", "backupjnsdata", "1")
        File.WriteAllText(Path.Combine(RunDir, "tabel.txt"), "")
        File.WriteAllText(Path.Combine(RunDir, "upload", "CAB1lama.zip"), "belum terkirim")
        StartTray().TransferkeHO()
        Assert.IsTrue(File.Exists(Path.Combine(RunDir, "upload", "CAB1lama.zip")))

        CloseForms()
        Setting("tray", "server", "1")
        ' The head-office run only has to finish within PumpUntil's limit, which
        ' UpdateFromBranches asserts.
        UpdateFromBranches(StartTray())
    End Sub

    <Test>
    Public Sub OfflineTheHeadOfficeAppliesTheDownloadFolderIntoTheBranchsDatabaseDropsABrokenZipAndKeepsOneItCannotApply()
        SiteSettings("1", "", "dtho", "")
        ' The name matches the dbpos setting dtho followed by the digits after #pos in CAB9.txt's
        ' first line. CAB6's #pos654321 has no such database.
        CreateDatabase("dtho123456", "CREATE TABLE barang (kode VARCHAR(10) PRIMARY KEY, branch VARCHAR(10))")
        Dim source As String = Path.Combine(Folder("source"), "CAB9.txt")
        File.WriteAllText(source, "#pos123456" & vbCrLf & "DELETE FROM `barang` WHERE `branch`='CAB9'; " & vbCrLf & "COMMIT; " & vbCrLf &
                          "INSERT INTO `barang` (`kode`,`branch`) VALUES " & vbCrLf & " ('B1','CAB9' );" & vbCrLf & "COMMIT; " & vbCrLf)
        ' Each text file is packed with 7za into a zip in the download folder.
        SevenZip("-pZIP_PASSWORD a """ & Path.Combine(RunDir, "download", "CAB9.zip") & """ """ & source & """")
        Dim noDatabase As String = Path.Combine(RunDir, "source", "CAB6.txt")
        File.WriteAllText(noDatabase, "#pos654321" & vbCrLf & "COMMIT; " & vbCrLf)
        SevenZip("-pZIP_PASSWORD a """ & Path.Combine(RunDir, "download", "CAB6.zip") & """ """ & noDatabase & """")
        ' CAB8.zip is plain text rather than an archive, and CAB7.zip exists only on the FTP
        ' server.
        File.WriteAllText(Path.Combine(RunDir, "download", "CAB8.zip"), "not a zip")
        File.WriteAllText(Path.Combine(FtpDir, "CAB7.zip"), "waits on the server")
        Dim online As IWebProxy = WebRequest.DefaultWebProxy
        Dim searchPath As String = Environment.GetEnvironmentVariable("PATH")
        ' A proxy on port 9 makes web requests fail. The original proxy and PATH are restored in
        ' Finally.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9")
        Try
            Dim tray As Form1 = StartTray()
            Dim monitor As FrmMonitoring = UpdateFromBranches(tray)
            StringAssert.Contains("Tidak ada koneksi internet", monitor.RtBox.Text)
            StringAssert.Contains("Update Gagal, File tidak ketemu", monitor.RtBox.Text)
            ' After the run only CAB6.zip is left in the download folder; CAB9.zip is checked in
            ' backup below, and CAB8.zip is gone.
            CollectionAssert.AreEqual({"CAB6.zip"}, Directory.GetFiles(Path.Combine(RunDir, "download")).Select(AddressOf Path.GetFileName), "its database can't be opened")

            ' PATH is rebuilt without any folder that holds 7za.exe, and then the update runs a
            ' second time.
            Environment.SetEnvironmentVariable("PATH", String.Join(":", searchPath.Split(":"c).Where(Function(d) Not File.Exists(Path.Combine(d, "7za.exe")))))
            UpdateFromBranches(tray)
            CollectionAssert.AreEqual({"CAB6.zip"}, Directory.GetFiles(Path.Combine(RunDir, "download")).Select(AddressOf Path.GetFileName), "no extractor")
        Finally
            WebRequest.DefaultWebProxy = online
            Environment.SetEnvironmentVariable("PATH", searchPath)
        End Try

        ' The DELETE and INSERT in CAB9.txt leave exactly one row, B1 of CAB9.
        CollectionAssert.AreEqual({"B1|CAB9"}, Rows("dtho123456", "SELECT * FROM barang"))
        CollectionAssert.AreEqual({"CAB9.zip"}, Directory.GetFiles(Path.Combine(RunDir, "backup")).Select(AddressOf Path.GetFileName))
        ' CAB7.zip was not fetched during the offline runs, so it is still on the FTP server.
        Assert.IsTrue(File.Exists(Path.Combine(FtpDir, "CAB7.zip")))
    End Sub
End Class
