''' <summary>
''' Builds a milestone submenu from the central MileStones.ini file and, when an entry is clicked,
''' exports the current project's milestone status and can also push a status to Timewax.
''' MileStonesSetMenus reads numbered SubMenu sections and adds an item for each one that is visible
''' in the current program mode. It stores the section number and status fields in each item's Tag.
''' MijlpalenMenu_Click takes the first Tag field and passes it to HandleMileStonesMenuClick, which
''' reads that section again and does the export. Shared state lives on Opstarten: the
''' exported-milestones list and its count, the first-time validation flag, and the Timewax result
''' string.
''' </summary>
Module MilestonesExport
    Public Sub MileStonesSetMenus(ByRef MainMenuOption As ToolStripMenuItem, ByVal FlagMileStones As String, ByVal ProgramMode As String, ByVal ShowHide As String)
        ' The menu is hidden first, so every early exit leaves it hidden. It only becomes visible
        ' after the loop has finished.
        MainMenuOption.Visible = False
        If FlagMileStones = "0" Or ShowHide <> "1" Then Exit Sub
        Dim i As Integer = 0
        Dim objSubMenu As ToolStripMenuItem
        Dim pathMileStones As String
        Dim iniMileStones As RALVORIA.General.iniFile
        pathMileStones = Opstarten.gsDirConfigCentraal & "MileStones.ini"
        iniMileStones = New RALVORIA.General.iniFile(pathMileStones)
        Dim SubMenuName As String
        Dim SubMenuStatus As String
        Dim SubMenuStatusCode As String
        Dim SubMenuShowWVB As String
        Dim SubMenuShowINV As String
        Dim SubMenuShowRap As String
        Dim SubMenuExportToApex As String
        Dim SubMenuTimewaxStatusCode As String

        ' Clearing the old items lets this be called again without adding duplicate entries.
        MainMenuOption.DropDownItems.Clear()
        ' Reads SubMenu1, SubMenu2 and so on, and stops at the first section that lacks Name,
        ' Status or StatusCode. If SubMenu3 has no StatusCode, for example, SubMenu4 and later
        ' sections are never read.
        Do
            i = i + 1
            SubMenuName = iniMileStones.GetString("SubMenu" & i.ToString, "Name", "")
            SubMenuStatus = iniMileStones.GetString("SubMenu" & i.ToString, "Status", "")
            SubMenuStatusCode = iniMileStones.GetString("SubMenu" & i.ToString, "StatusCode", "")

            ' The show flags default to "1", so an entry without them appears in every mode. Only
            ' the exact value "1" shows an entry.
            SubMenuShowWVB = iniMileStones.GetString("SubMenu" & i.ToString, "ShowWVB", "1")
            SubMenuShowINV = iniMileStones.GetString("SubMenu" & i.ToString, "ShowINV", "1")
            SubMenuShowRap = iniMileStones.GetString("SubMenu" & i.ToString, "ShowRap", "1")
            SubMenuExportToApex = iniMileStones.GetString("SubMenu" & i.ToString, "ExportToApex", "1")
            ' Any value other than "0" becomes "1".
            If SubMenuExportToApex <> "0" Then SubMenuExportToApex = "1"
            SubMenuTimewaxStatusCode = iniMileStones.GetString("SubMenu" & i.ToString, "TimewaxStatusCode", "")
            ' The Timewax code is dropped unless the global Timewax flag is "1".
            If Opstarten.gsFlagTimewax <> "1" Then SubMenuTimewaxStatusCode = ""
            If (SubMenuName = "" Or SubMenuStatus = "") Or (SubMenuStatusCode = "") Then Exit Do

            ' Compares the mode without regard to case. A mode other than WVB, INV or RAP adds no
            ' items, but the menu is still made visible, so it can appear empty.
            If (ProgramMode.ToLower = "WVB".ToLower AndAlso SubMenuShowWVB = "1") Or
               (ProgramMode.ToLower = "INV".ToLower AndAlso SubMenuShowINV = "1") Or
               (ProgramMode.ToLower = "RAP".ToLower AndAlso SubMenuShowRap = "1") Then
                objSubMenu = New ToolStripMenuItem
                With objSubMenu
                    .Name = "mnMilestone_" & i
                    .Text = SubMenuName
                    ' The Tag has the form
                    ' index|Status|StatusCode|ExportToApex|TimewaxStatusCode|. For example,
                    ' section 2 with no ExportToApex key and Timewax off gives
                    ' "2|<Status>|<StatusCode>|1||".
                    .Tag = i & "|" & SubMenuStatus & "|" & SubMenuStatusCode & "|" & SubMenuExportToApex & "|" & SubMenuTimewaxStatusCode & "|"
                End With
                ' Removing the handler before adding it keeps one item from being subscribed
                ' twice.
                RemoveHandler objSubMenu.Click, AddressOf MijlpalenMenu_Click
                AddHandler objSubMenu.Click, AddressOf MijlpalenMenu_Click
                MainMenuOption.DropDownItems.Add(objSubMenu)

            End If

        Loop
        MainMenuOption.Visible = True
    End Sub
    Sub MijlpalenMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim objMenu As ToolStripMenuItem
        Dim s As String
        Dim Index As String
        objMenu = CType(sender, ToolStripMenuItem)
        s = objMenu.Tag.ToString
        ' The field at position 1 of the Tag is passed on as the SubMenu section number.
        Index = Opstarten.gsRALVORIAGeneral.GetField(s, 1)
        ' Any exception from the export is shown in a message together with its text, so it does
        ' not escape the click event.
        Try
            HandleMileStonesMenuClick(Index)
        Catch ex As Exception
            MsgBox(Opstarten.TEKST(4012) & " " & ex.Message.ToString, MsgBoxStyle.Information, Opstarten.gsSoftwareNaam)
        End Try
    End Sub

    ''' <summary>
    ''' Status values are read from the ini file again rather than from the Tag, so ini edits made
    ''' after the menu was built take effect here.
    ''' </summary>
    Public Sub HandleMileStonesMenuClick(ByVal Index As String)    'Index = Nr of Submenu in ini-File 
        Dim pathMileStones As String
        Dim iniMileStones As RALVORIA.General.iniFile
        pathMileStones = Opstarten.gsDirConfigCentraal & "MileStones.ini"
        iniMileStones = New RALVORIA.General.iniFile(pathMileStones)
        Dim SubMenuName As String

        ' The ini file is validated on the first click only. If validation fails, the flag stays
        ' True and the next click validates again.
        If Opstarten.gbMileStoneOpenFirstTime = True Then
            If Opstarten.gsRALVORIAMilestones.ValidateIniFile() = False Then Exit Sub
            Opstarten.gbMileStoneOpenFirstTime = False
        End If
        Dim APEXExportStatusInfo As RALVORIA.Applications.RALVORIA_Applications_Functions.APEXExportStatusInfo
        Dim ErrorInt As Integer
        Dim StatusCodeExported As String
        Dim Nr As Integer
        ' With a blank project name, the code shows a message, selects tree node "N1T1", focuses
        ' the name box and exports nothing.
        If Trim(Opstarten.frmInspectie.txtProjectnaam.Text) = "" Then
            MsgBox(Opstarten.TEKST(4006), MsgBoxStyle.Information, Opstarten.gsSoftwareNaam)
            Dim treeNodes As TreeNode() = Opstarten.frmInspectie.treeProject.Nodes.Find("N1T1", True)
            If treeNodes.Length > 0 Then
                Opstarten.frmInspectie.treeProject.SelectedNode = treeNodes(0)
                treeNodes(0).EnsureVisible()
                If Opstarten.frmInspectie.txtProjectnaam.CanFocus Then Opstarten.frmInspectie.txtProjectnaam.Focus()
            End If
            Exit Sub
        End If
        ' The project must validate and save before any export; on failure the form is re-enabled
        ' and the method stops.
        If Opstarten.frmInspectie.ProjectValideerEnSlaOp("OPSLAANDOORGAAN") = False Then
            Opstarten.frmInspectie.Enabled = True
            Exit Sub
        End If

        SubMenuName = iniMileStones.GetString("SubMenu" & Index, "Name", "")
        APEXExportStatusInfo.Status = iniMileStones.GetString("SubMenu" & Index, "Status", "")
        APEXExportStatusInfo.StatusCode = iniMileStones.GetString("SubMenu" & Index, "StatusCode", "")
        APEXExportStatusInfo.StatusMessage = RALVORIA.Applications.RALVORIA_Applications_Functions.StatusMessage.Niets
        APEXExportStatusInfo.ExportToApex = iniMileStones.GetString("SubMenu" & Index, "ExportToApex", "1")
        APEXExportStatusInfo.TimewaxStatusCode = iniMileStones.GetString("SubMenu" & Index, "TimewaxStatusCode", "")
        APEXExportStatusInfo.TimewaxStatusName = iniMileStones.GetString("SubMenu" & Index, "TimewaxStatusName", "")
        ' When no Timewax status name is set, the Timewax code is used as the name.
        If APEXExportStatusInfo.TimewaxStatusName = "" AndAlso APEXExportStatusInfo.TimewaxStatusCode <> "" Then APEXExportStatusInfo.TimewaxStatusName = APEXExportStatusInfo.TimewaxStatusCode
        If Opstarten.gsFlagTimewax <> "1" Then
            APEXExportStatusInfo.TimewaxStatusCode = ""
            APEXExportStatusInfo.TimewaxStatusName = ""
        End If
        ' Compares field 4 of each exported record with this StatusCode. At the first match the
        ' user is asked: No cancels, and Yes goes on without checking the remaining records.
        If APEXExportStatusInfo.ExportToApex <> "0" Then
            If Opstarten.giNrMileStonesExported > 0 Then
                For Nr = 1 To Opstarten.giNrMileStonesExported
                    StatusCodeExported = Opstarten.gsRALVORIAGeneral.GetField(Opstarten.gsMileStonesExported(Nr), 4)
                    If StatusCodeExported = APEXExportStatusInfo.StatusCode Then
                        Dim UserAnswer = MsgBox(Opstarten.TEKST(4023) & " '" & StatusCodeExported & "' " & Opstarten.TEKST(4024), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Opstarten.gsSoftwareNaam)
                        If UserAnswer = MsgBoxResult.No Then Exit Sub
                        Exit For
                    End If
                Next
            End If
        End If

        ' The form stays disabled with a wait cursor until the Finally block restores it, even if
        ' an exception occurs.
        Opstarten.frmInspectie.UseWaitCursor = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Opstarten.frmInspectie.Enabled = False
        Try

        If APEXExportStatusInfo.ExportToApex <> "0" Then
            ' The ASB file is unlocked for the write and send, and locked again after both
            ' branches.
            Database.LockAsbFile("UNLOCK", Opstarten.gsASBFilenaam)
            ErrorInt = 0
            ' ErrorMessage starts as a single-element array, because ErrorInt is 0, and is shared
            ' by the write and send calls.
            Dim ErrorMessage(ErrorInt) As String
            Dim OutputMileStones As String = Nothing
            Dim NewDirFileNamMilestonesError As String
            If Database.WriteApexOfASB(Opstarten.gsASBFilenaam, "2", APEXExportStatusInfo, True, "ExportMileStone", ErrorInt, ErrorMessage, OutputMileStones) = False Then
                'Foutmelding
                NewDirFileNamMilestonesError = ""
                NewDirFileNamMilestonesError = Opstarten.gsASBFilenaam.Substring(Opstarten.gsASBFilenaam.LastIndexOf("\") + 1)
                ' Takes the file name after the last backslash, drops its last four characters and
                ' adds a timestamp down to hundredths of a second. For proj.asb this gives
                ' <temp>proj_<yyyyMMddHHmmssff>_APEX.xml.
                NewDirFileNamMilestonesError = Opstarten.gsRALVORIAGeneral.ProperPath(System.IO.Path.GetTempPath) & NewDirFileNamMilestonesError.Substring(0, NewDirFileNamMilestonesError.Length - 4) & "_" & Format(Now, "yyyyMMddHHmmssff") & "_APEX.xml"
                Try
                    System.IO.File.Delete(NewDirFileNamMilestonesError)
                Catch ex As Exception

                End Try
            Else
                ' The return value of the send is ignored. A record is added only when
                ' StatusMessage is no longer Niets after the send.
                If System.IO.File.Exists(OutputMileStones) Then
                    'MileStone verzenden
                    If Opstarten.gsRALVORIAMilestones.SentDataMileStoneToReceiver(ErrorInt, ErrorMessage, OutputMileStones, APEXExportStatusInfo) = False Then

                    End If
                    If APEXExportStatusInfo.StatusMessage <> RALVORIA.Applications.RALVORIA_Applications_Functions.StatusMessage.Niets Then
                        With Opstarten.gsRALVORIAMilestones
                            .MilestonesAddRecordSub(Opstarten.giNrMileStonesExported, Opstarten.gsMileStonesExported, APEXExportStatusInfo, OutputMileStones, Opstarten.frmInspectie.lstviewMileStones, Opstarten.gsFlagMileStones, "")
                        End With
                    End If
                End If
            End If
            Database.LockAsbFile("LOCK", Opstarten.gsASBFilenaam)
            Try
                ' The exported XML is deleted once it has been sent, and delete errors are
                ' swallowed.
                If System.IO.File.Exists(OutputMileStones) Then
                    System.IO.File.Delete(OutputMileStones)
                End If
                Dim NewDirFileNam As String
                'Foutmelding
                NewDirFileNam = ""
                NewDirFileNam = Opstarten.gsASBFilenaam.Substring(Opstarten.gsASBFilenaam.LastIndexOf("\") + 1)
                ' The name is built the same way as in the error branch, with a fresh timestamp.
                NewDirFileNam = Opstarten.gsRALVORIAGeneral.ProperPath(System.IO.Path.GetTempPath) & NewDirFileNam.Substring(0, NewDirFileNam.Length - 4) & "_" & Format(Now, "yyyyMMddHHmmssff") & "_APEX.xml"
                Try
                    If System.IO.File.Exists(NewDirFileNam) Then
                        System.IO.File.Delete(NewDirFileNam)
                    End If
                Catch ex As Exception

                End Try
            Catch ex As Exception

            End Try
        End If
        ' This step runs whether or not ExportToApex is "0", but only when a Timewax code is left
        ' after the global flag check.
        If APEXExportStatusInfo.TimewaxStatusCode <> "" Then
            'Timewax ExportStatus
            Dim e As Object
            Dim ea As System.EventArgs = Nothing
            ' A pipe-delimited command is passed as the sender to the form's Timewax button
            ' handler. That handler reports back through gsResultSetStatusInTimewax, which is
            ' cleared first so an old result is not taken as success.
            e = "ExportStatusToTimeWax|" & Index & "|" & APEXExportStatusInfo.TimewaxStatusName & "|"
            Opstarten.gsResultSetStatusInTimewax = ""
            Opstarten.frmInspectie.btnTimewaxAddCalendarItem_Click(e, ea)
            ' A result starting with "TRUE|", in any case, counts as success and is recorded with
            ' the "STATUSTIMEWAX" marker and no output file.
            If Opstarten.gsResultSetStatusInTimewax.ToLower.StartsWith("TRUE|".ToLower) Then
                With Opstarten.gsRALVORIAMilestones
                    .MilestonesAddRecordSub(Opstarten.giNrMileStonesExported, Opstarten.gsMileStonesExported, APEXExportStatusInfo, "", Opstarten.frmInspectie.lstviewMileStones, Opstarten.gsFlagMileStones, "STATUSTIMEWAX")
                End With
            End If
        End If

        Finally
        Opstarten.frmInspectie.UseWaitCursor = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Opstarten.frmInspectie.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Restores the default cursor, re-enables the main form and releases the progress window. It
    ''' can also clear the shared Timewax instance.
    ''' </summary>
    Public Sub CloseTimewaxExport(ByRef lvVoortgang As RALVORIA.General.Voortgang, Optional ResetTimewaxInstance As Boolean = True)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Application.UseWaitCursor = False
        Opstarten.frmInspectie.Enabled = True
        ' Lets pending window messages be processed before the progress window is closed.
        Application.DoEvents()
        ' Errors are ignored here so that a progress window that is Nothing or already closed does
        ' not stop the cleanup. Because the parameter is ByRef, the caller's reference is set to
        ' Nothing.
        On Error Resume Next
        lvVoortgang.Close()
        lvVoortgang.Dispose()
        lvVoortgang = Nothing
        On Error GoTo 0
        ' By default the global Timewax object is released; pass False to keep it for a later
        ' export.
        If ResetTimewaxInstance = True Then
            If Not IsNothing(Opstarten.gsRALVORIATimewax) Then
                Opstarten.gsRALVORIATimewax = Nothing
            End If
        End If

    End Sub
End Module
