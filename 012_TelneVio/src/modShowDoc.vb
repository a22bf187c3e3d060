''' <summary>
''' Decides, when a project starts, whether to show an opening document or to require a form to be
''' filled. It uses the ShowDocumentAtProjectStartup and ShowFormAtProjectStartup sections of
''' ConfigAlgemeen.ini in the central config folder. A call with CalledFrom "FillInspectieForm"
''' takes the document path, and any other caller takes the form path. In both, a value set on the
''' selected investigation plan overrides the ini, and actionByError decides whether a problem ends
''' only the check or the whole program. The form path relies on AllMandatoryQuestionsAnswered and
''' on global form data and 16 records.
''' </summary>
Module modShowDoc
    ''' <summary>
    ''' Holds "N3L" plus the form index when a mandatory form must be filled before the user can go
    ''' on. It is emptied at the start of every call, so it is empty when nothing is pending.
    ''' </summary>
    Public gsToonFormulierBijStarten As String = ""
    Public Sub showDocumentAtProjectStartup(ModusVoorbereiding As Boolean, CalledFrom As String)
        'w.b. vooroverleg per project:
        'PDF-openingsbestand: in Stap2 per Onderzoeksmodel/-categorie vul je of géén waarde en dan komt er het algemene openingsbestand,
        '   of je geeft hier een naam van een ander PDF-bestand aan, dat anders heet en dus ook aan het project wordt gekoppeld
        'ConfigAlgemeen: dit bestand bevat de parameters voor het openingsbestand en het formulier
        'Pad: Configcentral, omdat iedere file naar dezelfde plaats/directory verwijst
        'Idem dito tbv formulierencontrole vóór het starten van een project

        gsToonFormulierBijStarten = ""
        ' In preparation mode, or without ConfigAlgemeen.ini, nothing is shown and the key above
        ' stays empty.
        If ModusVoorbereiding Then Exit Sub
        'file
        If Not System.IO.File.Exists(gsDirConfigCentraal & "ConfigAlgemeen.ini") Then
            Exit Sub
        End If
        'reset ini
        Dim lIni As New iniFile(gsDirConfigCentraal & "ConfigAlgemeen.ini")
        'show document
        If CalledFrom = "FillInspectieForm" Then
            'read params
            Dim lsPdfFile As String = lIni.GetAppSetting("ShowDocumentAtProjectStartup", "file", "")
            Dim lsActionByError As String = lIni.GetAppSetting("ShowDocumentAtProjectStartup", "actionByError", "1")
            'per investigationPlan
            Dim lsPerModel As String = ""
            Try
                ' The Try turns a missing or out-of-range plan into no override.
                lsPerModel = gsInvestigationPlan(giInvestigationPlanSelected).ShowDocumentAtProjectStartup
            Catch ex As Exception

            End Try
            If Not IsNothing(lsPerModel) Then
                If lsPerModel <> "" Then
                    ' A per-plan document replaces the ini file only if it exists in the central
                    ' folder; otherwise the general document is still used.
                    If System.IO.File.Exists(gsDirConfigCentraal & lsPerModel) Then
                        lsPdfFile = lsPerModel
                    End If
                End If
            End If
            ' Both names are relative to gsDirConfigCentraal, which is joined by plain
            ' concatenation and so needs its trailing separator.
            If Not String.IsNullOrEmpty(lsPdfFile) Then
                lsPdfFile = gsDirConfigCentraal & lsPdfFile
                If Not System.IO.File.Exists(lsPdfFile) Then
                    MsgBox(TEKST(3947), MsgBoxStyle.Information, gsSoftwareNaam)
                    ' actionByError "1", which is also the default, ends only this check; any
                    ' other value shows the message and then closes the program with exit code 0.
                    If lsActionByError = "1" Then
                        Exit Sub
                    Else
                        Environment.Exit(0)
                    End If
                End If
                ' The document is opened as a process and this thread waits for it to end, so the
                ' project does not continue until the viewer is closed. If there is no process to
                ' wait on, the Catch lets startup go on.
                Dim lp As New Process
                lp.StartInfo.FileName = lsPdfFile
                lp.Start()
                Try
                    lp.WaitForExit()
                    lp.Close()
                Catch ex As Exception
                End Try
                Try
                    lp = Nothing
                Catch ex As Exception
                End Try
            End If
        End If
        'show form
        If CalledFrom <> "FillInspectieForm" Then
            'read params
            Dim lsForm As String = lIni.GetAppSetting("ShowFormAtProjectStartup", "file", "")
            Dim lsActionByError As String = lIni.GetAppSetting("ShowFormAtProjectStartup", "actionByError", "1")
            Dim lsFormCode As String = lIni.GetAppSetting("ShowFormAtProjectStartup", "FormulierCode", "")
            Dim lsFormVerplichtInvullen As String = lIni.GetAppSetting("ShowFormAtProjectStartup", "FormulierVerplichtinvullen", "1") '1=ja  2=neen; default the 1=ja
            'per investigationPlan
            Dim lsPerModel As String = ""
            Try
                ' Unlike the document, the per-plan form code replaces the ini code without any
                ' check; a code that matches no form is reported below.
                lsPerModel = gsInvestigationPlan(giInvestigationPlanSelected).ShowFormAtProjectStartup
            Catch ex As Exception

            End Try
            If Not IsNothing(lsPerModel) Then
                If lsPerModel <> "" Then
                    lsFormCode = lsPerModel
                End If
            End If
            If Not String.IsNullOrEmpty(lsFormCode) Then
                If lsFormCode <> "" Then
                    'get formID
                    Dim liFormID As Int32 = -1
                    ' The search runs from index 0 through giNrFormulierData inclusive and takes
                    ' the first form whose UniekeCode equals the code.
                    For i As Int32 = 0 To giNrFormulierData
                        If gsFormulierData(i).UniekeCode = lsFormCode Then
                            liFormID = i
                            Exit For
                        End If
                    Next
                    If liFormID = -1 Then
                        MsgBox(TEKST(3944), MsgBoxStyle.Information, gsSoftwareNaam)
                        If lsActionByError = "1" Then
                            Exit Sub
                        Else
                            Environment.Exit(0)
                        End If
                    End If
                    ' A form that has categories is refused as a startup form.
                    If Not gsFormulierData(liFormID).Categorien = "" Then
                        MsgBox(TEKST(3945), MsgBoxStyle.Information, gsSoftwareNaam)
                        If lsActionByError = "1" Then
                            Exit Sub
                        Else
                            Environment.Exit(0)
                        End If
                    End If
                    'is formulier van toepassing?
                    Dim lbFound As Boolean = False
                    ' The form applies when at least one of its lines has "1" in the
                    ' mandatory-marker field: field 9 in preparation mode, field 10 otherwise.
                    ' These are the same fields AllMandatoryQuestionsAnswered reads.
                    For j As Int32 = 1 To gsFormulierData(liFormID).nrData
                        Dim liSelected As Int32
                        If gbModusVoorbereiding Then
                            liSelected = 9
                        Else
                            liSelected = 10
                        End If
                        If GetField(gsFormulierData(liFormID).Data(j), liSelected) = "1" Then
                            lbFound = True
                            Exit For
                        End If
                    Next
                    If Not lbFound Then
                        MsgBox(TEKST(3946), MsgBoxStyle.Information, gsSoftwareNaam)
                        If lsActionByError = "1" Then
                            Exit Sub
                        Else
                            Environment.Exit(0)
                        End If
                    End If
                    'formulier invullen
                    If Not AllMandatoryQuestionsAnswered(liFormID) Then
                        giSavedHeigth = -2
                        Dim N() As System.Windows.Forms.TreeNode = frmInspectie.treeProject.Nodes.Find("N3L" & liFormID.ToString, True)
                        If N.Length > 0 Then
                            frmInspectie.treeProject.SelectedNode = N(0)
                            N(0).EnsureVisible()
                            ' FormulierVerplichtinvullen "1", the default, locks the tree, toolbar
                            ' and menu and records the node key; any other value re-enables them
                            ' and clears the key.
                            If lsFormVerplichtInvullen = "1" Then
                                frmInspectie.treeProject.Enabled = False
                                frmInspectie.ToolStrip1.Enabled = False
                                frmInspectie.MenuStrip1.Enabled = False
                                gsToonFormulierBijStarten = "N3L" & liFormID.ToString
                            Else
                                frmInspectie.treeProject.Enabled = True
                                frmInspectie.ToolStrip1.Enabled = True
                                frmInspectie.MenuStrip1.Enabled = True
                                gsToonFormulierBijStarten = ""
                            End If
                        End If
                        giSavedHeigth = -1
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns False as soon as one mandatory line has no answer, and True otherwise, including for
    ''' a form with no lines. A line is mandatory when its field 9 (preparation mode) or field 10
    ''' equals "1", and its field 2 is the question key looked up among the 16 records.
    ''' </summary>
    Public Function AllMandatoryQuestionsAnswered(ListID As Int32) As Boolean
        Dim lbFound As Boolean
        Dim lbResult As Boolean = False
        Dim i, j As Int32
        'search all lines if at least one line is not answered
        For i = 1 To gsFormulierData(ListID).nrData
            Dim lsActions As String = gsFormulierData(ListID).Data(i)
            Dim lsMandatoryField As String
            If gbModusVoorbereiding Then 'maa-2015
                lsMandatoryField = GetField(lsActions, 9)
            Else
                lsMandatoryField = GetField(lsActions, 10)
            End If
            If lsMandatoryField = "1" Then
                'verplicht invulveld
                'is dit invulveld ingevuld?
                lbFound = False
                For j = 1 To giNr16Records
                    ' Only the first record starting with "16|", the key and "|" counts, and its
                    ' field 3 must be non-empty. For example, a mandatory line keyed Q7 makes the
                    ' function return False when no such record exists or when that record's field
                    ' 3 is empty.
                    If gs16Records(j).StartsWith("16|" & GetField(lsActions, 2) & "|") Then
                        Dim lsAnswer As String = GetField(gs16Records(j), 3)
                        If lsAnswer <> "" Then lbFound = True
                        Exit For
                    End If
                Next
                If Not lbFound Then
                    'verplicht invulveld, maar geen inhoud gevonden
                    lbResult = True
                    Exit For
                End If
            End If
        Next
        ' lbResult records that an unanswered mandatory line was found, so the returned value is
        ' its inverse.
        If lbResult Then
            Return False
        Else
            Return True
        End If
    End Function
End Module
