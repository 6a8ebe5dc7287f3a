<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.txtProcessedFolder = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtScheduleFolder = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtScriptFolder = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtFailedFolder = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtConfigPath = New System.Windows.Forms.TextBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.ButtonChooseProcessedFolder = New System.Windows.Forms.Button
        Me.ButtonDone = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtProcessedFolder
        '
        Me.txtProcessedFolder.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "ProcessedFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtProcessedFolder.Location = New System.Drawing.Point(142, 17)
        Me.txtProcessedFolder.Name = "txtProcessedFolder"
        Me.txtProcessedFolder.Size = New System.Drawing.Size(468, 20)
        Me.txtProcessedFolder.TabIndex = 0
        Me.txtProcessedFolder.Text = My.MySettings.Default.ProcessedFolder
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Processed Folder"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "folders16.ico")
        '
        'ComboBox1
        '
        Me.ComboBox1.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "DATEFORMAT", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"yyyy-mm-dd", "dd/mm/yyyy", "yyyy/mm/dd"})
        Me.ComboBox1.Location = New System.Drawing.Point(142, 43)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox1.TabIndex = 3
        Me.ComboBox1.Text = My.MySettings.Default.DATEFORMAT
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Date Format"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Schedule Folder"
        '
        'txtScheduleFolder
        '
        Me.txtScheduleFolder.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "ScheduleFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtScheduleFolder.Location = New System.Drawing.Point(142, 70)
        Me.txtScheduleFolder.Name = "txtScheduleFolder"
        Me.txtScheduleFolder.Size = New System.Drawing.Size(468, 20)
        Me.txtScheduleFolder.TabIndex = 5
        Me.txtScheduleFolder.Text = My.MySettings.Default.ScheduleFolder
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 109)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Script Folder"
        '
        'txtScriptFolder
        '
        Me.txtScriptFolder.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "ScriptFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtScriptFolder.Location = New System.Drawing.Point(142, 106)
        Me.txtScriptFolder.Name = "txtScriptFolder"
        Me.txtScriptFolder.Size = New System.Drawing.Size(468, 20)
        Me.txtScriptFolder.TabIndex = 8
        Me.txtScriptFolder.Text = My.MySettings.Default.ScriptFolder
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 146)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Failed Folder"
        '
        'txtFailedFolder
        '
        Me.txtFailedFolder.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "FailedFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtFailedFolder.Location = New System.Drawing.Point(142, 143)
        Me.txtFailedFolder.Name = "txtFailedFolder"
        Me.txtFailedFolder.Size = New System.Drawing.Size(468, 20)
        Me.txtFailedFolder.TabIndex = 11
        Me.txtFailedFolder.Text = My.MySettings.Default.FailedFolder
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 183)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Config Folder"
        '
        'txtConfigPath
        '
        Me.txtConfigPath.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "ConfigPath", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.txtConfigPath.Location = New System.Drawing.Point(142, 180)
        Me.txtConfigPath.Name = "txtConfigPath"
        Me.txtConfigPath.Size = New System.Drawing.Size(468, 20)
        Me.txtConfigPath.TabIndex = 14
        Me.txtConfigPath.Text = My.MySettings.Default.ConfigPath
        '
        'Button5
        '
        Me.Button5.ImageIndex = 0
        Me.Button5.ImageList = Me.ImageList1
        Me.Button5.Location = New System.Drawing.Point(616, 177)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(24, 24)
        Me.Button5.TabIndex = 16
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.ImageIndex = 0
        Me.Button4.ImageList = Me.ImageList1
        Me.Button4.Location = New System.Drawing.Point(616, 140)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(24, 24)
        Me.Button4.TabIndex = 13
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.ImageIndex = 0
        Me.Button3.ImageList = Me.ImageList1
        Me.Button3.Location = New System.Drawing.Point(616, 103)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 24)
        Me.Button3.TabIndex = 10
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.ImageIndex = 0
        Me.Button2.ImageList = Me.ImageList1
        Me.Button2.Location = New System.Drawing.Point(616, 67)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 24)
        Me.Button2.TabIndex = 7
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ButtonChooseProcessedFolder
        '
        Me.ButtonChooseProcessedFolder.ImageIndex = 0
        Me.ButtonChooseProcessedFolder.ImageList = Me.ImageList1
        Me.ButtonChooseProcessedFolder.Location = New System.Drawing.Point(616, 14)
        Me.ButtonChooseProcessedFolder.Name = "ButtonChooseProcessedFolder"
        Me.ButtonChooseProcessedFolder.Size = New System.Drawing.Size(24, 24)
        Me.ButtonChooseProcessedFolder.TabIndex = 2
        Me.ButtonChooseProcessedFolder.UseVisualStyleBackColor = True
        '
        'ButtonDone
        '
        Me.ButtonDone.Location = New System.Drawing.Point(535, 212)
        Me.ButtonDone.Name = "ButtonDone"
        Me.ButtonDone.Size = New System.Drawing.Size(75, 23)
        Me.ButtonDone.TabIndex = 17
        Me.ButtonDone.Text = "Done"
        Me.ButtonDone.UseVisualStyleBackColor = True
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(651, 247)
        Me.Controls.Add(Me.ButtonDone)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtConfigPath)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtFailedFolder)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtScriptFolder)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtScheduleFolder)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.ButtonChooseProcessedFolder)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtProcessedFolder)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scheduler Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtProcessedFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ButtonChooseProcessedFolder As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtScheduleFolder As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtScriptFolder As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFailedFolder As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtConfigPath As System.Windows.Forms.TextBox
    Friend WithEvents ButtonDone As System.Windows.Forms.Button
End Class
