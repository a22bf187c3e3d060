' Handles a grid of pending entries, each row holding a project code, project folder, file name,
' date and sample count, and acts on clicks in its two action columns. The send column finds the
' entry's "17|" record in the project's record file (folder + project code + gsASBExtension) and
' passes it to OpnieuwVerzendenLabopdracht, marking the record when the result is "OK". The delete
' column removes the entry's XML and OINF files and blanks that record. When a record was changed
' or cleared, both paths end in one shared step: it rotates the .backA backups, rewrites the
' record file without blank lines, restores from .backA1 if the write fails, and drops the grid
' row. On load the form takes the main menu's icon and centres itself.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Drawing

Public Class OverzichtNietVerzondenOpdrachten
    Dim lsDialogresult As DialogResult
    ''' <summary>
    ''' Takes the icon from frmHoofdmenu and centres the form on screen; the DoEvents calls let
    ''' pending window messages run around the move.
    ''' </summary>
    Private Sub OverzichtNietVerzondenOpdrachten_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = frmHoofdmenu.Icon
        System.Windows.Forms.Application.DoEvents()

        CenterToScreen()

        System.Windows.Forms.Application.DoEvents()

        lsDialogresult = Windows.Forms.DialogResult.Cancel

     End Sub


    Private Sub dgvNietVerzondenOpdrachten_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvNietVerzondenOpdrachten.CellContentClick
        Dim lsButtonClicked As String
        Dim lsProjectcode As String
        Dim lsDatum As String
        Dim lsMonsters As String
        Dim lsBestandsnaam As String
        Dim lsProjectmap As String
        Dim lbActReportFound As Boolean

        Dim lsFileCode As String

        Dim lbPendantTransmit As Boolean = False
        Dim lbRecordFound As Boolean = True
        Dim lsRecords() As String

        Dim lsCheckResult As String

        ' The clicked column's name is compared, ignoring case, with the names of btnVerzenden and
        ' btnVerwijderen; a click in any other column returns before the form is disabled.
        lsButtonClicked = dgvNietVerzondenOpdrachten.Columns(e.ColumnIndex).Name
        If lsButtonClicked.ToLower <> btnVerzenden.Name.ToString.ToLower And
            lsButtonClicked.ToLower <> btnVerwijderen.Name.ToString.ToLower Then
            Exit Sub
        End If

        ' The form stays disabled while files are read, sent and rewritten, so a second click
        ' cannot start work meanwhile; both early returns below turn it back on.
        Me.Enabled = False
        System.Windows.Forms.Application.DoEvents()

        Try

            lsProjectcode = ""
            ' The date defaults to TEKST(2373) rather than empty, so the delete prompt shows that
            ' text in brackets when the date cell is Nothing.
            lsDatum = TEKST(2373)
            lsMonsters = ""
            lsBestandsnaam = ""
            lsProjectmap = ""

            If Not IsNothing(dgvNietVerzondenOpdrachten.Rows(e.RowIndex).Cells(Projectcode.Index).Value) = True Then
                lsProjectcode = CStr(dgvNietVerzondenOpdrachten.Rows(e.RowIndex).Cells(Projectcode.Index).Value)
            End If
            If Not IsNothing(dgvNietVerzondenOpdrachten.Rows(e.RowIndex).Cells(Datum.Index).Value) = True Then
                lsDatum = CStr(dgvNietVerzondenOpdrachten.Rows(e.RowIndex).Cells(Datum.Index).Value)
            End If
            If Not IsNothing(dgvNietVerzondenOpdrachten.Rows(e.RowIndex).Cells(Monsters.Index).Value) = True Then
                lsMonsters = CStr(dgvNietVerzondenOpdrachten.Rows(e.RowIndex).Cells(Monsters.Index).Value)
            End If
            If Not IsNothing(dgvNietVerzondenOpdrachten.Rows(e.RowIndex).Cells(Bestandsnaam.Index).Value) = True Then
                lsBestandsnaam = CStr(dgvNietVerzondenOpdrachten.Rows(e.RowIndex).Cells(Bestandsnaam.Index).Value)
                ' The last five characters are cut off to get the base name that later gets ".XML"
                ' or ".OINF" appended and is split on underscores; a name shorter than five
                ' characters makes Substring throw, which the Catch reports.
                lsBestandsnaam = lsBestandsnaam.Substring(0, lsBestandsnaam.Length - 5)
            End If
            If Not IsNothing(dgvNietVerzondenOpdrachten.Rows(e.RowIndex).Cells(Projectmap.Index).Value) = True Then
                lsProjectmap = CStr(dgvNietVerzondenOpdrachten.Rows(e.RowIndex).Cells(Projectmap.Index).Value)
            End If

        Catch ex As Exception
            If gbMakeDataDump = True Then
                ToDump("dgvNietVerzondenOpdrachten_CellContentClick: data niet correct uit te lezen!")
            End If
            ' Any failure while reading the row is shown with the exception text, and the click is
            ' abandoned with nothing changed.
            MsgBox(TEKST(2359) + " " + ex.Message.ToString, vbInformation, gsSoftwareNaam)
            Me.Enabled = True
            System.Windows.Forms.Application.DoEvents()
            Exit Sub
        End Try


        ' All three values are needed for paths: folder plus project code locates the record file,
        ' folder plus base name locates the XML file.
        If lsProjectcode = "" Or lsProjectmap = "" Or lsBestandsnaam = "" Then
            If gbMakeDataDump = True Then
                ToDump("dgvNietVerzondenOpdrachten_CellContentClick: data niet correct uit te lezen 2!")
            End If
            MsgBox(TEKST(2360), vbInformation, gsSoftwareNaam)
            Me.Enabled = True
            System.Windows.Forms.Application.DoEvents()
            Exit Sub
        End If

        If lsButtonClicked.ToLower = btnVerzenden.Name.ToString.ToLower Then

            If lsProjectcode <> "" And lsProjectmap <> "" And lsBestandsnaam <> "" Then
                ' When the record file is missing, the Else branch further down offers to send
                ' using the file name alone.
                If System.IO.File.Exists(lsProjectmap + lsProjectcode + "." + gsASBExtension) = True Then
                    lbRecordFound = True
                    Try
                        Dim my_FileStream As New FileStream(lsProjectmap + lsProjectcode + "." + gsASBExtension, FileMode.Open)
                        Dim my_StreamReader As New StreamReader(my_FileStream, System.Text.Encoding.Default)
                        ' Each CRLF-separated line becomes one |-separated record; a trailing CRLF
                        ' leaves an empty last element, which the rewrite skips.
                        lsRecords = Split(my_StreamReader.ReadToEnd, ControlChars.CrLf)
                        my_StreamReader.Close()
                        my_FileStream.Close()
                    Catch Ex As Exception
                        ' An unreadable file ends the send path quietly: lbPendantTransmit stays
                        ' False, so nothing is rewritten and the row stays.
                        lbRecordFound = False
                    End Try
                    If lbRecordFound = True Then
                        If lsRecords.Length > 0 Then
                            ' Underscores in the base name become | so GetField can take its field
                            ' 3 as the code to match against records.
                            lsFileCode = GetField(lsBestandsnaam.Replace("_", "|"), 3)
                            lbActReportFound = False
                            If lsRecords.Length > 0 Then
                                For lsMeter = 1 To lsRecords.Length
                                    ' Only lines starting with "17|" are candidates, and only
                                    ' their field 4 is compared, ignoring case; the first hit ends
                                    ' the loop whether or not the send succeeds.
                                    If lsRecords(lsMeter - 1).StartsWith("17" + "|") = True Then

                                        If GetField(lsRecords(lsMeter - 1), 4).ToLower = lsFileCode.ToLower Then
                                            lbActReportFound = True
                                            lsCheckResult = OpnieuwVerzendenLabopdracht(lsRecords(lsMeter - 1), lsProjectcode)
                                            If lsCheckResult = "OK" Then
                                                ' After "OK" the record in lsRecords gets "1" in
                                                ' field 11 and TEKST(2307) in field 3, and
                                                ' lbPendantTransmit makes the shared step save the
                                                ' array and drop the row; any other result leaves
                                                ' the file and row untouched.
                                                SetField(lsRecords(lsMeter - 1), 11, "1")
                                                SetField(lsRecords(lsMeter - 1), 3, TEKST(2307))
                                                lbPendantTransmit = True
                                            End If
                                            Exit For
                                        End If
                                    End If
                                Next lsMeter
                            End If
                            If lbActReportFound = False Then
                                ' No matching record was found; the user may still send, with No
                                ' as the default button.
                                If MsgBox(TEKST(2328), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = MsgBoxResult.Yes Then
                                    ' Builds a minimal record from the base name: for file code C7
                                    ' and field 4 R2 it reads "17|||C7|R2|||||||||", putting the
                                    ' code in the fourth |-separated piece.
                                    lsFileCode = "17|||" + lsFileCode + "|" + GetField(lsBestandsnaam.Replace("_", "|"), 4) + "|||||||||"
                                    lsCheckResult = OpnieuwVerzendenLabopdracht(lsFileCode, lsProjectcode)
                                    If lsCheckResult = "OK" Then
                                        Try
                                            ' This path never rewrites the record file, so the row
                                            ' is removed here rather than in the shared step; a
                                            ' failing RemoveAt is ignored.
                                            dgvNietVerzondenOpdrachten.Rows.RemoveAt(e.RowIndex)
                                        Catch Exp As Exception
                                        End Try
                                        ' With no rows left the grid is hidden and lblQuestion
                                        ' shows TEKST(2312) instead.
                                        If dgvNietVerzondenOpdrachten.Rows.Count = 0 Then
                                            dgvNietVerzondenOpdrachten.Visible = False
                                            lblQuestion.Text = TEKST(2312)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' The record file is missing; the same offer as above is made, asked with
                    ' TEKST(2855), and the minimal record is built the same way.
                    If MsgBox(TEKST(2855), MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = MsgBoxResult.Yes Then
                        lsFileCode = "17|||" + GetField(lsBestandsnaam.Replace("_", "|"), 3) + "|" + GetField(lsBestandsnaam.Replace("_", "|"), 4) + "|||||||||"
                        lsCheckResult = OpnieuwVerzendenLabopdracht(lsFileCode, lsProjectcode)
                        If lsCheckResult = "OK" Then
                            Try
                                dgvNietVerzondenOpdrachten.Rows.RemoveAt(e.RowIndex)
                            Catch ex As Exception
                            End Try
                            If dgvNietVerzondenOpdrachten.Rows.Count = 0 Then
                                dgvNietVerzondenOpdrachten.Visible = False
                                lblQuestion.Text = TEKST(2312)
                            End If
                        End If
                    End If
                End If

            End If

        ElseIf lsButtonClicked.ToLower = btnVerwijderen.Name.ToString.ToLower Then

            If lsProjectcode <> "" And lsProjectmap <> "" And lsBestandsnaam <> "" Then
                ' The confirmation text is assembled from parts, e.g. TEKST(2313) P1 (date)
                ' TEKST(2314) 3 TEKST(2315); the date and sample parts are left out when empty.
                lsFileCode = TEKST(2313) + " " + lsProjectcode + " "
                If lsDatum <> "" Then lsFileCode = lsFileCode + "(" + lsDatum + ") "
                If lsMonsters <> "" Then lsFileCode = lsFileCode + TEKST(2314) + " " + lsMonsters + " "
                lsFileCode = lsFileCode + TEKST(2315)
                If MsgBox(lsFileCode, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, gsSoftwareNaam) = MsgBoxResult.Yes Then

                    ' The XML beside the project, and the XML and OINF copies in the "Niet
                    ' verzonden opdrachten" folder under gsDirConfigCentraal, are each deleted
                    ' only if they exist.
                    If System.IO.File.Exists(lsProjectmap + lsBestandsnaam + ".XML") = True Then
                        System.IO.File.Delete(lsProjectmap + lsBestandsnaam + ".XML")
                    End If
                    If System.IO.File.Exists(gsDirConfigCentraal + "Niet verzonden opdrachten\" + lsBestandsnaam + ".XML") = True Then
                        System.IO.File.Delete(gsDirConfigCentraal + "Niet verzonden opdrachten\" + lsBestandsnaam + ".XML")
                    End If
                    If System.IO.File.Exists(gsDirConfigCentraal + "Niet verzonden opdrachten\" + lsBestandsnaam + "." + "OINF") = True Then
                        System.IO.File.Delete(gsDirConfigCentraal + "Niet verzonden opdrachten\" + lsBestandsnaam + "." + "OINF")
                    End If

                    ' The record file is read as in the send path, this time to clear the entry's
                    ' record.
                    If System.IO.File.Exists(lsProjectmap + lsProjectcode + "." + gsASBExtension) = True Then
                        lbRecordFound = True
                        Try
                            Dim my_FileStream As New FileStream(lsProjectmap + lsProjectcode + "." + gsASBExtension, FileMode.Open)
                            Dim my_StreamReader As New StreamReader(my_FileStream, System.Text.Encoding.Default)
                            lsRecords = Split(my_StreamReader.ReadToEnd, ControlChars.CrLf)
                            my_StreamReader.Close()
                            my_FileStream.Close()
                        Catch Ex As Exception
                            lbRecordFound = False
                        End Try
                        If lbRecordFound = True Then
                            If lsRecords.Length > 0 Then
                                lbActReportFound = False
                                lsFileCode = GetField(lsBestandsnaam.Replace("_", "|"), 3)
                                If lsRecords.Length > 0 Then
                                    For lsMeter = 1 To lsRecords.Length
                                        If lsRecords(lsMeter - 1).StartsWith("17" + "|") = True Then

                                            If GetField(lsRecords(lsMeter - 1), 4).ToLower = lsFileCode.ToLower Then
                                                ' Blanking is enough to remove the record, because
                                                ' the rewrite writes only lines that are not blank
                                                ' after Trim; only the first matching "17|" record
                                                ' is cleared.
                                                lsRecords(lsMeter - 1) = ""
                                                lbPendantTransmit = True
                                                lbActReportFound = True
                                                Exit For
                                            End If

                                        End If
                                    Next lsMeter
                                End If
                            End If
                        End If

                    End If

                    ' A found record leaves its row removal to the shared block after the rewrite;
                    ' without a readable project file or record the row goes now.
                    If lbActReportFound = False Then
                        Try
                            dgvNietVerzondenOpdrachten.Rows.RemoveAt(e.RowIndex)
                        Catch Exp As Exception
                        End Try
                        If dgvNietVerzondenOpdrachten.Rows.Count = 0 Then
                            dgvNietVerzondenOpdrachten.Visible = False
                            lblQuestion.Text = TEKST(2312)
                        End If
                    End If

                End If
            End If
        End If

        ' The shared save step is reached only after a record was changed or cleared. Backups
        ' rotate oldest first (A4 to A5, A3 to A4, down to A1 to A2), so each copy reads a file
        ' that has not yet been overwritten; one failed copy skips the rest of the rotation.
        If lbPendantTransmit = True Then
            lsCheckResult = lsProjectmap + lsProjectcode
            Try
                If System.IO.File.Exists(lsCheckResult + ".backA4") = True Then
                    System.IO.File.Copy(lsCheckResult + ".backA4", lsCheckResult + ".backA5", True)
                End If
                If System.IO.File.Exists(lsCheckResult + ".backA3") = True Then
                    System.IO.File.Copy(lsCheckResult + ".backA3", lsCheckResult + ".backA4", True)
                End If
                If System.IO.File.Exists(lsCheckResult + ".backA2") = True Then
                    System.IO.File.Copy(lsCheckResult + ".backA2", lsCheckResult + ".backA3", True)
                End If
                If System.IO.File.Exists(lsCheckResult + ".backA1") = True Then
                    System.IO.File.Copy(lsCheckResult + ".backA1", lsCheckResult + ".backA2", True)
                End If
            Catch ex As Exception
            End Try

            Try
                ' The current record file becomes .backA1; if that copy fails, lbRecordFound turns
                ' False and blocks the delete below, which keeps the original file.
                If System.IO.File.Exists(lsProjectmap + lsProjectcode + "." + gsASBExtension) = True Then
                    System.IO.File.Copy(lsProjectmap + lsProjectcode + "." + gsASBExtension, lsCheckResult + ".backA1", True)
                End If
            Catch ex As Exception
                lbRecordFound = False
            End Try

            Try
                ' lbRecordFound is True here unless the backup just failed, because
                ' lbPendantTransmit is set only after a successful read.
                If lbRecordFound = True And System.IO.File.Exists(lsProjectmap + lsProjectcode + "." + gsASBExtension) = True Then
                    System.IO.File.Delete(lsProjectmap + lsProjectcode + "." + gsASBExtension)
                End If
            Catch ex As Exception
            End Try

            ' If the backup or the delete failed, the file is not rewritten, but the row is still removed
            ' further down.
            If Not System.IO.File.Exists(lsProjectmap + lsProjectcode + "." + gsASBExtension) = True Then

                ' From here lbRecordFound records whether the rewrite succeeded.
                lbRecordFound = True

                Dim my_StreamWriter As StreamWriter = Nothing
                Try
                    ' FileMode.Create writes the file afresh from lsRecords with CRLF line ends
                    ' and the system default encoding, the same one used to read it; lines blank
                    ' after Trim, such as cleared records and the empty piece after a final CRLF,
                    ' are skipped.
                    Dim my_FileStream As New FileStream(lsProjectmap + lsProjectcode + "." + gsASBExtension, FileMode.Create)
                    my_StreamWriter = New StreamWriter(my_FileStream, System.Text.Encoding.Default)
                    my_StreamWriter.NewLine = vbCrLf
                    For lsMeter = 1 To lsRecords.Length
                        If Trim(lsRecords(lsMeter - 1)) <> "" Then
                            my_StreamWriter.WriteLine(lsRecords(lsMeter - 1))
                        End If
                    Next lsMeter
                Catch ex As Exception
                    lbRecordFound = False
                Finally
                    If my_StreamWriter IsNot Nothing Then
                        my_StreamWriter.Close()
                    End If
                End Try

                ' On a failed write the partial file is deleted and .backA1, taken just above, is
                ' copied back to the record file path; lsCheckResult holds folder plus project
                ' code.
                If lbRecordFound = False Then
                    Try
                        System.IO.File.Delete(lsProjectmap + lsProjectcode + "." + gsASBExtension)
                    Catch exp As Exception
                    End Try
                    Try
                        System.IO.File.Copy(lsProjectmap + lsProjectcode + ".backA1", lsCheckResult + "." + gsASBExtension)
                    Catch exp As Exception

                    End Try
                End If

            End If

            ' The row goes whether or not the rewrite worked.
            Try
                dgvNietVerzondenOpdrachten.Rows.RemoveAt(e.RowIndex)
            Catch ex As Exception
            End Try
            If dgvNietVerzondenOpdrachten.Rows.Count = 0 Then
                dgvNietVerzondenOpdrachten.Visible = False
                lblQuestion.Text = TEKST(2312)
            End If
        End If
        ' Re-enables the form after either action, including a click that changed nothing.
        Me.Enabled = True
        System.Windows.Forms.Application.DoEvents()

    End Sub

End Class
