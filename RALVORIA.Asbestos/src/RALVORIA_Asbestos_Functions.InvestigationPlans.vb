Imports System.IO

Partial Public Class RALVORIA_Asbestos_Functions

    Private Const InvestigationPlansFile As String = "OnderzoeksOpzet.ini"

    ''' <summary>
    ''' Reads the investigation plans from OnderzoeksOpzet.ini: [General] NumberOfPlans, then one
    ''' section [PlanN] a plan. Plans are 1-based; element 0 is an empty plan. Every plan needs a
    ''' UniqueID and a Description. A missing or incorrect file shows a message and gives False.
    ''' </summary>
    Public Function ReadInvestigationPlans(ByRef NrInvestigationPlans As Integer, ByRef InvestigationPlans() As InvestigationPlan) As Boolean
        NrInvestigationPlans = 0
        ReDim InvestigationPlans(0)
        InvestigationPlans(0) = EmptyPlan()
        If Not mbActivated Then Return False

        Dim lsFile As String = ConfigFile(InvestigationPlansFile)
        Dim lbCorrect As Boolean = File.Exists(lsFile)
        If lbCorrect Then
            Dim lIni As New RALVORIA.General.iniFile(lsFile)
            Dim liCount As Integer = 0
            Integer.TryParse(lIni.GetString("General", "NumberOfPlans", "0"), liCount)
            If liCount < 1 Then lbCorrect = False
            ReDim InvestigationPlans(Math.Max(liCount, 0))
            InvestigationPlans(0) = EmptyPlan()
            For liPlan As Integer = 1 To liCount
                Dim lsSection As String = "Plan" & liPlan.ToString
                Dim lPlan As InvestigationPlan = EmptyPlan()
                With lPlan
                    .UniqueID = lIni.GetString(lsSection, "UniqueID", "")
                    .Type = lIni.GetString(lsSection, "Type", "")
                    .Description = lIni.GetString(lsSection, "Description", "")
                    .ShortDescription = lIni.GetString(lsSection, "ShortDescription", .Description)
                    .Overview = lIni.GetString(lsSection, "Overview", .Description)
                    .Pre2017 = lIni.GetString(lsSection, "Pre2017", "0")
                    .NEN2991 = lIni.GetString(lsSection, "NEN2991", "0")
                    .ShowHide = lIni.GetString(lsSection, "ShowHide", "")
                    .ShowHideRapportage = lIni.GetString(lsSection, "ShowHideRapportage", "")
                    .TranslationINV = lIni.GetString(lsSection, "TranslationINV", "")
                    .TranslationRAP = lIni.GetString(lsSection, "TranslationRAP", "")
                    .TranslationRAPMOD = lIni.GetString(lsSection, "TranslationRAPMOD", "")
                    .ReikwijdteFile = lIni.GetString(lsSection, "ReikwijdteFile", "")
                    .AanleidingFile = lIni.GetString(lsSection, "AanleidingFile", "")
                    .TypeVelsaviaFile = lIni.GetString(lsSection, "TypeVelsaviaFile", "")
                    .SoortVelsaviaFile = lIni.GetString(lsSection, "SoortVelsaviaFile", "")
                    .OppervlakteStructuurFile = lIni.GetString(lsSection, "OppervlakteStructuurFile", "")
                    .OppervlakteConditieFile = lIni.GetString(lsSection, "OppervlakteConditieFile", "")
                    .ShowDocumentAtProjectStartup = lIni.GetString(lsSection, "ShowDocumentAtProjectStartup", "")
                    .ShowFormAtProjectStartup = lIni.GetString(lsSection, "ShowFormAtProjectStartup", "")
                    ' Own forms are listed with "|" between them: "Form A|Form B".
                    For Each lsForm As String In lIni.GetString(lsSection, "OwnForms", "").Split("|"c)
                        If lsForm.Trim <> "" Then
                            .NrOwnForms += 1
                            ReDim Preserve .OwnForms(.NrOwnForms)
                            .OwnForms(.NrOwnForms) = lsForm.Trim
                        End If
                    Next
                    If .UniqueID = "" OrElse .Description = "" Then lbCorrect = False
                End With
                InvestigationPlans(liPlan) = lPlan
            Next
            If lbCorrect Then NrInvestigationPlans = liCount
        End If

        If Not lbCorrect Then
            ToLog("ReadInvestigationPlans: " & lsFile & " missing or incorrect")
            MsgBox("Het INI-bestand voor de onderzoeksopzet '" & InvestigationPlansFile & "' bestaat niet of is niet correct!", MsgBoxStyle.Exclamation, SoftwareName)
            Return False
        End If
        Return True
    End Function

    Private Shared Function EmptyPlan() As InvestigationPlan
        Dim lPlan As New InvestigationPlan
        With lPlan
            .UniqueID = "" : .Type = "" : .Description = "" : .ShortDescription = "" : .Overview = ""
            .Pre2017 = "0" : .NEN2991 = "0" : .ShowHide = "" : .ShowHideRapportage = ""
            .TranslationINV = "" : .TranslationRAP = "" : .TranslationRAPMOD = ""
            .ReikwijdteFile = "" : .AanleidingFile = "" : .TypeVelsaviaFile = "" : .SoortVelsaviaFile = ""
            .OppervlakteStructuurFile = "" : .OppervlakteConditieFile = ""
            .ShowDocumentAtProjectStartup = "" : .ShowFormAtProjectStartup = ""
            .NrOwnForms = 0
            ReDim .OwnForms(0)
        End With
        Return lPlan
    End Function

    ''' <summary>
    ''' The plan of a project from its header fields 56 (the plan's UniqueID, or "AddDef" when no
    ''' plan was chosen) and 57 ("1" for a complex). Without an ID the project predates the plans, and
    ''' its inventory type A or B picks the PRE2017TYPEA or PRE2017TYPEB plan. "AddDef", or an ID
    ''' that is no longer configured, gives the first current plan. -1 only when there are none.
    ''' IsComplex tells the caller whether field 57 marks a complex.
    ''' </summary>
    Public Function GetInvestigationPlanSelected(ByVal PlanID As String, ByVal SubProject As String, ByRef IsComplex As Boolean, ByVal NrInvestigationPlans As Integer, ByVal InvestigationPlans() As InvestigationPlan, ByVal TypeInventarisatie As String) As Integer
        IsComplex = (SubProject = "1")
        If NrInvestigationPlans < 1 Then Return -1
        PlanID = If(PlanID, "").Trim
        If PlanID <> "" AndAlso PlanID.ToLower <> "adddef" Then
            For liPlan As Integer = 1 To NrInvestigationPlans
                If InvestigationPlans(liPlan).UniqueID.ToLower = PlanID.ToLower Then Return liPlan
            Next
        ElseIf PlanID = "" Then
            Dim lsType As String = ""
            If If(TypeInventarisatie, "").Trim.ToUpper.StartsWith("A") Then lsType = "PRE2017TYPEA"
            If If(TypeInventarisatie, "").Trim.ToUpper.StartsWith("B") Then lsType = "PRE2017TYPEB"
            For liPlan As Integer = 1 To NrInvestigationPlans
                If InvestigationPlans(liPlan).Type.ToUpper = lsType Then Return liPlan
            Next
        End If
        For liPlan As Integer = 1 To NrInvestigationPlans
            If InvestigationPlans(liPlan).Pre2017 <> "1" Then Return liPlan
        Next
        Return 1
    End Function

    ''' <summary>
    ''' Fills the combo with the descriptions of the plans a new project may take: no pre-2017
    ''' plan, and for a complex no NEN2991 plan. The text shown before stays selected when it is
    ''' still offered, else the first entry. Outside "CHANGEOPTION" mode the chosen plan is handed
    ''' to the combo's change handler through NietReagerenOpzetChangeIndex.
    ''' </summary>
    Public Sub SetInvestigationPlanToCombobox(ByVal ComboBox As ComboBox, ByVal TypeComplex As Boolean, ByRef InvestigationPlanSelected As Integer, ByVal NrInvestigationPlans As Integer, ByVal InvestigationPlans() As InvestigationPlan, ByVal Mode As String)
        Dim lsPrevious As String = ComboBox.Text
        Dim liPlans As New List(Of Integer)
        miNietReagerenOpzetChangeIndex = -1
        ComboBox.Items.Clear()
        For liPlan As Integer = 1 To NrInvestigationPlans
            With InvestigationPlans(liPlan)
                If .Pre2017 = "1" Then Continue For
                If TypeComplex AndAlso .NEN2991 = "1" Then Continue For
                ComboBox.Items.Add(.Description)
                liPlans.Add(liPlan)
            End With
        Next
        InvestigationPlanSelected = -1
        If liPlans.Count = 0 Then Exit Sub
        Dim liItem As Integer = 0
        For liIndex As Integer = 0 To ComboBox.Items.Count - 1
            If ComboBox.Items(liIndex).ToString.ToLower = lsPrevious.ToLower Then liItem = liIndex
        Next
        InvestigationPlanSelected = liPlans(liItem)
        If Mode <> "CHANGEOPTION" Then miNietReagerenOpzetChangeIndex = InvestigationPlanSelected
        ComboBox.SelectedIndex = liItem
    End Sub

    ''' <summary>
    ''' Shows the plan of the open project: its description in the label and as the only entry of
    ''' the combo. A pre-2017 project shows its inventory type instead.
    ''' </summary>
    Public Sub SetTypeInventarisaties(ByVal Label As Label, ByVal ComboBox As Control, ByVal InvestigationPlanSelected As Integer, ByVal NrInvestigationPlans As Integer, ByVal InvestigationPlans() As InvestigationPlan, ByVal TypeInventarisatie As String)
        ' The inspection form shows the plan in a label, other forms offer it in a combo box.
        Dim lCombo As ComboBox = TryCast(ComboBox, ComboBox)
        If Not IsNothing(lCombo) Then lCombo.Items.Clear() Else ComboBox.Text = ""
        Label.Text = ""
        If InvestigationPlanSelected < 1 OrElse InvestigationPlanSelected > NrInvestigationPlans Then Exit Sub
        With InvestigationPlans(InvestigationPlanSelected)
            If .Pre2017 = "1" Then
                Label.Text = .ShortDescription & " " & If(TypeInventarisatie, "")
            Else
                Label.Text = .Description
            End If
            If IsNothing(lCombo) Then
                ComboBox.Text = .Description
            Else
                lCombo.Items.Add(.Description)
                lCombo.SelectedIndex = 0
            End If
        End With
    End Sub

