Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports RALVORIA.Applications
Imports Xunit

Namespace Applications

    ' The milestone, QR download and Timewax libraries, each through its main calls; the QR
    ' download and Timewax services are their stand-ins on this machine.
    Public Class ProgramLibrariesTests
        Implements IDisposable

        ''' <summary>
        ''' One code is accepted by all three libraries exercised here: milestones, QR download and
        ''' Timewax.
        ''' </summary>
        Private Const ActivationCode As String = "LogicNPSFGV4d5ft6yu78io05454dfghrad"
        ''' <summary>
        ''' The trailing separator lets paths be built by plain concatenation, such as msTemp &amp;
        ''' "MileStones.ini".
        ''' </summary>
        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "programlibs_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar

        Public Sub New()
            Directory.CreateDirectory(msTemp)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Directory.Delete(msTemp, True)
        End Sub

        ''' <summary>
        ''' Binding to port 0 makes the system choose a free port; the listener is stopped at once
        ''' so the service can take the port.
        ''' </summary>
        Private Shared Function FreePrefix(ByVal Name As String) As String
            Dim lListener As New TcpListener(IPAddress.Loopback, 0)
            lListener.Start()
            Dim liPort As Integer = CType(lListener.LocalEndpoint, IPEndPoint).Port
            lListener.Stop()
            ' The prefix ends in a slash and serves both as the address the service listens on and
            ' as the URL written into the INI files.
            Return "http://localhost:" & liPort & "/" & Name & "/"
        End Function

        <Fact>
        Public Sub ProgramKeysLeaveTheLibrariesNotActivated()
            ' The flag is set back to True before each constructor, so every False below comes
            ' from that library's own constructor.
            Dim lbOK As Boolean = True
            Dim lMilestones As New RALVORIA_Milestones_Functions("YOUR-MILESTONES-ACCESS-KEY", lbOK, msTemp)
            Assert.False(lbOK)
            Assert.False(lMilestones.ValidateIniFile())
            lbOK = True
            Dim lQR As New RALVORIA_QRDownload_Functions("YOUR-QRDOWNLOAD-ACCESS-KEY", lbOK, msTemp)
            Assert.False(lbOK)
            ' The sticker call returns NOTACTIVATED even though the INI file it names does not
            ' exist.
            Assert.Equal(RALVORIA_QRDownload_Functions.CreateQRSticket_Type.NOTACTIVATED, lQR.CreateQRSticker("x", msTemp & "ConfigAlgemeen.ini", msTemp & "q.jpg", ""))
            lbOK = True
            Dim lTimewax As New RALVORIA_Timewax_Functions("YOUR_TIMEWAX_LICENSE_KEY", lbOK, msTemp, msTemp)
            Assert.False(lbOK)
            ' A default TimewaxAddCalendarData is enough because the refusal comes before its
            ' contents are read.
            Assert.False(lTimewax.AddCalendarItem(New RALVORIA_Timewax_Functions.TimewaxAddCalendarData, "", Nothing).Valid)
        End Sub

        <Fact>
        Public Sub MilestoneGoesToTheReceiverAndIntoTheList()
            Dim lsReceiver As String = Path.Combine(msTemp, "ontvanger")
            Directory.CreateDirectory(lsReceiver)
            ' Folder1 points at a receiver folder that exists, which is what ValidateIniFile
            ' accepts (compare MilestoneWithoutReceiverIsNotSent).
            File.WriteAllText(msTemp & "MileStones.ini", "[SubMenu1]" & vbCrLf & "Name=Opgeleverd" & vbCrLf & "Status=Klaar" & vbCrLf & "StatusCode=KLAAR" & vbCrLf & "[Receiver]" & vbCrLf & "Folder1=" & lsReceiver & vbCrLf)
            Dim lsExport As String = msTemp & "P1_APEX.xml"
            File.WriteAllText(lsExport, "<apex />")
            Dim lbOK As Boolean
            Dim lMilestones As New RALVORIA_Milestones_Functions(ActivationCode, lbOK, msTemp)
            Assert.True(lMilestones.ValidateIniFile())

            ' The message starts at Niets, so the later change to Verzonden can only come from the
            ' send.
            Dim lInfo As New RALVORIA_Applications_Functions.APEXExportStatusInfo With {.Status = "Klaar", .StatusCode = "KLAAR", .StatusMessage = RALVORIA_Applications_Functions.StatusMessage.Niets}
            Dim liErrors As Integer = 0
            ' The error list starts with a single slot and the count at 0; only a failed send
            ' raises the count.
            Dim lsErrors(0) As String
            ' The export file is copied into the receiver folder and its destination path is
            ' recorded in DestinationFiles.
            Assert.True(lMilestones.SentDataMileStoneToReceiver(liErrors, lsErrors, lsExport, lInfo))
            Assert.Equal(RALVORIA_Applications_Functions.StatusMessage.Verzonden, lInfo.StatusMessage)
            Assert.True(File.Exists(Path.Combine(lsReceiver, "P1_APEX.xml")))
            Assert.Equal(Path.Combine(lsReceiver, "P1_APEX.xml"), lInfo.DestinationFiles)

            Dim liNr As Integer = 0
            ' Slot 0 stays unused: the first record is written at index 1.
            Dim lsExported(0) As String
            Using lList As New ListView
                ' With "1" a record starting with "55|" is added, its fourth field holding the
                ' status code, and a list row whose second column shows the status.
                lMilestones.MilestonesAddRecordSub(liNr, lsExported, lInfo, lsExport, lList, "1", "")
                Assert.Equal(1, liNr)
                Assert.StartsWith("55|", lsExported(1))
                Assert.Equal("KLAAR", lsExported(1).Split("|"c)(3))
                Assert.Equal("Klaar", lList.Items(0).SubItems(1).Text)
                ' With "0" nothing is added, so the count stays at 1.
                lMilestones.MilestonesAddRecordSub(liNr, lsExported, lInfo, lsExport, lList, "0", "")
                Assert.Equal(1, liNr)
            End Using
        End Sub

        <Fact>
        Public Sub MilestoneWithoutReceiverIsNotSent()
            ' The receiver folder is never created, so the INI file fails validation and the send
            ' cannot reach it.
            File.WriteAllText(msTemp & "MileStones.ini", "[SubMenu1]" & vbCrLf & "Name=Opgeleverd" & vbCrLf & "Status=Klaar" & vbCrLf & "StatusCode=KLAAR" & vbCrLf & "[Receiver]" & vbCrLf & "Folder1=" & Path.Combine(msTemp, "weg") & vbCrLf)
            File.WriteAllText(msTemp & "P1_APEX.xml", "<apex />")
            Dim lbOK As Boolean
            Dim lMilestones As New RALVORIA_Milestones_Functions(ActivationCode, lbOK, msTemp)
            Assert.False(lMilestones.ValidateIniFile())
            Dim lInfo As New RALVORIA_Applications_Functions.APEXExportStatusInfo
            Dim liErrors As Integer = 0
            Dim lsErrors(0) As String
            Assert.False(lMilestones.SentDataMileStoneToReceiver(liErrors, lsErrors, msTemp & "P1_APEX.xml", lInfo))
            Assert.Equal(RALVORIA_Applications_Functions.StatusMessage.NietVerzonden, lInfo.StatusMessage)
            ' The failed send raises the error count from 0 to 1 and marks the message
            ' NietVerzonden.
            Assert.Equal(1, liErrors)
        End Sub

        <Fact>
        Public Sub QRDownloadIdentifierAndSticker()
            Dim lsPrefix As String = FreePrefix("qr")
            Dim lsIni As String = msTemp & "ConfigAlgemeen.ini"
            ' Technique 2 is configured; the same prefix serves both the service and the download
            ' address.
            File.WriteAllText(lsIni, "[QRCode1]" & vbCrLf & "GUIDTechnique=2" & vbCrLf & "ServiceURL=" & lsPrefix & vbCrLf & "DownloadURL=" & lsPrefix & vbCrLf)
            ' Disposing the service at the end of Using frees its port again.
            Using lService As New QRDownloadService.QRDownloadService(lsPrefix)
                Dim lbOK As Boolean
                Dim lQR As New RALVORIA_QRDownload_Functions(ActivationCode, lbOK, msTemp)
                Dim lResult As RALVORIA_QRDownload_Functions.GetGUIDQRDownload_Result
                Dim lLocation As New RALVORIA_QRDownload_Functions.GetGuidQRDownload_Location With {.Street = "Dorpsweg", .Number = "5", .Letter = "a", .Postcode = "1234 AB", .City = "Ede"}

                Dim lsGuid As String = lQR.GetGUIDQRDownload(lsIni, lResult, lLocation, "Gemeente Ede", False)
                Assert.Equal(RALVORIA_QRDownload_Functions.GetGUIDQRDownload_Type.SUCCES, lResult.Code)
                ' The house number and letter from the location are joined into "5a" in what the
                ' service registers.
                Assert.Equal("5a", lService.Registrations(lsGuid)("number"))

                ' Technique 2 needs the location; the second try by technique 1 sends the client only.
                Assert.Equal("", lQR.GetGUIDQRDownload(lsIni, lResult, New RALVORIA_QRDownload_Functions.GetGuidQRDownload_Location, "Gemeente Ede", False))
                ' With an empty location and no fallback, technique 2 gives no identifier and
                ' reports TECHNIEK2.
                Assert.Equal(RALVORIA_QRDownload_Functions.GetGUIDQRDownload_Type.TECHNIEK2, lResult.Code)
                Dim lsGuid1 As String = lQR.GetGUIDQRDownload(lsIni, lResult, New RALVORIA_QRDownload_Functions.GetGuidQRDownload_Location, "Gemeente Ede", True)
                Assert.Equal(RALVORIA_QRDownload_Functions.GetGUIDQRDownload_Type.OK, lResult.Code)
                ' The fallback registration carries no city because technique 1 sends the client
                ' only.
                Assert.Null(lService.Registrations(lsGuid1)("city"))

                Dim lsSticker As String = msTemp & "P1_QRCode.jpg"
                ' The sticker is built for the identifier from the first request and saved as a
                ' JPEG in portrait shape.
                Assert.Equal(RALVORIA_QRDownload_Functions.CreateQRSticket_Type.SUCCES, lQR.CreateQRSticker(lsGuid, lsIni, lsSticker, "Gemeente Ede"))
                ' Image.FromFile keeps the file locked until the image is disposed, so Using is
                ' needed for Dispose to delete the folder.
                Using lImage As Image = Image.FromFile(lsSticker)
                    Assert.True(lImage.RawFormat.Equals(Imaging.ImageFormat.Jpeg))
                    Assert.True(lImage.Height > lImage.Width)
                End Using
                ' With the section left empty, both the sticker and the identifier calls report
                ' INI_FILE_EMPTY.
                File.WriteAllText(lsIni, "[QRCode1]" & vbCrLf)
                Assert.Equal(RALVORIA_QRDownload_Functions.CreateQRSticket_Type.INI_FILE_EMPTY, lQR.CreateQRSticker(lsGuid, lsIni, lsSticker, ""))
                Assert.Equal("", lQR.GetGUIDQRDownload(lsIni, lResult, lLocation, "", False))
                Assert.Equal(RALVORIA_QRDownload_Functions.GetGUIDQRDownload_Type.INI_FILE_EMPTY, lResult.Code)
            End Using
        End Sub

        ''' <summary>
        ''' The token fields match the credentials the Timewax service in these tests is started
        ''' with, joined by colons.
        ''' </summary>
        Private Shared Function Booking() As RALVORIA_Timewax_Functions.TimewaxAddCalendarData
            Dim lData As New RALVORIA_Timewax_Functions.TimewaxAddCalendarData
            lData.Token.Client = "bureau"
            lData.Token.Username = "jan"
            lData.Token.Password = "geheim"
            lData.Company.Code = "K1"
            lData.Company.Name = "Gemeente Ede"
            lData.Project.Code = "P1"
            lData.Project.Name = "P1 Dorpsweg 5 Ede"
            lData.Project.ActivityCode = "INV"
            lData.Project.TimewaxStatusCode = "GEPLAND"
            ' ReDim (2) gives slots 0 to 2; the items sit in 1 and 2 to match NrCalendarData = 2,
            ' leaving slot 0 unused.
            lData.Project.NrCalendarData = 2
            ReDim lData.Project.CalendarData(2)
            lData.Project.CalendarData(1) = New RALVORIA_Timewax_Functions.TimewaxCalendarData With {.DateValue = "20260105", .TimeFrom = "08:00", .NrHours = "9", .ResourceCode = "R1"}
            lData.Project.CalendarData(2) = New RALVORIA_Timewax_Functions.TimewaxCalendarData With {.DateValue = "20260106", .TimeFrom = "08:00", .NrHours = "4.5", .ResourceCode = "R1"}
            Return lData
        End Function

        <Fact>
        Public Sub TimewaxBooksProjectCalendarAndStatus()
            Dim lsPrefix As String = FreePrefix("timewax")
            ' The Template1 entry holds pipe-separated fields: template name, project manager,
            ' organisational unit and one more code.
            File.WriteAllText(msTemp & "Timewax.ini", "[Service]" & vbCrLf & "URL=" & lsPrefix & vbCrLf & "[ProjectTemplates]" & vbCrLf & "Template1=Inventarisatie|Piet|Oost|T1" & vbCrLf)
            Using lService As New TimewaxService.TimewaxService(lsPrefix, "bureau:jan:geheim")
                Dim lbOK As Boolean
                Dim lTimewax As New RALVORIA_Timewax_Functions(ActivationCode, lbOK, msTemp, msTemp)
                Dim lData = Booking()
                Dim lsProjects() As String = Nothing
                ' The first template field comes back and the second is stored in the project data
                ' as its manager.
                Assert.Equal("Inventarisatie", lTimewax.SelectProjectData(lsProjects, lData.Project, Nothing, Nothing))
                Assert.Equal("Piet", lData.Project.Projectmanager)

                Dim lsFile As String = ""
                ' lsFile starts empty and comes back as the path of a file that was written.
                Dim lResult = lTimewax.AddCalendarItem(lData, lsFile, Nothing)
                Assert.True(lResult.Valid, lResult.ErrorText)
                Assert.True(File.Exists(lsFile))
                ' The project reaches the service with the template's unit and the status code
                ' from the booking data.
                Assert.Equal("Oost", CStr(lService.Projects("P1").Element("organisationalUnit")))
                Assert.Equal("GEPLAND", CStr(lService.Projects("P1").Element("status")))
                ' One calendar item per filled slot: two.
                Assert.Equal(2, lService.CalendarItems.Count)

                ' A known project is not added again.
                lsFile = "ReportDateTime"
                Assert.True(lTimewax.AddCalendarItem(lData, lsFile, Nothing).Valid)
                ' On the repeat call the file argument comes back empty instead of holding a new
                ' file path.
                Assert.Equal("", lsFile)

                Assert.True(lTimewax.SetStatusForProject(lData, "OPGELEVERD", Nothing).Valid)
                Assert.Equal("OPGELEVERD", CStr(lService.Projects("P1").Element("status")))
            End Using
        End Sub

        <Fact>
        Public Sub TimewaxRefusalsReachTheCaller()
            Dim lsPrefix As String = FreePrefix("timewax")
            Dim lbOK As Boolean
            Dim lTimewax As New RALVORIA_Timewax_Functions(ActivationCode, lbOK, msTemp, msTemp)
            Dim lData = Booking()
            ' Without Timewax.ini the call stops with error code 2.
            Assert.Equal(2, lTimewax.SetStatusForProject(lData, "X", Nothing).ErrorCode)
            File.WriteAllText(msTemp & "Timewax.ini", "[Service]" & vbCrLf & "URL=" & lsPrefix & vbCrLf)
            ' The service expects a different password than the token holds, so it refuses the
            ' request.
            Using lService As New TimewaxService.TimewaxService(lsPrefix, "bureau:jan:anders")
                Dim lResult = lTimewax.SetStatusForProject(lData, "X", Nothing)
                Assert.False(lResult.Valid)
                ' The service's 401 status reaches the caller unchanged as ErrorCode.
                Assert.Equal(401, lResult.ErrorCode)
            End Using
            ' After the service is disposed nothing listens at the URL, which gives error code 3.
            Assert.Equal(3, lTimewax.SetStatusForProject(lData, "X", Nothing).ErrorCode)
            ' Timewax.ini has no ProjectTemplates section now, so no template name is returned.
            Assert.Equal("", lTimewax.SelectProjectData(Nothing, lData.Project, Nothing, Nothing))
        End Sub

    End Class

End Namespace
