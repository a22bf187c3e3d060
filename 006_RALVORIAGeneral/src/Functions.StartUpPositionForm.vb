Partial Public Class RALVORIA_General_Functions

    ''' <summary>
    ''' Index in Screen.AllScreens of the screen that shows most of the form, or -1 when there is
    ''' no form or no matching screen.
    ''' </summary>
    Public Overridable Function StartUpPositionFormGetIndex(ByVal FormToCheck As Form) As Integer
        Dim lScreen As Screen
        If IsNothing(FormToCheck) Then Return -1
        lScreen = Screen.FromControl(FormToCheck)
        For i As Integer = 0 To Screen.AllScreens.Length - 1
            If Screen.AllScreens(i).DeviceName = lScreen.DeviceName Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The screen index stored under StartUpScreen in the ini section, or -1 when none is stored
    ''' or that screen is no longer attached.
    ''' </summary>
    Public Overridable Function StartUpPositionFormGetIndexFromIni(ByVal Section As String, ByVal IniFileName As String) As Integer
        Dim liIndex As Integer
        liIndex = New iniFile(IniFileName).GetInteger(Section, "StartUpScreen", -1)
        If liIndex < 0 OrElse liIndex >= Screen.AllScreens.Length Then Return -1
        Return liIndex
    End Function

    ''' <summary>
    ''' Width and height of the smallest attached screen, so a form sized to it fits on any of
    ''' them.
    ''' </summary>
    Public Overridable Function StartUpPositionFormGetSmallestScreen() As Size
        Dim lSize As Size = Screen.PrimaryScreen.Bounds.Size
        For Each lScreen As Screen In Screen.AllScreens
            If lScreen.Bounds.Width * lScreen.Bounds.Height < lSize.Width * lSize.Height Then lSize = lScreen.Bounds.Size
        Next
        Return lSize
    End Function

    ''' <summary>
    ''' Opens the form on the screen stored in the ini section, and stores the screen it is on
    ''' when it closes.
    ''' </summary>
    Public Overridable Sub StartUpPositionFormSet(ByVal FormToSet As Form, ByVal Section As String, ByVal IniFileName As String)
        Dim liIndex As Integer
        If IsNothing(FormToSet) Then Exit Sub
        liIndex = StartUpPositionFormGetIndexFromIni(Section, IniFileName)
        If liIndex > -1 Then
            FormToSet.StartPosition = FormStartPosition.Manual
            FormToSet.Location = Screen.AllScreens(liIndex).Bounds.Location
        End If
        AddHandler FormToSet.FormClosing, Sub(sender As Object, e As FormClosingEventArgs)
                                              Call New iniFile(IniFileName).WriteInteger(Section, "StartUpScreen", StartUpPositionFormGetIndex(CType(sender, Form)))
                                          End Sub
    End Sub

End Class
