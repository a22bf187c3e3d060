' Checks mandatory fields when a form or list entry is closed and reports gaps in the style chosen
' by gsRALVORIAAlgemeen.gsValidateHard. The photo check looks at the children of a flow panel. The
' note, drawing and earlier-research checks read positional fields from a record string with
' GetField and pass each one to ValidateControlsAlgemeenExt, stopping at the first failure. The
' shared flag gsValidateControlsAlgemaanStatus links them: the record checks set it to "0" on
' entry and on success. The photo check sets it to "1" once the user declines to go back, which
' silences later photo checks called with "9999999". In mode "3" a failed record check reopens the
' offending entry on the Inspectie form.
Imports System.Windows.Forms

Imports System.Security.Cryptography


Imports RALVORIA.Camera
Imports System.Drawing.Imaging
Imports RALVORIA.ASBESTOS



Imports RALVORIA.ApplicationSpecific
Imports RALVORIA.CommonFunctions
Imports RALVORIA.Email
Imports System.Data.Common
Imports System.Data.SqlClient

Partial Module ShowHide



    ' public functions gebruikt door de verschillende modules
    ' **********************************************************************
    ' Voert algemene validatie van een veld uit bij unload van een form.
    ' **********************************************************************
    Public Function ValidateControlsAlgemeenFotosGemaakt(ByVal lsSection As String,
                                               ByVal lsDefZichtbaarheid As String,
                                               ByVal lsLabel As String,
                                               ByRef lsflowpanel As System.Windows.Forms.FlowLayoutPanel) As Boolean
        ' The result defaults to True, so every early Exit Function below means the field passed
        ' or was not mandatory.
        ValidateControlsAlgemeenFotosGemaakt = True

        ' With the "9999999" value, mandatoriness is not looked up. The check runs only while the
        ' shared status is still "0", so one declined prompt suppresses the rest.
        If lsDefZichtbaarheid = "9999999" Then
            If gsValidateControlsAlgemaanStatus <> "0" Then Exit Function

        Else
            ' Bepaal verplichtheid adhv preset type. Indien niet gezet, verlaat functie
            If BepaalVerplichtheid(lsSection, lsDefZichtbaarheid) <> "1" Then Exit Function
        End If

        Dim lbControlHasChildren As Boolean = True

        ' If reading HasChildren raises an error, Resume Next skips the assignment and the flag
        ' keeps its initial True, so the panel counts as filled and passes.
        If IsNothing(lsflowpanel) Then lbControlHasChildren = False Else On Error Resume Next : lbControlHasChildren = lsflowpanel.HasChildren : On Error GoTo 0

        If lbControlHasChildren = False Then

            Dim lsFieldLabel = ""
            On Error Resume Next
            ' If lsLabel is Nothing, Trim throws and Resume Next skips the assignment, so the
            ' label stays "".
            lsFieldLabel = lsLabel.Trim
            On Error GoTo 0

            ' A trailing colon is dropped so the label reads naturally inside the message, e.g.
            ' "Foto's:" becomes "Foto's".
            If lsFieldLabel.EndsWith(":") Then
                lsFieldLabel = lsFieldLabel.Substring(0, lsFieldLabel.Length - 1)
            End If

            Dim gaatVerder = False

            If gsRALVORIAAlgemeen.gsValidateHard = "1" Then
                ' A leading "voor" is stripped only when more text follows. For example, "Voor
                ' gevel" gives Substring(4) = " gevel", which trims to "gevel".
                If lsFieldLabel.ToLower.StartsWith("voor") AndAlso lsFieldLabel.Length > 4 Then
                    lsFieldLabel = lsFieldLabel.Substring(4).Trim
                End If

                ' Hard mode "1" gives the user no choice; the message names the field and the
                ' project, and the close is blocked.
                MsgBox(TEKST(2456) & " " & lsFieldLabel & " " & TEKST(2469) & " '" & gsProjnaam & "' " & TEKST(2789), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, gsSoftwareNaam)
                Return False

            ElseIf gsRALVORIAAlgemeen.gsValidateHard = "2" Or gsRALVORIAAlgemeen.gsValidateHard = "3" Then

                ' Modes "2" and "3" both show the same notice. Mode "2" blocks at once, while mode
                ' "3" goes through gaatVerder, which also ends in False.
                MsgBox(TEKST(2806) & " " & lsFieldLabel & " " & TEKST(2807), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, gsSoftwareNaam)

                If gsRALVORIAAlgemeen.gsValidateHard = "3" Then
                    gaatVerder = True
                Else
                    Return False
                End If

            Else
                ' In soft mode the default button is No. Answering Yes means the user wants to go
                ' back and complete the field, so the close is blocked.
                If MsgBox(TEKST(2456) & " " & lsFieldLabel & " " & TEKST(2457), MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then gaatVerder = True
            End If

            If gaatVerder = True Then
                On Error Resume Next
                On Error GoTo 0


                Return False
            Else
                ' Choosing No accepts the missing photos and sets the status to "1". Later calls
                ' with "9999999" then exit immediately until a record check resets it to "0".
                gsValidateControlsAlgemaanStatus = "1"
            End If
        End If

    End Function

    ' **********************************************************************
    ' Voert algemene validatie van een veld uit bij unload van een form.
    ' **********************************************************************
    Public Function ValidateControlsNotities(ByVal lsRecord As String,
                                               ByRef lvForm As Deskresearchbronnen,
                                    Optional ByRef lvFormInspectie As Inspectie = Nothing,
                                    Optional ByVal liX As Integer = -1) As Boolean
        ' Resetting the status first means an earlier declined photo prompt does not carry over
        ' into this validation.
        gsValidateControlsAlgemaanStatus = "0"

        ' With no detail form, the record string alone is checked and the labels are built from
        ' record field 2, which names the note in the message.
        If IsNothing(lvForm) Then

            Dim lbFout As Boolean = False

            If lbFout = False Then
                ' Each check runs only while no earlier one has failed, so at most one message is
                ' shown per call.
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 4), "NotitieDocument", "1", "'document' voor de notitie '" & GetField(lsRecord, 2) & "'") = False Then
                    lbFout = True
                End If
            End If
            If lbFout = False Then
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 5), "NotitieBeschrijving", "1", "'beschrijving' voor de notitie '" & GetField(lsRecord, 2) & "'") = False Then
                    lbFout = True
                End If
            End If

            If lbFout = True Then
                ' liX is 1-based, so liX = 3 selects list index 2. The edit handler is then called
                ' directly, so the user lands in the note that failed. Any exception is swallowed,
                ' and the function still returns False.
                If gsRALVORIAAlgemeen.gsValidateHard = "3" And liX > 0 And IsNothing(lvFormInspectie) = False Then
                    Try
                        lvFormInspectie.lstNotitiesAfspraken.SelectedIndex = liX - 1
                        lvFormInspectie.lstNotitiesAfspraken.Focus()
                        Dim sender As Windows.Forms.Button = lvFormInspectie.btnNotitiesAfsprakenEdit
                        sender.Name = "btnnotitiesafsprakenedit"
                        lvFormInspectie.btnNotitiesAfsprakenEdit_Click(sender, Nothing)
                    Catch ex As Exception

                    End Try
                End If
                Return False
            End If

        Else

            ' With the form open, the text boxes are passed along with localized labels, and the
            ' first failure ends the function.
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 4), "NotitieDocument", "1", TEKST(42), lvForm.txtDocument) = False Then ValidateControlsNotities = False : Exit Function
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 5), "NotitieBeschrijving", "1", TEKST(257), lvForm.txtConclusie) = False Then ValidateControlsNotities = False : Exit Function

        End If

        ' The status is reset only on the success path; the failure exits leave whatever
        ' ValidateControlsAlgemeenExt set.
        gsValidateControlsAlgemaanStatus = "0"
        Return True

    End Function
    ' **********************************************************************
    ' Voert algemene validatie van een veld uit bij unload van een form.
    ' **********************************************************************

    Public Function ValidateControlsTekeningenProject(ByVal lsRecord As String, ByRef Mode As String,
                                          Optional ByRef lvFormInspectie As Inspectie = Nothing,
                                          Optional ByVal liX As Integer = -1) As Boolean
        gsValidateControlsAlgemaanStatus = "0"

        ' The branch is chosen by whether the Inspectie form is given, unlike the note check,
        ' which branches on the detail form. Mode is not read.
        If IsNothing(lvFormInspectie) = False Then
            'form
            Dim lbFout As Boolean = False

            If lbFout = False Then
                ' The tab control and the drawings tab page are passed so the helper can relate
                ' the failing field to its place on the Inspectie form. Field 2 names the drawing
                ' in the message.
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 4), "ProjectDrawingsCode", "1", "'code' voor de tekening '" & GetField(lsRecord, 2) & "'", , lvFormInspectie.tabProjectgegevens, lvFormInspectie.tabpageTekeningenProject) = False Then lbFout = True
            End If
            If lbFout = False Then
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 5), "ProjectDrawingsExplanation", "1", "'toelichting' voor de tekening '" & GetField(lsRecord, 2) & "'", , lvFormInspectie.tabProjectgegevens, lvFormInspectie.tabpageTekeningenProject) = False Then lbFout = True
            End If

            If lbFout = True Then
                ' Same reopen pattern as for notes. For example, liX = 1 selects index 0 of the
                ' project drawings list and fires its button handler.
                If gsRALVORIAAlgemeen.gsValidateHard = "3" And liX > 0 And IsNothing(lvFormInspectie) = False Then
                    Try
                        lvFormInspectie.lstTekeningenProject.SelectedIndex = liX - 1
                        lvFormInspectie.lstTekeningenProject.Focus()
                        Dim sender As Windows.Forms.Button = lvFormInspectie.btnTekeningenProject
                        sender.Name = "btntekeningenproject"
                        lvFormInspectie.btnTekeningenProject_Click(sender, Nothing)
                    Catch ex As Exception

                    End Try
                End If
                Return False
            End If
        Else

            'control
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 4), "ProjectDrawingsCode", "1", TEKST(4125) & " '" & GetField(lsRecord, 2) & "'") = False Then
                Return False
            End If

            If ValidateControlsAlgemeenExt(GetField(lsRecord, 5), "ProjectDrawingsExplanation", "1", TEKST(4126) & " '" & GetField(lsRecord, 2) & "'") = False Then
                Return False
            End If
        End If

        ' Reached only when both the code and the explanation pass.
        gsValidateControlsAlgemaanStatus = "0"
        Return True

    End Function
    ' **********************************************************************
    ' Voert algemene validatie van een veld uit bij unload van een form.
    ' **********************************************************************
    Public Function ValidateControlsEerderUitgevoerdOnderzoek(ByVal lsModus As String, ByVal lsRecord As String,
                                                              ByRef lvForm As EerderUitgevoerdOnderzoek,
                                    Optional ByRef lvFormInspectie As Inspectie = Nothing,
                                    Optional ByVal liX As Integer = -1) As Boolean

        gsValidateControlsAlgemaanStatus = "0"

        ' Without the detail form, seven record fields are checked in order: 2, 3, 4, 5, 7, 8 and
        ' 13. Field 9 supplies the name of the research entry in every message.
        If IsNothing(lvForm) Then

            Dim lbFout As Boolean = False

            If lbFout = False Then
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 2), "EerderUitgevoerdOnderzoekDoor", "1", "'Uitgevoerd door' voor het eerder uitgevoerde onderzoek '" & GetField(lsRecord, 9) & "'") = False Then
                    lbFout = True
                End If
            End If


            If lbFout = False Then
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 3), "EerderUitgevoerdOnderzoekSCA", "1", "'SCA code uitvoerder' voor het eerder uitgevoerde onderzoek '" & GetField(lsRecord, 9) & "'") = False Then
                    lbFout = True
                End If
            End If


            If lbFout = False Then
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 4), "EerderUitgevoerdOnderzoekDIA", "1", "'naam DIA' voor het eerder uitgevoerde onderzoek '" & GetField(lsRecord, 9) & "'") = False Then
                    lbFout = True
                End If
            End If

            If lbFout = False Then
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 5), "EerderUitgevoerdOnderzoekIDDIA", "1", "'ID DIA' voor het eerder uitgevoerde onderzoek '" & GetField(lsRecord, 9) & "'") = False Then
                    lbFout = True
                End If
            End If

            If lbFout = False Then
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 7), "EerderUitgevoerdOnderzoekVrijgave", "1", "'Vrijgave datum' voor het eerder uitgevoerde onderzoek '" & GetField(lsRecord, 9) & "'") = False Then
                    lbFout = True
                End If
            End If

            If lbFout = False Then
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 8), "EerderUitgevoerdOnderzoekToelichting", "1", "'Toelichting op' voor het eerder uitgevoerde onderzoek '" & GetField(lsRecord, 9) & "'") = False Then
                    lbFout = True
                End If
            End If

            If lbFout = False Then
                ' The type field passes "0" as the third argument, where all the other fields pass
                ' "1".
                If ValidateControlsAlgemeenExt(GetField(lsRecord, 13), "EerderUitgevoerdOnderzoekType", "0", "'Type' voor het eerder uitgevoerde onderzoek '" & GetField(lsRecord, 9) & "'") = False Then
                    lbFout = True
                End If
            End If

            If lbFout = True Then
                If gsRALVORIAAlgemeen.gsValidateHard = "3" And liX > 0 And IsNothing(lvFormInspectie) = False Then
                    ' In the final-check mode the matching list lives under another tree node, so
                    ' that node is selected first and the EC list and button are used.
                    If lsModus = "EINDCONTROLE" Then
                        Try
                            ' expand "EERDER UITGEVOERD ONDERZOEK" en daarin de vlag (toevoegen naar)
                            Dim lvTreeNodes() As TreeNode
                            Try
                                ' Find with True searches the whole tree. If no node has this key,
                                ' the empty array is skipped and the list selection still runs.
                                lvTreeNodes = lvFormInspectie.treeProject.Nodes.Find("N1T8a", True)
                                If lvTreeNodes.Length > 0 Then
                                    lvFormInspectie.treeProject.SelectedNode = lvTreeNodes(0)
                                    lvTreeNodes(0).EnsureVisible()
                                End If
                            Catch ex As Exception
                            End Try

                            lvFormInspectie.lstEerderUitgevoerdOnderzoekEC.SelectedIndex = liX - 1
                            lvFormInspectie.lstEerderUitgevoerdOnderzoekEC.Focus()
                            Dim sender As Windows.Forms.Button = lvFormInspectie.btnEerderUitgevoerdOnderzoekEC
                            sender.Name = "btnEerderUitgevoerdOnderzoekEC"
                            lvFormInspectie.btnEerderUitgevoerdOnderzoek_Click(sender, Nothing)
                        Catch ex As Exception

                        End Try
                    Else
                        Try
                            lvFormInspectie.lstEerderUitgevoerdOnderzoek.SelectedIndex = liX - 1
                            lvFormInspectie.lstEerderUitgevoerdOnderzoek.Focus()
                            ' The desk-research edit button is lent to the handler under another
                            ' name. The Finally restores its own name even when the handler
                            ' throws.
                            Dim sender As Windows.Forms.Button = lvFormInspectie.btnDeskresearchbronEdit
                            Dim lsOrigineleNaam As String = sender.Name
                            sender.Name = "btnEerderUitgevoerdOnderzoek"
                            Try
                                lvFormInspectie.btnEerderUitgevoerdOnderzoek_Click(sender, Nothing)
                            Finally
                                sender.Name = lsOrigineleNaam
                            End Try
                        Catch ex As Exception

                        End Try
                    End If
                End If
                Return False
            End If

        Else

            ' The form branch checks the same fields through the form's controls, with localized
            ' labels, returning False on the first failure.
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 2), "EerderUitgevoerdOnderzoekDoor", "1", TEKST(2678), lvForm.txtEerderOnderzoekDoor) = False Then Return False
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 3), "EerderUitgevoerdOnderzoekSCA", "1", TEKST(2679), lvForm.txtEerderOnderzoekSCA) = False Then Return False
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 4), "EerderUitgevoerdOnderzoekDIA", "1", TEKST(2681), lvForm.txtEerderOnderzoekDIA) = False Then Return False
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 5), "EerderUitgevoerdOnderzoekIDDIA", "1", TEKST(2683), lvForm.txtEerderOnderzoekIDDia) = False Then Return False
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 8), "EerderUitgevoerdOnderzoekToelichting", "1", TEKST(2677), lvForm.txtEerderOnderzoekToelichting) = False Then Return False
            If ValidateControlsAlgemeenExt(GetField(lsRecord, 13), "EerderUitgevoerdOnderzoekType", "0", TEKST(3595), lvForm.cmbEerderOnderzoekType) = False Then Return False

        End If

        ' Reached only after every field has passed, leaving the shared status at "0" for the next
        ' validation.
        gsValidateControlsAlgemaanStatus = "0"
        Return True

    End Function

End Module
