<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSchedule
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents lstJobs As System.Windows.Forms.ListBox
	Public WithEvents tmrSchedule As System.Windows.Forms.Timer
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSchedule))
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.lstJobs = New System.Windows.Forms.ListBox
Me.tmrSchedule = New System.Windows.Forms.Timer(Me.components)
Me.Label1 = New System.Windows.Forms.Label
Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
Me.PauseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
Me.RunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
Me.AddAScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher
Me.ContextMenuStripJobs = New System.Windows.Forms.ContextMenuStrip(Me.components)
Me.RunNowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
Me.ContextMenuStrip1.SuspendLayout()
CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
Me.ContextMenuStripJobs.SuspendLayout()
Me.SuspendLayout()
'
'lstJobs
'
Me.lstJobs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.lstJobs.BackColor = System.Drawing.SystemColors.Window
Me.lstJobs.ContextMenuStrip = Me.ContextMenuStripJobs
Me.lstJobs.Cursor = System.Windows.Forms.Cursors.Default
Me.lstJobs.ForeColor = System.Drawing.SystemColors.WindowText
Me.lstJobs.Location = New System.Drawing.Point(12, 20)
Me.lstJobs.Name = "lstJobs"
Me.lstJobs.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lstJobs.Size = New System.Drawing.Size(286, 290)
Me.lstJobs.TabIndex = 0
Me.lstJobs.Tag = "TLRB"
'
'tmrSchedule
'
Me.tmrSchedule.Interval = 3000
'
'Label1
'
Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.Label1.BackColor = System.Drawing.Color.White
Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
Me.Label1.Location = New System.Drawing.Point(12, 328)
Me.Label1.Name = "Label1"
Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Label1.Size = New System.Drawing.Size(247, 27)
Me.Label1.TabIndex = 1
Me.Label1.Tag = "BLR"
Me.Label1.Text = "Waiting..."
'
'NotifyIcon1
'
Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
Me.NotifyIcon1.BalloonTipText = "Polychrome Schedule Started"
Me.NotifyIcon1.BalloonTipTitle = "Poly Schedule"
Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
Me.NotifyIcon1.Text = "NotifyIcon1"
Me.NotifyIcon1.Visible = True
'
'ContextMenuStrip1
'
Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PauseToolStripMenuItem, Me.RunToolStripMenuItem, Me.ToolStripMenuItem1, Me.AddAScheduleToolStripMenuItem, Me.ToolStripSeparator1, Me.AboutToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.ExitToolStripMenuItem})
Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 148)
'
'PauseToolStripMenuItem
'
Me.PauseToolStripMenuItem.Image = Global.PolyScheduler.My.Resources.Resources.service_pause16_h
Me.PauseToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
Me.PauseToolStripMenuItem.Name = "PauseToolStripMenuItem"
Me.PauseToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
Me.PauseToolStripMenuItem.Text = "Pause"
'
'RunToolStripMenuItem
'
Me.RunToolStripMenuItem.Image = Global.PolyScheduler.My.Resources.Resources.service_start16_h
Me.RunToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
Me.RunToolStripMenuItem.Name = "RunToolStripMenuItem"
Me.RunToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
Me.RunToolStripMenuItem.Text = "Run"
'
'ToolStripMenuItem1
'
Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
Me.ToolStripMenuItem1.Size = New System.Drawing.Size(165, 6)
'
'AddAScheduleToolStripMenuItem
'
Me.AddAScheduleToolStripMenuItem.Image = Global.PolyScheduler.My.Resources.Resources.new16_h
Me.AddAScheduleToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
Me.AddAScheduleToolStripMenuItem.Name = "AddAScheduleToolStripMenuItem"
Me.AddAScheduleToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
Me.AddAScheduleToolStripMenuItem.Text = "Amend schedules"
'
'ToolStripSeparator1
'
Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
Me.ToolStripSeparator1.Size = New System.Drawing.Size(165, 6)
'
'AboutToolStripMenuItem
'
Me.AboutToolStripMenuItem.Image = Global.PolyScheduler.My.Resources.Resources.about16_h
Me.AboutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
Me.AboutToolStripMenuItem.Text = "About"
'
'SettingsToolStripMenuItem
'
Me.SettingsToolStripMenuItem.Image = Global.PolyScheduler.My.Resources.Resources.preferences16_h
Me.SettingsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
Me.SettingsToolStripMenuItem.Text = "Settings"
'
'ExitToolStripMenuItem
'
Me.ExitToolStripMenuItem.Image = Global.PolyScheduler.My.Resources.Resources.exit16_h
Me.ExitToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
Me.ExitToolStripMenuItem.Text = "Exit"
'
'FileSystemWatcher1
'
Me.FileSystemWatcher1.EnableRaisingEvents = True
Me.FileSystemWatcher1.SynchronizingObject = Me
'
'ContextMenuStripJobs
'
Me.ContextMenuStripJobs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RunNowToolStripMenuItem})
Me.ContextMenuStripJobs.Name = "ContextMenuStripJobs"
Me.ContextMenuStripJobs.Size = New System.Drawing.Size(124, 26)
'
'RunNowToolStripMenuItem
'
Me.RunNowToolStripMenuItem.Image = Global.PolyScheduler.My.Resources.Resources.Go
Me.RunNowToolStripMenuItem.Name = "RunNowToolStripMenuItem"
Me.RunNowToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
Me.RunNowToolStripMenuItem.Text = "Run Now"
'
'frmSchedule
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.Color.White
Me.ClientSize = New System.Drawing.Size(314, 364)
Me.Controls.Add(Me.lstJobs)
Me.Controls.Add(Me.Label1)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.Location = New System.Drawing.Point(4, 30)
Me.MaximizeBox = False
Me.MinimumSize = New System.Drawing.Size(330, 400)
Me.Name = "frmSchedule"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Text = "Poly Scheduler"
Me.ContextMenuStrip1.ResumeLayout(False)
CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
Me.ContextMenuStripJobs.ResumeLayout(False)
Me.ResumeLayout(False)

End Sub
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PauseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RunToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSystemWatcher1 As System.IO.FileSystemWatcher
    Friend WithEvents AddAScheduleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripJobs As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RunNowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
