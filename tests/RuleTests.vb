Imports System.Net

''' <summary>The rules and error paths that the jobs rest on.</summary>
Public Class RuleTests
    Inherits JobTest

    <Test>
    Public Sub WeekdayTimeStartsTheTransferOncePerSlotAndNeverOnSunday()
        Do While Now.Second > 50
            Threading.Thread.Sleep(1000)
        Loop
        SiteSettings("2", "cab1", "dt_nodb", "")
        Setting("ftp", "backupjnsdata", "1")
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
        tray.NIcon.BalloonTipText = ""
        Tick(tray)
        Assert.AreEqual("", tray.NIcon.BalloonTipText, "no second transfer in the same slot")
        Dim later As String = Now.AddMinutes(5).ToString("HHmm")
        StrTransferHOJam1 = later : StrTransferHOJam2 = later : StrTransferHOJam3 = later
        StrTransferHOJam4 = later : StrTransferHOJam5 = later : StrTransferHOJam6 = later
        Tick(tray)
        Assert.AreEqual("1", StrStaTransferkeHO, "the next slot may start again")
    End Sub

    <Test>
    Public Sub CancelOnTheProgressWindowAbortsTheUpload()
        SiteSettings("2", "cab1", "", "")
        Dim tray As Form1 = StartTray()
        Using big As New FileStream(Path.Combine(RunDir, "upload", "CAB1big.zip"), FileMode.Create)
            big.SetLength(200 * 1024 * 1024)
        End Using
        Dim canceller As New Timer With {.Interval = 1}
        AddHandler canceller.Tick, Sub()
                                       If tray.FrmProgress1 IsNot Nothing AndAlso tray.FrmProgress1.Visible Then tray.FrmProgress1.BtnBatal.PerformClick()
                                   End Sub
        canceller.Start()
        tray.ChilkatUploadFtp("CAB1big.zip")
        canceller.Dispose()

        Assert.IsFalse(BooFrmProgress)
        Dim remote As New FileInfo(Path.Combine(FtpDir, "CAB1big.zip"))
        Assert.IsTrue(Not remote.Exists OrElse remote.Length < 200 * 1024 * 1024)
    End Sub

    <Test>
    Public Sub OfflineTheHeadOfficeAppliesTheDownloadFolderIntoTheBranchsDatabaseAndDropsABrokenZip()
        SiteSettings("1", "", "dtho", "")
        CreateDatabase("dtho123456", "CREATE TABLE barang (kode VARCHAR(10) PRIMARY KEY, branch VARCHAR(10))")
        Dim source As String = Path.Combine(Folder("source"), "CAB9.txt")
        File.WriteAllText(source, "#pos123456" & vbCrLf & "DELETE FROM `barang` WHERE `branch`='CAB9'; " & vbCrLf & "COMMIT; " & vbCrLf &
                          "INSERT INTO `barang` (`kode`,`branch`) VALUES " & vbCrLf & " ('B1','CAB9' );" & vbCrLf & "COMMIT; " & vbCrLf)
        SevenZip("-pZIP_PASSWORD a """ & Path.Combine(RunDir, "download", "CAB9.zip") & """ """ & source & """")
        File.WriteAllText(Path.Combine(RunDir, "download", "CAB8.zip"), "not a zip")
        File.WriteAllText(Path.Combine(FtpDir, "CAB7.zip"), "waits on the server")
        Dim online As IWebProxy = WebRequest.DefaultWebProxy
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9")
        Try
            Dim tray As Form1 = StartTray()
            Dim monitor As FrmMonitoring = Application.OpenForms.OfType(Of FrmMonitoring)().Single()
            tray.UpdateDataDariCabangToolStripMenuItem.PerformClick()
            Assert.IsTrue(PumpUntil(Function() Not BooUpdateDataDariCabang AndAlso Not monitor.Booftpproses))
            StringAssert.Contains("Tidak ada koneksi internet", monitor.RtBox.Text)
            StringAssert.Contains("Update Gagal, File tidak ketemu", monitor.RtBox.Text)
        Finally
            WebRequest.DefaultWebProxy = online
        End Try

        CollectionAssert.AreEqual({"B1|CAB9"}, Rows("dtho123456", "SELECT * FROM barang"))
        CollectionAssert.AreEqual({"CAB9.zip"}, Directory.GetFiles(Path.Combine(RunDir, "backup")).Select(AddressOf Path.GetFileName))
        CollectionAssert.IsEmpty(Directory.GetFiles(Path.Combine(RunDir, "download")))
        Assert.IsTrue(File.Exists(Path.Combine(FtpDir, "CAB7.zip")))
    End Sub
End Class
