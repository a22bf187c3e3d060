Imports RALVORIAGraphicsMarker

''' <summary>
''' The graphics marker Plus: drawings marked on screen beside the inspection. The texts of the
''' project's sources and rooms (TextSelectionAdd/Remove) are offered to place on them. Its editors
''' stay open until closeApp; SaveData saves them all. Its .GDT files say "(GM+)" in their first line.
''' </summary>
Public Class RALVORIA_GraphicsMarkerPlus_Functions
    Inherits RALVORIA_Marker_functions

    Private Const ActivationCodeMarkerPlus As String = "RALVORIA-GMPLUS-8T2C-M5V7-J3Q6"

    Private ReadOnly mTexts As New List(Of String)
    Private ReadOnly miLeft As Integer
    Private ReadOnly miTop As Integer
    Friend ReadOnly Editors As New List(Of GraphicsMarkerForm)

    ''' <summary>
    ''' Left and Top place the editor windows on the screen; 0, 0 leaves that to Windows Forms.
    ''' </summary>
    Public Sub New(ByVal ActivationCode As String, ByRef ResultActivation As Boolean, ByVal DirConfigCentral As String, ByVal Left As Integer, ByVal Top As Integer, ByVal LogFile As String)
        mbActivated = (ActivationCode = ActivationCodeMarkerPlus)
        ResultActivation = mbActivated
        DirConfigCentraal = If(DirConfigCentral, "")
        DatadumpFile = If(LogFile, "")
        miLeft = Left
        miTop = Top
    End Sub

    ''' <summary>"text|TYPE|0": the text is offered from now on.</summary>
    Public WriteOnly Property TextSelectionAdd As String
        Set(ByVal value As String)
            Dim lsText As String = value.Split("|"c)(0)
            If lsText <> "" AndAlso Not mTexts.Contains(lsText) Then mTexts.Add(lsText)
        End Set
    End Property

    Public WriteOnly Property TextSelectionRemove As String
        Set(ByVal value As String)
            mTexts.Remove(value)
        End Set
    End Property

    ''' <summary>Opens the image of Filename in an editor that stays open beside the program.</summary>
    Public Overrides Sub EditGraphic()
        If Not StartJob() Then Exit Sub
        Try
            Dim lForm As GraphicsMarkerForm = OpenEditor(ImageFile())
            If miLeft <> 0 OrElse miTop <> 0 Then
                lForm.StartPosition = FormStartPosition.Manual
                lForm.Location = New Point(miLeft, miTop)
            End If
            Editors.Add(lForm)
            AddHandler lForm.FormClosed, Sub() Editors.Remove(lForm)
            lForm.Show()
            SetResult("OK", "", "")
        Catch ex As Exception
            SetResult("ERROR", "De afbeelding kan niet worden gemarkeerd: " & Filename, ex.Message)
        End Try
    End Sub

    ''' <summary>Saves the marks of every open editor; False when one could not be saved.</summary>
    Public Function SaveData(ByVal Mode As String) As Boolean
        Dim lbOk As Boolean = True
        For Each lForm As GraphicsMarkerForm In Editors
            Try
                lForm.SaveMarks()
            Catch ex As Exception
                ToLog("SaveData " & Mode & " error: " & ex.Message)
                lbOk = False
            End Try
        Next
        Return lbOk
    End Function

    ''' <summary>Saves and closes every open editor.</summary>
    Public Sub closeApp(ByVal Mode As String)
        SaveData(Mode)
        For Each lForm As GraphicsMarkerForm In Editors.ToArray()
            lForm.Close()
        Next
    End Sub

    Friend Overrides ReadOnly Property GdtTitle As String
        Get
            Return "RALVORIA Graphics Marker (GM+)"
        End Get
    End Property

    Friend Overrides Function OfferedTexts() As List(Of String)
        Dim lTexts As List(Of String) = MyBase.OfferedTexts()
        lTexts.AddRange(mTexts)
        Return lTexts
    End Function

End Class
