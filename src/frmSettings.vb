''' <summary>
''' A settings form where the user picks five folders, each through its own button and text box, all
''' sharing one FolderBrowserDialog. Each folder handler opens the dialog at the text box's current
''' path when that directory exists, and writes the chosen path back only on OK. Because the dialog
''' is shared, its SelectedPath carries over between handlers. The Done button just closes the form.
''' </summary>
Public Class frmSettings

    Private Sub ButtonChooseProcessedFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChooseProcessedFolder.Click
        With FolderBrowserDialog1
            ' An empty or missing path is skipped, so the dialog may open at the folder last
            ' chosen for a different box.
            If My.Computer.FileSystem.DirectoryExists(txtProcessedFolder.Text) Then
                .SelectedPath = txtProcessedFolder.Text
            End If
            ' Cancelling leaves the text box unchanged.
            If .ShowDialog() = DialogResult.OK Then
                txtProcessedFolder.Text = .SelectedPath
            End If
        End With

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        With FolderBrowserDialog1
            If My.Computer.FileSystem.DirectoryExists(txtScheduleFolder.Text) Then
                .SelectedPath = txtScheduleFolder.Text
            End If
            If .ShowDialog() = DialogResult.OK Then
                txtScheduleFolder.Text = .SelectedPath
            End If
        End With
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        With FolderBrowserDialog1
            If My.Computer.FileSystem.DirectoryExists(txtScriptFolder.Text) Then
                .SelectedPath = txtScriptFolder.Text
            End If
            If .ShowDialog() = DialogResult.OK Then
                txtScriptFolder.Text = .SelectedPath
            End If
        End With
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        With FolderBrowserDialog1
            If My.Computer.FileSystem.DirectoryExists(txtFailedFolder.Text) Then
                .SelectedPath = txtFailedFolder.Text
            End If
            If .ShowDialog() = DialogResult.OK Then
                txtFailedFolder.Text = .SelectedPath
            End If
        End With
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        With FolderBrowserDialog1
            ' A folder browser fills this box, so it receives a directory, not a file path.
            If My.Computer.FileSystem.DirectoryExists(txtConfigPath.Text) Then
                .SelectedPath = txtConfigPath.Text
            End If
            If .ShowDialog() = DialogResult.OK Then
                txtConfigPath.Text = .SelectedPath
            End If
        End With
    End Sub

    Private Sub ButtonDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDone.Click
        ' Closing does not reset the text boxes.
        Me.Close()
    End Sub
End Class
