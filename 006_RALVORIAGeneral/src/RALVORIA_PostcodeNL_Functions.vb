Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web.Script.Serialization

''' <summary>
''' Dutch address lookups through the Postcode.nl web API (JSON over HTTPS, key and secret as basic
''' authentication). APIUrl is the service root.
''' </summary>
Public Class RALVORIA_PostcodeNL_Functions
    ''' <summary>
    ''' Ok is 0, so a GetPostcodeNLData_Results just set to Nothing reads as Ok until Result is
    ''' assigned; both lookups assign it from CallService before using it.
    ''' </summary>
    Public Enum GetPostcodeNLData_ResultCode
        Ok = 0
        NOTACTIVATED
        NoAPIKeyOrSecret
        NotAuthorized
        AddressNotFound
        ServiceError
    End Enum

    ''' <summary>
    ''' Returned by value. The address fields stay Nothing unless the lookup reached the end with
    ''' Ok.
    ''' </summary>
    Public Structure GetPostcodeNLData_Results
        Public Result As GetPostcodeNLData_ResultCode
        Public ResultMessage As String
        Public Streetname As String
        Public HouseNumber As String
        Public HouseNumberAddition As String
        Public Postcode As String
        Public City As String
    End Structure

    ''' <summary>
    ''' Set only in the constructor; CallService checks it before anything else, so no request is
    ''' sent while it is False.
    ''' </summary>
    Private mbActivated As Boolean = False
    Public SoftwareName As String = ""
    Public APIKey As String = ""
    Public APISecret As String = ""
    ''' <summary>
    ''' Trailing slashes are trimmed in CallService, so a root with or without a final "/" gives the
    ''' same request address.
    ''' </summary>
    Public APIUrl As String = "https://api.postcode.eu/"

    ''' <summary>
    ''' Only the library's activation code gives access; other codes leave every lookup at
    ''' NOTACTIVATED.
    ''' </summary>
    Public Sub New(ByVal ActivationCode As String, ByRef ResultActivation As Boolean)
        ' An exact, case-sensitive comparison; the outcome is also handed back through
        ' ResultActivation.
        mbActivated = (ActivationCode = "ACTIVATION-CODE-PLACEHOLDER")
        ResultActivation = mbActivated
    End Sub

    ''' <summary>
    ''' Street and city of a postcode with house number and addition.
    ''' </summary>
    Public Function GetAddressForPostcodeNumber(ByVal Postcode As String, ByVal HouseNumber As String, ByVal HouseNumberAddition As String) As GetPostcodeNLData_Results
        Dim lResult As GetPostcodeNLData_Results = Nothing
        Dim lsPath As String
        Dim lData As Dictionary(Of String, Object) = Nothing
        ' Spaces are removed and letters raised before escaping: postcode "1234 ab" with number "
        ' 5 " gives "nl/v1/addresses/postcode/1234AB/5". Nothing is handled as "". Escaping keeps
        ' a "/" typed in the input from adding a path segment.
        lsPath = "nl/v1/addresses/postcode/" & Uri.EscapeDataString((Postcode & "").Replace(" ", "").ToUpper) & "/" & Uri.EscapeDataString((HouseNumber & "").Trim)
        ' A blank addition adds no segment, so the path then ends at the house number.
        If (HouseNumberAddition & "").Trim <> "" Then lsPath &= "/" & Uri.EscapeDataString(HouseNumberAddition.Trim)
        ' lData is filled only when the result is Ok. ResultMessage receives the error text of a
        ' failed call.
        lResult.Result = CallService(lsPath, lData, lResult.ResultMessage)
        If lResult.Result = GetPostcodeNLData_ResultCode.Ok Then
            ' GetValue turns missing or null keys into "" and numbers into text, so a reply
            ' without "houseNumberAddition" leaves that field "".
            lResult.Streetname = GetValue(lData, "street")
            lResult.HouseNumber = GetValue(lData, "houseNumber")
            lResult.HouseNumberAddition = GetValue(lData, "houseNumberAddition")
            lResult.Postcode = GetValue(lData, "postcode")
            lResult.City = GetValue(lData, "city")
        End If
        Return lResult
    End Function

    ''' <summary>
    ''' Looks the address up through the service's autocomplete, takes the first full address
    ''' match and puts its postcode into PostcodeTextBox.
    ''' </summary>
    Public Function GetPostcodeForAddress(ByVal Street As String, ByVal HouseNumber As String, ByVal HouseNumberAddition As String, ByVal City As String, ByVal PostcodeTextBox As TextBox) As GetPostcodeNLData_Results
        Dim lResult As GetPostcodeNLData_Results = Nothing
        Dim lData As Dictionary(Of String, Object) = Nothing
        ' Number and addition are joined without a space: "Dorpsstraat", "22", "A", "Utrecht"
        ' gives "Dorpsstraat 22A Utrecht".
        Dim lsTerm As String = (Street & " " & HouseNumber & HouseNumberAddition & " " & City).Trim
        Dim lsContext As String = ""
        ' First of two calls: the autocomplete search within the Netherlands gives candidate
        ' matches, each with a context that the second call resolves.
        lResult.Result = CallService("international/v1/autocomplete/nld/" & Uri.EscapeDataString(lsTerm), lData, lResult.ResultMessage)
        If lResult.Result <> GetPostcodeNLData_ResultCode.Ok Then Return lResult
        If lData.ContainsKey("matches") Then
            ' JavaScriptSerializer returns JSON arrays as ArrayList and JSON objects as
            ' Dictionary(Of String, Object); each match is read as such a dictionary.
            For Each lMatch As Dictionary(Of String, Object) In CType(lData("matches"), ArrayList)
                ' Only a match whose precision is "Address" is used, and the first one found wins;
                ' matches of any other precision are passed over.
                If GetValue(lMatch, "precision") = "Address" Then
                    lsContext = GetValue(lMatch, "context")
                    Exit For
                End If
            Next
        End If
        ' No "matches" key or no Address match ends the lookup as AddressNotFound, with
        ' ResultMessage left empty.
        If lsContext = "" Then
            lResult.Result = GetPostcodeNLData_ResultCode.AddressNotFound
            Return lResult
        End If
        ' Second call: the match's context is fetched in full. lData is replaced by the new reply.
        lResult.Result = CallService("international/v1/address/" & Uri.EscapeDataString(lsContext), lData, lResult.ResultMessage)
        If lResult.Result <> GetPostcodeNLData_ResultCode.Ok Then Return lResult
        ' This reply nests the details under "address" and names them differently from the nl/v1
        ' call (buildingNumber, locality), but they fill the same result fields.
        lData = CType(lData("address"), Dictionary(Of String, Object))
        lResult.Streetname = GetValue(lData, "street")
        lResult.HouseNumber = GetValue(lData, "buildingNumber")
        lResult.HouseNumberAddition = GetValue(lData, "buildingNumberAddition")
        lResult.Postcode = GetValue(lData, "postcode")
        lResult.City = GetValue(lData, "locality")
        ' The textbox is changed only here, so after any failure above it keeps its text.
        If Not IsNothing(PostcodeTextBox) Then PostcodeTextBox.Text = lResult.Postcode
        Return lResult
    End Function

    ''' <summary>
    ''' Takes house number and addition from the end of an address: "Dorpsstraat 22 A" gives "22"
    ''' and "A". Without a number both are empty.
    ''' </summary>
    Public Sub SplitAddressForAddressCall(ByVal Address As String, ByRef HouseNumber As String, ByRef HouseNumberAddition As String)
        Dim lsStreet As String = ""
        ' The street part is computed and then dropped.
        SplitAddressForPostcodeCall(Address, lsStreet, HouseNumber, HouseNumberAddition)
    End Sub

    ''' <summary>
    ''' Splits an address into street, house number and addition: "Dorpsstraat 22-A" gives
    ''' "Dorpsstraat", "22" and "A". Without a number the whole text is the street.
    ''' </summary>
    Public Sub SplitAddressForPostcodeCall(ByVal Address As String, ByRef Street As String, ByRef HouseNumber As String, ByRef HouseNumberAddition As String)
        ' Lazy street, then the first digit run that the rest of the text can follow, an optional
        ' "-" or "/", then one alphanumeric token at the end. "Laan 1945 12" gives "Laan", "1945",
        ' "12"; "Dorpsstraat 22A" gives "22" and "A". "Dorpsstraat 22 A B" fails to match, because
        ' the addition cannot hold a space, so the whole text becomes the street.
        Dim lMatch As Match = Regex.Match(Address & "", "^(.*?)\s*(\d+)\s*[-/]?\s*([A-Za-z0-9]*)\s*$")
        If lMatch.Success Then
            Street = lMatch.Groups(1).Value.Trim
            HouseNumber = lMatch.Groups(2).Value
            HouseNumberAddition = lMatch.Groups(3).Value
        Else
            Street = (Address & "").Trim
            HouseNumber = ""
            HouseNumberAddition = ""
        End If
    End Sub

    Private Function CallService(ByVal RelativePath As String, ByRef Data As Dictionary(Of String, Object), ByRef Message As String) As GetPostcodeNLData_ResultCode
        Dim lRequest As HttpWebRequest
        Dim lsJson As String
        Message = ""
        ' Activation is checked before the key, so an instance that is not activated answers
        ' NOTACTIVATED even when no key is set.
        If Not mbActivated Then Return GetPostcodeNLData_ResultCode.NOTACTIVATED
        If (APIKey & "") = "" OrElse (APISecret & "") = "" Then Return GetPostcodeNLData_ResultCode.NoAPIKeyOrSecret
        Try
            lRequest = CType(WebRequest.Create(APIUrl.TrimEnd("/"c) & "/" & RelativePath), HttpWebRequest)
            ' Basic credentials are built by hand from the UTF-8 bytes of "key:secret" and sent
            ' with the first request, instead of waiting for a challenge.
            lRequest.Headers(HttpRequestHeader.Authorization) = "Basic " & Convert.ToBase64String(Encoding.UTF8.GetBytes(APIKey & ":" & APISecret))
            ' Each call gets a new session value: a GUID in "N" form, which is 32 hex digits
            ' without hyphens.
            lRequest.Headers("X-Autocomplete-Session") = Guid.NewGuid.ToString("N")
            lRequest.UserAgent = SoftwareName
            Using lResponse As WebResponse = lRequest.GetResponse
                Using lReader As New StreamReader(lResponse.GetResponseStream)
                    lsJson = lReader.ReadToEnd
                End Using
            End Using
            ' The reply must be a single JSON object; any other shape throws and lands in the
            ' general Catch, giving ServiceError.
            Data = New JavaScriptSerializer().Deserialize(Of Dictionary(Of String, Object))(lsJson)
            Return GetPostcodeNLData_ResultCode.Ok
        Catch ex As WebException
            Message = ex.Message
            ' Only 404, 401 and 403 are mapped. Other status codes, timeouts and errors without a
            ' response fall through to ServiceError, with the message kept.
            If TypeOf ex.Response Is HttpWebResponse Then
                Select Case CType(ex.Response, HttpWebResponse).StatusCode
                    Case HttpStatusCode.NotFound
                        Return GetPostcodeNLData_ResultCode.AddressNotFound
                    Case HttpStatusCode.Unauthorized, HttpStatusCode.Forbidden
                        Return GetPostcodeNLData_ResultCode.NotAuthorized
                End Select
            End If
        Catch ex As Exception
            Message = ex.Message
        End Try
        ' Reached on every failure that isn't mapped above. Data is then left as the caller passed
        ' it.
        Return GetPostcodeNLData_ResultCode.ServiceError
    End Function

    Private Function GetValue(ByVal Data As Dictionary(Of String, Object), ByVal Key As String) As String
        ' A Nothing dictionary, a missing key and a null value all give "".
        If IsNothing(Data) OrElse Not Data.ContainsKey(Key) OrElse IsNothing(Data(Key)) Then Return ""
        Return Data(Key).ToString
    End Function

End Class
