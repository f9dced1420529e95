<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSetting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.BtnBackup2 = New System.Windows.Forms.Button
        Me.TboxFtpBackup2 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.BtnBackup1 = New System.Windows.Forms.Button
        Me.TboxFtpBackup1 = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.UltraGroupBox3 = New Infragistics.Win.Misc.UltraGroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.TboxFtpCab = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.TboxFtpServer1 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.TboxFtpUser1 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.TboxFtpPass1 = New System.Windows.Forms.TextBox
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox
        Me.ChkT2 = New System.Windows.Forms.CheckBox
        Me.ChkT1 = New System.Windows.Forms.CheckBox
        Me.TboxFtpSabtu = New System.Windows.Forms.MaskedTextBox
        Me.TboxFtpJumat = New System.Windows.Forms.MaskedTextBox
        Me.TboxFtpKamis = New System.Windows.Forms.MaskedTextBox
        Me.TboxFtpRabu = New System.Windows.Forms.MaskedTextBox
        Me.TboxFtpSelasa = New System.Windows.Forms.MaskedTextBox
        Me.TboxFtpSenin = New System.Windows.Forms.MaskedTextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TboxFtpServer = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TboxFtpUser = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TboxFtpPass = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TboxFtpPort = New System.Windows.Forms.TextBox
        Me.BtnFtpSimpan = New System.Windows.Forms.Button
        Me.BtnDownload = New System.Windows.Forms.Button
        Me.BtnUpload = New System.Windows.Forms.Button
        Me.TboxFtpDownload = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TboxFtpUpload = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl
        Me.BtnESimpan = New System.Windows.Forms.Button
        Me.UltraGroupBox4 = New Infragistics.Win.Misc.UltraGroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.TBoxEPortHO = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.TBoxEPortCab = New System.Windows.Forms.TextBox
        Me.CBoEMode = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.TBoxEIPCab = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TBoxEIPHO = New System.Windows.Forms.TextBox
        Me.TabCtrl = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.FBDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.Database = New Infragistics.Win.Misc.UltraGroupBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.TBoxEPos = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.TBoxEPersonalia = New System.Windows.Forms.TextBox
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox3.SuspendLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.UltraGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox4.SuspendLayout()
        CType(Me.TabCtrl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabCtrl.SuspendLayout()
        CType(Me.Database, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Database.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.BtnBackup2)
        Me.UltraTabPageControl1.Controls.Add(Me.TboxFtpBackup2)
        Me.UltraTabPageControl1.Controls.Add(Me.Label25)
        Me.UltraTabPageControl1.Controls.Add(Me.BtnBackup1)
        Me.UltraTabPageControl1.Controls.Add(Me.TboxFtpBackup1)
        Me.UltraTabPageControl1.Controls.Add(Me.Label22)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraGroupBox3)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraGroupBox2)
        Me.UltraTabPageControl1.Controls.Add(Me.UltraGroupBox1)
        Me.UltraTabPageControl1.Controls.Add(Me.BtnFtpSimpan)
        Me.UltraTabPageControl1.Controls.Add(Me.BtnDownload)
        Me.UltraTabPageControl1.Controls.Add(Me.BtnUpload)
        Me.UltraTabPageControl1.Controls.Add(Me.TboxFtpDownload)
        Me.UltraTabPageControl1.Controls.Add(Me.Label6)
        Me.UltraTabPageControl1.Controls.Add(Me.TboxFtpUpload)
        Me.UltraTabPageControl1.Controls.Add(Me.Label5)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(2, 2)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(494, 340)
        '
        'BtnBackup2
        '
        Me.BtnBackup2.Location = New System.Drawing.Point(400, 273)
        Me.BtnBackup2.Name = "BtnBackup2"
        Me.BtnBackup2.Size = New System.Drawing.Size(91, 23)
        Me.BtnBackup2.TabIndex = 23
        Me.BtnBackup2.Text = "Browse Folder"
        Me.BtnBackup2.UseVisualStyleBackColor = True
        '
        'TboxFtpBackup2
        '
        Me.TboxFtpBackup2.BackColor = System.Drawing.Color.Honeydew
        Me.TboxFtpBackup2.Location = New System.Drawing.Point(129, 274)
        Me.TboxFtpBackup2.Name = "TboxFtpBackup2"
        Me.TboxFtpBackup2.Size = New System.Drawing.Size(265, 20)
        Me.TboxFtpBackup2.TabIndex = 22
        Me.TboxFtpBackup2.Text = "C:\"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label25.Location = New System.Drawing.Point(-1, 278)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(128, 13)
        Me.Label25.TabIndex = 21
        Me.Label25.Text = "Backup Folder Personalia"
        '
        'BtnBackup1
        '
        Me.BtnBackup1.Location = New System.Drawing.Point(400, 251)
        Me.BtnBackup1.Name = "BtnBackup1"
        Me.BtnBackup1.Size = New System.Drawing.Size(91, 23)
        Me.BtnBackup1.TabIndex = 20
        Me.BtnBackup1.Text = "Browse Folder"
        Me.BtnBackup1.UseVisualStyleBackColor = True
        '
        'TboxFtpBackup1
        '
        Me.TboxFtpBackup1.BackColor = System.Drawing.Color.Honeydew
        Me.TboxFtpBackup1.Location = New System.Drawing.Point(129, 252)
        Me.TboxFtpBackup1.Name = "TboxFtpBackup1"
        Me.TboxFtpBackup1.Size = New System.Drawing.Size(265, 20)
        Me.TboxFtpBackup1.TabIndex = 19
        Me.TboxFtpBackup1.Text = "C:\"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label22.Location = New System.Drawing.Point(19, 257)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(101, 13)
        Me.Label22.TabIndex = 18
        Me.Label22.Text = "Backup Folder POS"
        '
        'UltraGroupBox3
        '
        Appearance23.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Appearance23.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Appearance23.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.UltraGroupBox3.Appearance = Appearance23
        Me.UltraGroupBox3.Controls.Add(Me.Label18)
        Me.UltraGroupBox3.Controls.Add(Me.TboxFtpCab)
        Me.UltraGroupBox3.Controls.Add(Me.Label15)
        Me.UltraGroupBox3.Controls.Add(Me.TboxFtpServer1)
        Me.UltraGroupBox3.Controls.Add(Me.Label16)
        Me.UltraGroupBox3.Controls.Add(Me.TboxFtpUser1)
        Me.UltraGroupBox3.Controls.Add(Me.Label17)
        Me.UltraGroupBox3.Controls.Add(Me.TboxFtpPass1)
        Me.UltraGroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Appearance22.ForeColor = System.Drawing.Color.Green
        Me.UltraGroupBox3.HeaderAppearance = Appearance22
        Me.UltraGroupBox3.Location = New System.Drawing.Point(243, 3)
        Me.UltraGroupBox3.Name = "UltraGroupBox3"
        Me.UltraGroupBox3.Size = New System.Drawing.Size(246, 129)
        Me.UltraGroupBox3.TabIndex = 17
        Me.UltraGroupBox3.Text = "Server POS (Server local)"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label18.Location = New System.Drawing.Point(29, 102)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(50, 13)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "Cabang"
        '
        'TboxFtpCab
        '
        Me.TboxFtpCab.BackColor = System.Drawing.Color.Honeydew
        Me.TboxFtpCab.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TboxFtpCab.Location = New System.Drawing.Point(87, 97)
        Me.TboxFtpCab.Name = "TboxFtpCab"
        Me.TboxFtpCab.Size = New System.Drawing.Size(77, 20)
        Me.TboxFtpCab.TabIndex = 7
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label15.Location = New System.Drawing.Point(4, 27)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Server Name"
        '
        'TboxFtpServer1
        '
        Me.TboxFtpServer1.BackColor = System.Drawing.Color.Honeydew
        Me.TboxFtpServer1.Location = New System.Drawing.Point(87, 23)
        Me.TboxFtpServer1.Name = "TboxFtpServer1"
        Me.TboxFtpServer1.Size = New System.Drawing.Size(150, 20)
        Me.TboxFtpServer1.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label16.Location = New System.Drawing.Point(14, 51)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(69, 13)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "User Name"
        '
        'TboxFtpUser1
        '
        Me.TboxFtpUser1.BackColor = System.Drawing.Color.Honeydew
        Me.TboxFtpUser1.Location = New System.Drawing.Point(87, 47)
        Me.TboxFtpUser1.Name = "TboxFtpUser1"
        Me.TboxFtpUser1.Size = New System.Drawing.Size(150, 20)
        Me.TboxFtpUser1.TabIndex = 3
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label17.Location = New System.Drawing.Point(20, 76)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(61, 13)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Password"
        '
        'TboxFtpPass1
        '
        Me.TboxFtpPass1.BackColor = System.Drawing.Color.Honeydew
        Me.TboxFtpPass1.Location = New System.Drawing.Point(87, 72)
        Me.TboxFtpPass1.Name = "TboxFtpPass1"
        Me.TboxFtpPass1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TboxFtpPass1.Size = New System.Drawing.Size(150, 20)
        Me.TboxFtpPass1.TabIndex = 5
        '
        'UltraGroupBox2
        '
        Appearance1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Appearance1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Appearance1.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.UltraGroupBox2.Appearance = Appearance1
        Me.UltraGroupBox2.Controls.Add(Me.ChkT2)
        Me.UltraGroupBox2.Controls.Add(Me.ChkT1)
        Me.UltraGroupBox2.Controls.Add(Me.TboxFtpSabtu)
        Me.UltraGroupBox2.Controls.Add(Me.TboxFtpJumat)
        Me.UltraGroupBox2.Controls.Add(Me.TboxFtpKamis)
        Me.UltraGroupBox2.Controls.Add(Me.TboxFtpRabu)
        Me.UltraGroupBox2.Controls.Add(Me.TboxFtpSelasa)
        Me.UltraGroupBox2.Controls.Add(Me.TboxFtpSenin)
        Me.UltraGroupBox2.Controls.Add(Me.Label14)
        Me.UltraGroupBox2.Controls.Add(Me.Label13)
        Me.UltraGroupBox2.Controls.Add(Me.Label11)
        Me.UltraGroupBox2.Controls.Add(Me.Label12)
        Me.UltraGroupBox2.Controls.Add(Me.Label7)
        Me.UltraGroupBox2.Controls.Add(Me.Label8)
        Me.UltraGroupBox2.Controls.Add(Me.Label9)
        Me.UltraGroupBox2.Controls.Add(Me.Label10)
        Me.UltraGroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraGroupBox2.ForeColor = System.Drawing.Color.Yellow
        Appearance3.ForeColor = System.Drawing.Color.Green
        Me.UltraGroupBox2.HeaderAppearance = Appearance3
        Me.UltraGroupBox2.Location = New System.Drawing.Point(3, 134)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(488, 71)
        Me.UltraGroupBox2.TabIndex = 16
        Me.UltraGroupBox2.Text = "Jadwal Transfer ke HO"
        '
        'ChkT2
        '
        Me.ChkT2.AutoSize = True
        Me.ChkT2.BackColor = System.Drawing.Color.Transparent
        Me.ChkT2.ForeColor = System.Drawing.Color.ForestGreen
        Me.ChkT2.Location = New System.Drawing.Point(370, 45)
        Me.ChkT2.Name = "ChkT2"
        Me.ChkT2.Size = New System.Drawing.Size(116, 17)
        Me.ChkT2.TabIndex = 44
        Me.ChkT2.Text = "Data Personalia"
        Me.ChkT2.UseVisualStyleBackColor = False
        '
        'ChkT1
        '
        Me.ChkT1.AutoSize = True
        Me.ChkT1.BackColor = System.Drawing.Color.Transparent
        Me.ChkT1.ForeColor = System.Drawing.Color.ForestGreen
        Me.ChkT1.Location = New System.Drawing.Point(370, 19)
        Me.ChkT1.Name = "ChkT1"
        Me.ChkT1.Size = New System.Drawing.Size(82, 17)
        Me.ChkT1.TabIndex = 43
        Me.ChkT1.Text = "Data POS"
        Me.ChkT1.UseVisualStyleBackColor = False
        '
        'TboxFtpSabtu
        '
        Me.TboxFtpSabtu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TboxFtpSabtu.ForeColor = System.Drawing.Color.DodgerBlue
        Me.TboxFtpSabtu.Location = New System.Drawing.Point(314, 42)
        Me.TboxFtpSabtu.Mask = "00:00"
        Me.TboxFtpSabtu.Name = "TboxFtpSabtu"
        Me.TboxFtpSabtu.Size = New System.Drawing.Size(48, 20)
        Me.TboxFtpSabtu.TabIndex = 42
        Me.TboxFtpSabtu.Text = "0900"
        Me.TboxFtpSabtu.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.TboxFtpSabtu.ValidatingType = GetType(Date)
        '
        'TboxFtpJumat
        '
        Me.TboxFtpJumat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TboxFtpJumat.ForeColor = System.Drawing.Color.DodgerBlue
        Me.TboxFtpJumat.Location = New System.Drawing.Point(260, 42)
        Me.TboxFtpJumat.Mask = "00:00"
        Me.TboxFtpJumat.Name = "TboxFtpJumat"
        Me.TboxFtpJumat.Size = New System.Drawing.Size(48, 20)
        Me.TboxFtpJumat.TabIndex = 41
        Me.TboxFtpJumat.Text = "0900"
        Me.TboxFtpJumat.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.TboxFtpJumat.ValidatingType = GetType(Date)
        '
        'TboxFtpKamis
        '
        Me.TboxFtpKamis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TboxFtpKamis.ForeColor = System.Drawing.Color.DodgerBlue
        Me.TboxFtpKamis.Location = New System.Drawing.Point(205, 42)
        Me.TboxFtpKamis.Mask = "00:00"
        Me.TboxFtpKamis.Name = "TboxFtpKamis"
        Me.TboxFtpKamis.Size = New System.Drawing.Size(48, 20)
        Me.TboxFtpKamis.TabIndex = 40
        Me.TboxFtpKamis.Text = "0900"
        Me.TboxFtpKamis.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.TboxFtpKamis.ValidatingType = GetType(Date)
        '
        'TboxFtpRabu
        '
        Me.TboxFtpRabu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TboxFtpRabu.ForeColor = System.Drawing.Color.DodgerBlue
        Me.TboxFtpRabu.Location = New System.Drawing.Point(149, 42)
        Me.TboxFtpRabu.Mask = "00:00"
        Me.TboxFtpRabu.Name = "TboxFtpRabu"
        Me.TboxFtpRabu.Size = New System.Drawing.Size(48, 20)
        Me.TboxFtpRabu.TabIndex = 39
        Me.TboxFtpRabu.Text = "0900"
        Me.TboxFtpRabu.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.TboxFtpRabu.ValidatingType = GetType(Date)
        '
        'TboxFtpSelasa
        '
        Me.TboxFtpSelasa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TboxFtpSelasa.ForeColor = System.Drawing.Color.DodgerBlue
        Me.TboxFtpSelasa.Location = New System.Drawing.Point(95, 42)
        Me.TboxFtpSelasa.Mask = "00:00"
        Me.TboxFtpSelasa.Name = "TboxFtpSelasa"
        Me.TboxFtpSelasa.Size = New System.Drawing.Size(48, 20)
        Me.TboxFtpSelasa.TabIndex = 38
        Me.TboxFtpSelasa.Text = "0900"
        Me.TboxFtpSelasa.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.TboxFtpSelasa.ValidatingType = GetType(Date)
        '
        'TboxFtpSenin
        '
        Me.TboxFtpSenin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TboxFtpSenin.ForeColor = System.Drawing.Color.DodgerBlue
        Me.TboxFtpSenin.Location = New System.Drawing.Point(40, 42)
        Me.TboxFtpSenin.Mask = "00:00"
        Me.TboxFtpSenin.Name = "TboxFtpSenin"
        Me.TboxFtpSenin.Size = New System.Drawing.Size(48, 20)
        Me.TboxFtpSenin.TabIndex = 37
        Me.TboxFtpSenin.Text = "0900"
        Me.TboxFtpSenin.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.TboxFtpSenin.ValidatingType = GetType(Date)
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.ForeColor = System.Drawing.Color.BlueViolet
        Me.Label14.Location = New System.Drawing.Point(7, 47)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Jam"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.Label13.Location = New System.Drawing.Point(5, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(30, 13)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Hari"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label11.Location = New System.Drawing.Point(262, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(40, 13)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Jumat"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label12.Location = New System.Drawing.Point(316, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 13)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Sabtu"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label7.Location = New System.Drawing.Point(45, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Senin"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label8.Location = New System.Drawing.Point(100, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Selasa"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label9.Location = New System.Drawing.Point(153, 21)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Rabu"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label10.Location = New System.Drawing.Point(207, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Kamis"
        '
        'UltraGroupBox1
        '
        Appearance6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Appearance6.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Appearance6.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.UltraGroupBox1.Appearance = Appearance6
        Me.UltraGroupBox1.Controls.Add(Me.Label1)
        Me.UltraGroupBox1.Controls.Add(Me.TboxFtpServer)
        Me.UltraGroupBox1.Controls.Add(Me.Label2)
        Me.UltraGroupBox1.Controls.Add(Me.TboxFtpUser)
        Me.UltraGroupBox1.Controls.Add(Me.Label4)
        Me.UltraGroupBox1.Controls.Add(Me.TboxFtpPass)
        Me.UltraGroupBox1.Controls.Add(Me.Label3)
        Me.UltraGroupBox1.Controls.Add(Me.TboxFtpPort)
        Me.UltraGroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Appearance5.ForeColor = System.Drawing.Color.Green
        Me.UltraGroupBox1.HeaderAppearance = Appearance5
        Me.UltraGroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(235, 129)
        Me.UltraGroupBox1.TabIndex = 15
        Me.UltraGroupBox1.Text = "FTP Server (Server HO)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label1.Location = New System.Drawing.Point(4, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Server Name"
        '
        'TboxFtpServer
        '
        Me.TboxFtpServer.BackColor = System.Drawing.Color.Honeydew
        Me.TboxFtpServer.Location = New System.Drawing.Point(87, 23)
        Me.TboxFtpServer.Name = "TboxFtpServer"
        Me.TboxFtpServer.Size = New System.Drawing.Size(140, 20)
        Me.TboxFtpServer.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label2.Location = New System.Drawing.Point(14, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "User Name"
        '
        'TboxFtpUser
        '
        Me.TboxFtpUser.BackColor = System.Drawing.Color.Honeydew
        Me.TboxFtpUser.Location = New System.Drawing.Point(87, 47)
        Me.TboxFtpUser.Name = "TboxFtpUser"
        Me.TboxFtpUser.Size = New System.Drawing.Size(140, 20)
        Me.TboxFtpUser.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label4.Location = New System.Drawing.Point(19, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Password"
        '
        'TboxFtpPass
        '
        Me.TboxFtpPass.BackColor = System.Drawing.Color.Honeydew
        Me.TboxFtpPass.Location = New System.Drawing.Point(87, 72)
        Me.TboxFtpPass.Name = "TboxFtpPass"
        Me.TboxFtpPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TboxFtpPass.Size = New System.Drawing.Size(140, 20)
        Me.TboxFtpPass.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label3.Location = New System.Drawing.Point(47, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Port"
        '
        'TboxFtpPort
        '
        Me.TboxFtpPort.BackColor = System.Drawing.Color.Honeydew
        Me.TboxFtpPort.ForeColor = System.Drawing.Color.Black
        Me.TboxFtpPort.Location = New System.Drawing.Point(87, 96)
        Me.TboxFtpPort.Name = "TboxFtpPort"
        Me.TboxFtpPort.Size = New System.Drawing.Size(44, 20)
        Me.TboxFtpPort.TabIndex = 7
        Me.TboxFtpPort.Text = "21"
        '
        'BtnFtpSimpan
        '
        Me.BtnFtpSimpan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnFtpSimpan.ForeColor = System.Drawing.Color.Red
        Me.BtnFtpSimpan.Location = New System.Drawing.Point(161, 300)
        Me.BtnFtpSimpan.Name = "BtnFtpSimpan"
        Me.BtnFtpSimpan.Size = New System.Drawing.Size(152, 27)
        Me.BtnFtpSimpan.TabIndex = 14
        Me.BtnFtpSimpan.Text = "Simpan"
        Me.BtnFtpSimpan.UseVisualStyleBackColor = True
        '
        'BtnDownload
        '
        Me.BtnDownload.Location = New System.Drawing.Point(400, 228)
        Me.BtnDownload.Name = "BtnDownload"
        Me.BtnDownload.Size = New System.Drawing.Size(91, 23)
        Me.BtnDownload.TabIndex = 13
        Me.BtnDownload.Text = "Browse Folder"
        Me.BtnDownload.UseVisualStyleBackColor = True
        '
        'BtnUpload
        '
        Me.BtnUpload.Location = New System.Drawing.Point(400, 206)
        Me.BtnUpload.Name = "BtnUpload"
        Me.BtnUpload.Size = New System.Drawing.Size(91, 23)
        Me.BtnUpload.TabIndex = 12
        Me.BtnUpload.Text = "Browse Folder"
        Me.BtnUpload.UseVisualStyleBackColor = True
        '
        'TboxFtpDownload
        '
        Me.TboxFtpDownload.BackColor = System.Drawing.Color.Honeydew
        Me.TboxFtpDownload.Location = New System.Drawing.Point(129, 230)
        Me.TboxFtpDownload.Name = "TboxFtpDownload"
        Me.TboxFtpDownload.Size = New System.Drawing.Size(265, 20)
        Me.TboxFtpDownload.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label6.Location = New System.Drawing.Point(37, 234)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Download Folder"
        '
        'TboxFtpUpload
        '
        Me.TboxFtpUpload.BackColor = System.Drawing.Color.Honeydew
        Me.TboxFtpUpload.Location = New System.Drawing.Point(129, 208)
        Me.TboxFtpUpload.Name = "TboxFtpUpload"
        Me.TboxFtpUpload.Size = New System.Drawing.Size(265, 20)
        Me.TboxFtpUpload.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label5.Location = New System.Drawing.Point(51, 212)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Upload Folder"
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.Database)
        Me.UltraTabPageControl2.Controls.Add(Me.BtnESimpan)
        Me.UltraTabPageControl2.Controls.Add(Me.UltraGroupBox4)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(494, 340)
        '
        'BtnESimpan
        '
        Me.BtnESimpan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnESimpan.ForeColor = System.Drawing.Color.Red
        Me.BtnESimpan.Location = New System.Drawing.Point(161, 230)
        Me.BtnESimpan.Name = "BtnESimpan"
        Me.BtnESimpan.Size = New System.Drawing.Size(129, 44)
        Me.BtnESimpan.TabIndex = 15
        Me.BtnESimpan.Text = "Simpan"
        Me.BtnESimpan.UseVisualStyleBackColor = True
        '
        'UltraGroupBox4
        '
        Appearance2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Appearance2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.UltraGroupBox4.Appearance = Appearance2
        Me.UltraGroupBox4.Controls.Add(Me.Label24)
        Me.UltraGroupBox4.Controls.Add(Me.TBoxEPortHO)
        Me.UltraGroupBox4.Controls.Add(Me.Label23)
        Me.UltraGroupBox4.Controls.Add(Me.TBoxEPortCab)
        Me.UltraGroupBox4.Controls.Add(Me.CBoEMode)
        Me.UltraGroupBox4.Controls.Add(Me.Label19)
        Me.UltraGroupBox4.Controls.Add(Me.Label20)
        Me.UltraGroupBox4.Controls.Add(Me.TBoxEIPCab)
        Me.UltraGroupBox4.Controls.Add(Me.Label21)
        Me.UltraGroupBox4.Controls.Add(Me.TBoxEIPHO)
        Me.UltraGroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Appearance4.ForeColor = System.Drawing.Color.Green
        Me.UltraGroupBox4.HeaderAppearance = Appearance4
        Me.UltraGroupBox4.Location = New System.Drawing.Point(3, 10)
        Me.UltraGroupBox4.Name = "UltraGroupBox4"
        Me.UltraGroupBox4.Size = New System.Drawing.Size(481, 101)
        Me.UltraGroupBox4.TabIndex = 16
        Me.UltraGroupBox4.Text = "Setting"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label24.Location = New System.Drawing.Point(272, 75)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(30, 13)
        Me.Label24.TabIndex = 11
        Me.Label24.Text = "Port"
        '
        'TBoxEPortHO
        '
        Me.TBoxEPortHO.BackColor = System.Drawing.Color.Honeydew
        Me.TBoxEPortHO.Location = New System.Drawing.Point(310, 71)
        Me.TBoxEPortHO.Name = "TBoxEPortHO"
        Me.TBoxEPortHO.Size = New System.Drawing.Size(70, 20)
        Me.TBoxEPortHO.TabIndex = 12
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label23.Location = New System.Drawing.Point(272, 52)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(30, 13)
        Me.Label23.TabIndex = 9
        Me.Label23.Text = "Port"
        '
        'TBoxEPortCab
        '
        Me.TBoxEPortCab.BackColor = System.Drawing.Color.Honeydew
        Me.TBoxEPortCab.Location = New System.Drawing.Point(310, 48)
        Me.TBoxEPortCab.Name = "TBoxEPortCab"
        Me.TBoxEPortCab.Size = New System.Drawing.Size(70, 20)
        Me.TBoxEPortCab.TabIndex = 10
        '
        'CBoEMode
        '
        Me.CBoEMode.BackColor = System.Drawing.Color.Honeydew
        Me.CBoEMode.FormattingEnabled = True
        Me.CBoEMode.Items.AddRange(New Object() {"Main Server (Server HO)", "Server (Server Cabang)", "Client (Cabang)"})
        Me.CBoEMode.Location = New System.Drawing.Point(123, 20)
        Me.CBoEMode.Name = "CBoEMode"
        Me.CBoEMode.Size = New System.Drawing.Size(145, 21)
        Me.CBoEMode.TabIndex = 8
        Me.CBoEMode.Text = "Client (Cabang)"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label19.Location = New System.Drawing.Point(80, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(38, 13)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Mode"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label20.Location = New System.Drawing.Point(13, 49)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(107, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "IP Server Cabang"
        '
        'TBoxEIPCab
        '
        Me.TBoxEIPCab.BackColor = System.Drawing.Color.Honeydew
        Me.TBoxEIPCab.Location = New System.Drawing.Point(124, 46)
        Me.TBoxEIPCab.Name = "TBoxEIPCab"
        Me.TBoxEIPCab.Size = New System.Drawing.Size(144, 20)
        Me.TBoxEIPCab.TabIndex = 3
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label21.Location = New System.Drawing.Point(35, 74)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(82, 13)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "IP Server HO"
        '
        'TBoxEIPHO
        '
        Me.TBoxEIPHO.BackColor = System.Drawing.Color.Honeydew
        Me.TBoxEIPHO.Location = New System.Drawing.Point(123, 69)
        Me.TBoxEIPHO.Name = "TBoxEIPHO"
        Me.TBoxEIPHO.Size = New System.Drawing.Size(145, 20)
        Me.TBoxEIPHO.TabIndex = 5
        '
        'TabCtrl
        '
        Me.TabCtrl.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.TabCtrl.Controls.Add(Me.UltraTabPageControl1)
        Me.TabCtrl.Controls.Add(Me.UltraTabPageControl2)
        Me.TabCtrl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabCtrl.Location = New System.Drawing.Point(0, 0)
        Me.TabCtrl.Name = "TabCtrl"
        Appearance7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Appearance7.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TabCtrl.SelectedTabAppearance = Appearance7
        Me.TabCtrl.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.TabCtrl.Size = New System.Drawing.Size(498, 363)
        Me.TabCtrl.TabIndex = 0
        Me.TabCtrl.TabOrientation = Infragistics.Win.UltraWinTabs.TabOrientation.BottomLeft
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Transfer ke HO"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "DaldaTec"
        Me.TabCtrl.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        Me.TabCtrl.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.VisualStudio2005
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(494, 340)
        '
        'FBDialog
        '
        Me.FBDialog.RootFolder = System.Environment.SpecialFolder.MyComputer
        Me.FBDialog.SelectedPath = "C:\"
        '
        'Database
        '
        Appearance8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Appearance8.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.Database.Appearance = Appearance8
        Me.Database.Controls.Add(Me.Label29)
        Me.Database.Controls.Add(Me.TBoxEPos)
        Me.Database.Controls.Add(Me.Label30)
        Me.Database.Controls.Add(Me.TBoxEPersonalia)
        Me.Database.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Appearance9.ForeColor = System.Drawing.Color.Green
        Me.Database.HeaderAppearance = Appearance9
        Me.Database.Location = New System.Drawing.Point(7, 120)
        Me.Database.Name = "Database"
        Me.Database.Size = New System.Drawing.Size(481, 101)
        Me.Database.TabIndex = 17
        Me.Database.Text = "Database"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label29.Location = New System.Drawing.Point(31, 26)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(32, 13)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "POS"
        '
        'TBoxEPos
        '
        Me.TBoxEPos.BackColor = System.Drawing.Color.Honeydew
        Me.TBoxEPos.Location = New System.Drawing.Point(119, 19)
        Me.TBoxEPos.Name = "TBoxEPos"
        Me.TBoxEPos.Size = New System.Drawing.Size(243, 20)
        Me.TBoxEPos.TabIndex = 3
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.ForeColor = System.Drawing.Color.MediumSlateBlue
        Me.Label30.Location = New System.Drawing.Point(31, 46)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(66, 13)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "Personalia"
        '
        'TBoxEPersonalia
        '
        Me.TBoxEPersonalia.BackColor = System.Drawing.Color.Honeydew
        Me.TBoxEPersonalia.Location = New System.Drawing.Point(118, 42)
        Me.TBoxEPersonalia.Name = "TBoxEPersonalia"
        Me.TBoxEPersonalia.Size = New System.Drawing.Size(244, 20)
        Me.TBoxEPersonalia.TabIndex = 5
        '
        'FrmSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gold
        Me.ClientSize = New System.Drawing.Size(498, 363)
        Me.Controls.Add(Me.TabCtrl)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSetting"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Setting"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox3.ResumeLayout(False)
        Me.UltraGroupBox3.PerformLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        Me.UltraGroupBox2.PerformLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        Me.UltraTabPageControl2.ResumeLayout(False)
        CType(Me.UltraGroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox4.ResumeLayout(False)
        Me.UltraGroupBox4.PerformLayout()
        CType(Me.TabCtrl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabCtrl.ResumeLayout(False)
        CType(Me.Database, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Database.ResumeLayout(False)
        Me.Database.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabCtrl As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents TboxFtpPort As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TboxFtpPass As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TboxFtpUser As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TboxFtpServer As System.Windows.Forms.TextBox
    Friend WithEvents TboxFtpUpload As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TboxFtpDownload As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents BtnDownload As System.Windows.Forms.Button
    Friend WithEvents BtnUpload As System.Windows.Forms.Button
    Friend WithEvents FBDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents BtnFtpSimpan As System.Windows.Forms.Button
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TboxFtpSabtu As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TboxFtpJumat As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TboxFtpKamis As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TboxFtpRabu As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TboxFtpSelasa As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TboxFtpSenin As System.Windows.Forms.MaskedTextBox
    Friend WithEvents UltraGroupBox3 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TboxFtpServer1 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TboxFtpUser1 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TboxFtpPass1 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TboxFtpCab As System.Windows.Forms.TextBox
    Friend WithEvents UltraGroupBox4 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents CBoEMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TBoxEIPCab As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TBoxEIPHO As System.Windows.Forms.TextBox
    Friend WithEvents BtnESimpan As System.Windows.Forms.Button
    Friend WithEvents BtnBackup1 As System.Windows.Forms.Button
    Friend WithEvents TboxFtpBackup1 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TBoxEPortCab As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TBoxEPortHO As System.Windows.Forms.TextBox
    Friend WithEvents BtnBackup2 As System.Windows.Forms.Button
    Friend WithEvents TboxFtpBackup2 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents ChkT2 As System.Windows.Forms.CheckBox
    Friend WithEvents ChkT1 As System.Windows.Forms.CheckBox
    Friend WithEvents Database As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TBoxEPos As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TBoxEPersonalia As System.Windows.Forms.TextBox
End Class
