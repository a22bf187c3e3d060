Namespace ZalroRel
''' <summary>
''' The named texts of the report run (languages, report kinds, template and message texts). Their
''' wording is not in the project: each holds its own name as text, but for a value the module's
''' plain code pins (named beside it). SeparationCode is the field separator that General.GetField
''' splits on.
''' </summary>
Public Module ralvoriaASB
    ''' <summary>
    ''' Except for Reportallo and SeparationCode, each constant's value equals its own name, so
    ''' ASBFIBER is "ASBFIBER". Under the default binary string comparison, a test such as x =
    ''' English matches only the exact text "English", case included.
    ''' </summary>
    Public Const ASBFIBER As String = "ASBFIBER"
    Public Const AirVelocity As String = "AirVelocity"
    Public Const AppTitle As String = "AppTitle"
    Public Const AsbFiberCode As String = "AsbFiberCode"
    Public Const CleaningMethod As String = "CleaningMethod"
    Public Const ComplaintText As String = "ComplaintText"
    Public Const ContPerio As String = "ContPerio"
    Public Const ConversionFoto As String = "ConversionFoto"
    Public Const DEEL2 As String = "DEEL2"
    Public Const DOT As String = "DOT"
    ''' <summary>
    ''' Despite its name, DoubleSeparationCode holds the text "DoubleSeparationCode", not
    ''' SeparationCode written twice.
    ''' </summary>
    Public Const DoubleSeparationCode As String = "DoubleSeparationCode"
    Public Const Dutch As String = "Dutch"
    Public Const English As String = "English"
    Public Const EvacuationDate As String = "EvacuationDate"
    Public Const FOTORUBRIEK As String = "FOTORUBRIEK"
    Public Const Finnish As String = "Finnish"
    Public Const Flowrate As String = "Flowrate"
    Public Const French As String = "French"
    Public Const GRSOBS As String = "GRSOBS"
    Public Const German As String = "German"
    Public Const IntactVelsaviaCont As String = "IntactVelsaviaCont"
    Public Const InvestigationText As String = "InvestigationText"
    ''' <summary>
    ''' Italien is spelled as it stands, so only that exact text matches it.
    ''' </summary>
    Public Const Italien As String = "Italien"
    Public Const LabAnalysis As String = "LabAnalysis"
    Public Const Language4 As String = "Language4"
    Public Const LanguageFile As String = "LanguageFile"
    Public Const Letter As String = "Letter"
    Public Const MUREXGOPL As String = "MUREXGOPL"
    Public Const MaskingTape As String = "MaskingTape"
    Public Const Mokatotas As String = "Mokatotas"
    Public Const MonsterAlgGev As String = "MonsterAlgGev"
    Public Const Mustnosave As String = "Mustnosave"
    Public Const NoConversionFoto As String = "NoConversionFoto"
    Public Const Nosave As String = "Nosave"
    Public Const Offerta As String = "Offerta"
    Public Const PICTURE As String = "PICTURE"
    Public Const PersonName As String = "PersonName"
    Public Const Pictures As String = "Pictures"
    Public Const Portuguese As String = "Portuguese"
    Public Const REPORTOLE As String = "REPORTOLE"
    Public Const RecCodeSubstance As String = "RecCodeSubstance"
    Public Const Report As String = "Report"
    ''' <summary>
    ''' This is the only text constant whose value is not its name. A comparison with Reportallo
    ''' tests for "Controles testen", not for "Reportallo".
    ''' </summary>
    Public Const Reportallo As String = "Controles testen" ' the run's TextValueL that STARTVALIDATIE compares with it (STARTRAP.vb:438)
    Public Const STAALALLOG As String = "STAALALLOG"
    Public Const STAALNAMEREPORT As String = "STAALNAMEREPORT"
    Public Const STAALOLE As String = "STAALOLE"
    ''' <summary>
    ''' This is a single character, not a word. WWGO puts it in front of each script line before
    ''' splitting, so "A" &amp; SeparationCode &amp; "B" splits into "", "A", "B" and field 1 holds
    ''' the command. Any field that itself contains this character is split in two.
    ''' </summary>
    Public Const SeparationCode As String = ChrW(16)
    Public Const Spanish As String = "Spanish"
    Public Const SubstanceText As String = "SubstanceText"
    Public Const Substances As String = "Substances"
    Public Const SyncErrorPrefix As String = "SyncErrorPrefix"
    Public Const SyncErrorSuffix As String = "SyncErrorSuffix"
    Public Const SyncErrorText As String = "SyncErrorText"
    Public Const TemplateText As String = "TemplateText"
    Public Const TextAnalu As String = "TextAnalu"
    Public Const TextAnaly As String = "TextAnaly"
    Public Const TextAnalyi As String = "TextAnalyi"
    Public Const TextEvalu As String = "TextEvalu"
    Public Const TextGroun As String = "TextGroun"
    Public Const TextLeav As String = "TextLeav"
    Public Const TextSteln As String = "TextSteln"
    Public Const TextTaek As String = "TextTaek"
    Public Const VISUALINSP As String = "VISUALINSP"
    Public Const VisualInspectionText As String = "VisualInspectionText"
    Public Const txt1 As String = "txt1"
End Module

''' <summary>
''' Friend limits this module to its assembly. Its one constant, TxtAnalyse, holds its own name,
''' like most constants above.
''' </summary>
Friend Module ralvoriaFra
    Public Const TxtAnalyse As String = "TxtAnalyse"
End Module
End Namespace
