Public Class frmAmendSchedule


    Private Sub frmAmendSchedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        With cboIntervalFunction
            .Items.Add("")
            .Items.Add("EndOfMonth")
            .Items.Add("LastWorkingDayOfMonth")
            .Items.Add("LastFridayOfMonth")
        End With
        ' Start with one empty schedule row so the bound date, interval and task controls have a
        ' current row to edit. It is ended at once, as tasks can only be kept under a row that is in
        ' its table, and accepted, so that it is no change to ask about.
        ScheduleBindingSource.AddNew()
        ScheduleBindingSource.EndEdit()
        ScheduledTasks.AcceptChanges()
        ' Mono's Binding drops the formattingEnabled that the designer passes, and without it an
        ' empty date fails the whole form's update instead of leaving its picker as it was.
        For Each controlBinding As Binding In ScheduleBindingSource.CurrencyManager.Bindings
            controlBinding.FormattingEnabled = True
        Next
        ' Mono drops the tasks' relation when the designer sets it before ScheduleBindingSource has
        ' its source, and binds the grid to schedules; set it again and bind the grid anew.
        TasksDataGridView.DataSource = Nothing
        TasksBindingSource.DataMember = "Schedule_Tasks"
        TasksDataGridView.DataSource = TasksBindingSource
    End Sub


    Private Sub ScheduleBindingNavigatorSaveItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScheduleBindingNavigatorSaveItem.Click
        SaveSchedule()
    End Sub

    ''' <summary>
    ''' This only shows the dialog. The file is written in SaveFileDialog1_FileOk, so cancelling
    ''' writes nothing.
    ''' </summary>
    Private Sub SaveSchedule()

        With SaveFileDialog1
            .InitialDirectory = My.Settings.ScheduleFolder
            .Filter = "Schedule XML|*.XML"
            .ShowDialog()
        End With

    End Sub

    Private Sub TasksDataGridView_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TasksDataGridView.CellContentClick

        'do something if it's the executable column we've clicked on
        If TasksDataGridView.CurrentCell.ColumnIndex = ChooseExecutable.Index Then
            With OpenFileDialogEXEC
                ' An empty or unknown action type keeps the folder and filter from the previous
                ' browse.
                Select Case Convert.ToString(TasksDataGridView.CurrentRow.Cells("DataGridViewTextBoxColumn1").Value)
                    Case "SCRIPT"
                        .InitialDirectory = My.Settings.ScriptFolder
                        .Filter = "Schedule Scripts|*.VBS"
                    Case "EXEC"
                        .InitialDirectory = My.Settings.ScheduleFolder
                        .Filter = "Schedule Programs|*.EXE"
                    Case "SHORTCUT"
                        .InitialDirectory = My.Settings.ScheduleFolder
                        .Filter = "Shortcuts|*.LNK"
                End Select


                .ShowDialog()
            End With

        End If

    End Sub

    Private Sub OpenFileDialogEXEC_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialogEXEC.FileOk
        ' A SCRIPT task is run from the Script folder, so it keeps only the script's name.
        Dim action As String = Convert.ToString(TasksDataGridView.CurrentRow.Cells("DataGridViewTextBoxColumn1").Value)
        TasksDataGridView.CurrentRow.Cells("DataGridViewTextBoxColumn2").Value = If(action = "SCRIPT", IO.Path.GetFileName(OpenFileDialogEXEC.FileName), OpenFileDialogEXEC.FileName)

    End Sub

    Private Sub LoadSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadSchedule.Click
        If StartNewSchedule() Then
            With OpenFileDialog1
                .InitialDirectory = My.Settings.ScheduleFolder
                .Filter = "Schedule XML Files|*.XML"
                .ShowDialog()
            End With
        End If
    End Sub

    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        ' The current data is cleared first so the file's rows replace it rather than add to it.
        ' If the read fails, the form is left empty.
        InitSchedule()

        Try
            ScheduledTasks.Schedule.ReadXml(OpenFileDialog1.FileName)
        Catch ex As Exception
            MsgBox("Unable to read schedule file " & OpenFileDialog1.FileName & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Error reading schedule")
        End Try
        ' Mono keeps the task grid on the cleared schedule's tasks when the new one takes the same
        ' position; this moves it on to the tasks that were read.
        ScheduleBindingSource.ResetBindings(False)

    End Sub

    Private Sub SaveFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk
        'Problem with EXEC, couldn't find it in schema file.
        'http://www.vbforums.com/showthread.php?t=368781
        'Problem probably because EXEC is a bloody reserved word.

        Try
            ' Edits are committed grid first, then tasks, then schedule, so a cell still being
            ' typed in reaches its row before writing. Otherwise the last edit is lost from the
            ' file. Mono's EndEdit takes no values from the bound controls, so they are validated
            ' first, which does. Mono's interval boxes take typed text into their Value only on
            ' Enter or an arrow, so each takes the number it shows here.
            For Each box As NumericUpDown In GroupBox2.Controls.OfType(Of NumericUpDown)()
                box.Value = Val(box.Text)
            Next
            Me.ValidateChildren()
            TasksDataGridView.EndEdit()

            TasksBindingSource.EndEdit()
            ScheduleBindingSource.EndEdit()
            ' Mono's grid adds blank task rows when its new row is clicked; they are not written.
            For Each row As DataRow In ScheduledTasks.Tasks.Select("Action IS NULL AND Exec IS NULL AND Switches IS NULL")
                row.Delete()
            Next

            Try
                ' The True argument writes the related task rows along with the schedule rows.
                ScheduledTasks.Schedule.WriteXml(SaveFileDialog1.FileName(), True)
                ScheduledTasks.AcceptChanges()
            Catch ex As IO.IOException
                MsgBox("Unable to write schedule file" & ex.Message, MsgBoxStyle.Exclamation, "Error saving Schedule")
            End Try

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    Private Sub InitSchedule()
        ' Drop any pending edit, such as the row added by AddNew, before the tables are cleared.
        ScheduleBindingSource.CancelEdit()

        With ScheduledTasks
            .Tasks.Clear()
            .Schedule.Clear()
            .Clear()
        End With

    End Sub

    Private Sub NewScheduleButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewScheduleButton.Click
        If StartNewSchedule() Then
            InitSchedule()
            ScheduleBindingSource.AddNew()
            ScheduleBindingSource.EndEdit()
            ScheduledTasks.AcceptChanges()
        End If

    End Sub

    ''' <summary>
    ''' Returns True when there are no unsaved changes or the user agrees to discard them.
    ''' </summary>
    Private Function StartNewSchedule() As Boolean
        If ScheduledTasks.HasChanges() Then
            If MsgBox("Are you sure that you want to cancel your changes and continue?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                Return True
            Else
                Return False
            End If
        End If
        Return True
    End Function

End Class
