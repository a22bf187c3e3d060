Imports System.IO
Imports System.Net
Imports System.Windows.Forms

Namespace RALVORIA.Applications
''' <summary>
''' Bookings in the Timewax planning service. Timewax.ini in the central configuration folder
''' gives the service address (section Service, key URL) and the template projects a new project
''' takes its project manager and organisational unit from (section ProjectTemplates, keys
''' Template1, Template2, ... as "name|project manager|organisational unit|template code"). Each
''' request is an XML document posted to the service; its answer says valid yes or no.
''' </summary>
Public Class RALVORIA_Timewax_Functions
    Private mbActivated As Boolean
    Private msConfigCentralFolder As String
    Private msConfigUserFolder As String

    Public Property LogFile As String = ""

    Public Structure TimewaxToken
        Dim Client As String
        Dim Username As String
        Dim Password As String
        Dim Token As String
        Dim ValidUntil As String
    End Structure

    Public Structure TimewaxCompany
        Dim Code As String
        Dim Name As String
        Dim Address As String
        Dim ZipCode As String
        Dim City As String
        Dim ContactName As String
    End Structure

    Public Structure TimewaxCalendarData
        Dim DateValue As String
        Dim TimeFrom As String
        Dim NrHours As String
        Dim ResourceCode As String
        Dim Location As String
        Dim Remarks As String
        Dim HardeBoeking As String
    End Structure

    ''' <summary>
    ''' CalendarData holds its items at 1 to NrCalendarData.
    ''' </summary>
    Public Structure TimewaxProject
        Dim Code As String
        Dim Name As String
        Dim ShortName As String
        Dim Notes As String
        Dim ActivityName As String
        Dim ActivityCode As String
        Dim ProjectTemplate As String
        Dim GenerateProjectPlanning As String
        Dim generateResourceRequests As String
        Dim Projectmanager As String
        Dim OrganisationalUnit As String
        Dim TimewaxStatusCode As String
        Dim TimewaxStatusName As String
        Dim NrCalendarData As Integer
        Dim CalendarData() As TimewaxCalendarData
    End Structure

    Public Structure TimewaxAddCalendarData
        Dim Token As TimewaxToken
        Dim Company As TimewaxCompany
        Dim Project As TimewaxProject
    End Structure

    ''' <summary>
    ''' ErrorCode: 1 not activated, 2 no service address, 3 service not reached, else the code the
    ''' service gave.
    ''' </summary>
    Public Structure TimewaxAddCalendarData_Result
        Dim Valid As Boolean
        Dim ErrorCode As Integer
        Dim ErrorText As String
    End Structure

    Public Sub New(ByVal ActivationCode As String, ByRef ResultActivation As Boolean, ByVal ConfigCentralFolder As String, ByVal ConfigUserFolder As String)
        MyBase.New()
        mbActivated = (ActivationCode = "LogicNPSFGV4d5ft6yu78io05454dfghrad")
        ResultActivation = mbActivated
        msConfigCentralFolder = ConfigCentralFolder
        msConfigUserFolder = ConfigUserFolder
    End Sub

    Private ReadOnly Property Profile As RALVORIA.General.iniFile
        Get
            Return New RALVORIA.General.iniFile(msConfigCentralFolder & "Timewax.ini")
        End Get
    End Property

    Private Sub ToLog(ByVal Text As String)
        If LogFile = "" Then Exit Sub
        Try
            File.AppendAllText(LogFile, Now.ToString & ";Timewax " & Text & Environment.NewLine)
        Catch ex As Exception
        End Try
    End Sub

    Private Shared Function Failed(ByVal Code As Integer, ByVal Text As String) As TimewaxAddCalendarData_Result
        Return New TimewaxAddCalendarData_Result With {.Valid = False, .ErrorCode = Code, .ErrorText = Text}
    End Function

    ''' <summary>
    ''' Posts the request (with the token unless it is the token request) and gives the answer,
    ''' or Nothing with Result set to the failure.
    ''' </summary>
    Private Function Post(ByVal Method As String, ByVal Request As XElement, ByVal Token As String, ByRef Result As TimewaxAddCalendarData_Result) As XElement
        Dim lsService As String = Profile.GetString("Service", "URL", "")
        If lsService = "" Then
            Result = Failed(2, "Timewax.ini: Service URL")
            Return Nothing
        End If
        If Token <> "" Then Request.AddFirst(New XElement("token", Token))
        Try
            Using lClient As New WebClient With {.Encoding = Text.Encoding.UTF8}
                lClient.Headers(HttpRequestHeader.ContentType) = "text/xml; charset=utf-8"
                Dim lAnswer As XElement = XElement.Parse(lClient.UploadString(lsService.TrimEnd("/"c) & "/" & Method & "/", "POST", Request.ToString))
                If CStr(lAnswer.Element("valid")) = "yes" Then Return lAnswer
                Dim lError As XElement = lAnswer.Descendants("error").FirstOrDefault
                Result = Failed(CInt(Val(CStr(lError?.Attribute("code")))), CStr(lError))
            End Using
        Catch ex As Exception
            Result = Failed(3, ex.Message)
        End Try
        ToLog(Method & ": " & Result.ErrorCode & " " & Result.ErrorText)
        Return Nothing
    End Function

    ''' <summary>
    ''' Fills Token and ValidUntil of Data.Token, asking the service when there is no token yet or
    ''' it has run out.
    ''' </summary>
    Private Function GetToken(ByRef Data As TimewaxAddCalendarData, ByRef Result As TimewaxAddCalendarData_Result) As Boolean
        Dim ldUntil As DateTime
        If Data.Token.Token <> "" AndAlso DateTime.TryParse(Data.Token.ValidUntil, ldUntil) AndAlso ldUntil > Now Then Return True
        Dim lAnswer As XElement = Post("authentication/token/get", New XElement("request", New XElement("client", Data.Token.Client), New XElement("username", Data.Token.Username), New XElement("password", Data.Token.Password)), "", Result)
        If IsNothing(lAnswer) Then Return False
        Data.Token.Token = CStr(lAnswer.Element("token"))
        Data.Token.ValidUntil = CStr(lAnswer.Element("validUntil"))
        Return True
    End Function

    ''' <summary>
    ''' Sets the status of project Data.Project.Code to StatusName.
    ''' </summary>
    Public Function SetStatusForProject(ByRef Data As TimewaxAddCalendarData, ByVal StatusName As String, ByVal Progress As RALVORIA.General.Voortgang) As TimewaxAddCalendarData_Result
        If Not mbActivated Then Return Failed(1, "Not activated")
        Dim lResult As New TimewaxAddCalendarData_Result With {.Valid = True, .ErrorText = ""}
        If Not GetToken(Data, lResult) Then Return lResult
        Post("project/status", New XElement("request", New XElement("code", Data.Project.Code), New XElement("status", StatusName)), Data.Token.Token, lResult)
        Return lResult
    End Function

    ''' <summary>
    ''' Lets the user pick one of the template projects of Timewax.ini (no choice when there is
    ''' one) and takes its project manager, organisational unit and template code into Project.
    ''' Gives the chosen name, or "" when none is defined or chosen.
    ''' </summary>
    Public Function SelectProjectData(ByRef Projects() As String, ByRef Project As TimewaxProject, ByVal Owner As Form, ByVal Progress As RALVORIA.General.Voortgang) As String
        If Not mbActivated Then Return ""
        Dim lTemplates As New List(Of String)
        Do
            Dim lsTemplate As String = Profile.GetString("ProjectTemplates", "Template" & (lTemplates.Count + 1).ToString, "")
            If lsTemplate = "" Then Exit Do
            lTemplates.Add(lsTemplate)
        Loop
        Projects = lTemplates.Select(Function(t) t.Split("|"c)(0)).ToArray
        If Projects.Length = 0 Then Return ""
        Dim liChoice As Integer = 0
        If Projects.Length > 1 Then liChoice = ChooseProject(Projects, Owner)
        If liChoice < 0 Then Return ""
        Dim lsFields() As String = (lTemplates(liChoice) & "|||").Split("|"c)
        Project.Projectmanager = lsFields(1)
        Project.OrganisationalUnit = lsFields(2)
        Project.ProjectTemplate = lsFields(3)
        Return Projects(liChoice)
    End Function

    Private Function ChooseProject(ByVal Projects() As String, ByVal Owner As Form) As Integer
        Using lForm As New Form With {.Text = "Timewax", .StartPosition = FormStartPosition.CenterParent, .Width = 360, .Height = 300}
            Dim lList As New ListBox With {.Dock = DockStyle.Fill}
            Dim lOK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            lList.Items.AddRange(Projects)
            lList.SelectedIndex = 0
            lForm.Controls.Add(lList)
            lForm.Controls.Add(lOK)
            lForm.AcceptButton = lOK
            If lForm.ShowDialog(Owner) <> DialogResult.OK Then Return -1
            Return lList.SelectedIndex
        End Using
    End Function

    ''' <summary>
    ''' Books the calendar items of Data.Project: the client is added or updated, the project is
    ''' added when the service does not know it yet (FilePath then names the file in the user's
    ''' configuration folder that holds what was sent for it, else it is ""), its status is set,
    ''' and each item is added.
    ''' </summary>
    Public Function AddCalendarItem(ByRef Data As TimewaxAddCalendarData, ByRef FilePath As String, ByVal Progress As RALVORIA.General.Voortgang) As TimewaxAddCalendarData_Result
        If Not mbActivated Then Return Failed(1, "Not activated")
        Dim lResult As New TimewaxAddCalendarData_Result With {.Valid = True, .ErrorText = ""}
        FilePath = ""
        If Not GetToken(Data, lResult) Then Return lResult
        With Data.Company
            If IsNothing(Post("relation/upsert", New XElement("request", New XElement("code", .Code), New XElement("name", .Name), New XElement("address", .Address), New XElement("zipCode", .ZipCode), New XElement("city", .City), New XElement("contactName", .ContactName)), Data.Token.Token, lResult)) Then Return lResult
        End With
        With Data.Project
            Dim lList As XElement = Post("project/list", New XElement("request", New XElement("code", .Code)), Data.Token.Token, lResult)
            If IsNothing(lList) Then Return lResult
            If Not lList.Descendants("project").Any Then
                Dim lProject As New XElement("request", New XElement("code", .Code), New XElement("name", .Name), New XElement("shortName", .ShortName), New XElement("notes", .Notes),
                                             New XElement("relation", Data.Company.Code), New XElement("projectManager", .Projectmanager), New XElement("organisationalUnit", .OrganisationalUnit),
                                             New XElement("template", .ProjectTemplate), New XElement("generateProjectPlanning", .GenerateProjectPlanning), New XElement("generateResourceRequests", .generateResourceRequests))
                If IsNothing(Post("project/upsert", lProject, Data.Token.Token, lResult)) Then Return lResult
                FilePath = Path.Combine(msConfigUserFolder, "Timewax_" & .Code & ".xml")
                Try
                    lProject.Save(FilePath)
                Catch ex As Exception
                    ToLog(ex.Message)
                End Try
            End If
            If .TimewaxStatusCode <> "" Then
                If IsNothing(Post("project/status", New XElement("request", New XElement("code", .Code), New XElement("status", .TimewaxStatusCode)), Data.Token.Token, lResult)) Then Return lResult
            End If
            For i As Integer = 1 To .NrCalendarData
                With .CalendarData(i)
                    Dim lItem As New XElement("request", New XElement("project", Data.Project.Code), New XElement("activity", Data.Project.ActivityCode), New XElement("resource", .ResourceCode),
                                              New XElement("date", .DateValue), New XElement("timeFrom", .TimeFrom), New XElement("hours", .NrHours), New XElement("location", .Location),
                                              New XElement("remarks", .Remarks), New XElement("hardBooking", .HardeBoeking))
                    If IsNothing(Post("calendar/add", lItem, Data.Token.Token, lResult)) Then Return lResult
                End With
                Application.DoEvents()
            Next
        End With
        Return lResult
    End Function
End Class
End Namespace
