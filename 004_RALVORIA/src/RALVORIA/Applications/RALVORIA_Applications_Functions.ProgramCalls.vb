Imports Activation

Namespace RALVORIA.Applications
Partial Public Class RALVORIA_Applications_Functions

    ''' <summary>
    ''' What sending a milestone did: Niets until the receiver is reached.
    ''' </summary>
    Public Enum StatusMessage
        Niets
        Verzonden
        NietVerzonden
    End Enum

    ''' <summary>
    ''' One milestone export: the status from MileStones.ini, the files it went to and the
    ''' confirmation, and the Timewax status that goes with it.
    ''' </summary>
    Public Structure APEXExportStatusInfo
        Dim Status As String
        Dim StatusCode As String
        Dim DestinationFiles As String
        Dim ConfirmationSent As String
        Dim ExportToApex As String
        Dim TimewaxStatusCode As String
        Dim TimewaxStatusName As String
        Dim StatusMessage As StatusMessage
    End Structure

    ''' <summary>
    ''' The log permission in section Logging, key LogPermission, of the given ini file ("OK" when
    ''' absent). "" when not activated.
    ''' </summary>
    Public Function LogPermissionRead(ByVal IniFile As String) As String
        If AppState.IsActivated = False Then Return ""
        Return New RALVORIA.General.iniFile(IniFile).GetString("Logging", "LogPermission", "OK")
    End Function

End Class
End Namespace
