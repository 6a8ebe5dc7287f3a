''' <summary>
''' Stand-in for the one member of the VB6 compatibility library that the program calls; that
''' library can't be had here.
''' </summary>
Namespace Global.Microsoft.VisualBasic.Compatibility

    Public Module VB6

        ''' <summary>
        ''' The text of the list box's item at Index.
        ''' </summary>
        Public Function GetItemString(ByVal LB As ListBox, ByVal Index As Integer) As String
            Return LB.GetItemText(LB.Items(Index))
        End Function

    End Module

End Namespace
