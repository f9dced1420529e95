''' <summary>Transfer Data ke HO (branch) and Update data dari Cabang (head office), in a culture that writes decimals with a comma.</summary>
<SetCulture("id-ID")>
Public Class TransferTests
    Inherits TrayTest

    ''' <summary>
    ''' Zero-padded day, month and year, the date part of every archive and text file name the
    ''' transfer is expected to produce.
    ''' </summary>
    Private ReadOnly Stamp As String = Now.ToString("ddMMyyyy")

    ''' <summary>A branch server's settings, databases and tabel.txt / tabel2.txt.</summary>
    Private Sub Branch(ByVal database As String)
        SiteSettings("2", "cab1", database, "dtcab_hr")
        ' qty is DECIMAL(6,2) here but INT at the head office, so the written value, such as 5.00,
        ' must still load into an integer column.
        CreateDatabase(database, "CREATE TABLE barang (kode VARCHAR(10) PRIMARY KEY, branch VARCHAR(10), nama VARCHAR(40) NULL, tgl DATETIME, qty DECIMAL(6,2))")
        CreateDatabase("dtcab_hr", "CREATE TABLE pegawai (nik VARCHAR(10) PRIMARY KEY, branch VARCHAR(10), nama VARCHAR(40))")
        Exec(database, "INSERT INTO barang VALUES (@p0, 'CAB1', @p1, @p2, @p3)", "B1", "Gula", New Date(2026, 12, 1, 8, 30, 0), 5)
        ' A null name is expected as a bare null in the generated SQL, not as a quoted string.
        Exec(database, "INSERT INTO barang VALUES (@p0, 'CAB1', @p1, @p2, @p3)", "B2", DBNull.Value, New Date(2026, 12, 2, 9, 0, 0), 7)
        ' The apostrophe is expected to come out as a space, giving 'Kopi O Neil'.
        Exec(database, "INSERT INTO barang VALUES (@p0, 'CAB1', @p1, @p2, @p3)", "B3", "Kopi O'Neil", New Date(2026, 12, 3, 10, 15, 0), 9)
        Exec("dtcab_hr", "INSERT INTO pegawai VALUES (@p0, 'CAB1', @p1)", "P1", "Siti")
        ' tabel.txt drives the POS archive and tabel2.txt the personnel one; each # line names a
        ' table to export.
        File.WriteAllText(Path.Combine(RunDir, "tabel.txt"), "#barang" & vbCrLf & ">kode" & vbCrLf)
        File.WriteAllText(Path.Combine(RunDir, "tabel2.txt"), "#pegawai" & vbCrLf)
    End Sub

    ''' <summary>The head office's databases, holding another branch's rows and an old one of CAB1.</summary>
    Private Sub HeadOfficeDatabases(ByVal database As String)
        CreateDatabase(database, "CREATE TABLE barang (kode VARCHAR(10) PRIMARY KEY, branch VARCHAR(10), nama VARCHAR(40) NULL, tgl DATETIME, qty INT)")
        CreateDatabase("dtho_hr", "CREATE TABLE pegawai (nik VARCHAR(10) PRIMARY KEY, branch VARCHAR(10), nama VARCHAR(40))")
        ' X1 belongs to another branch and must survive every import, while OLD is a CAB1 row that
        ' the branch's DELETE must remove.
        Exec(database, "INSERT INTO barang VALUES ('X1', 'CAB2', 'Teh', '2026-11-30 07:00:00', 1), ('OLD', 'CAB1', 'Lama', '2026-01-01 00:00:00', 2)")
        Exec("dtho_hr", "INSERT INTO pegawai VALUES ('Q1', 'CAB2', 'Budi')")
    End Sub

    ''' <summary>Switches this machine's settings to the head office's and starts its tray.</summary>
    Private Function HeadOffice(ByVal database As String) As Form1
        ' Forms from the branch run are closed before the settings switch to mode "1" and a
        ' head-office tray starts.
        CloseForms()
        Setting("tray", "server", "1")
        Setting("tray", "dbpos", database)
        Setting("tray", "dbpersonalia", "dtho_hr")
        Setting("ftp", "backupfld", Folder("hobackup"))
        Setting("ftp", "backupfldp", Folder("hobackupp"))
        Return StartTray()
    End Function

    <Test>
    Public Sub TransferZipsTheListedTablesBacksThemUpAndUploadsThem()
        Branch("dtcab_pos")
        StartTray().TransferkeHO()

        Dim pos As String = "CAB1" & Stamp & ".zip", personal As String = "CAB1" & Stamp & "_personal.zip"
        ' Exactly two archives reach the FTP folder, one per table list, and nothing is left in
        ' the upload folder.
        CollectionAssert.AreEquivalent({pos, personal}, Directory.GetFiles(FtpDir).Select(AddressOf Path.GetFileName))
        Assert.IsTrue(File.Exists(Path.Combine(RunDir, "backup", pos)))
        Assert.IsTrue(File.Exists(Path.Combine(RunDir, "backupp", personal)))
        CollectionAssert.IsEmpty(Directory.GetFiles(Path.Combine(RunDir, "upload")))

        Dim unpacked As String = Folder("unpacked")
        ' The archives are password-protected, and each holds a text file with the archive's base
        ' name.
        SevenZip("-pZIP_PASSWORD e """ & Path.Combine(FtpDir, pos) & """ -o""" & unpacked & """")
        SevenZip("-pZIP_PASSWORD e """ & Path.Combine(FtpDir, personal) & """ -o""" & unpacked & """")
        Dim sql As String = File.ReadAllText(Path.Combine(unpacked, "CAB1" & Stamp & ".txt"))
        ' Each dump begins with the database name after # and deletes only this branch's rows
        ' before inserting, which is what lets a repeated load replace rows instead of hitting
        ' primary keys.
        StringAssert.StartsWith("#dtcab_pos" & vbCrLf & "DELETE FROM `barang` WHERE `branch`='CAB1';", sql)
        ' Even under id-ID, decimals keep a point (5 becomes 5.00) and the time parts are
        ' unpadded, so 8:30 is written as 8:30:0.
        StringAssert.Contains("('B1','CAB1','Gula','2026-12-1 8:30:0',5.00 )", sql)
        StringAssert.Contains("('B2','CAB1',null,'2026-12-2 9:0:0',7.00 )", sql)
        StringAssert.Contains("'Kopi O Neil'", sql)
        StringAssert.Contains("('P1','CAB1','Siti' );", File.ReadAllText(Path.Combine(unpacked, "CAB1" & Stamp & "_personal.txt")))
    End Sub

    <Test>
    Public Sub UpdateDataDariCabangReplacesTheBranchsRowsWhenTheSameDataComesTwice()
        Branch("dtcab_pos")
        HeadOfficeDatabases("dtho_pos")
        ' Two full rounds of branch transfer and head-office import; the second must not report an
        ' error even though the same keys are already present.
        For round As Integer = 1 To 2
            SiteSettings("2", "cab1", "dtcab_pos", "dtcab_hr")
            StartTray().TransferkeHO()
            Dim monitor As FrmMonitoring = UpdateFromBranches(HeadOffice("dtho_pos"))
            StringAssert.DoesNotContain("Error code", monitor.RtBox.Text)
        Next

        ' OLD is gone, X1 is kept, and each CAB1 row appears once after two loads.
        CollectionAssert.AreEquivalent({"B1|CAB1|Gula|5", "B2|CAB1|null|7", "B3|CAB1|Kopi O Neil|9", "X1|CAB2|Teh|1"}, Rows("dtho_pos", "SELECT kode, branch, nama, qty FROM barang"))
        CollectionAssert.AreEquivalent({"P1|CAB1|Siti", "Q1|CAB2|Budi"}, Rows("dtho_hr", "SELECT * FROM pegawai"))
        ' The import empties both the FTP and download folders, keeping copies only in the head
        ' office backup folders.
        CollectionAssert.IsEmpty(Directory.GetFiles(FtpDir))
        CollectionAssert.IsEmpty(Directory.GetFiles(Path.Combine(RunDir, "download")))
        Assert.IsTrue(File.Exists(Path.Combine(RunDir, "hobackup", "CAB1" & Stamp & ".zip")))
        Assert.IsTrue(File.Exists(Path.Combine(RunDir, "hobackupp", "CAB1" & Stamp & "_personal.zip")))
    End Sub
End Class
