' Holds the library's own translatable texts and the decimal separators the constructor copies
' from AppConfig. LoadTranslationText sizes gsTranslationTexts to 51 entries (0 to 50), fills
' entries 1 to 28 with built-in resource texts and leaves the rest Nothing. It then hands the
' array to ReadWriteTranslationTable with a resource file name, so entries found in that file
' replace the built-in ones and the merged set is written back. Any result other than OK, such as
' a missing configuration folder, makes it return False.
Partial Public Class RALVORIA_General_Functions
    Public gsTranslationTexts() As String
    Public CHIDigit As String
    Public WrongDigit As String

    Public Function LoadTranslationText(ByVal ConfigurationFolder As String) As Boolean
        Dim liNrTexts As Integer = 50
        ReDim gsTranslationTexts(liNrTexts)
        gsTranslationTexts(1) = StringResources.GetString(9240)
        gsTranslationTexts(2) = StringResources.GetString(9276)
        gsTranslationTexts(3) = StringResources.GetString(9300)
        gsTranslationTexts(4) = StringResources.GetString(9320)
        gsTranslationTexts(5) = StringResources.GetString(9344)
        gsTranslationTexts(6) = StringResources.GetString(9358)
        gsTranslationTexts(7) = StringResources.GetString(9386)
        gsTranslationTexts(8) = StringResources.GetString(9406)
        gsTranslationTexts(9) = StringResources.GetString(9430)
        gsTranslationTexts(10) = StringResources.GetString(9468)
        gsTranslationTexts(11) = StringResources.GetString(9522)
        gsTranslationTexts(12) = StringResources.GetString(9550)
        gsTranslationTexts(13) = StringResources.GetString(9584)
        gsTranslationTexts(14) = StringResources.GetString(9602)
        gsTranslationTexts(15) = StringResources.GetString(9656)
        gsTranslationTexts(16) = StringResources.GetString(9694)
        gsTranslationTexts(17) = StringResources.GetString(9720)
        gsTranslationTexts(18) = StringResources.GetString(9760)
        gsTranslationTexts(19) = StringResources.GetString(9800)
        gsTranslationTexts(20) = StringResources.GetString(9810)
        gsTranslationTexts(21) = StringResources.GetString(9888)
        gsTranslationTexts(22) = StringResources.GetString(9906)
        gsTranslationTexts(23) = StringResources.GetString(9980)
        gsTranslationTexts(24) = StringResources.GetString(9990)
        gsTranslationTexts(25) = StringResources.GetString(9998)
        gsTranslationTexts(26) = StringResources.GetString(10044)
        gsTranslationTexts(27) = StringResources.GetString(10052)
        gsTranslationTexts(28) = StringResources.GetString(10334)
        If ReadWriteTranslationTable(ConfigurationFolder, StringResources.GetString(10342), gsTranslationTexts).Result <> ReadWriteTranslationTable_ResultCode.OK Then
            Return False
        Else
            Return True
        End If
    End Function

End Class
