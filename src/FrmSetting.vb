' Edits two groups of stored settings and applies them to the running program: file transfer and
' connection details, and a tray mode with server addresses and database names. On load, every
' field is filled by reading from the DaldaTec1 helper; the server, user and password entries are
' passed through its decryption first. Each of the two save buttons writes its own group back
' through the same helper, copies the values into the variables the rest of the program reads, and
' then closes the form. The other handlers only pick folders or move focus between fields with
' Enter and Escape.
Imports System.IO
Public Class FrmSetting
    ''' <summary>
    ''' Single helper instance used here for every settings read and write and for encrypting and
    ''' decrypting credentials. Calls with a final False take the returned text as the stored value.
    ''' Calls with True pass the form's value to be kept.
    ''' </summary>
    Public DaldaTec1 As New DaldaTec

    ''' <summary>
    ''' Clears each control before reading, so a missing or empty stored value always leaves a blank
    ''' field instead of leftover designer text. Values are decrypted only when non-empty, which
    ''' keeps an empty string from ever reaching DecryptText.
    ''' </summary>
    Private Sub FrmSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'ftp
        Dim StrSetting As String = ""
        StrSetting = DaldaTec1.F_setting01("ftp", "server", "", False)
        TboxFtpServer.Text = ""
        If StrSetting <> "" Then
            TboxFtpServer.Text = DaldaTec1.DecryptText(StrSetting)
        End If

        TboxFtpUser.Text = ""
        StrSetting = ""
        StrSetting = DaldaTec1.F_setting01("ftp", "user", "", False)
        If StrSetting <> "" Then
            TboxFtpUser.Text = DaldaTec1.DecryptText(StrSetting)
        End If
        TboxFtpPass.Text = ""
        StrSetting = ""
        StrSetting = DaldaTec1.F_setting01("ftp", "pass", "", False)
        If StrSetting <> "" Then
            TboxFtpPass.Text = DaldaTec1.DecryptText(StrSetting)
        End If
        ' The port field starts at "0" and keeps that value when nothing is stored. The StrSetting
        ' assignment just below is overwritten at once by the read.
        TboxFtpPort.Text = "0"
        StrSetting = "0"
        StrSetting = DaldaTec1.F_setting01("ftp", "port", "", False)
        If StrSetting <> "" Then
            TboxFtpPort.Text = StrSetting
        End If
        TboxFtpUpload.Text = ""
        StrSetting = DaldaTec1.F_setting01("ftp", "uploadfld", "", False)
        If StrSetting <> "" Then
            TboxFtpUpload.Text = StrSetting
        End If
        TboxFtpDownload.Text = ""
        StrSetting = DaldaTec1.F_setting01("ftp", "downloadfld", "", False)
        If StrSetting <> "" Then
            TboxFtpDownload.Text = StrSetting
        End If
        TboxFtpBackup1.Text = ""
        StrSetting = DaldaTec1.F_setting01("ftp", "backupfld", "", False)
        If StrSetting <> "" Then
            TboxFtpBackup1.Text = StrSetting
        End If
        TboxFtpBackup2.Text = ""
        StrSetting = DaldaTec1.F_setting01("ftp", "backupfldp", "", False)
        If StrSetting <> "" Then
            TboxFtpBackup2.Text = StrSetting
        End If
        ' An empty value defaults to 3. CInt converts any non-empty value, so stored text that is
        ' not a whole number would raise here.
        StrSetting = DaldaTec1.F_setting01("ftp", "backupjnsdata", "", False)
        If StrSetting <> "" Then
            Intjenisdata = CInt(StrSetting)
        Else
            Intjenisdata = 3
        End If
        ' 1 checks only ChkT1, 2 checks only ChkT2, and 3 checks both. Any other number leaves
        ' both unchecked, as the designer set them.
        Select Case Intjenisdata
            Case 1
                ChkT1.Checked = True
            Case 2
                ChkT2.Checked = True
            Case 3
                ChkT1.Checked = True
                ChkT2.Checked = True

        End Select
        'server
        TboxFtpServer1.Text = DaldaTec1.F_setting01("server", "name", "", False)
        TboxFtpUser1.Text = ""
        StrSetting = ""
        StrSetting = DaldaTec1.F_setting01("setting", "user", "", False)
        If StrSetting <> "" Then
            TboxFtpUser1.Text = DaldaTec1.DecryptText(StrSetting)
        End If
        TboxFtpPass1.Text = ""
        StrSetting = ""
        StrSetting = DaldaTec1.F_setting01("setting", "pass", "", False)
        If StrSetting <> "" Then
            TboxFtpPass1.Text = DaldaTec1.DecryptText(StrSetting)
        End If
        TboxFtpCab.Text = DaldaTec1.F_setting01("setting", "branch", "", False)

        TboxFtpSenin.Text = ""
        ' Keys jam1 to jam6 fill the six day fields in order. The save button stores these times
        ' with colons removed, so they reload without them. For example, "08:30" comes back as
        ' "0830".
        StrSetting = DaldaTec1.F_setting01("ftp", "jam1", "", False)
        If StrSetting <> "" Then
            TboxFtpSenin.Text = StrSetting
        End If
        TboxFtpSelasa.Text = ""
        StrSetting = DaldaTec1.F_setting01("ftp", "jam2", "", False)
        If StrSetting <> "" Then
            TboxFtpSelasa.Text = StrSetting
        End If
        TboxFtpRabu.Text = ""
        StrSetting = DaldaTec1.F_setting01("ftp", "jam3", "", False)
        If StrSetting <> "" Then
            TboxFtpRabu.Text = StrSetting
        End If
        TboxFtpKamis.Text = ""
        StrSetting = DaldaTec1.F_setting01("ftp", "jam4", "", False)
        If StrSetting <> "" Then
            TboxFtpKamis.Text = StrSetting
        End If
        TboxFtpJumat.Text = ""
        StrSetting = DaldaTec1.F_setting01("ftp", "jam5", "", False)
        If StrSetting <> "" Then
            TboxFtpJumat.Text = StrSetting
        End If
        TboxFtpSabtu.Text = ""
        StrSetting = DaldaTec1.F_setting01("ftp", "jam6", "", False)
        If StrSetting <> "" Then
            TboxFtpSabtu.Text = StrSetting
        End If

        'setting
        CBoEMode.Text = ""
        StrSetting = DaldaTec1.F_setting01("tray", "server", "", False)
        ' The stored tray mode is a 1-based position in the combo's item list, so "2" selects
        ' Items(1). A stored "0" or a number past the list end makes Items throw. The empty catch
        ' swallows that and leaves the mode blank.
        If StrSetting <> "" And IsNumeric(StrSetting) Then
            Dim IVDex As System.Exception
            Try
                CBoEMode.Text = CBoEMode.Items(CInt(StrSetting) - 1)
            Catch IVDex
                'nothing'
            End Try
        End If
        TBoxEIPCab.Text = ""
        StrSetting = DaldaTec1.F_setting01("tray", "ipservercab", "", False)
        If StrSetting <> "" Then
            TBoxEIPCab.Text = StrSetting
        End If
        TBoxEPortCab.Text = ""
        StrSetting = DaldaTec1.F_setting01("tray", "portservercab", "", False)
        If StrSetting <> "" Then
            TBoxEPortCab.Text = StrSetting
        End If
        TBoxEIPHO.Text = ""
        StrSetting = DaldaTec1.F_setting01("tray", "ipserverho", "", False)
        If StrSetting <> "" Then
            TBoxEIPHO.Text = StrSetting
        End If
        TBoxEPortHO.Text = ""
        StrSetting = DaldaTec1.F_setting01("tray", "portserverho", "", False)
        If StrSetting <> "" Then
            TBoxEPortHO.Text = StrSetting
        End If
        TBoxEPos.Text = ""
        StrSetting = DaldaTec1.F_setting01("tray", "dbpos", "", False)
        If StrSetting <> "" Then
            TBoxEPos.Text = StrSetting
        End If
        TBoxEPersonalia.Text = ""
        StrSetting = DaldaTec1.F_setting01("tray", "dbpersonalia", "", False)
        If StrSetting <> "" Then
            TBoxEPersonalia.Text = StrSetting
        End If
    End Sub

    ''' <summary>
    ''' Replaces the upload path only when the user confirms the folder dialog. Cancelling keeps the
    ''' current text.
    ''' </summary>
    Private Sub BtnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUpload.Click
        If FBDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TboxFtpUpload.Text = FBDialog.SelectedPath
        End If
    End Sub

    Private Sub BtnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDownload.Click
        If FBDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TboxFtpDownload.Text = FBDialog.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Saves the first settings group, refreshes the in-memory copies, and closes the form. Server,
    ''' user and password are encrypted only when they have non-blank text. Text that is blank after
    ''' trimming is stored as an empty string.
    ''' </summary>
    Private Sub BtnFtpSimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFtpSimpan.Click
        If TboxFtpServer.Text.Trim = "" Then
            DaldaTec1.F_setting01("ftp", "server", "", True)
        Else
            DaldaTec1.F_setting01("ftp", "server", DaldaTec1.EncryptText(TboxFtpServer.Text), True)
        End If
        If TboxFtpUser.Text.Trim = "" Then
            DaldaTec1.F_setting01("ftp", "user", "", True)
        Else
            DaldaTec1.F_setting01("ftp", "user", DaldaTec1.EncryptText(TboxFtpUser.Text), True)
        End If
        If TboxFtpPass.Text.Trim = "" Then
            DaldaTec1.F_setting01("ftp", "pass", "", True)
        Else
            DaldaTec1.F_setting01("ftp", "pass", DaldaTec1.EncryptText(TboxFtpPass.Text), True)
        End If
        ' Port and folder paths are stored exactly as typed, without trimming, validation or a
        ' trailing backslash. The backslash is added only to the in-memory copies further down.
        DaldaTec1.F_setting01("ftp", "port", TboxFtpPort.Text, True)
        DaldaTec1.F_setting01("ftp", "uploadfld", TboxFtpUpload.Text, True)
        DaldaTec1.F_setting01("ftp", "downloadfld", TboxFtpDownload.Text, True)
        DaldaTec1.F_setting01("ftp", "backupfld", TboxFtpBackup1.Text, True)
        DaldaTec1.F_setting01("ftp", "backupfldp", TboxFtpBackup2.Text, True)
        ' The combination is encoded as 1, 2 or 3, the same codes the load handler decodes. When
        ' neither box is checked, nothing is written and Intjenisdata keeps its previous value.
        If ChkT1.Checked = True And ChkT2.Checked = True Then
            Intjenisdata = 3
            DaldaTec1.F_setting01("ftp", "backupjnsdata", "3", True)
        ElseIf ChkT1.Checked = True Then
            Intjenisdata = 1
            DaldaTec1.F_setting01("ftp", "backupjnsdata", "1", True)
        ElseIf ChkT2.Checked = True Then
            Intjenisdata = 2
            DaldaTec1.F_setting01("ftp", "backupjnsdata", "2", True)
        End If

        ' Colons are removed before storing, so "13:45" is saved as "1345".
        DaldaTec1.F_setting01("ftp", "jam1", TboxFtpSenin.Text.Replace(":", ""), True)
        DaldaTec1.F_setting01("ftp", "jam2", TboxFtpSelasa.Text.Replace(":", ""), True)
        DaldaTec1.F_setting01("ftp", "jam3", TboxFtpRabu.Text.Replace(":", ""), True)
        DaldaTec1.F_setting01("ftp", "jam4", TboxFtpKamis.Text.Replace(":", ""), True)
        DaldaTec1.F_setting01("ftp", "jam5", TboxFtpJumat.Text.Replace(":", ""), True)
        DaldaTec1.F_setting01("ftp", "jam6", TboxFtpSabtu.Text.Replace(":", ""), True)
        'server
        DaldaTec1.F_setting01("server", "name", TboxFtpServer1.Text, True)
        ' Text that is blank after trimming is stored as typed, without encryption. Any other text
        ' is encrypted, and the load handler decrypts only non-empty values.
        If TboxFtpUser1.Text.Trim = "" Then
            DaldaTec1.F_setting01("setting", "user", TboxFtpUser1.Text, True)
        Else
            DaldaTec1.F_setting01("setting", "user", DaldaTec1.EncryptText(TboxFtpUser1.Text), True)
        End If

        If TboxFtpPass1.Text.Trim = "" Then
            DaldaTec1.F_setting01("setting", "pass", TboxFtpPass1.Text, True)
        Else
            DaldaTec1.F_setting01("setting", "pass", DaldaTec1.EncryptText(TboxFtpPass1.Text), True)
        End If

        DaldaTec1.F_setting01("setting", "branch", TboxFtpCab.Text, True)


        ''play value
        StrFtpServerName = TboxFtpServer.Text
        StrFtpServerUser = TboxFtpUser.Text
        ' The in-memory credentials keep the plain text typed in the form, while only the stored
        ' copies are encrypted.
        StrFtpServerPassw = TboxFtpPass.Text
        ' A non-numeric port becomes 0. For example, "21" gives 21, and "abc" or an empty field
        ' gives 0.
        If IsNumeric(TboxFtpPort.Text) Then
            IntFtpServerPort = Int(TboxFtpPort.Text)
        Else
            IntFtpServerPort = 0
        End If
        StrFtpUploadFld = TboxFtpUpload.Text
        ' An empty upload folder falls back to an "upload" folder under the current directory,
        ' created first if absent. The download folder below follows the same rule with
        ' "download".
        If StrFtpUploadFld.Trim = "" Then
            If Not Directory.Exists(Environment.CurrentDirectory.ToString & "\upload") Then
                System.IO.Directory.CreateDirectory(Environment.CurrentDirectory.ToString & "\upload")
            End If
            StrFtpUploadFld = Environment.CurrentDirectory.ToString & "\upload\"
        End If
        ' Guarantees a trailing backslash so later code can append file names directly. For
        ' example, "C:\data" becomes "C:\data\".
        If Not Strings.Right(StrFtpUploadFld.Trim, 1) = "\" Then
            StrFtpUploadFld &= "\"
        End If
        StrFtpDownloadFld = TboxFtpDownload.Text
        If StrFtpDownloadFld.Trim = "" Then
            If Not Directory.Exists(Environment.CurrentDirectory.ToString & "\download") Then
                System.IO.Directory.CreateDirectory(Environment.CurrentDirectory.ToString & "\download")
            End If
            StrFtpDownloadFld = Environment.CurrentDirectory.ToString & "\download\"
        End If
        If Not Strings.Right(StrFtpDownloadFld.Trim, 1) = "\" Then
            StrFtpDownloadFld &= "\"
        End If
        StrFtpBackupFld = TboxFtpBackup1.Text
        ' The backup folders get no default folder. An empty field still gets the backslash
        ' appended, because Right of "" is "". It ends up as "\".
        If Not Strings.Right(StrFtpBackupFld.Trim, 1) = "\" Then StrFtpBackupFld &= "\"
        StrFtpBackupFldP = TboxFtpBackup2.Text
        If Not Strings.Right(StrFtpBackupFldP.Trim, 1) = "\" Then StrFtpBackupFldP &= "\"

        ' Same colon stripping as the stored schedule, so memory and storage hold identical time
        ' strings.
        StrTransferHOJam1 = TboxFtpSenin.Text.Replace(":", "")
        StrTransferHOJam2 = TboxFtpSelasa.Text.Replace(":", "")
        StrTransferHOJam3 = TboxFtpRabu.Text.Replace(":", "")
        StrTransferHOJam4 = TboxFtpKamis.Text.Replace(":", "")
        StrTransferHOJam5 = TboxFtpJumat.Text.Replace(":", "")
        StrTransferHOJam6 = TboxFtpSabtu.Text.Replace(":", "")
        ' Branch server name, branch code and the "setting" credentials are copied untrimmed and
        ' unencrypted.
        StrSvr = TboxFtpServer1.Text
        Strgbra = TboxFtpCab.Text
        StrUser = TboxFtpUser1.Text
        StrPass = TboxFtpPass1.Text

        ' Closing happens only after every write and in-memory update above has completed. An
        ' exception from directory creation would leave the form open with the settings already
        ' written.
        Close()
    End Sub

    ''' <summary>
    ''' Enter moves forward through server, user, password and port. Escape in the following fields
    ''' steps back to the previous one.
    ''' </summary>
    Private Sub TboxFtpServer_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TboxFtpServer.KeyUp
        If e.KeyCode = Keys.Enter Then
            TboxFtpUser.Focus()
        End If
    End Sub

    Private Sub TboxFtpUser_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TboxFtpUser.KeyUp
        Select Case e.KeyCode
            Case Keys.Enter
                TboxFtpPass.Focus()
            Case Keys.Escape
                TboxFtpServer.Focus()
        End Select
    End Sub

    Private Sub TboxFtpPass_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TboxFtpPass.KeyUp
        Select Case e.KeyCode
            Case Keys.Enter
                TboxFtpPort.Focus()
            Case Keys.Escape
                TboxFtpUser.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Enter jumps from the port to the first schedule field, skipping the folder fields that
    ''' follow the port in the Escape chain.
    ''' </summary>
    Private Sub TboxFtpPort_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TboxFtpPort.KeyUp
        Select Case e.KeyCode
            Case Keys.Enter
                TboxFtpSenin.Focus()
            Case Keys.Escape
                TboxFtpPass.Focus()
        End Select
    End Sub

    Private Sub TboxFtpUpload_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TboxFtpUpload.KeyUp
        Select Case e.KeyCode
            Case Keys.Enter
                TboxFtpDownload.Focus()
            Case Keys.Escape
                TboxFtpPort.Focus()
        End Select
    End Sub

    Private Sub TboxFtpDownload_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TboxFtpDownload.KeyUp
        Select Case e.KeyCode
            Case Keys.Enter
                TboxFtpBackup1.Focus()
            Case Keys.Escape
                TboxFtpUpload.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Enter in the first backup folder goes straight to the save button. Escape returns to the
    ''' download folder.
    ''' </summary>
    Private Sub TboxFtpBackup_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TboxFtpBackup1.KeyUp
        Select Case e.KeyCode
            Case Keys.Enter
                BtnFtpSimpan.Focus()
            Case Keys.Escape
                TboxFtpDownload.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' The schedule fields react on KeyDown rather than KeyUp. Keys.Return and Keys.Enter are the
    ''' same key code. The first day field has no Escape target.
    ''' </summary>
    Private Sub TboxFtpSenin_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TboxFtpSenin.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                TboxFtpSelasa.Focus()
        End Select
    End Sub

    Private Sub TboxFtpSelasa_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TboxFtpSelasa.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                TboxFtpRabu.Focus()
            Case Keys.Escape
                TboxFtpSenin.Focus()
        End Select
    End Sub

    Private Sub TboxFtpRabu_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TboxFtpRabu.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                TboxFtpKamis.Focus()
            Case Keys.Escape
                TboxFtpSelasa.Focus()
        End Select
    End Sub

    Private Sub TboxFtpKamis_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TboxFtpKamis.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                TboxFtpJumat.Focus()
            Case Keys.Escape
                TboxFtpRabu.Focus()
        End Select
    End Sub

    Private Sub TboxFtpJumat_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TboxFtpJumat.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                TboxFtpSabtu.Focus()
            Case Keys.Escape
                TboxFtpKamis.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Enter from the last day field moves to the upload folder button, joining the folder part of
    ''' the chain.
    ''' </summary>
    Private Sub TboxFtpSabtu_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TboxFtpSabtu.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                BtnUpload.Focus()
            Case Keys.Escape
                TboxFtpJumat.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Any change of tray mode moves focus to the branch address field, including changes made
    ''' while the load handler restores the stored mode.
    ''' </summary>
    Private Sub CBoEMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoEMode.SelectedIndexChanged
        TBoxEIPCab.Focus()
    End Sub

    Private Sub TBoxEIPCab_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBoxEIPCab.KeyUp
        Select Case e.KeyCode
            Case Keys.Escape
                CBoEMode.Focus()
            Case Keys.Enter
                TBoxEIPHO.Focus()
        End Select
    End Sub

    Private Sub TBoxEIPHO_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TBoxEIPHO.KeyUp
        Select Case e.KeyCode
            Case Keys.Escape
                TBoxEIPCab.Focus()
            Case Keys.Enter
                BtnESimpan.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Saves the tray settings group and closes the form. A blank mode is stored as "0", which the
    ''' load handler cannot map to an item and so shows as blank.
    ''' </summary>
    Private Sub BtnESimpan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnESimpan.Click
        If CBoEMode.Text.Trim = "" Then
            DaldaTec1.F_setting01("tray", "server", "0", True)
            IntServerTray = 0
        Else
            ' The mode code is chosen from the first letter, case-insensitive: "M" gives 1, "S"
            ' gives 2, anything else gives 3. The load handler maps the number back to the item at
            ' that number minus one. The two agree only while the combo's items stay in that
            ' letter order.
            DaldaTec1.F_setting01("tray", "server", IIf(Strings.Left(CBoEMode.Text, 1).ToUpper = "M", "1", IIf(Strings.Left(CBoEMode.Text, 1).ToUpper = "S", "2", "3")), True)
            IntServerTray = IIf(Strings.Left(CBoEMode.Text, 1).ToUpper = "M", 1, IIf(Strings.Left(CBoEMode.Text, 1).ToUpper = "S", 2, 3))
        End If

        ' Addresses, ports and database names are stored as typed, with no format or range check.
        DaldaTec1.F_setting01("tray", "ipservercab", TBoxEIPCab.Text, True)
        DaldaTec1.F_setting01("tray", "portservercab", TBoxEPortCab.Text, True)
        DaldaTec1.F_setting01("tray", "ipserverho", TBoxEIPHO.Text, True)
        DaldaTec1.F_setting01("tray", "portserverho", TBoxEPortHO.Text, True)
        DaldaTec1.F_setting01("tray", "dbpos", TBoxEPos.Text, True)
        DaldaTec1.F_setting01("tray", "dbpersonalia", TBoxEPersonalia.Text, True)
        ' Only the addresses and database names are copied into memory here. The ports are written
        ' to storage only.
        StrIPserverHO = TBoxEIPHO.Text
        StrIPserverCab = TBoxEIPCab.Text
        StrDbPOS = TBoxEPos.Text
        StrDbPersonalia = TBoxEPersonalia.Text

        ' Closes the form right after the tray group is saved. Changes still unsaved in the file
        ' transfer group are discarded.
        Close()

    End Sub

    ''' <summary>
    ''' Both backup folder buttons share the one folder dialog. A confirmed choice replaces the
    ''' matching field, and cancelling leaves it unchanged.
    ''' </summary>
    Private Sub BtnBackup1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBackup1.Click
        If FBDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TboxFtpBackup1.Text = FBDialog.SelectedPath
        End If
    End Sub


    Private Sub BtnBackup2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBackup2.Click
        If FBDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TboxFtpBackup2.Text = FBDialog.SelectedPath
        End If
    End Sub

End Class
