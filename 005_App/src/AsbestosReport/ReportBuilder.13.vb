' Writes the output for one report entry by sending string-table texts through LKE and
' ReportHelpers.ProcessInputText, and in the picture paths also places pictures. When stopExit is
' False, only a fixed run of texts is written, and only when tobesearched equals one of three
' string-table values. When stopExit is True, the entry's codes are turned into prefix keys and
' matched against ReportHelpers.ItemsCopy. Each matching item's file is test-opened under
' ReportHelpers.DefaultOutputPath, sized with ResolveImageSize, registered with ProcessEntry and
' given a caption from the BP_Sub* settings. One branch stops after one picture or after
' maxPictures pictures; the other buffers captions two cells at a time and writes a row each time
' a pair fills. Open failures reach the L1 handler, which sets errorFlag so the calling lines
' treat the file as missing.
Imports ZalroRel
Imports ZalroRel.General
Imports AsbestosReportTools
Imports LookupTables
Imports App.Configuration
Imports App.Folders
Imports App.ReportFiles
Imports App.Dialogs
Imports ReportDiagnostics

Namespace AsbestosReport
Partial Module ReportBuilder

    ''' <summary>
    ''' The ByRef parameters come from the caller's shared entry state. The four ByVal size strings
    ''' (pictureFile, picture, pictureSubject, defaultSubject) are reset from saved copies before
    ''' each picture, so changes made here stay inside this call. BP_MemoReplace_Check_String is
    ''' parsed as the picture limit. A picture_row_count of -1 or less turns off the depth match on
    ''' item field "10". event_row and event_col index the ReportHelpers.Names, Codes, Suffixes and
    ''' Modes tables, and event_row also indexes Labels.
    ''' </summary>
    Public Sub BuildReportEntry(ByRef stopExit As Boolean, ByRef tobesearched As String, ByRef field1 As String, ByRef field2 As String, ByRef field3 As String, ByRef event_row As Short, ByRef event_col As Short, ByRef event_field As String, ByVal pictureFile As String, ByVal picture As String, ByRef BP_memo As String, ByRef BP_Subject As String, ByRef BP_SubjectRow As Short, ByVal pictureSubject As String, ByVal defaultSubject As String, ByRef BP_SubRight As String, ByRef BP_SubLeft As String, ByRef BP_SubCenter As String, ByRef event_alignRight As String, ByRef event_Alignleft As String, ByRef event_alignCenter As String, ByRef BP_Pagebreak As Short, ByRef BP_Memo_end As String, ByRef BP_Memo_pdf As String, ByRef BP_replaceRow As Short, ByRef BP_replaceStartRow As Short, ByRef BP_MemoReplace As String, ByRef BP_MemoReplace_Check As String, ByRef BP_MemoReplace_Check_String As String, ByVal picture_row_count As Integer)
        ' Set only when field1 ends in one of two string-table suffixes and field2 differs from a
        ' given value. It then adds four extra texts further down. It starts False by default and
        ' is reset explicitly in the stopExit branch.
        Dim addNotice As Boolean
        Dim iFile As Short
        ' Becomes 1 only inside the L1 handler, after a failed FreeFile or FileOpen. It is cleared
        ' to 0 before every open attempt.
        Dim errorFlag As Short
        Dim found As Boolean
        ' Upper limit on pictures in the single-run path. It stays 0 when
        ' BP_MemoReplace_Check_String does not convert to a Short.
        Dim maxPictures As Short
        Dim insertedCount As Short
        ' Number shown in the caption, taken from GetOrAssignPhotoNumber for the item just placed.
        ' It starts at -1.
        Dim photoNumber As Short
        ' Next free caption cell: 1 or 2. After a second cell is filled it reaches 3, which means
        ' a full pair is waiting to be written.
        Dim position As Short
        Dim i As Short
        Dim j As Short
        Dim codeCount As Short
        Dim status As Short
        Dim k As Short
        Dim modeText As String
        Dim fileName As String
        Dim fileSuffix As String
        ' Filled from index 1 up to codeCount. Element 0 is never read.
        Dim codes() As String
        Dim captionPrefix As String
        Dim captionText As String
        Dim caption1 As String
        Dim text1 As String
        Dim caption2 As String
        Dim text2 As String
        ' Kept as a named variable so that the "empty caption" mode of BP_SubLeft assigns an
        ' explicit empty string.
        Dim emptyText As String = ""
        ' The caller's size values are copied before the loops reassign pictureFile and picture.
        ' This way every picture's sizing starts from the values passed in, not from what the
        ' previous picture left.
        Dim savedWidth As String = pictureFile
        Dim savedHeight As String = picture
        ' Alternate size values, used only when BP_Memo_pdf matches and BP_replaceRow is 1. They
        ' are saved for the same per-picture reset.
        Dim savedAltWidth As String = pictureSubject
        Dim savedAltHeight As String = defaultSubject
        Dim tmpstr As String
        Dim tempFile As String
        Dim searchKey As String
        Dim itemIndex As Short
        Dim matched As Boolean
        Dim depthValue As String
        Dim matched2 As Boolean
        Dim depthValue2 As String

        ' stopExit False: text only. No item search, file access or caption handling happens in
        ' this branch.
        If Not stopExit Then
            ' All the texts in this block depend on tobesearched equalling one of these three
            ' values. Any other value writes nothing.
            If tobesearched = StringTable.StringTable.GetString(515790) Or tobesearched = StringTable.StringTable.GetString(515796) Or tobesearched = StringTable.StringTable.GetString(515802) Then
                LKE(StringTable.StringTable.GetString(515808))
                LKE(StringTable.StringTable.GetString(515848))
                ' One extra text and one processed input line are added only for this particular
                ' value of tobesearched.
                If tobesearched = StringTable.StringTable.GetString(515876) Then
                    LKE(StringTable.StringTable.GetString(515882))
                    ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(515918), StaticTables.ProcessFlag)
                End If
                LKE(StringTable.StringTable.GetString(515934))
                If tobesearched = StringTable.StringTable.GetString(515976) Then
                    ' Tests the tail of field1 against two endings of length 3 and 4. For field1 =
                    ' "report.abcd", Right(field1, 3) gives "bcd" and Right(field1, 4) gives
                    ' "abcd". If either matches and field2 differs from the set value, four texts
                    ' are written and addNotice is raised for the closing block.
                    If Right(field1, 3) = StringTable.StringTable.GetString(515982) Or Right(field1, 4) = StringTable.StringTable.GetString(515992) Then
                        If field2 <> StringTable.StringTable.GetString(516004) Then
                            LKE(StringTable.StringTable.GetString(516010))
                            LKE(StringTable.StringTable.GetString(516040))
                            LKE(StringTable.StringTable.GetString(516064))
                            LKE(StringTable.StringTable.GetString(516090))
                            addNotice = True
                        End If
                    End If
                End If
                If tobesearched = StringTable.StringTable.GetString(516128) Then
                    LKE(StringTable.StringTable.GetString(516134))
                    LKE(StringTable.StringTable.GetString(516162))
                    LKE(StringTable.StringTable.GetString(516190))
                    LKE(StringTable.StringTable.GetString(516216))
                End If
                LKE(StringTable.StringTable.GetString(516250))
                LKE(StringTable.StringTable.GetString(516288))
                ' Both checks test the same empty field3. Their texts are written one after the
                ' other, with nothing between them.
                If field3 = "" Then
                    LKE(StringTable.StringTable.GetString(516314))
                End If
                If field3 = "" Then
                    LKE(StringTable.StringTable.GetString(516350))
                End If
                ' The four notice texts come after the common texts. This keeps them near the end
                ' of the entry, just before the field3 tail text.
                If addNotice Then
                    LKE(StringTable.StringTable.GetString(516386))
                    LKE(StringTable.StringTable.GetString(516414))
                    LKE(StringTable.StringTable.GetString(516442))
                    LKE(StringTable.StringTable.GetString(516478))
                End If
                ' When the first four characters of field3 match the string-table prefix, the rest
                ' from the fifth character is wrapped between two texts. For example, a
                ' nine-character field3 whose first four characters match passes its last five
                ' characters on to LKE.
                If field3 <> "" Then
                    tmpstr = field3
                    If Left(tmpstr, 4) = StringTable.StringTable.GetString(516516) Then
                        tmpstr = Mid(field3, 5)
                        LKE(StringTable.StringTable.GetString(516528) & tmpstr & StringTable.StringTable.GetString(516570))
                    End If
                End If
            End If
        Else
            ' Reset here so a True value left from an earlier use of the local cannot carry into
            ' this branch. Only the field1/field2 test below can set it.
            addNotice = False
            If ReportHelpers.IsProcessing Then
                DiagnosticLog.WriteLogEntry(StringTable.StringTable.GetString(516590) & tobesearched)
            End If
            ' The same three tobesearched values select the single-run picture path. Any other
            ' value goes to the paired-cell layout in the Else branch.
            If tobesearched = StringTable.StringTable.GetString(516614) Or tobesearched = StringTable.StringTable.GetString(516620) Or tobesearched = StringTable.StringTable.GetString(516626) Then
                LKE(StringTable.StringTable.GetString(516632))
                LKE(StringTable.StringTable.GetString(516672))
                If tobesearched = StringTable.StringTable.GetString(516700) Then
                    LKE(StringTable.StringTable.GetString(516706))
                    ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(516742), StaticTables.ProcessFlag)
                End If
                LKE(StringTable.StringTable.GetString(516758))
                ' Same field1 ending and field2 test as in the text-only branch. It also arms the
                ' same four notice texts at the end.
                If tobesearched = StringTable.StringTable.GetString(516800) Then
                    If Right(field1, 3) = StringTable.StringTable.GetString(516806) Or Right(field1, 4) = StringTable.StringTable.GetString(516816) Then
                        If field2 <> StringTable.StringTable.GetString(516828) Then
                            LKE(StringTable.StringTable.GetString(516834))
                            LKE(StringTable.StringTable.GetString(516864))
                            LKE(StringTable.StringTable.GetString(516888))
                            LKE(StringTable.StringTable.GetString(516914))
                            addNotice = True
                        End If
                    End If
                End If
                If tobesearched = StringTable.StringTable.GetString(516952) Then
                    LKE(StringTable.StringTable.GetString(516958))
                    LKE(StringTable.StringTable.GetString(516986))
                    LKE(StringTable.StringTable.GetString(517014))
                    LKE(StringTable.StringTable.GetString(517040))
                End If
                LKE(StringTable.StringTable.GetString(517074))
                LKE(StringTable.StringTable.GetString(517112))
                LKE(StringTable.StringTable.GetString(517138))
                If field3 = "" Then
                    LKE(StringTable.StringTable.GetString(517182))
                End If
                If field3 = "" Then
                    LKE(StringTable.StringTable.GetString(517218))
                End If
                ' Resets the caption buffer for this entry. captionPrefix gets a default text, and
                ' photoNumber -1 means no picture has been numbered yet.
                captionPrefix = StringTable.StringTable.GetString(517254)
                photoNumber = -1
                status = 0
                position = 1
                caption1 = ""
                text1 = ""
                caption2 = ""
                text2 = ""
                maxPictures = 0
                ' A blank, non-numeric or out-of-Short-range value makes CShort fail. On Error
                ' Resume Next then skips the assignment, so maxPictures stays 0 and the search
                ' stops after the first picture. A value of "3" allows up to three pictures.
                On Error Resume Next
                maxPictures = CShort(BP_MemoReplace_Check_String)
                On Error GoTo 0
                codeCount = 0
                ' Starts codes with one unused slot. Codes are added from index 1 with ReDim
                ' Preserve.
                ReDim codes(codeCount)
                ' When event_field has this value, the code of every cell whose Name equals the
                ' event cell's Name is collected, in group order and then column order. For
                ' example, if cells (1,2) and (3,1) share that Name, codeCount becomes 2. The
                ' event cell itself is among the matches. Repeated codes are kept.
                If event_field = StringTable.StringTable.GetString(517262) Then
                    For i = 1 To ReportHelpers.GroupCount
                        For j = 1 To ReportHelpers.ColumnCounts(i)
                            If ReportHelpers.Names(i, j) = ReportHelpers.Names(event_row, event_col) Then
                                codeCount = CShort(codeCount + 1)
                                ReDim Preserve codes(codeCount)
                                codes(codeCount) = ReportHelpers.Codes(i, j)
                            End If
                        Next
                    Next
                Else
                    ' Otherwise only the event cell's own code is searched.
                    codeCount = 1
                    ReDim codes(codeCount)
                    codes(codeCount) = ReportHelpers.Codes(event_row, event_col)
                End If
                ' found makes the item loop stop once the picture limit is reached. insertedCount
                ' counts only pictures whose file opened.
                found = False
                insertedCount = 0
                If ReportHelpers.ItemCount > 0 Then
                    For itemIndex = 1 To ReportHelpers.ItemCount
                        ' Only items whose field "6" equals the set value or is empty can supply a
                        ' picture.
                        If ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "6") = StringTable.StringTable.GetString(517268) Or ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "6") = "" Then
                            For k = 1 To codeCount
                                ' The key is the code wrapped in two string-table texts. An item
                                ' matches when its trimmed text begins with this key, so leading
                                ' blanks in the item text are ignored.
                                searchKey = StringTable.StringTable.GetString(517274) & codes(k) & StringTable.StringTable.GetString(517284)
                                matched = False
                                ' When a picture row is given, the item's field "10" must also
                                ' equal field "13" of
                                ' ConfigFileReader.ItemNames(picture_row_count).
                                If picture_row_count > -1 Then
                                    depthValue = ""
                                    ' If the lookup raises an error, for example for a row index
                                    ' outside the list, depthValue keeps "". Then only items whose
                                    ' field "10" is empty can match.
                                    On Error Resume Next
                                    depthValue = ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(picture_row_count), "13")
                                    On Error GoTo 0
                                    If Left(Trim(ReportHelpers.ItemsCopy(itemIndex)), Len(searchKey)) = searchKey Then
                                        If ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "10") = depthValue.ToString() Then
                                            matched = True
                                        End If
                                    End If
                                Else
                                    If Left(Trim(ReportHelpers.ItemsCopy(itemIndex)), Len(searchKey)) = searchKey Then
                                        matched = True
                                    End If
                                End If
                                If matched Then
                                    ' Field "3" of the item is the picture's base file name.
                                    ' ResolveReportFileName then turns it into the name that is
                                    ' opened.
                                    fileName = ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "3")
                                    tempFile = ""
                                    fileSuffix = ""
                                    ' The suffix passed to ResolveReportFileName depends on which
                                    ' of two values BP_MemoReplace_Check holds. With any other
                                    ' value no suffix is added.
                                    If BP_MemoReplace_Check = StringTable.StringTable.GetString(517290) Then
                                        fileSuffix = StringTable.StringTable.GetString(517300)
                                    End If
                                    If BP_MemoReplace_Check = StringTable.StringTable.GetString(517306) Then
                                        fileSuffix = StringTable.StringTable.GetString(517314)
                                    End If
                                    ' tempFile goes in empty. If the call leaves a name in it,
                                    ' that file is deleted from DefaultOutputPath once this item
                                    ' has been handled, on both the success path and the failure
                                    ' path.
                                    fileName = ResolveReportFileName(tempFile, fileName, fileSuffix, "", "")
                                    errorFlag = 0
                                    ' The file is opened for reading only to check that it exists
                                    ' and can be read; it is closed again before use. On failure,
                                    ' L1 sets errorFlag and resumes at the next line. That line
                                    ' restores the default error handling, so later errors are not
                                    ' caught by L1.
                                    On Error GoTo L1
                                    iFile = CShort(FreeFile())
                                    FileOpen(iFile, ReportHelpers.DefaultOutputPath & fileName, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                                    On Error GoTo 0
                                    ' Missing or unreadable file: the name is written out as text,
                                    ' and the current cell gets a fixed placeholder caption. found
                                    ' and insertedCount stay unchanged, so the search goes on to
                                    ' further items and codes.
                                    If errorFlag = 1 Then
                                        status = 1
                                        LKE(StringTable.StringTable.GetString(517320))
                                        ReportHelpers.ProcessInputText(ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "3"), StaticTables.ProcessFlag)
                                        If position = 1 Then
                                            caption1 = StringTable.StringTable.GetString(517348)
                                            text1 = ""
                                            ' For the three values that select this path, the Then
                                            ' part is empty, so ShowNotice is skipped. It runs
                                            ' only for other values of tobesearched.
                                            If tobesearched = StringTable.StringTable.GetString(517388) Or tobesearched = StringTable.StringTable.GetString(517394) Or tobesearched = StringTable.StringTable.GetString(517400) Then
                                            Else
                                                ReportFormatter.ShowNotice()
                                            End If
                                        ElseIf position = 2 Then
                                            caption2 = StringTable.StringTable.GetString(517406)
                                            text2 = ""
                                        End If
                                        position = CShort(position + 1)
                                    Else
                                        FileClose(iFile)
                                        ' Restores the caller's size values before
                                        ' ResolveImageSize works on this picture's path. Without
                                        ' this, a second picture would start from the values left
                                        ' for the first.
                                        pictureFile = savedWidth
                                        picture = savedHeight
                                        ReportGeneration.ReportBuilder.ResolveImageSize(pictureFile, picture, ReportHelpers.DefaultOutputPath & fileName)
                                        insertedCount = CShort(insertedCount + 1)
                                        ' When more than one picture is allowed, a separator input
                                        ' line is written before every picture after the first.
                                        ' With maxPictures 3, it comes before the second and the
                                        ' third.
                                        If maxPictures > 1 Then
                                            If insertedCount > 1 Then
                                                ReportHelpers.ProcessInputText(StringTable.StringTable.GetString(517446), StaticTables.ProcessFlag)
                                            End If
                                        End If
                                        LKE(StringTable.StringTable.GetString(517454))
                                        ' When CopyOutputEnabled is set, the file is copied to
                                        ' CommonAppDataPath and DoEvents lets pending UI work run
                                        ' before the next text. Otherwise the text is built around
                                        ' the full path in DefaultOutputPath.
                                        If ReportHelpers.CopyOutputEnabled Then
                                            FileCopy(ReportHelpers.DefaultOutputPath & fileName, FolderPaths.CommonAppDataPath)
                                            System.Windows.Forms.Application.DoEvents()
                                            LKE(StringTable.StringTable.GetString(517482))
                                        Else
                                            LKE(StringTable.StringTable.GetString(517648) & ReportHelpers.DefaultOutputPath & fileName & StringTable.StringTable.GetString(517700))
                                        End If
                                        ' Pauses through DiagnosticLog.WaitSeconds for the time in
                                        ' FloatTable(46) after the picture text. The same pause
                                        ' follows the size texts.
                                        DiagnosticLog.WaitSeconds(StaticTables.FloatTable(46))
                                        ' Size texts are written only when both values are
                                        ' non-empty after ResolveImageSize. Otherwise this step is
                                        ' skipped.
                                        If Not (pictureFile = "") And Not (picture = "") Then
                                            LKE(StringTable.StringTable.GetString(517746))
                                            LKE(StringTable.StringTable.GetString(517780) & pictureFile & StringTable.StringTable.GetString(517862) & picture & StringTable.StringTable.GetString(517898))
                                            DiagnosticLog.WaitSeconds(StaticTables.FloatTable(46))
                                            LKE(StringTable.StringTable.GetString(517912))
                                        End If
                                        On Error GoTo 0
                                        ' Registers the placed item with the entry's memo and
                                        ' subject values before its photo number is fetched.
                                        ProcessEntry(itemIndex, BP_memo, BP_Subject, BP_SubjectRow)
                                        status = 2
                                        photoNumber = CShort(ReportGeneration.ReportBuilder.GetOrAssignPhotoNumber(itemIndex))
                                        ' Caption prefix rules: one upper-case BP_SubRight value
                                        ' gives a fixed text with no number. A second value gives
                                        ' the bare number. Any other non-empty value gives
                                        ' BP_SubRight, a separator and the number. An empty value
                                        ' gives a default label and the number. In every case
                                        ' except the first, a trailing text is added. With
                                        ' BP_SubRight "Photo" and number 7, the result is "Photo",
                                        ' the separator, "7" and the trailing text.
                                        If UCase(Trim(BP_SubRight)) = StringTable.StringTable.GetString(517942) Then
                                            captionPrefix = StringTable.StringTable.GetString(517960)
                                        Else
                                            If Trim(BP_SubRight) = StringTable.StringTable.GetString(517974) Then
                                                captionPrefix = Trim(CStr(photoNumber))
                                            ElseIf Trim(BP_SubRight) <> "" Then
                                                captionPrefix = Trim(BP_SubRight) & StringTable.StringTable.GetString(517980) & Trim(CStr(photoNumber))
                                            Else
                                                captionPrefix = StringTable.StringTable.GetString(517986) & Trim(CStr(photoNumber))
                                            End If
                                            captionPrefix &= StringTable.StringTable.GetString(518012)
                                        End If
                                        ' captionText is chosen by BP_SubLeft: the cell's Suffix;
                                        ' field "4" falling back to field "3"; field "3" falling
                                        ' back to field "4"; field "3" only; empty; or a full
                                        ' composed sentence. Any other value uses field "4" with
                                        ' the Suffix as fallback.
                                        captionText = ""
                                        If BP_SubLeft = StringTable.StringTable.GetString(518026) Then
                                            captionText = ReportHelpers.Suffixes(event_row, event_col)
                                        ElseIf BP_SubLeft = StringTable.StringTable.GetString(518032) Then
                                            If ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "4") <> "" Then
                                                captionText = ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "4")
                                            Else
                                                captionText = ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "3")
                                            End If
                                        ElseIf BP_SubLeft = StringTable.StringTable.GetString(518038) Then
                                            If ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "3") <> "" Then
                                                captionText = ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "3")
                                            Else
                                                captionText = ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "4")
                                            End If
                                        ElseIf BP_SubLeft = StringTable.StringTable.GetString(518044) Then
                                            If ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "3") <> "" Then
                                                captionText = ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "3")
                                            End If
                                        ElseIf BP_SubLeft = StringTable.StringTable.GetString(518050) Then
                                            captionText = emptyText
                                        ElseIf BP_SubLeft = StringTable.StringTable.GetString(518056) Then
                                            ' Composed mode: the sentence holds BP_SubRight, the
                                            ' photo number and one of two display names chosen by
                                            ' the cell's Mode. It also holds the lower-cased
                                            ' Suffix, display name 1191 and the cell's Name. The
                                            ' prefix is then cleared because the number is already
                                            ' in the text.
                                            If ReportHelpers.Modes(event_row, event_col) = StringTable.StringTable.GetString(518062) Then
                                                modeText = StringTable.StringTable.GetString(518068)
                                            Else
                                                modeText = StringTable.StringTable.GetString(518078)
                                            End If
                                            tmpstr = Trim(BP_SubRight) & StringTable.StringTable.GetString(518086) & Trim(CStr(photoNumber)) & StringTable.StringTable.GetString(518092)
                                            If modeText = StringTable.StringTable.GetString(518102) Then
                                                tmpstr &= MessageBuilder.GetDisplayName(1189)
                                            Else
                                                tmpstr &= MessageBuilder.GetDisplayName(1190)
                                            End If
                                            tmpstr = tmpstr & StringTable.StringTable.GetString(518112) & LCase(ReportHelpers.Suffixes(event_row, event_col)) & StringTable.StringTable.GetString(518118) & MessageBuilder.GetDisplayName(1191) & StringTable.StringTable.GetString(518126) & ReportHelpers.Names(event_row, event_col) & StringTable.StringTable.GetString(518132)
                                            captionText = tmpstr
                                            captionPrefix = ""
                                        Else
                                            If ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "4") <> "" Then
                                                captionText = ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "4")
                                            Else
                                                captionText = ReportHelpers.Suffixes(event_row, event_col)
                                            End If
                                        End If
                                        ' The first free cell takes the caption. ShowNotice runs
                                        ' for the first cell only when tobesearched is not one of
                                        ' the three values, as in the missing-file case above.
                                        If position = 1 Then
                                            caption1 = captionPrefix
                                            text1 = captionText
                                            If tobesearched = StringTable.StringTable.GetString(518138) Or tobesearched = StringTable.StringTable.GetString(518144) Or tobesearched = StringTable.StringTable.GetString(518150) Then
                                            Else
                                                ReportFormatter.ShowNotice()
                                            End If
                                        ElseIf position = 2 Then
                                            caption2 = captionPrefix
                                            text2 = captionText
                                        End If
                                        position = CShort(position + 1)
                                        found = True
                                        ' Removes the temporary file named by
                                        ' ResolveReportFileName as soon as the picture has been
                                        ' handled.
                                        If tempFile <> "" Then
                                            ReportHelpers.SystemHelper.DeleteFile(ProperPath(ReportHelpers.DefaultOutputPath) & tempFile)
                                            tempFile = ""
                                        End If
                                        ' With maxPictures above 1, the code loop ends once
                                        ' insertedCount reaches the limit and found stays True.
                                        ' Otherwise found is cleared and the search goes on. With
                                        ' maxPictures 3, the third placed picture ends the search.
                                        ' With 0 or 1, the first placed picture does.
                                        If maxPictures > 1 Then
                                            If Not (insertedCount < maxPictures) Then
                                                Exit For
                                            End If
                                            found = False
                                        Else
                                            Exit For
                                        End If
                                    End If
                                    ' Handles the temporary file in the missing-file case. After a
                                    ' success it has already been deleted and cleared above, so
                                    ' this does nothing then.
                                    If tempFile <> "" Then
                                        ReportHelpers.SystemHelper.DeleteFile(ProperPath(ReportHelpers.DefaultOutputPath) & tempFile)
                                        tempFile = ""
                                    End If
                                End If
                            Next
                        End If
                        ' Exit For in the code loop leaves only that loop. This check carries the
                        ' stop out to the item loop.
                        If found Then
                            Exit For
                        End If
                    Next
                End If
                ' Same closing notice texts and field3 tail text as the text-only branch. They are
                ' written after all pictures.
                If addNotice Then
                    LKE(StringTable.StringTable.GetString(518156))
                    LKE(StringTable.StringTable.GetString(518184))
                    LKE(StringTable.StringTable.GetString(518212))
                    LKE(StringTable.StringTable.GetString(518248))
                End If
                If field3 <> "" Then
                    tmpstr = field3
                    If Left(tmpstr, 4) = StringTable.StringTable.GetString(518286) Then
                        tmpstr = Mid(field3, 5)
                        LKE(StringTable.StringTable.GetString(518298) & tmpstr & StringTable.StringTable.GetString(518340))
                    End If
                End If
            Else
                ' Paired layout. There is no picture limit here: every matching item is processed,
                ' and captions are gathered two per row.
                ReportFormatter.ShowNotice()
                If ReportHelpers.IsProcessing Then
                    DiagnosticLog.WriteLogEntry(StringTable.StringTable.GetString(518360) & ReportHelpers.Labels(event_row) & StringTable.StringTable.GetString(518392) & ReportHelpers.Suffixes(event_row, event_col))
                End If
                If field3 = "" Then
                    LKE(StringTable.StringTable.GetString(518402))
                End If
                ReportFormatter.ShowNotice()
                If field3 = "" Then
                    LKE(StringTable.StringTable.GetString(518438))
                End If
                If BP_SubCenter <> "" Then
                    LKE(StringTable.StringTable.GetString(518474) & BP_SubCenter & StringTable.StringTable.GetString(518516))
                End If
                ReportFormatter.ShowNotice()
                ' Same buffer reset as the single-run path. found, insertedCount and maxPictures
                ' are not used here.
                captionPrefix = StringTable.StringTable.GetString(518536)
                photoNumber = -1
                status = 0
                position = 1
                caption1 = ""
                text1 = ""
                caption2 = ""
                text2 = ""
                codeCount = 0
                ReDim codes(codeCount)
                ' Code collection identical to the single-run path.
                If event_field = StringTable.StringTable.GetString(518544) Then
                    For i = 1 To ReportHelpers.GroupCount
                        For j = 1 To ReportHelpers.ColumnCounts(i)
                            If ReportHelpers.Names(i, j) = ReportHelpers.Names(event_row, event_col) Then
                                codeCount = CShort(codeCount + 1)
                                ReDim Preserve codes(codeCount)
                                codes(codeCount) = ReportHelpers.Codes(i, j)
                            End If
                        Next
                    Next
                Else
                    codeCount = 1
                    ReDim codes(codeCount)
                    codes(codeCount) = ReportHelpers.Codes(event_row, event_col)
                End If
                ' Every item is visited. No stop condition ends this loop early.
                If ReportHelpers.ItemCount > 0 Then
                    For itemIndex = 1 To ReportHelpers.ItemCount
                        If ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "6") = StringTable.StringTable.GetString(518550) Or ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "6") = "" Then
                            For k = 1 To codeCount
                                searchKey = StringTable.StringTable.GetString(518556) & codes(k) & StringTable.StringTable.GetString(518566)
                                matched2 = False
                                If picture_row_count > -1 Then
                                    depthValue2 = ""
                                    On Error Resume Next
                                    depthValue2 = ConfigFileReader.GeneralFunctions.GetField(ConfigFileReader.ItemNames(picture_row_count), "13")
                                    On Error GoTo 0
                                    If Left(Trim(ReportHelpers.ItemsCopy(itemIndex)), Len(searchKey)) = searchKey Then
                                        If ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "10") = depthValue2.ToString() Then
                                            matched2 = True
                                        End If
                                    End If
                                Else
                                    If Left(Trim(ReportHelpers.ItemsCopy(itemIndex)), Len(searchKey)) = searchKey Then
                                        matched2 = True
                                    End If
                                End If
                                If matched2 Then
                                    ' A third match finds both cells filled, so the buffered row
                                    ' is written before the new picture: alignment texts, the
                                    ' page-break value, both captions and both texts. The buffer
                                    ' then resets to cell 1. Str adds a leading space for
                                    ' non-negative numbers, so a BP_Pagebreak of 5 is written as "
                                    ' 5".
                                    If position = 3 And Not (BP_MemoReplace = StringTable.StringTable.GetString(518572)) Then
                                        ReportFormatter.ShowNotice()
                                        LKE(StringTable.StringTable.GetString(518578))
                                        LKE(StringTable.StringTable.GetString(518614) & event_alignRight & StringTable.StringTable.GetString(518670) & event_Alignleft & StringTable.StringTable.GetString(518702))
                                        If event_alignCenter <> "" Then
                                            LKE(StringTable.StringTable.GetString(518798) & Str(BP_Pagebreak) & StringTable.StringTable.GetString(518844) & event_alignCenter & StringTable.StringTable.GetString(518868))
                                        Else
                                            LKE(StringTable.StringTable.GetString(518876) & Str(BP_Pagebreak) & StringTable.StringTable.GetString(518922))
                                        End If
                                        LKE(StringTable.StringTable.GetString(518930))
                                        If field3 = "" Then
                                            LKE(StringTable.StringTable.GetString(518958))
                                        End If
                                        LKE(StringTable.StringTable.GetString(518994))
                                        ' A caption equal to this string-table value is left out;
                                        ' the row's text is still written.
                                        If caption1 <> StringTable.StringTable.GetString(519022) Then
                                            ReportHelpers.ProcessInputText(caption1, StaticTables.ProcessFlag)
                                        End If
                                        LKE(StringTable.StringTable.GetString(519036))
                                        ReportHelpers.ProcessInputText(text1, StaticTables.ProcessFlag)
                                        ReportFormatter.ShowNotice()
                                        If caption2 <> StringTable.StringTable.GetString(519126) Then
                                            ReportHelpers.ProcessInputText(caption2, StaticTables.ProcessFlag)
                                        End If
                                        LKE(StringTable.StringTable.GetString(519140))
                                        ReportHelpers.ProcessInputText(text2, StaticTables.ProcessFlag)
                                        position = 1
                                        caption1 = ""
                                        text1 = ""
                                        caption2 = ""
                                        text2 = ""
                                        If BP_Memo_end <> "" Then
                                            LKE(StringTable.StringTable.GetString(519230) & BP_Memo_end & StringTable.StringTable.GetString(519272))
                                        End If
                                        ReportFormatter.ShowNotice()
                                    ElseIf position = 3 Then
                                        ReportFormatter.ShowNotice()
                                        position = 1
                                    End If
                                    ' File-name resolution and the test open follow the same steps
                                    ' as the single-run path.
                                    fileName = ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "3")
                                    tempFile = ""
                                    fileSuffix = ""
                                    If BP_MemoReplace_Check = StringTable.StringTable.GetString(519292) Then
                                        fileSuffix = StringTable.StringTable.GetString(519302)
                                    End If
                                    If BP_MemoReplace_Check = StringTable.StringTable.GetString(519308) Then
                                        fileSuffix = StringTable.StringTable.GetString(519316)
                                    End If
                                    fileName = ResolveReportFileName(tempFile, fileName, fileSuffix, "", "")
                                    errorFlag = 0
                                    On Error GoTo L1
                                    iFile = CShort(FreeFile())
                                    FileOpen(iFile, ReportHelpers.DefaultOutputPath & fileName, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                                    On Error GoTo 0
                                    ' Missing or unreadable file: placeholder caption and name
                                    ' text, as above. The file and folder are also recorded in
                                    ' STARTRAP.gsGenereerFotoNietTePlaatsten.
                                    If errorFlag = 1 Then
                                        status = 1
                                        LKE(StringTable.StringTable.GetString(519322))
                                        ReportHelpers.ProcessInputText(ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "3"), StaticTables.ProcessFlag)
                                        If position = 1 Then
                                            caption1 = StringTable.StringTable.GetString(519350)
                                            text1 = ""
                                            ReportFormatter.ShowNotice()
                                        ElseIf position = 2 Then
                                            caption2 = StringTable.StringTable.GetString(519390)
                                            text2 = ""
                                        End If
                                        position = CShort(position + 1)
                                        ' The entry is added only if its lower-cased text is not
                                        ' already in the list. It is put in front, with a
                                        ' separator only when the list is not empty. An empty list
                                        ' becomes the entry alone; a list "A" becomes the entry,
                                        ' the separator and "A", so the newest entry comes first.
                                        tmpstr = StringTable.StringTable.GetString(519430) & fileName & StringTable.StringTable.GetString(519494) & ReportHelpers.DefaultOutputPath & StringTable.StringTable.GetString(519502)
                                        If InStr(LCase(STARTRAP.gsGenereerFotoNietTePlaatsten), LCase(tmpstr)) = 0 Then
                                            If STARTRAP.gsGenereerFotoNietTePlaatsten <> "" Then
                                                STARTRAP.gsGenereerFotoNietTePlaatsten = StringTable.StringTable.GetString(519508) & STARTRAP.gsGenereerFotoNietTePlaatsten
                                            End If
                                            STARTRAP.gsGenereerFotoNietTePlaatsten = tmpstr & STARTRAP.gsGenereerFotoNietTePlaatsten
                                        End If
                                    Else
                                        ' All four size values go back to the caller's copies,
                                        ' because either pair may be changed by ResolveImageSize
                                        ' below.
                                        FileClose(iFile)
                                        pictureFile = savedWidth
                                        picture = savedHeight
                                        pictureSubject = savedAltWidth
                                        defaultSubject = savedAltHeight
                                        ' When BP_Memo_pdf matches and BP_replaceRow is 1, the
                                        ' alternate size pair is used and three extra texts are
                                        ' written. Otherwise the main pair is used.
                                        If BP_Memo_pdf = StringTable.StringTable.GetString(519516) And BP_replaceRow = 1 Then
                                            ReportGeneration.ReportBuilder.ResolveImageSize(pictureSubject, defaultSubject, ReportHelpers.DefaultOutputPath & fileName)
                                            LKE(StringTable.StringTable.GetString(519522))
                                            LKE(StringTable.StringTable.GetString(519558))
                                            LKE(StringTable.StringTable.GetString(519596))
                                        Else
                                            ReportGeneration.ReportBuilder.ResolveImageSize(pictureFile, picture, ReportHelpers.DefaultOutputPath & fileName)
                                        End If
                                        LKE(StringTable.StringTable.GetString(519624))
                                        If ReportHelpers.IsProcessing Then
                                            DiagnosticLog.WriteLogEntry(StringTable.StringTable.GetString(519652) & ReportHelpers.DefaultOutputPath & fileName)
                                        End If
                                        ' Cleared before the copy, the texts and the wait. If it
                                        ' is True afterwards, the size texts and ProcessEntry are
                                        ' skipped for this picture, but it still gets a photo
                                        ' number and a caption.
                                        gbInsertPictureError = False
                                        If ReportHelpers.CopyOutputEnabled Then
                                            FileCopy(ReportHelpers.DefaultOutputPath & fileName, FolderPaths.CommonAppDataPath)
                                            System.Windows.Forms.Application.DoEvents()
                                            LKE(StringTable.StringTable.GetString(519678))
                                        Else
                                            LKE(StringTable.StringTable.GetString(519844) & ReportHelpers.DefaultOutputPath & fileName & StringTable.StringTable.GetString(519896))
                                        End If
                                        DiagnosticLog.WaitSeconds(StaticTables.FloatTable(46))
                                        If Not gbInsertPictureError Then
                                            ' The size texts use the same pair that was chosen for
                                            ' ResolveImageSize above, and are written only when
                                            ' both values are non-empty.
                                            If BP_Memo_pdf = StringTable.StringTable.GetString(519942) And BP_replaceRow = 1 Then
                                                If Not (pictureSubject = "") And Not (defaultSubject = "") Then
                                                    LKE(StringTable.StringTable.GetString(519948))
                                                    LKE(StringTable.StringTable.GetString(519982) & pictureSubject & StringTable.StringTable.GetString(520064) & defaultSubject & StringTable.StringTable.GetString(520100))
                                                    DiagnosticLog.WaitSeconds(StaticTables.FloatTable(46))
                                                    LKE(StringTable.StringTable.GetString(520114))
                                                End If
                                            Else
                                                If Not (pictureFile = "") And Not (picture = "") Then
                                                    LKE(StringTable.StringTable.GetString(520144))
                                                    LKE(StringTable.StringTable.GetString(520178) & pictureFile & StringTable.StringTable.GetString(520260) & picture & StringTable.StringTable.GetString(520296))
                                                    DiagnosticLog.WaitSeconds(StaticTables.FloatTable(46))
                                                    LKE(StringTable.StringTable.GetString(520310))
                                                End If
                                            End If
                                            On Error GoTo 0
                                            ProcessEntry(itemIndex, BP_memo, BP_Subject, BP_SubjectRow)
                                        End If
                                        status = 2
                                        ' Photo number, caption prefix and caption text follow the
                                        ' same rules as the single-run path.
                                        photoNumber = CShort(ReportGeneration.ReportBuilder.GetOrAssignPhotoNumber(itemIndex))
                                        If UCase(Trim(BP_SubRight)) = StringTable.StringTable.GetString(520340) Then
                                            captionPrefix = StringTable.StringTable.GetString(520358)
                                        Else
                                            If Trim(BP_SubRight) = StringTable.StringTable.GetString(520372) Then
                                                captionPrefix = Trim(CStr(photoNumber))
                                            ElseIf Trim(BP_SubRight) <> "" Then
                                                captionPrefix = Trim(BP_SubRight) & StringTable.StringTable.GetString(520378) & Trim(CStr(photoNumber))
                                            Else
                                                captionPrefix = StringTable.StringTable.GetString(520384) & Trim(CStr(photoNumber))
                                            End If
                                            captionPrefix &= StringTable.StringTable.GetString(520410)
                                        End If
                                        captionText = ""
                                        If BP_SubLeft = StringTable.StringTable.GetString(520424) Then
                                            captionText = ReportHelpers.Suffixes(event_row, event_col)
                                        ElseIf BP_SubLeft = StringTable.StringTable.GetString(520430) Then
                                            If ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "4") <> "" Then
                                                captionText = ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "4")
                                            Else
                                                captionText = ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "3")
                                            End If
                                        ElseIf BP_SubLeft = StringTable.StringTable.GetString(520436) Then
                                            If ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "3") <> "" Then
                                                captionText = ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "3")
                                            Else
                                                captionText = ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "4")
                                            End If
                                        ElseIf BP_SubLeft = StringTable.StringTable.GetString(520442) Then
                                            If ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "3") <> "" Then
                                                captionText = ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "3")
                                            End If
                                        ElseIf BP_SubLeft = StringTable.StringTable.GetString(520448) Then
                                            captionText = emptyText
                                        ElseIf BP_SubLeft = StringTable.StringTable.GetString(520454) Then
                                            If ReportHelpers.Modes(event_row, event_col) = StringTable.StringTable.GetString(520460) Then
                                                modeText = StringTable.StringTable.GetString(520466)
                                            Else
                                                modeText = StringTable.StringTable.GetString(520476)
                                            End If
                                            tmpstr = Trim(BP_SubRight) & StringTable.StringTable.GetString(520484) & Trim(CStr(photoNumber)) & StringTable.StringTable.GetString(520490)
                                            If modeText = StringTable.StringTable.GetString(520500) Then
                                                tmpstr &= MessageBuilder.GetDisplayName(1189)
                                            Else
                                                tmpstr &= MessageBuilder.GetDisplayName(1190)
                                            End If
                                            tmpstr = tmpstr & StringTable.StringTable.GetString(520510) & LCase(ReportHelpers.Suffixes(event_row, event_col)) & StringTable.StringTable.GetString(520516) & MessageBuilder.GetDisplayName(1191) & StringTable.StringTable.GetString(520524) & ReportHelpers.Names(event_row, event_col) & StringTable.StringTable.GetString(520530)
                                            captionText = tmpstr
                                            captionPrefix = ""
                                        Else
                                            If ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "4") <> "" Then
                                                captionText = ConfigFileReader.GeneralFunctions.GetField(ReportHelpers.ItemsCopy(itemIndex), "4")
                                            Else
                                                captionText = ReportHelpers.Suffixes(event_row, event_col)
                                            End If
                                        End If
                                        ' Filling cell 2 moves position to 3. The row is then
                                        ' written only when a further item matches, or by the
                                        ' final block after the loop.
                                        If position = 1 Then
                                            caption1 = captionPrefix
                                            text1 = captionText
                                            ReportFormatter.ShowNotice()
                                        ElseIf position = 2 Then
                                            caption2 = captionPrefix
                                            text2 = captionText
                                        End If
                                        position = CShort(position + 1)
                                    End If
                                    ' Deletes the temporary file on both the success path and the
                                    ' missing-file path.
                                    If tempFile <> "" Then
                                        ReportHelpers.SystemHelper.DeleteFile(ProperPath(ReportHelpers.DefaultOutputPath) & tempFile)
                                        tempFile = ""
                                    End If
                                End If
                            Next
                        End If
                    Next
                End If
                ' Writes the last row that the loop leaves buffered, whether one or two cells are
                ' filled. It runs whenever the first slot is taken, also when text1 is empty,
                ' as for a missing file or a caption mode that yields no text.
                If position > 1 And Not (BP_MemoReplace = StringTable.StringTable.GetString(520536)) Then
                    ReportFormatter.ShowNotice()
                    LKE(StringTable.StringTable.GetString(520542))
                    LKE(StringTable.StringTable.GetString(520578))
                    LKE(StringTable.StringTable.GetString(520758) & event_alignRight & StringTable.StringTable.GetString(520814) & event_Alignleft & StringTable.StringTable.GetString(520846))
                    ' In this mode the row uses BP_replaceStartRow instead of BP_Pagebreak. The
                    ' extra text follows, and the second cell is left out entirely.
                    If BP_Memo_pdf = StringTable.StringTable.GetString(520942) And BP_replaceRow = 1 Then
                        If event_alignCenter <> "" Then
                            LKE(StringTable.StringTable.GetString(520948) & Str(BP_replaceStartRow) & StringTable.StringTable.GetString(520994) & event_alignCenter & StringTable.StringTable.GetString(521018))
                        Else
                            LKE(StringTable.StringTable.GetString(521026) & Str(BP_replaceStartRow) & StringTable.StringTable.GetString(521072))
                        End If
                    Else
                        If event_alignCenter <> "" Then
                            LKE(StringTable.StringTable.GetString(521080) & Str(BP_Pagebreak) & StringTable.StringTable.GetString(521126) & event_alignCenter & StringTable.StringTable.GetString(521150))
                        Else
                            LKE(StringTable.StringTable.GetString(521158) & Str(BP_Pagebreak) & StringTable.StringTable.GetString(521204))
                        End If
                    End If
                    LKE(StringTable.StringTable.GetString(521212))
                    If field3 = "" Then
                        LKE(StringTable.StringTable.GetString(521240))
                    End If
                    If BP_Memo_pdf = StringTable.StringTable.GetString(521276) And BP_replaceRow = 1 Then
                        LKE(StringTable.StringTable.GetString(521282))
                    End If
                    LKE(StringTable.StringTable.GetString(521320))
                    If caption1 <> StringTable.StringTable.GetString(521348) Then
                        ReportHelpers.ProcessInputText(caption1, StaticTables.ProcessFlag)
                    End If
                    LKE(StringTable.StringTable.GetString(521362))
                    ReportHelpers.ProcessInputText(text1, StaticTables.ProcessFlag)
                    ' The second caption and text are written only outside the BP_Memo_pdf and
                    ' BP_replaceRow = 1 mode. An empty second cell is still written, with empty
                    ' values.
                    If BP_Memo_pdf = StringTable.StringTable.GetString(521452) And BP_replaceRow = 1 Then
                    Else
                        ReportFormatter.ShowNotice()
                        If caption2 <> StringTable.StringTable.GetString(521458) Then
                            ReportHelpers.ProcessInputText(caption2, StaticTables.ProcessFlag)
                        End If
                        LKE(StringTable.StringTable.GetString(521472))
                        ReportHelpers.ProcessInputText(text2, StaticTables.ProcessFlag)
                    End If
                    If BP_Memo_end <> "" Then
                        LKE(StringTable.StringTable.GetString(521562) & BP_Memo_end & StringTable.StringTable.GetString(521604))
                    End If
                    ' Extra ShowNotice calls close the row when BP_MemoReplace holds this value.
                    ' The second call is skipped in the mode that has no second cell.
                    If BP_MemoReplace = StringTable.StringTable.GetString(521624) Then
                        ReportFormatter.ShowNotice()
                        If BP_Memo_pdf = StringTable.StringTable.GetString(521630) And BP_replaceRow = 1 Then
                        Else
                            ReportFormatter.ShowNotice()
                        End If
                    End If
                ElseIf caption1 <> "" Then
                    ReportFormatter.ShowNotice()
                    If BP_Memo_pdf = StringTable.StringTable.GetString(521636) And BP_replaceRow = 1 Then
                    Else
                        ReportFormatter.ShowNotice()
                    End If
                End If
                ' The closing log line mirrors the one written on entry to this branch, using the
                ' same Label and Suffix.
                If ReportHelpers.IsProcessing Then
                    DiagnosticLog.WriteLogEntry(StringTable.StringTable.GetString(521642) & ReportHelpers.Labels(event_row) & StringTable.StringTable.GetString(521672) & ReportHelpers.Suffixes(event_row, event_col))
                End If
            End If
        End If

        ' Keeps normal execution from falling through into the error handler.
        Exit Sub
' Reached only from the two On Error GoTo L1 sites around FreeFile and FileOpen. It logs the error
' text while processing is active, sets errorFlag and resumes at the statement after the one that
' failed. That statement restores default error handling.
L1:
        If ReportHelpers.IsProcessing Then
            DiagnosticLog.WriteLogEntry(StringTable.StringTable.GetString(521682) & Err.Description)
        End If
        errorFlag = 1
        Resume Next
    End Sub

End Module
End Namespace
