''' <summary>
''' The lab configuration (LaboConfig.xml, the lab information file) read and written as an ini
''' file, through the ini file class of RALVORIA.General.
''' </summary>
Namespace Global.Configuration2

    Friend Class IniFile
        Inherits RALVORIA.General.iniFile

        Public Sub New(ByVal Filename As String)
            MyBase.New(Filename)
        End Sub

        Public Function ReadString(ByVal Section As String, ByVal Key As String, ByVal [Default] As String) As String
            Return GetStringFull(Section, Key, [Default])
        End Function

        Public Function ReadSetting(ByVal Section As String, ByVal Key As String, ByVal [Default] As String) As String
            Return GetStringFull(Section, Key, [Default])
        End Function

        Public Function ReadValue(ByVal Section As String, ByVal Key As String, ByVal [Default] As String) As String
            Return GetStringFull(Section, Key, [Default])
        End Function

        Public Function ExtractVarFromIniFileSimple(ByVal Section As String, ByVal Key As String, ByVal [Default] As String) As String
            Return GetStringFull(Section, Key, [Default])
        End Function

    End Class

End Namespace
