Public Class StartTests

    <Fact>
    Public Sub MainFormStartsIdleBehindTheLicenceCheck()
        Dim form As PolyScheduler.frmSchedule = TestProgram.Forms.frmSchedule
        form.Show()
        Application.DoEvents()
        Assert.Equal("Poly Scheduler", form.Text)
        Assert.False(form.tmrSchedule.Enabled)
        Assert.Empty(form.lstJobs.Items)
        CloseForms()
    End Sub

End Class
