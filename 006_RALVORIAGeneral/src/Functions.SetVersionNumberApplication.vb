' Derives a short and a full version string from a product version. The full one is the input
' unchanged. For the short one, up to two two-character endings that match resource strings are
' cut off, and the rest is split on a resource separator and rebuilt from at most its first three
' parts. Nothing, blank input or an inactive instance leaves both ByRef outputs unchanged.
Partial Public Class RALVORIA_General_Functions

    Public Overridable Sub SetVersionNumberApplication(ByVal ApplicationProductVersion As String, ByRef Version As String, ByRef VersionFull As String)
        Dim lsParts() As String
        Dim lsVersion As String
        Dim lsVersionFull As String
        If IsActivated = False OrElse IsNothing(ApplicationProductVersion) OrElse ApplicationProductVersion.Trim = "" Then Exit Sub
        lsVersion = ApplicationProductVersion
        lsVersionFull = ApplicationProductVersion
        If lsVersion.EndsWith(StringResources.GetString(8994)) Then lsVersion = lsVersion.Substring(0, lsVersion.Length - 2)
        If lsVersion.EndsWith(StringResources.GetString(9002)) Then lsVersion = lsVersion.Substring(0, lsVersion.Length - 2)
        lsParts = Split(lsVersion, StringResources.GetString(9010))
        lsVersion = ""
        For i As Integer = 0 To lsParts.Length - 1
            If i >= 3 Then Exit For
            If lsVersion <> "" Then lsVersion &= StringResources.GetString(9016)
            lsVersion &= lsParts(i)
        Next
        Version = lsVersion
        VersionFull = lsVersionFull
    End Sub

End Class
