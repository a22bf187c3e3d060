Imports System.IO
Imports RALVORIA.General
Imports Xunit

Namespace WinApi

    ' The ini calls of 006 iniFile through the kernel32 stand-in (stubs/WinApi), with paths as the
    ' program writes them.
    Public Class IniFileStandInTests
        Implements IDisposable

        ''' <summary>
        ''' Each test instance gets its own folder, which Dispose deletes.
        ''' </summary>
        Private ReadOnly msFolder As String = Path.Combine(Path.GetTempPath, "winapi_" & Guid.NewGuid.ToString("N"))

        Public Sub New()
            Directory.CreateDirectory(msFolder)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Directory.Delete(msFolder, True)
        End Sub

        <Fact>
        Public Sub WindowsPathKeepsTextAndBoolean()
            ' The path is given with backslashes, as the program writes it, while the existence
            ' check uses the platform path. The section and key are read back in different case,
            ' so lookups ignore case.
            Dim lIni As New iniFile(msFolder.Replace("/", "\") & "\Instellingen.ini")
            lIni.WriteString("Klant", "Naam", "één")
            lIni.WriteBoolean("Klant", "Actief", True)
            Assert.True(File.Exists(Path.Combine(msFolder, "Instellingen.ini")))
            Assert.Equal("één", lIni.GetString("klant", "NAAM", ""))
            Assert.True(lIni.GetBoolean("Klant", "Actief", False))
        End Sub

        <Fact>
        Public Sub DeletedKeyGivesDefault()
            Dim lIni As New iniFile(Path.Combine(msFolder, "a.ini"))
            lIni.WriteString("Main", "Taal", "NL")
            lIni.WriteString("Main", "Scherm", "2")
            ' Deleting one key leaves the other key of the same section in place.
            lIni.INIDelete("Main", "Taal")
            Assert.Equal("standaard", lIni.GetString("Main", "Taal", "standaard"))
            Assert.Equal("2", lIni.GetString("Main", "Scherm", ""))
        End Sub

    End Class

End Namespace
