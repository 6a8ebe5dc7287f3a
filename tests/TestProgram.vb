Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Sets the test process up as the program runs: My.Application.Info reads the program's assembly
''' (here the entry assembly is the test host), and the folder settings point at new temporary
''' folders.
''' </summary>
Module TestProgram

    Public ReadOnly Forms As PolyScheduler.My.MyProject.MyForms = Setup()

    Private Function Setup() As PolyScheduler.My.MyProject.MyForms
        Dim field As FieldInfo = GetType(Microsoft.VisualBasic.ApplicationServices.ApplicationBase).GetField("m_AssemblyInfo", BindingFlags.NonPublic Or BindingFlags.Instance)
        field.SetValue(PolyScheduler.My.MyProject.Application, New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(GetType(PolyScheduler.frmSchedule).Assembly))
        Return PolyScheduler.My.MyProject.Forms
    End Function

End Module
