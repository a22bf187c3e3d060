' Builds a day-month-year stamp from the current clock, in a numeric or abbreviated-month form
' chosen by the shared StampMode setting.
Namespace App.Dialogs
Partial Module MessageBuilder

	Public Fragments As String()
	Public IsBuilt As Boolean
	Public LastStamp As String

	Public Sub BuildStamp(ByRef o As String)
		Dim s As String = "" : Dim date0 As String
		' Any StampMode other than "auto" or "need" leaves o unchanged.
		If AsbestosReportTools.ReportHelpers.StampMode = "auto" Then
			' Month returns 1 to 12, stored as "1" to "12", which the cases pad to two digits.
			date0 = Month(Now)
			Select Case date0
				Case "1" : s = "01" : Case "2" : s = "02" : Case "3" : s = "03" : Case "4" : s = "04"
				Case "5" : s = "05" : Case "6" : s = "06" : Case "7" : s = "07" : Case "8" : s = "08"
				Case "9" : s = "09" : Case "10" : s = "10" : Case "11" : s = "11" : Case "12" : s = "12"
			End Select
			' Day 5, month 3, year ending 24 gives "050324".
			o = "" : o = Format(Now.Day, "00") : o = o & "" & s & "" & Format(Now, "yy")
		ElseIf AsbestosReportTools.ReportHelpers.StampMode = "need" Then
			' Only English month names match; any other name leaves s empty, so the stamp is just
			' day and year.
			date0 = Format(Now, "MMMM")
			Select Case date0
				Case "January" : s = "Jan" : Case "February" : s = "Feb" : Case "March" : s = "Mar" : Case "April" : s = "Apr"
				Case "May" : s = "May" : Case "June" : s = "Jun" : Case "July" : s = "Jul" : Case "August" : s = "Aug"
				Case "September" : s = "Sep" : Case "October" : s = "Oct" : Case "November" : s = "Nov" : Case "December" : s = "Dec"

			End Select
			' The same inputs give "05Mar24".
			o = "" : o = Format(Now.Day, "00") : o = o & "" & s & "" & Format(Now, "yy")
		End If
	End Sub

End Module
End Namespace
