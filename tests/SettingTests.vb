''' <summary>
''' Tests the tray program's start-up and settings from outside, through the inherited helpers, the
''' forms' own controls and the module-level variables. The settings form's Simpan buttons write
''' values that a later tray start reads back into globals, so the last test relies on its order of
''' save, reopen and start. One test instead launches the built program as its own process from a
''' foreign folder and waits for its settings file to appear under the redirected configuration
''' home.
''' </summary>
Public Class SettingTests
    Inherits TrayTest

    <Test>
    Public Sub StartShowsTheModesMenuOpensMonitoringAndAnimatesTheOnlineIcon()
        ' In mode "1" the test expects the branch-update menu item shown and the transfer item
        ' hidden.
        Setting("tray", "server", "1")
        Dim frm As New Form1
        frm.Show()
        Assert.IsTrue(frm.UpdateDataDariCabangToolStripMenuItem.Available)
        Assert.IsFalse(frm.TransferDataKeHOToolStripMenuItem.Available)
        Assert.AreEqual(1, Application.OpenForms.OfType(Of FrmMonitoring)().Count())
        Assert.IsTrue(BooOnline, "the internet stand-in answers through http_proxy")
        Dim first As Drawing.Icon = frm.NIcon.Icon
        ' The same Icon object is compared by reference, so the wait ends once a timer has swapped
        ' in any other icon.
        Assert.IsTrue(PumpUntil(Function() frm.NIcon.Icon IsNot first), "Timer2 sets the next icon")
    End Sub

    <Test>
    Public Sub StartedFromAnotherFolderTheProgramRunsInItsOwnAndReadsItsSettings()
        Dim home As String = Folder("home")
        ' UseShellExecute must be False for EnvironmentVariables to reach the child process.
        Dim start As New ProcessStartInfo("mono", """" & GetType(Form1).Assembly.Location & """") With {.UseShellExecute = False, .WorkingDirectory = Folder("elsewhere")}
        start.EnvironmentVariables("XDG_CONFIG_HOME") = home
        Dim program As Process = Process.Start(start)
        Dim copied As String = Path.Combine(home, "NorneMex", "myconfig.xml")
        ' The wait also ends if the program exits, so a crash fails the assert instead of hanging
        ' the run; a process still running is killed afterwards.
        PumpUntil(Function() File.Exists(copied) OrElse program.HasExited)
        If Not program.HasExited Then program.Kill()
        Assert.IsTrue(File.Exists(copied))
    End Sub

    <Test>
    Public Sub AboutShowsTheTitleAndVersionAndExitClosesTheProgram()
        Dim tray As Form1 = StartTray()
        tray.AboutToolStripMenuItem.PerformClick()
        Assert.AreEqual("DaldaTec Version 1.0.0.0", tray.NIcon.BalloonTipText)
        tray.ExitToolStripMenuItem.PerformClick()
        Assert.IsTrue(tray.IsDisposed)
        Assert.IsFalse(tray.NIcon.Visible, "the tray icon goes with the program")
    End Sub

    <Test>
    Public Sub BothSimpanButtonsStoreWhatWasTypedAndTheNextStartReadsItBack()
        Dim frm As New FrmSetting
        frm.Show()
        frm.TboxFtpServer.Text = "ftp.ho.example"
        frm.TboxFtpUser.Text = "cabang"
        frm.TboxFtpPass.Text = "rahasia"
        frm.TboxFtpPort.Text = "2122"
        frm.TboxFtpCab.Text = "CAB7"
        frm.BtnFtpSimpan.PerformClick()
        Assert.IsTrue(frm.IsDisposed)
        ' Read raw and decrypted here, so the stored value must be the encrypted form of what was
        ' typed.
        Assert.AreEqual("rahasia", Tray.DecryptText(Tray.F_setting01("ftp", "pass", "", False)))

        frm = New FrmSetting
        frm.Show()
        Assert.AreEqual({"Transfer ke HO", "DaldaTec"}, frm.TabCtrl.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
        Assert.AreEqual("cabang", frm.TboxFtpUser.Text)
        frm.TabCtrl.SelectedTab = frm.UltraTabPageControl2
        frm.CBoEMode.SelectedIndex = 1
        frm.TBoxEPos.Text = "pos_cab7"
        frm.BtnESimpan.PerformClick()
        ' Selecting index 1 of the mode box is expected to store "2".
        Assert.AreEqual("2", Tray.F_setting01("tray", "server", "", False))

        frm = New FrmSetting
        frm.Show()
        Assert.AreEqual("Server (Server Cabang)", frm.CBoEMode.Text)
        StartTray()
        Assert.AreEqual(2, IntServerTray)
        Assert.AreEqual("ftp.ho.example", StrFtpServerName)
        Assert.AreEqual("rahasia", StrFtpServerPassw)
        Assert.AreEqual(2122, IntFtpServerPort)
        Assert.AreEqual("CAB7", Strgbra)
        Assert.AreEqual("pos_cab7", StrDbPOS)
        Assert.AreEqual("", Tray.DecryptText("bukan sandi"), "an unreadable value decrypts to nothing")
    End Sub
End Class
