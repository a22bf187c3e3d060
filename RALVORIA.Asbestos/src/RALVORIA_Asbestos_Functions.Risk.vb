Imports System.IO

Partial Public Class RALVORIA_Asbestos_Functions

    ''' <summary>
    ''' Sets the BRL risk class of a source from its type, kind, surface structure and surface
    ''' condition. Each list file has a line a choice, "text|points": field 1 the text shown in the
    ''' combo, field 2 its points. The four points add up to the total: below 40 gives class 1
    ''' (green), below 70 class 2 (orange), else class 3 (red, and Afwijkend for "pay attention on
    ''' site"). A choice that is empty or not in its list leaves the class unknown (grey).
    ''' Mode "" returns the label text, "MSG" the explanation, "MSGDGV" the explanation or "NOMSG"
    ''' when nothing is chosen. With the BRL flag or ShowHide [BronRisicobeoordelingBRL] Show not
    ''' "1" nothing is set.
    ''' </summary>
    Public Function StelRisicoklasseIn(ByVal Mode As String, ByRef Kleur As Color, ByRef Afwijkend As Boolean, ByVal FlagRisicobeoordelingBRL As String, ByVal IniShowHide As RALVORIA.General.iniFile, ByVal TypeVelsavia As String, ByVal SoortVelsavia As String, ByVal OppervlakteStructuur As String, ByVal OppervlakteConditie As String, ByVal DirConfigCentraal As String, ByVal DirConfig As String, ByVal TypeVelsaviaFile As String, ByVal SoortVelsaviaFile As String, ByVal OppervlakteStructuurFile As String, ByVal OppervlakteConditieFile As String, ByVal CircleRisicobeoordeling As Object, ByVal LabelPunten As Label) As String
        Dim lsNoMessage As String = If(Mode = "MSGDGV", "NOMSG", "")
        If Not mbActivated OrElse FlagRisicobeoordelingBRL <> "1" Then Return lsNoMessage
        If Not IsNothing(IniShowHide) AndAlso IniShowHide.GetString("BronRisicobeoordelingBRL", "Show", "0") <> "1" Then Return lsNoMessage

        Dim lsNames() As String = {"Type", "Soort", "Oppervlaktestructuur", "Oppervlakteconditie"}
        Dim lsChoices() As String = {TypeVelsavia, SoortVelsavia, OppervlakteStructuur, OppervlakteConditie}
        Dim lsFiles() As String = {TypeVelsaviaFile, SoortVelsaviaFile, OppervlakteStructuurFile, OppervlakteConditieFile}
        Dim liTotal As Integer = 0
        Dim lbComplete As Boolean = True
        Dim lbAnyChoice As Boolean = False
        Dim lsExplanation As String = ""
        For liIndex As Integer = 0 To 3
            Dim lsChoice As String = If(lsChoices(liIndex), "").Trim
            If lsChoice <> "" Then lbAnyChoice = True
            Dim lsFile As String = If(lsFiles(liIndex), "")
            If Not File.Exists(DirConfigCentraal & lsFile) Then lsFile = DirConfig & lsFile Else lsFile = DirConfigCentraal & lsFile
            Dim liPoints As Integer = -1
            If lsChoice <> "" Then
                For Each lsLine As String In ReadLines(lsFile)
                    If GetField(lsLine, 1).ToLower = lsChoice.ToLower Then
                        If Not Integer.TryParse(GetField(lsLine, 2), liPoints) Then liPoints = -1
                        Exit For
                    End If
                Next
            End If
            If liPoints < 0 Then
                lbComplete = False
                lsExplanation &= lsNames(liIndex) & ": " & lsChoice & " (?)" & vbCrLf
            Else
                liTotal += liPoints
                lsExplanation &= lsNames(liIndex) & ": " & lsChoice & " (" & liPoints.ToString & " punten)" & vbCrLf
            End If
        Next

        Dim lsClass As String
        If Not lbComplete Then
            lsClass = "?"
            Kleur = Color.Gray
            Afwijkend = False
        ElseIf liTotal < 40 Then
            lsClass = "1"
            Kleur = Color.Green
            Afwijkend = False
        ElseIf liTotal < 70 Then
            lsClass = "2"
            Kleur = Color.DarkOrange
            Afwijkend = False
        Else
            lsClass = "3"
            Kleur = Color.Red
            Afwijkend = True
        End If
        lsExplanation &= "Totaal: " & liTotal.ToString & " punten" & vbCrLf & "Risicoklasse: " & lsClass

        If Not IsNothing(LabelPunten) Then LabelPunten.Text = If(lbComplete, liTotal.ToString & " punten", "")
        If Not IsNothing(CircleRisicobeoordeling) Then
            Try
                CircleRisicobeoordeling.Text = lsClass
                CircleRisicobeoordeling.ProgressColor = Kleur
                CircleRisicobeoordeling.Value = If(lbComplete, Math.Min(liTotal, 100), 0)
            Catch ex As Exception
            End Try
        End If
        ToLog("StelRisicoklasseIn: " & liTotal.ToString & " punten, klasse " & lsClass)

        If Mode = "MSGDGV" AndAlso Not lbAnyChoice Then Return "NOMSG"
        If Mode = "MSG" OrElse Mode = "MSGDGV" Then Return lsExplanation
        Return "Risicoklasse " & lsClass
    End Function

End Class
