<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMonitoring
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
        Me.components = New System.ComponentModel.Container
        Me.RtBox = New System.Windows.Forms.RichTextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.RtBoxD = New System.Windows.Forms.RichTextBox
        Me.RtBoxUdt = New System.Windows.Forms.RichTextBox
        Me.CBoxAutoCheck = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'RtBox
        '
        Me.RtBox.BackColor = System.Drawing.Color.DarkGreen
        Me.RtBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RtBox.ForeColor = System.Drawing.Color.Yellow
        Me.RtBox.Location = New System.Drawing.Point(0, 0)
        Me.RtBox.Name = "RtBox"
        Me.RtBox.ReadOnly = True
        Me.RtBox.Size = New System.Drawing.Size(465, 364)
        Me.RtBox.TabIndex = 0
        Me.RtBox.Text = ""
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'RtBoxD
        '
        Me.RtBoxD.BackColor = System.Drawing.Color.Black
        Me.RtBoxD.ForeColor = System.Drawing.Color.White
        Me.RtBoxD.Location = New System.Drawing.Point(464, 0)
        Me.RtBoxD.Name = "RtBoxD"
        Me.RtBoxD.Size = New System.Drawing.Size(163, 157)
        Me.RtBoxD.TabIndex = 1
        Me.RtBoxD.Text = ""
        '
        'RtBoxUdt
        '
        Me.RtBoxUdt.BackColor = System.Drawing.Color.Black
        Me.RtBoxUdt.ForeColor = System.Drawing.Color.White
        Me.RtBoxUdt.Location = New System.Drawing.Point(464, 197)
        Me.RtBoxUdt.Name = "RtBoxUdt"
        Me.RtBoxUdt.Size = New System.Drawing.Size(163, 166)
        Me.RtBoxUdt.TabIndex = 2
        Me.RtBoxUdt.Text = ""
        '
        'CBoxAutoCheck
        '
        Me.CBoxAutoCheck.Location = New System.Drawing.Point(464, 163)
        Me.CBoxAutoCheck.Name = "CBoxAutoCheck"
        Me.CBoxAutoCheck.Size = New System.Drawing.Size(163, 33)
        Me.CBoxAutoCheck.TabIndex = 3
        Me.CBoxAutoCheck.Text = "Cek Downloader Folder (Every 1 Minute)"
        Me.CBoxAutoCheck.UseVisualStyleBackColor = True
        '
        'FrmMonitoring
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.YellowGreen
        Me.ClientSize = New System.Drawing.Size(630, 364)
        Me.Controls.Add(Me.CBoxAutoCheck)
        Me.Controls.Add(Me.RtBoxUdt)
        Me.Controls.Add(Me.RtBoxD)
        Me.Controls.Add(Me.RtBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "FrmMonitoring"
        Me.ShowIcon = False
        Me.Text = "NorneMex Monitoring "
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RtBox As System.Windows.Forms.RichTextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents RtBoxD As System.Windows.Forms.RichTextBox
    Friend WithEvents RtBoxUdt As System.Windows.Forms.RichTextBox
    Friend WithEvents CBoxAutoCheck As System.Windows.Forms.CheckBox
End Class
