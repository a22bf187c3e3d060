' ExportReportFiles scans the shared item list in ReportHelpers (ItemCount and ItemsCopy) for
' image link entries. It checks that each image file can be opened, derives a missing width or
' height from the bitmap's aspect ratio, and sends command strings through LKE and
' ReportHelpers.ProcessInputText. The operation argument picks the branch: the find branch handles
' every qualifying entry and puts break commands between images, while every other value takes the
' order branch, which handles only the first qualifying entry. When no entry qualifies, blank-line
' commands are emitted, with the count taken from fields(4). Open and load failures all jump to
' one ErrorHandler label, which sets openFailed and resumes at the next statement.
Imports App.Configuration
Imports App.Folders
Imports AsbestosReportTools
Imports ZalroRel
Imports LookupTables
Imports ReportDiagnostics

Namespace ReportGeneration
Partial Module ReportBuilder


#Region "Image Routines"

    ''' <summary>
    ''' fields is read at indexes 2 through 9, so it needs at least ten elements; indexes 2 to 8 are
    ''' read with no error handling active, so a shorter array raises an error there.
    ''' </summary>
    Public Sub ExportReportFiles(ByRef operation As String, ByRef fields() As String, ByRef insertMode As Boolean)
        Dim matchColumn As Short
        Dim matchStart As Short
        Dim fileNumber As Short
        ' Set to 1 only by ErrorHandler; each guarded open or bitmap load first resets it to 0, so
        ' after the call it shows whether that particular step failed.
        Dim openFailed As Short
        Dim found As Boolean
        Dim sizeValid As Boolean
        Dim requestedWidth As Double
        Dim imageWidth As Double
        Dim breakAfter As Short
        Dim requestedHeight As Double
        Dim imageHeight As Double
        Dim lineCount As Short
        Dim breakCount As Short
        Dim imageCounter As Short
        Dim index As Short
        Dim breakIndex As Short
        Dim widthText As String
        Dim originalWidth As String
        Dim outputFormat As String
        Dim linkText As String
        Dim previousLinkText As String
        Dim extension As String
        Dim heightText As String
        Dim originalHeight As String
        Dim captionText As String
        Dim delimitedFlag As String
        Dim countText As String
        Dim imagePath As String
        Dim tempFileName As String
        Dim delimiter As String
        Dim codeResult As String
        Dim lineIndex As Short
        Dim pixels As Integer
        Dim picture As Bitmap
        Dim orderPicture As Bitmap
        Dim command As String

        linkText = ""
        outputFormat = ""
        If ReportHelpers.IsProcessing Then
            command = StringTable.StringTable.GetString(347930)
            DiagnosticLog.WriteLogEntry(command)
        End If

        'Startprocessing
        widthText = fields(2) 'width
        heightText = fields(3) 'height
        countText = fields(4) 'node
        captionText = fields(5) 'text
        ' -1 means "not given". Because imageCounter is only compared once it is above 0, a
        ' breakAfter of -1 never matches, and a breakCount of -1 emits no break commands.
        breakCount = -1 : breakAfter = -1
        ' Text that is not numeric, or is out of Short range, makes CShort fail; Resume Next then
        ' skips the assignment, so for example "abc" leaves the -1 default in place.
        On Error Resume Next
        If fields(6) <> "" Then breakCount = CShort(fields(6)) 'Nodesearchscreen
        If fields(7) <> "" Then breakAfter = CShort(fields(7)) 'offset nodes
        On Error GoTo 0


        delimitedFlag = fields(8) 'Delimited
        delimiter = fields(9) 'Delimitor
        ' After this line delimiter holds one of only two table strings, and both search passes
        ' below branch on it.
        If delimiter <> StringTable.StringTable.GetString(347972) Then delimiter = StringTable.StringTable.GetString(347978)
        ' The raw sizes are kept because widthText may be replaced below. The find branch restores
        ' them before each picture so every image is scaled from the template values; a replaced
        ' widthText stays.
        originalWidth = widthText : originalHeight = heightText
        ' Sizes count as valid unless a non-blank width or height falls outside 1 to 30 as read by
        ' ParseLeadingNumber. For example "12" passes, "45" fails and a blank value passes.
        sizeValid = True

        If Trim(widthText) <> "" And (ReportHelpers.ParseLeadingNumber(widthText) < 1 Or ReportHelpers.ParseLeadingNumber(widthText) > 30) Then
            'Not procesed (cm)
            sizeValid = False
        End If

        If Trim(heightText) <> "" And (ReportHelpers.ParseLeadingNumber(heightText) < 1 Or ReportHelpers.ParseLeadingNumber(heightText) > 30) Then
            'Not procesed (cm)
            sizeValid = False
        End If
        ' Only widthText is replaced; heightText keeps the template text. The later
        ' Trim(widthText) comparisons against table strings decide whether scaling and size
        ' commands happen.
        If Not sizeValid Then
            'Not procesed (cm)
            widthText = StringTable.StringTable.GetString(347984)
        End If

        ' Operation is compared with one table string; any other value, including an empty string,
        ' runs the order branch further down.
        If operation = StringTable.StringTable.GetString(347998) Then
            'Find
            imagePath = ""
            ' This first pass only decides whether any entry qualifies and stops at the first one.
            ' The second pass below repeats the same tests to process every qualifying entry.
            If ReportHelpers.ItemCount > 0 Then
                If delimiter = StringTable.StringTable.GetString(348008) Then
                    For index = 1 To ReportHelpers.ItemCount
                        'Headerfooter is not include
                        If Left(Trim(ReportHelpers.ItemsCopy(index)), 5) <> StringTable.StringTable.GetString(348014) Then
                            'Nodesearchscreen same
                            If GetField(ReportHelpers.ItemsCopy(index), 6) = StringTable.StringTable.GetString(348028) Or GetField(ReportHelpers.ItemsCopy(index), 6) = "" Then
                                ' An entry qualifies in this mode only when FindMatchingCode
                                ' returns the expected table string; matchStart and matchColumn
                                ' are handed to it as they stand.
                                codeResult = FindMatchingCode(index, matchStart, matchColumn)
                                If codeResult = StringTable.StringTable.GetString(348034) Then
                                    imagePath = codeResult
                                    Exit For
                                End If
                            End If
                        End If
                    Next index
                Else
                    For index = 1 To ReportHelpers.ItemCount
                        ' In the test below, And binds tighter than Or, so field 5 must equal the
                        ' first value, or field 5 must equal the second value and delimitedFlag
                        ' must also match; field 6 must match in both cases.
                        If Left(Trim(ReportHelpers.ItemsCopy(index)), 5) = StringTable.StringTable.GetString(348050) Then
                            'Nodesearchscreen same
                            If GetField(Trim(ReportHelpers.ItemsCopy(index)), 6) = StringTable.StringTable.GetString(348064) And (GetField(Trim(ReportHelpers.ItemsCopy(index)), 5) = StringTable.StringTable.GetString(348070) Or GetField(Trim(ReportHelpers.ItemsCopy(index)), 5) = StringTable.StringTable.GetString(348076) And delimitedFlag = StringTable.StringTable.GetString(348082)) Then
                                'Linktext
                                imagePath = ReportHelpers.DefaultOutputPath & GetField(ReportHelpers.ItemsCopy(index), 3)
                                Exit For
                            End If
                        End If
                    Next index
                End If
            End If

            ' The second pass walks the whole list again, treating each entry that passes the same
            ' tests as one image to insert.
            If imagePath <> "" Then
                'Number of images
                imageCounter = 0
                For index = 1 To ReportHelpers.ItemCount
                    ' Reset for every entry, so a match on one entry never carries over to the
                    ' next.
                    found = False
                    If delimiter = StringTable.StringTable.GetString(348088) Then
                        If Left(Trim(ReportHelpers.ItemsCopy(index)), 5) <> StringTable.StringTable.GetString(348094) Then
                            'Nodesearchscreen same
                            If GetField(ReportHelpers.ItemsCopy(index), 6) = StringTable.StringTable.GetString(348108) Or GetField(ReportHelpers.ItemsCopy(index), 6) = "" Then
                                codeResult = FindMatchingCode(index, matchStart, matchColumn)
                                If codeResult = StringTable.StringTable.GetString(348114) Then found = True
                            End If
                        End If
                    Else
                        'Same structure as find
                        If Left(Trim(ReportHelpers.ItemsCopy(index)), 5) = StringTable.StringTable.GetString(348130) Then
                            'Nodesearchscreen same
                            If GetField(Trim(ReportHelpers.ItemsCopy(index)), 6) = StringTable.StringTable.GetString(348144) And (GetField(Trim(ReportHelpers.ItemsCopy(index)), 5) = StringTable.StringTable.GetString(348150) Or GetField(Trim(ReportHelpers.ItemsCopy(index)), 5) = StringTable.StringTable.GetString(348156) And delimitedFlag = StringTable.StringTable.GetString(348162)) Then
                                'Linktext
                                found = True
                            End If
                        End If
                    End If
                    ' The full path is rebuilt from the entry itself, replacing the marker value
                    ' left by the first pass.
                    If found Then
                        'Linkname
                        imagePath = ReportHelpers.DefaultOutputPath & GetField(Trim(ReportHelpers.ItemsCopy(index)), 3)
                        'Linktext
                        linkText = GetField(ReportHelpers.ItemsCopy(index), 3)
                        'Path
                        tempFileName = ""
                        extension = ""
                        ' extension stays empty unless outputFormat equals one of the two table
                        ' strings.
                        If outputFormat = StringTable.StringTable.GetString(348168) Then extension = StringTable.StringTable.GetString(348178)
                        If outputFormat = StringTable.StringTable.GetString(348184) Then extension = StringTable.StringTable.GetString(348192)

                        ' If ResolveReportFileName returns a different name, the path is rebuilt
                        ' from the normalised output folder plus the new name; otherwise the path
                        ' built from field 3 stays.
                        previousLinkText = linkText
                        linkText = AsbestosReport.ReportBuilder.ResolveReportFileName(tempFileName, linkText, extension, "", "")
                        If previousLinkText <> linkText Then imagePath = ProperPath(ReportHelpers.DefaultOutputPath) & linkText
                        ' Opening the file for shared read is only an existence check. On failure
                        ' ErrorHandler sets openFailed and execution resumes after FileOpen, so
                        ' the flag must be tested before the file is used.
                        openFailed = 0
                        On Error GoTo ErrorHandler
                        fileNumber = CShort(FreeFile())
                        FileOpen(fileNumber, imagePath, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                        On Error GoTo 0
                        ' In the find branch an unopenable file is skipped without output, but the
                        ' temporary-file cleanup further down still runs.
                        If openFailed = 1 Then

                        Else
                            ' The handle was only needed to prove the file opens; closing it here
                            ' frees it before the file is loaded again as a Bitmap.
                            FileClose(fileNumber)

                            On Error Resume Next
                            ' Sizes are restored from the template before every image, so a
                            ' dimension derived for one picture does not leak into the next. A
                            ' width replaced by the invalid-size marker stays replaced.
                            If sizeValid Then widthText = originalWidth
                            heightText = originalHeight
                            If Trim(widthText) <> StringTable.StringTable.GetString(348198) Then
                                ' The -1 defaults survive if parsing fails under Resume Next.
                                requestedWidth = -1 : requestedHeight = -1
                                On Error Resume Next
                                requestedWidth = CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(widthText))
                                requestedHeight = CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(heightText))
                                openFailed = 0
                                On Error GoTo ErrorHandler
                                picture = Nothing
                                ' A load failure leaves picture as Nothing and openFailed as 1, so
                                ' scaling is skipped and the text sizes go out as they stand.
                                picture = New Bitmap(imagePath)
                                On Error GoTo 0
                                If (Not IsNothing(picture)) And openFailed = 0 Then
                                    ' Both pixel sizes are passed through ToTwipsX and ToTwipsY
                                    ' before the ratio is taken.
                                    pixels = picture.Width : imageWidth = ReportHelpers.ToTwipsX(pixels)
                                    pixels = picture.Height : imageHeight = ReportHelpers.ToTwipsY(pixels)
                                    ' Only one missing side is derived. For example, an image of
                                    ' 400 by 200 units with height "5" gives width 5 / 200 * 400 =
                                    ' 10. Once width is filled in, heightText is no longer empty,
                                    ' so the next test is skipped; when both are blank, neither is
                                    ' derived.
                                    If widthText = "" And heightText <> "" Then
                                        widthText = CStr(requestedHeight / imageHeight * imageWidth)
                                    End If
                                    If heightText = "" And widthText <> "" Then
                                        heightText = CStr(requestedWidth / imageWidth * imageHeight)
                                    End If
                                    ' The bitmap is disposed only after its sizes are read, which
                                    ' releases the image file before it is copied or referenced.
                                    picture.Dispose()
                                End If
                            End If
                            ' No break is sent before the first image. For example, with
                            ' breakAfter 2: image 1 gets nothing, image 2 gets breakCount break
                            ' commands, image 3 finds the counter at 2, so one other command is
                            ' sent and the counter is reset to 0, then incremented to 1 below.
                            If imageCounter > 0 Then
                                If imageCounter = breakAfter Then
                                    command = StringTable.StringTable.GetString(348212) : ReportHelpers.ProcessInputText(command, insertMode) : imageCounter = 0
                                Else
                                    If breakCount > 0 Then
                                        For breakIndex = 1 To breakCount
                                            command = StringTable.StringTable.GetString(348218) : ReportHelpers.ProcessInputText(command, insertMode)
                                        Next
                                    End If
                                End If
                            End If
                            ' With copying enabled, the file goes to CommonAppDataPath and a fixed
                            ' command is sent; otherwise the command embeds imagePath. DoEvents
                            ' lets pending messages run between the copy and the command.
                            If ReportHelpers.CopyOutputEnabled Then
                                FileCopy(imagePath, FolderPaths.CommonAppDataPath)
                                Application.DoEvents()
                                command = StringTable.StringTable.GetString(348224) : LKE(command)
                            Else
                                command = StringTable.StringTable.GetString(348390) & imagePath & StringTable.StringTable.GetString(348442) : LKE(command)
                            End If
                            ' The pause length comes from StaticTables.FloatTable(35). The counter
                            ' rises only for images that were actually sent, which drives the
                            ' break logic above.
                            DiagnosticLog.WaitSeconds(StaticTables.FloatTable(35)) : imageCounter = imageCounter + 1
                            ' Follow-up commands go out when the width is not the marker value or
                            ' when a caption exists. The size command needs a width other than the
                            ' marker, and the caption command wraps captionText.
                            If Not widthText = StringTable.StringTable.GetString(348488) Or Not captionText = "" Then
                                'No image insert, but, there is text
                                command = StringTable.StringTable.GetString(348502) : LKE(command)
                                'Image replacemangement is not return
                                If widthText <> StringTable.StringTable.GetString(348536) Then
                                    command = StringTable.StringTable.GetString(348550) & widthText & StringTable.StringTable.GetString(348632) & heightText & StringTable.StringTable.GetString(348668) : LKE(command)
                                End If
                                If captionText <> "" Then command = StringTable.StringTable.GetString(348682) & captionText & StringTable.StringTable.GetString(348724) : LKE(command)
                                DiagnosticLog.WaitSeconds(StaticTables.FloatTable(35)) : command = StringTable.StringTable.GetString(348744) : LKE(command)
                            End If
                            ' Default error handling is restored before the next entry is
                            ' examined.
                            On Error GoTo 0
                        End If
                        ' If tempFileName ends up non-empty after ResolveReportFileName, that file
                        ' is deleted from the output folder and the name is cleared so the next
                        ' entry starts fresh.
                        If tempFileName <> "" Then
                            ReportHelpers.SystemHelper.DeleteFile(ProperPath(ReportHelpers.DefaultOutputPath) & tempFileName)
                            tempFileName = ""
                        End If
                    End If
                Next index
            Else
                ' Val turns non-numeric or blank text into 0, which emits nothing; "3" emits three
                ' commands.
                lineCount = CShort(Val(countText))
                If lineCount > 0 Then
                    For lineIndex = 1 To lineCount
                        command = StringTable.StringTable.GetString(348774) : ReportHelpers.ProcessInputText(command, insertMode)
                    Next lineIndex
                End If
            End If
        Else
            'Order
            imagePath = ""
            If ReportHelpers.ItemCount > 0 Then
                ' The order branch takes the first entry whose prefix and field 5 match. Unlike
                ' the find branch it ignores field 6 and the delimiter, and it inserts at most one
                ' image.
                For index = 1 To ReportHelpers.ItemCount
                    If Left(Trim(ReportHelpers.ItemsCopy(index)), 5) = StringTable.StringTable.GetString(348780) Then
                        'Nodesearchscreen same
                        If GetField(Trim(ReportHelpers.ItemsCopy(index)), 5) = StringTable.StringTable.GetString(348794) Then
                            'Linktext
                            imagePath = ReportHelpers.DefaultOutputPath & GetField(ReportHelpers.ItemsCopy(index), 3)
                            'Linkname
                            linkText = GetField(ReportHelpers.ItemsCopy(index), 3)
                            Exit For
                        End If
                    End If
                Next index
            End If
            ' When processing mode is on, the chosen path is logged, empty if nothing matched.
            If ReportHelpers.IsProcessing Then
                command = StringTable.StringTable.GetString(348800) & imagePath
                DiagnosticLog.WriteLogEntry(command)
            End If
            If imagePath <> "" Then
                tempFileName = "" : extension = ""
                If outputFormat = StringTable.StringTable.GetString(348816) Then extension = StringTable.StringTable.GetString(348826)
                If outputFormat = StringTable.StringTable.GetString(348832) Then extension = StringTable.StringTable.GetString(348840)
                previousLinkText = linkText
                If ReportHelpers.IsProcessing Then command = StringTable.StringTable.GetString(348846) : DiagnosticLog.WriteLogEntry(command)
                If ReportHelpers.IsProcessing Then command = StringTable.StringTable.GetString(348912) & tempFileName : DiagnosticLog.WriteLogEntry(command)
                If ReportHelpers.IsProcessing Then command = StringTable.StringTable.GetString(348946) & linkText : DiagnosticLog.WriteLogEntry(command)
                If ReportHelpers.IsProcessing Then command = StringTable.StringTable.GetString(348964) & extension : DiagnosticLog.WriteLogEntry(command)
                linkText = AsbestosReport.ReportBuilder.ResolveReportFileName(tempFileName, linkText, extension, "", "")
                If ReportHelpers.IsProcessing Then command = StringTable.StringTable.GetString(349008) & previousLinkText : DiagnosticLog.WriteLogEntry(command)
                ' The same rename rule as in the find branch: a changed name moves the path into
                ' the normalised output folder.
                If previousLinkText <> linkText Then imagePath = ProperPath(ReportHelpers.DefaultOutputPath) & linkText
                openFailed = 0
                On Error GoTo ErrorHandler
                fileNumber = CShort(FreeFile())
                FileOpen(fileNumber, imagePath, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                On Error GoTo 0
                ' Unlike the find branch, an unopenable file here falls back to the blank-line
                ' commands rather than being skipped.
                If openFailed = 1 Then
                    lineCount = CShort(Val(countText))
                    If lineCount > 0 Then
                        For lineIndex = 1 To lineCount
                            command = StringTable.StringTable.GetString(349032) : ReportHelpers.ProcessInputText(command, insertMode)
                        Next lineIndex
                    End If
                Else
                    FileClose(fileNumber)
                    On Error Resume Next
                    If Trim(widthText) <> StringTable.StringTable.GetString(349038) Then
                        requestedWidth = -1 : requestedHeight = -1
                        On Error Resume Next
                        ' Each requested size is parsed only when its text is non-blank; otherwise
                        ' it stays at -1.
                        If widthText <> "" Then requestedWidth = CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(widthText))
                        If heightText <> "" Then requestedHeight = CDbl(AsbestosReportTools.ReportHelpers.ParseLeadingNumber(heightText))
                        openFailed = 0
                        orderPicture = Nothing
                        On Error GoTo ErrorHandler
                        orderPicture = New Bitmap(imagePath)
                        On Error GoTo 0
                        If (Not IsNothing(orderPicture)) And openFailed = 0 Then
                            ' Pixel sizes are used directly here; the derived dimension depends
                            ' only on their ratio, as in the example in the find branch.
                            imageWidth = orderPicture.Width : imageHeight = orderPicture.Height
                            If widthText = "" And heightText <> "" Then widthText = CStr(requestedHeight / imageHeight * imageWidth)
                            If heightText = "" And widthText <> "" Then heightText = CStr(requestedWidth / imageWidth * imageHeight)
                            orderPicture.Dispose()
                        End If
                    End If
                    If ReportHelpers.CopyOutputEnabled Then
                        FileCopy(imagePath, FolderPaths.CommonAppDataPath)
                        Application.DoEvents()
                        command = StringTable.StringTable.GetString(349052) : LKE(command)
                    Else
                        command = StringTable.StringTable.GetString(349218) & imagePath & StringTable.StringTable.GetString(349270) : LKE(command)
                    End If
                    ' This branch keeps no image counter and sends no break commands, since it
                    ' inserts at most one image.
                    DiagnosticLog.WaitSeconds(StaticTables.FloatTable(35))

                    If Not widthText = StringTable.StringTable.GetString(349316) Or Not captionText = "" Then
                        'No image insert, but, there is text
                        command = StringTable.StringTable.GetString(349330) : LKE(command)
                        'Image replacemangement is not return
                        If widthText <> StringTable.StringTable.GetString(349364) Then
                            command = StringTable.StringTable.GetString(349378) & widthText & StringTable.StringTable.GetString(349460) & heightText & StringTable.StringTable.GetString(349496) : LKE(command)
                        End If
                        If captionText <> "" Then command = StringTable.StringTable.GetString(349510) & captionText & StringTable.StringTable.GetString(349552) : LKE(command)
                        DiagnosticLog.WaitSeconds(StaticTables.FloatTable(35)) : command = StringTable.StringTable.GetString(349572) : LKE(command)
                    End If

                    On Error GoTo 0
                End If
                ' Any temporary file left by name resolution is removed, whether or not the open
                ' succeeded.
                If tempFileName <> "" Then
                    ReportHelpers.SystemHelper.DeleteFile(ProperPath(ReportHelpers.DefaultOutputPath) & tempFileName)
                    tempFileName = ""
                End If
            Else
                ' No matching entry gives the same blank-line fallback as a failed open, with the
                ' count from fields(4).
                lineCount = CShort(Val(countText))
                If lineCount > 0 Then
                    For lineIndex = 1 To lineCount
                        command = StringTable.StringTable.GetString(349602) : ReportHelpers.ProcessInputText(command, insertMode)
                    Next lineIndex
                End If
            End If
        End If

        If ReportHelpers.IsProcessing Then
            command = StringTable.StringTable.GetString(349608)
            DiagnosticLog.WriteLogEntry(command)
        End If
        ' Leaves before the handler label so normal completion does not run into it.
        Exit Sub
' This one handler is shared by every open and bitmap load in both branches; it only records the
' failure.
ErrorHandler:
        openFailed = 1
        ' Resume Next continues at the statement after the one that failed, so the code that
        ' follows must test openFailed.
        Resume Next
    End Sub

#End Region

End Module
End Namespace
