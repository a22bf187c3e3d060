''' <summary>
''' The lab information and contact files read and written as ini files, through the ini file
''' class of RALVORIA.General.
''' </summary>
Namespace Global.SettingsModels

    Friend Class IniFile
        Inherits RALVORIA.General.iniFile

        Public Sub New(ByVal Filename As String)
            MyBase.New(Filename)
        End Sub

        Public Function ReadValue(ByVal Section As String, ByVal Key As String, ByVal [Default] As String) As String
            Return GetStringFull(Section, Key, [Default])
        End Function

        Public Function GeefIniValue(ByVal Section As String, ByVal Key As String, ByVal [Default] As String) As String
            Return GetStringFull(Section, Key, [Default])
        End Function

        Public Sub SetSetting(ByVal Section As String, ByVal Key As String, ByVal Value As String)
            WriteString(Section, Key, Value)
        End Sub

    End Class

End Namespace
