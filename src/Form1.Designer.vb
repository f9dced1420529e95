<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.NIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.CMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TransferDataKeHOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpdateKoreksiDariHOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpdateHargaJualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.UpdateDataDariCabangToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.TodoListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MessageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MessengerIxbedorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.SettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.StartMonitoringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'NIcon
        '
        Me.NIcon.ContextMenuStrip = Me.CMenu
        Me.NIcon.Icon = CType(resources.GetObject("NIcon.Icon"), System.Drawing.Icon)
        Me.NIcon.Text = "NorneMex Utils"
        Me.NIcon.Visible = True
        '
        'CMenu
        '
        Me.CMenu.BackColor = System.Drawing.Color.Lavender
        Me.CMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TransferDataKeHOToolStripMenuItem, Me.UpdateKoreksiDariHOToolStripMenuItem, Me.UpdateHargaJualToolStripMenuItem, Me.StartMonitoringToolStripMenuItem, Me.ToolStripMenuItem1, Me.UpdateDataDariCabangToolStripMenuItem, Me.ToolStripMenuItem3, Me.TodoListToolStripMenuItem, Me.MessageToolStripMenuItem, Me.MessengerIxbedorToolStripMenuItem, Me.ToolStripMenuItem2, Me.SettingToolStripMenuItem, Me.AboutToolStripMenuItem, Me.ToolStripMenuItem4, Me.ExitToolStripMenuItem})
        Me.CMenu.Name = "CMenu"
        Me.CMenu.Size = New System.Drawing.Size(247, 292)
        '
        'TransferDataKeHOToolStripMenuItem
        '
        Me.TransferDataKeHOToolStripMenuItem.Name = "TransferDataKeHOToolStripMenuItem"
        Me.TransferDataKeHOToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.TransferDataKeHOToolStripMenuItem.Text = "Transfer Data Ke HO"
        '
        'UpdateKoreksiDariHOToolStripMenuItem
        '
        Me.UpdateKoreksiDariHOToolStripMenuItem.Name = "UpdateKoreksiDariHOToolStripMenuItem"
        Me.UpdateKoreksiDariHOToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.UpdateKoreksiDariHOToolStripMenuItem.Text = "Update Koreksi Program dari HO"
        '
        'UpdateHargaJualToolStripMenuItem
        '
        Me.UpdateHargaJualToolStripMenuItem.Name = "UpdateHargaJualToolStripMenuItem"
        Me.UpdateHargaJualToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.UpdateHargaJualToolStripMenuItem.Text = "Update Harga Jual"
        Me.UpdateHargaJualToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(243, 6)
        '
        'UpdateDataDariCabangToolStripMenuItem
        '
        Me.UpdateDataDariCabangToolStripMenuItem.Name = "UpdateDataDariCabangToolStripMenuItem"
        Me.UpdateDataDariCabangToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.UpdateDataDariCabangToolStripMenuItem.Text = "Update data dari Cabang"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(243, 6)
        '
        'TodoListToolStripMenuItem
        '
        Me.TodoListToolStripMenuItem.Name = "TodoListToolStripMenuItem"
        Me.TodoListToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.TodoListToolStripMenuItem.Text = "Todo List"
        Me.TodoListToolStripMenuItem.Visible = False
        '
        'MessageToolStripMenuItem
        '
        Me.MessageToolStripMenuItem.Name = "MessageToolStripMenuItem"
        Me.MessageToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.MessageToolStripMenuItem.Text = "Message"
        Me.MessageToolStripMenuItem.Visible = False
        '
        'MessengerIxbedorToolStripMenuItem
        '
        Me.MessengerIxbedorToolStripMenuItem.Name = "MessengerIxbedorToolStripMenuItem"
        Me.MessengerIxbedorToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.MessengerIxbedorToolStripMenuItem.Text = "Messenger Ixbedor"
        Me.MessengerIxbedorToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(243, 6)
        '
        'SettingToolStripMenuItem
        '
        Me.SettingToolStripMenuItem.Name = "SettingToolStripMenuItem"
        Me.SettingToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.SettingToolStripMenuItem.Text = "Setting"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(243, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'Timer2
        '
        Me.Timer2.Interval = 400
        '
        'StartMonitoringToolStripMenuItem
        '
        Me.StartMonitoringToolStripMenuItem.Name = "StartMonitoringToolStripMenuItem"
        Me.StartMonitoringToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.StartMonitoringToolStripMenuItem.Text = "Start Monitoring"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(140, 163)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Opacity = 0
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Form1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.CMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents CMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TransferDataKeHOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateKoreksiDariHOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateHargaJualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UpdateDataDariCabangToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TodoListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MessengerIxbedorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MessageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents StartMonitoringToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
