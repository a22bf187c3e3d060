' Builds a stamp for today's date in year, month, day order. Month and day are prefixed with a
' resource string until they are at least two characters long, and the year is padded only when it
' has one or two digits. An inactive instance gives an empty string.
Partial Public Class RALVORIA_General_Functions

    Public Overridable Function ArchiveDate() As String
        Dim lsDate As String
        Dim lsPart As String
        Dim ldDate As Date
        If IsActivated = False Then Return ""
        ldDate = Now.Date
        lsDate = Year(ldDate).ToString
        If Len(lsDate) = 1 Then lsDate = StringResources.GetString(5060) & lsDate
        If Len(lsDate) = 2 Then lsDate = StringResources.GetString(5070) & lsDate
        lsPart = Month(ldDate).ToString
        Do While Len(lsPart) < 2
            lsPart = StringResources.GetString(5078) & lsPart
        Loop
        lsDate &= lsPart
        lsPart = DateAndTime.Day(ldDate).ToString
        Do While Len(lsPart) < 2
            lsPart = StringResources.GetString(5084) & lsPart
        Loop
        lsDate &= lsPart
        Return lsDate
    End Function

End Class
