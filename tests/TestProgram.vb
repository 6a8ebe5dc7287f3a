Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Sets the test process up as the program runs: My.Application.Info reads the program's assembly
''' (here the entry assembly is the test host), and the forms are the program's default instances.
''' </summary>
Module TestProgram

    Public ReadOnly Forms As PolyScheduler.My.MyProject.MyForms = Setup()

    Private Function Setup() As PolyScheduler.My.MyProject.MyForms
        Dim field As FieldInfo = GetType(Microsoft.VisualBasic.ApplicationServices.ApplicationBase).GetField("m_AssemblyInfo", BindingFlags.NonPublic Or BindingFlags.Instance)
        field.SetValue(PolyScheduler.My.MyProject.Application, New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(GetType(PolyScheduler.frmSchedule).Assembly))
        Return PolyScheduler.My.MyProject.Forms
    End Function

    ''' <summary>
    ''' Makes the Processed, Schedule, Scripts and Failed folders under a new temporary folder, points
    ''' the settings at them, and sends the stand-ins' log there too.
    ''' </summary>
    Public Function NewFolders() As String
        Dim root As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        With PolyScheduler.My.MySettings.Default
            .ProcessedFolder = Directory.CreateDirectory(Path.Combine(root, "Processed")).FullName
            .ScheduleFolder = Directory.CreateDirectory(Path.Combine(root, "Schedule")).FullName
            .ScriptFolder = Directory.CreateDirectory(Path.Combine(root, "Scripts")).FullName
            .FailedFolder = Directory.CreateDirectory(Path.Combine(root, "Failed")).FullName
        End With
        Environment.SetEnvironmentVariable("TMPDIR", root)
        Return root
    End Function

    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>
    ''' The main form, set up for scheduling as its Load does once the licence check passes.
    ''' </summary>
    Public Function StartScheduling() As PolyScheduler.frmSchedule
        Dim form As PolyScheduler.frmSchedule = Forms.frmSchedule
        form.Show()
        Assert.Equal(0, CallPrivate(form, "SetUpForScheduling"))
        CallPrivate(form, "SetRunning")
        form.NotifyIcon1.ShowBalloonTip(50)
        CallPrivate(form, "RebuildList")
        Return form
    End Function

    ''' <summary>
    ''' Runs one tick of the scheduler's timer.
    ''' </summary>
    Public Sub Tick(ByVal form As PolyScheduler.frmSchedule)
        CallPrivate(form, "tmrSchedule_Tick", form.tmrSchedule, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A schedule due at nextRun, each task given as {Action, Exec, Switches}.
    ''' </summary>
    Public Function NewSchedule(ByVal nextRun As Date, ByVal ParamArray tasks As String()()) As PolyScheduler.ScheduledTasks
        Dim schedule As New PolyScheduler.ScheduledTasks
        Dim row As DataRow = schedule.Schedule.Rows.Add()
        row("NextRun") = nextRun
        For Each task As String() In tasks
            schedule.Tasks.Rows.Add(task(0), task(1), task(2), row("Schedule_Id"))
        Next
        Return schedule
    End Function

    Public Function SaveSchedule(ByVal schedule As PolyScheduler.ScheduledTasks, ByVal name As String) As String
        Dim file As String = Path.Combine(PolyScheduler.My.MySettings.Default.ScheduleFolder, name)
        schedule.Schedule.WriteXml(file, True)
        Return file
    End Function

    Public Function ReadSchedule(ByVal file As String) As PolyScheduler.ScheduledTasks
        Dim schedule As New PolyScheduler.ScheduledTasks
        schedule.Schedule.ReadXml(file)
        Return schedule
    End Function

    ''' <summary>
    ''' Answers the next modal dialogs in turn with results, as a person would; the list then holds
    ''' each dialog answered.
    ''' </summary>
    Public Function AnswerDialogs(ByVal ParamArray results() As DialogResult) As List(Of Form)
        Dim answered As New List(Of Form)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal And Not answered.Contains(f))
                                   If dialog IsNot Nothing Then
                                       answered.Add(dialog)
                                       dialog.DialogResult = results(answered.Count - 1)
                                       If answered.Count = results.Length Then timer.Stop()
                                   End If
                               End Sub
        timer.Start()
        Return answered
    End Function

End Module

''' <summary>
''' Tests of the program's forms: every form a test leaves open is closed after it, so that the next
''' test starts on new default instances.
''' </summary>
Public MustInherit Class FormTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            form.Close()
        Next
    End Sub

    ''' <summary>
    ''' Shows the main window and clicks an item of its tray menu.
    ''' </summary>
    Protected Sub ClickTrayMenu(ByVal item As Func(Of PolyScheduler.frmSchedule, ToolStripMenuItem))
        Forms.frmSchedule.Show()
        item(Forms.frmSchedule).PerformClick()
    End Sub

End Class
