''' <summary>
''' Dialog for choosing which parts of an existing project to import, and for copying that project's
''' files into the current project. The OK and Cancel buttons set DialogResult and close the form,
''' so the caller reads the choice from the result of ShowDialog. Clicking a node in treeProject
''' spreads its check state down to its descendants and checks its ancestors, following fixed
''' node-name codes. AddToTextbox gathers text fields from pipe-separated records into a text box.
''' CheckAndChangeFile copies one file under a name that swaps the old project-name prefix for the
''' new one.
''' </summary>
Public Class ImportUitBestaandProjectSelectie

    Private Sub btnSelecteer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelecteer.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub ImportUitBestaandProjectSelectie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
  
    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub treeProject_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles treeProject.NodeMouseClick
        e.Node.Expand()
        ' Nodes whose name starts with "N3R" pass their check state to their children and
        ' grandchildren. Members are reached late-bound through Object, so the "checked" property
        ' is resolved at run time.
        If Not IsNothing(e.Node) AndAlso e.Node.Name.StartsWith("N3R") Then
            For Each RuimteTak As Object In e.Node.Nodes
                RuimteTak.checked = e.Node.Checked
                For Each RuimTeChildTakken As Object In RuimteTak.Nodes
                    RuimTeChildTakken.checked = e.Node.Checked
                Next
            Next
        End If

        ' Nodes N0 to N3 pass their check state four levels down. Unchecking clears those levels
        ' too, but ancestors are never unchecked anywhere in this handler.
        If Not IsNothing(e.Node) AndAlso (e.Node.Name = "N3" Or e.Node.Name = "N2" Or e.Node.Name = "N1" Or e.Node.Name = "N0") Then
            For Each ObjectTak As Object In e.Node.Nodes
                ObjectTak.checked = e.Node.Checked
                For Each ObjectTakChildTakken As Object In ObjectTak.Nodes
                    ObjectTakChildTakken.checked = e.Node.Checked
                    For Each ObjectChildchildTakken As Object In ObjectTakChildTakken.Nodes
                        ObjectChildchildTakken.checked = e.Node.Checked
                        For Each RuimTeChildTakken As Object In ObjectChildchildTakken.Nodes
                            RuimTeChildTakken.checked = e.Node.Checked
                        Next

                    Next

                Next
            Next

        End If


        ' For example, "N3R2B1" takes this branch and checks its grandparent and
        ' great-grandparent. "N3R2BM1" contains "m" once lowered, so it falls to the Else branch
        ' instead. There, because it starts with "N3R", its parent and up to three higher
        ' ancestors are checked.
        If Not IsNothing(e.Node) AndAlso e.Node.Name.StartsWith("N3R") AndAlso e.Node.Name.IndexOf("B") > -1 AndAlso e.Node.Name.ToLower.IndexOf("photo") < 0 AndAlso e.Node.Name.ToLower.IndexOf("m") < 0 Then
            ' als 1 component of materiaal van een bron geselecteerd wordt, selecteer automatisch de bijbehorende ruimte en object
            If e.Node.Checked Then
                e.Node.Parent.Parent.Checked = True
                If Not IsNothing(e.Node.Parent.Parent.Parent) Then e.Node.Parent.Parent.Parent.Checked = True
            End If

 
        Else
            If Not IsNothing(e.Node) AndAlso (e.Node.Name = "N1S1" Or e.Node.Name = "N1S2" Or e.Node.Name = "N1S3" Or e.Node.Name = "N2F2" Or e.Node.Name = "N2F1" Or e.Node.Name = "N2F3" Or e.Node.Name.StartsWith("N3R")) Then
                'Als een sub-folder geselecteerd is, dan mee selecteren
                If e.Node.Checked Then
                    ' door de object-nodes staan en checked maken
                    e.Node.Parent.Checked = True
                    e.Node.Parent.Parent.Checked = True
                    If Not IsNothing(e.Node.Parent.Parent.Parent) Then e.Node.Parent.Parent.Parent.Checked = True
                    If Not IsNothing(e.Node.Parent.Parent.Parent) AndAlso Not IsNothing(e.Node.Parent.Parent.Parent.Parent) Then e.Node.Parent.Parent.Parent.Parent.Checked = True
                End If

            End If

            ' N1, N2 and N3 also matched the downward cascade above, so checking one of them
            ' affects both its subtree and its parent.
            If Not IsNothing(e.Node) AndAlso (e.Node.Name = "N4" Or e.Node.Name = "N1" Or e.Node.Name = "N2" Or e.Node.Name = "N3") Then
                If e.Node.Checked Then
                    e.Node.Parent.Checked = True
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Appends one field of a record to TextBox, but only when the record starts with RecordNumber
    ''' followed by "|". For example, RecordNumber "12" matches "12|..." and does not match
    ''' "123|...". In the field, "##" becomes a line break.
    ''' </summary>
    Public Sub AddToTextbox(ByRef TextBox As TextBox, ByVal Data As String, ByVal RecordNumber As String, ByVal FieldToUse As Integer, ByVal MultiLine As Boolean)
        If Not Data.StartsWith(RecordNumber & "|") Then Exit Sub

        Dim MyData As String = Data
        MyData = gsRALVORIAGeneral.GetField(MyData, FieldToUse)
        MyData = MyData.Replace("##", vbNewLine)
        If MyData = "" Then Exit Sub

        ' The duplicate test is a case-insensitive substring match, so text already contained
        ' anywhere in the box is not added again.
        If TextBox.Text.ToLower.IndexOf(MyData.ToLower) > -1 Then Exit Sub

        If MultiLine Then
            If TextBox.Text <> "" Then TextBox.Text &= vbNewLine
        Else
            If TextBox.Text <> "" Then TextBox.Text &= " "
        End If
        TextBox.Text &= MyData

    End Sub


    ''' <summary>
    ''' Returns the new file name with its extension, or "" when the source is missing or the copy
    ''' fails. Folder arguments are joined by plain concatenation, so they must already end with a
    ''' path separator.
    ''' </summary>
    Public Function CheckAndChangeFile(ByVal FileNameToCopy As String, ByVal ProjectFolderOrg As String, ByVal ProjectNameOrg As String, ByVal ProjectFolderTo As String, ByVal ProjectNameTo As String) As String
        Dim ExtensionToCopy As String
        Dim NameToCopy As String
        Dim FileNameToFind As String = ""

        Try
            If IO.File.Exists(ProjectFolderOrg & FileNameToCopy) = False Then Return ""
            Dim Teller As String = 0
            If FileNameToCopy.LastIndexOf(".") < 0 Then
                ExtensionToCopy = ""
                NameToCopy = FileNameToCopy
            Else
                ExtensionToCopy = FileNameToCopy.Substring(FileNameToCopy.LastIndexOf("."))
                NameToCopy = FileNameToCopy.Substring(0, FileNameToCopy.LastIndexOf("."))
            End If

            FileNameToFind = NameToCopy
            ' Example: "OudProj_rapport.doc" with ProjectNameOrg "oudproj" and ProjectNameTo
            ' "Nieuw" gives "Nieuw_rapport". The prefix comparison ignores case.
            If FileNameToFind.ToLower.StartsWith(ProjectNameOrg.ToLower) Then FileNameToFind = FileNameToFind.Substring(ProjectNameOrg.Length)
            FileNameToFind = ProjectNameTo & FileNameToFind


            ' If the target name is taken, suffixes _1, _2 and so on are tried until a free one is
            ' found, e.g. "Nieuw_rapport_1.doc".
            If IO.File.Exists(ProjectFolderTo & FileNameToFind & ExtensionToCopy) = True Then
                Do
                    Teller += 1
                    If IO.File.Exists(ProjectFolderTo & FileNameToFind & "_" & Teller.ToString & ExtensionToCopy) = False Then
                        FileNameToFind &= "_" & Teller.ToString
                        Exit Do
                    End If
                Loop While True
            End If

            Try
                IO.File.Copy(ProjectFolderOrg & NameToCopy & ExtensionToCopy, ProjectFolderTo & FileNameToFind & ExtensionToCopy)
            Catch ex As Exception
                FileNameToFind = ""
                If gbMakeDataDump Then Opstarten.ToDump("CheckAndChangeFile error=" & ex.Message.ToString)
                Return ""
            End Try

            ' Companion .jht and .gdt files with the same base name are copied under the new base
            ' name. A failure here is ignored and does not change the returned name.
            Try
                If IO.File.Exists(ProjectFolderOrg & NameToCopy & ".jht") Then IO.File.Copy(ProjectFolderOrg & NameToCopy & ".jht", ProjectFolderTo & FileNameToFind & ".jht")
            Catch ex As Exception
            End Try

            Try
                If IO.File.Exists(ProjectFolderOrg & NameToCopy & ".gdt") Then IO.File.Copy(ProjectFolderOrg & NameToCopy & ".gdt", ProjectFolderTo & FileNameToFind & ".gdt")
            Catch ex As Exception
            End Try
        Catch ex As Exception
            If gbMakeDataDump Then Opstarten.ToDump("CheckAndChangeFile error2=" & ex.Message.ToString)
            FileNameToFind = ""
        End Try
        ' The extension is added only on success, so failure still returns "".
        If FileNameToFind <> "" Then FileNameToFind &= ExtensionToCopy

        Return FileNameToFind
    End Function

    Private Sub treeProject_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeProject.AfterSelect

    End Sub

End Class
