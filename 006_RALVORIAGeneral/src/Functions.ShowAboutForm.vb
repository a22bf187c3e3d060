' Fills the library's AboutForm with a title, a header, two info lines, a button caption and an
' icon, shows it modally and returns True once it has been shown; an inactive instance returns
' False without creating a form. Texts that are Nothing become empty before they are assigned. The
' cursor is saved, set to the default and restored around the dialog, with DoEvents so the change
' shows.
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class RALVORIA_General_Functions

    Public Overridable Function ShowAboutForm(ByVal FormTitle As String, ByVal HeaderText As String, ByVal InfoText1 As String, ByVal InfoText2 As String, ByVal OKButtonText As String, ByVal Icon As Icon) As Boolean
        Dim lCursor As Cursor
        Dim lfAbout As AboutForm
        If IsActivated = False Then Return False
        lCursor = Cursor.Current
        Cursor.Current = Cursors.Default
        Application.DoEvents()
        lfAbout = New AboutForm
        With lfAbout
            If IsNothing(FormTitle) Then FormTitle = ""
            If IsNothing(HeaderText) Then HeaderText = ""
            If IsNothing(InfoText1) Then InfoText1 = ""
            If IsNothing(InfoText2) Then InfoText2 = ""
            If IsNothing(OKButtonText) Then OKButtonText = ""
            Try
                .Icon = Icon
            Catch ex As Exception
            End Try
            .Text = FormTitle
            .GetHeaderLabel().Text = HeaderText
            .GetInfoLabel1().Text = InfoText1
            .GetInfoLabel2().Text = InfoText2
            .GetOkButton().Text = OKButtonText
            .BringToFront()
            .ShowDialog()
            Try
                .Dispose()
                .Close()
            Catch ex As Exception
            End Try
        End With
        lfAbout = Nothing
        Cursor.Current = lCursor
        Application.DoEvents()
        Return True
    End Function

End Class
