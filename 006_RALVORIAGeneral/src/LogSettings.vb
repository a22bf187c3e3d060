''' <summary>
''' Debug logging switch: errors are only written to the log while DebugLog is not empty.
''' </summary>
Friend Module LogSettings
    Public DebugLog As String = ""
End Module
