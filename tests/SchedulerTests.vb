Imports System.IO

''' <summary>
''' The scheduler's jobs, on the main form set up as its Load does once the licence check passes.
''' </summary>
Public Class SchedulerTests
    Inherits FormTests

    <Fact>
    Public Sub SetUpRunsTheTimerWhenTheFoldersExist()
        NewFolders()
        Dim form As PolyScheduler.frmSchedule = StartScheduling()
        ' With every folder present, setup enables tmrSchedule and puts Running in the title.
        Assert.True(form.tmrSchedule.Enabled)
        Assert.Equal("Polychrome Scheduler - Running", form.Text)
    End Sub

    <Fact>
    Public Sub SetUpStopsOnAMissingFolderWithAMessageAndALogEntry()
        ' The main form is shown without StartScheduling, so SetUpForScheduling can be called
        ' directly and its return value checked.
        Dim form As PolyScheduler.frmSchedule = Forms.frmSchedule
        form.Show()
        Dim log As String = PolyScheduler.My.MyProject.Application.Log.DefaultFileLogWriter.FullLogFileName
        For Each setting As String In {"ProcessedFolder", "ScheduleFolder"}
            ' Each pass points one folder setting at a path under a fresh root that was never
            ' created; setup then returns 1, shows one message and logs the path followed by "does
            ' not exist".
            PolyScheduler.My.MySettings.Default(setting) = Path.Combine(NewFolders(), "missing" & setting)
            Dim answered As List(Of Form) = AnswerDialogs(DialogResult.OK)
            Assert.Equal(1, CallPrivate(form, "SetUpForScheduling"))
            Assert.Single(answered)
            ' The file log writer buffers, so it is flushed before the log file is read.
            PolyScheduler.My.MyProject.Application.Log.DefaultFileLogWriter.Flush()
            Assert.Contains("missing" & setting & " does not exist", File.ReadAllText(log))
        Next
    End Sub

    <Fact>
    Public Sub JobListShowsNextRunsAndDueSchedulesAndMovesOneWithoutNextRun()
        Dim root As String = NewFolders()
        ' Due a day ago, this schedule is listed by the path that SaveSchedule returned, followed
        ' by Run Now.
        Dim due As String = SaveSchedule(NewSchedule(Now.AddDays(-1)), "due.XML")
        Dim later As Date = Now.AddDays(1)
        SaveSchedule(NewSchedule(later), "later.XML")
        Dim bad As New PolyScheduler.ScheduledTasks
        ' A schedule row with no NextRun cannot be scheduled, and its file ends up in the Failed
        ' folder.
        bad.Schedule.Rows.Add()
        SaveSchedule(bad, "bad.XML")
        Dim form As PolyScheduler.frmSchedule = StartScheduling()
        Assert.Contains(due & " > Run Now", form.lstJobs.Items.Cast(Of String))
        ' A schedule not yet due is listed by its file name and its next run in General Date form;
        ' the expected time goes through the s format, which drops fractions of a second.
        Assert.Contains("later.XML > " & Format(CDate(later.ToString("s")), "General Date"), form.lstJobs.Items.Cast(Of String))
        Assert.True(File.Exists(Path.Combine(root, "Failed", "bad.XML")))
    End Sub

    <Fact>
    Public Sub ScheduleDroppedInWhileRunningIsListed()
        NewFolders()
        Dim form As PolyScheduler.frmSchedule = StartScheduling()
        ' The list starts empty, so the first entry after the file is saved can only be the
        ' dropped schedule.
        Assert.Empty(form.lstJobs.Items)
        SaveSchedule(NewSchedule(Now.AddDays(1)), "dropped.XML")
        Dim waited As Stopwatch = Stopwatch.StartNew()
        ' Messages are pumped for up to ten seconds, because the file is picked up while the form
        ' runs rather than during this call.
        Do While form.lstJobs.Items.Count = 0 And waited.ElapsedMilliseconds < 10000
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Assert.StartsWith("dropped.XML > ", form.lstJobs.Items(0).ToString)
    End Sub

    <Fact>
    Public Sub DueScheduleRunsEachTaskThenMovesToProcessed()
        Dim root As String = NewFolders()
        Dim marker As String = Path.Combine(root, "ran")
        Dim shortcut As String = Path.Combine(root, "job.lnk")
        ' The script folder's name has a space.
        Dim folder As String = Directory.CreateDirectory(Path.Combine(root, "My Scripts")).FullName
        PolyScheduler.My.MySettings.Default.ScriptFolder = folder
        File.WriteAllText(Path.Combine(folder, "job.vbs"), "")
        File.WriteAllText(shortcut, "")
        SaveSchedule(NewSchedule(Now.AddMinutes(-1), {"EXEC", "/bin/touch", marker}, {"SCRIPT", "job.vbs", "now"}, {"SHORTCUT", shortcut, ""}), "due.XML")
        Dim form As PolyScheduler.frmSchedule = StartScheduling()
        Tick(form)
        Assert.True(File.Exists(marker))
        Dim started As String() = File.ReadAllLines(Path.Combine(root, "polyscheduler-stubs.log"))
        ' Only the SCRIPT and SHORTCUT starts are logged, in task order: wscript.exe with the
        ' folder, a backslash, the script's name and the switches, then cmd /c with the shortcut
        ' path. The marker shows that the EXEC task ran.
        Assert.Equal({"wscript.exe " & folder & "\job.vbs now", "cmd /c " & shortcut}, started)
        Assert.Empty(Directory.GetFiles(Path.Combine(root, "Schedule")))
        ' A schedule with no intervals is not kept: it leaves the Schedule folder for Processed
        ' under a name that starts with its own name and a dash, and it drops from the list.
        Assert.StartsWith("due-", Path.GetFileName(Directory.GetFiles(Path.Combine(root, "Processed")).Single()))
        Assert.Empty(form.lstJobs.Items)
    End Sub

    <Fact>
    Public Sub UnreadableScheduleFileLeavesTheOthersToRun()
        Dim root As String = NewFolders()
        Dim marker As String = Path.Combine(root, "ran")
        For Each name As String In {"a.XML", "b.XML"}
            ' Two empty files, both unreadable; the second in the folder's order is then replaced
            ' with a due schedule.
            File.WriteAllText(Path.Combine(root, "Schedule", name), "")
        Next
        ' The file that the folder lists first stays unreadable.
        Dim second As String = Path.GetFileName(Directory.GetFiles(Path.Combine(root, "Schedule"))(1))
        SaveSchedule(NewSchedule(Now.AddMinutes(-1), {"EXEC", "/bin/touch", marker}), second)
        Dim form As PolyScheduler.frmSchedule = StartScheduling()
        Tick(form)
        ' The marker shows that the readable schedule ran even though an unreadable one was met in
        ' the same tick.
        Assert.True(File.Exists(marker))
    End Sub

    <Fact>
    Public Sub ExecWhoseFileIsMissingMovesTheScheduleToFailed()
        Dim root As String = NewFolders()
        SaveSchedule(NewSchedule(Now.AddMinutes(-1), {"EXEC", Path.Combine(root, "nothing"), ""}), "due.XML")
        Dim form As PolyScheduler.frmSchedule = StartScheduling()
        Tick(form)
        Assert.Empty(Directory.GetFiles(Path.Combine(root, "Schedule")))
        ' A missing program sends the schedule to Failed, renamed the same way as for Processed.
        Assert.StartsWith("due-", Path.GetFileName(Directory.GetFiles(Path.Combine(root, "Failed")).Single()))
    End Sub

    <Fact>
    Public Sub RepeatingScheduleMovesOnByItsIntervalsFromNextRunOrFromTheEndOfTheJob()
        NewFolders()
        Dim fromNextRun As PolyScheduler.ScheduledTasks = NewSchedule(#3/1/2025 8:00:00 AM#)
        ' From NextRun 3/1/2025 8:00 AM, one day and two hours gives 3/2/2025 10:00 AM, counted
        ' from the old NextRun, not from the time of the run.
        fromNextRun.Schedule.Rows(0)("IntervalDays") = 1
        fromNextRun.Schedule.Rows(0)("IntervalHours") = 2
        Dim fixedFile As String = SaveSchedule(fromNextRun, "fixed.XML")
        Dim fromEnd As PolyScheduler.ScheduledTasks = NewSchedule(#3/1/2025 8:00:00 AM#)
        fromEnd.Schedule.Rows(0)("IntervalHours") = 1
        ' RepeatOnEndJob counts the one hour from when the job ends, so the new NextRun lies
        ' between an hour after the tick began and an hour after it ended.
        fromEnd.Schedule.Rows(0)("RepeatOnEndJob") = True
        Dim onEndFile As String = SaveSchedule(fromEnd, "onend.XML")
        Dim form As PolyScheduler.frmSchedule = StartScheduling()
        Dim before As Date = Now
        Tick(form)
        Dim fixedRow As PolyScheduler.ScheduledTasks.ScheduleRow = ReadSchedule(fixedFile).Schedule.Rows(0)
        Assert.Equal(#3/2/2025 10:00:00 AM#, fixedRow.NextRun)
        ' LastRun becomes the time of the run, checked with one second of slack.
        Assert.True(fixedRow.LastRun >= before.AddSeconds(-1))
        Dim onEndRow As PolyScheduler.ScheduledTasks.ScheduleRow = ReadSchedule(onEndFile).Schedule.Rows(0)
        Assert.InRange(onEndRow.NextRun, before.AddHours(1), Now.AddHours(1))
    End Sub

    <Fact>
    Public Sub IntervalFunctionsSetTheNextRun()
        NewFolders()
        Dim files As New Dictionary(Of String, Date) From {
            {"EndOfMonth", #1/10/2024 9:30:00 AM#},
            {"LastWorkingDayOfMonth", #4/10/2025 9:30:00 AM#},
            {"LastFridayOfMonth", #6/10/2025 9:30:00 AM#},
            {"EveryOtherMonth", #8/10/2025 9:30:00 AM#}}
        For Each entry As KeyValuePair(Of String, Date) In files
            Dim schedule As PolyScheduler.ScheduledTasks = NewSchedule(entry.Value)
            ' Each date first moves on by one month, then the function picks a day in that month,
            ' keeping 9:30 AM; for example, 6/10/2025 goes to 7/10/2025, then to that month's last
            ' Friday.
            schedule.Schedule.Rows(0)("IntervalMonths") = 1
            schedule.Schedule.Rows(0)("IntervalFunction") = entry.Key
            SaveSchedule(schedule, entry.Key & ".XML")
        Next
        Dim form As PolyScheduler.frmSchedule = StartScheduling()
        Tick(form)
        Dim folder As String = PolyScheduler.My.MySettings.Default.ScheduleFolder
        ' February of a leap year ends on the 29th.
        Assert.Equal(#2/29/2024 9:30:00 AM#, ReadSchedule(Path.Combine(folder, "EndOfMonth.XML")).Schedule.Rows(0)("NextRun"))
        ' May 2025 ends on a Saturday: its last working day is Friday the 30th.
        Assert.Equal(#5/30/2025 9:30:00 AM#, ReadSchedule(Path.Combine(folder, "LastWorkingDayOfMonth.XML")).Schedule.Rows(0)("NextRun"))
        ' July 2025 ends on a Thursday: its last Friday is the 25th.
        Assert.Equal(#7/25/2025 9:30:00 AM#, ReadSchedule(Path.Combine(folder, "LastFridayOfMonth.XML")).Schedule.Rows(0)("NextRun"))
        ' A function that isn't supported leaves the date that the intervals give.
        Assert.Equal(#9/10/2025 9:30:00 AM#, ReadSchedule(Path.Combine(folder, "EveryOtherMonth.XML")).Schedule.Rows(0)("NextRun"))
    End Sub

    <Fact>
    Public Sub RunNowRunsTheSelectedScheduleAtOnce()
        Dim root As String = NewFolders()
        Dim marker As String = Path.Combine(root, "ran")
        SaveSchedule(NewSchedule(Now.AddDays(1), {"EXEC", "/bin/touch", marker}), "later.XML")
        Dim form As PolyScheduler.frmSchedule = StartScheduling()
        ' The selected schedule is not due for a day; Run Now runs it at once, and it moves to
        ' Processed as a due schedule would.
        form.lstJobs.SelectedIndex = 0
        form.RunNowToolStripMenuItem.PerformClick()
        Assert.True(File.Exists(marker))
        Assert.StartsWith("later-", Path.GetFileName(Directory.GetFiles(Path.Combine(root, "Processed")).Single()))
    End Sub

    <Fact>
    Public Sub PauseAndRunStopAndRestartTheTimer()
        NewFolders()
        SaveSchedule(NewSchedule(Now.AddDays(1)), "later.XML")
        Dim form As PolyScheduler.frmSchedule = StartScheduling()
        ' Pause stops the timer and shows Paused in the title.
        form.PauseToolStripMenuItem.PerformClick()
        Assert.False(form.tmrSchedule.Enabled)
        Assert.Equal("Polychrome Scheduler - Paused", form.Text)
        ' Run Now leaves the scheduler paused.
        form.lstJobs.SelectedIndex = 0
        form.RunNowToolStripMenuItem.PerformClick()
        Assert.False(form.tmrSchedule.Enabled)
        form.RunToolStripMenuItem.PerformClick()
        Assert.True(form.tmrSchedule.Enabled)
        Assert.Equal("Polychrome Scheduler - Running", form.Text)
    End Sub

    <Fact>
    Public Sub DoubleClickOnTheTrayIconHidesAndShowsTheWindow()
        NewFolders()
        Dim form As PolyScheduler.frmSchedule = StartScheduling()
        Dim doubleClick As New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)
        ' A MouseEventArgs with a click count of 2 stands for the double click; the handler is
        ' called by name because it is private.
        CallPrivate(form, "NotifyIcon1_MouseDoubleClick", form.NotifyIcon1, doubleClick)
        Assert.False(form.Visible)
        CallPrivate(form, "NotifyIcon1_MouseDoubleClick", form.NotifyIcon1, doubleClick)
        Assert.True(form.Visible)
    End Sub

    <Fact>
    Public Sub ExitClosesTheMainWindow()
        NewFolders()
        Dim form As PolyScheduler.frmSchedule = StartScheduling()
        form.ExitToolStripMenuItem.PerformClick()
        ' Exit hides the tray icon and disposes the window.
        Assert.False(form.NotifyIcon1.Visible)
        Assert.True(form.IsDisposed)
    End Sub

End Class
