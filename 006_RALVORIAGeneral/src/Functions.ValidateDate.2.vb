' Checks a date string and optionally reformats it. Text from the last occurrence of a resource
' marker onward is cut off first. AppConfig.AnalyzeDate judges the rest: an invalid date gives a
' resource error string, and a valid one is returned as AnalyzeDate produced it or, when
' DateFormat is given, through CDate and Format. If formatting fails or gives an empty result, the
' cut input is returned. Any exception, such as a DateToValidate of Nothing, gives a resource
' prefix followed by the exception message.
Imports System.Runtime.CompilerServices

Partial Public Class RALVORIA_General_Functions

    Public Overridable Function ValidateDate(ByVal DateToValidate As String, Optional ByVal DateFormat As String = Nothing) As String
        Dim lbValid As Boolean
        Dim lsFormat As String
        Dim lsDate As String
        If IsActivated = False Then Return ""
        lsDate = ""
        lsFormat = ""
        Try
            If DateToValidate.LastIndexOf(StringResources.GetString(9052)) > -1 Then DateToValidate = DateToValidate.Substring(0, DateToValidate.LastIndexOf(StringResources.GetString(9058)))
            AppConfig.AnalyzeDate(DateToValidate, lsDate, lbValid, lsFormat)
            If Not lbValid Then Return StringResources.GetString(9064)
            If Not IsNothing(DateFormat) Then
                Try
                    lsDate = Format(CDate(lsDate), DateFormat)
                Catch ex As Exception
                End Try
                If IsNothing(lsDate) OrElse lsDate = "" Then lsDate = DateToValidate
            End If
        Catch ex As Exception
            Return StringResources.GetString(9094) & ex.Message
        End Try
        If IsNothing(lsDate) OrElse lsDate = "" Then lsDate = DateToValidate
        Return lsDate
    End Function

End Class
