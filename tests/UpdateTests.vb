''' <summary>Update Koreksi Program dari HO: correction files and the POS program from the FTP server.</summary>
Public Class UpdateTests
    Inherits TrayTest

    ''' <summary>Zips a file into the FTP stand-in's folder, with the program's password or none.</summary>
    Private Sub UploadZip(ByVal zipName As String, ByVal file As String, Optional ByVal password As Boolean = True)
        ' The -p switch is left out entirely when password is False, producing an archive with no
        ' password.
        SevenZip(If(password, "-pZIP_PASSWORD ", "") & "a """ & Path.Combine(FtpDir, zipName) & """ """ & file & """")
    End Sub

    <Test>
    Public Sub KoreksiIsFetchedUnpackedAndItsStatementsRunSwitchingDatabaseAtUse()
        SiteSettings("2", "cab1", "dtk_pos", "dtk_hr")
        CreateDatabase("dtk_pos", "CREATE TABLE barang (kode VARCHAR(10) PRIMARY KEY, qty INT)", "INSERT INTO barang VALUES ('B1', 5)")
        CreateDatabase("dtk_hr", "CREATE TABLE pegawai (nik VARCHAR(10) PRIMARY KEY, nama VARCHAR(40))", "INSERT INTO pegawai VALUES ('P1', 'Siti')")
        Dim source As String = Folder("source")
        File.WriteAllText(Path.Combine(source, "koreksi_cab1_01.sql"),
            "USE dtk_pos;" & vbCrLf & "UPDATE barang SET qty = 9 WHERE kode = 'B1';" & vbCrLf & "COMMIT;" & vbCrLf &
            "USE dtk_hr;" & vbCrLf & "UPDATE pegawai SET nama = 'Siti Aminah' WHERE nik = 'P1';" & vbCrLf & "COMMIT;" & vbCrLf)
        ' This correction is for another branch and drops a database; it must stay on the server
        ' untouched.
        File.WriteAllText(Path.Combine(source, "koreksi_cab2_01.sql"), "DROP DATABASE dtk_pos;" & vbCrLf)
        UploadZip("koreksi_cab1_01.zip", Path.Combine(source, "koreksi_cab1_01.sql"), False)
        UploadZip("koreksi_cab2_01.zip", Path.Combine(source, "koreksi_cab2_01.sql"), False)
        Dim tray As Form1 = StartTray()

        Assert.IsTrue(tray.ChilkatDownloadFtp_Koreksi())
        ' Only this branch's archive is taken off the server; the other branch's remains.
        CollectionAssert.AreEqual({"koreksi_cab2_01.zip"}, Directory.GetFiles(FtpDir).Select(AddressOf Path.GetFileName))
        ' The fetched archive has already been unpacked, leaving only its .sql file.
        CollectionAssert.AreEqual({"koreksi_cab1_01.sql"}, Directory.GetFiles(Path.Combine(RunDir, "download")).Select(AddressOf Path.GetFileName))
        ' Refers to a column that barang lacks, so running it fails.
        File.WriteAllText(Path.Combine(RunDir, "download", "koreksi_cab1_02.sql"), "UPDATE barang SET harga = 1;" & vbCrLf & "COMMIT;" & vbCrLf)
        ' Preset so that a single Tick runs the pending corrections, as the asserts below show.
        tray.Intinternetcount = 89
        Tick(tray)
        ' The USE lines switch database in the middle of the file, so each UPDATE lands in its own
        ' database and both are committed.
        CollectionAssert.AreEqual({"B1|9"}, Rows("dtk_pos", "SELECT * FROM barang"))
        CollectionAssert.AreEqual({"P1|Siti Aminah"}, Rows("dtk_hr", "SELECT * FROM pegawai"))
        CollectionAssert.AreEqual({"koreksi_cab1_02.sql"}, Directory.GetFiles(Path.Combine(RunDir, "download")).Select(AddressOf Path.GetFileName), "a correction that fails is kept")
    End Sub

    <Test>
    Public Sub ProgramIsLeftAloneAtTheSameVersionAndFetchedAndInstalledWhenItDiffers()
        SiteSettings("2", "cab1", "", "")
        Dim installed As String = Path.Combine(RunDir, "nornemex.exe")
        File.Copy(GetType(Form1).Assembly.Location, installed)
        Dim newer As String = Path.Combine(Folder("source"), "nornemex.exe")
        ' 1.2.6 is newer than 1.0.0.0, though its digits run together make a smaller number
        File.Copy(Path.Combine(TestContext.CurrentContext.TestDirectory, "K4os.Compression.LZ4.dll"), newer)
        Dim newerVersion As String = FileVersionInfo.GetVersionInfo(newer).FileVersion
        ' Named after the installed file's own version, so this download must be skipped.
        UploadZip("nornemex_" & FileVersionInfo.GetVersionInfo(installed).FileVersion & ".zip", newer)
        Dim tray As Form1 = StartTray()

        Assert.IsTrue(tray.ChilkatDownloadFtp_Program())
        ' At the same version nothing is fetched, yet the call still returns True.
        CollectionAssert.IsEmpty(Directory.GetFiles(Path.Combine(RunDir, "download")))

        File.Delete(Directory.GetFiles(FtpDir).Single())
        ' The name now carries the newer file's version, which differs from the installed one.
        UploadZip("nornemex_" & newerVersion & ".zip", newer)
        Assert.IsTrue(tray.ChilkatDownloadFtp_Program())
        CollectionAssert.AreEqual({"nornemex.exe"}, Directory.GetFiles(Path.Combine(RunDir, "download")).Select(AddressOf Path.GetFileName))
        ' Preset so that a single Tick installs the downloaded program.
        tray.IntUpdateProgcount = 59
        Tick(tray)
        ' The installed file now carries the newer version, and the download folder is emptied.
        Assert.AreEqual(newerVersion, FileVersionInfo.GetVersionInfo(installed).FileVersion)
        CollectionAssert.IsEmpty(Directory.GetFiles(Path.Combine(RunDir, "download")))
    End Sub
End Class
