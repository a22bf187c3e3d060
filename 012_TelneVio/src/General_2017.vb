''' <summary>
''' Creates the RALVORIA component libraries and keeps them in shared globals: applications,
''' asbestos, milestones, QR download, postcode lookup and graphics marker. It also lays out the
''' large text-input form and restores its splitter, and colours project-tree nodes. Each component
''' is loaded through a pair of methods. A Sub calls the library constructor, which reports access
''' through a ByRef flag. A Function wraps that Sub in a Try and turns the outcome into True or
''' False. Where the Function checks the flag, a refused key and an exception both give False; where
''' it does not, only an exception does.
''' </summary>
Module General_2017
    ''' <summary>
    ''' The startup-document code reads the element at giInvestigationPlanSelected for per-plan
    ''' overrides, inside a Try, so an unfilled array or an invalid index falls back to the general
    ''' settings.
    ''' </summary>
    Public gsInvestigationPlan() As RALVORIA.Asbestos.RALVORIA_Asbestos_Functions.InvestigationPlan
    Public giNrInvestigationPlans As Int32

    Public gcColorNodeDisabled As System.Drawing.Color = System.Drawing.Color.LightGray
    ''' <summary>
    ''' Has no initializer, so it starts as Color.Empty; a tree node whose ForeColor is empty is
    ''' drawn in the tree's own ForeColor.
    ''' </summary>
    Public gcColorNodeEnabled As System.Drawing.Color

    ''' <summary>
    ''' Returns False only when constructing the instance throws; the access flag set by the
    ''' constructor is not looked at, so a refused key still gives True.
    ''' </summary>
    Public Function LoadInstanceApplicationDLL(DirConfigCentral As String) As Boolean
        'oct-2025
        Try
            LoadInstanceApplicationDLLSub(DirConfigCentral)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub LoadInstanceApplicationDLLSub(DirConfigCentral As String)
        'oct-2025
        Dim lbAccessGranted As Boolean

        gsRALVORIAApplications = New RALVORIA.Applications.RALVORIA_Applications_Functions("YOUR-APPLICATIONS-ACCESS-KEY", lbAccessGranted, DirConfigCentral)
    End Sub
    ''' <summary>
    ''' MakeDataDump arrives as a String and is converted to Boolean when passed to the Sub. A
    ''' string that is neither a Boolean nor a number makes that conversion throw, and the Catch
    ''' turns this into False, as it does a refused key.
    ''' </summary>
    Public Function LoadInstanceAsbestosDLL(DirConfigCentral As String, DirConfig As String, NameLogFile As String, MakeDataDump As String) As Boolean
        'oct-2025
        Dim lbAccessGranted As Boolean

        Try
            LoadInstanceAsbestosDLLSub(DirConfigCentral, DirConfig, NameLogFile, MakeDataDump, lbAccessGranted)
            If Not lbAccessGranted Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub LoadInstanceAsbestosDLLSub(DirConfigCentral As String, DirConfig As String, NameLogFile As String, MakeDataDump As Boolean, ByRef lbResult As Boolean)
        ' The constructor fills lbResult itself through ByRef, so it tells whether the access key
        ' was accepted, and the caller's Function checks it.
        gsRALVORIAAsbestos = New RALVORIA.Asbestos.RALVORIA_Asbestos_Functions("YOUR-ASBESTOS-ACCESS-KEY", lbResult, DirConfigCentral, DirConfig, NameLogFile, MakeDataDump)
        If lbResult Then
            ' The log path is set only on a granted instance. It is gated by gbMakeDataDump and
            ' built from gsDirConfig and gsNameLogFile, not from the MakeDataDump, DirConfig and
            ' NameLogFile arguments.
            If gbMakeDataDump Then
                gsRALVORIAAsbestos.LogFile = gsDirConfig & gsNameLogFile
            End If
        End If
    End Sub

    ''' <summary>
    ''' False when the constructor refuses the key or throws; the QR download loader below works the
    ''' same way.
    ''' </summary>
    Public Function LoadInstanceMilestonesDLL(DirConfigCentral As String) As Boolean
        'apr-2025
        Dim lbAccessGranted As Boolean

        Try
            LoadInstanceMilestonesDLLSub(DirConfigCentral, lbAccessGranted)
            If Not lbAccessGranted Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub LoadInstanceMilestonesDLLSub(DirConfigCentral As String, ByRef lbResult As Boolean)
        'apr-2025
        gsRALVORIAMilestones = New RALVORIA.Applications.RALVORIA_Milestones_Functions("YOUR-MILESTONES-ACCESS-KEY", lbResult, DirConfigCentral)
    End Sub

    Public Function LoadInstanceQRDownloadDLL(DirConfigCentral As String) As Boolean
        'okt-2025
        Dim lbAccessGranted As Boolean

        Try
            LoadInstanceQRDownloadDLLSub(DirConfigCentral, lbAccessGranted)
            If Not lbAccessGranted Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub LoadInstanceQRDownloadDLLSub(DirConfigCentral As String, ByRef lbResult As Boolean)
        'okt-2025
        gsGCSQRDownload = New RALVORIA.Applications.RALVORIA_QRDownload_Functions("YOUR-QRDOWNLOAD-ACCESS-KEY", lbResult, DirConfigCentral)
    End Sub
    'maa-2018
    Public Sub SetNodesDisabledComplex(ByRef Form As Inspectie)

        ' Only complex projects get this colouring; otherwise the tree is left as it is.
        If Not gbComplex Then Exit Sub
        ' Find searches the whole tree, but the colouring below reaches N2 as a direct child of
        ' N0. N2 must sit there, or the key indexers return Nothing and the property access
        ' throws.
        Dim N() As System.Windows.Forms.TreeNode = Form.treeProject.Nodes.Find("N2", True)
        Dim lcColor As System.Drawing.Color
        If N.Length > 0 Then
            ' When giNr3Records is below 1 the whole N2 branch is greyed; otherwise it gets the
            ' enabled colour.
            If giNr3Records < 1 Then
                lcColor = gcColorNodeDisabled
            Else
                lcColor = gcColorNodeEnabled
            End If

            ' N2 and its descendants down to three levels below it get the same colour; deeper
            ' nodes keep theirs.
            Form.treeProject.Nodes("N0").Nodes("N2").ForeColor = lcColor
            If Form.treeProject.Nodes("N0").Nodes("N2").Nodes.Count > 0 Then
                For i As Int32 = 0 To Form.treeProject.Nodes("N0").Nodes("N2").Nodes.Count - 1
                    Form.treeProject.Nodes("N0").Nodes("N2").Nodes(i).ForeColor = lcColor
                    If Form.treeProject.Nodes("N0").Nodes("N2").Nodes(i).Nodes.Count > 0 Then
                        For j As Int32 = 0 To Form.treeProject.Nodes("N0").Nodes("N2").Nodes(i).Nodes.Count - 1
                            Form.treeProject.Nodes("N0").Nodes("N2").Nodes(i).Nodes(j).ForeColor = lcColor
                            If Form.treeProject.Nodes("N0").Nodes("N2").Nodes(i).Nodes(j).Nodes.Count > 0 Then
                                For k As Int32 = 0 To Form.treeProject.Nodes("N0").Nodes("N2").Nodes(i).Nodes(j).Nodes.Count - 1
                                    Form.treeProject.Nodes("N0").Nodes("N2").Nodes(i).Nodes(j).Nodes(k).ForeColor = lcColor
                                Next
                            End If
                        Next
                    End If
                Next
            End If
        End If
        ' This runs after the branch loop, so for N2T22, a child of N2, it overrides the colour
        ' just given. The node is greyed when no KEYFLD entry from 1 to NFLDS equals "2", even if
        ' the branch was enabled.
        N = Form.treeProject.Nodes.Find("N2T22", True)
        If N.Length > 0 Then
            Dim iNr16Fracties As Int32 = 0
            ' The counter stops at 1 because of Exit For, so it only records whether such an entry
            ' exists; with NFLDS 0 it stays 0 and the node is greyed.
            If NFLDS > 0 Then
                For i As Int32 = 1 To NFLDS
                    If KEYFLD(i) = "2" Then
                        iNr16Fracties = iNr16Fracties + 1
                        Exit For
                    End If
                Next
            End If
            If iNr16Fracties < 1 Then
                Form.treeProject.Nodes("N0").Nodes("N2").Nodes("N2T22").ForeColor = gcColorNodeDisabled
            End If
        End If

    End Sub
    ''' <summary>
    ''' The access flag is discarded, so this returns False only when the constructor throws.
    ''' </summary>
    Public Function LoadInstancePoscodeNLFunctions() As Boolean
        Try
            LoadInstancePoscodeNLFunctionsSub()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub LoadInstancePoscodeNLFunctionsSub()
        Dim lbAccessGranted As Boolean
        gsRALVORIAPostcodeNLFunctions = New RALVORIA.General.RALVORIA_PostcodeNL_Functions("YOUR-POSTCODENL-ACCESS-KEY", lbAccessGranted)
    End Sub

    ''' <summary>
    ''' Places the text box and the standard-text list, then puts the splitter at the position
    ''' stored by SaveSplitterInvoerGroot.
    ''' </summary>
    Public Sub SetSplitterInvoerGroot(ByRef frmInvoerGroot As InvoerGroot)
        'set elements
        With frmInvoerGroot
            With .txtGroot
                .Width = frmInvoerGroot.splitMain.Width - 20
                .Height = 250
                .Left = 10
                .Top = 5
            End With
            With .filStandaardTeksten
                .Width = frmInvoerGroot.txtGroot.Width
                .Height = 164
                .Left = 10
                .Top = 45
            End With
            'set splitter
            With .splitMain
                ' Set before the ini is read, so 262 stays in place when the saved value can't be
                ' parsed or the control rejects it; the Catch swallows both cases.
                .SplitterDistance = 262
                .Panel1MinSize = 50
                .Panel2MinSize = 100
                .SplitterWidth = 5

                Dim liSplitterDistance As Int32 = 262
                Try
                    liSplitterDistance = CInt(IniFileVelsaviaIni.GetString("Last", "InvoerGrootSplitter", "262"))
                    ' The bounds match Panel1MinSize and Panel2MinSize. With a splitter height of
                    ' 500, a saved 300 is used, while 30 or 450 fall back to 262.
                    If liSplitterDistance < 50 Or liSplitterDistance > .Height - 100 Then
                        liSplitterDistance = 262
                    End If
                    .SplitterDistance = liSplitterDistance
                Catch ex As Exception

                End Try
            End With
        End With

    End Sub
    ''' <summary>
    ''' Stores the current distance under the same section and key that SetSplitterInvoerGroot
    ''' reads.
    ''' </summary>
    Public Sub SaveSplitterInvoerGroot(ByRef frmInvoerGroot As InvoerGroot)
        'save position
        IniFileVelsaviaIni.WriteString("Last", "InvoerGrootSplitter", frmInvoerGroot.splitMain.SplitterDistance.ToString)
    End Sub
    ''' <summary>
    ''' Like the other loaders, but each step is written with ToDump, including the exception
    ''' message, so a failed load can be traced.
    ''' </summary>
    Public Function LoadInstanceGraphicsMarkerPlusDLL(DirConfigCentral As String) As Boolean
        'dec-2025
        Dim lbAccessGranted As Boolean

        Try
            ToDump("LoadInstanceGraphicsMarkerPlusDLL A")
            LoadInstanceGraphicsMarkerPlusDLLSub(DirConfigCentral, lbAccessGranted)
            ToDump("LoadInstanceGraphicsMarkerPlusDLL B")
            If Not lbAccessGranted Then
                ToDump("LoadInstanceGraphicsMarkerPlusDLL Result FALSE")
                Return False
            End If
            ToDump("LoadInstanceGraphicsMarkerPlusDLL Result TRUE")
            Return True
        Catch ex As Exception
            ToDump("LoadInstanceGraphicsMarkerPlusDLL Error=" & ex.Message)
            Return False
        End Try
    End Function
    Public Sub LoadInstanceGraphicsMarkerPlusDLLSub(DirConfigCentral As String, ByRef lbResult As Boolean)
        'dec-2025
        Dim lsTempFileForDump As String = ""
        ' The library gets a log-file path only when data dumping is on; otherwise it gets an
        ' empty string.
        If gbMakeDataDump Then lsTempFileForDump = gsDirConfig & gsNameLogFile
        ToDump("LoadInstanceGraphicsMarkerPlusDLLSub DumpTemp=" & lsTempFileForDump)
        gsRALVORIAGraphicsMarkerPlusGeneral = New RALVORIA.GraphicsMarkerPlus.RALVORIA_GraphicsMarkerPlus_Functions("YOUR-GRAPHICSMARKERPLUS-ACCESS-KEY", lbResult, DirConfigCentral, 0, 0, lsTempFileForDump)
    End Sub
End Module
