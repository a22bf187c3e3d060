' Text helpers for building reports: they tidy folder paths, pick numbered fields from
' Chr(16)-separated lists and split Chr(3)-separated two-part names. KiesDirectory hands its
' choice back through LookupTables.StaticTables slots. LKE needs the Word document in
' AsbestosReportTools.ReportHelpers to be open.
Option Strict Off
Option Explicit On
Namespace ZalroRel
Public Module General

    Private s1, s2 As String
    Public gbInsertPictureError As Boolean = False

    Public Function ProperPath(ByVal Path As String) As String
        ProperPath = Trim(Path)

        On Error Resume Next
        If ProperPath <> "" Then
            ' Replace from position 2 returns only the text after the first character, so that
            ' character is added back and a leading "\\" survives: "\\srv\\data" becomes
            ' "\\srv\data\", and blank input stays "" with no backslash.
            ProperPath = Left(ProperPath, 1) & Replace(ProperPath, "\\", "\", 2, -1, CompareMethod.Text)
            If Right(ProperPath, 1) <> "\" Then ProperPath = ProperPath & "\"
        End If
        On Error GoTo 0

    End Function

    'geeft bepaalde deelstring in een lijst met deelstrings 'gescheiden door een scheidingsteken,
    'de ListteString scheidingsteken moet een ZESTIEN zijn!
    Public Function GetField(ByVal lsTemp As String, ByVal liField As String) As String
        Dim liPos As Short
        Dim lsResult As String
        Dim liCount As Integer
        Dim lsDeel As String
        lsTemp = Trim(lsTemp)
        liCount = 0
        lsResult = ""
        Do
            liPos = InStr(lsTemp, Chr(16), CompareMethod.Binary)
            liCount = liCount + 1
            If liPos > 0 Then
                lsDeel = Mid(lsTemp, 1, liPos - 1)
                lsTemp = Mid(lsTemp, liPos + 1)
            Else
                lsDeel = Trim(lsTemp)
                lsTemp = ""
            End If
            ' Fields are counted from 1, so with liField "2" the text "a"+Chr(16)+"b" gives "b". A
            ' number past the last field or below 1 gives "".
            If liCount = CDbl(liField) Then lsResult = Trim(lsDeel)
        Loop Until Trim(lsTemp) = "" Or liCount = CDbl(liField)
        GetField = lsResult
    End Function

    Public Sub BepaalNiveauRuimteNaam(ByRef lsNiveau1 As Object, ByRef lsNiveau2 As Object, ByRef lsWerk As Object)
        Dim liPos As Short
        lsNiveau1 = ""
        lsNiveau2 = ""
        liPos = InStr(CStr(lsWerk), Chr(3), CompareMethod.Binary)
        If liPos > 0 Then
            lsNiveau1 = Trim(Mid(CStr(lsWerk), 1, liPos - 1))
            lsNiveau2 = Trim(Mid(CStr(lsWerk), liPos + 1))
        Else
            ' Without a Chr(3), the whole value goes to lsNiveau1 untrimmed and lsNiveau2 stays
            ' empty.
            lsNiveau1 = lsWerk
        End If
    End Sub
    Public Sub KiesDirectory(ByRef lsCaption As String, ByRef lsTekstLabel As String, ByRef lsBasisDir As String, ByRef lsBasisNaam As String, ByRef lsResultaat As String)
        On Error Resume Next
        If lsBasisNaam = CHECKBOXTEXTREMOVE Then
            ' ShortSlotS -1 marks the sentinel case, and the sentinel is also cleared from the
            ' caller's base name. Any other name sets 0.
            LookupTables.StaticTables.ShortSlotS = -1
            lsBasisNaam = ""
        Else
            LookupTables.StaticTables.ShortSlotS = 0
        End If
        System.Windows.Forms.Application.DoEvents()
        ' DoEvents lets pending window messages run before the choice is read from ObjectSlotCW.
        ' Errors are skipped, which leaves lsResultaat unchanged.
        lsResultaat = CStr(LookupTables.StaticTables.ObjectSlotCW)
    End Sub
    Public Function LinksKlein(ByRef TEKST As String) As String
        ' The ByRef argument itself is rewritten, so "  Map" becomes "map" in both the caller's
        ' variable and the result.
        If TEKST <> "" Then TEKST = LCase(Left(Trim(TEKST), 1)) & Mid(Trim(TEKST), 2)
        Return TEKST
    End Function
    ''' <summary>
    ''' Base name that KiesDirectory takes as "no folder": its text is not in the project, so it holds its name.
    ''' </summary>
    Public Const CHECKBOXTEXTREMOVE As String = "CHECKBOXTEXTREMOVE"

    ''' <summary>
    ''' Sends one command line of the report to the document that STARTRAP.WWGO opened.
    ''' </summary>
    Public Sub LKE(ByVal command As String)
        AsbestosReportTools.ReportHelpers.WordDocument.Content.InsertAfter(command & vbCrLf)
    End Sub
End Module
End Namespace
