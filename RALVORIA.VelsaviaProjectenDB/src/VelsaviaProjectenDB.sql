-- Tables of RALVORIA.VelsaviaProjectenDB (MariaDB/MySQL). StartSQL(..., True) runs this script;
-- it only creates what is missing, so it can run again.

CREATE TABLE IF NOT EXISTS inventarisaties (
  ID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectCode VARCHAR(255) NOT NULL, InvPlan VARCHAR(255), Status VARCHAR(255), Complex VARCHAR(255),
  Type VARCHAR(255), Inspecteur VARCHAR(255), Opdrachtgever VARCHAR(255), Locatie VARCHAR(255),
  Plaatsnaam VARCHAR(255), InvPlanCode VARCHAR(255), Pre2017 VARCHAR(255), Archief VARCHAR(255) NOT NULL DEFAULT '0',
  ArchiefFolder TEXT, AsbFile VARCHAR(255), AsbFileLocation TEXT, LAVSZaaknummer VARCHAR(255), NEN2991 VARCHAR(255),
  VerzondenOp VARCHAR(255), VerzondenAan VARCHAR(255), LAVSProjectcode VARCHAR(255),
  UNIQUE KEY (ProjectCode)
) DEFAULT CHARSET=utf8mb4;
-- A list made before it had the column.
ALTER TABLE inventarisaties ADD COLUMN IF NOT EXISTS LAVSProjectcode VARCHAR(255);

