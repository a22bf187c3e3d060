' Places picture files into a report stream and processes delimited text entries for it.
' CopyReportFile resolves the picture's file name and checks that the file opens. It then calls
' ResolveImageSize to fill in a missing width or height before writing layout text, copy or link
' commands, and size commands. SplitAndProcessEntries breaks a text into entries, numbers marked
' entries from shared counters in LookupTables.StaticTables, emits leading commands and passes
' each entry's remaining text on. Both routines write through ReportHelpers.ProcessInputText and
' ZalroRel.General.LKE, so output order follows call order.
Namespace ReportGeneration
Partial Module ReportBuilder


    ''' <summary>
    ''' All arguments are ByRef, so the caller sees the resolved fileName, any computed width or
    ''' height, and the updated pictureCount. pictureCount counts pictures placed in the current
    ''' row.
    ''' </summary>
    Public Sub CopyReportFile(ByRef fileName As String, ByRef pictureCount As Short, ByRef width As String, ByRef height As String, ByRef picturesPerRow As Short, ByRef spacingCount As Short)
        Dim fileNumber As Short
        Dim notFound As Short
        Dim i As Short
        Dim originalName As String
        Dim filePath As String
        filePath = AsbestosReportTools.ReportHelpers.DefaultOutputPath & fileName
        'Check here for short filename
        Dim tempFileName As String = "" : originalName = fileName
        ' ResolveReportFileName may hand back a different name and set tempFileName, which marks a
        ' temporary file to delete at the end of this routine.
        fileName = AsbestosReport.ReportBuilder.ResolveReportFileName(tempFileName, fileName, "", "", "")
        ' The path is only rebuilt when the name changed, and then ProperPath normalises the
        ' output folder before the new name is appended.
        If originalName <> fileName Then filePath = ZalroRel.General.ProperPath(AsbestosReportTools.ReportHelpers.DefaultOutputPath) & fileName
        'check existence of picture file.
        notFound = 0
        ' Opening the file is only an existence test: on failure the L0 handler sets notFound and
        ' resumes at the next line, so no exception reaches the caller.
        On Error GoTo L0
        fileNumber = FreeFile()
        FileOpen(fileNumber, filePath, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        On Error GoTo 0
        ' When the open failed, nothing was opened, so FileClose is skipped and no output is
        ' written for the picture.
        If notFound = 1 Then
            'do nothing
        Else
            FileClose(fileNumber)
            ' Errors from here to the matching On Error GoTo 0 are ignored, so a failed size
            ' lookup, copy or write does not stop the remaining steps.
            On Error Resume Next
            Call ResolveImageSize(width, height, filePath)
            If pictureCount > 0 Then
                ' Once a row is full, one row-break text is written and the counter restarts.
                ' Example: picturesPerRow 3 and pictureCount 3 writes the break, resets to 0, and
                ' the increment below makes it 1. A pictureCount of 0 writes nothing.
                If pictureCount = picturesPerRow Then
                    AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(446842), LookupTables.StaticTables.ProcessFlag)
                    pictureCount = 0
                Else
                    ' A picture that is not first in its row gets spacingCount copies of the
                    ' spacing text before it.
                    If spacingCount > 0 Then
                        For i = 1 To spacingCount
                            AsbestosReportTools.ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(446848), LookupTables.StaticTables.ProcessFlag)
                        Next
                    End If
                End If
            End If
            ' With copy output enabled, the picture file is copied and the event queue is pumped
            ' before the command is written. Otherwise a command embedding the file path is
            ' written.
            If AsbestosReportTools.ReportHelpers.CopyOutputEnabled = True Then
                FileCopy(filePath, App.Folders.FolderPaths.CommonAppDataPath)
                System.Windows.Forms.Application.DoEvents()
                ZalroRel.General.LKE(StringTable.StringTable.GetString(446854))
            Else
                ZalroRel.General.LKE(StringTable.StringTable.GetString(447020) & filePath & StringTable.StringTable.GetString(447072))
            End If
            ' Pauses for the delay held in FloatTable(35), which is reused before the size
            ' commands below.
            ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(35))
            pictureCount = pictureCount + 1
            ' Size commands are written only when width differs from a table value. The explicit
            ' width and height line needs a second table value not to match.
            If width <> StringTable.StringTable.GetString(447118) Then
                ZalroRel.General.LKE(StringTable.StringTable.GetString(447132))
                If width <> StringTable.StringTable.GetString(447166) Then ZalroRel.General.LKE(StringTable.StringTable.GetString(447180) & width & StringTable.StringTable.GetString(447262) & height & StringTable.StringTable.GetString(447298))
                ReportDiagnostics.DiagnosticLog.WaitSeconds(LookupTables.StaticTables.FloatTable(35))
                ZalroRel.General.LKE(StringTable.StringTable.GetString(447312))
            End If
            On Error GoTo 0
        End If
        ' The temporary file is deleted whether or not the picture was found, and any deletion
        ' error is ignored.
        If tempFileName <> "" Then
            On Error Resume Next
            AsbestosReportTools.ReportHelpers.SystemHelper.DeleteFile(ZalroRel.General.ProperPath(AsbestosReportTools.ReportHelpers.DefaultOutputPath) & tempFileName)
            tempFileName = ""
            On Error GoTo 0
        End If
        Exit Sub
' Error target for the open test: Resume Next continues just after the FileOpen call.
L0:
        notFound = 1
        Resume Next
    End Sub

    ''' <summary>
    ''' Computes a missing dimension from the image's aspect ratio and returns it through the ByRef
    ''' strings. Nothing changes when width trims to a table value or both sizes are already given.
    ''' </summary>
    Public Sub ResolveImageSize(ByRef width As String, ByRef height As String, ByRef imagePath As String)
        Dim loadError As Short
        If Trim(width) <> StringTable.StringTable.GetString(447342) Then
            If width = "" Or height = "" Then
                Dim widthValue As Double = -1
                Dim bitmapWidth As Double
                Dim heightValue As Double = -1
                On Error Resume Next
                ' Parse failures are ignored, leaving the -1 defaults. Height is parsed only when
                ' present, because an empty height is the value to be computed.
                widthValue = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(width)
                If height <> "" Then heightValue = AsbestosReportTools.ReportHelpers.ParseLeadingNumber(height)
                loadError = 0
                On Error GoTo L1
                Dim bitmapHeight As Double
                Dim picture As System.Drawing.Bitmap = Nothing
                ' If the Bitmap cannot be loaded, L1 sets loadError and resumes after this line,
                ' leaving picture Nothing and skipping the calculation.
                picture = New System.Drawing.Bitmap(imagePath)
                On Error GoTo 0
                If IsNothing(picture) OrElse loadError <> 0 Then
                    'do nothing
                Else
                    bitmapWidth = picture.Width
                    bitmapHeight = picture.Height
                    ' Example: height "50" with a 200x100 image gives width = 50 / 100 * 200 =
                    ' 100, stored as text. When both are empty, neither line applies and both stay
                    ' empty.
                    If width = "" And height <> "" Then width = heightValue / bitmapHeight * bitmapWidth
                    If height = "" And width <> "" Then height = widthValue / bitmapWidth * bitmapHeight
                    On Error Resume Next
                    ' Disposing releases the image file before later steps use it. Errors during
                    ' release are ignored.
                    picture.Dispose()
                    picture = Nothing
                    On Error GoTo 0
                End If
            End If
        End If
        Exit Sub
L1:
        loadError = 1
        Resume Next
    End Sub

    ''' <summary>
    ''' text is ByVal, so the splitting below does not change the caller's string. endMarker
    ''' controls the extra output around the last entry, and flag is passed through to
    ''' ProcessInputText.
    ''' </summary>
    Public Sub SplitAndProcessEntries(ByVal text As String, ByRef endMarker As String, ByRef flag As Boolean)
        Dim count As Short
        Dim position As Short
        Dim index As Short
        Dim numberText As String
        Dim entries() As String
        Dim command As String
        Dim newText As String
        Dim part As String
        Dim outputText As String
        ' Text that lowercases and trims to either of two table values produces no output at all.
        If LCase(Trim(text)) = StringTable.StringTable.GetString(447356) Or LCase(Trim(text)) = StringTable.StringTable.GetString(447374) Then
            ' Do nothing
        Else
            If Trim(text) <> "" Then
                count = 0
                ' Entries are stored from index 1 and slot 0 stays unused, so count equals the
                ' number of entries.
                ReDim entries(0 To count)
                Do
                    If InStr(text, StringTable.StringTable.GetString(447380)) > 0 Then
                        part = Left(text, InStr(text, StringTable.StringTable.GetString(447386)) - 1)
                        ' The rest of the text starts one character past the split position. A
                        ' trailing separator leaves text empty and ends the loop, so no empty last
                        ' entry is added.
                        text = Mid(text, InStr(text, StringTable.StringTable.GetString(447392)) + 1)
                    Else
                        part = text
                        text = ""
                    End If
                    count = count + 1
                    ReDim Preserve entries(0 To count)
                    entries(count) = part
                    If text = "" Then Exit Do
                Loop
                If count > 0 Then
                    For index = 1 To count
                        text = entries(index)
                        ' A marked entry takes the next value of the shared counter ShortSlotI,
                        ' which persists across calls. When ShortSlotG is nonzero, the number is
                        ' prefixed with it and a separator. Example: ShortSlotG 2 and ShortSlotI 5
                        ' give 2, the separator, then 5.
                        If InStr(UCase(text), StringTable.StringTable.GetString(447398)) > 0 Then
                            LookupTables.StaticTables.ShortSlotI = LookupTables.StaticTables.ShortSlotI + 1
                            If LookupTables.StaticTables.ShortSlotG = 0 Then
                                numberText = CStr(LookupTables.StaticTables.ShortSlotI)
                            Else
                                numberText = LookupTables.StaticTables.ShortSlotG & StringTable.StringTable.GetString(447428) & LookupTables.StaticTables.ShortSlotI
                            End If
                            newText = ""
                            ' The marker is replaced in place: text before it is kept only when
                            ' the marker is not at position 1, and text after it is appended
                            ' unless the entry ends with a table value.
                            If InStr(UCase(text), StringTable.StringTable.GetString(447434)) > 1 Then newText = Left(text, InStr(UCase(text), StringTable.StringTable.GetString(447464)) - 1)
                            newText = newText & numberText
                            If Right(UCase(text), Len(StringTable.StringTable.GetString(447494))) <> StringTable.StringTable.GetString(447524) Then newText = newText & Mid(text, InStr(UCase(text), StringTable.StringTable.GetString(447554)) + Len(StringTable.StringTable.GetString(447584)))
                            text = newText
                        End If
                        ' Peels leading commands off the entry while it starts with a given
                        ' character and a closing string appears after position 1. What is left
                        ' after the loop is the entry's body.
                        Do While Left(text, 1) = StringTable.StringTable.GetString(447614) And InStr(text, StringTable.StringTable.GetString(447620)) > 1
                            command = Left(text, InStr(text, StringTable.StringTable.GetString(447626)) - 1)
                            text = Mid(text, InStr(text, StringTable.StringTable.GetString(447632)) + 1)
                            command = Mid(command, 2)
                            ' Each of the four keyword checks runs independently, so one command
                            ' can trigger several outputs. The value after a keyword is cut at a
                            ' terminator, and Left keeps the terminator in the value.
                            position = InStr(UCase(command), StringTable.StringTable.GetString(447638))
                            If position > 0 Then
                                part = Mid(command, position + Len(StringTable.StringTable.GetString(447652)))
                                If InStr(part, StringTable.StringTable.GetString(447666)) > 0 Then part = Left(part, InStr(part, StringTable.StringTable.GetString(447672)))
                                outputText = StringTable.StringTable.GetString(447678) & part & StringTable.StringTable.GetString(447724)
                                Call ZalroRel.General.LKE(outputText)
                            End If
                            position = InStr(UCase(command), StringTable.StringTable.GetString(447732))
                            If position > 0 Then
                                part = Mid(command, position + Len(StringTable.StringTable.GetString(447746)))
                                If InStr(part, StringTable.StringTable.GetString(447760)) > 0 Then part = Left(part, InStr(part, StringTable.StringTable.GetString(447766)))
                                outputText = StringTable.StringTable.GetString(447772) & part & StringTable.StringTable.GetString(447828)
                                Call ZalroRel.General.LKE(outputText)
                            End If
                            position = InStr(UCase(command), StringTable.StringTable.GetString(447842))
                            If position > 0 Then
                                part = Mid(command, position + Len(StringTable.StringTable.GetString(447852)))
                                If InStr(part, StringTable.StringTable.GetString(447862)) > 0 Then part = Left(part, InStr(part, StringTable.StringTable.GetString(447868)))
                                outputText = StringTable.StringTable.GetString(447874) & part & StringTable.StringTable.GetString(447928)
                                Call ZalroRel.General.LKE(outputText)
                            End If
                            position = InStr(UCase(command), StringTable.StringTable.GetString(447942))
                            If position > 0 Then
                                part = Mid(command, position + Len(StringTable.StringTable.GetString(447956)))
                                If InStr(part, StringTable.StringTable.GetString(447970)) > 0 Then part = Left(part, InStr(part, StringTable.StringTable.GetString(447976)))
                                outputText = StringTable.StringTable.GetString(447982) & part & StringTable.StringTable.GetString(448046)
                                Call ZalroRel.General.LKE(outputText)
                            End If
                        Loop
                        ' Only the last entry gets the extra lines before and after its body, and
                        ' only when endMarker differs from a table value.
                        If index = count And endMarker <> StringTable.StringTable.GetString(448060) Then
                            outputText = StringTable.StringTable.GetString(448070)
                            ZalroRel.General.LKE(outputText)
                        End If
                        ' Each body is followed by a fixed table string, passed through the same
                        ' flag.
                        AsbestosReportTools.ReportHelpers.ProcessInputText(text, flag)
                        outputText = StringTable.StringTable.GetString(448140)
                        AsbestosReportTools.ReportHelpers.ProcessInputText(outputText, flag)
                        If index = count And endMarker <> StringTable.StringTable.GetString(448146) Then
                            outputText = StringTable.StringTable.GetString(448156)
                            ZalroRel.General.LKE(outputText)
                        End If
                    Next
                End If
            End If
        End If

    End Sub
End Module
End Namespace
