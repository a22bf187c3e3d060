' Picks comment text and passes it to ReportHelpers.ProcessInputText with StaticTables.Borderflag,
' falling back to slot 3 of a comment array and adding a fixed follow-up line when slot 2 reads
' "Examination comment". Other routines emit a spacer row between table markers, return a
' folder-plus-file path only when Dir finds it, and overwrite one field of a comma-delimited
' string.
Imports ZalroRel.General
Imports LookupTables
Imports AsbestosReportTools

Namespace App.ReportFiles
Partial Module ReportFormatter

    ''' <summary>
    ''' The trimmed comment is used, or trimmed slot 3 when the comment is blank; nothing is output
    ''' when both are blank. CommArray needs at least four elements.
    ''' </summary>
    Public Sub ApplyDefaultValues(ByRef Comment As String, ByRef CommArray() As String)
        Dim Comm As String = Trim$(Comment)
        If Comm = "" And Trim$(CommArray(3)) <> "" Then Comm = Trim$(CommArray(3))
        If Comm <> "" Then
            ReportHelpers.ProcessInputText(Comm, StaticTables.Borderflag)
            If Trim(CommArray(2)) = "Examination comment" Then ReportHelpers.ProcessInputText("Brightmoor Survey Co", StaticTables.Borderflag)
        End If

    End Sub

    Public Sub ApplyPrefixedValues(ByRef Comment As String, ByRef CommArray() As String)
        Dim Comm As String = Trim$(Comment)
        ' Slot 4 goes in front of the comment on its own line only when both are non-blank, so the
        ' slot-3 fallback never gets it.
        If Comm <> "" And Trim$(CommArray(4)) <> "" Then
            Comm = Trim$(CommArray(4)) & vbCr & Comm
        End If
        If Comm = "" And Trim$(CommArray(3)) <> "" Then Comm = Trim$(CommArray(3))
        If Comm <> "" Then
            ReportHelpers.ProcessInputText(Comm, StaticTables.Borderflag)
            If Trim(CommArray(2)) = "Examination comment" Then ReportHelpers.ProcessInputText("Brightmoor Survey Co", StaticTables.Borderflag)
        End If

    End Sub

    ''' <summary>
    ''' A TableRowNum of -1 brackets the output with the "Start TableRow" and "End TableRow" calls.
    ''' </summary>
    Public Sub FillSpacerRow(ByRef theVCE As Short, ByRef TableRowNum As Short)

        If TableRowNum = -1 Then LKE("Start TableRow")

        ' The row text is theVCE repeats of one character; a negative count throws.
        ReportHelpers.ExportArray = New String(Chr(190), theVCE)


        LKE("<<Start Table3>>")

        ReportHelpers.ProcessInputText(ReportHelpers.ExportArray, StaticTables.Borderflag)

        ReportHelpers.ProcessInputText("", StaticTables.Borderflag)

        LKE("<<End Table3>>")


        If TableRowNum = -1 Then LKE("End TableRow")

    End Sub

    Public Sub ShowNotice()
        LKE("Start Title")
    End Sub

    Public Function ResolveFilePath(ByRef Folder As String, ByRef FileName As String) As String
        Dim TmpStr As String = ""

        ' Errors from Dir are suppressed, so an unusable folder gives an empty result.
        On Error Resume Next
        TmpStr = Dir(ProperPath(Folder) & FileName)  ' Retrieve the first entry.
        On Error GoTo 0

        If TmpStr <> "" Then
            TmpStr = ProperPath(Folder) & FileName
        End If

        ResolveFilePath = Trim(TmpStr)
    End Function

    ''' <summary>
    ''' Sets the 1-based field Searched to SearchToken, padding with empty fields. Example: "a,b,c",
    ''' 5, "x" gives "a,b,c,,x,".
    ''' </summary>
    Public Sub SetDelimitedField(ByRef Temp As String, ByVal Searched As Short, ByVal SearchToken As String)

        Dim PointA As Short    'Pointer to start of whichever part
        Dim I, TokN As Short 'A counter
        Dim TmpStr As String  'Temporary string or Step Size holder
        Dim Flag As Boolean
        Dim Str0 As String
        Dim Parts() As String

        Str0 = Trim(Temp)

        I = 0
        ' Index 0 is never filled; fields start at 1.
        ReDim Parts(I)
        Do
            PointA = InStr(Str0, ",", Microsoft.VisualBasic.CompareMethod.Binary)    'Find first divider
            Flag = PointA > 0
            If Flag Then
                TmpStr = Mid(Str0, 1, PointA - 1)   'Read bit before the comma
                Str0 = Mid(Str0, PointA + 1)
            Else
                ' Only the last field is trimmed.
                TmpStr = Trim(Str0) 'Whole remaining part
                Str0 = ""
            End If

            I = I + 1
            ReDim Preserve Parts(I)
            Parts(I) = TmpStr

            ' A trailing comma ends the loop without adding an empty field.
            Flag = Str0 = ""
            If Flag Then Exit Do
        Loop

        Flag = Searched > I
        If Flag Then ReDim Preserve Parts(Searched)
        Flag = Searched > I
        If Flag Then I = Searched

        Parts(Searched) = SearchToken

        Str0 = ""
        ' Each field, the last included, is followed by a comma.
        For TokN = 1 To I
            Str0 = Str0 & Parts(TokN) & ","
        Next

        Temp = Str0


    End Sub


End Module
End Namespace
