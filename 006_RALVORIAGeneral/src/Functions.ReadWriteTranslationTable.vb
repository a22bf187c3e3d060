' Keeps a numbered text array and a translation file in the configuration folder in step. When the
' file is missing and the array holds any text, the file is first created from the array. The file
' is then read, and each numbered line overwrites the array entry with that number. Finally the
' whole array is written back with a header line. As a result, texts from the file win over
' built-in ones, and numbers found only in the array are added to the file; the ByRef array is
' changed in place.
Imports System.IO

Partial Public Class RALVORIA_General_Functions
    Public Enum ReadWriteTranslationTable_ResultCode
        OK
        NOTOK
        NOTACTIVATED
        ConfigurationFolderNotDefinedOrDoesNotExist
        NameOfTranslationTableNotDefined
        NoTextDefined
    End Enum

    Public Structure ReadWriteTranslationTable_Result
        Dim Result As ReadWriteTranslationTable_ResultCode
        Dim Message As String
    End Structure

    ''' <summary>
    ''' Returns OK unless a precondition fails or reading the file throws, which gives NOTOK with
    ''' the exception message; failures while writing are swallowed and still give OK.
    ''' </summary>
    Public Overridable Function ReadWriteTranslationTable(ByVal ConfigFolder As String, ByVal TranslationTable As String, ByRef gsTranslationTexts() As String) As ReadWriteTranslationTable_Result
        Dim lbTextFound As Boolean
        Dim liNumber As Integer
        Dim liPos As Integer
        Dim lResult As ReadWriteTranslationTable_Result
        lResult.Result = ReadWriteTranslationTable_ResultCode.OK
        lResult.Message = ""
        Dim lsLine As String
        Dim fsWrite As FileStream
        Dim swWrite As StreamWriter
        Dim fsRead As FileStream
        Dim lsLines() As String
        Dim srRead As StreamReader

        If IsActivated = False Then
            lResult.Result = ReadWriteTranslationTable_ResultCode.NOTACTIVATED
            Return lResult
        End If
        ' ProperPath gives the folder a trailing separator, so joining it with TranslationTable
        ' forms the file path.
        ConfigFolder = ProperPath(ConfigFolder)
        If IsNothing(ConfigFolder) OrElse ConfigFolder = "" OrElse Not Directory.Exists(ConfigFolder) Then
            lResult.Result = ReadWriteTranslationTable_ResultCode.ConfigurationFolderNotDefinedOrDoesNotExist
            Return lResult
        End If
        If IsNothing(TranslationTable) OrElse TranslationTable = "" Then
            lResult.Result = ReadWriteTranslationTable_ResultCode.NameOfTranslationTableNotDefined
            Return lResult
        End If
        ' An empty array returns NoTextDefined before any file is touched.
        If IsNothing(gsTranslationTexts) OrElse gsTranslationTexts.Length <= 0 Then
            lResult.Result = ReadWriteTranslationTable_ResultCode.NoTextDefined
            Return lResult
        End If

        If Not File.Exists(ConfigFolder & TranslationTable) Then
            Try
                lbTextFound = False
                For i As Integer = 0 To gsTranslationTexts.Length - 1
                    If IsNothing(gsTranslationTexts(i)) = False AndAlso Trim(gsTranslationTexts(i)) <> "" Then
                        lbTextFound = True
                        Exit For
                    End If
                Next
                ' A file is created only when at least one entry isn't blank, so an all-blank
                ' array leaves no file behind.
                If lbTextFound Then
                    fsWrite = New FileStream(ConfigFolder & TranslationTable, FileMode.Create)
                    Using fsWrite
                    swWrite = New StreamWriter(fsWrite, System.Text.Encoding.Default)
                    For i As Integer = 0 To gsTranslationTexts.Length - 1
                        If IsNothing(gsTranslationTexts(i)) = False AndAlso Trim(gsTranslationTexts(i)) <> "" Then
                            lsLine = i.ToString
                            ' Each index is padded on the left with the resource string to four
                            ' characters, so 7 gives a four-character key ending in 7, followed by
                            ' the separator and the text; an index above 9999 keeps all its
                            ' digits.
                            Do While Len(lsLine) < 4
                                lsLine = StringResources.GetString(4938) & lsLine
                            Loop
                            swWrite.WriteLine(lsLine & StringResources.GetString(4944) & gsTranslationTexts(i))
                        End If
                    Next
                    swWrite.Close()
                    End Using
                End If
            Catch ex As Exception
            End Try
        End If

        If File.Exists(ConfigFolder & TranslationTable) Then
            Try
                fsRead = New FileStream(ConfigFolder & TranslationTable, FileMode.Open, FileAccess.Read)
                Using fsRead
                srRead = New StreamReader(fsRead, System.Text.Encoding.Default)
                ' The whole file is read at once and split into lines on a resource string; each
                ' line is trimmed before it is parsed.
                lsLines = Split(srRead.ReadToEnd, StringResources.GetString(4950))
                srRead.Close()
                End Using
                If IsNothing(lsLines) = False AndAlso lsLines.Length > 0 Then
                    For i As Integer = 0 To lsLines.Length - 1
                        lsLine = lsLines(i).Trim
                        ' Blank lines and lines that start with a resource character are skipped.
                        If IsNothing(lsLine) = False AndAlso lsLine <> "" AndAlso Left(lsLine, 1) <> StringResources.GetString(4958) Then
                            Try
                                ' The number is the text before the first separator, and the text
                                ' is everything after it. A number that doesn't convert, or one
                                ' outside the array, makes the line fail inside this Try, and the
                                ' line is skipped. A line with a number but no text blanks that
                                ' entry, and the blank entry is then left out when the file is
                                ' written back.
                                liPos = InStr(lsLine, StringResources.GetString(4964))
                                liNumber = CInt(Left(lsLine, liPos - 1))
                                lsLine = Mid(lsLine, liPos + 1)
                                If liNumber <= gsTranslationTexts.Length Then gsTranslationTexts(liNumber) = lsLine
                            Catch ex As Exception
                            End Try
                        End If
                    Next
                End If
            Catch ex As Exception
                lResult.Result = ReadWriteTranslationTable_ResultCode.NOTOK
                lResult.Message = ex.Message
                Return lResult
            End Try
        End If

        ' Whenever the array has any text, the file is replaced with the merged entries in index
        ' order, header first.
        Try
            lbTextFound = False
            For i As Integer = 0 To gsTranslationTexts.Length - 1
                If IsNothing(gsTranslationTexts(i)) = False AndAlso Trim(gsTranslationTexts(i)) <> "" Then
                    lbTextFound = True
                    Exit For
                End If
            Next
            If lbTextFound Then
                fsWrite = New FileStream(ConfigFolder & TranslationTable, FileMode.Create)
                Using fsWrite
                swWrite = New StreamWriter(fsWrite, System.Text.Encoding.Default)
                swWrite.WriteLine(StringResources.GetString(4970))
                For i As Integer = 0 To gsTranslationTexts.Length - 1
                    ' Trim of Nothing gives an empty string in Visual Basic, so Nothing entries
                    ' are left out as well.
                    If Trim(gsTranslationTexts(i)) <> "" Then
                        lsLine = i.ToString
                        Do While Len(lsLine) < 4
                            lsLine = StringResources.GetString(4986) & lsLine
                        Loop
                        swWrite.WriteLine(lsLine & StringResources.GetString(4992) & gsTranslationTexts(i))
                    End If
                Next
                swWrite.Close()
                End Using
            End If
        Catch ex As Exception
        End Try
        Return lResult
    End Function

End Class
