''' <summary>
''' Stand-in for the maker's licence check, which can't be had here. It always refuses: no key,
''' setting, date or switch makes it answer otherwise, so the scheduler starts idle.
''' </summary>
Public Class polyActivation

    ''' <summary>
    ''' 0 is not licensed; 1 and 2, which the real check gives a licensed copy, never come from here.
    ''' </summary>
    Public Function LicenceIsValid() As Integer
        Return 0
    End Function

End Class
