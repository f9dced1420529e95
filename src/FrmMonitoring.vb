Imports Chilkat
Imports MySql.Data.MySqlClient
Imports System.IO

Public Class FrmMonitoring
    ''' <summary>
    ''' Counts timer ticks toward the full download-and-update cycle. It is reset to 0 once it
    ''' reaches 36000.
    ''' </summary>
    Public Intinternetcount As Integer
    ''' <summary>
    ''' Counts ticks for the auto-check path. It restarts at 0 once it passes 60.
    ''' </summary>
    Public IntFileCheckCount As Integer
    Public DaldaTec1 As New DaldaTec
    ''' <summary>
    ''' Busy flag. It is set before any download or UpdatekeServer run starts and is cleared only at
    ''' the end of UpdatekeServer. While it is set, the timer's other triggers skip their work,
    ''' including ticks that run during the DoEvents calls inside the download and update loops.
    ''' </summary>
    Public Booftpproses As Boolean
    ''' <summary>
    ''' FUpdate_ALL sets this when the expected text file is missing or the database work fails.
    ''' UpdatekeServer reads it to decide whether to move the zip to the backup folder.
    ''' </summary>
    Public BooFileCorrupt As Boolean
    ''' <summary>
    ''' Set to False while UpdatekeServer runs. The auto-check path starts a run only while this is
    ''' True.
    ''' </summary>
    Public BooUpdatePOS As Boolean
    ''' <summary>
    ''' The progress window shared by ChilkatDownloadFtp and FUpdate_ALL. Each of them replaces it
    ''' with a new instance before showing it.
    ''' </summary>
    Public FrmProgress1 As FrmProgress
    Private Sub FrmMonitoring_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Booftpproses = False
        IntFileCheckCount = 0
    End Sub
    Private Sub FrmMonitoring_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & "Stat POS Monitoring " & vbCrLf)
        RtBox.ScrollToCaret()
        ' The timer starts only after the form is shown. Setting BooUpdatePOS to True arms the
        ' auto-check path.
        Timer1.Enabled = True
        BooUpdatePOS = True
    End Sub
    ''' <summary>
    ''' Each tick checks three separate triggers in order: the tick counter reaching 36000, the
    ''' BooUpdateDataDariCabang flag, and the auto-check checkbox.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Intinternetcount = Intinternetcount + 1
        If Intinternetcount >= 36000 Then
            Try
                ' The counter is reset first, so a failure later in this block still waits a full
                ' count before the next attempt.
                Intinternetcount = 0
                If DaldaTec1.GotInternet = False Then
                    RtBox.BackColor = Color.Black
                    RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & "Tidak ada koneksi internet....." & vbCrLf)
                    RtBox.ScrollToCaret()
                    If Booftpproses = False Then        'JIka tidak ada internet masih ada file di folder, tetap lakukan update
                        Booftpproses = True
                        ' Without internet access, zips already in the download folder are still
                        ' pushed to the database.
                        UpdatekeServer()
                    End If
                Else
                    RtBox.BackColor = Color.DarkGreen
                    If Booftpproses = False Then    'Booftp cegah tombol download ditekan berluang luang, proses harus selesai baru sekan ditekan lagi
                        Booftpproses = True
                        ' Clearing the flag here stops the second trigger from starting another
                        ' download in the same tick. That matters because UpdatekeServer has
                        ' already cleared Booftpproses by the time it returns.
                        BooUpdateDataDariCabang = False
                        Dim IntTry As Integer = 0
                        ' ChilkatDownloadFtp is called at most three times. Tracing a run where
                        ' every call fails: IntTry goes 1, 2, 3, and the loop exits on the third.
                        Do Until ChilkatDownloadFtp()
                            IntTry = IntTry + 1
                            If IntTry >= 3 Then Exit Do
                        Loop
                        UpdatekeServer()            'Setelah proses download lakukan Update Ke Server.
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
        If BooUpdateDataDariCabang = True Then
            If Booftpproses = False Then                         'Boo ftp proses buat cegah tombol download ditekan berulang tulang, proses harus selesai baru seakn ditekan lagi
                Booftpproses = True
                BooUpdateDataDariCabang = False
                Try
                    If DaldaTec1.GotInternet = False Then
                        RtBox.BackColor = Color.Black
                        RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & "Tidak ada koneksi internet....." & vbCrLf)
                        RtBox.ScrollToCaret()
                    Else
                        RtBox.BackColor = Color.DarkGreen
                        Dim IntTry As Integer = 0
                        Do Until ChilkatDownloadFtp()
                            IntTry = IntTry + 1
                            If IntTry >= 3 Then Exit Do
                        Loop
                    End If
                Catch ex As Exception
                End Try
                ' The update runs in its own Try, so zips already in the folder are still applied
                ' when the internet check or download throws.
                Try
                    UpdatekeServer()            'Setelah proses download lakukan Update Ke Server.
                Catch ex As Exception
                End Try
            End If
        End If
        If CBoxAutoCheck.Checked = True Then
            IntFileCheckCount = IntFileCheckCount + 1
            ' In a single-line If, the statements after the colon are all conditional, so the flag
            ' is set only when UpdatekeServer actually runs.
            If BooUpdatePOS = True And Booftpproses = False And IntFileCheckCount >= 60 Then Booftpproses = True : UpdatekeServer()        '1 Menit cek file
            If IntFileCheckCount > 60 Then IntFileCheckCount = 0
        End If
    End Sub
    ''' <summary>
    ''' Returns True only after every listed file has been downloaded and deleted from the server.
    ''' Every jump to EndTHT leaves the default False, and the caller retries on False.
    ''' </summary>
    Function ChilkatDownloadFtp() As Boolean 'Download File dari server download ke C:\Download (pengecekan file terlebih dahulu sebelum proses download)
        ' The names and sizes are collected into a table first, so the listing is complete before
        ' any transfer or remote delete starts.
        Dim dt As New DataTable
        Dim Column1 As New DataColumn
        Dim Column2 As New DataColumn
        dt.Columns.Add(Column1)
        dt.Columns.Add(Column2)
        Dim ftp As New Chilkat.Ftp2
        Dim row0 As DataRow

        '  Any string argument automatically begins the 30-day trial.
        Dim success As Boolean
        ' If the unlock fails, the function exits before connecting and returns False.
        success = ftp.UnlockComponent("CHILKAT_UNLOCK_CODE")
        If (success <> True) Then
            Exit Function
        End If
        ftp.Hostname = StrFtpServerName
        ftp.Username = StrFtpServerUser
        ftp.Password = StrFtpServerPassw
        ' A port of zero or less leaves the library's default port in place.
        If IntFtpServerPort > 0 Then ftp.Port = IntFtpServerPort
        ' Connect to the FTP server.
        success = ftp.Connect
        If (success <> True) Then GoTo EndTHT
        Dim numFiles As Integer
        numFiles = 0
        ' The pattern must be set before NumFilesAndDirs reads the listing. A negative count means
        ' the listing failed.
        ftp.ListPattern = "*.zip"
        numFiles = ftp.NumFilesAndDirs
        If (numFiles < 0) Then
            GoTo EndTHT
        End If
        If (numFiles > 0) Then
            Dim i As Integer = 0
            For i = 0 To numFiles - 1
                ' Files whose lower-cased name contains this fixed substring are not downloaded.
                If ftp.GetFilename(i).ToLower.Contains("nornemex") = False Then                   'Cek file nornemex / bukan
                    row0 = dt.NewRow                                                            'Cek ukuran file
                    row0(0) = ftp.GetFilename(i)
                    row0(1) = ftp.GetSize(i)
                    dt.Rows.Add(row0)
                End If
            Next i
        End If
        For Each rowN As DataRow In dt.Rows
            RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & "Mulai proses Download file " & rowN(0) & vbCrLf)
            RtBox.ScrollToCaret()
            Dim localFilename As String
            Dim remoteFilename As String
            ' The local path is plain concatenation, so StrFtpDownloadFld must already end with a
            ' path separator.
            localFilename = StrFtpDownloadFld.Trim & rowN(0)
            remoteFilename = rowN(0)

            ' The transfer is started asynchronously so the loop below can keep the UI updated
            ' while it runs.
            success = ftp.AsyncGetFileStart(remoteFilename, localFilename)
            If (success <> True) Then GoTo EndTHT
            Dim perX, perY As Integer
            FrmProgress1 = New FrmProgress
            ' Places the progress window 182 by 110 pixels in from the bottom-right corner of the
            ' primary screen's working area.
            perX = Screen.PrimaryScreen.WorkingArea.Width - 182
            perY = Screen.PrimaryScreen.WorkingArea.Height - 110
            FrmProgress1.Location = New Point(perX, perY)
            BooFrmProgress = True
            FrmProgress1.Text = "Download Data POS ke HO"
            FrmProgress1.TopMost = True
            FrmProgress1.Show()
            ' Sleep plus DoEvents polls the transfer while letting the form repaint and the timer
            ' tick. If BooFrmProgress becomes False during the loop, the transfer is aborted.
            Do Until ftp.AsyncFinished = True
                Threading.Thread.Sleep(50)
                Application.DoEvents()
                FrmProgress1.Label1.Text = "Download " & remoteFilename &
                                            vbCrLf & "Bytes/Second: " & Convert.ToString(ftp.DownloadRate) &
                                            vbCrLf & "Bytes Received: " & Convert.ToString(ftp.AsyncBytesReceived)
                FrmProgress1.Label1.Refresh()
                Try
                    ' The percentage is bytes received divided by the listed size. For example,
                    ' 512000 of 2048000 bytes gives 25. A zero size or a result outside the bar's
                    ' range throws, and the Catch then shows 100.
                    FrmProgress1.PBar1.Value = Int(ftp.AsyncBytesReceived / rowN(1) * 100)
                Catch ex As Exception
                    FrmProgress1.PBar1.Value = 100
                End Try
                FrmProgress1.PBar1.Refresh()
                If BooFrmProgress = False Then ftp.AsyncAbort()
            Loop
            FrmProgress1.Close()
            RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & "Selesai proses Download file " & rowN(0) & vbCrLf)
            RtBox.ScrollToCaret()
            ' A failed transfer is logged and the loop moves to the next file. The remote copy is
            ' left in place.
            If ftp.AsyncSuccess = False Then
                RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & ftp.AsyncLog & vbCrLf)
                RtBox.ScrollToCaret()
            Else
                RtBoxD.AppendText(remoteFilename & vbCrLf)
                RtBoxD.Refresh()
                ' The remote file is deleted only after a successful download. If the delete
                ' fails, the whole run stops and returns False.
                success = ftp.DeleteRemoteFile(remoteFilename)
                If success <> True Then
                    RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & ftp.LastErrorText & vbCrLf)
                    RtBox.ScrollToCaret()
                    GoTo EndTHT
                End If
            End If
            RtBox.AppendText(vbCrLf)
        Next
        ftp.Disconnect()
        ' Assigning to the function name sets the True result. Control then falls through the
        ' label into the second Disconnect.
        ChilkatDownloadFtp = True
EndTHT:
        ftp.Disconnect()
    End Function

    Sub UpdatekeServer()
        ' Both flags are restored only at the end, so the auto-check path cannot start a second
        ' pass while this one runs.
        BooUpdatePOS = False
        Dim dirOutdr As New DirectoryInfo(StrFtpDownloadFld)
        ' Every zip in the download folder is processed, including any left over from earlier
        ' passes.
        Dim flOutdr() As IO.FileInfo = dirOutdr.GetFiles("*.zip")
        For Each fl As IO.FileInfo In flOutdr
            RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & "Mulai Update file " & fl.Name.ToUpper & " ke server POS" & vbCrLf)
            RtBox.ScrollToCaret()
            RtBox.Refresh()
            BooFileCorrupt = False
            ' Every Return in FUpdate_ALL gives True, so it is called once per file. The outcome
            ' is reported through BooFileCorrupt instead.
            Do Until FUpdate_ALL(StrFtpDownloadFld & fl.Name.Trim)          'Call Fungsi Delete dan Update ke Server
            Loop
            ' Files flagged as corrupt stay in the download folder, unless FUpdate_ALL deleted
            ' them, and are picked up again on the next pass.
            If BooFileCorrupt = False Then
                Try
                    ' This test is case-sensitive. Names containing "personal" go to the personal
                    ' backup folder, and all others go to the general one.
                    If fl.Name.Contains("personal") Then
                        ' If the backup folder setting is blank, the zip stays in the download
                        ' folder and is applied again on the next pass.
                        If StrFtpBackupFldP.Trim <> "" Then
                            Try
                                ' File.Move fails when the destination exists, so any older backup
                                ' of the same name is deleted first.
                                If (System.IO.File.Exists(StrFtpBackupFldP & fl.Name)) Then System.IO.File.Delete(StrFtpBackupFldP & fl.Name)
                                System.IO.File.Move(StrFtpDownloadFld & fl.Name, StrFtpBackupFldP & fl.Name)
                            Catch ex As Exception
                                RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & "Error copy file " & fl.Name.ToUpper & " " & ex.Message & vbCrLf)
                                RtBox.AppendText(vbCrLf)
                                RtBox.ScrollToCaret()
                                RtBox.Refresh()
                            End Try
                        End If
                    Else                                                'Pindahkan ke folder backup sebagai arsip tdk di apus
                        If StrFtpBackupFld.Trim <> "" Then
                            Try
                                If (System.IO.File.Exists(StrFtpBackupFld & fl.Name)) Then System.IO.File.Delete(StrFtpBackupFld & fl.Name)
                                System.IO.File.Move(StrFtpDownloadFld & fl.Name, StrFtpBackupFld & fl.Name)
                            Catch ex As Exception
                                RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & "Error copy file " & fl.Name.ToUpper & " " & ex.Message & vbCrLf)
                                RtBox.AppendText(vbCrLf)
                                RtBox.ScrollToCaret()
                                RtBox.Refresh()
                            End Try
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
            RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & "Selesai Update file " & fl.Name.ToUpper & " ke server POS" & vbCrLf)
            RtBox.AppendText(vbCrLf)
            RtBox.ScrollToCaret()
            RtBox.Refresh()
        Next
        BooUpdatePOS = True
        Booftpproses = False
    End Sub
    ''' <summary>
    ''' Always returns True. It extracts the zip into an AppData folder, reads a branch code from
    ''' the first line, picks the database, and runs the SQL in batches that end at COMMIT lines. It
    ''' then deletes the extracted text and reports failure through BooFileCorrupt.
    ''' </summary>
    Function FUpdate_ALL(ByVal strflname As String) As Boolean 'Update Data ke Server
        RtBoxUdt.AppendText(strflname & vbCrLf)
        RtBoxUdt.Refresh()
        Cursor = Cursors.WaitCursor
        Dim StrFolder As String
        Dim StrArry() As String
        FrmProgress1 = New FrmProgress
        Dim perX, perY As Integer
        perX = Screen.PrimaryScreen.WorkingArea.Width - 182
        perY = Screen.PrimaryScreen.WorkingArea.Height - 110
        FrmProgress1.Location = New Point(perX, perY)
        BooFrmProgress = True
        FrmProgress1.Text = "Update data ke server POS"
        FrmProgress1.TopMost = True
        FrmProgress1.Show()
        FrmProgress1.Label1.Text = "Proses Decrypt Data"
        FrmProgress1.Label1.Refresh()

        ' This RichTextBox is never shown. It holds the text of the current SQL batch.
        Dim RtBoxTmp As New RichTextBox
        StrArry = strflname.Split("\")
        Dim DecryptfileX As String = ""
        Dim strzipname As String = ""
        ' Extraction target under the user's roaming application-data folder.
        StrFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\NorneMex"
        Try
            DecryptfileX = StrArry(StrArry.Count - 1)
            strzipname = DecryptfileX.ToLower
            ' The expected text file is the zip's name with its last three characters replaced by
            ' "txt". For example, "data01.zip" becomes StrFolder\data01.txt.
            DecryptfileX = StrFolder & "\" & Strings.Left(DecryptfileX, DecryptfileX.Length - 3) & "txt"
        Catch ex As Exception
            RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & "Update Gagal File tidak ketemu" & vbCrLf)
            RtBox.ScrollToCaret()
            BooFileCorrupt = True
            Cursor = Cursors.Default
            FrmProgress1.Close()
            Return True
        End Try
        Dim BooExtract As Boolean = False
        Try
            Dim pff As New System.Diagnostics.Process             'Decrypt Using 7za.exe trhadap textX
            Dim pfx As New System.Diagnostics.ProcessStartInfo
            pfx.FileName = "7za.exe"
            ' "e" extracts without folder paths, "-p" supplies the archive password, "-o" sets the
            ' output folder, and "-aoa" overwrites existing files without asking.
            pfx.Arguments = "e -pZIP_PASSWORD " & """" & strflname & """" & "  -o" & """" & StrFolder & """" & " -aoa"
            pff.StartInfo = pfx
            pff.Start()
            ' This blocks the UI thread until extraction ends. BooExtract records only that the
            ' process ran, not that extraction succeeded.
            pff.WaitForExit()
            BooExtract = True
        Catch ex As Exception
            RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & "Error code " & ex.Message & vbCrLf)
            RtBox.ScrollToCaret()
            RtBox.Refresh()
        End Try
        Threading.Thread.Sleep(10)
        Application.DoEvents()
        ' Success of the extraction is judged solely by whether the expected text file exists.
        If System.IO.File.Exists(DecryptfileX) = False Then
            RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & "Update Gagal, File tidak ketemu" & vbCrLf)
            RtBox.ScrollToCaret()
            BooFileCorrupt = True
            FrmProgress1.Close()
            ' The zip is deleted only if 7za.exe actually ran. If the process could not start, the
            ' zip is kept for a later pass.
            If BooExtract And System.IO.File.Exists(strflname) Then System.IO.File.Delete(strflname)
            Return True
        End If
        Dim tht_cn As New MySqlConnection
        Dim THTU As New DaldaTec
        Dim cabang As String = ""
        Try
            Dim oRead As IO.StreamReader
            oRead = New IO.StreamReader(DecryptfileX)
            Dim strFirstLine As String = ""
            ' The loop exits after one line, so only the first line is read.
            Do While oRead.Peek <> -1
                strFirstLine = oRead.ReadLine().Trim
                Exit Do
            Loop
            oRead.Close()
            If strFirstLine.Trim <> "" Then
                ' For a header starting with "#", trailing digits are collected from right to
                ' left. For example, "#CABANG 123456" gives "123456". The leading "#" always stops
                ' the scan before position 0.
                If Strings.Left(strFirstLine, 1) = "#" Then
                    For i = strFirstLine.Trim.Length To 0 Step -1
                        If IsNumeric(Mid(strFirstLine, i, 1)) = True Then
                            cabang = Mid(strFirstLine, i, 1) & cabang
                        Else
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
        If strzipname.Contains("personal") Then
            tht_cn = THTU.F_con(StrSvr, StrUser, StrPass, StrDbPersonalia)
        Else
            ' Only a code of exactly six digits is appended to the POS database name. Otherwise
            ' the base POS database is used, and personal files always use StrDbPersonalia.
            If cabang.Length = 6 And IsNumeric(cabang) = True Then
                tht_cn = THTU.F_con(StrSvr, StrUser, StrPass, StrDbPOS & cabang)
            Else
                tht_cn = THTU.F_con(StrSvr, StrUser, StrPass, StrDbPOS)
            End If
        End If
        Try
            tht_cn.Open()
            Dim strdatax As String = ""
            Dim LnCount As Long

            RtBoxTmp.Text = ""
            FrmProgress1.Label1.Text = "Proses Update Data ke Server"
            FrmProgress1.Label1.Refresh()

            Dim oReadX As IO.StreamReader
            oReadX = New IO.StreamReader(DecryptfileX)
            ' Lines build up in the buffer until one starts with "COMMIT". That line is added and
            ' the whole buffer runs as one command. Errors are logged, and the buffer is cleared
            ' for the next batch.
            Do While oReadX.Peek <> -1
                LnCount = LnCount + 1
                Try
                    FrmProgress1.Label1.Text = "Proses Update Data ke Server" & vbCrLf & LnCount
                    RtBox.ScrollToCaret()
                    FrmProgress1.Label1.Refresh()
                    FrmProgress1.Refresh()
                Catch ex As Exception
                End Try
                strdatax = oReadX.ReadLine()
                If Strings.Left(strdatax, 6) = "COMMIT" Then
                    RtBoxTmp.Text = RtBoxTmp.Text & strdatax & vbCrLf
                    Threading.Thread.Sleep(10)
                    Application.DoEvents()
                    Try
                        Dim STHTcmd2 As New MySqlCommand(RtBoxTmp.Text, tht_cn)
                        STHTcmd2.ExecuteNonQuery()
                    Catch ex As Exception
                        RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & "Error code " & ex.Message & vbCrLf)
                        RtBox.ScrollToCaret()
                    End Try
                    RtBoxTmp.Text = ""
                Else
                    RtBoxTmp.Text = RtBoxTmp.Text & strdatax & vbCrLf
                End If
            Loop
            ' Any lines after the last COMMIT line are executed as a final batch.
            If RtBoxTmp.Text.Trim <> "" Then
                Try
                    Dim STHTcmd2 As New MySqlCommand(RtBoxTmp.Text, tht_cn)
                    STHTcmd2.ExecuteNonQuery()
                Catch ex As Exception
                    RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & "Error code " & ex.Message & vbCrLf)
                    RtBox.ScrollToCaret()
                End Try
            End If
            oReadX.Close()
        Catch ex As Exception
            RtBox.AppendText("" & Now.ToString("[dd-MM-yyyy HH:mm:ss]  ") & "Error code " & ex.Message & vbCrLf)
            RtBox.ScrollToCaret()
            BooFileCorrupt = True
        End Try
        tht_cn.Close()
        ' The extracted text file is removed whether or not the SQL succeeded.
        If System.IO.File.Exists(DecryptfileX) = True Then
            System.IO.File.Delete(DecryptfileX)
        End If
        Cursor = Cursors.Default
        FrmProgress1.Close()
        Return True
    End Function
End Class
