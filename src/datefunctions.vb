Module datefunctions

    ''' <summary>
    ''' Returns the last day of nextrunDate's month. For example, 15 Feb 2024 gives 29 Feb 2024,
    ''' because the first of the following month minus one day is used, which covers months of 28 to
    ''' 31 days.
    ''' </summary>
    Public Function EndOfMonth(ByRef nextrunDate As Date, ByRef dtstart As Date) As Date
        Dim dtLast As Date
        'Add 1 month to original date
        'Create last date of that month
        'Subtract a day to get last day of prev month
        dtLast = System.DateTime.FromOADate(DateSerial(Year(DateAdd(DateInterval.Month, 1, nextrunDate)), Month(DateAdd(DateInterval.Month, 1, nextrunDate)), 1).ToOADate - 1)
        ' Moves dtstart forward by whole days so the result takes dtstart's time of day instead of
        ' midnight.
        dtLast = DateAdd(DateInterval.Day, DateDiff(DateInterval.Day, dtstart.Date, dtLast), dtstart)

        EndOfMonth = dtLast

    End Function

    Public Function LastWorkingDayOfMonth(ByRef nextrunDate As Date, ByRef dtstart As Date) As Date
        Dim dtLast As Date
        Dim intLp As Short
        'Add 1 month to original date
        'Create last date of that month
        'Subtract a day to get last day of prev month
        dtLast = System.DateTime.FromOADate(DateSerial(Year(DateAdd(DateInterval.Month, 1, nextrunDate)), Month(DateAdd(DateInterval.Month, 1, nextrunDate)), 1).ToOADate - 1)
        dtLast = DateAdd(DateInterval.Day, DateDiff(DateInterval.Day, dtstart.Date, dtLast), dtstart)
        'Check for Weekend
        'If sunday then Shuffle back onto working day
        For intLp = 1 To 7
            ' Weekday counts Sunday as 1 and Saturday as 7, so only weekends are skipped, never
            ' holidays, and at most two steps back are taken.
            If Weekday(dtLast) > vbSunday And Weekday(dtLast) < vbSaturday Then
                Exit For
            End If
            dtLast = System.DateTime.FromOADate(dtLast.ToOADate - 1)
        Next
        LastWorkingDayOfMonth = dtLast
    End Function

    Public Function LastFridayOfMonth(ByRef nextrunDate As Date, ByRef dtstart As Date) As Date
        Dim dtLast As Date
        Dim intLp As Short
        'Add 1 month to original date
        'Create last date of that month
        'Subtract a day to get last day of prev month
        dtLast = System.DateTime.FromOADate(DateSerial(Year(DateAdd(DateInterval.Month, 1, nextrunDate)), Month(DateAdd(DateInterval.Month, 1, nextrunDate)), 1).ToOADate - 1)
        dtLast = DateAdd(DateInterval.Day, DateDiff(DateInterval.Day, dtstart.Date, dtLast), dtstart)
        'Shuffle back onto the last Friday
        For intLp = 1 To 7
            ' Weekday 6 is Friday, and seven tries always reach one within the same month; a
            ' Thursday last day steps back six days.
            If Weekday(dtLast) = vbFriday Then
                Exit For
            End If
            dtLast = System.DateTime.FromOADate(dtLast.ToOADate - 1)
        Next
        LastFridayOfMonth = dtLast
    End Function

End Module
