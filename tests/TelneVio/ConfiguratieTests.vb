Imports System.IO
Imports System.Windows.Forms
Imports TelneVio
Imports Xunit

Namespace TelneVioTests

    ''' <summary>The configuration window (Configuratie), opened from the main window's menu.</summary>
    <Collection("TelneVio")>
    Public Class ConfiguratieTests
        Inherits ProgramBase

        <Fact>
        Public Sub ConfigurationIsSavedAndReadBack()
            WhenShown(Of Configuratie)(Sub(loForm)
                                           loForm.txtEmailAlgSMTP.Text = "smtp.example.nl"
                                           loForm.txtEmailAlgSMTPPort.Text = "2525"
                                           loForm.BEDRIJFSNAAMTXT.Text = "Asbest Advies Ede"
                                           loForm.btnOK.PerformClick()
                                       End Sub)
            Kies(Hoofdmenu(), "mnConfigConfiguratie")

            Assert.Empty(Meldingen)
            Dim loIni As New RALVORIA.General.iniFile(gsDirConfig & "Velsavia.ini")
            Assert.Equal("smtp.example.nl", loIni.GetAppSetting("Email", "Algemeen_SMTP", ""))
            Assert.Equal("2525", loIni.GetAppSetting("Email", "Algemeen_SMTPPoort", ""))

            Dim lsGelezen() As String = Nothing
            WhenShown(Of Configuratie)(Sub(loForm)
                                           lsGelezen = {loForm.txtEmailAlgSMTP.Text, loForm.txtEmailAlgSMTPPort.Text, loForm.BEDRIJFSNAAMTXT.Text}
                                           Antwoorden.Enqueue(DialogResult.Yes)
                                           loForm.Close()
                                       End Sub)
            Kies(frmHoofdmenu, "mnConfigConfiguratie")
            Assert.Equal({"smtp.example.nl", "2525", "Asbest Advies Ede"}, lsGelezen)
        End Sub

    End Class

End Namespace
