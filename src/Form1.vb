Imports System.IO
Imports Chilkat
Imports MySql.Data.MySqlClient
Imports System.Net.Sockets
Imports System.Threading
Public Class Form1
    ''' <summary>
    ''' Shared progress window. Each transfer, download and correction routine replaces it with a
    ''' new instance and places it 182 by 110 pixels in from the bottom-right corner of the primary
    ''' screen's working area. The routine closes it when done, so this field only ever reaches the
    ''' most recent window.
    ''' </summary>
    Public FrmProgress1 As FrmProgress
    ''' <summary>
    ''' Helper used here to read settings, decrypt stored values and test connectivity. The dump
    ''' routines create their own instance only to build database connections.
    ''' </summary>
    Public DaldaTec1 As New DaldaTec
    ''' <summary>
    ''' Timer1 tick counter. It is reset to 0 every 300 ticks when connectivity is rechecked, and
    ''' the correction-script scan also keys off it with Mod 90.
    ''' </summary>
    Public Intinternetcount As Integer

    ''' <summary>
    ''' Timer1 tick counter. At 1800 ticks it triggers the scheduled program and correction updates,
    ''' and on every multiple of 60 it triggers the nornemex.exe version check. The manual update
    ''' menu item resets it to 0.
    ''' </summary>
    Public IntUpdateProgcount As Integer
    ''' <summary>
    ''' One-shot request flag checked by Timer1_Tick. When it is True, the next tick clears it and
    ''' asks the connected server for nornemex.exe.
    ''' </summary>
    Public BooNorneMexVerCab As Boolean
    ''' <summary>
    ''' Current tray-icon animation frame, kept between 0 and 7 by Timer2_Tick.
    ''' </summary>
    Public inticonhit As Int16

    ''' <summary>
    ''' Runs after Form1_Load has filled IntServerTray and the server settings. It greets the user
    ''' by time of day, adapts the menu to the mode, tests connectivity and opens the network side.
    ''' Only then does it start both timers, whose handlers depend on what is set up here.
    ''' </summary>
    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim ts As Date
        ts = Now
        Dim tscur As String
        tscur = ts.ToString("HHmm")
        ' "HHmm" gives a zero-padded four-character string, so string comparison follows clock
        ' order: 08:15 becomes "0815", which falls between "0600" and "0900". Times from "0000" to
        ' "0559" match no branch, so no greeting balloon appears then.
        If tscur >= "0600" And tscur <= "0900" Then
            NIcon.BalloonTipText = "Selamat Pagi" & vbCrLf & "Selamat Bekerja" & vbCrLf & My.Application.Info.Title & " " & String.Format("Version {0}", My.Application.Info.Version.ToString)
            NIcon.ShowBalloonTip(15)
        ElseIf tscur >= "0901" And tscur <= "1500" Then
            NIcon.BalloonTipText = "Selamat Siang" & vbCrLf & "Selamat Bekerja" & vbCrLf & My.Application.Info.Title & " " & String.Format("Version {0}", My.Application.Info.Version.ToString)
            NIcon.ShowBalloonTip(15)
        ElseIf tscur >= "1501" And tscur <= "1800" Then
            NIcon.BalloonTipText = "Selamat Sore" & vbCrLf & "Selamat Bekerja" & vbCrLf & My.Application.Info.Title & " " & String.Format("Version {0}", My.Application.Info.Version.ToString)
            NIcon.ShowBalloonTip(15)
        ElseIf tscur >= "1801" And tscur <= "2400" Then
            NIcon.BalloonTipText = "Selamat Malam" & vbCrLf & "Selamat Bekerja" & vbCrLf & My.Application.Info.Title & " " & String.Format("Version {0}", My.Application.Info.Version.ToString)
            NIcon.ShowBalloonTip(15)
        End If

        ' Mode 1 does the following: it hides the send, correction and price-update items, shows
        ' the item for updating from branches, and opens a monitoring window. Every other mode
        ' shows the send and correction items and hides the branch item. The price-update item is
        ' only touched in mode 1.
        If IntServerTray = 1 Then
            Me.TransferDataKeHOToolStripMenuItem.Visible = False
            Me.UpdateKoreksiDariHOToolStripMenuItem.Visible = False
            Me.UpdateHargaJualToolStripMenuItem.Visible = False
            Me.UpdateDataDariCabangToolStripMenuItem.Visible = True
            Dim frm As New FrmMonitoring
            frm.Show()
        Else
            Me.TransferDataKeHOToolStripMenuItem.Visible = True
            Me.UpdateKoreksiDariHOToolStripMenuItem.Visible = True
            Me.UpdateDataDariCabangToolStripMenuItem.Visible = False
        End If

        ' Initial connectivity state. Timer2 uses it to choose online or offline icon frames until
        ' Timer1 rechecks it every 300 ticks.
        BooOnline = DaldaTec1.GotInternet()

        ' Modes 1 and 2 listen for incoming connections. Any other value, including the default 0,
        ' connects out as a client to the branch server address and port.
        If IntServerTray = 1 Or IntServerTray = 2 Then
            ' The default port "1000" is only applied to the HO port. In mode 2, an empty branch
            ' port therefore still prevents the listener from being created.
            If StrPortserverHO = "" Then
                StrPortserverHO = "1000"
            End If

            ' Construction errors are swallowed so the tray form still opens. The listener then
            ' stays Nothing and none of its events fire.
            Try
                ' Mode 1 requires both the HO address and the HO port to be set, although only the
                ' port is passed in. Mode 2 applies the same rule to the branch address and port.
                If IntServerTray = 1 And Not StrIPserverHO = "" And Not StrPortserverHO = "" Then
                    listener = New clsListener(StrPortserverHO, 8192)
                End If
                If IntServerTray = 2 And Not StrIPserverCab = "" And Not StrPortserverCab = "" Then
                    listener = New clsListener(StrPortserverCab, 8192)
                End If
            Catch eer As Exception

            End Try
        Else
            ' If connecting fails, client stays Nothing. Later Send calls on it then throw, and
            ' every caller of Send catches that.
            Try
                client = New tcpConnection(StrIPserverCab, StrPortserverCab)
            Catch eer As Exception

            End Try

        End If
        ' The timers are switched on only after the mode, the connectivity flag and the network
        ' objects are set, because their handlers read all three.
        Timer1.Enabled = True
        Timer2.Enabled = True
    End Sub

    ''' <summary>
    ''' Loads every setting through DaldaTec1.F_setting01 into the shared globals used across the
    ''' form. CheckInstanceOfApp runs first, so a second running instance closes before anything is
    ''' read. Encrypted values (FTP host, user and password, database user and password) go through
    ''' DecryptText only when non-empty, so an empty setting stays empty.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckInstanceOfApp()
        Dim stringX As String = ""
        stringX = DaldaTec1.F_setting01("tray", "server", "", False)

        IntServerTray = 0
        ' A blank or non-numeric mode value leaves IntServerTray at 0, which Form1_Shown treats as
        ' client mode.
        If (stringX.Trim <> "") And (IsNumeric(stringX) = True) Then
            IntServerTray = stringX
        End If

        stringX = DaldaTec1.F_setting01("ftp", "server", "", False) 'decrypt
        StrFtpServerName = ""
        If stringX <> "" Then
            StrFtpServerName = DaldaTec1.DecryptText(stringX)
        End If

        StrFtpServerUser = ""
        stringX = ""
        stringX = DaldaTec1.F_setting01("ftp", "user", "", False) 'decrypt
        If stringX <> "" Then
            StrFtpServerUser = DaldaTec1.DecryptText(stringX)
        End If

        StrFtpServerPassw = ""
        stringX = ""
        stringX = DaldaTec1.F_setting01("ftp", "pass", "", False)
        If stringX <> "" Then
            StrFtpServerPassw = DaldaTec1.DecryptText(stringX)
        End If

        IntFtpServerPort = 0
        stringX = ""
        stringX = DaldaTec1.F_setting01("ftp", "port", "", False)
        If stringX <> "" Then
            ' Int turns the stored text into the port number, so "21" gives 21. A port of 0 keeps
            ' the FTP component's own default, because the FTP routines only assign the port when
            ' it is above 0.
            IntFtpServerPort = Int(stringX)
        End If

        ' The database server name is stored as plain text and is not decrypted.
        StrSvr = DaldaTec1.F_setting01("server", "name", "", False)
        StrUser = ""

        stringX = ""
        stringX = DaldaTec1.F_setting01("setting", "user", "", False)
        If stringX <> "" Then
            StrUser = DaldaTec1.DecryptText(stringX)
        End If
        StrPass = ""
        stringX = ""
        stringX = DaldaTec1.F_setting01("setting", "pass", "", False)
        If stringX <> "" Then
            StrPass = DaldaTec1.DecryptText(stringX)
        End If
        ' Branch code, upper-cased here. Dump file names and the DELETE filter use it as is, while
        ' the correction-file patterns lower-case it again.
        Strgbra = DaldaTec1.F_setting01("setting", "branch", "", False).ToUpper

        'STRING FTP
        StrFtpUploadFld = ""
        stringX = DaldaTec1.F_setting01("ftp", "uploadfld", "", False)
        If stringX <> "" Then
            StrFtpUploadFld = stringX
        End If
        ' A blank upload folder falls back to an "upload" subfolder of the current directory,
        ' which is created if needed.
        If StrFtpUploadFld.Trim = "" Then
            If Not Directory.Exists(Environment.CurrentDirectory.ToString & "\upload") Then
                Directory.CreateDirectory(Environment.CurrentDirectory.ToString & "\upload")
            End If
            StrFtpUploadFld = Environment.CurrentDirectory.ToString & "\upload\"
        End If

        ' Folder paths are concatenated directly with file names everywhere, so each one is forced
        ' to end in a backslash: "C:\data" becomes "C:\data\".
        If Not Microsoft.VisualBasic.Right(StrFtpUploadFld.Trim, 1) = "\" Then
            StrFtpUploadFld = StrFtpUploadFld & "\"
        End If

        StrFtpDownloadFld = ""
        stringX = DaldaTec1.F_setting01("ftp", "downloadfld", "", False)
        If stringX <> "" Then
            StrFtpDownloadFld = stringX
        End If
        If StrFtpDownloadFld.Trim = "" Then
            If Not Directory.Exists(Environment.CurrentDirectory.ToString & "\download") Then
                Directory.CreateDirectory(Environment.CurrentDirectory.ToString & "\download")
            End If
            StrFtpDownloadFld = Environment.CurrentDirectory.ToString & "\download\"
        End If

        If Not Microsoft.VisualBasic.Right(StrFtpDownloadFld.Trim, 1) = "\" Then
            StrFtpDownloadFld = StrFtpDownloadFld & "\"
        End If

        StrFtpBackupFld = ""
        stringX = DaldaTec1.F_setting01("ftp", "backupfld", "", False)

        If stringX <> "" Then
            StrFtpBackupFld = stringX
        End If
        ' Without a configured backup folder, zip copies go to the root of drive D.
        If StrFtpBackupFld = "" Then
            StrFtpBackupFld = "D:\"
        End If

        If Not Microsoft.VisualBasic.Right(StrFtpBackupFld.Trim, 1) = "\" Then
            StrFtpBackupFld = StrFtpBackupFld & "\"
        End If

        StrFtpBackupFldP = ""
        stringX = DaldaTec1.F_setting01("ftp", "backupfldp", "", False)

        If stringX <> "" Then
            StrFtpBackupFldP = stringX
        End If
        ' Personnel-dump backups fall back to the general backup folder, which already ends in a
        ' backslash.
        If StrFtpBackupFldP = "" Then
            StrFtpBackupFldP = StrFtpBackupFld
        End If

        If Not Microsoft.VisualBasic.Right(StrFtpBackupFldP.Trim, 1) = "\" Then
            StrFtpBackupFldP = StrFtpBackupFldP & "\"
        End If

        ' Selects which dumps TransferkeHO builds: 1 for the POS dump only, 2 for the personnel
        ' dump only, 3 for both. An unset value defaults to 3.
        stringX = DaldaTec1.F_setting01("ftp", "backupjnsdata", "", False)

        If stringX <> "" Then
            Intjenisdata = stringX
        Else
            Intjenisdata = 3

        End If

        ' Six upload times in "HHmm" form, one per weekday from Monday (jam1) to Saturday (jam6).
        ' Timer1_Tick ignores any value that is not exactly four numeric characters.
        StrTransferHOJam1 = ""
        stringX = DaldaTec1.F_setting01("ftp", "jam1", "", False)
        If stringX <> "" Then
            StrTransferHOJam1 = stringX
        End If

        StrTransferHOJam2 = ""
        stringX = DaldaTec1.F_setting01("ftp", "jam2", "", False)
        If stringX <> "" Then
            StrTransferHOJam2 = stringX
        End If

        StrTransferHOJam3 = ""
        stringX = DaldaTec1.F_setting01("ftp", "jam3", "", False)
        If stringX <> "" Then
            StrTransferHOJam3 = stringX
        End If

        StrTransferHOJam4 = ""
        stringX = DaldaTec1.F_setting01("ftp", "jam4", "", False)
        If stringX <> "" Then
            StrTransferHOJam4 = stringX
        End If

        StrTransferHOJam5 = ""
        stringX = DaldaTec1.F_setting01("ftp", "jam5", "", False)
        If stringX <> "" Then
            StrTransferHOJam5 = stringX
        End If

        StrTransferHOJam6 = ""
        stringX = DaldaTec1.F_setting01("ftp", "jam6", "", False)
        If stringX <> "" Then
            StrTransferHOJam6 = stringX
        End If

        ' Address and port of the HO server and the branch server. Form1_Shown uses them to decide
        ' whether to listen or to connect.
        StrIPserverHO = ""
        stringX = DaldaTec1.F_setting01("tray", "ipserverho", "", False)

        If stringX <> "" Then
            StrIPserverHO = stringX
        End If

        StrPortserverHO = ""

        stringX = DaldaTec1.F_setting01("tray", "portserverho", "", False)

        If stringX <> "" Then
            StrPortserverHO = stringX
        End If

        StrIPserverCab = ""

        stringX = DaldaTec1.F_setting01("tray", "ipservercab", "", False)

        If stringX <> "" Then
            StrIPserverCab = stringX
        End If

        StrPortserverCab = ""

        stringX = DaldaTec1.F_setting01("tray", "portservercab", "", False)

        If stringX <> "" Then
            StrPortserverCab = stringX
        End If

        ' Names of the POS and personnel databases, which FTransferData_all and FTransferData_all1
        ' dump.
        StrDbPOS = ""
        stringX = DaldaTec1.F_setting01("tray", "dbpos", "", False)
        If stringX <> "" Then
            StrDbPOS = stringX
        End If

        StrDbPersonalia = ""
        stringX = DaldaTec1.F_setting01("tray", "dbpersonalia", "", False)
        If stringX <> "" Then
            StrDbPersonalia = stringX
        End If

        ' Scheduled-transfer state. "1" means ready, "2" is set by TransferkeHO while it runs, and
        ' "3" means finished. Timer1_Tick returns "3" to "1" once the scheduled minute has passed.
        StrStaTransferkeHO = "1"

        Intinternetcount = 0

        inticonhit = 0

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hiding the notify icon on close removes it from the tray at once, instead of leaving a stale
    ''' icon until the mouse passes over it.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        NIcon.Visible = False
    End Sub

    ''' <summary>
    ''' A manual transfer bypasses the weekday schedule and the ready-state check, but still
    ''' requires GotInternet to report a connection. Any exception during the transfer is swallowed.
    ''' </summary>
    Private Sub TransferDataKeHOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransferDataKeHOToolStripMenuItem.Click
        Try
            If DaldaTec1.GotInternet() = True Then
                TransferkeHO()
            Else
                MessageBox.Show("Tidak ada koneksi Internet")
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Uploads one file from the upload folder to the FTP server under the same name, showing
    ''' progress while the background transfer runs. Early exits return False, the default for a
    ''' Boolean function. Once the transfer has finished, whether it succeeded, failed or was
    ''' aborted, the function returns True. TransferkeHO's retry loop therefore repeats only when
    ''' unlocking, connecting or starting fails.
    ''' </summary>
    Public Function ChilkatUploadFtp(ByVal strfilename As String) As Boolean
        Dim ftpX As New Chilkat.Ftp2()
        Dim sFile As String
        Dim rFile As String

        Dim b As Boolean
        ' The component must be unlocked before any other call; a failed unlock returns False.
        b = ftpX.UnlockComponent("CHILKAT_UNLOCK_CODE")
        If (b = False) Then Exit Function

        ftpX.Hostname = StrFtpServerName
        ftpX.Username = StrFtpServerUser
        ftpX.Password = StrFtpServerPassw
        If IntFtpServerPort > 0 Then
            ftpX.Port = IntFtpServerPort
        End If
        b = ftpX.Connect()
        If (b <> True) Then Exit Function

        sFile = StrFtpUploadFld.Trim & strfilename.Trim
        rFile = strfilename.Trim
        Dim fil As New System.IO.FileInfo(sFile)

        ' Starts the upload in the background so the loop below can poll progress while the form
        ' stays responsive.
        b = ftpX.AsyncPutFileStart(sFile, rFile)
        If (b <> True) Then Exit Function

        FrmProgress1 = New FrmProgress
        Dim px, py As Integer
        px = Screen.PrimaryScreen.WorkingArea.Width - 182
        py = Screen.PrimaryScreen.WorkingArea.Height - 110
        FrmProgress1.Location = New Point(px, py)
        BooFrmProgress = True
        FrmProgress1.Text = "Transfer Data ke HO (Upload to server " & strfilename & " )"
        FrmProgress1.TopMost = True
        FrmProgress1.Show()

        ' Polls every 50 ms. Application.DoEvents lets the form and its timers run in the
        ' meantime, which is why TransferkeHO sets state "2" before uploading. If BooFrmProgress
        ' is cleared during the loop, the transfer is aborted.
        Do Until ftpX.AsyncFinished = True
            System.Threading.Thread.Sleep(50)
            Application.DoEvents()
            FrmProgress1.Label1.Text = "Bytes/Second: " & Convert.ToString(ftpX.UploadRate) _
                & vbCrLf & "Bytes Received: " & Convert.ToString(ftpX.AsyncBytesSent)
            FrmProgress1.Label1.Refresh()

            Try
                ' Percentage of bytes sent: 512000 of 2048000 bytes gives 25. If the computation
                ' throws, for example for a zero-length file or a value the bar rejects, the bar
                ' is shown full.
                FrmProgress1.PBar1.Value = Int((CDbl(ftpX.AsyncBytesSent) / CDbl(fil.Length)) * 100)
            Catch ex As Exception
                FrmProgress1.PBar1.Value = 100
            End Try

            FrmProgress1.PBar1.Refresh()
            If BooFrmProgress = False Then
                ftpX.AsyncAbort()
            End If

        Loop

        FrmProgress1.Close()

        ' The local zip is deleted only after a successful upload; otherwise it stays in the
        ' upload folder.
        If Not ftpX.AsyncSuccess Then
        Else
            If File.Exists(sFile) Then
                Try
                    File.Delete(sFile)
                Catch ex As Exception

                End Try

            End If
        End If

        ftpX.Disconnect()

        Return True

    End Function

    ''' <summary>
    ''' Opens a new settings window on each click.
    ''' </summary>
    Private Sub SettingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingToolStripMenuItem.Click
        Dim frm As New FrmSetting
        frm.Show()
    End Sub

    ''' <summary>
    ''' Animates the tray icon with resources "icon1" to "icon7" while online and "icono1" to
    ''' "icono7" while offline. The counter is incremented before use and reset after frame 7, so
    ''' frames run 1, 2, …, 7, then 1 again. Lookup errors are swallowed, so one bad frame does not
    ''' stop the animation.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Try
            inticonhit = inticonhit + 1
            If BooOnline = True Then
                NIcon.Icon = My.Resources.ResourceManager.GetObject("icon" & inticonhit)
            Else
                NIcon.Icon = My.Resources.ResourceManager.GetObject("icono" & inticonhit)
            End If

            If inticonhit = 7 Then
                inticonhit = 0
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Drives all background work from two tick counters: the connectivity recheck, scheduled
    ''' downloads or program requests, the nornemex.exe replacement check, the weekday upload
    ''' schedule and applying downloaded correction scripts. Each block has its own Try, so a
    ''' failure in one does not skip the others.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Intinternetcount = Intinternetcount + 1
        IntUpdateProgcount = IntUpdateProgcount + 1
        Try
            ' Every 300 ticks, connectivity is rechecked and a static icon is set. Timer2 replaces
            ' that icon with its next animation frame on its following tick.
            If Intinternetcount >= 300 Then
                Intinternetcount = 0
                BooOnline = DaldaTec1.GotInternet()
                If BooOnline = False Then
                    NIcon.Icon = My.Resources.icono1
                Else
                    NIcon.Icon = My.Resources.Icon1
                End If

            End If
        Catch ex As Exception

        End Try

        Try
            ' Every 1800 ticks, mode 2 fetches the program archive and correction archives by FTP.
            ' Mode 3 asks the server over the client connection for nornemex.exe, and
            ' client_DataReceived saves it into the download folder. Other modes do nothing here.
            If IntUpdateProgcount >= 1800 Then
                IntUpdateProgcount = 0
                Select Case IntServerTray
                    Case 2
                        ChilkatDownloadFtp_Program()
                        ChilkatDownloadFtp_Koreksi()

                    Case 3
                        client.Send(Requests.DataFile, "nornemex.exe")
                End Select
            End If

        Catch ex As Exception

        End Try

        ' The flag is cleared before sending, so a failing send is not retried on every tick.
        If BooNorneMexVerCab = True Then
            BooNorneMexVerCab = False
            Try
                client.Send(Requests.DataFile, "nornemex.exe")
            Catch eer As Exception

            End Try

        End If
        ' IntUpdateProgcount resets at 1800, a multiple of 60, so this check runs every 60 ticks.
        ' It compares nornemex.exe in the current directory with the copy in the download folder.
        ' If either file is missing, GetVersionInfo throws and the whole check is skipped.
        If IntUpdateProgcount Mod 60 = 0 Then
            Try
                Dim file_path As String = Environment.CurrentDirectory.ToString & "\nornemex.exe"
                Dim VersionInfo_Old As FileVersionInfo = FileVersionInfo.GetVersionInfo(file_path)

                Dim file_pathDownload As String = StrFtpDownloadFld & "nornemex.exe"
                Dim VersionInfo_New As FileVersionInfo = FileVersionInfo.GetVersionInfo(file_pathDownload)
                If New Version(VersionInfo_Old.FileVersion) < New Version(VersionInfo_New.FileVersion) Then
                    Try
                        ' The copy fails while nornemex.exe is running and locked. The downloaded
                        ' copy is then kept, and the balloon asks the user to close the program so
                        ' a later check can finish the replacement.
                        File.Copy(file_pathDownload, file_path, True)
                        File.Delete(file_pathDownload)
                        NIcon.BalloonTipText = "NorneMex versi terbaru " & VersionInfo_New.FileVersion & vbCrLf & " telah di update"
                        NIcon.ShowBalloonTip(10)
                    Catch ex As Exception
                        NIcon.BalloonTipText = "Ada NorneMex versi terbaru " & VersionInfo_New.FileVersion & vbCrLf & " Tolong matikan program NorneMex untuk update otomatis (tunggu 2 menit)"
                        NIcon.ShowBalloonTip(10)
                    End Try
                Else
                    ' A downloaded copy that is not newer is deleted, so it is not compared again.
                    Try
                        File.Delete(file_pathDownload)
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception
            End Try
        End If

        ' Weekday upload schedule for mode 2. Each configured "HHmm" value is split with Left and
        ' Right into hour and minute, so "0730" becomes 7 and 30, and compared with the current
        ' time. Sunday has no case, so nothing is scheduled then.
        If IntServerTray = 2 Then

            Try
                Dim ts As Date
                ts = Now

                Select Case ts.DayOfWeek
                    Case DayOfWeek.Monday
                        ' The timer ticks several times within the matching minute, so only the
                        ' ready state "1" starts TransferkeHO, which leaves "3" behind. Once the
                        ' minute has passed, the Else branch turns "3" back into "1". Example: a
                        ' transfer starts at 07:30 and ends at 07:34, and the 07:34 tick resets
                        ' the state. A transfer that ends within 07:30 does not run again that
                        ' minute.
                        If StrTransferHOJam1.Length = 4 And IsNumeric(StrTransferHOJam1) Then
                            If Now.Hour = Int(Microsoft.VisualBasic.Left(StrTransferHOJam1, 2)) And Now.Minute = Int(Microsoft.VisualBasic.Right(StrTransferHOJam1, 2)) Then
                                If StrStaTransferkeHO = "1" Then
                                    TransferkeHO()

                                End If
                            Else
                                If StrStaTransferkeHO = "3" Then
                                    StrStaTransferkeHO = "1"
                                End If

                            End If
                        End If

                    Case DayOfWeek.Tuesday
                        ' Tuesday follows the Monday rule using StrTransferHOJam2; Wednesday to
                        ' Saturday use jam3 to jam6 in the same way.
                        If StrTransferHOJam2.Length = 4 And IsNumeric(StrTransferHOJam2) Then
                            If Now.Hour = Int(Microsoft.VisualBasic.Left(StrTransferHOJam2, 2)) And Now.Minute = Int(Microsoft.VisualBasic.Right(StrTransferHOJam2, 2)) Then
                                If StrStaTransferkeHO = "1" Then
                                    TransferkeHO()

                                End If
                            Else
                                If StrStaTransferkeHO = "3" Then
                                    StrStaTransferkeHO = "1"
                                End If

                            End If
                        End If
                    Case DayOfWeek.Wednesday
                        If StrTransferHOJam3.Length = 4 And IsNumeric(StrTransferHOJam3) Then
                            If Now.Hour = Int(Microsoft.VisualBasic.Left(StrTransferHOJam3, 2)) And Now.Minute = Int(Microsoft.VisualBasic.Right(StrTransferHOJam3, 2)) Then
                                If StrStaTransferkeHO = "1" Then
                                    TransferkeHO()

                                End If
                            Else
                                If StrStaTransferkeHO = "3" Then
                                    StrStaTransferkeHO = "1"
                                End If

                            End If
                        End If

                    Case DayOfWeek.Thursday
                        If StrTransferHOJam4.Length = 4 And IsNumeric(StrTransferHOJam4) Then
                            If Now.Hour = Int(Microsoft.VisualBasic.Left(StrTransferHOJam4, 2)) And Now.Minute = Int(Microsoft.VisualBasic.Right(StrTransferHOJam4, 2)) Then
                                If StrStaTransferkeHO = "1" Then
                                    TransferkeHO()

                                End If
                            Else
                                If StrStaTransferkeHO = "3" Then
                                    StrStaTransferkeHO = "1"
                                End If

                            End If
                        End If
                    Case DayOfWeek.Friday
                        If StrTransferHOJam5.Length = 4 And IsNumeric(StrTransferHOJam5) Then
                            If Now.Hour = Int(Microsoft.VisualBasic.Left(StrTransferHOJam5, 2)) And Now.Minute = Int(Microsoft.VisualBasic.Right(StrTransferHOJam5, 2)) Then
                                If StrStaTransferkeHO = "1" Then
                                    TransferkeHO()

                                End If
                            Else
                                If StrStaTransferkeHO = "3" Then
                                    StrStaTransferkeHO = "1"
                                End If
                            End If
                        End If
                    Case DayOfWeek.Saturday
                        If StrTransferHOJam6.Length = 4 And IsNumeric(StrTransferHOJam6) Then
                            If Now.Hour = Int(Microsoft.VisualBasic.Left(StrTransferHOJam6, 2)) And Now.Minute = Int(Microsoft.VisualBasic.Right(StrTransferHOJam6, 2)) Then
                                If StrStaTransferkeHO = "1" Then
                                    TransferkeHO()

                                End If
                            Else
                                If StrStaTransferkeHO = "3" Then
                                    StrStaTransferkeHO = "1"
                                End If

                            End If
                        End If
                End Select
            Catch er As Exception

            End Try

        End If

        ' Applies correction scripts in mode 2. Intinternetcount is reset to 0 at 300 earlier in
        ' the same tick, so this scan runs at counts 0, 90, 180 and 270. That is four times per
        ' 300 ticks, with the last two 30 ticks apart.
        If IntServerTray = 2 Then
            If Intinternetcount Mod 90 = 0 Then
                Try
                    Dim di As New IO.DirectoryInfo(StrFtpDownloadFld)
                    ' Looks for "koreksi_<branch>*.sql" files, with the branch code lower-cased.
                    ' ChilkatDownloadFtp_Koreksi extracts these scripts into the download folder.
                    Dim aryFi As IO.FileInfo() = di.GetFiles("koreksi_" + Strgbra.ToLower.Trim + "*.sql")
                    Dim fi As IO.FileInfo
                    For Each fi In aryFi
                        Try
                            ' Each script gets at most three FUpdate_koreksi calls: IntTry is 1, 2
                            ' and 3 before each call, and 4 exits the Try. That exit skips the
                            ' delete, so a script that keeps failing stays for the next scan.
                            ' Every retry runs the whole file again from its first line.
                            Dim IntTry As Integer = 0
                            Do
                                IntTry = IntTry + 1
                                If IntTry > 3 Then Exit Try
                            Loop Until Me.FUpdate_koreksi(StrFtpDownloadFld.Trim & fi.Name) = True
                            ' A script is deleted only after an attempt has returned True.
                            If File.Exists(StrFtpDownloadFld.Trim & fi.Name) Then
                                File.Delete(StrFtpDownloadFld.Trim & fi.Name)
                            End If
                        Catch eer As Exception

                        End Try

                    Next
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the configured dumps, then backs up and uploads every zip in the upload folder. The
    ''' state goes to "2" first, so timer ticks pumped during the uploads cannot start another
    ''' scheduled run. It goes to "3" at the end.
    ''' </summary>
    Sub TransferkeHO()
        NIcon.BalloonTipText = "Proses Transfer ke HO di mulai"
        NIcon.ShowBalloonTip(5)

        StrStaTransferkeHO = "2"

        ' Both dump functions return True on every path that completes, so each loop body runs
        ' once. An exception thrown out of a dump is caught here, and the other dump and the
        ' uploads still go ahead.
        If Intjenisdata = 1 Or Intjenisdata = 3 Then
            Try
                Do
                Loop Until Me.FTransferData_all = True
            Catch ex As Exception

            End Try

        End If
        If Intjenisdata = 2 Or Intjenisdata = 3 Then
            Try
                Do
                Loop Until Me.FTransferData_all1 = True
            Catch ex As Exception

            End Try

        End If

        Dim di As New IO.DirectoryInfo(StrFtpUploadFld)
        ' Every zip present in the upload folder is sent, including ones left behind by earlier
        ' failed uploads, not only those just built.
        Dim aryFi As IO.FileInfo() = di.GetFiles("*.zip")
        Dim fi As IO.FileInfo


        For Each fi In aryFi
            ' Zips from FTransferData_all1 have "personal" in their name and go to the personnel
            ' backup folder; all others go to the general backup folder. File.Copy does not
            ' overwrite, so a name that already exists in the backup folder shows a failure
            ' balloon. The upload still proceeds.
            If fi.Name.Contains("personal") = True Then
                If StrFtpBackupFldP.Trim <> "" Then
                    Try
                        File.Copy(StrFtpUploadFld & fi.Name, StrFtpBackupFldP & fi.Name)
                    Catch errs As Exception
                        NIcon.BalloonTipText = "Proses Transfer File " & fi.Name & " GAGAL"
                        NIcon.ShowBalloonTip(5)
                    End Try
                End If
            Else
                If StrFtpBackupFld.Trim <> "" Then
                    Try
                        File.Copy(StrFtpUploadFld & fi.Name, StrFtpBackupFld & fi.Name)
                    Catch errs As Exception
                        NIcon.BalloonTipText = "Proses Transfer File " & fi.Name & " GAGAL"
                        NIcon.ShowBalloonTip(5)
                    End Try
                End If
            End If
            ' At most three upload attempts: IntTry 1 to 3 call ChilkatUploadFtp, and 4 leaves the
            ' loop. Because that function returns True once a transfer has run, retries happen
            ' only for unlock, connect or start failures.
            Dim IntTry As Integer = 0
            Do
                IntTry = IntTry + 1
                If IntTry > 3 Then Exit Do
            Loop Until Me.ChilkatUploadFtp(fi.Name.Trim) = True

        Next

        StrStaTransferkeHO = "3"
        NIcon.BalloonTipText = "Proses Transfer ke HO Selesai"
        NIcon.ShowBalloonTip(5)
    End Sub


    ''' <summary>
    ''' Dumps every table listed in tabel.txt from the POS database into a SQL script, zips it into
    ''' the upload folder and deletes the script. It always reaches its single Return True, so a
    ''' failed connection shows only as no zip being made.
    ''' </summary>
    Public Function FTransferData_all() As Boolean

        Me.Cursor = Cursors.WaitCursor
        FrmProgress1 = New FrmProgress
        Dim px, py As Integer
        px = Screen.PrimaryScreen.WorkingArea.Width - 182
        py = Screen.PrimaryScreen.WorkingArea.Height - 110
        FrmProgress1.Location = New Point(px, py)
        BooFrmProgress = True
        FrmProgress1.Text = "Transfer Data ke HO"
        FrmProgress1.TopMost = True
        FrmProgress1.Show()

        Dim col1 As New DataColumn
        Dim col2 As New DataColumn
        ' Table list. Column 0 holds the table name and column 1 a key; both are read by index,
        ' and only the name is used for the dump.
        Dim tblkey As New DataTable
        col1.Caption = "tabel"
        col2.Caption = "key"
        tblkey.Columns.Add(col1)
        tblkey.Columns.Add(col2)

        Dim fl1 As String
        Dim ResponseData As Boolean = False

        fl1 = Environment.CurrentDirectory.ToString & "\tabel.txt"

        Try
            Dim sr1 As New StreamReader(fl1)

            Dim f1line As String
            Dim f11line As String
            Dim f12line As String
            Dim Booadatabl As Boolean

            f11line = ""
            f12line = ""

            ' In tabel.txt, a "#name" line adds a table (duplicates are ignored) and a ">value"
            ' line sets the key of the most recent "#" table. Blank lines and other lines are
            ' ignored. A ">" line before any "#" line matches no row.
            Do While sr1.Peek() <> -1
                f1line = ""
                f1line = sr1.ReadLine()

                If f1line.Trim <> "" Then
                    Select Case Microsoft.VisualBasic.Left(f1line, 1)
                        Case "#"
                            f11line = ""
                            f11line = Microsoft.VisualBasic.Right(f1line, f1line.Length - 1)

                            Booadatabl = False
                            For Each row As DataRow In tblkey.Rows
                                If row.Item(0) = f11line Then
                                    Booadatabl = True
                                    Exit For
                                End If
                            Next

                            If Booadatabl = False Then
                                Dim row As DataRow = tblkey.NewRow()
                                row.Item(0) = f11line
                                row.Item(1) = ""
                                tblkey.Rows.Add(row)
                            End If

                        Case ">"
                            f12line = ""
                            f12line = Microsoft.VisualBasic.Right(f1line, f1line.Length - 1)

                            For Each row As DataRow In tblkey.Rows
                                If row.Item(0) = f11line Then
                                    row.Item(1) = f12line
                                    Exit For
                                End If
                            Next

                    End Select
                End If

            Loop
            sr1.Close()
        Catch ex As Exception
            MessageBox.Show("Error Code : " & ex.Message)
        End Try


        ' The script and the zip are named after the branch code plus two-digit day, two-digit
        ' month and four-digit year. Right("0" & 5, 2) gives "05", so branch "ABC" on day 5 of
        ' month 3 gives "ABC0503" followed by the year. An existing script with that name is
        ' deleted first so the writer starts empty.
        fl1 = Environment.CurrentDirectory.ToString & "\" & Strgbra.Trim & Microsoft.VisualBasic.Right("0" & Now.Day, 2) & Microsoft.VisualBasic.Right("0" & Now.Month, 2) & Now.Year & ".txt"
        Dim fileContentszip As String = StrFtpUploadFld & Strgbra.Trim & Microsoft.VisualBasic.Right("0" & Now.Day, 2) & Microsoft.VisualBasic.Right("0" & Now.Month, 2) & Now.Year & ".zip"


        If File.Exists(fl1) Then
            Try
                File.Delete(fl1)
            Catch ex As Exception
                MessageBox.Show("Error Code : " & ex.Message)
            End Try
        End If

        Dim con As New MySqlConnection

        Dim conf As New DaldaTec
        con = conf.F_con(StrSvr, StrUser, StrPass, StrDbPOS)

        Dim sw As New StreamWriter(fl1)
        ' The date picker only holds datetime values while they are formatted. A value it cannot
        ' accept, such as NULL or one before its minimum date, throws, and the field is written as
        ' null.
        Dim dtp As New DateTimePicker

        Try

            con.Open()
            Dim query As String
            Dim cmdx As MySqlCommand
            Dim dtrs As MySqlDataReader
            Dim fld As Integer
            Dim fldcount As Integer
            Dim tblno As Integer
            Dim strfld As String
            Dim strInspre As String
            Dim tbl As String

            Dim Booneww As Boolean

            fldcount = 0
            fld = 0
            tblno = 0
            strfld = ""
            strInspre = ""

            tbl = ""
            Booneww = True

            ' The first line of the script names the source database; each table's block follows
            ' it.
            sw.Write("#" & StrDbPOS & vbCrLf)
            For Each p As DataRow In tblkey.Rows
                tbl = p(0)

                Booneww = True
                tblno = tblno + 1

                FrmProgress1.Label1.Text = "Zip data POS " & vbCrLf & "Tabel ke " & tblno & " / " & tblkey.Rows.Count & vbCrLf & tbl
                FrmProgress1.Label1.Refresh()
                Try

                    ' Progress follows tables, not rows: table 3 of 12 shows 25.
                    FrmProgress1.PBar1.Value = Int((CDbl(tblno) / CDbl(tblkey.Rows.Count)) * 100)
                Catch ex As Exception

                    FrmProgress1.PBar1.Value = 100
                End Try
                FrmProgress1.PBar1.Refresh()


                Try

                    ' A table that cannot be read has its reader closed and is skipped; the dump
                    ' continues with the next table.
                    query = "SELECT * FROM `" + tbl.Trim + "`"
                    cmdx = New MySqlCommand(query, con)
                    dtrs = cmdx.ExecuteReader()
                    fldcount = 0
                    fld = 0
                    strfld = ""
                    strInspre = ""
                    ' Each table block first deletes the branch's rows on the receiving side and
                    ' commits. Loading the script therefore replaces those rows instead of
                    ' duplicating them. An empty table writes only these two lines.
                    sw.Write("DELETE FROM `" & tbl.Trim & "` WHERE `branch`='" & Strgbra & "'; " & vbCrLf)
                    sw.Write("COMMIT; " & vbCrLf)

                    ' Rows are written one iteration late: strfld holds the previous row, and the
                    ' first row only builds the column list and its own values. fld counts rows in
                    ' the current INSERT; the 100th row ends it with ");" and COMMIT, and the next
                    ' row opens a new INSERT. With 3 rows: header, rows 1 and 2 ending in ",",
                    ' then after the loop row 3 ending in ";" plus COMMIT.
                    Do While dtrs.Read()
                        If Not strInspre.Trim = "" Then
                            If Booneww = True Or fld >= 100 Then
                                fld = 0
                                sw.Write("INSERT INTO `" & tbl.Trim & "` " & "(" & strInspre & ") VALUES " & vbCrLf)
                                Booneww = False
                            End If

                            If Not strfld.Trim = "" Then
                                fld = fld + 1
                                If fld >= 100 Then
                                    sw.Write(" (" & strfld & " );" & vbCrLf)
                                    sw.Write("COMMIT; " & vbCrLf)
                                    sw.Write("" & vbCrLf)
                                Else
                                    sw.Write(" (" & strfld & " )," & vbCrLf)
                                End If
                            End If
                        End If

                        ' Column names are read once per table, on its first row.
                        If fldcount = 0 Then
                            fldcount = dtrs.FieldCount
                            strInspre = ""
                            For i = 0 To fldcount - 1
                                If strInspre.Trim = "" Then
                                    strInspre = "`" & dtrs.GetName(i).ToString.Trim & "`"
                                Else
                                    strInspre = strInspre & ",`" & dtrs.GetName(i).ToString.Trim & "`"
                                End If
                            Next
                        End If
                        strfld = ""
                        For i = 0 To fldcount - 1
                            Dim strX As String = ""

                            Try

                                ' Values are rendered according to the .NET type the reader
                                ' reports. Strings are trimmed, backslashes are doubled and single
                                ' quotes are replaced by spaces before quoting, so it's becomes
                                ' 'it s'.
                                strX = dtrs.GetFieldType(i).Name.ToString.ToLower.Trim
                                If strX = "string" Then
                                    strX = IIf(IsDBNull(dtrs(i)), "null", dtrs(i).ToString.Trim)
                                    If Not strX.Trim = "null" Then
                                        strX = strX.Replace("\", "\\")
                                        strX = strX.Replace("'", " ")
                                        strX = "'" + strX + "'"
                                    End If
                                ElseIf strX = "datetime" Then
                                    dtp.Value = dtrs(i)
                                    ' Datetimes become 'year-month-day hour:minute:second' without
                                    ' zero padding, so 7:04:09 is written as 7:4:9.
                                    strX = "'" & dtp.Value.Year & "-" & dtp.Value.Month & "-" & dtp.Value.Day & " " & dtp.Value.Hour & ":" & dtp.Value.Minute & ":" & dtp.Value.Second & "'"
                                Else
                                    ' Other types use the invariant culture, so 1234.5 is written
                                    ' with a dot whatever the regional settings; NULL becomes
                                    ' null.
                                    strX = IIf(IsDBNull(dtrs(i)), "null", Convert.ToString(dtrs(i), Globalization.CultureInfo.InvariantCulture))
                                End If
                            Catch ex As Exception
                                strX = "null"
                            End Try

                            If strfld = "" Then
                                strfld = strX
                            Else
                                strfld = strfld & "," & strX
                            End If
                        Next


                    Loop
                    dtrs.Close()

                    ' Writes the last buffered row and ends the statement with ";" and COMMIT. If
                    ' the previous INSERT closed at 100 rows, a new INSERT header is written
                    ' first.
                    If strInspre.Trim <> "" And strfld.Trim <> "" Then
                        If Booneww = True Or fld >= 100 Then
                            fld = 0
                            sw.Write("INSERT INTO `" & tbl.Trim & "` " & "(" & strInspre & ") VALUES " & vbCrLf)
                            Booneww = False
                        End If
                        fld = fld + 1
                        sw.Write(" (" & strfld & " );" & vbCrLf)
                        sw.Write("COMMIT; " & vbCrLf)
                        sw.Write("" & vbCrLf)
                    End If
                Catch ex As Exception
                    If dtrs IsNot Nothing Then dtrs.Close()
                End Try
            Next

        Catch ex As Exception
            ' ResponseData True marks a failure outside the per-table handling, such as the
            ' connection not opening. The script is then deleted instead of zipped.
            ResponseData = True
        End Try
        con.Close()
        sw.Close()

        If ResponseData = False Then
            Try
                Dim compressProcess As New Process()
                Dim compressStartInfo As New ProcessStartInfo()
                ' 7za.exe adds the script to a password-protected zip using the "a" command and
                ' the "-p" switch. WaitForExit ensures the archive is complete before the script
                ' is deleted and before TransferkeHO lists the zips.
                compressStartInfo.FileName = "7za.exe"
                compressStartInfo.Arguments = "a -pZIP_PASSWORD """ & fileContentszip _
                    & """ """ & fl1 & """"
                compressProcess.StartInfo = compressStartInfo
                compressProcess.Start()
                compressProcess.WaitForExit()

                If File.Exists(fl1) Then
                    Try
                        File.Delete(fl1)
                    Catch ex As Exception

                    End Try

                End If
            Catch ex As Exception
                MessageBox.Show("Error code " & ex.Message)
            End Try

        Else
            Try
                If File.Exists(fl1) Then
                    Try
                        File.Delete(fl1)
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try
        End If
        Me.Cursor = Cursors.Default
        FrmProgress1.Close()
        Return True
    End Function
    ''' <summary>
    ''' Produces the same kind of dump as FTransferData_all, for the personnel database, driven by
    ''' tabel2.txt. It produces "_personal" files, which TransferkeHO sends to the personnel backup
    ''' folder. Unlike the POS dump, it refuses to run without its table list and writes no
    ''' database-name line before the tables.
    ''' </summary>
    Public Function FTransferData_all1() As Boolean

        Me.Cursor = Cursors.WaitCursor
        FrmProgress1 = New FrmProgress
        Dim px, py As Integer
        px = Screen.PrimaryScreen.WorkingArea.Width - 182
        py = Screen.PrimaryScreen.WorkingArea.Height - 110
        FrmProgress1.Location = New Point(px, py)
        BooFrmProgress = True
        FrmProgress1.Text = "Transfer Data ke HO"
        FrmProgress1.Show()

        Dim col1 As New DataColumn
        Dim col2 As New DataColumn
        Dim tblkey As New DataTable
        col1.Caption = "tabel"
        col2.Caption = "key"
        tblkey.Columns.Add(col1)
        tblkey.Columns.Add(col2)

        Dim fl1 As String
        Dim ResponseData As Boolean = False

        fl1 = Environment.CurrentDirectory.ToString & "\tabel2.txt"

        ' Without tabel2.txt the transfer is cancelled with a message. Returning True still ends
        ' TransferkeHO's loop.
        If File.Exists(fl1) = False Then
            MessageBox.Show("File Konfigurasi Tabel tidak ketemu, Hubungin Bagian IT", "Transfer Dibatalkan")
            Me.Cursor = Cursors.Default
            FrmProgress1.Close()
            Return True
        End If
        Try
            Dim sr1 As New StreamReader(fl1)

            Dim f1line As String
            Dim f11line As String
            Dim f12line As String
            Dim Booadatabl As Boolean

            f11line = ""
            f12line = ""

            Do While sr1.Peek() <> -1
                f1line = ""
                f1line = sr1.ReadLine()

                If f1line.Trim <> "" Then
                    Select Case Microsoft.VisualBasic.Left(f1line, 1)
                        Case "#"
                            f11line = ""
                            f11line = Microsoft.VisualBasic.Right(f1line, f1line.Length - 1)

                            Booadatabl = False
                            For Each row As DataRow In tblkey.Rows
                                If row.Item(0) = f11line Then
                                    Booadatabl = True
                                    Exit For
                                End If
                            Next

                            If Booadatabl = False Then
                                Dim row As DataRow = tblkey.NewRow()
                                row.Item(0) = f11line
                                row.Item(1) = ""
                                tblkey.Rows.Add(row)
                            End If

                        Case ">"
                            f12line = ""
                            f12line = Microsoft.VisualBasic.Right(f1line, f1line.Length - 1)

                            For Each row As DataRow In tblkey.Rows
                                If row.Item(0) = f11line Then
                                    row.Item(1) = f12line
                                    Exit For
                                End If
                            Next

                    End Select
                End If

            Loop
            sr1.Close()
        Catch ex As Exception
            MessageBox.Show("Error Code : " & ex.Message)
        End Try


        fl1 = Environment.CurrentDirectory.ToString & "\" & Strgbra.Trim & Microsoft.VisualBasic.Right("0" & Now.Day, 2) & Microsoft.VisualBasic.Right("0" & Now.Month, 2) & Now.Year & "_personal.txt"
        Dim fileContentszip As String = StrFtpUploadFld & Strgbra.Trim & Microsoft.VisualBasic.Right("0" & Now.Day, 2) & Microsoft.VisualBasic.Right("0" & Now.Month, 2) & Now.Year & "_personal.zip"

        If File.Exists(fl1) Then
            Try
                File.Delete(fl1)
            Catch ex As Exception
                MessageBox.Show("Error Code : " & ex.Message)
            End Try
        End If

        Dim con As New MySqlConnection

        Dim conf As New DaldaTec
        con = conf.F_con(StrSvr, StrUser, StrPass, StrDbPersonalia)

        Dim sw As New StreamWriter(fl1)
        Dim dtp As New DateTimePicker

        Try

            con.Open()
            Dim query As String
            Dim cmdx As MySqlCommand
            Dim dtrs As MySqlDataReader
            Dim fld As Integer
            Dim fldcount As Integer
            Dim tblno As Integer
            Dim strfld As String
            Dim strInspre As String
            Dim tbl As String

            Dim Booneww As Boolean

            fldcount = 0
            fld = 0
            tblno = 0
            strfld = ""
            strInspre = ""

            tbl = ""
            Booneww = True


            For Each p As DataRow In tblkey.Rows
                tbl = p(0)

                Booneww = True
                tblno = tblno + 1

                FrmProgress1.Label1.Text = "Zip data Personalia" & vbCrLf & "Tabel ke " & tblno & " / " & tblkey.Rows.Count & vbCrLf & tbl
                FrmProgress1.Label1.Refresh()
                Try

                    ' Progress counts tables here too: table 1 of 4 shows 25.
                    FrmProgress1.PBar1.Value = Int((CDbl(tblno) / CDbl(tblkey.Rows.Count)) * 100)
                Catch ex As Exception

                    FrmProgress1.PBar1.Value = 100
                End Try
                FrmProgress1.PBar1.Refresh()


                Try

                    query = "SELECT * FROM `" + tbl.Trim + "`"
                    cmdx = New MySqlCommand(query, con)
                    dtrs = cmdx.ExecuteReader()
                    fldcount = 0
                    fld = 0
                    strfld = ""
                    strInspre = ""
                    sw.Write("DELETE FROM `" & tbl.Trim & "` WHERE `branch`='" & Strgbra & "'; " & vbCrLf)
                    sw.Write("COMMIT; " & vbCrLf)

                    Do While dtrs.Read()
                        If Not strInspre.Trim = "" Then
                            If Booneww = True Or fld >= 100 Then
                                fld = 0
                                sw.Write("INSERT INTO `" & tbl.Trim & "` " & "(" & strInspre & ") VALUES " & vbCrLf)
                                Booneww = False
                            End If

                            If Not strfld.Trim = "" Then
                                fld = fld + 1
                                If fld >= 100 Then
                                    sw.Write(" (" & strfld & " );" & vbCrLf)
                                    sw.Write("COMMIT; " & vbCrLf)
                                    sw.Write("" & vbCrLf)
                                Else
                                    sw.Write(" (" & strfld & " )," & vbCrLf)
                                End If
                            End If
                        End If

                        If fldcount = 0 Then
                            fldcount = dtrs.FieldCount
                            strInspre = ""
                            For i = 0 To fldcount - 1
                                If strInspre.Trim = "" Then
                                    strInspre = "`" & dtrs.GetName(i).ToString.Trim & "`"
                                Else
                                    strInspre = strInspre & ",`" & dtrs.GetName(i).ToString.Trim & "`"
                                End If
                            Next
                        End If
                        strfld = ""
                        For i = 0 To fldcount - 1
                            Dim strX As String = ""

                            Try
                                strX = dtrs.GetFieldType(i).Name.ToString.ToLower.Trim
                                If strX = "string" Then
                                    strX = IIf(IsDBNull(dtrs(i)), "null", dtrs(i).ToString.Trim)
                                    If Not strX.Trim = "null" Then
                                        strX = strX.Replace("\", "\\")
                                        strX = strX.Replace("'", " ")
                                        strX = "'" + strX + "'"
                                    End If
                                ElseIf strX = "datetime" Then
                                    dtp.Value = dtrs(i)
                                    strX = "'" & dtp.Value.Year & "-" & dtp.Value.Month & "-" & dtp.Value.Day & " " & dtp.Value.Hour & ":" & dtp.Value.Minute & ":" & dtp.Value.Second & "'"
                                Else
                                    strX = IIf(IsDBNull(dtrs(i)), "null", Convert.ToString(dtrs(i), Globalization.CultureInfo.InvariantCulture))
                                End If
                            Catch ex As Exception
                                strX = "null"
                            End Try

                            If strfld = "" Then
                                strfld = strX
                            Else
                                strfld = strfld & "," & strX
                            End If
                        Next


                    Loop
                    dtrs.Close()

                    If strInspre.Trim <> "" And strfld.Trim <> "" Then
                        If Booneww = True Or fld >= 100 Then
                            fld = 0
                            sw.Write("INSERT INTO `" & tbl.Trim & "` " & "(" & strInspre & ") VALUES " & vbCrLf)
                            Booneww = False
                        End If
                        fld = fld + 1
                        sw.Write(" (" & strfld & " );" & vbCrLf)
                        sw.Write("COMMIT; " & vbCrLf)
                        sw.Write("" & vbCrLf)
                    End If
                Catch ex As Exception
                    If dtrs IsNot Nothing Then dtrs.Close()
                End Try
            Next

        Catch ex As Exception
            ResponseData = True
        End Try
        con.Close()
        sw.Close()

        ' Zip errors are silent here, unlike in FTransferData_all.
        If ResponseData = False Then
            Try
                Dim compressProcess As New Process()
                Dim compressStartInfo As New ProcessStartInfo()
                compressStartInfo.FileName = "7za.exe"
                compressStartInfo.Arguments = "a -pZIP_PASSWORD """ & fileContentszip _
                    & """ """ & fl1 & """"
                compressProcess.StartInfo = compressStartInfo
                compressProcess.Start()
                compressProcess.WaitForExit()

                If File.Exists(fl1) Then
                    Try
                        File.Delete(fl1)
                    Catch ex As Exception

                    End Try

                End If
            Catch ex As Exception

            End Try

        Else
            Try
                If File.Exists(fl1) Then
                    Try
                        File.Delete(fl1)
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try
        End If
        Me.Cursor = Cursors.Default
        FrmProgress1.Close()
        Return True
    End Function

    ''' <summary>
    ''' Only sets the shared BooUpdateDataDariCabang flag; no other work happens in this handler.
    ''' </summary>
    Private Sub UpdateDataDariCabangToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateDataDariCabangToolStripMenuItem.Click
        BooUpdateDataDariCabang = True
    End Sub

    ''' <summary>
    ''' Shows the application title and version in a balloon.
    ''' </summary>
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        NIcon.BalloonTipText = My.Application.Info.Title & " " & String.Format("Version {0}", My.Application.Info.Version.ToString)
        NIcon.ShowBalloonTip(10)
    End Sub
    ''' <summary>
    ''' Looks on the FTP server for a nornemex program archive. If its version differs from the
    ''' local nornemex.exe, it downloads the archive and extracts it into the download folder.
    ''' Unlock, connect and listing failures return False. No archive, or an archive with the
    ''' installed version, returns True without downloading.
    ''' </summary>
    Public Function ChilkatDownloadFtp_Program() As Boolean
        Dim ftpx As New Chilkat.Ftp2
        Dim sFile As String
        Dim rFile As String
        Dim b As Boolean
        Dim filesize As Long
        Dim fn As String
        Dim nf As Integer

        Dim nx As Integer
        Dim fnz() As String

        b = ftpx.UnlockComponent("CHILKAT_UNLOCK_CODE")
        If (b = False) Then Exit Function

        ftpx.Hostname = StrFtpServerName
        ftpx.Username = StrFtpServerUser
        ftpx.Password = StrFtpServerPassw
        If IntFtpServerPort > 0 Then
            ftpx.Port = IntFtpServerPort
        End If
        b = ftpx.Connect()
        If (b <> True) Then Exit Function

        nf = 0
        fn = ""
        filesize = 0
        ftpx.ListPattern = "*.zip"

        nf = ftpx.NumFilesAndDirs

        ' A negative count means the listing failed. Its error text is shown and the function
        ' returns False without downloading.
        If (nf < 0) Then
            MsgBox(ftpx.LastErrorText)
        Else
            If (nf > 0) Then
                For nx = 0 To nf - 1
                    If (ftpx.GetFilename(nx).ToLower.Contains("nornemex") = True) Then
                        fn = ftpx.GetFilename(nx)
                        filesize = ftpx.GetSize(nx)
                        ' Names with no underscore, or more than one, are still remembered for
                        ' download but are not version-checked.
                        fnz = fn.Split("_")
                        If fnz.Length = 2 Then
                            Try
                                Dim fv As String
                                fv = Microsoft.VisualBasic.Left(fnz(1), fnz(1).Length - 4)

                                Dim file_path As String = Environment.CurrentDirectory.ToString & "\nornemex.exe"
                                Dim VersionInfo_Old As FileVersionInfo = FileVersionInfo.GetVersionInfo(file_path)
                                If fv.Trim = VersionInfo_Old.FileVersion.Trim Then
                                    ftpx.Disconnect()
                                    ChilkatDownloadFtp_Program = True
                                    Exit Function
                                End If
                            Catch ex As Exception

                            End Try

                        End If

                    End If

                Next
                ' fn stays empty only when no listed name contains "nornemex", so there is nothing
                ' to fetch.
                If fn = "" Then
                    ftpx.Disconnect()
                    Return True
                End If
            Else
                ftpx.Disconnect()
                ChilkatDownloadFtp_Program = True
                Exit Function
            End If

            sFile = StrFtpDownloadFld.Trim & fn
            rFile = fn
            ' Downloads in the background under the remote name. Progress uses the size from the
            ' listing and polls as in ChilkatUploadFtp.
            b = ftpx.AsyncGetFileStart(rFile, sFile)
            If (b <> True) Then Exit Function

            FrmProgress1 = New FrmProgress
            Dim px, py As Integer
            px = Screen.PrimaryScreen.WorkingArea.Width - 182
            py = Screen.PrimaryScreen.WorkingArea.Height - 110
            FrmProgress1.Location = New Point(px, py)
            BooFrmProgress = True
            FrmProgress1.Text = "Download Program POS"
            FrmProgress1.TopMost = True
            FrmProgress1.Show()
            Do Until ftpx.AsyncFinished = True
                System.Threading.Thread.Sleep(50)
                Application.DoEvents()
                FrmProgress1.Label1.Text = "Download " & rFile & vbCrLf & _
                    "Bytes/Second: " & Convert.ToString(ftpx.DownloadRate) & vbCrLf & _
                    "Bytes Received: " & Convert.ToString(ftpx.AsyncBytesReceived)
                FrmProgress1.Label1.Refresh()
                Try

                    FrmProgress1.PBar1.Value = Int((CDbl(ftpx.AsyncBytesReceived) / CDbl(filesize)) * 100)
                Catch ex As Exception

                    FrmProgress1.PBar1.Value = 100
                End Try


                FrmProgress1.PBar1.Refresh()
                If BooFrmProgress = False Then
                    ftpx.AsyncAbort()
                End If

            Loop
            FrmProgress1.Close()

            FrmProgress1.Label1.Text = "Download " & rFile & " telah selesai"
            FrmProgress1.Label1.Refresh()

            ' Extraction is skipped only when the download did not succeed while BooFrmProgress is
            ' still True.
            If Not ftpx.AsyncSuccess = True And BooFrmProgress = True Then
            Else
                Try

                    Dim compressProcess As New Process()
                    Dim compressStartInfo As New ProcessStartInfo()
                    compressStartInfo.FileName = "7za.exe"

                    ' "e" extracts without folder structure into the download folder, and "-aoa"
                    ' overwrites existing files. The trailing backslash is trimmed because a
                    ' backslash before the closing quote would escape it on the command line. The
                    ' extracted nornemex.exe is then handled by the 60-tick version check in
                    ' Timer1_Tick.
                    compressStartInfo.Arguments = "e -pZIP_PASSWORD """ & sFile _
                        & """  -o""" & StrFtpDownloadFld.Trim.TrimEnd("\"c) & """" _
                            & " -aoa"
                    compressProcess.StartInfo = compressStartInfo
                    compressProcess.Start()
                    compressProcess.WaitForExit()

                    If System.IO.File.Exists(sFile) Then
                        System.IO.File.Delete(sFile)
                    End If
                Catch ex As Exception

                End Try
            End If

            ftpx.Disconnect()


            Return True
        End If
    End Function
    ''' <summary>
    ''' Downloads every correction archive for this branch and deletes them from the server, so each
    ''' is fetched once. It then extracts them locally into the .sql scripts that Timer1_Tick
    ''' applies. Unlock, connect, download and delete errors return False; zero files still returns
    ''' True.
    ''' </summary>
    Public Function ChilkatDownloadFtp_Koreksi() As Boolean
        Dim ftpx As New Chilkat.Ftp2
        Dim b As Boolean
        Dim nf As Integer

        b = ftpx.UnlockComponent("CHILKAT_UNLOCK_CODE")
        If (b = False) Then Exit Function

        ftpx.Hostname = StrFtpServerName
        ftpx.Username = StrFtpServerUser
        ftpx.Password = StrFtpServerPassw
        If IntFtpServerPort > 0 Then
            ftpx.Port = IntFtpServerPort
        End If
        b = ftpx.Connect()
        If (b <> True) Then Exit Function
        FrmProgress1 = New FrmProgress
        Dim px, py As Integer
        px = Screen.PrimaryScreen.WorkingArea.Width - 182
        py = Screen.PrimaryScreen.WorkingArea.Height - 110
        FrmProgress1.Location = New Point(px, py)
        BooFrmProgress = True
        FrmProgress1.Text = "Download Koreksi Data POS"
        FrmProgress1.TopMost = True
        FrmProgress1.Show()

        ' MGetFiles returns the number of files fetched, or a negative number on error.
        nf = ftpx.MGetFiles("koreksi_" + Strgbra.ToLower.Trim + "*.zip", StrFtpDownloadFld)


        FrmProgress1.Label1.Text = "Downloaded " & nf & " file "
        FrmProgress1.Label1.Refresh()

        If nf < 0 Then
            FrmProgress1.Close()
            ftpx.Disconnect()
            Exit Function
        End If

        ' Server-side deletion happens only after the download succeeded, and uses the same
        ' pattern.
        Dim nd As Integer = ftpx.DeleteMatching("koreksi_" + Strgbra.ToLower.Trim + "*.zip")
        If nd < 0 Then
            FrmProgress1.Close()
            ftpx.Disconnect()
            Exit Function
        End If

        FrmProgress1.Close()
        ftpx.Disconnect()

        If nf > 0 Then
            Dim di As New IO.DirectoryInfo(StrFtpDownloadFld)
            ' Extraction lists the local folder, so archives left over from earlier runs are
            ' extracted as well. These archives are opened without a password, unlike the program
            ' archive.
            Dim aryFi As IO.FileInfo() = di.GetFiles("koreksi_" + Strgbra.ToLower.Trim + "*.zip")
            Dim fi As IO.FileInfo
            For Each fi In aryFi
                Try
                    Dim compressProcess As New Process()
                    Dim compressStartInfo As New ProcessStartInfo()
                    compressStartInfo.FileName = "7za.exe"
                    compressStartInfo.Arguments = "e """ & StrFtpDownloadFld.Trim & fi.Name & """  -o""" & StrFtpDownloadFld.Trim.TrimEnd("\"c) & """" _
                        & " -aoa"


                    compressProcess.StartInfo = compressStartInfo
                    compressProcess.Start()
                    compressProcess.WaitForExit()

                    If System.IO.File.Exists(StrFtpDownloadFld.Trim & fi.Name) Then
                        System.IO.File.Delete(StrFtpDownloadFld.Trim & fi.Name)
                    End If

                Catch ex As Exception

                End Try
            Next

        End If
        Return True
    End Function

    ''' <summary>
    ''' Incoming side used in modes 1 and 2, created in Form1_Shown.
    ''' </summary>
    Private WithEvents listener As clsListener
    ''' <summary>
    ''' Every connection request is accepted.
    ''' </summary>
    Private Sub listener_ConnectionRequest(ByVal requestor As System.Net.Sockets.TcpClient, ByRef AllowConnection As Boolean) Handles listener.ConnectionRequest
        ' Code to handle the request goes in here. 
        ' If you allow the connection, set AllowConnection to true
        AllowConnection = True
    End Sub
    Private Sub listener_DataReceived(ByVal Sender As tcpConnection, ByVal msgtag As Byte, ByVal mStream As System.IO.MemoryStream) Handles listener.DataReceived

    End Sub

    Private Sub listener_MessageReceived(ByVal sender As tcpConnection, ByVal message As Byte) Handles listener.MessageReceived

    End Sub

    ''' <summary>
    ''' Serves client requests. A DataFile tag sends the file named in the message from the download
    ''' folder. A NornemexVer tag replies with the local nornemex.exe FileVersion; GetVersionInfo
    ''' throws if that file is absent.
    ''' </summary>
    Private Sub listener_StringReceived(ByVal Sender As tcpConnection, ByVal msgTag As Byte, ByVal message As String) Handles listener.StringReceived
        Select Case msgTag


            Case Requests.DataFile
                Dim requestedPath As String = StrFtpDownloadFld & message
                ' The requested name is appended to the folder, so a name like "..\x.txt" could
                ' resolve outside it. IsInsideFolder refuses such names, and only files below the
                ' download folder are sent.
                If IsInsideFolder(StrFtpDownloadFld, requestedPath) Then
                    Sender.SendFile(msgTag, requestedPath)
                End If
            Case Requests.NornemexVer
                Dim file_path As String = Environment.CurrentDirectory.ToString & "\nornemex.exe"
                Dim VersionInfo_Old As FileVersionInfo = FileVersionInfo.GetVersionInfo(file_path)
                Sender.Send(msgTag, VersionInfo_Old.FileVersion)
        End Select

    End Sub
    ''' <summary>
    ''' Returns True only when candidate resolves to a path strictly below baseFolder. Both paths
    ''' are made absolute, and an empty base means the current directory. The base gets a trailing
    ''' separator so "C:\dl" does not also match "C:\dl2\x". Example: "C:\app\download\..\tabel.txt"
    ''' resolves to "C:\app\tabel.txt", which gives False. Naming the folder itself fails the length
    ''' test, and invalid paths throw and give False.
    ''' </summary>
    Private Function IsInsideFolder(ByVal baseFolder As String, ByVal candidate As String) As Boolean
        Try
            Dim baseFull As String = Path.GetFullPath(If(baseFolder.Trim = "", ".", baseFolder.Trim))
            If Not baseFull.EndsWith(Path.DirectorySeparatorChar.ToString) Then
                baseFull = baseFull & Path.DirectorySeparatorChar
            End If
            Dim candidateFull As String = Path.GetFullPath(candidate)
            Return candidateFull.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase) _
                AndAlso candidateFull.Length > baseFull.Length
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Message tags shared by listener and client: 1 carries a file, and 2 carries the nornemex.exe
    ''' version.
    ''' </summary>
    Public Enum Requests As Byte
        DataFile = 1
        NornemexVer = 2
    End Enum


    ''' <summary>
    ''' Outgoing connection used when the mode is neither 1 nor 2.
    ''' </summary>
    Private WithEvents client As tcpConnection
    ''' <summary>
    ''' A DataFile reply is saved as nornemex.exe in the download folder, replacing any earlier
    ''' copy. WriteTo copies the whole stream buffer regardless of its position. NornemexVer replies
    ''' are ignored.
    ''' </summary>
    Private Sub client_DataReceived(ByVal Sender As tcpConnection, ByVal msgTag As Byte, ByVal mstream As System.IO.MemoryStream) Handles client.DataReceived
        Select Case msgTag

            Case Requests.DataFile
                Dim outstream As New FileStream(StrFtpDownloadFld & "nornemex.exe", FileMode.Create, FileAccess.Write)
                mstream.WriteTo(outstream)
                mstream.Flush()
                outstream.Close()

            Case Requests.NornemexVer

        End Select
    End Sub

    ''' <summary>
    ''' Manual counterpart of the 1800-tick update. Resetting the counter postpones the next
    ''' scheduled update by a full cycle. Mode 2 uses FTP, and mode 3 asks the server and shows any
    ''' send error.
    ''' </summary>
    Private Sub UpdateKoreksiDariHOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateKoreksiDariHOToolStripMenuItem.Click
        IntUpdateProgcount = 0

        If IntServerTray = 2 Then
            ChilkatDownloadFtp_Program()
            ChilkatDownloadFtp_Koreksi()

        End If
        If IntServerTray = 3 Then
            Try
                client.Send(Requests.DataFile, "nornemex.exe")
            Catch ex As Exception

                MessageBox.Show("Error Code " & ex.Message)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Runs a correction script against MySQL and returns False if any batch fails. Lines are
    ''' buffered and sent as one command each time a line starting with COMMIT or END; arrives,
    ''' which matches the COMMIT lines the dump routines write. A failed batch sets the result to
    ''' False, but later batches still run.
    ''' </summary>
    Public Function FUpdate_koreksi(ByVal strflname As String) As Boolean
        Me.Cursor = Cursors.WaitCursor
        Dim conkore As New MySqlConnection
        Dim strdb As String
        Dim rtb As New RichTextBox
        Dim BooKoreksi As Boolean = True
        ' Allow User Variables lets scripts use @variables without the connector treating them as
        ' missing parameters.
        conkore.ConnectionString = "server=" & StrSvr _
                                & ";user id=" & StrUser _
                                & ";pwd=" & StrPass _
                                & ";database=" & StrDbPOS _
                                & ";Allow User Variables=true"

        FrmProgress1 = New FrmProgress
        Dim px, py As Integer
        px = Screen.PrimaryScreen.WorkingArea.Width - 182
        py = Screen.PrimaryScreen.WorkingArea.Height - 110
        FrmProgress1.Location = New Point(px, py)
        BooFrmProgress = True
        FrmProgress1.Text = "Koreksi Data POS"
        FrmProgress1.TopMost = True
        FrmProgress1.Show()

        Try

            conkore.Open()
            ' The connection starts on the POS database. strdbc starts empty, so the connection
            ' changes only once a USE line names a database.
            Dim sr As StreamReader = New StreamReader(strflname)
            Dim line As String

            Dim strdbc As String
            Dim cmdx As MySqlCommand

            strdb = ""
            strdbc = ""
            rtb.Text = ""

            Do While sr.Peek() <> -1
                line = sr.ReadLine()
                ' A USE line only records the target database. The line itself stays in the buffer
                ' and is executed with the rest of its batch.
                If Microsoft.VisualBasic.Left(line, 4).ToUpper = "USE " Then
                    strdb = line.Replace("USE", "").Trim
                End If

                If Microsoft.VisualBasic.Left(line, 6).ToUpper = "COMMIT" Or Microsoft.VisualBasic.Left(line, 4).ToUpper = "END;" Then
                    ' The database is switched by reopening the connection with the new name in
                    ' the connection string, before the batch containing the USE line runs.
                    If Not strdb = strdbc Then
                        strdbc = strdb
                        Try
                            conkore.Close()
                            conkore.ConnectionString = "server=" & StrSvr _
                                                    & ";user id=" & StrUser _
                                                    & ";pwd=" & StrPass _
                                                      & ";database=" & strdb _
                                                      & ";Allow User Variables=true"
                            conkore.Open()

                        Catch errdbx As Exception
                            ' If the database cannot be opened, reading stops, so no later batch
                            ' runs against the wrong database.
                            BooKoreksi = False
                            Exit Do
                        End Try

                    End If
                    rtb.Text = rtb.Text & line & vbCrLf

                    Try
                        ' The RichTextBox serves only as a text buffer. The whole batch, possibly
                        ' several statements, is sent as one command.
                        cmdx = New MySqlCommand(rtb.Text, conkore)
                        cmdx.ExecuteNonQuery()
                    Catch errpost As Exception
                        BooKoreksi = False
                    End Try
                    rtb.Text = ""
                Else
                    rtb.Text = rtb.Text & line & vbCrLf
                End If


            Loop
            ' Text after the last COMMIT or END; line is sent as a final batch.
            If Not rtb.Text.Trim = "" Then
                Try
                    cmdx = New MySqlCommand(rtb.Text, conkore)
                    cmdx.ExecuteNonQuery()
                Catch errpost As Exception
                    BooKoreksi = False
                End Try
            End If

            FrmProgress1.Label1.Text = "Koreksi Berhasil " & strflname
            FrmProgress1.Label1.Refresh()

            sr.Close()

        Catch ex As Exception
            MessageBox.Show("Error Code : " & ex.Message)

        End Try

        conkore.Close()
        FrmProgress1.Close()

        Me.Cursor = Cursors.Default

        Return BooKoreksi
    End Function
    ''' <summary>
    ''' Counts running processes whose name contains "daldatec" in any letter case. The current
    ''' process is one of them, so finding a second match closes this form and exits the
    ''' application.
    ''' </summary>
    Private Sub CheckInstanceOfApp()
        Dim p As Process
        Dim CountInstances As Integer = 0
        For Each p In Process.GetProcesses
            If p.ProcessName.ToLower.Contains("daldatec") Then
                If CountInstances >= 1 Then
                    Me.Close()
                    Application.Exit()
                End If
                CountInstances += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens a new monitoring window on each click; mode 1 also opens one at startup.
    ''' </summary>
    Private Sub StartMonitoringToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartMonitoringToolStripMenuItem.Click
        Dim frm As New FrmMonitoring
        frm.Show()
    End Sub
End Class
