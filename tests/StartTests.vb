''' <summary>
''' Checks that the main form, shown without the scheduling setup, carries its title, leaves the
''' schedule timer off and lists no jobs.
''' </summary>
Public Class StartTests
    Inherits FormTests

    <Fact>
    Public Sub MainFormStartsIdleBehindTheLicenceCheck()
        Dim form As PolyScheduler.frmSchedule = TestProgram.Forms.frmSchedule
        form.Show()
        Application.DoEvents()
        Assert.Equal("Poly Scheduler", form.Text)
        Assert.False(form.tmrSchedule.Enabled)
        Assert.Empty(form.lstJobs.Items)
    End Sub

End Class
