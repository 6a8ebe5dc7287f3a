''' <summary>
''' A schedule file: the Schedule row with its run times and intervals, and the Tasks that run in
''' turn when it falls due. The relation Schedule_Tasks is nested, so Schedule.WriteXml(file, True)
''' writes each schedule's tasks inside its Schedule element and Schedule.ReadXml reads them back.
''' </summary>
Public Class ScheduledTasks
    Inherits DataSet

    ''' <summary>
    ''' Both tables are created once in the constructor, added to Tables, and returned as they are
    ''' by Schedule and Tasks, so callers always get the tables that the relation links.
    ''' </summary>
    Private tableSchedule As ScheduleDataTable
    Private tableTasks As TasksDataTable

    Public Sub New()
        MyBase.New("ScheduledTasks")
        tableSchedule = New ScheduleDataTable
        tableTasks = New TasksDataTable
        Tables.Add(tableSchedule)
        Tables.Add(tableTasks)
        ' Adding the relation also creates a unique constraint on Schedule.Schedule_Id and a
        ' foreign key on Tasks.Schedule_Id, so a task whose non-null id matches no schedule throws
        ' when it is added while constraints are enforced.
        Relations.Add("Schedule_Tasks", tableSchedule.Columns("Schedule_Id"), tableTasks.Columns("Schedule_Id")).Nested = True
    End Sub

    Public ReadOnly Property Schedule() As ScheduleDataTable
        Get
            Return tableSchedule
        End Get
    End Property

    Public ReadOnly Property Tasks() As TasksDataTable
        Get
            Return tableTasks
        End Get
    End Property

    Public Class ScheduleDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Schedule")
            ' AutoIncrement numbers schedules from 0 by 1 as they are added, which gives each
            ' task's foreign key a value to match; the Hidden mapping keeps the id out of the
            ' schedule's own elements, so the file ties tasks to schedules by nesting.
            With Columns.Add("Schedule_Id", GetType(Integer))
                .ColumnMapping = MappingType.Hidden
                .AutoIncrement = True
            End With
            ' LastRun and NextRun have no default, so a row added with Rows.Add() and no dates,
            ' like the tests' bad.XML, holds DBNull in both, and DateValue throws when either is
            ' read.
            Columns.Add("LastRun", GetType(Date))
            Columns.Add("NextRun", GetType(Date))
            For Each strName As String In New String() {"IntervalYears", "IntervalMonths", "IntervalWeeks", "IntervalDays", "IntervalHours", "IntervalMinutes", "IntervalSeconds"}
                ' The seven intervals default to 0, so a row added in code holds a number in each
                ' unless one is set otherwise, and the Interval getters' CInt meets that number.
                Columns.Add(strName, GetType(Integer)).DefaultValue = 0
            Next
            Columns.Add("IntervalFunction", GetType(String))
            Columns.Add("RepeatOnEndJob", GetType(Boolean)).DefaultValue = False
        End Sub

        ''' <summary>
        ''' Overriding NewRowFromBuilder makes NewRow, Rows.Add and ReadXml build ScheduleRow, so a
        ''' row of this table can be cast to ScheduleRow, as the tests do.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ScheduleRow(builder)
        End Function
    End Class

    Public Class TasksDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("Tasks")
            Columns.Add("Action", GetType(String))
            Columns.Add("Exec", GetType(String))
            Columns.Add("Switches", GetType(String))
            Columns.Add("Schedule_Id", GetType(Integer)).ColumnMapping = MappingType.Hidden
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New TasksRow(builder)
        End Function
    End Class

    Public Class ScheduleRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' A date that the file leaves out throws StrongTypingException, a DataException.
        ''' </summary>
        Private Function DateValue(ByVal strColumn As String) As Date
            If IsNull(strColumn) Then
                Throw New StrongTypingException("The value for column '" & strColumn & "' in table 'Schedule' is DBNull.", Nothing)
            End If
            ' The null test comes first because CDate of DBNull would throw InvalidCastException
            ' without naming the column.
            Return CDate(Me(strColumn))
        End Function

        Public Property LastRun() As Date
            Get
                Return DateValue("LastRun")
            End Get
            Set(ByVal value As Date)
                Me("LastRun") = value
            End Set
        End Property

        Public Property NextRun() As Date
            Get
                Return DateValue("NextRun")
            End Get
            Set(ByVal value As Date)
                Me("NextRun") = value
            End Set
        End Property

        Public ReadOnly Property IntervalYears() As Integer
            Get
                ' These getters read the value as it is stored; for an interval left unset in a
                ' row added in code, they see the column default of 0.
                Return CInt(Me("IntervalYears"))
            End Get
        End Property

        Public ReadOnly Property IntervalMonths() As Integer
            Get
                Return CInt(Me("IntervalMonths"))
            End Get
        End Property

        Public ReadOnly Property IntervalWeeks() As Integer
            Get
                Return CInt(Me("IntervalWeeks"))
            End Get
        End Property

        Public ReadOnly Property IntervalDays() As Integer
            Get
                Return CInt(Me("IntervalDays"))
            End Get
        End Property

        Public ReadOnly Property IntervalHours() As Integer
            Get
                Return CInt(Me("IntervalHours"))
            End Get
        End Property

        Public ReadOnly Property IntervalMinutes() As Integer
            Get
                Return CInt(Me("IntervalMinutes"))
            End Get
        End Property

        Public ReadOnly Property IntervalSeconds() As Integer
            Get
                Return CInt(Me("IntervalSeconds"))
            End Get
        End Property

        Public ReadOnly Property IntervalFunction() As String
            Get
                ' An unset function reads as "", which matches the blank first entry of the Amend
                ' Schedules screen's function list.
                If IsNull("IntervalFunction") Then Return ""
                Return CStr(Me("IntervalFunction"))
            End Get
        End Property

        Public ReadOnly Property RepeatOnEndJob() As Boolean
            Get
                ' Defaults to False, so a row added in code reads as not repeating from the job's
                ' end.
                Return CBool(Me("RepeatOnEndJob"))
            End Get
        End Property
    End Class

    Public Class TasksRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' A value that the file leaves out, such as a task with no switches, reads as empty.
        ''' </summary>
        Private Function TextValue(ByVal strColumn As String) As String
            If IsNull(strColumn) Then Return ""
            Return CStr(Me(strColumn))
        End Function

        ''' <summary>
        ''' The tests use EXEC, SCRIPT and SHORTCUT as actions.
        ''' </summary>
        Public ReadOnly Property Action() As String
            Get
                Return TextValue("Action")
            End Get
        End Property

        Public ReadOnly Property Exec() As String
            Get
                Return TextValue("Exec")
            End Get
        End Property

        Public ReadOnly Property Switches() As String
            Get
                Return TextValue("Switches")
            End Get
        End Property
    End Class

End Class
