<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAmendSchedule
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
        Dim LastRunLabel As System.Windows.Forms.Label
        Dim NextRunLabel As System.Windows.Forms.Label
        Dim IntervalYearsLabel As System.Windows.Forms.Label
        Dim IntervalMonthsLabel As System.Windows.Forms.Label
        Dim IntervalWeeksLabel As System.Windows.Forms.Label
        Dim IntervalDaysLabel As System.Windows.Forms.Label
        Dim IntervalHoursLabel As System.Windows.Forms.Label
        Dim IntervalMinutesLabel As System.Windows.Forms.Label
        Dim IntervalSecondsLabel As System.Windows.Forms.Label
        Dim IntervalFunctionLabel As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAmendSchedule))
        Me.ScheduleBindingNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.LoadSchedule = New System.Windows.Forms.ToolStripButton
        Me.NewScheduleButton = New System.Windows.Forms.ToolStripButton
        Me.ScheduleBindingNavigatorSaveItem = New System.Windows.Forms.ToolStripButton
        Me.TasksDataGridView = New System.Windows.Forms.DataGridView
        Me.ChooseExecutable = New System.Windows.Forms.DataGridViewButtonColumn
        Me.TasksBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LastRunDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.NextRunDateTimePicker = New System.Windows.Forms.DateTimePicker
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cboIntervalFunction = New System.Windows.Forms.ComboBox
        Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown7 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown8 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.ScheduleTasksBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.OpenFileDialogEXEC = New System.Windows.Forms.OpenFileDialog
        Me.ScheduleBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ScheduledTasks = New PolyScheduler.ScheduledTasks
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        LastRunLabel = New System.Windows.Forms.Label
        NextRunLabel = New System.Windows.Forms.Label
        IntervalYearsLabel = New System.Windows.Forms.Label
        IntervalMonthsLabel = New System.Windows.Forms.Label
        IntervalWeeksLabel = New System.Windows.Forms.Label
        IntervalDaysLabel = New System.Windows.Forms.Label
        IntervalHoursLabel = New System.Windows.Forms.Label
        IntervalMinutesLabel = New System.Windows.Forms.Label
        IntervalSecondsLabel = New System.Windows.Forms.Label
        IntervalFunctionLabel = New System.Windows.Forms.Label
        CType(Me.ScheduleBindingNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ScheduleBindingNavigator.SuspendLayout()
        CType(Me.TasksDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TasksBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScheduleTasksBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScheduleBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScheduledTasks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LastRunLabel
        '
        LastRunLabel.AutoSize = True
        LastRunLabel.Location = New System.Drawing.Point(18, 23)
        LastRunLabel.Name = "LastRunLabel"
        LastRunLabel.Size = New System.Drawing.Size(53, 13)
        LastRunLabel.TabIndex = 7
        LastRunLabel.Text = "Last Run:"
        '
        'NextRunLabel
        '
        NextRunLabel.AutoSize = True
        NextRunLabel.Location = New System.Drawing.Point(18, 49)
        NextRunLabel.Name = "NextRunLabel"
        NextRunLabel.Size = New System.Drawing.Size(55, 13)
        NextRunLabel.TabIndex = 9
        NextRunLabel.Text = "Next Run:"
        '
        'IntervalYearsLabel
        '
        IntervalYearsLabel.AutoSize = True
        IntervalYearsLabel.Location = New System.Drawing.Point(20, 32)
        IntervalYearsLabel.Name = "IntervalYearsLabel"
        IntervalYearsLabel.Size = New System.Drawing.Size(75, 13)
        IntervalYearsLabel.TabIndex = 15
        IntervalYearsLabel.Text = "Interval Years:"
        '
        'IntervalMonthsLabel
        '
        IntervalMonthsLabel.AutoSize = True
        IntervalMonthsLabel.Location = New System.Drawing.Point(20, 58)
        IntervalMonthsLabel.Name = "IntervalMonthsLabel"
        IntervalMonthsLabel.Size = New System.Drawing.Size(83, 13)
        IntervalMonthsLabel.TabIndex = 17
        IntervalMonthsLabel.Text = "Interval Months:"
        '
        'IntervalWeeksLabel
        '
        IntervalWeeksLabel.AutoSize = True
        IntervalWeeksLabel.Location = New System.Drawing.Point(20, 84)
        IntervalWeeksLabel.Name = "IntervalWeeksLabel"
        IntervalWeeksLabel.Size = New System.Drawing.Size(82, 13)
        IntervalWeeksLabel.TabIndex = 19
        IntervalWeeksLabel.Text = "Interval Weeks:"
        '
        'IntervalDaysLabel
        '
        IntervalDaysLabel.AutoSize = True
        IntervalDaysLabel.Location = New System.Drawing.Point(20, 110)
        IntervalDaysLabel.Name = "IntervalDaysLabel"
        IntervalDaysLabel.Size = New System.Drawing.Size(72, 13)
        IntervalDaysLabel.TabIndex = 21
        IntervalDaysLabel.Text = "Interval Days:"
        '
        'IntervalHoursLabel
        '
        IntervalHoursLabel.AutoSize = True
        IntervalHoursLabel.Location = New System.Drawing.Point(211, 32)
        IntervalHoursLabel.Name = "IntervalHoursLabel"
        IntervalHoursLabel.Size = New System.Drawing.Size(76, 13)
        IntervalHoursLabel.TabIndex = 27
        IntervalHoursLabel.Text = "Interval Hours:"
        '
        'IntervalMinutesLabel
        '
        IntervalMinutesLabel.AutoSize = True
        IntervalMinutesLabel.Location = New System.Drawing.Point(211, 58)
        IntervalMinutesLabel.Name = "IntervalMinutesLabel"
        IntervalMinutesLabel.Size = New System.Drawing.Size(85, 13)
        IntervalMinutesLabel.TabIndex = 29
        IntervalMinutesLabel.Text = "Interval Minutes:"
        '
        'IntervalSecondsLabel
        '
        IntervalSecondsLabel.AutoSize = True
        IntervalSecondsLabel.Location = New System.Drawing.Point(211, 84)
        IntervalSecondsLabel.Name = "IntervalSecondsLabel"
        IntervalSecondsLabel.Size = New System.Drawing.Size(90, 13)
        IntervalSecondsLabel.TabIndex = 31
        IntervalSecondsLabel.Text = "Interval Seconds:"
        '
        'IntervalFunctionLabel
        '
        IntervalFunctionLabel.AutoSize = True
        IntervalFunctionLabel.Location = New System.Drawing.Point(211, 110)
        IntervalFunctionLabel.Name = "Label1"
        IntervalFunctionLabel.Size = New System.Drawing.Size(89, 13)
        IntervalFunctionLabel.TabIndex = 33
        IntervalFunctionLabel.Text = "Interval Function:"
        '
        'ScheduleBindingNavigator
        '
        Me.ScheduleBindingNavigator.AddNewItem = Nothing
        Me.ScheduleBindingNavigator.BindingSource = Me.ScheduleBindingSource
        Me.ScheduleBindingNavigator.CountItem = Nothing
        Me.ScheduleBindingNavigator.DeleteItem = Nothing
        Me.ScheduleBindingNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadSchedule, Me.NewScheduleButton, Me.ScheduleBindingNavigatorSaveItem})
        Me.ScheduleBindingNavigator.Location = New System.Drawing.Point(0, 0)
        Me.ScheduleBindingNavigator.MoveFirstItem = Nothing
        Me.ScheduleBindingNavigator.MoveLastItem = Nothing
        Me.ScheduleBindingNavigator.MoveNextItem = Nothing
        Me.ScheduleBindingNavigator.MovePreviousItem = Nothing
        Me.ScheduleBindingNavigator.Name = "ScheduleBindingNavigator"
        Me.ScheduleBindingNavigator.PositionItem = Nothing
        Me.ScheduleBindingNavigator.Size = New System.Drawing.Size(702, 25)
        Me.ScheduleBindingNavigator.TabIndex = 0
        Me.ScheduleBindingNavigator.Text = "BindingNavigator1"
        '
        'LoadSchedule
        '
        Me.LoadSchedule.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.LoadSchedule.Image = My.Resources.Resources.open16_h
        Me.LoadSchedule.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LoadSchedule.Name = "LoadSchedule"
        Me.LoadSchedule.Size = New System.Drawing.Size(23, 22)
        Me.LoadSchedule.Text = "ToolStripButton1"
        Me.LoadSchedule.ToolTipText = "Load a schedule"
        '
        'NewScheduleButton
        '
        Me.NewScheduleButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewScheduleButton.Image = My.Resources.Resources.new16_h
        Me.NewScheduleButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NewScheduleButton.Name = "NewScheduleButton"
        Me.NewScheduleButton.Size = New System.Drawing.Size(23, 22)
        Me.NewScheduleButton.Text = "ToolStripButton1"
        '
        'ScheduleBindingNavigatorSaveItem
        '
        Me.ScheduleBindingNavigatorSaveItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ScheduleBindingNavigatorSaveItem.Image = CType(resources.GetObject("ScheduleBindingNavigatorSaveItem.Image"), System.Drawing.Image)
        Me.ScheduleBindingNavigatorSaveItem.Name = "ScheduleBindingNavigatorSaveItem"
        Me.ScheduleBindingNavigatorSaveItem.Size = New System.Drawing.Size(23, 22)
        Me.ScheduleBindingNavigatorSaveItem.Text = "Save Data"
        '
        'TasksDataGridView
        '
        Me.TasksDataGridView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TasksDataGridView.AutoGenerateColumns = False
        Me.TasksDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TasksDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.ChooseExecutable, Me.DataGridViewTextBoxColumn3})
        Me.TasksDataGridView.DataSource = Me.TasksBindingSource
        Me.TasksDataGridView.Location = New System.Drawing.Point(12, 283)
        Me.TasksDataGridView.Name = "TasksDataGridView"
        Me.TasksDataGridView.Size = New System.Drawing.Size(676, 316)
        Me.TasksDataGridView.TabIndex = 21
        '
        'ChooseExecutable
        '
        Me.ChooseExecutable.HeaderText = ""
        Me.ChooseExecutable.Name = "ChooseExecutable"
        Me.ChooseExecutable.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ChooseExecutable.Text = "..."
        Me.ChooseExecutable.ToolTipText = "Click to browse to a Program"
        Me.ChooseExecutable.UseColumnTextForButtonValue = True
        Me.ChooseExecutable.Width = 26
        '
        'TasksBindingSource
        '
        Me.TasksBindingSource.DataMember = "Schedule_Tasks"
        Me.TasksBindingSource.DataSource = Me.ScheduleBindingSource
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "Schedule XML|*.XML"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "Schedule XML|*.XML"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(LastRunLabel)
        Me.GroupBox1.Controls.Add(Me.LastRunDateTimePicker)
        Me.GroupBox1.Controls.Add(NextRunLabel)
        Me.GroupBox1.Controls.Add(Me.NextRunDateTimePicker)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 28)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(676, 86)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Run Schedule At"
        '
        'LastRunDateTimePicker
        '
        Me.LastRunDateTimePicker.CustomFormat = "ddd d/MM/yyyy H:m:s"
        Me.LastRunDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ScheduleBindingSource, "LastRun", True))
        Me.LastRunDateTimePicker.Enabled = False
        Me.LastRunDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.LastRunDateTimePicker.Location = New System.Drawing.Point(114, 19)
        Me.LastRunDateTimePicker.Name = "LastRunDateTimePicker"
        Me.LastRunDateTimePicker.Size = New System.Drawing.Size(187, 20)
        Me.LastRunDateTimePicker.TabIndex = 8
        Me.LastRunDateTimePicker.Value = New Date(2009, 5, 11, 16, 32, 21, 0)
        '
        'NextRunDateTimePicker
        '
        Me.NextRunDateTimePicker.CustomFormat = "ddd d/MM/yyyy H:m:s"
        Me.NextRunDateTimePicker.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ScheduleBindingSource, "NextRun", True))
        Me.NextRunDateTimePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.NextRunDateTimePicker.Location = New System.Drawing.Point(114, 45)
        Me.NextRunDateTimePicker.Name = "NextRunDateTimePicker"
        Me.NextRunDateTimePicker.Size = New System.Drawing.Size(187, 20)
        Me.NextRunDateTimePicker.TabIndex = 10
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.CheckBox1)
        Me.GroupBox2.Controls.Add(Me.cboIntervalFunction)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown6)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown7)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown8)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown4)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown3)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown2)
        Me.GroupBox2.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox2.Controls.Add(IntervalFunctionLabel)
        Me.GroupBox2.Controls.Add(IntervalHoursLabel)
        Me.GroupBox2.Controls.Add(IntervalMinutesLabel)
        Me.GroupBox2.Controls.Add(IntervalSecondsLabel)
        Me.GroupBox2.Controls.Add(IntervalYearsLabel)
        Me.GroupBox2.Controls.Add(IntervalMonthsLabel)
        Me.GroupBox2.Controls.Add(IntervalWeeksLabel)
        Me.GroupBox2.Controls.Add(IntervalDaysLabel)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 120)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(676, 144)
        Me.GroupBox2.TabIndex = 23
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Repeat Schedule"
        '
        'cboIntervalFunction
        '
        Me.cboIntervalFunction.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboIntervalFunction.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboIntervalFunction.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.ScheduleBindingSource, "IntervalFunction", True))
        Me.cboIntervalFunction.FormattingEnabled = True
        Me.cboIntervalFunction.Location = New System.Drawing.Point(307, 107)
        Me.cboIntervalFunction.Name = "cboIntervalFunction"
        Me.cboIntervalFunction.Size = New System.Drawing.Size(143, 21)
        Me.cboIntervalFunction.TabIndex = 42
        '
        'NumericUpDown6
        '
        Me.NumericUpDown6.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ScheduleBindingSource, "IntervalSeconds", True))
        Me.NumericUpDown6.Location = New System.Drawing.Point(307, 82)
        Me.NumericUpDown6.Name = "NumericUpDown6"
        Me.NumericUpDown6.Size = New System.Drawing.Size(77, 20)
        Me.NumericUpDown6.TabIndex = 41
        '
        'NumericUpDown7
        '
        Me.NumericUpDown7.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ScheduleBindingSource, "IntervalMinutes", True))
        Me.NumericUpDown7.Location = New System.Drawing.Point(307, 57)
        Me.NumericUpDown7.Name = "NumericUpDown7"
        Me.NumericUpDown7.Size = New System.Drawing.Size(77, 20)
        Me.NumericUpDown7.TabIndex = 40
        '
        'NumericUpDown8
        '
        Me.NumericUpDown8.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ScheduleBindingSource, "IntervalHours", True))
        Me.NumericUpDown8.Location = New System.Drawing.Point(307, 30)
        Me.NumericUpDown8.Name = "NumericUpDown8"
        Me.NumericUpDown8.Size = New System.Drawing.Size(77, 20)
        Me.NumericUpDown8.TabIndex = 39
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ScheduleBindingSource, "IntervalDays", True))
        Me.NumericUpDown4.Location = New System.Drawing.Point(114, 108)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(77, 20)
        Me.NumericUpDown4.TabIndex = 38
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ScheduleBindingSource, "IntervalWeeks", True))
        Me.NumericUpDown3.Location = New System.Drawing.Point(114, 82)
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(77, 20)
        Me.NumericUpDown3.TabIndex = 37
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ScheduleBindingSource, "IntervalMonths", True))
        Me.NumericUpDown2.Location = New System.Drawing.Point(114, 57)
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(77, 20)
        Me.NumericUpDown2.TabIndex = 36
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.DataBindings.Add(New System.Windows.Forms.Binding("Value", Me.ScheduleBindingSource, "IntervalYears", True))
        Me.NumericUpDown1.Location = New System.Drawing.Point(114, 30)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(77, 20)
        Me.NumericUpDown1.TabIndex = 35
        '
        'ScheduleTasksBindingSource
        '
        Me.ScheduleTasksBindingSource.DataMember = "Schedule_Tasks"
        Me.ScheduleTasksBindingSource.DataSource = Me.ScheduleBindingSource
        '
        'ScheduleBindingSource
        '
        Me.ScheduleBindingSource.DataMember = "Schedule"
        Me.ScheduleBindingSource.DataSource = Me.ScheduledTasks
        '
        'ScheduledTasks
        '
        Me.ScheduledTasks.DataSetName = "ScheduledTasks"
        Me.ScheduledTasks.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Action"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Action Type"
        Me.DataGridViewTextBoxColumn1.Items.AddRange(New Object() {"EXEC", "SCRIPT", "SHORTCUT"})
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.Width = 126
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "Exec"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Execution"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 127
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Switches"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Switches"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.DataBindings.Add(New System.Windows.Forms.Binding("Checked", Me.ScheduleBindingSource, "RepeatOnEndJob", True))
        Me.CheckBox1.Location = New System.Drawing.Point(485, 31)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(158, 17)
        Me.CheckBox1.TabIndex = 11
        Me.CheckBox1.Text = "Repeat based on end of job"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'frmAmendSchedule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(702, 611)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TasksDataGridView)
        Me.Controls.Add(Me.ScheduleBindingNavigator)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAmendSchedule"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Amend Schedules"
        CType(Me.ScheduleBindingNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ScheduleBindingNavigator.ResumeLayout(False)
        Me.ScheduleBindingNavigator.PerformLayout()
        CType(Me.TasksDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TasksBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScheduleTasksBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScheduleBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScheduledTasks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ScheduledTasks As PolyScheduler.ScheduledTasks
    Friend WithEvents ScheduleBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ScheduleBindingNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents ScheduleBindingNavigatorSaveItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents TasksBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents TasksDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents LoadSchedule As System.Windows.Forms.ToolStripButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LastRunDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents NextRunDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboIntervalFunction As System.Windows.Forms.ComboBox
    Friend WithEvents ScheduleTasksBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents OpenFileDialogEXEC As System.Windows.Forms.OpenFileDialog
    Friend WithEvents NewScheduleButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChooseExecutable As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

End Class
