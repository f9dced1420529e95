Imports System.Threading

''' <summary>
''' What every test stands on: its own run folder as the current folder (the program reads
''' Myconfig.xml, tabel.txt and tabel2.txt there), a settings file made anew from Myconfig.xml,
''' an empty folder on the FTP stand-in (DALDATEC_FTP_DIR, port 2122) and MariaDB on 127.0.0.1
''' as user daldatec. tests/run sets these up.
''' </summary>
<Apartment(ApartmentState.STA), NonParallelizable>
Public MustInherit Class TrayTest
    Protected Const FtpPort As String = "2122"
    ''' <summary>
    ''' It is read once. Every SetUp deletes the files in this folder, so it must be set before the
    ''' tests run.
    ''' </summary>
    Protected Shared ReadOnly FtpDir As String = Environment.GetEnvironmentVariable("DALDATEC_FTP_DIR")
    ''' <summary>
    ''' This per-user file is moved aside by SetUp and written back by CleanUp.
    ''' </summary>
    Private Shared ReadOnly UserConfig As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "NorneMex", "myconfig.xml")
    Protected RunDir As String
    Protected Tray As New Global.DaldaTec.DaldaTec
    Private savedConfig As Byte()
    Private databases As New List(Of String)

    <SetUp>
    Public Sub MakeRunFolder()
        ' A new GUID-named folder for each test means no file left by an earlier test is seen.
        RunDir = Path.Combine(Path.GetTempPath(), "daldatec-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(RunDir)
        File.Copy(Path.Combine(TestContext.CurrentContext.TestDirectory, "Myconfig.xml"), Path.Combine(RunDir, "Myconfig.xml"))
        ' Relative paths used later, in the program and in the tests, resolve inside RunDir from
        ' here on.
        Environment.CurrentDirectory = RunDir
        If File.Exists(UserConfig) Then
            ' The bytes are kept in memory and the file removed; CleanUp deletes whatever the test
            ' wrote and restores them.
            savedConfig = File.ReadAllBytes(UserConfig)
            File.Delete(UserConfig)
        End If
        ' Only files at the top of the FTP folder are removed; subfolders and their contents stay.
        For Each f As String In Directory.GetFiles(FtpDir)
            File.Delete(f)
        Next
    End Sub

    <TearDown>
    Public Sub CleanUp()
        ' The forms are disposed first, before the databases and the run folder they may use are
        ' removed.
        CloseForms()
        For Each name As String In databases
            Exec("", "DROP DATABASE IF EXISTS `" & name & "`")
        Next
        ' The current folder leaves RunDir first, since on Windows a folder that is the process's
        ' current folder cannot be deleted.
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(RunDir, True)
        ' File.Delete does nothing when the file is missing, so this runs whether or not the test
        ' created one.
        File.Delete(UserConfig)
        If savedConfig IsNot Nothing Then File.WriteAllBytes(UserConfig, savedConfig)
    End Sub

    Protected Shared Sub CloseForms()
        ' ToList copies the collection first, because disposing a form removes it from OpenForms
        ' during the loop.
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            frm.Dispose()
        Next
    End Sub

    Protected Function Folder(ByVal name As String) As String
        Dim dir As String = Path.Combine(RunDir, name)
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    Protected Sub Setting(ByVal table As String, ByVal field As String, ByVal value As String)
        Tray.F_setting01(table, field, value, True)
    End Sub

    ''' <summary>Settings of a branch server or head office: the FTP stand-in, MariaDB, folders.</summary>
    Protected Sub SiteSettings(ByVal mode As String, ByVal branch As String, ByVal dbpos As String, ByVal dbpersonalia As String)
        Setting("tray", "server", mode)
        Setting("tray", "dbpos", dbpos)
        Setting("tray", "dbpersonalia", dbpersonalia)
        Setting("ftp", "server", Tray.EncryptText("127.0.0.1"))
        Setting("ftp", "user", Tray.EncryptText("cabang"))
        Setting("ftp", "pass", Tray.EncryptText("rahasia"))
        Setting("ftp", "port", FtpPort)
        ' Folder creates each folder under RunDir and returns its full path, so these settings
        ' hold absolute paths.
        Setting("ftp", "uploadfld", Folder("upload"))
        Setting("ftp", "downloadfld", Folder("download"))
        Setting("ftp", "backupfld", Folder("backup"))
        Setting("ftp", "backupfldp", Folder("backupp"))
        Setting("server", "name", "127.0.0.1")
        Setting("setting", "user", Tray.EncryptText("daldatec"))
        Setting("setting", "pass", Tray.EncryptText("daldatec"))
        Setting("setting", "branch", branch)
    End Sub

    ''' <summary>Starts the tray program as My.Application does, with its timers held.</summary>
    Protected Function StartTray() As Global.DaldaTec.Form1
        Dim frm As New Global.DaldaTec.Form1
        frm.Show()
        ' The timers are switched off right after Show, so only Tick drives the tray and the test
        ' controls each step.
        frm.Timer1.Enabled = False
        frm.Timer2.Enabled = False
        Return frm
    End Function

    ''' <summary>One tick of the tray's one-second timer.</summary>
    Protected Shared Sub Tick(ByVal frm As Global.DaldaTec.Form1)
        ' Timer1_Tick is not public, so reflection calls it on the test's thread with the form as
        ' sender, as the timer would.
        GetType(Global.DaldaTec.Form1).GetMethod("Timer1_Tick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {frm, EventArgs.Empty})
    End Sub

    ''' <summary>Clicks Update data dari Cabang and lets the head office's monitor work until it is done.</summary>
    Protected Shared Function UpdateFromBranches(ByVal tray As Global.DaldaTec.Form1) As Global.DaldaTec.FrmMonitoring
        ' Single fails the test unless exactly one FrmMonitoring is open.
        Dim monitor As Global.DaldaTec.FrmMonitoring = Application.OpenForms.OfType(Of Global.DaldaTec.FrmMonitoring)().Single()
        tray.UpdateDataDariCabangToolStripMenuItem.PerformClick()
        ' The update is done when BooUpdateDataDariCabang and the monitor's Booftpproses are both
        ' False. On a timeout, the monitor's log text becomes the failure message.
        Assert.IsTrue(PumpUntil(Function() Not BooUpdateDataDariCabang AndAlso Not monitor.Booftpproses), monitor.RtBox.Text)
        Return monitor
    End Function

    ''' <summary>Lets the forms' timers and events run until the condition holds (at most 30 s).</summary>
    Protected Shared Function PumpUntil(ByVal condition As Func(Of Boolean)) As Boolean
        Dim limit As Date = Now.AddSeconds(30)
        ' The condition is checked before each pump, so one that already holds returns at once. A
        ' 30 s limit with 20 ms sleeps gives at most about 1500 passes.
        Do Until condition() OrElse Now > limit
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        ' The condition is checked once more, so one met just as the limit passed still counts.
        Return condition()
    End Function

    Protected Sub CreateDatabase(ByVal name As String, ByVal ParamArray tables() As String)
        ' The name is recorded before the database is created, so CleanUp drops it even when a
        ' table statement throws.
        databases.Add(name)
        ' The drop clears a database with the same name left by an earlier run before it is
        ' created anew.
        Exec("", "DROP DATABASE IF EXISTS `" & name & "`; CREATE DATABASE `" & name & "`")
        For Each table As String In tables
            Exec(name, table)
        Next
    End Sub

    Protected Shared Sub Exec(ByVal database As String, ByVal sql As String, ByVal ParamArray values() As Object)
        Using con As New MySqlConnection("server=127.0.0.1;user id=daldatec;pwd=daldatec;database=" & database)
            con.Open()
            Dim cmd As New MySqlCommand(sql, con)
            For i As Integer = 0 To values.Length - 1
                ' The values bind in order as @p0, @p1 and so on, so the SQL must use those names.
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The rows of a query, each as its values joined by "|" (NULL as "null").</summary>
    Protected Shared Function Rows(ByVal database As String, ByVal sql As String) As List(Of String)
        Dim result As New List(Of String)
        Using con As New MySqlConnection("server=127.0.0.1;user id=daldatec;pwd=daldatec;database=" & database)
            con.Open()
            Using reader As MySqlDataReader = New MySqlCommand(sql, con).ExecuteReader()
                Do While reader.Read()
                    Dim values As New List(Of String)
                    For i As Integer = 0 To reader.FieldCount - 1
                        ' The invariant culture keeps values the same on any machine; 1.5 never
                        ' comes out as 1,5.
                        values.Add(If(reader.IsDBNull(i), "null", Convert.ToString(reader(i), Globalization.CultureInfo.InvariantCulture)))
                    Next
                    result.Add(String.Join("|", values))
                Loop
            End Using
        End Using
        Return result
    End Function

    ''' <summary>Runs Debian's 7za.</summary>
    Protected Shared Sub SevenZip(ByVal arguments As String)
        ' -y answers every prompt with yes, so 7za never waits for input.
        Dim p As Process = Process.Start(New ProcessStartInfo("7za", "-y " & arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Standard output is drained before WaitForExit, so a full pipe cannot stall 7za.
        p.StandardOutput.ReadToEnd()
        p.WaitForExit()
    End Sub
End Class