#Region "Lists Doel rapport and Omvang (reikwijdte)"

    Private Const DoelRapportFile As String = "DoelVanHetOnderzoek.dat"
    Private Const OmvangFile As String = "BEREIK.DAT"

    ''' <summary>
    ''' Loads the report purposes from DoelVanHetOnderzoek.dat, the first field of each line.
    ''' KeepItems adds them to what the list holds.
    ''' </summary>
    Public Sub DoelRapportLoadListbox(ByVal ListBox As ListBox, ByVal InvestigationPlanSelected As Integer, ByVal NrInvestigationPlans As Integer, ByVal InvestigationPlans() As InvestigationPlan, ByVal KeepItems As Boolean)
        LoadListbox(ListBox, ConfigFile(DoelRapportFile), KeepItems)
    End Sub

    ''' <summary>
    ''' Loads the scopes from the plan's ReikwijdteFile, else from BEREIK.DAT.
    ''' </summary>
    Public Sub OmvangLoadListbox(ByVal ListBox As ListBox, ByVal InvestigationPlanSelected As Integer, ByVal NrInvestigationPlans As Integer, ByVal InvestigationPlans() As InvestigationPlan, ByVal KeepItems As Boolean)
        Dim lsPlanFile As String = ""
        If InvestigationPlanSelected > 0 AndAlso InvestigationPlanSelected <= NrInvestigationPlans Then lsPlanFile = InvestigationPlans(InvestigationPlanSelected).ReikwijdteFile
        LoadListbox(ListBox, PlanFile(lsPlanFile, OmvangFile), KeepItems)
    End Sub

    Public Sub DoelRapportSetListbox(ByVal Value As String, ByVal ListBox As ListBox, ByVal InvestigationPlanSelected As Integer, ByVal NrInvestigationPlans As Integer, ByVal InvestigationPlans() As InvestigationPlan)
        SetListbox(Value, ListBox)
    End Sub

    Public Sub OmvangSetListbox(ByVal Value As String, ByVal ListBox As ListBox, ByVal InvestigationPlanSelected As Integer, ByVal NrInvestigationPlans As Integer, ByVal InvestigationPlans() As InvestigationPlan)
        SetListbox(Value, ListBox)
    End Sub

    Public Sub DoelRapportSaveListbox(ByRef Value As String, ByVal ListBox As ListBox, ByVal InvestigationPlanSelected As Integer, ByVal NrInvestigationPlans As Integer, ByVal InvestigationPlans() As InvestigationPlan)
        Value = SaveListbox(ListBox)
    End Sub

    Public Sub OmvangSaveListbox(ByRef Value As String, ByVal ListBox As ListBox, ByVal InvestigationPlanSelected As Integer, ByVal NrInvestigationPlans As Integer, ByVal InvestigationPlans() As InvestigationPlan)
        Value = SaveListbox(ListBox)
    End Sub

    Private Sub LoadListbox(ByVal ListBox As ListBox, ByVal FileName As String, ByVal KeepItems As Boolean)
        If Not KeepItems Then ListBox.Items.Clear()
        For Each lsLine As String In ReadLines(FileName)
            ListBox.Items.Add(GetField(lsLine, 1))
        Next
    End Sub

    ''' <summary>
    ''' Selects the stored choices. A value is "F=" and the chosen texts, each closed by "#":
    ''' "F=Sloop#Renovatie#". An older value holds 1-based item numbers instead: "2#3#".
    ''' </summary>
    Private Sub SetListbox(ByVal Value As String, ByVal ListBox As ListBox)
        ListBox.ClearSelected()
        Value = If(Value, "")
        Dim lbTexts As Boolean = Value.ToUpper.StartsWith("F=")
        If lbTexts Then Value = Value.Substring(2)
        For Each lsEntry As String In Value.Split("#"c)
            If lsEntry.Trim = "" Then Continue For
            Dim liItem As Integer = -1
            For liIndex As Integer = 0 To ListBox.Items.Count - 1
                If ListBox.Items(liIndex).ToString.ToLower = lsEntry.Trim.ToLower Then liItem = liIndex
            Next
            Dim liNumber As Integer
            If liItem < 0 AndAlso Not lbTexts AndAlso Integer.TryParse(lsEntry.Trim, liNumber) AndAlso liNumber >= 1 AndAlso liNumber <= ListBox.Items.Count Then liItem = liNumber - 1
            If liItem > -1 Then ListBox.SetSelected(liItem, True)
        Next
    End Sub

    Private Function SaveListbox(ByVal ListBox As ListBox) As String
        If ListBox.SelectedItems.Count = 0 Then Return ""
        Dim lsValue As String = "F="
        For Each lItem As Object In ListBox.SelectedItems
            lsValue &= lItem.ToString & "#"
        Next
        Return lsValue
    End Function

#End Region

End Class
