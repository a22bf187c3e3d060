' Reads a DataRow column as a string with two resource strings removed. DBNull converts to an
' empty string through ToString. A missing column or any other failure gives an empty string and
' is logged when a log file is set; an inactive instance also gives an empty string.
Imports System.Data


Partial Public Class RALVORIA_General_Functions

    Public Overridable Function GetDataField(ByVal Field As String, ByVal drRow As DataRow) As String
        Dim lsValue As String
        If IsActivated = False Then Return ""
        lsValue = ""
        Try
            lsValue = drRow(Field).ToString
            If IsNothing(lsValue) Then lsValue = ""
            lsValue = lsValue.Replace(StringResources.GetString(5090), "")
            lsValue = lsValue.Replace(StringResources.GetString(5096), "")
        Catch ex As Exception
            If AppConfig.LogFileName <> "" Then ToLog(StringResources.GetString(5102) & Field & StringResources.GetString(5158) & ex.Message)
        End Try
        Return lsValue
    End Function

End Class
