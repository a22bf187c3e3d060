' Declares the result structure, its result codes and the report mode values used by the reporting
' functions.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports RALVORIA.Asbestos
Imports RALVORIA.General

Partial Public Class RALVORIA_Reporting_Functions

    Structure ASB2APRFile_Result
        ''' <summary>
        ''' An uninitialised structure holds 0 here, which is OK, so a result reads as success until
        ''' a code is assigned.
        ''' </summary>
        Public Result As ASB2APRFile_ResultCode
        Public Message As String
    End Structure

    Enum ASB2APRFile_ResultCode
        OK
        NOTOK
        NOTACTIVATED
        NameOfASBFileNotCorrect
        ASBFileCannotBeOpened
        ASBFileContainsNoData
        ASBFileNo0Record
        TemporaryFileCannotBeCreated
        ReportingtoolMissing
        NoScriptDefined
        ConfigfileNotAvailable
        ConfigCentralNotDefined
        ProjectActualNotCorrect
        ConnectionFileNotAvailable
        ScriptFileCannotBeOpened
        ScriptRowNotCorrect
    End Enum

    Enum CreateReportASBFile_Mode
        ASB
        ECB
        ''' <summary>
        ''' Inventarisatie and Eindcontrole alias ASB (0) and ECB (1), so each pair compares equal.
        ''' </summary>
        Inventarisatie = ASB
        Eindcontrole = ECB
    End Enum

End Class
