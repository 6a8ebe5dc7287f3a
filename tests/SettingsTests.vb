Imports System.IO

''' <summary>
''' The Settings and About screens, opened from the main window's tray menu as the program does; a
''' folder browser is answered in place of a person, its chosen folder set as its selected path.
''' </summary>
Public Class SettingsTests
    Inherits FormTests

    ''' <summary>
    ''' Shows the main window first and opens Settings through its tray item, then returns the
    ''' default instance that click filled.
    ''' </summary>
    Private Function OpenSettings() As PolyScheduler.frmSettings
        ClickTrayMenu(Function(main) main.SettingsToolStripMenuItem)
        Return Forms.frmSettings
    End Function

    <Fact>
    Public Sub ShowsTheSixSettings()
        ' Points four folder settings at new temporary folders so the boxes show known values, not
        ' what an earlier test left.
        NewFolders()
        Dim form As PolyScheduler.frmSettings = OpenSettings()
        With PolyScheduler.My.MySettings.Default
            ' The arrays pair in order, each setting with the control showing it; the date format
            ' shows in ComboBox1.
            Assert.Equal({ .ProcessedFolder, .DATEFORMAT, .ScheduleFolder, .ScriptFolder, .FailedFolder, .ConfigPath},
                         {form.txtProcessedFolder.Text, form.ComboBox1.Text, form.txtScheduleFolder.Text, form.txtScriptFolder.Text, form.txtFailedFolder.Text, form.txtConfigPath.Text})
        End With
        ' Cast turns the combo's object items into strings; the three formats must appear in
        ' exactly this order.
        Assert.Equal({"yyyy-mm-dd", "dd/mm/yyyy", "yyyy/mm/dd"}, form.ComboBox1.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub TypedAndChosenFoldersReachTheirSettingsAndCancelChangesNothing()
        Dim root As String = NewFolders()
        Dim form As PolyScheduler.frmSettings = OpenSettings()
        Dim settings As PolyScheduler.My.MySettings = PolyScheduler.My.MySettings.Default
        form.txtConfigPath.Text = Path.Combine(root, "typed")
        ' Typing alone must change the setting, with no Done or save step between.
        Assert.Equal(Path.Combine(root, "typed"), settings.ConfigPath)

        ' Cancel: the browser opened at the box's folder, and nothing changes.
        Dim schedule As String = settings.ScheduleFolder
        ' Armed before the click, because PerformClick stays in the browser's modal loop until the
        ' timer answers it.
        AnswerDialogs(DialogResult.Cancel)
        form.Button2.PerformClick()
        Assert.Equal(schedule, form.FolderBrowserDialog1.SelectedPath)
        Assert.Equal(schedule, form.txtScheduleFolder.Text)
        Assert.Equal(schedule, settings.ScheduleFolder)

        ' Parallel arrays: index 1 pairs Button2 with txtScheduleFolder and the ScheduleFolder
        ' setting.
        Dim buttons As Button() = {form.ButtonChooseProcessedFolder, form.Button2, form.Button3, form.Button4, form.Button5}
        Dim boxes As TextBox() = {form.txtProcessedFolder, form.txtScheduleFolder, form.txtScriptFolder, form.txtFailedFolder, form.txtConfigPath}
        Dim names As String() = {"ProcessedFolder", "ScheduleFolder", "ScriptFolder", "FailedFolder", "ConfigPath"}
        For index As Integer = 0 To 4
            Dim chosen As String = Directory.CreateDirectory(Path.Combine(root, "chosen" & index)).FullName
            ' The box names a folder never created, so only the chosen folder, set as the
            ' browser's selected path, can reach box and setting.
            boxes(index).Text = Path.Combine(root, "nowhere")
            form.FolderBrowserDialog1.SelectedPath = chosen
            AnswerDialogs(DialogResult.OK)
            buttons(index).PerformClick()
            Assert.Equal(chosen, boxes(index).Text)
            ' Reads the setting by its name through the settings indexer.
            Assert.Equal(chosen, settings(names(index)))
        Next
    End Sub

    <Fact>
    Public Sub DoneClosesTheScreen()
        NewFolders()
        Dim form As PolyScheduler.frmSettings = OpenSettings()
        form.ButtonDone.PerformClick()
        ' Done must dispose the form, not merely hide it.
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub ChangesAreSavedWhenTheProgramEndsAndReadAtTheNextStart()
        Dim root As String = NewFolders()
        Dim form As PolyScheduler.frmSettings = OpenSettings()
        form.txtScriptFolder.Text = Path.Combine(root, "kept")
        ' Runs by reflection what the program does as it ends; a fresh MySettings then reads the
        ' stored values as the next start would.
        CallPrivate(PolyScheduler.My.MyProject.Application, "OnShutdown")
        Dim nextStart As New PolyScheduler.My.MySettings
        Assert.Equal(Path.Combine(root, "kept"), nextStart.ScriptFolder)
        ' A setting left as it was keeps its value too.
        Assert.Equal(PolyScheduler.My.MySettings.Default.DATEFORMAT, nextStart.DATEFORMAT)
    End Sub

    <Fact>
    Public Sub AboutShowsTheTitleAndVersionAndOkClosesIt()
        NewFolders()
        ClickTrayMenu(Function(main) main.AboutToolStripMenuItem)
        Dim about As PolyScheduler.frmAbout = Forms.frmAbout
        Assert.Equal("Poly Scheduler", about.LabelProductName.Text)
        ' The version comes from the program's assembly because TestProgram points
        ' My.Application.Info at it.
        Assert.Equal("Version " & GetType(PolyScheduler.frmAbout).Assembly.GetName().Version.ToString(), about.LabelVersion.Text)
        about.OKButton.PerformClick()
        Assert.True(about.IsDisposed)
    End Sub

End Class
