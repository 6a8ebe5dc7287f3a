Imports System.ComponentModel
Imports System.IO

''' <summary>
''' The Amend Schedules screen, opened from the main window's tray menu as the program does; a
''' file dialog's FileOk handler is called with its file name set, in place of a person at it.
''' </summary>
Public Class AmendScheduleTests
    Inherits FormTests

    ''' <summary>
    ''' Opens the screen the way a user does, from the main window's tray menu, then returns the
    ''' default instance, which the tests go on to drive.
    ''' </summary>
    Private Function OpenAmendSchedules() As PolyScheduler.frmAmendSchedule
        ClickTrayMenu(Function(main) main.AddAScheduleToolStripMenuItem)
        Return Forms.frmAmendSchedule
    End Function

    Private Sub ChooseFile(ByVal form As PolyScheduler.frmAmendSchedule, ByVal dialogName As String, ByVal file As String)
        ' The dialogs are non-public instance properties of the form, so reflection fetches them;
        ' dialogName must name both the property and its handler (dialogName followed by _FileOk),
        ' or GetProperty returns Nothing and this line throws.
        Dim dialog As FileDialog = form.GetType().GetProperty(dialogName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form)
        dialog.FileName = file
        ' The FileOk handler is called directly with a fresh CancelEventArgs, so the form acts on
        ' dialog.FileName as if the user had chosen that file, and no dialog is shown.
        CallPrivate(form, dialogName & "_FileOk", dialog, New CancelEventArgs)
    End Sub

    Private Sub ClickBrowseButton(ByVal grid As DataGridView, ByVal row As Integer)
        ' The clicked cell is made current first, as a real click would make it.
        grid.CurrentCell = grid.Rows(row).Cells(2)
        ' The click opens a file dialog; it is answered Cancel so that the test can then pick the
        ' file through ChooseFile.
        AnswerDialogs(DialogResult.Cancel)
        ' OnCellContentClick is protected, so it is invoked by name; it raises CellContentClick as
        ' a real click on the button would.
        CallPrivate(grid, "OnCellContentClick", New DataGridViewCellEventArgs(2, row))
    End Sub

    Private Function CellValues(ByVal row As DataGridViewRow) As Object()
        ' Columns 0, 1 and 3 hold the action, program and switches, in the order that the tests
        ' pass them to NewSchedule; column 2, which holds the browse button, is skipped.
        Return {row.Cells(0).Value, row.Cells(1).Value, row.Cells(3).Value}
    End Function

    <Fact>
    Public Sub OpensOnOneEmptyScheduleWithTheIntervalFunctions()
        NewFolders()
        Dim form As PolyScheduler.frmAmendSchedule = OpenAmendSchedules()
        Assert.Equal({"", "EndOfMonth", "LastWorkingDayOfMonth", "LastFridayOfMonth"}, form.cboIntervalFunction.Items.Cast(Of String))
        ' A freshly opened screen holds one schedule row and no tasks, so its fields have a row to
        ' edit.
        Assert.Equal(1, form.ScheduledTasks.Schedule.Rows.Count)
        Assert.Equal(0, form.ScheduledTasks.Tasks.Rows.Count)
    End Sub

    <Fact>
    Public Sub NewAsksBeforeDroppingChangesAndCancelKeepsThem()
        NewFolders()
        Dim form As PolyScheduler.frmAmendSchedule = OpenAmendSchedules()
        ChooseFile(form, "OpenFileDialog1", SaveSchedule(NewSchedule(Now, {"EXEC", "/bin/true", ""}), "one.XML"))
        ' NumericUpDown4 is the days interval, as the typed-value test shows; changing it is the
        ' edit that New must ask about.
        form.NumericUpDown4.Value = 3
        Dim answered As List(Of Form) = AnswerDialogs(DialogResult.Cancel)
        form.NewScheduleButton.PerformClick()
        Assert.Single(answered)
        Assert.Equal(3, form.NumericUpDown4.Value)
        Assert.Equal(1, form.ScheduledTasks.Tasks.Rows.Count)
        answered = AnswerDialogs(DialogResult.OK)
        form.NewScheduleButton.PerformClick()
        Assert.Single(answered)
        Assert.Equal(0, form.NumericUpDown4.Value)
        Assert.Equal(1, form.ScheduledTasks.Schedule.Rows.Count)
        Assert.Equal(0, form.ScheduledTasks.Tasks.Rows.Count)
    End Sub

    <Fact>
    Public Sub NewAndLoadAskNothingOfAnUntouchedForm()
        NewFolders()
        Dim form As PolyScheduler.frmAmendSchedule = OpenAmendSchedules()
        ' Two answers are ready but only one dialog is expected, so an unneeded question from New
        ' would show up as a second entry.
        Dim answered As List(Of Form) = AnswerDialogs(DialogResult.Cancel, DialogResult.Cancel)
        form.NewScheduleButton.PerformClick()
        form.LoadSchedule.PerformClick()
        ' Only Load's file dialog came up; once a file is loaded, New asks.
        Assert.Single(answered)
        ' Loading a file, with no edit after it, is enough to make New ask.
        ChooseFile(form, "OpenFileDialog1", SaveSchedule(NewSchedule(Now), "one.XML"))
        form.NewScheduleButton.PerformClick()
        Assert.Equal(2, answered.Count)
    End Sub

    <Fact>
    Public Sub LoadOpensTheScheduleFolderAndShowsTheChosenFile()
        NewFolders()
        Dim schedule As PolyScheduler.ScheduledTasks = NewSchedule(#6/1/2026 7:45:00 AM#, {"EXEC", "/bin/true", "-x"}, {"SCRIPT", "job.vbs", ""})
        ' Each schedule field is set to something other than its default, so that each control's
        ' binding is checked.
        With schedule.Schedule.Rows(0)
            .Item("LastRun") = #5/1/2026 7:45:00 AM#
            .Item("IntervalWeeks") = 2
            .Item("IntervalFunction") = "LastFridayOfMonth"
            .Item("RepeatOnEndJob") = True
        End With
        Dim file As String = SaveSchedule(schedule, "weekly.XML")
        Dim form As PolyScheduler.frmAmendSchedule = OpenAmendSchedules()
        Dim answered As List(Of Form) = AnswerDialogs(DialogResult.Cancel)
        form.LoadSchedule.PerformClick()
        Assert.Single(answered)
        Assert.Equal(PolyScheduler.My.MySettings.Default.ScheduleFolder, form.OpenFileDialog1.InitialDirectory)
        Assert.Equal("Schedule XML Files|*.XML", form.OpenFileDialog1.Filter)
        ChooseFile(form, "OpenFileDialog1", file)
        Assert.Equal(#5/1/2026 7:45:00 AM#, form.LastRunDateTimePicker.Value)
        Assert.Equal(#6/1/2026 7:45:00 AM#, form.NextRunDateTimePicker.Value)
        ' NumericUpDown3 shows IntervalWeeks and CheckBox1 shows RepeatOnEndJob.
        Assert.Equal(2, form.NumericUpDown3.Value)
        Assert.Equal("LastFridayOfMonth", form.cboIntervalFunction.Text)
        Assert.True(form.CheckBox1.Checked)
        Assert.Equal({"EXEC", "/bin/true", "-x"}, CellValues(form.TasksDataGridView.Rows(0)))
        Assert.Equal({"SCRIPT", "job.vbs", ""}, CellValues(form.TasksDataGridView.Rows(1)))
    End Sub

    <Fact>
    Public Sub LoadOfAnUnreadableFileSaysSoAndLeavesTheFormEmpty()
        Dim root As String = NewFolders()
        Dim file As String = Path.Combine(root, "Schedule", "broken.XML")
        ' Plain text, not XML, so loading it fails.
        IO.File.WriteAllText(file, "not a schedule")
        Dim form As PolyScheduler.frmAmendSchedule = OpenAmendSchedules()
        Dim answered As List(Of Form) = AnswerDialogs(DialogResult.OK)
        ChooseFile(form, "OpenFileDialog1", file)
        Assert.Single(answered)
        ' After the failure, one message came up and the schedule table is left with no rows, not
        ' even the empty row the screen opens with.
        Assert.Equal(0, form.ScheduledTasks.Schedule.Rows.Count)
    End Sub

    <Fact>
    Public Sub BrowseButtonFollowsTheRowsActionTypeAndFillsInTheChosenFile()
        Dim root As String = NewFolders()
        Dim form As PolyScheduler.frmAmendSchedule = OpenAmendSchedules()
        ChooseFile(form, "OpenFileDialog1", SaveSchedule(NewSchedule(Now, {"SCRIPT", "", ""}, {"EXEC", "", ""}, {"SHORTCUT", "", ""}), "three.XML"))
        Dim scheduleFolder As String = PolyScheduler.My.MySettings.Default.ScheduleFolder
        Dim expected As String()() = {
            New String() {"SCRIPT", PolyScheduler.My.MySettings.Default.ScriptFolder, "Schedule Scripts|*.VBS"},
            New String() {"EXEC", scheduleFolder, "Schedule Programs|*.EXE"},
            New String() {"SHORTCUT", scheduleFolder, "Shortcuts|*.LNK"}}
        ' Each click sets OpenFileDialogEXEC by that row's action: SCRIPT opens the script folder
        ' with .VBS files, while EXEC and SHORTCUT open the schedule folder with .EXE and .LNK
        ' files.
        For row As Integer = 0 To 2
            ClickBrowseButton(form.TasksDataGridView, row)
            Assert.Equal(expected(row)(1), form.OpenFileDialogEXEC.InitialDirectory)
            Assert.Equal(expected(row)(2), form.OpenFileDialogEXEC.Filter)
        Next
        ChooseFile(form, "OpenFileDialogEXEC", Path.Combine(root, "job.lnk"))
        ' The last browse click was on row 2, so the chosen path lands in that row's Exec, stored
        ' in full.
        Assert.Equal(Path.Combine(root, "job.lnk"), form.ScheduledTasks.Tasks.Rows(2)("Exec"))
    End Sub

    <Fact>
    Public Sub DatePickersShowTheHourOfTheDay()
        Dim form As PolyScheduler.frmAmendSchedule = OpenAmendSchedules()
        For Each picker As DateTimePicker In {form.NextRunDateTimePicker, form.LastRunDateTimePicker}
            picker.Value = #1/5/2026 9:30:00 PM#
            ' 9:30 PM shows as 21:30, so the pickers use the 24-hour clock.
            Assert.EndsWith(" 21:30:0", picker.Text)
        Next
    End Sub

    <Fact>
    Public Sub SaveWritesTheIntervalsAsTyped()
        Dim root As String = NewFolders()
        Dim form As PolyScheduler.frmAmendSchedule = OpenAmendSchedules()
        ' Text typed into a NumericUpDown's inner TextBox is not yet its Value; the saved file
        ' shows that Save commits it, giving 1 day from NumericUpDown4 and 2 hours from
        ' NumericUpDown8.
        form.NumericUpDown4.Controls.OfType(Of TextBox).Single().Text = "1"
        form.NumericUpDown8.Controls.OfType(Of TextBox).Single().Text = "2"
        Dim file As String = Path.Combine(root, "Schedule", "typed.XML")
        ChooseFile(form, "SaveFileDialog1", file)
        Dim row As DataRow = ReadSchedule(file).Schedule.Rows(0)
        Assert.Equal({1, 2}, {CInt(row("IntervalDays")), CInt(row("IntervalHours"))})
    End Sub

    <Fact>
    Public Sub ScriptPickedWithTheBrowseButtonRunsFromTheScriptFolder()
        Dim root As String = NewFolders()
        Dim script As String = Path.Combine(root, "Scripts", "job.vbs")
        IO.File.WriteAllText(script, "")
        Dim form As PolyScheduler.frmAmendSchedule = OpenAmendSchedules()
        ' The schedule is loaded and later saved over the same file, so the scheduler runs the
        ' edited copy.
        Dim file As String = SaveSchedule(NewSchedule(Now, {"SCRIPT", "", "-x"}), "pick.XML")
        ChooseFile(form, "OpenFileDialog1", file)
        ClickBrowseButton(form.TasksDataGridView, 0)
        ChooseFile(form, "OpenFileDialogEXEC", script)
        ChooseFile(form, "SaveFileDialog1", file)
        Tick(StartScheduling())
        ' The expected start line is wscript.exe, then the script folder, a backslash, the
        ' script's name and the row's switches, even though the browse button chose a full path.
        Assert.Equal({"wscript.exe " & Path.Combine(root, "Scripts") & "\job.vbs -x"}, IO.File.ReadAllLines(Path.Combine(root, "polyscheduler-stubs.log")))
    End Sub

    <Fact>
    Public Sub SavedScheduleIsReadBackByLoadAndRunByTheScheduler()
        Dim root As String = NewFolders()
        Dim marker As String = Path.Combine(root, "ran")
        IO.File.WriteAllText(Path.Combine(root, "Scripts", "job.vbs"), "")
        Dim form As PolyScheduler.frmAmendSchedule = OpenAmendSchedules()
        ChooseFile(form, "OpenFileDialog1", SaveSchedule(NewSchedule(Now, {"EXEC", "", marker}, {"SCRIPT", "job.vbs", ""}), "start.XML"))
        ' The source file is removed so that the empty-folder check after the cancelled Save shows
        ' that nothing was written.
        IO.File.Delete(Path.Combine(root, "Schedule", "start.XML"))
        form.NextRunDateTimePicker.Value = #1/5/2026 6:30:00 AM#
        form.NumericUpDown4.Value = 1
        form.cboIntervalFunction.Text = "EndOfMonth"
        Dim grid As DataGridView = form.TasksDataGridView
        ClickBrowseButton(grid, 0)
        ' /bin/touch, with the marker path as its switch, creates the marker when the task runs.
        ChooseFile(form, "OpenFileDialogEXEC", "/bin/touch")
        ' A click on the grid's new row leaves blank rows behind under Mono; they are not saved.
        grid.CurrentCell = grid.Rows(grid.NewRowIndex).Cells(0)
        ' The switches are still being typed when Save is clicked.
        grid.CurrentCell = grid.Rows(1).Cells(3)
        grid.BeginEdit(True)
        grid.EditingControl.Text = "now"
        Dim answered As List(Of Form) = AnswerDialogs(DialogResult.Cancel)
        ' Save first shows SaveFileDialog1, which is answered Cancel here and so writes nothing.
        form.ScheduleBindingNavigatorSaveItem.PerformClick()
        Assert.Single(answered)
        Assert.Equal(PolyScheduler.My.MySettings.Default.ScheduleFolder, form.SaveFileDialog1.InitialDirectory)
        Assert.Empty(Directory.GetFiles(Path.Combine(root, "Schedule")))
        Dim file As String = Path.Combine(root, "Schedule", "made.XML")
        ChooseFile(form, "SaveFileDialog1", file)

        AnswerDialogs(DialogResult.Cancel)
        form.LoadSchedule.PerformClick()
        ' Loading the saved file back shows that the typed switches were saved, although the cell
        ' was still being edited when Save was clicked.
        ChooseFile(form, "OpenFileDialog1", file)
        Assert.Equal(#1/5/2026 6:30:00 AM#, form.NextRunDateTimePicker.Value)
        Assert.Equal(1, form.NumericUpDown4.Value)
        Assert.Equal("EndOfMonth", form.cboIntervalFunction.Text)
        Assert.Equal({"EXEC", "/bin/touch", marker}, CellValues(grid.Rows(0)))
        Assert.Equal({"SCRIPT", "job.vbs", "now"}, CellValues(grid.Rows(1)))
        Assert.Equal(2, form.ScheduledTasks.Tasks.Rows.Count)

        Dim main As PolyScheduler.frmSchedule = StartScheduling()
        ' A due schedule is listed by the full path it was saved under, followed by Run Now.
        Assert.Contains(file & " > Run Now", main.lstJobs.Items.Cast(Of String))
        Tick(main)
        Assert.True(IO.File.Exists(marker))
        Assert.Equal({"wscript.exe " & Path.Combine(root, "Scripts") & "\job.vbs now"}, IO.File.ReadAllLines(Path.Combine(root, "polyscheduler-stubs.log")))
        ' NextRun 1/5/2026 6:30 AM plus one day is 1/6/2026, and EndOfMonth then moves it to
        ' 1/31/2026, keeping 6:30 AM.
        Assert.Equal(#1/31/2026 6:30:00 AM#, ReadSchedule(file).Schedule.Rows(0)("NextRun"))
    End Sub

End Class
