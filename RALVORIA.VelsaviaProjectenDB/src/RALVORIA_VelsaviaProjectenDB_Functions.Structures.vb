''' <summary>
''' The project data that is kept in the database. Each structure is stored in the table of the same
''' name (VelsaviaProjectenDB.sql): every String, Boolean and Integer field is a column, arrays of
''' structures are rows of their own table that point back to their parent.
''' </summary>
Partial Public Class RALVORIA_VelsaviaProjectenDB_Functions

    ''' <summary>
    ''' One row of the project list (table inventarisaties, the grid of the main window).
    ''' </summary>
    Public Structure VelsaviaProjectenDBProjectList
        ''' <summary>
        ''' SaveNewProjecttoCloud passes these fields one by one in the order of its ListColumns,
        ''' not by reflection. A field added here therefore needs a column name there at the same
        ''' position. APRFile and APRFileLocation are written to the columns AsbFile and
        ''' AsbFileLocation.
        ''' </summary>
        Dim ProjectCode As String
        Dim Type As String
        Dim Status As String
        Dim Inspecteur As String
        Dim Opdrachtgever As String
        Dim Locatie As String
        Dim Plaatsnaam As String
        Dim InvPlan As String
        Dim InvPlanCode As String
        Dim Complex As String
        Dim Pre2017 As String
        ''' <summary>
        ''' Archief is the value LoadCloudItems filters on and ArchiveProject sets.
        ''' SaveNewProjecttoCloud also overwrites the stored Archief with whatever this field holds,
        ''' because its update part covers every column except ProjectCode.
        ''' </summary>
        Dim Archief As String
        Dim ArchiefFolder As String
        Dim APRFile As String
        Dim APRFileLocation As String
        Dim LAVSZaaknummer As String
        Dim LAVSProjectcode As String
        Dim NEN2991 As String
    End Structure

    ''' <summary>
    ''' A project as one version in the database: GetLastVersionProject returns the newest.
    ''' </summary>
    Public Structure APRDataStructure_TOTAL
        ''' <summary>
        ''' lsProject goes to table project, which numbers the versions. Its row id is the ProjectID
        ''' under which every other row of that version is stored.
        ''' </summary>
        Dim lsProject As APRDataStructure_Project
        ''' <summary>
        ''' saveProjectInfo and GetLastVersionProject handle the fields of this structure by name,
        ''' not by reflection. A field added here is neither stored nor loaded until both methods
        ''' are extended.
        ''' </summary>
        Dim lstAPRDataInventory As List(Of APRDataStructure_Inventory)
        ''' <summary>
        ''' Single structures such as this one are saved as a one-element array, so each version
        ''' holds exactly one row for them even when all fields are empty. Loading takes the first
        ''' row, or a default structure when there is none.
        ''' </summary>
        Dim lsAPRDataDeskresearch As APRDataStructure_Deskresearch
        ''' <summary>
        ''' Arrays and lists become rows of their own table. A Nothing array stores no rows and
        ''' loads back as an empty array, not as Nothing.
        ''' </summary>
        Dim lsAPRDataDeskResearchSources() As APRDataStructure_DeskResearchSources
        Dim lsAPRDataInterviews() As APRDataStructure_Interviews
        Dim lsAPRDataLAVS As APRDataStructure_LAVS
        Dim lsAPRDataAnswerExtraQuestions() As APRDataStructure_AnswerExtraQuestions
        Dim lsAPRDataOwner As APRDataStructure_CompanyData
        Dim lsAPRDataClient As APRDataStructure_CompanyData
        Dim lsAPRDataLocationUsage As APRDataStructure_LocationUsage
        Dim lsAPRDataOrder As APRDataStructure_OrderInformation
        Dim lsAPRDataPrevInventarisations() As APRDataStructure_PreviousInventory
        Dim lsAPRDataExclusions() As APRDataStructure_LimitationExclusion
        Dim lsAPRDataLimitations() As APRDataStructure_LimitationExclusion
        Dim lsAPRDataSuspectedMaterials() As APRDataStructure_LimitationExclusion
        Dim lsAPRDataNotesAndAppointments() As APRDataStructure_NotesAndAppointments
        Dim lsAPRDataPhotoInfo() As AdditionalFilesInfo
        Dim lsAPRDataAnalysisOrders() As APRDataStructure_AnalysisOrders
        Dim lsAnalyseProjecten As Object
        Dim lsAnalyseMonsters As Object
        Dim lsAnalyseResultaten As Object
        ''' <summary>
        ''' saveComplex, saveSubComplex and saveSubLocation store the complex, subcomplexes,
        ''' addresses and sublocations after saveProjectInfo, under the ProjectID it returned.
        ''' GetLastVersionProject loads them together with the rest in one call.
        ''' </summary>
        Dim lsAPRDataComplex As APRDataStructure_Complex
        Dim lsAPRDataSubComplex() As APRDataStructure_SubComplex
        Dim lsAPRDataLocation() As APRDataStructure_Location
        Dim lsAPRDataSubLocation() As APRDataStructure_SubLocation
        ''' <summary>
        ''' SourceTemplates (saved by saveProjectInfo) and SourcesMatrix (saved by
        ''' SaveSourcesMatrix) are both stored with ParentID 0, so only their Kind, Template or
        ''' Matrix, separates them.
        ''' </summary>
        Dim SourceTemplates() As APRDataStructure_Source
        Dim SourcesMatrix() As APRDataStructure_Source
        ''' <summary>
        ''' Matrix lines are reloaded in their array order through the Position column.
        ''' </summary>
        Dim lsMatrix() As APRDataStructure_Matrix
    End Structure

    ''' <summary>
    ''' This is not a row type. saveProjectInfo writes these two fields to table project together
    ''' with a version number and NOW(), and GetLastVersionProject reads them back from the newest
    ''' version.
    ''' </summary>
    Public Structure APRDataStructure_Project
        Dim ProjectCode As String
        Dim ShortDescription As String
    End Structure

    ''' <summary>
    ''' Stored in table inventory, which is the type name without APRDataStructure_ in lower case.
    ''' Each element of lstAPRDataInventory becomes one row, with Position 0, 1, ... in list order.
    ''' </summary>
    Public Structure APRDataStructure_Inventory
        Dim GUID As String
        Dim Report As String
        Dim TypeOfInventoryUniqueID As String
        Dim ExtraFieldsComplexAddresses As String
        Dim TechnicalResponsible As String
        ''' <summary>
        ''' Boolean and Integer fields are columns just like the strings. On load,
        ''' Convert.ChangeType turns the column value into the field type, and a NULL column leaves
        ''' False or 0.
        ''' </summary>
        Dim WorkPlanInAccordance As Boolean
        Dim WorkPlanInAccordanceDescription As String
        Dim PersonalSafetyEquipmentAvailable As Boolean
        Dim PersonalSafetyEquipmentAvailableDescription As String
        Dim CompleteIncomplete As String
        Dim RiskAssessment As String
        Dim ResearchScale As String
        Dim ResearchScaleSummary As String
        Dim ResearchScaleDescription As String
        Dim ResearchScaleNamely As String
        Dim SubjectOfInventory As String
        Dim RemarksSubjectOfInventory As String
        Dim PurposeOfReport As String
        Dim PurposeOfReportDescription As String
        Dim ReasonForInventory As String
        Dim ProjectPhase As String
        Dim reportScriptType As String
        Dim ReportReference As String
        Dim ReportStatus As String
        Dim ReportVersionNumber As String
        Dim ReportExpirationDate As String
        Dim ReportDate As String
        Dim StartDateProject As String
        Dim InspectorsGeneral As String
        Dim InspectionDateGeneral As String
        Dim InspectionTimeGeneral As String
        Dim SecondReader As String
        Dim ProjectSpecificRestrictions As String
        Dim DiscrepanciesAndIrregularities As String
        Dim MotivationIncompleteInventory As String
        Dim ConclusionSummary As String
        Dim AdditionalConclusion As String
        Dim AdviceTypeBInventory As Boolean
        Dim ExplanationAdviceTypeBInventory As String
        Dim AdviceType0Inventory As Boolean
        Dim ExplanationAdviceType0Inventory As String
        Dim DestructiveWorkDone As Boolean
        Dim DestructiveWorkRemarks As String
        Dim AdditionalResearchOption As Boolean
        Dim AdditionalResearch As String
        Dim AdditionalAirResearchOption As Boolean
        Dim AdditionalAirResearch As String
        Dim DangerousSituationsOption As Boolean
        Dim DangerousSituations As String
        Dim AdviceShortTerms As String
        Dim AdviceLongTerms As String
        Dim GeneralRemarks As String
        Dim AuthorisationDate As String
        Dim NotificationCIObject As String
        Dim NotificationCIOther As String
        Dim NotificationCIConditionsOfAccess As String
        Dim NotificationCICalamities As String
        Dim PlanningStartDate As String
        Dim PlanningStartTime As String
        Dim PlanningEndDate As String
        Dim PlanningEndTime As String
        Dim PlanningInspectors As String
        Dim PlanningCalamiteit As String
        Dim DestructiveWorkAllowed As Boolean
        Dim ToplaagInspectie As Boolean
        Dim SafetyPrecautions As Boolean
        Dim SafetyPrecautionsRemarks As String
        Dim RemediationConclusionEnd As Boolean
        Dim RemediationConclusionEndRemarks As String
        ''' <summary>
        ''' The Integer fields here default to 0 when their column is NULL, while the String field
        ''' beside them stays Nothing.
        ''' </summary>
        Dim SMARTBijlageMode As Integer
        Dim SMARTBijlageNrEmptyPages As Integer
        Dim AnalyseresultatenBijlageMode As Integer
        Dim AnalyseresultatenBijlageNrEmptyPages As String
        ''' <summary>
        ''' DocumentsInfo is not a column. Its items become rows of table additionalfilesinfo whose
        ''' ParentID is this inventory row's id and whose Kind is empty. That separates them from
        ''' the project photos, which use Kind Photo and ParentID 0.
        ''' </summary>
        Dim DocumentsInfo() As AdditionalFilesInfo
    End Structure

    ''' <summary>
    ''' A document or photo of the project. OrgRecordNr tells photos apart ("10", "19"); Concerns
    ''' tells documents apart (SITUATION, PROJECTDRAWINGS, ...).
    ''' </summary>
    Public Structure AdditionalFilesInfo
        ''' <summary>
        ''' The type name has no APRDataStructure_ prefix, so TableName leaves it whole: table
        ''' additionalfilesinfo, which holds both inventory documents and project photos.
        ''' </summary>
        Dim OrgRecordNr As String
        Dim Concerns As String
        ''' <summary>
        ''' For every photo in lsAPRDataPhotoInfo, SyncProjectPhotos adds this name to the files it
        ''' synchronizes; empty names are dropped there.
        ''' </summary>
        Dim Filename As String
        Dim Description As String
        Dim DescriptionLong As String
        Dim Code As String
        Dim Type As String
        Dim ShowInReport As Boolean
        Dim ProjectPhoto As Boolean
        Dim RUBR10 As String
    End Structure

    Public Structure APRDataStructure_ImageInfo
        Dim FileName As String
    End Structure

    ''' <summary>
    ''' Table deskresearch, one row per saved version.
    ''' </summary>
    Public Structure APRDataStructure_Deskresearch
        Dim Summary As String
        Dim IsComplete As Boolean
        Dim IsCompleteDescription As String
    End Structure

    ''' <summary>
    ''' Table deskresearchsources. Interviews below has the same fields without Document and
    ''' SourceOfData, and is stored in its own table, interviews.
    ''' </summary>
    Public Structure APRDataStructure_DeskResearchSources
        Dim Title As String
        Dim DateOfRecording As String
        Dim TypeOfDeskresearch As String
        Dim Document As String
        Dim ShowInReport As Boolean
        Dim ConclusionRemarks As String
        Dim TypeOfDeskresearchIndex As String
        Dim RecordingPlace As String
        Dim SourceOfData As String
        Dim Validated As Boolean
        Dim Year As String
    End Structure

    Public Structure APRDataStructure_Interviews
        Dim Title As String
        Dim DateOfRecording As String
        Dim TypeOfDeskresearch As String
        Dim ShowInReport As Boolean
        Dim ConclusionRemarks As String
        Dim TypeOfDeskresearchIndex As String
        Dim RecordingPlace As String
        Dim Validated As Boolean
        Dim Year As String
    End Structure

    ''' <summary>
    ''' Table lavs, one row per version. The row's id becomes the ParentID of its messages, so on
    ''' load the messages are found only through this row.
    ''' </summary>
    Public Structure APRDataStructure_LAVS
        Dim CaseNumber As String
        Dim DateOfAcceptance As String
        Dim DateOfNotificationCI As String
        Dim DateOfExport As String
        Dim DateOfEndDelivery As String
        Dim Status As String
        Dim Report As String
        Dim ProjectCode As String
        Dim ActivationCode As String
        Dim ExportToComplexModule As String
        ''' <summary>
        ''' saveProjectInfo stores these as rows of table lavsmessages right after the LAVS row,
        ''' because it needs that row's id.
        ''' </summary>
        Dim LAVSMessages() As APRDataStructure_LAVSMessages
    End Structure

    Public Structure APRDataStructure_LAVSMessages
        Dim Action As String
        Dim Result As String
        Dim ResultOfMessage As String
        Dim Status As String
        Dim IDOfMessage As String
        Dim DateSent As String
        Dim IDOfNotification As String
        Dim ActionDescription As String
    End Structure

    ''' <summary>
    ''' Table answerextraquestions, one row per element, reloaded in array order.
    ''' </summary>
    Public Structure APRDataStructure_AnswerExtraQuestions
        Dim NameOfVariable As String
        Dim Answer As String
        Dim AdditionalResearch As String
        Dim TypeOfQuestion As String
        Dim Question As String
        Dim Available As String
        Dim DescriptionOfLocation As String
    End Structure

    ''' <summary>
    ''' The owner and the client of a project (table companydata, told apart by Kind).
    ''' </summary>
    Public Structure APRDataStructure_CompanyData
        ''' <summary>
        ''' Because each is saved as a one-element array, both the owner row and the client row
        ''' exist in every saved version, even when all their fields are Nothing.
        ''' </summary>
        Dim Name As String
        Dim Address As String
        Dim ZIPCode As String
        Dim Town As String
        Dim Phone As String
        Dim Email As String
        Dim ContactPerson_Initials As String
        Dim ContactPerson_SirMadam As String
        Dim ContactPerson_Lastname As String
        Dim ClientNumber As String
    End Structure

    ''' <summary>
    ''' Table locationusage, one row per version. Every field, the surfaces and year included, is a
    ''' string and is stored as such.
    ''' </summary>
    Public Structure APRDataStructure_LocationUsage
        Dim LocationMunicipality As String
        Dim Complexcode As String
        Dim Surface As String
        Dim SurfaceBuilt As String
        Dim YearOfConstruction As String
        Dim FunctionLocation As String
        Dim TechnicalRoom As String
        Dim Cellar As String
        Dim TypeOfObject As String
        Dim Ceiling As String
        Dim numberOfFloors As String
        Dim CadastralData As String
        Dim DescriptionLocation As String
        Dim PossiblyPresentAsbestosSources As String
        Dim BuildingHistory As String
        Dim LocationInUse As String
        Dim LocationPhone As String
        Dim LocationEmail As String
        Dim BuildingType As String
        Dim PreviousInventorySummary As String
        Dim FutureUse As String
        Dim LocationUser As String
    End Structure

    Public Structure APRDataStructure_OrderInformation
        Dim OrderDescription As String
        Dim OrderNumber As String
    End Structure

    ''' <summary>
    ''' Table previousinventory. Its two Boolean fields are stored as columns next to the strings.
    ''' </summary>
    Public Structure APRDataStructure_PreviousInventory
        Dim ReportTitle As String
        Dim ReportNumber As String
        Dim PerformedBy As String
        Dim SCACode As String
        Dim DIA As String
        Dim DIACode As String
        Dim ReleaseDate As String
        Dim Explanation As String
        Dim Type As String
        Dim ShowInReport As Boolean
        Dim UpdateOfExistingReport As Boolean
    End Structure

    ''' <summary>
    ''' Exclusions, limitations and suspected materials (table limitationexclusion, told apart by Kind).
    ''' </summary>
    Public Structure APRDataStructure_LimitationExclusion
        ''' <summary>
        ''' The three arrays are saved by separate calls, so Position is counted per Kind and each
        ''' keeps its own order: three exclusions get Positions 0, 1 and 2 with Kind Exclusion.
        ''' </summary>
        Dim Title As String
        Dim Material As String
        Dim Description As String
        Dim AdditionalResearch As String
        Dim UniqueIndex As String
    End Structure

    ''' <summary>
    ''' Table notesandappointments. ID is an ordinary column here, separate from the RowID column
    ''' that LoadRows reads as the row's own id.
    ''' </summary>
    Public Structure APRDataStructure_NotesAndAppointments
        Dim ID As String
        Dim Title As String
        Dim DateAdded As String
        Dim Document As String
        Dim Remark As String
        Dim DateSaved As String
    End Structure

    ''' <summary>
    ''' Table analysisorders. All fields, the sample counts included, are strings.
    ''' </summary>
    Public Structure APRDataStructure_AnalysisOrders
        Dim DateOrder As String
        Dim Status As String
        Dim IDOrder As String
        Dim ClientCode As String
        Dim SamplesInOrder As String
        Dim IDSamplesInOrder As String
        Dim FileName As String
        Dim Laboratory As String
        Dim Sent As String
        Dim SamplesInOrderRaw As String
    End Structure

    ''' <summary>
    ''' Table complex. saveComplex stores it as one row and returns that row's id, which becomes the
    ''' ParentID of the subcomplex rows.
    ''' </summary>
    Public Structure APRDataStructure_Complex
        Dim IsComplex As String
        Dim ComplexName As String
        Dim ComplexAddress As String
        Dim ComplexDescription As String
        Dim ComplexPlace As String
        Dim ComplexZipcode As String
        Dim ComplexCode As String
    End Structure

    ''' <summary>
    ''' Table subcomplex, with rows stored under the complex row id. SaveRows quotes column names in
    ''' backticks, which keeps Index usable as a column name even though INDEX is a MySQL keyword.
    ''' </summary>
    Public Structure APRDataStructure_SubComplex
        Dim ID As String
        Dim Name As String
        Dim Index As String
    End Structure

    ''' <summary>
    ''' An address of the project. IDSubComplex2 is the subcomplex it belongs to (0: none).
    ''' </summary>
    Public Structure APRDataStructure_Location
        ''' <summary>
        ''' Addresses are stored in table location with ParentID 0, not under a subcomplex, so the
        ''' link to a subcomplex lives only in this Integer column.
        ''' </summary>
        Dim IDSubComplex2 As Integer
        Dim LocationID As String
        Dim LocationAddress As String
        Dim LocationNumber As String
        Dim LocationNumberLetter As String
        Dim LocationNumberAddition As String
        Dim LocationZIPCode As String
        Dim LocationTown As String
        Dim DescriptionComplexPart As String
        Dim LocationExplanation As String
        Dim LocationCodeShort As String
        Dim LocationUserAddress As String
        Dim LocationUserAddressZipcode As String
        Dim LocationUserAdressPlace As String
    End Structure

    ''' <summary>
    ''' Table sublocation. saveSubLocation stores these rows first, then stores each row's Sources
    ''' under its row id with Kind SubLocation.
    ''' </summary>
    Public Structure APRDataStructure_SubLocation
        Dim Name As String
        Dim Description As String
        Dim IDOrg As String
        Dim SurfaceArea As String
        Dim NumberOfRooms As String
        Dim Remarks As String
        Dim Floor As String
        Dim Barcode As String
        Dim ShortCode As String
        ''' <summary>
        ''' This field is an Integer, so a NULL column loads as 0.
        ''' </summary>
        Dim SublocationTemplateID As Integer
        Dim Sources() As APRDataStructure_Source
    End Structure

    ''' <summary>
    ''' A source: of a sublocation, a template or the sources matrix (table source, told apart by
    ''' Kind).
    ''' </summary>
    Public Structure APRDataStructure_Source
        Dim Name As String
        Dim Description As String
        Dim SourceNumber As String
        Dim LocationID As String
        Dim IDOrg As String
        Dim NameInspector As String
        Dim ShortCode As String
        Dim MainGroup As String
        Dim Aspect As String
        Dim Barcode As String
        Dim FunctionOfSource As String
        Dim ConcernsTechnicalInstallation As Boolean
        Dim YearOfConstruction As String
        Dim Floor As String
        Dim InspectionDate As String
        Dim QuantityNumber As String
        Dim QuantityValue As String
        Dim QuantityDimension As String
        Dim QuantityMethodOfDetermining As String
        Dim Reachability As String
        Dim TypeOfAttaching As String
        Dim SurfaceStructure As String
        Dim SurfaceCondition As String
        Dim RiskClass As String
        Dim RiskClassFooterText As Boolean
        Dim RiskClassRemark As String
        Dim InsideOutsideRemediation As String
        Dim Intechnium As Boolean
        Dim StatusInComplex As String
        Dim WaardeGebruiktVoorBRLRisicobeoordeling As String
        Dim Inspectable As String
        Dim ReasonNotInspectable As String
        Dim WorkedDestructive As Boolean
        Dim WorkedDestructiveRemarks As String
        Dim AdditionalInventoryTypeA As Boolean
        Dim AdditionalInventoryTypeB As Boolean
        Dim TypeOfAsbestos As String
        Dim KindOfAsbestos As String
        Dim DegreeOfAdherence As String
        Dim ContainingAsbestos As Boolean
        Dim ProposalDemarcationArea As String
        Dim TypeOfRemediation As String
        Dim ContinuationApproach As String
        Dim RemediationUrgency As String
        Dim RemediationUrgencyRemark As String
        Dim RiskAssessment As Boolean
        Dim ProposalApproach As String
        Dim ReasonNoSampling As String
        Dim RUBR38 As String
        Dim RUBR41 As String
        Dim RUBR51 As String
        Dim RUBR52 As String
        Dim RUBR53 As String
        Dim RUBR64 As String
        Dim RUBR65 As String
        Dim RUBR66 As String
        Dim RUBR68 As String
        Dim RUBR69 As String
        Dim RUBR70 As String
        Dim RUBR75 As String
        Dim RUBR76 As String
        ''' <summary>
        ''' Samples become rows of table sample under the id of their source row. This holds for
        ''' sources of all three kinds, since SaveSources and LoadSources handle them the same way.
        ''' </summary>
        Dim Samples() As APRDataStructure_Sample
    End Structure

    ''' <summary>
    ''' Table sample. Position keeps the order of the samples within one source.
    ''' </summary>
    Public Structure APRDataStructure_Sample
        Dim SampleCode As String
        Dim Type As String
        Dim Code2 As String
        Dim DescriptionMaterial As String
        Dim Remarks As String
        Dim DegreeOfAdherence As String
        Dim DateSample As String
        Dim Time As String
        Dim BarcodePacking As String
        Dim PackingMaterial As String
        Dim ActiveMetering As Boolean
        Dim Code19 As String
        Dim Code20 As String
        Dim Code21 As String
        Dim DateTimeStampEnd As String
        Dim FlowStart As String
        Dim FlowEnd As String
    End Structure

    ''' <summary>
    ''' A record line of the location matrix (Type "3") or the sources matrix (Type "5").
    ''' </summary>
    Public Structure APRDataStructure_Matrix
        Dim Type As String
        Dim Line As String
    End Structure

End Class
