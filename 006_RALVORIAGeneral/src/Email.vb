Imports System.Text.RegularExpressions

''' <summary>
''' Checks of the e-mail addresses that the forms take in.
''' </summary>
Public NotInheritable Class Email

    Private Sub New()
    End Sub

    ''' <summary>True for one address of the form name@domain.tld.</summary>
    Public Shared Function IsValidEmail(ByVal Address As String) As Boolean
        Return Regex.IsMatch(If(Address, "").Trim, "^[^@\s;,]+@[^@\s;,]+\.[^@\s;,.]+$")
    End Function

    ''' <summary>
    ''' True when every address of the list is valid; the addresses are split by Separator (";"),
    ''' and an empty place, as after a last ";", is skipped.
    ''' </summary>
    Public Shared Function ValideerEmailadressen(ByVal Addresses As String, ByVal Separator As String) As Boolean
        For Each lsAddress As String In If(Addresses, "").Split(New String() {Separator}, StringSplitOptions.None)
            If lsAddress.Trim <> "" AndAlso Not IsValidEmail(lsAddress) Then Return False
        Next
        Return True
    End Function

End Class
