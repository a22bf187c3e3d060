Imports IxdeRa
Namespace Global.TranslationSupport
''' <summary>
''' Module members are shared across the whole project without an instance, so every caller reads
''' and writes the same table and settings.
''' </summary>
Module TranslationHelper
    Public RALVORIATranslationFunctions As RALVORIA.General.RALVORIA_General_Functions
    ''' <summary>
    ''' Sized and given defaults by LoadTranslationTable, then handed whole to
    ''' ReadWriteTranslationTable.
    ''' </summary>
    Public _translationTable() As String
    Public ReportPath As String
    Public CommunicationDirectory As String
    Public IsTranslationLoaded As Boolean
    Public ResourceLabel As String = "Resources/IxdeRa_EN.chm"

    Public Function LoadTranslationTable(ByVal connectString As String) As Boolean
        ' ReDim with 3000 gives indexes 0 to 3000, 3001 slots; index 0 gets no default here.
        Dim NumberOfStringsInTable As Integer = 3000
        ' ReDim without Preserve discards earlier contents, so each call starts from an empty
        ' table.
        ReDim _translationTable(NumberOfStringsInTable)

        ' Only indexes 1 to 6 get default text before the read; every other slot stays Nothing.
        _translationTable(1) = "RALVORIA Interface Communication.XML"
        _translationTable(2) = "Languages"
        _translationTable(3) = "Which language should be used?"
        _translationTable(4) = "Do you want to translate interface elements for the new language ?" & vbCr & "This takes a while."
        _translationTable(5) = "*CODE"
        _translationTable(6) = "Error occurred during translation... Translation of interface elements canceled."

        ' RALVORIATranslationFunctions must be assigned before this call. Any result code other
        ' than OK returns False.
        If Not (RALVORIATranslationFunctions.ReadWriteTranslationTable(connectString, "IxdeRa", _translationTable).Result = RALVORIA.General.RALVORIA_General_Functions.ReadWriteTranslationTable_ResultCode.OK) Then
            Return False
        End If
        Return True
    End Function

End Module
End Namespace
