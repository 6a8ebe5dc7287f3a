Imports System.Xml
Imports Microsoft.VisualBasic.Compatibility

Public Class frmSchedule


    ''' <summary>
    ''' Holds "Running" or "Paused" as set by SetRunning and SetPaused; the Run Now handler compares
    ''' it with "Running" to decide whether to turn the timer back on after a manual run.
    ''' </summary>
    Public myState As String

    Dim doc As XDocument

    ''' <summary>
    ''' When True, ProcessJob and ProcessSteps write an extra log entry for each file processed and
    ''' each step called. Failures are logged whatever its value.
    ''' </summary>
    Public LogActions As Boolean
    Private strDateFormat As String
    ''' <summary>
    ''' ProcessedFolder and ScheduleFolder are filled only by SetUpForScheduling after their
    ''' existence checks pass, and every folder scan and move depends on them. SetUpForScheduling
    ''' must therefore succeed before the timer runs or RebuildList is called.
    ''' </summary>
    Private ProcessedFolder As String
    Private ScheduleFolder As String

    ''' <summary>
    ''' Return codes of SetUpForScheduling. The load handler starts the scheduler only on
    ''' ScheduleStateOK and closes the form otherwise.
    ''' </summary>
    Private Const ScheduleStateOK As Integer = 0
    Private Const ScheduleStateFAIL As Integer = 1

    Private Sub frmSchedule_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim nReturn As Integer = 0
        Dim v_Activate As New polyActivation
        ' A result of 0, or any value other than 1 or 2, sets nothing up: SetRunning is not called
        ' and the folder fields stay Nothing.
        Select Case v_Activate.LicenceIsValid()
            Case 0
            Case 1, 2
                nReturn = SetUpForScheduling()
                If nReturn = ScheduleStateOK Then
                    'Set schedule to running.
                    SetRunning()
                    NotifyIcon1.ShowBalloonTip(50)
                    ' Fills the list straight away instead of waiting for the first timer tick.
                    RebuildList()
                Else
                    Me.Close()
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Checks the Processed folder first and then the Schedule folder, and returns at the first
    ''' missing one, so at most one message box appears. FailedFolder and ScriptFolder are not
    ''' checked here; they are read from settings each time they are used.
    ''' </summary>
    Private Function SetUpForScheduling() As Integer
        ProcessedFolder = My.Settings.ProcessedFolder
        If Not System.IO.Directory.Exists(ProcessedFolder) Then
            MsgBox("The Processed folder " & ProcessedFolder & " does not exist", MsgBoxStyle.Critical, Nothing)
            My.Application.Log.WriteEntry("The Processed folder " & ProcessedFolder & " does not exist. Please update the app.config file")
            Return ScheduleStateFAIL
        End If

        ScheduleFolder = My.Settings.ScheduleFolder
        If Not System.IO.Directory.Exists(ScheduleFolder) Then
            MsgBox("The Schedule folder " & ScheduleFolder & " does not exist", MsgBoxStyle.Critical, Nothing)
            My.Application.Log.WriteEntry("The Schedule folder " & ScheduleFolder & " does not exist. Please update the app.config file")
            Return ScheduleStateFAIL
        End If

        ' Set only after both folders are known to exist. The watcher's Created and Deleted
        ' handlers rebuild the job list when a schedule file appears or goes.
        FileSystemWatcher1.Path = My.Settings.ScheduleFolder
        strDateFormat = My.Settings.DATEFORMAT

        Return ScheduleStateOK

    End Function

    ''' <summary>
    ''' Used at load and from the Run menu item. Only the timer drives automatic processing, so
    ''' enabling it is what makes the scheduler live; the title and icon just show the state.
    ''' </summary>
    Private Sub SetRunning()
        tmrSchedule.Enabled = True
        myState = "Running"
        Me.Text = "Polychrome Scheduler - Running"
        Me.Icon = GetEmbeddedIcon("ServiceRunning")
    End Sub

    ''' <summary>
    ''' Disabling the timer stops automatic runs, but Run Now still works and afterwards re-enables
    ''' the timer only when myState is "Running", so a paused scheduler stays paused.
    ''' </summary>
    Private Sub SetPaused()
        tmrSchedule.Enabled = False
        myState = "Paused"
        Me.Text = "Polychrome Scheduler - Paused"
        Me.Icon = GetEmbeddedIcon("ServicePaused")
    End Sub

    ''' <summary>
    ''' Builds the manifest resource name as assembly name + "." + strName + ".ico", so
    ''' "ServicePaused" looks up "&lt;AssemblyName&gt;.ServicePaused.ico". If no resource has that
    ''' name, the stream is Nothing and the Icon constructor throws.
    ''' </summary>
    Function GetEmbeddedIcon(ByVal strName As String) As System.Drawing.Icon
        GetEmbeddedIcon = New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream( _
           My.Application.Info.AssemblyName + "." + strName + ".ico"))
    End Function

    ''' <summary>
    ''' The order matters. The first RebuildList moves files whose NextRun is null to the failed
    ''' folder before ProcessJobs reads NextRun without a Try. The second RebuildList shows new run
    ''' times and drops files that were moved away.
    ''' </summary>
    Private Sub tmrSchedule_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrSchedule.Tick
        RebuildList()
        ProcessJobs()
        RebuildList()
        tmrSchedule.Enabled = True
    End Sub

 
    ''' <summary>
    ''' For each XML file in the schedule folder, takes NextRun from the last Schedule row read. A
    ''' due job is listed as "full path &gt; Run Now" and a future one as "file name &gt; date". The
    ''' later name lookups depend on the text before " &gt;", and only the Run Now form carries the
    ''' full path.
    ''' </summary>
    Private Sub RebuildList()
        Dim mySchedule As New ScheduledTasks
        Dim strFiles() As String
        Dim myFile As String
        Dim ActionDate As Date
        strFiles = System.IO.Directory.GetFiles(ScheduleFolder, "*.XML")

        Label1.Text = "Rebuilding List"
        lstJobs.Items.Clear()
        For Each myFile In strFiles
            ' The one dataset is reused for every file, so it is cleared first to keep rows from
            ' the previous file from mixing into this one.
            mySchedule.Clear()
            Try
                mySchedule.Schedule.ReadXml(myFile)
            Catch myex As Exception
                My.Application.Log.WriteEntry("Unable to read XML file " & vbCrLf & myex.Message)
                ' An unreadable file is only logged and left in place, so it is tried again on
                ' every rebuild.
                Continue For
            End Try

            'Get next run time
            For Each row As ScheduledTasks.ScheduleRow In mySchedule.Schedule.Rows
                ' The typed NextRun accessor throws a DataException when the column is null, and
                ' such a schedule is moved to the failed folder.
                Try
                    ActionDate = row.NextRun
                Catch myex As System.Data.DataException
                    RemoveBadSchedule(myFile)
                    Exit For
                End Try
            Next
            ' For example, a NextRun of 09:00 checked at 09:05 gives "Run Now", while 09:10 is
            ' listed with its time.
            If ActionDate <= Now Then
                lstJobs.Items.Add(myFile & " > Run Now")
            Else
                If lstJobs.Items.Count > 0 Then
                    Dim index As Short
                    index = GetListIndexFromName(CObj(Me.Name))
                    If index >= 0 Then
                        lstJobs.Items.RemoveAt(index)
                    End If
                End If
                ' "General Date" formats the date with the short date and long time patterns of
                ' the current culture.
                lstJobs.Items.Add(My.Computer.FileSystem.GetFileInfo(myFile).Name & " > " & Format(ActionDate, "General Date"))
            End If
        Next myFile
        Label1.Text = "Waiting..."
    End Sub

    ''' <summary>
    ''' Unlike the moves in ProcessJob, this keeps the original file name with no timestamp suffix.
    ''' </summary>
    Private Sub RemoveBadSchedule(ByVal strFile As String)
        System.IO.File.Move(strFile, My.Settings.FailedFolder & "\" & My.Computer.FileSystem.GetName(strFile))

    End Sub

    ''' <summary>
    ''' Runs the selected schedule at once, whatever its NextRun. The timer is held off so a tick
    ''' cannot process the same file during the run.
    ''' </summary>
    Private Sub RunNowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunNowToolStripMenuItem.Click
        Dim mySchedule As New ScheduledTasks
        Dim iPos As Integer 'Locate the end of the schedule filename
        Dim strFile As String
        'Stop the scheduler
        tmrSchedule.Enabled = False

        iPos = 0

        If lstJobs.SelectedIndex >= 0 Then
            ' InStr is 1-based, so subtracting 1 gives the length of the name before " >". For
            ' "job1.xml > Run Now" that is 8, and Substring(0, 8) gives "job1.xml". GetName then
            ' strips any folder part, so both list forms lead to the same file in ScheduleFolder.
            iPos = InStr(lstJobs.SelectedItem.ToString, " >") - 1
            strFile = ScheduleFolder & "\" & My.Computer.FileSystem.GetName(lstJobs.SelectedItem.ToString.Substring(0, iPos))

            mySchedule.Clear() 'Clear the mytable dataset for the new schedule

            Try
                mySchedule.Schedule.ReadXml(strFile)
            Catch myex As Exception
                Debug.Print(myex.Message)
                My.Application.Log.WriteEntry("Unable to read schedule file " & strFile & vbCrLf & myex.Message)
                ' Turns the timer back on only if the scheduler was running before the click.
                tmrSchedule.Enabled = (myState = "Running")
                Exit Sub
            End Try

            'Processes the current schedule
            ProcessJob(mySchedule, strFile)
            ' ProcessJob leaves the timer disabled, so the line after the If is what restarts it.
            RebuildList()
        End If


        'Start the scheduler again if it was running
        tmrSchedule.Enabled = (myState = "Running")
    End Sub


    ''' <summary>
    ''' Runs every due schedule in turn. Each ProcessJob waits for its steps to finish before the
    ''' next file is read. An unreadable file is logged and skipped without stopping the rest of the
    ''' scan.
    ''' </summary>
    Private Sub ProcessJobs()
        Dim thisSchedule As New ScheduledTasks
        Dim strFiles() As String
        Dim myFile As String
        Dim ActionDate As Date
        'Stop the scheduler
        tmrSchedule.Enabled = False

        strFiles = System.IO.Directory.GetFiles(ScheduleFolder, "*.XML")

        For Each myFile In strFiles
            thisSchedule.Clear()

            Try
                thisSchedule.Schedule.ReadXml(myFile)

            Catch myex As Exception
                Debug.Print(myex.Message)
                My.Application.Log.WriteEntry("Unable to read schedule file " & myFile & vbCrLf & myex.Message)
                Continue For
            End Try


            'Get next run time
            For Each row As ScheduledTasks.ScheduleRow In thisSchedule.Schedule.Rows
                ' Like RebuildList, keeps the NextRun of the last Schedule row.
                ActionDate = row.NextRun

            Next

            If ActionDate <= Now Then

                ProcessJob(thisSchedule, myFile)
                ' Refreshes the list after each job so progress shows while the later jobs run.
                RebuildList()

            End If

        Next myFile

        'Start the scheduler
        tmrSchedule.Enabled = True
    End Sub

    ''' <summary>
    ''' Takes NextRun and RepeatOnEndJob from the last Schedule row and runs the steps. On success
    ''' it stamps LastRun and works out the next run. A schedule that does not move forward is
    ''' treated as one-off and moved to the processed folder; otherwise the new NextRun is written
    ''' back into the same file. A failed run moves the file to the failed folder.
    ''' </summary>
    Private Sub ProcessJob(ByVal mySchedule As ScheduledTasks, ByVal myFile As String)
        Dim EndJobTime As Date
        Dim SaveLastRun As Date
        Dim RepeatOnEndJob As Boolean = False

        'Stop the scheduler
        tmrSchedule.Enabled = False

        'Get next run time
        For Each row As ScheduledTasks.ScheduleRow In mySchedule.Schedule.Rows
            EndJobTime = row.NextRun
            Try
                ' The typed accessor throws when the column is null; swallowing the error leaves
                ' RepeatOnEndJob at False.
                RepeatOnEndJob = row.RepeatOnEndJob
            Catch myex As Exception

            End Try
        Next

        If LogActions Then My.Application.Log.WriteEntry("Processing file " & myFile)
        Label1.Text = "Processing file " & myFile & " " & Format(Now, "General Date")
        'Do the Job that this needs to run
        Dim myReturn As Boolean = False
        'Process Steps returns True if they all worked ok
        myReturn = ProcessSteps(mySchedule)

        If myReturn Then

            SaveLastRun = Now
            'Set the LastRun value
            For Each row As ScheduledTasks.ScheduleRow In mySchedule.Schedule.Rows
                ' Round-tripping through ToString and CDate drops the fractional seconds, because
                ' the default format shows whole seconds only.
                row.LastRun = CDate(SaveLastRun.ToString)
            Next

            Dim dtNextRun As Date
            ' With NextRun 09:00, the job ending at 09:07 and IntervalHours 1, RepeatOnEndJob
            ' gives 10:07; otherwise the next run is 10:00, keeping the original rhythm.
            If RepeatOnEndJob Then
                dtNextRun = UpdateNextRun(SaveLastRun, mySchedule)
            Else
                dtNextRun = UpdateNextRun(EndJobTime, mySchedule)
            End If

            ' The result is compared with the same base that was passed in. If it is equal, every
            ' interval was zero and no custom function moved the date, so the schedule is one-off.
            ' UpdateNextRun does not change its ByRef argument, so the base still holds its
            ' original value.
            If dtNextRun = If(RepeatOnEndJob, SaveLastRun, EndJobTime) Then
                'Job Isn't rescheduled so move file
                'Move the file to the processed folder
                Try

                    ' The timestamp suffix, e.g. job1.xml becoming job1-<yyyy-MM-dd-HHmmss>.xml,
                    ' keeps runs of the same schedule name from overwriting each other in the
                    ' processed folder.
                    System.IO.File.Move(myFile, ProcessedFolder & "\" & System.IO.Path.GetFileNameWithoutExtension(myFile) & "-" & Format(Now, "yyyy-MM-dd-HHmmss") & System.IO.Path.GetExtension(myFile))
                Catch myex As Exception
                    My.Application.Log.WriteEntry("Unable to move processed file " & myFile & vbCrLf & myex.Message)

                End Try

                'Remove the processed line from the listbox
                Dim index As Short = GetListIndexFromName(myFile)
                ' The lookup compares the full path, so it matches "Run Now" entries, which store
                ' the full path.
                If index >= 0 Then lstJobs.Items.RemoveAt(index)

            Else
                For Each row As ScheduledTasks.ScheduleRow In mySchedule.Schedule.Rows
                    row.NextRun = dtNextRun
                Next

                'Write out the new xml file
                Try
                    ' The True argument makes WriteXml also write child tables related to
                    ' Schedule; the file is overwritten in place.
                    mySchedule.Schedule.WriteXml(myFile, True)
                Catch myex As Exception
                    My.Application.Log.WriteEntry("Unable to write schedule file " & myFile & vbCrLf & myex.Message)
                End Try

            End If
        Else
            'The job failed, move the schedule to failed folder
            'Move the file to the failed folder
            Try
                ' Moving the schedule out of the schedule folder stops it being picked up again on
                ' the next tick.
                System.IO.File.Move(myFile, My.Settings.FailedFolder & "\" & System.IO.Path.GetFileNameWithoutExtension(myFile) & "-" & Format(Now, "yyyy-MM-dd-HHmmss") & System.IO.Path.GetExtension(myFile))
            Catch myex As Exception
                My.Application.Log.WriteEntry("Unable to move failed schedule " & myFile & vbCrLf & myex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Does the scan and the run in one loop. Unlike ProcessJobs, one unreadable file ends the
    ''' whole scan, and the one-off test compares the next run only with SaveLastRun.
    ''' </summary>
    Private Sub ProcessJobsOld()
        Dim EndJobTime As Date
        Dim strFiles() As String
        Dim myFile As String
        Dim SaveLastRun As Date
        Dim RepeatOnEndJob As Boolean = False
        Dim namedSchedule As New ScheduledTasks

        'Stop the scheduler
        tmrSchedule.Enabled = False

        strFiles = System.IO.Directory.GetFiles(ScheduleFolder, "*.XML")

        For Each myFile In strFiles
            namedSchedule.Clear()
            Try
                namedSchedule.Schedule.ReadXml(myFile)
            Catch myex As Exception
                Debug.Print(myex.Message)
                My.Application.Log.WriteEntry("Unable to read schedule file " & myFile & vbCrLf & myex.Message)
                Exit Sub
            End Try

            'Get next run time
            For Each row As ScheduledTasks.ScheduleRow In namedSchedule.Schedule.Rows
                EndJobTime = row.NextRun
                RepeatOnEndJob = row.RepeatOnEndJob
            Next
            'If Job is due to run then
            If EndJobTime <= Now Then

                If LogActions Then My.Application.Log.WriteEntry("Processing file " & myFile)
                Label1.Text = "Processing file " & myFile & " " & Format(Now, "General Date")
                'Do the Job that this needs to run
                Dim myReturn As Boolean = False
                'Process Steps returns True if they all worked ok
                myReturn = ProcessSteps(namedSchedule)

                If myReturn Then

                    SaveLastRun = Now
                    'Set the LastRun value
                    For Each row As ScheduledTasks.ScheduleRow In namedSchedule.Schedule.Rows
                        row.LastRun = CDate(SaveLastRun.ToString)
                    Next

                    Dim dtNextRun As Date
                    If RepeatOnEndJob Then
                        dtNextRun = UpdateNextRun(SaveLastRun, namedSchedule)
                    Else
                        dtNextRun = UpdateNextRun(EndJobTime, namedSchedule)
                    End If

                    If dtNextRun = SaveLastRun Then
                        'Job Isn't rescheduled so move file
                        'Move the file to the processed folder
                        Try

                            System.IO.File.Move(myFile, ProcessedFolder & "\" & System.IO.Path.GetFileNameWithoutExtension(myFile) & "-" & Format(Now, "yyyy-MM-dd-h:m:s") & System.IO.Path.GetExtension(myFile))
                        Catch myex As Exception
                            My.Application.Log.WriteEntry("Unable to move processed file " & myFile & vbCrLf & myex.InnerException.ToString)

                        End Try

                        'Remove the processed line from the listbox
                        lstJobs.Items.RemoveAt(GetListIndexFromName(myFile))

                    Else
                        For Each row As ScheduledTasks.ScheduleRow In namedSchedule.Schedule.Rows
                            row.NextRun = dtNextRun
                        Next
                        'Replace processed line with the new time
                        lstJobs.Items.RemoveAt(GetListIndexFromName(CObj(myFile)))
                        lstJobs.Items.Add(myFile & " > " & Format(EndJobTime, "General Date"))

                        'Write out the new xml file
                        Try
                            namedSchedule.Schedule.WriteXml(myFile, True)
                        Catch myex As Exception
                            My.Application.Log.WriteEntry("Unable to write schedule file " & myFile & vbCrLf & myex.InnerException.ToString)
                        End Try

                    End If
                Else
                    'The job failed, move the schedule to failed folder
                    'Move the file to the failed folder
                    Try
                        System.IO.File.Move(myFile, My.Settings.FailedFolder & "\" & System.IO.Path.GetFileNameWithoutExtension(myFile) & "-" & Format(Now, "yyyy-MM-dd-hms") & System.IO.Path.GetExtension(myFile))
                    Catch myex As Exception
                        My.Application.Log.WriteEntry("Unable to move failed schedule " & myFile & vbCrLf & myex.InnerException.ToString)
                    End Try
                End If
            End If

        Next myFile

        'Start the scheduler
        tmrSchedule.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs the Tasks rows in order and waits for each launched process to exit. It returns False
    ''' at the first step whose file is missing or whose launch throws, so later steps do not run.
    ''' Exit codes are not seen, so a step that starts counts as success.
    ''' </summary>
    Private Function ProcessSteps(ByVal mySchedule As ScheduledTasks) As Boolean
        Dim myaction As String
        Dim myexec As String
        Dim myswitches As String

        'Do each step
        For Each row As ScheduledTasks.TasksRow In mySchedule.Tasks.Rows

            myaction = row.Action
            myexec = row.Exec
            myswitches = row.Switches
            ' Exit Function returns the default False, so an empty Action marks the whole job as
            ' failed and sends its file to the failed folder.
            If myaction = "" Then Exit Function

            ' UCase makes action names case-insensitive, so "script" and "Script" both match.
            Select Case UCase(myaction)
                Case "SCRIPT"
                    'Get the dir for scripts
                    Dim strScriptFolder As String
                    strScriptFolder = My.Settings.ScriptFolder
                    ' A missing script folder is only logged here; the File.Exists check below
                    ' then fails the step.
                    If Not System.IO.Directory.Exists(strScriptFolder) Then
                        My.Application.Log.WriteEntry("The script folder " & strScriptFolder & " does not exist. Please update the Application settings file")

                    End If
                    'call wscript.exe with additional params
                    If LogActions Then My.Application.Log.WriteEntry("Calling script " & strScriptFolder & "\" & myexec & " " & myswitches)

                    If System.IO.File.Exists(strScriptFolder & "\" & myexec) = True Then
                        Try
                            ' The script path is quoted so folders with spaces work; the switches
                            ' are passed as they are.
                            Shell("wscript.exe """ & strScriptFolder & "\" & myexec & """ " & myswitches, vbNormalFocus, True)
                        Catch myex As Exception
                            My.Application.Log.WriteEntry("Unable to run script " & myexec & vbCrLf & myex.Message)
                            Return False
                        End Try
                    Else
                        My.Application.Log.WriteEntry("Script File could not be found " & myexec)
                        Return False
                    End If    'check file exists


                Case "EXEC"
                    'call using shell and wait for it to finish
                    Debug.Print(myexec & " " & myswitches)
                    If LogActions Then My.Application.Log.WriteEntry("Calling Executable  " & myexec & " " & myswitches)
                    If System.IO.File.Exists(myexec) = True Then

                        Try
                            Shell(myexec & " " & myswitches, vbNormalFocus, True)
                        Catch myex As Exception
                            My.Application.Log.WriteEntry("Unable to call scheduled execuble " & myexec & vbCrLf & "Switches " & myswitches & vbCrLf & myex.Message)
                            Return False
                        End Try

                    Else
                        My.Application.Log.WriteEntry("Executable File could not be found " & myexec)
                        Return False
                    End If
                Case "SHORTCUT"
                    'load the shortcut using shell 
                    If LogActions Then My.Application.Log.WriteEntry("Calling Shortcut " & myexec)
                    If System.IO.File.Exists(myexec) = True Then
                        Try
                            ' cmd /c opens the shortcut in a hidden window, and the step waits for
                            ' cmd to exit.
                            Shell("cmd /c " & myexec, AppWinStyle.Hide, True)
                        Catch myex As Exception
                            My.Application.Log.WriteEntry("Unable to call shortcut " & myexec & vbCrLf & myex.Message)
                            Return False
                        End Try

                    Else
                        My.Application.Log.WriteEntry("Shortcut could not be found " & myexec)
                        Return False
                    End If

                ' Other action names are ignored without failing the job, and the loop goes on to
                ' the next step.
                Case Else

            End Select

        Next
        ' Reached only when every row passed; a schedule with no task rows also returns True.
        Return True

    End Function

    ''' <summary>
    ''' Starts from dtLastRun and adds years, months, weeks, days, hours, minutes and seconds in
    ''' that order, then applies any custom function. With several Schedule rows, each row's
    ''' intervals add to the previous result.
    ''' </summary>
    Private Function UpdateNextRun(ByRef dtLastRun As Date, ByVal mySchedule As ScheduledTasks) As Date
        Dim IntervalYears As Short
        Dim IntervalMonths As Short
        Dim IntervalWeeks As Short
        Dim IntervalDays As Short
        Dim dtReturn As Date
        Dim IntervalHours As Short
        Dim IntervalMinutes As Short
        Dim IntervalSeconds As Short
        Dim IntervalFunctionName As String


        dtReturn = dtLastRun

        'Get the next run date

        For Each row As ScheduledTasks.ScheduleRow In mySchedule.Schedule.Rows

            'Allocate variables to interval code letters
            IntervalYears = row.IntervalYears
            ' Each interval is narrowed to Short, so a stored value above 32767 throws an
            ' OverflowException here.
            IntervalMonths = row.IntervalMonths
            IntervalWeeks = row.IntervalWeeks
            IntervalDays = row.IntervalDays
            IntervalHours = row.IntervalHours
            IntervalMinutes = row.IntervalMinutes
            IntervalSeconds = row.IntervalSeconds
            IntervalFunctionName = row.IntervalFunction

            dtReturn = DateAdd(Microsoft.VisualBasic.DateInterval.Year, IntervalYears, dtReturn)
            ' Months are added before days. From the 31st, one month clamps to the last day of a
            ' shorter month, and any days are then counted from that clamped date.
            dtReturn = DateAdd(Microsoft.VisualBasic.DateInterval.Month, IntervalMonths, dtReturn)
            dtReturn = DateAdd(Microsoft.VisualBasic.DateInterval.WeekOfYear, IntervalWeeks, dtReturn)
            dtReturn = DateAdd(Microsoft.VisualBasic.DateInterval.Day, IntervalDays, dtReturn)
            dtReturn = DateAdd(Microsoft.VisualBasic.DateInterval.Hour, IntervalHours, dtReturn)
            dtReturn = DateAdd(Microsoft.VisualBasic.DateInterval.Minute, IntervalMinutes, dtReturn)
            dtReturn = DateAdd(Microsoft.VisualBasic.DateInterval.Second, IntervalSeconds, dtReturn)

            ' The custom function gets the date after the fixed intervals, not the original base.
            If Not IntervalFunctionName = "" Then
                'Call Any FunctionName to calculate the next run date
                dtReturn = CustomDateCalcs(dtReturn, IntervalFunctionName)
            End If

        Next

        Return dtReturn

    End Function

    ''' <summary>
    ''' Passes the date to the matching datefunctions routine as both arguments. An unknown name is
    ''' logged and the date comes back unchanged; with all intervals zero, ProcessJob then treats
    ''' the schedule as one-off.
    ''' </summary>
    Private Function CustomDateCalcs(ByRef dtstart As Date, ByRef FunctionName As String) As Date
        Select Case FunctionName
            Case "EndOfMonth"
                Return datefunctions.EndOfMonth(dtstart, dtstart)

            Case "LastWorkingDayOfMonth"
                Return datefunctions.LastWorkingDayOfMonth(dtstart, dtstart)

            Case "LastFridayOfMonth"
                Return datefunctions.LastFridayOfMonth(dtstart, dtstart)

            Case ""
                Return dtstart

            Case Else
                If FunctionName <> "" Then My.Application.Log.WriteEntry("Custom Interval of " & FunctionName & " is not supported")
                Return dtstart
        End Select

    End Function


    ''' <summary>
    ''' Takes the text before " &gt; " in each list item and returns the index of the first item
    ''' whose text equals the argument exactly, or -1. Future entries hold only the file name, so a
    ''' full path finds only "Run Now" entries.
    ''' </summary>
    Private Function GetListIndexFromName(ByRef strListItem As Object) As Short
        Dim strJobName As String
        Dim iLast As Short
        GetListIndexFromName = -1

        For iLast = 0 To lstJobs.Items.Count - 1
            strJobName = ""
            Dim IPos As Short

            'Get the position of the separator
            IPos = InStr(1, VB6.GetItemString(lstJobs, iLast), " > ") - 1
            'Set to string length + 1
            If IPos = 0 Then IPos = Len(Trim(VB6.GetItemString(lstJobs, iLast)))
            'get the schedule name from the value before the separator
            strJobName = Mid(VB6.GetItemString(lstJobs, iLast), 1, IPos)

            If strListItem = strJobName Then
                GetListIndexFromName = iLast
                Exit Function
            End If
        Next iLast

    End Function

    ''' <summary>
    ''' Double-clicking the tray icon hides or shows the window; the scheduler keeps running either
    ''' way.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Me.Visible = Not Me.Visible
    End Sub
    ''' <summary>
    ''' Pauses automatic runs only; it does not stop a job that is already running.
    ''' </summary>
    Private Sub PauseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PauseToolStripMenuItem.Click
        SetPaused()
    End Sub

    Private Sub RunToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunToolStripMenuItem.Click
        SetRunning()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Under Mono the program does not end cleanly if its window closes while the tray menu is
        ' open or the tray icon is still shown.
        ContextMenuStrip1.Close()
        NotifyIcon1.Visible = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only creation and deletion rebuild the list. An edited NextRun shows up at the next timer
    ''' tick.
    ''' </summary>
    Private Sub FileSystemWatcher1_Created(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Created
        RebuildList()
    End Sub

    Private Sub FileSystemWatcher1_Deleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Deleted
        RebuildList()
    End Sub

    ''' <summary>
    ''' Opened modeless, so scheduling carries on while the form is open.
    ''' </summary>
    Private Sub AddAScheduleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddAScheduleToolStripMenuItem.Click
        frmAmendSchedule.Show()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        frmAbout.Show()

    End Sub

    Private Sub SettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
        frmSettings.Show()
    End Sub
End Class