CREATE TABLE IF NOT EXISTS project (
  ProjectID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectCode VARCHAR(255) NOT NULL,
  Version INT NOT NULL,
  SavedOn DATETIME NOT NULL,
  ShortDescription TEXT,
  UNIQUE KEY (ProjectCode, Version)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS projectfiles (
  ProjectCode VARCHAR(255) NOT NULL,
  FolderType VARCHAR(50) NOT NULL,
  FileName VARCHAR(255) NOT NULL,
  Modified DATETIME NOT NULL,
  Content LONGBLOB,
  PRIMARY KEY (ProjectCode, FolderType, FileName)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS inventory (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `GUID` TEXT,
  `Report` TEXT,
  `TypeOfInventoryUniqueID` TEXT,
  `ExtraFieldsComplexAddresses` TEXT,
  `TechnicalResponsible` TEXT,
  `WorkPlanInAccordance` TINYINT(1) NOT NULL DEFAULT 0,
  `WorkPlanInAccordanceDescription` TEXT,
  `PersonalSafetyEquipmentAvailable` TINYINT(1) NOT NULL DEFAULT 0,
  `PersonalSafetyEquipmentAvailableDescription` TEXT,
  `CompleteIncomplete` TEXT,
  `RiskAssessment` TEXT,
  `ResearchScale` TEXT,
  `ResearchScaleSummary` TEXT,
  `ResearchScaleDescription` TEXT,
  `ResearchScaleNamely` TEXT,
  `SubjectOfInventory` TEXT,
  `RemarksSubjectOfInventory` TEXT,
  `PurposeOfReport` TEXT,
  `PurposeOfReportDescription` TEXT,
  `ReasonForInventory` TEXT,
  `ProjectPhase` TEXT,
  `reportScriptType` TEXT,
  `ReportReference` TEXT,
  `ReportStatus` TEXT,
  `ReportVersionNumber` TEXT,
  `ReportExpirationDate` TEXT,
  `ReportDate` TEXT,
  `StartDateProject` TEXT,
  `InspectorsGeneral` TEXT,
  `InspectionDateGeneral` TEXT,
  `InspectionTimeGeneral` TEXT,
  `SecondReader` TEXT,
  `ProjectSpecificRestrictions` TEXT,
  `DiscrepanciesAndIrregularities` TEXT,
  `MotivationIncompleteInventory` TEXT,
  `ConclusionSummary` TEXT,
  `AdditionalConclusion` TEXT,
  `AdviceTypeBInventory` TINYINT(1) NOT NULL DEFAULT 0,
  `ExplanationAdviceTypeBInventory` TEXT,
  `AdviceType0Inventory` TINYINT(1) NOT NULL DEFAULT 0,
  `ExplanationAdviceType0Inventory` TEXT,
  `DestructiveWorkDone` TINYINT(1) NOT NULL DEFAULT 0,
  `DestructiveWorkRemarks` TEXT,
  `AdditionalResearchOption` TINYINT(1) NOT NULL DEFAULT 0,
  `AdditionalResearch` TEXT,
  `AdditionalAirResearchOption` TINYINT(1) NOT NULL DEFAULT 0,
  `AdditionalAirResearch` TEXT,
  `DangerousSituationsOption` TINYINT(1) NOT NULL DEFAULT 0,
  `DangerousSituations` TEXT,
  `AdviceShortTerms` TEXT,
  `AdviceLongTerms` TEXT,
  `GeneralRemarks` TEXT,
  `AuthorisationDate` TEXT,
  `NotificationCIObject` TEXT,
  `NotificationCIOther` TEXT,
  `NotificationCIConditionsOfAccess` TEXT,
  `NotificationCICalamities` TEXT,
  `PlanningStartDate` TEXT,
  `PlanningStartTime` TEXT,
  `PlanningEndDate` TEXT,
  `PlanningEndTime` TEXT,
  `PlanningInspectors` TEXT,
  `PlanningCalamiteit` TEXT,
  `DestructiveWorkAllowed` TINYINT(1) NOT NULL DEFAULT 0,
  `ToplaagInspectie` TINYINT(1) NOT NULL DEFAULT 0,
  `SafetyPrecautions` TINYINT(1) NOT NULL DEFAULT 0,
  `SafetyPrecautionsRemarks` TEXT,
  `RemediationConclusionEnd` TINYINT(1) NOT NULL DEFAULT 0,
  `RemediationConclusionEndRemarks` TEXT,
  `SMARTBijlageMode` INT NOT NULL DEFAULT 0,
  `SMARTBijlageNrEmptyPages` INT NOT NULL DEFAULT 0,
  `AnalyseresultatenBijlageMode` INT NOT NULL DEFAULT 0,
  `AnalyseresultatenBijlageNrEmptyPages` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS additionalfilesinfo (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `OrgRecordNr` TEXT,
  `Concerns` TEXT,
  `Filename` TEXT,
  `Description` TEXT,
  `DescriptionLong` TEXT,
  `Code` TEXT,
  `Type` TEXT,
  `ShowInReport` TINYINT(1) NOT NULL DEFAULT 0,
  `ProjectPhoto` TINYINT(1) NOT NULL DEFAULT 0,
  `RUBR10` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS deskresearch (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `Summary` TEXT,
  `IsComplete` TINYINT(1) NOT NULL DEFAULT 0,
  `IsCompleteDescription` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS deskresearchsources (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `Title` TEXT,
  `DateOfRecording` TEXT,
  `TypeOfDeskresearch` TEXT,
  `Document` TEXT,
  `ShowInReport` TINYINT(1) NOT NULL DEFAULT 0,
  `ConclusionRemarks` TEXT,
  `TypeOfDeskresearchIndex` TEXT,
  `RecordingPlace` TEXT,
  `SourceOfData` TEXT,
  `Validated` TINYINT(1) NOT NULL DEFAULT 0,
  `Year` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS interviews (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `Title` TEXT,
  `DateOfRecording` TEXT,
  `TypeOfDeskresearch` TEXT,
  `ShowInReport` TINYINT(1) NOT NULL DEFAULT 0,
  `ConclusionRemarks` TEXT,
  `TypeOfDeskresearchIndex` TEXT,
  `RecordingPlace` TEXT,
  `Validated` TINYINT(1) NOT NULL DEFAULT 0,
  `Year` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS lavs (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `CaseNumber` TEXT,
  `DateOfAcceptance` TEXT,
  `DateOfNotificationCI` TEXT,
  `DateOfExport` TEXT,
  `DateOfEndDelivery` TEXT,
  `Status` TEXT,
  `Report` TEXT,
  `ProjectCode` TEXT,
  `ActivationCode` TEXT,
  `ExportToComplexModule` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS lavsmessages (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `Action` TEXT,
  `Result` TEXT,
  `ResultOfMessage` TEXT,
  `Status` TEXT,
  `IDOfMessage` TEXT,
  `DateSent` TEXT,
  `IDOfNotification` TEXT,
  `ActionDescription` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS answerextraquestions (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `NameOfVariable` TEXT,
  `Answer` TEXT,
  `AdditionalResearch` TEXT,
  `TypeOfQuestion` TEXT,
  `Question` TEXT,
  `Available` TEXT,
  `DescriptionOfLocation` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS companydata (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `Name` TEXT,
  `Address` TEXT,
  `ZIPCode` TEXT,
  `Town` TEXT,
  `Phone` TEXT,
  `Email` TEXT,
  `ContactPerson_Initials` TEXT,
  `ContactPerson_SirMadam` TEXT,
  `ContactPerson_Lastname` TEXT,
  `ClientNumber` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS locationusage (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `LocationMunicipality` TEXT,
  `Complexcode` TEXT,
  `Surface` TEXT,
  `SurfaceBuilt` TEXT,
  `YearOfConstruction` TEXT,
  `FunctionLocation` TEXT,
  `TechnicalRoom` TEXT,
  `Cellar` TEXT,
  `TypeOfObject` TEXT,
  `Ceiling` TEXT,
  `numberOfFloors` TEXT,
  `CadastralData` TEXT,
  `DescriptionLocation` TEXT,
  `PossiblyPresentAsbestosSources` TEXT,
  `BuildingHistory` TEXT,
  `LocationInUse` TEXT,
  `LocationPhone` TEXT,
  `LocationEmail` TEXT,
  `BuildingType` TEXT,
  `PreviousInventorySummary` TEXT,
  `FutureUse` TEXT,
  `LocationUser` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS orderinformation (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `OrderDescription` TEXT,
  `OrderNumber` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS previousinventory (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `ReportTitle` TEXT,
  `ReportNumber` TEXT,
  `PerformedBy` TEXT,
  `SCACode` TEXT,
  `DIA` TEXT,
  `DIACode` TEXT,
  `ReleaseDate` TEXT,
  `Explanation` TEXT,
  `Type` TEXT,
  `ShowInReport` TINYINT(1) NOT NULL DEFAULT 0,
  `UpdateOfExistingReport` TINYINT(1) NOT NULL DEFAULT 0,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS limitationexclusion (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `Title` TEXT,
  `Material` TEXT,
  `Description` TEXT,
  `AdditionalResearch` TEXT,
  `UniqueIndex` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS notesandappointments (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `ID` TEXT,
  `Title` TEXT,
  `DateAdded` TEXT,
  `Document` TEXT,
  `Remark` TEXT,
  `DateSaved` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS analysisorders (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `DateOrder` TEXT,
  `Status` TEXT,
  `IDOrder` TEXT,
  `ClientCode` TEXT,
  `SamplesInOrder` TEXT,
  `IDSamplesInOrder` TEXT,
  `FileName` TEXT,
  `Laboratory` TEXT,
  `Sent` TEXT,
  `SamplesInOrderRaw` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS complex (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `IsComplex` TEXT,
  `ComplexName` TEXT,
  `ComplexAddress` TEXT,
  `ComplexDescription` TEXT,
  `ComplexPlace` TEXT,
  `ComplexZipcode` TEXT,
  `ComplexCode` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS subcomplex (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `ID` TEXT,
  `Name` TEXT,
  `Index` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS location (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `IDSubComplex2` INT NOT NULL DEFAULT 0,
  `LocationID` TEXT,
  `LocationAddress` TEXT,
  `LocationNumber` TEXT,
  `LocationNumberLetter` TEXT,
  `LocationNumberAddition` TEXT,
  `LocationZIPCode` TEXT,
  `LocationTown` TEXT,
  `DescriptionComplexPart` TEXT,
  `LocationExplanation` TEXT,
  `LocationCodeShort` TEXT,
  `LocationUserAddress` TEXT,
  `LocationUserAddressZipcode` TEXT,
  `LocationUserAdressPlace` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS sublocation (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `Name` TEXT,
  `Description` TEXT,
  `IDOrg` TEXT,
  `SurfaceArea` TEXT,
  `NumberOfRooms` TEXT,
  `Remarks` TEXT,
  `Floor` TEXT,
  `Barcode` TEXT,
  `ShortCode` TEXT,
  `SublocationTemplateID` INT NOT NULL DEFAULT 0,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS source (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `Name` TEXT,
  `Description` TEXT,
  `SourceNumber` TEXT,
  `LocationID` TEXT,
  `IDOrg` TEXT,
  `NameInspector` TEXT,
  `ShortCode` TEXT,
  `MainGroup` TEXT,
  `Aspect` TEXT,
  `Barcode` TEXT,
  `FunctionOfSource` TEXT,
  `ConcernsTechnicalInstallation` TINYINT(1) NOT NULL DEFAULT 0,
  `YearOfConstruction` TEXT,
  `Floor` TEXT,
  `InspectionDate` TEXT,
  `QuantityNumber` TEXT,
  `QuantityValue` TEXT,
  `QuantityDimension` TEXT,
  `QuantityMethodOfDetermining` TEXT,
  `Reachability` TEXT,
  `TypeOfAttaching` TEXT,
  `SurfaceStructure` TEXT,
  `SurfaceCondition` TEXT,
  `RiskClass` TEXT,
  `RiskClassFooterText` TINYINT(1) NOT NULL DEFAULT 0,
  `RiskClassRemark` TEXT,
  `InsideOutsideRemediation` TEXT,
  `Intechnium` TINYINT(1) NOT NULL DEFAULT 0,
  `StatusInComplex` TEXT,
  `WaardeGebruiktVoorBRLRisicobeoordeling` TEXT,
  `Inspectable` TEXT,
  `ReasonNotInspectable` TEXT,
  `WorkedDestructive` TINYINT(1) NOT NULL DEFAULT 0,
  `WorkedDestructiveRemarks` TEXT,
  `AdditionalInventoryTypeA` TINYINT(1) NOT NULL DEFAULT 0,
  `AdditionalInventoryTypeB` TINYINT(1) NOT NULL DEFAULT 0,
  `TypeOfAsbestos` TEXT,
  `KindOfAsbestos` TEXT,
  `DegreeOfAdherence` TEXT,
  `ContainingAsbestos` TINYINT(1) NOT NULL DEFAULT 0,
  `ProposalDemarcationArea` TEXT,
  `TypeOfRemediation` TEXT,
  `ContinuationApproach` TEXT,
  `RemediationUrgency` TEXT,
  `RemediationUrgencyRemark` TEXT,
  `RiskAssessment` TINYINT(1) NOT NULL DEFAULT 0,
  `ProposalApproach` TEXT,
  `ReasonNoSampling` TEXT,
  `RUBR38` TEXT,
  `RUBR41` TEXT,
  `RUBR51` TEXT,
  `RUBR52` TEXT,
  `RUBR53` TEXT,
  `RUBR64` TEXT,
  `RUBR65` TEXT,
  `RUBR66` TEXT,
  `RUBR68` TEXT,
  `RUBR69` TEXT,
  `RUBR70` TEXT,
  `RUBR75` TEXT,
  `RUBR76` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS sample (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `SampleCode` TEXT,
  `Type` TEXT,
  `Code2` TEXT,
  `DescriptionMaterial` TEXT,
  `Remarks` TEXT,
  `DegreeOfAdherence` TEXT,
  `DateSample` TEXT,
  `Time` TEXT,
  `BarcodePacking` TEXT,
  `PackingMaterial` TEXT,
  `ActiveMetering` TINYINT(1) NOT NULL DEFAULT 0,
  `Code19` TEXT,
  `Code20` TEXT,
  `Code21` TEXT,
  `DateTimeStampEnd` TEXT,
  `FlowStart` TEXT,
  `FlowEnd` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS matrix (
  RowID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ProjectID INT NOT NULL, ParentID INT NOT NULL DEFAULT 0, Kind VARCHAR(20) NOT NULL DEFAULT '', Position INT NOT NULL,
  `Type` TEXT,
  `Line` TEXT,
  KEY (ProjectID, ParentID, Kind)
) DEFAULT CHARSET=utf8mb4;
