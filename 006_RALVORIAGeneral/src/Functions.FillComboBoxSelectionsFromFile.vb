' Fills a combo box with the first field of each line of a selection file. The list is always
' cleared first. The file is read only when it exists in the central or the local folder, and it
' is opened at the path CheckCfgMap chooses. A resource string is removed from each field, and
' only non-empty fields are added.
Imports System.IO
Imports System.Windows.Forms

Partial Public Class RALVORIA_General_Functions

    Public Overridable Sub FillComboBoxSelectionsFromFile(ByRef Combo As ComboBox, ByVal SelectionFile As String, ByVal DirConfigCentraal As String, ByVal DirConfig As String)
        Dim liError As Integer
        Dim liFile As Integer
        Dim lsLine As String
        With Combo.Items
            .Clear()
            If File.Exists(DirConfigCentraal & SelectionFile) Or File.Exists(DirConfig & SelectionFile) Then
                liError = 0
                liFile = FreeFile()
                On Error GoTo ErrorHandler
                FileOpen(liFile, CheckCfgMap(SelectionFile, DirConfigCentraal, DirConfig), OpenMode.Input)
                ' When the open fails, the handler sets liError before the loop starts, so nothing
                ' is read.
                Do While liError = 0 AndAlso Not EOF(liFile)
                    lsLine = ""
                    ' A line that can't be read or split leaves lsLine empty, and that line is
                    ' skipped instead of ending the loop.
                    On Error Resume Next
                    lsLine = LineInput(liFile)
                    lsLine = GetField(lsLine, 1)
                    On Error GoTo 0
                    If lsLine <> "" Then
                        If lsLine.IndexOf(StringResources.GetString(8226)) > -1 Then
                            lsLine = lsLine.Replace(StringResources.GetString(8232), "")
                        End If
                        .Add(lsLine)
                    End If
                Loop
                On Error Resume Next
                FileClose(liFile)
                On Error GoTo 0
            End If
        End With
        Exit Sub
ErrorHandler:
        liError = 1
        Resume Next
    End Sub

End Class
