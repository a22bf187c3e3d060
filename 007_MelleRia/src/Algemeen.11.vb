' Helpers for the Algemeen class: photo thumbnails, a date stamp, a camera check, OLE DB
' connection handling, editing of pipe-delimited records, config path lookup, input filtering, and
' a block of group counters. CreateThumbOfPicture writes "_Thumb" names into a Thumbnails
' subfolder, and FilenameIsThumb recognises that naming. dbSetConnectionAccess must set the
' connection string before dbOpenConnection retries Open. ResetPendingCounters and
' HasPendingCounts work on the same counter fields, so a field added to one needs adding to the
' other. Many methods swallow exceptions and report only through a Boolean or an untouched ByRef
' argument.
Partial Public Class Algemeen

    ''' <summary>
    ''' Returns True when the name before the extension ends in "_Thumb", as CreateThumbOfPicture
    ''' names thumbnails: "foto_Thumb.jpg" gives "foto" and "jpg". lsExtensie is set even when the
    ''' result is False, but lsBasisnaam is set only on True.
    ''' </summary>
    Public Function FilenameIsThumb(lsFile As String, ByRef lsBasisnaam As String, ByRef lsExtensie As String) As Boolean
        Dim lsNaam As String = lsFile

        ' Without a dot, False is returned before either ByRef argument is written, so both keep
        ' the caller's values.
        If lsNaam.LastIndexOf(".") = -1 Then Return False
        lsExtensie = lsNaam.Substring(lsNaam.LastIndexOf(".") + 1)
        lsNaam = lsNaam.Substring(0, lsNaam.LastIndexOf("."))
        ' The test ignores case, so "foto_THUMB.jpg" matches as well; the 6 removed below is the
        ' length of "_thumb".
        If lsNaam.ToLower.EndsWith("_thumb") Then
            lsBasisnaam = lsNaam.Substring(0, lsNaam.Length - 6)
            Return True
        Else
            Return False
        End If

    End Function

    '---------------------------------------------------------------------
    ' Doel   : Creatie van thumb voor foto's
    Public Function CreateThumbOfPicture(lsFile As String, lbForceNew As Boolean, ByRef lsFotonaamThumb As String, lsDirProjectAktueel As String) As Boolean

        ' Both tests need a match after position 0. So "x_thumb.jpg" counts as already a
        ' thumbnail, and a ".png" source never does.
        Dim lbThumb As Boolean = lsFile.ToLower.IndexOf("_thumb.") > 0 And lsFile.ToLower.IndexOf(".jpg") > 0

        If lbThumb Then
            lsFotonaamThumb = lsFile
        Else
            ' The last four characters are taken as the extension, dot included: "foto.png"
            ' becomes "foto_Thumb.png".
            lsFotonaamThumb = lsFile.Substring(0, lsFile.Length - 4) & "_Thumb" & lsFile.Substring(lsFile.Length - 4)
        End If
        ' A name without a folder gets the project folder prefixed.
        If lsFile.IndexOf("\") = -1 Then
            lsFotonaamThumb = lsDirProjectAktueel & lsFotonaamThumb
        End If

        ' lsDirProjectAktueel is joined without a separator, so it has to end in "\". A failed
        ' create is ignored; a later write failure then shows up as a False result.
        If Not System.IO.Directory.Exists(lsDirProjectAktueel & "Thumbnails") Then
            Try
                System.IO.Directory.CreateDirectory(lsDirProjectAktueel & "Thumbnails")
            Catch ex As Exception

            End Try
        End If
        ' Any path already holding "thumbnails" in any case is left alone. Otherwise "\Thumbnails"
        ' goes before the file name, in the file's own folder: "C:\P\foto_Thumb.jpg" becomes
        ' "C:\P\Thumbnails\foto_Thumb.jpg".
        If lsFotonaamThumb.ToLower.IndexOf("thumbnails") < 0 Then
            lsFotonaamThumb = lsFotonaamThumb.Substring(0, lsFotonaamThumb.LastIndexOf("\")) & "\Thumbnails" & lsFotonaamThumb.Substring(lsFotonaamThumb.LastIndexOf("\"))
        End If

        ' Forcing deletes both the .jpg and the .png form of the thumbnail name, found by swapping
        ' the last four characters, so the existence check below always rebuilds.
        If lbForceNew Then
            Try
                System.IO.File.Delete(lsFotonaamThumb.Substring(0, lsFotonaamThumb.Length - 4) & ".jpg")
            Catch ex As Exception

            End Try
            Try
                System.IO.File.Delete(lsFotonaamThumb.Substring(0, lsFotonaamThumb.Length - 4) & ".png")
            Catch ex As Exception

            End Try
        End If
        ' Without forcing, an existing thumbnail is kept as it is, whatever its size.
        If Not (System.IO.File.Exists(lsFotonaamThumb)) Then

            Try
                Dim oThumbPic As System.Drawing.Image
                ' The image is decoded from an in-memory copy of the bytes, so the source file is
                ' not held open while the image is alive.
                oThumbPic = Drawing.Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(lsFile)))
                Try
                ' Without scaling these defaults give a fixed 200x100, and the source's aspect
                ' ratio is lost. liThumbSize is a class member, not a parameter.
                Dim lnRatio As Double = 1
                Dim lnJPGWidth As Integer = oThumbPic.Width
                Dim lnJPGHeight As Integer = oThumbPic.Height
                Dim lngWidth As Integer = 200
                Dim lnHeight As Integer = 100
                ' At 50 or below, the fixed 200x100 size is used. Above it, the longer side is
                ' scaled to liThumbSize: 4000x3000 at 400 gives ratio 10 and a 400x300 thumb.
                If liThumbSize > 50 Then

                    'JPG in juiste formaat zetten

                    If lnJPGWidth > lnJPGHeight Then
                        lnRatio = lnJPGWidth / liThumbSize
                        lnHeight = lnJPGHeight / lnRatio
                        lngWidth = lnJPGWidth / lnRatio
                    Else
                        ' Portrait and square images scale on height: 3000x4000 at 400 gives ratio
                        ' 10 and 300x400. Assigning the Double results to Integer rounds them.
                        lnRatio = lnJPGHeight / liThumbSize
                        lnHeight = lnJPGHeight / lnRatio
                        lngWidth = lnJPGWidth / lnRatio
                    End If

                End If
                ' The Bitmap constructor stretches the image to exactly the computed size.
                Dim oBitmap As New Drawing.Bitmap(oThumbPic, lngWidth, lnHeight)
                ' FileMode.Create overwrites any existing file. The data is always JPEG, even when
                ' the name ends in ".png".
                Using loThumbFile As New IO.FileStream(lsFotonaamThumb, IO.FileMode.Create)
                    oBitmap.Save(loThumbFile, System.Drawing.Imaging.ImageFormat.Jpeg)
                End Using
                oThumbPic.Dispose()

                oBitmap.Dispose()
                ' Setting oThumbPic to Nothing after disposing stops the Finally block from
                ' disposing it a second time. Finally still frees it when the resize or save
                ' throws.
                oThumbPic = Nothing
                oBitmap = Nothing
                Finally
                    If oThumbPic IsNot Nothing Then oThumbPic.Dispose()
                End Try
            Catch ex As Exception

            End Try
        End If
        ' The result depends only on whether the thumbnail file exists, so a file left from
        ' earlier counts as success even if this call failed.
        If System.IO.File.Exists(lsFotonaamThumb) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Builds today's date as an eight-character yyyyMMdd string.
    ''' </summary>
    Public Function ArchiveDate() As String
        Dim lsTerug As String
        Dim lsAdd As String
        Dim ldDatum As Date = Now.Date

        lsTerug = Year(ldDatum).ToString
        ' These two lines only matter for a year below 100: year 5 becomes "05" and then "2005".
        If Len(lsTerug) = 1 Then lsTerug = "0" & lsTerug
        If Len(lsTerug) = 2 Then lsTerug = "20" & lsTerug

        lsAdd = Month(ldDatum).ToString

        ' Month and day are left-padded to two digits, so month 3 and day 7 add "03" and "07".
        Do Until Len(lsAdd) >= 2
            lsAdd = "0" & lsAdd
        Loop
        lsTerug = lsTerug & lsAdd

        lsAdd = DateAndTime.Day(ldDatum).ToString
        Do Until Len(lsAdd) >= 2
            lsAdd = "0" & lsAdd
        Loop
        lsTerug = lsTerug & lsAdd

        Return lsTerug

    End Function
    '---------------------------------------------------------------------
    ' Doel   : Test dat camera aanwezig is
    '
    '---------------------------------------------------------------------
    Public Function IsCameraAvailable() As Boolean

        ' -1 stays when enumeration throws, so an error is reported the same way as having no
        ' camera.
        Dim liCameraCount As Integer = -1
        Try
            ' AForge lists the DirectShow video input devices. Only their number is used.
            Dim VideoCaptureDevices As New AForge.Video.DirectShow.FilterInfoCollection(AForge.Video.DirectShow.FilterCategory.VideoInputDevice)

            ' get number of available video capture devices
            liCameraCount = VideoCaptureDevices.Count
        Catch ex As Exception
            ' error encountered
        End Try
        If liCameraCount > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Keeps calling Open until it succeeds. The connection string must already be set, for example
    ''' by dbSetConnectionAccess.
    ''' </summary>
    Public Sub dbOpenConnection(lsSource As String, ByRef oConnection As System.Data.OleDb.OleDbConnection)
        Dim lbSuccess As Boolean = False
        Dim lbTimeout As Boolean = False
        Dim lotijdstip As DateTime = DateTime.Now

        Do Until lbSuccess

            ' Seconds is only the seconds component of the elapsed TimeSpan. When it passes 5, the
            ' Sub returns without raising an error, so callers must check the connection state
            ' themselves.
            If lbTimeout = False And DateTime.Now.Subtract(lotijdstip).Seconds > 5 Then
                lbTimeout = True
                Exit Sub
            End If
            ' A failed Open is swallowed and retried straight away, with no pause in between.
            Try
                oConnection.Open()
                lbSuccess = True
            Catch ex As Exception

            End Try
            If lbTimeout Then
                For i As Integer = 1 To 10
                    System.Threading.Thread.Sleep(500)
                    System.Windows.Forms.Application.DoEvents()
                Next
            End If
        Loop

    End Sub
    ''' <summary>
    ''' Only sets an ACE OLEDB 12.0 connection string pointing at the given database file. Nothing
    ''' is opened here.
    ''' </summary>
    Public Sub dbSetConnectionAccess(lsDBSource As String, ByRef oConnection As System.Data.OleDb.OleDbConnection)
        Dim lbSuccess As Boolean = False
        oConnection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & lsDBSource

    End Sub
    ''' <summary>
    ''' Turns a Boolean into a state and message on lsMessageReturn and returns the same Boolean. On
    ''' success the message is cleared rather than left over from an earlier call.
    ''' </summary>
    Public Function CheckAccess(lbStatus As Boolean, ByRef lsMessageReturn As ResultFunctionSubCall, lsMessageToSend As String) As Boolean

        If Not lbStatus Then
            lsMessageReturn.state = ResultFunctionSubCallState.NOTOK
            lsMessageReturn.message = lsMessageToSend

            Return False
        Else
            lsMessageReturn.state = ResultFunctionSubCallState.OK
            lsMessageReturn.message = ""
            Return True
        End If

    End Function
    ''' <summary>
    ''' Replaces the field with 1-based number liField in a "|"-terminated record. The number comes
    ''' as a String and is converted numerically.
    ''' </summary>
    Public Sub SetField(ByRef lsRecord As String, liField As String, lsValue As String)
        Dim lsSource As String = lsRecord
        Dim lsArray() As String
        Dim lsResult As String

        lsArray = Split(lsSource, "|")
        ' A number past the end grows the array to liField+1 slots. Unfilled slots are Nothing,
        ' which VB treats as equal to "".
        If lsArray.Length < liField Then
            ReDim Preserve lsArray(liField)
        End If
        Try
            ' Example: "a|b|" with field 4 and value "x" splits to three parts, is extended, and
            ' is rebuilt as "a|b||x|". A field number of 0 or one that is not numeric throws, and
            ' the record stays as it was.
            lsArray(CDbl(liField) - 1) = lsValue
            lsResult = ""
            For liTeller As Integer = 1 To lsArray.Length

                ' Every part gets a trailing "|", except the last part when it is empty. That
                ' drops the empty element Split makes after the final separator, so "a|b|c|" keeps
                ' three fields.
                If liTeller < lsArray.Length Or (liTeller = lsArray.Length And Not lsArray(liTeller - 1) = "") Then
                    lsResult = lsResult & lsArray(liTeller - 1) & "|"
                End If

            Next
            ' An empty rebuild, such as an empty record with an empty value, leaves lsRecord as it
            ' was.
            If Not lsResult = "" Then
                lsRecord = lsResult
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' A name containing "/" is returned untouched. Otherwise the order is: the local config
    ''' folder, then the central folder if the file is there, then the central folder if that folder
    ''' merely exists, and last the local folder.
    ''' </summary>
    Public Function CheckCfgMap(lsFile As String, DirConfig As String, DirConfigCentral As String) As String
        If InStr(lsFile, "/") > 0 Then Return lsFile
        'File lokaal aanwezig ?
        If System.IO.File.Exists(DirConfig & lsFile) Then
            Return DirConfig & lsFile
        End If
        'file op centrale directory ?
        If System.IO.File.Exists(DirConfigCentral & lsFile) Then
            Return DirConfigCentral & lsFile
        End If
        ' With the central folder present, the central path is returned even though the file is
        ' absent there. Both folder arguments are joined directly, so they must end in "\".
        If System.IO.Directory.Exists(DirConfigCentral) Then
            Return DirConfigCentral & lsFile
        End If

        Return DirConfig & lsFile

    End Function

    ''' <summary>
    ''' Strips "|" and "#" from a TextBox or ComboBox and puts the caret at the end. "|" is the
    ''' field separator SetField splits on.
    ''' </summary>
    Public Sub CheckPipeAndHashInText(ByRef sender As Object)
        Dim lbDone As Boolean = False
        If IsNothing(sender) Then Exit Sub
        Try
            Dim lotxtB As System.Windows.Forms.TextBox = Nothing
            ' DirectCast throws for anything other than a TextBox. The catch leaves lbDone False,
            ' so the ComboBox attempt below runs; any other control type is left unchanged.
            lotxtB = DirectCast(sender, System.Windows.Forms.TextBox)
            Dim lsText As String = lotxtB.Text
            ' Text is reassigned only when something was removed, so the caret does not move
            ' during ordinary typing.
            If lsText.IndexOf("|") > -1 Or lsText.IndexOf("#") > -1 Then
                Try
                    lsText = lsText.Replace("|", "")
                    lsText = lsText.Replace("#", "")
                    lotxtB.Text = lsText
                    lotxtB.SelectionStart = lotxtB.Text.Length
                Catch ex As Exception

                End Try
            End If
            lbDone = True
        Catch ex As Exception

        End Try
        If Not lbDone Then

            Try
                Dim lotxtC As System.Windows.Forms.ComboBox = Nothing
                lotxtC = DirectCast(sender, System.Windows.Forms.ComboBox)
                Dim lsText As String = lotxtC.Text
                If lsText.IndexOf("|") > -1 Or lsText.IndexOf("#") > -1 Then
                    Try
                        lsText = lsText.Replace("|", "")
                        lsText = lsText.Replace("#", "")
                        lotxtC.Text = lsText
                        lotxtC.SelectionStart = lotxtC.Text.Length
                    Catch ex As Exception

                    End Try
                End If
                lbDone = True
            Catch ex As Exception

            End Try

        End If
    End Sub
    ''' <summary>
    ''' Zeroes all 72 per-group fields (groups 1 to 6, each with Other, MatchA, MatchB and MatchC,
    ''' each with Count, Factor and Product) plus the six totals. AssessmentMethod is not cleared
    ''' here, yet HasPendingCounts tests it.
    ''' </summary>
    Private Sub ResetPendingCounters()
        Group6OtherCount = 0
        Group6OtherFactor = 0
        Group6OtherProduct = 0
        Group6MatchACount = 0
        Group6MatchAFactor = 0
        Group6MatchAProduct = 0
        Group6MatchBCount = 0
        Group6MatchBFactor = 0
        Group6MatchBProduct = 0
        Group6MatchCCount = 0
        Group6MatchCFactor = 0
        Group6MatchCProduct = 0
        Group5OtherCount = 0
        Group5OtherFactor = 0
        Group5OtherProduct = 0
        Group5MatchACount = 0
        Group5MatchAFactor = 0
        Group5MatchAProduct = 0
        Group5MatchBCount = 0
        Group5MatchBFactor = 0
        Group5MatchBProduct = 0
        Group5MatchCCount = 0
        Group5MatchCFactor = 0
        Group5MatchCProduct = 0
        Group4OtherCount = 0
        Group4OtherFactor = 0
        Group4OtherProduct = 0
        Group4MatchACount = 0
        Group4MatchAFactor = 0
        Group4MatchAProduct = 0
        Group4MatchBCount = 0
        Group4MatchBFactor = 0
        Group4MatchBProduct = 0
        Group4MatchCCount = 0
        Group4MatchCFactor = 0
        Group4MatchCProduct = 0
        Group3OtherCount = 0
        Group3OtherFactor = 0
        Group3OtherProduct = 0
        Group3MatchACount = 0
        Group3MatchAFactor = 0
        Group3MatchAProduct = 0
        Group3MatchBCount = 0
        Group3MatchBFactor = 0
        Group3MatchBProduct = 0
        Group3MatchCCount = 0
        Group3MatchCFactor = 0
        Group3MatchCProduct = 0
        Group2OtherCount = 0
        Group2OtherFactor = 0
        Group2OtherProduct = 0
        Group2MatchACount = 0
        Group2MatchAFactor = 0
        Group2MatchAProduct = 0
        Group2MatchBCount = 0
        Group2MatchBFactor = 0
        Group2MatchBProduct = 0
        Group2MatchCCount = 0
        Group2MatchCFactor = 0
        Group2MatchCProduct = 0
        Group1OtherCount = 0
        Group1OtherFactor = 0
        Group1OtherProduct = 0
        Group1MatchACount = 0
        Group1MatchAFactor = 0
        Group1MatchAProduct = 0
        Group1MatchBCount = 0
        Group1MatchBFactor = 0
        Group1MatchBProduct = 0
        Group1MatchCCount = 0
        Group1MatchCFactor = 0
        Group1MatchCProduct = 0
        Groups4To6ProductTotal = 0
        Groups1To3ProductTotal = 0
        ProductTotal = 0
        Groups4To6CountTotal = 0
        Groups1To3CountTotal = 0
        CountTotal = 0
    End Sub
    ''' <summary>
    ''' True as soon as any counter, total or AssessmentMethod is above zero. Negative values do not
    ''' count. Because of AssessmentMethod, this can still be True right after ResetPendingCounters.
    ''' </summary>
    Private Function HasPendingCounts() As Boolean
        If Group6OtherCount > 0 Or
            Group6OtherFactor > 0 Or
            Group6OtherProduct > 0 Or
            Group6MatchACount > 0 Or
            Group6MatchAFactor > 0 Or
            Group6MatchAProduct > 0 Or
            Group6MatchBCount > 0 Or
            Group6MatchBFactor > 0 Or
            Group6MatchBProduct > 0 Or
            Group6MatchCCount > 0 Or
            Group6MatchCFactor > 0 Or
            Group6MatchCProduct > 0 Or
            Group5OtherCount > 0 Or
            Group5OtherFactor > 0 Or
            Group5OtherProduct > 0 Or
            Group5MatchACount > 0 Or
            Group5MatchAFactor > 0 Or
            Group5MatchAProduct > 0 Or
            Group5MatchBCount > 0 Or
            Group5MatchBFactor > 0 Or
            Group5MatchBProduct > 0 Or
            Group5MatchCCount > 0 Or
            Group5MatchCFactor > 0 Or
            Group5MatchCProduct > 0 Or
            Group4OtherCount > 0 Or
            Group4OtherFactor > 0 Or
            Group4OtherProduct > 0 Or
            Group4MatchACount > 0 Or
            Group4MatchAFactor > 0 Or
            Group4MatchAProduct > 0 Or
            Group4MatchBCount > 0 Or
            Group4MatchBFactor > 0 Or
            Group4MatchBProduct > 0 Or
            Group4MatchCCount > 0 Or
            Group4MatchCFactor > 0 Or
            Group4MatchCProduct > 0 Or
            Group3OtherCount > 0 Or
            Group3OtherFactor > 0 Or
            Group3OtherProduct > 0 Or
            Group3MatchACount > 0 Or
            Group3MatchAFactor > 0 Or
            Group3MatchAProduct > 0 Or
            Group3MatchBCount > 0 Or
            Group3MatchBFactor > 0 Or
            Group3MatchBProduct > 0 Or
            Group3MatchCCount > 0 Or
            Group3MatchCFactor > 0 Or
            Group3MatchCProduct > 0 Or
            Group2OtherCount > 0 Or
            Group2OtherFactor > 0 Or
            Group2OtherProduct > 0 Or
            Group2MatchACount > 0 Or
            Group2MatchAFactor > 0 Or
            Group2MatchAProduct > 0 Or
            Group2MatchBCount > 0 Or
            Group2MatchBFactor > 0 Or
            Group2MatchBProduct > 0 Or
            Group2MatchCCount > 0 Or
            Group2MatchCFactor > 0 Or
            Group2MatchCProduct > 0 Or
            Group1OtherCount > 0 Or
            Group1OtherFactor > 0 Or
            Group1OtherProduct > 0 Or
            Group1MatchACount > 0 Or
            Group1MatchAFactor > 0 Or
            Group1MatchAProduct > 0 Or
            Group1MatchBCount > 0 Or
            Group1MatchBFactor > 0 Or
            Group1MatchBProduct > 0 Or
            Group1MatchCCount > 0 Or
            Group1MatchCFactor > 0 Or
            Group1MatchCProduct > 0 Or
            Groups4To6ProductTotal > 0 Or
            Groups1To3ProductTotal > 0 Or
            ProductTotal > 0 Or
            Groups4To6CountTotal > 0 Or
            Groups1To3CountTotal > 0 Or
            CountTotal > 0 Or
            AssessmentMethod > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
