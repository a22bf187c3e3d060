Imports System.Drawing.Printing
Imports System.IO
Imports System.Net
Imports System.Text
Imports QRCoder

Namespace RALVORIA.Applications
''' <summary>
''' QR download stickers of a project. The settings are in the given ini file (ConfigAlgemeen.ini),
''' section QRCode1: GUIDTechnique (1 or 2), ServiceURL (the download service that hands out an
''' identifier), DownloadURL (the address the QR code leads to, the identifier appended), LogoFile
''' and PrinterName.
''' </summary>
Public Class RALVORIA_QRDownload_Functions
    ''' <summary>
    ''' Set once by the constructor. Each public method checks it first and returns NOTACTIVATED
    ''' before reading the ini file, the network or any image.
    ''' </summary>
    Private mbActivated As Boolean
    ''' <summary>
    ''' One section name, shared by all three methods, for every setting they read.
    ''' </summary>
    Private Const Section As String = "QRCode1"

    Public Property SoftwareName As String = ""
    Public Property ShowTranslationNumbers As String = "0"
    Public Property configDir As String = ""
    ''' <summary>
    ''' An empty path makes ToLog return at once, so logging stays off until a caller sets a path.
    ''' </summary>
    Public Property LogFile As String = ""

    ''' <summary>
    ''' SUCCES and OK are the same answer. TECHNIEK1 and TECHNIEK2: the service gave no identifier
    ''' by that technique.
    ''' </summary>
    Public Enum GetGUIDQRDownload_Type
        SUCCES = 0
        ''' <summary>
        ''' OK is an alias of SUCCES (both 0), so comparing Result.Code with either name gives the
        ''' same answer.
        ''' </summary>
        OK = SUCCES
        NOTACTIVATED
        ''' <summary>
        ''' Returned when ServiceURL reads as empty, before any request is made.
        ''' </summary>
        INI_FILE_EMPTY
        TECHNIEK1
        TECHNIEK2
    End Enum

    Public Structure GetGUIDQRDownload_Result
        Dim Code As GetGUIDQRDownload_Type
        Dim Message As String
    End Structure

    ''' <summary>
    ''' Only technique 2 sends these fields, and any field left Nothing is sent as "".
    ''' </summary>
    Public Structure GetGuidQRDownload_Location
        Dim IsComplex As Boolean
        Dim Street As String
        Dim Number As String
        Dim Letter As String
        Dim Addition As String
        Dim Postcode As String
        Dim City As String
    End Structure

    Public Enum CreateQRSticket_Type
        SUCCES = 0
        NOTACTIVATED
        INI_FILE_EMPTY
        FILE_NOT_FOUND
        ERROR_CREATE
        ERROR_PRINT
    End Enum

    Public Sub New(ByVal ActivationCode As String, ByRef ResultActivation As Boolean, ByVal ConfigCentralFolder As String)
        MyBase.New()
        ' Activation holds only when the given code equals the library's fixed code. The outcome
        ' is also passed back through ResultActivation.
        mbActivated = (ActivationCode = "LogicNPSFGV4d5ft6yu78io05454dfghrad")
        ResultActivation = mbActivated
    End Sub

    Private Sub ToLog(ByVal Text As String)
        If LogFile = "" Then Exit Sub
        ' Any failure to write is swallowed, so a bad log path never interrupts the operation
        ' being logged.
        Try
            File.AppendAllText(LogFile, Now.ToString & ";" & Text & Environment.NewLine)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Asks the download service for a new identifier. Technique 2 (GUIDTechnique=2) sends the
    ''' location with the client; technique 1, or UseTechnique1, sends the client only.
    ''' </summary>
    Public Function GetGUIDQRDownload(ByVal IniFile As String, ByRef Result As GetGUIDQRDownload_Result, ByVal Location As GetGuidQRDownload_Location, ByVal ClientName As String, ByVal UseTechnique1 As Boolean) As String
        ' Message is cleared first so that a text from an earlier call on the same structure
        ' cannot outlive a success or NOTACTIVATED. Every return path sets Code.
        Result.Message = ""
        If Not mbActivated Then
            Result.Code = GetGUIDQRDownload_Type.NOTACTIVATED
            Return ""
        End If
        Dim lIni As New RALVORIA.General.iniFile(IniFile)
        Dim lsService As String = lIni.GetString(Section, "ServiceURL", "")
        If lsService = "" Then
            Result.Code = GetGUIDQRDownload_Type.INI_FILE_EMPTY
            Return ""
        End If
        ' UseTechnique1 forces "1". Otherwise only a GUIDTechnique value of exactly "2" gives "2":
        ' a missing key (default "1") or a value such as "3" gives "1".
        Dim lsTechnique As String = If(UseTechnique1 OrElse lIni.GetString(Section, "GUIDTechnique", "1") <> "2", "1", "2")
        Dim lFields As New Specialized.NameValueCollection From {{"technique", lsTechnique}, {"client", If(ClientName, "")}}
        If lsTechnique = "2" Then
            lFields.Add("complex", If(Location.IsComplex, "1", "0"))
            lFields.Add("street", If(Location.Street, ""))
            ' The number, letter and addition are joined without separators; for example, "12",
            ' "a" and "" give "12a".
            lFields.Add("number", If(Location.Number, "") & If(Location.Letter, "") & If(Location.Addition, ""))
            lFields.Add("postcode", If(Location.Postcode, ""))
            lFields.Add("city", If(Location.City, ""))
        End If
        Try
            Using lClient As New WebClient
                ' UploadValues posts the fields form-encoded. The whole response body, decoded as
                ' UTF-8 and trimmed, is taken as the identifier, and an empty body still yields
                ' SUCCES.
                Dim lsGuid As String = Encoding.UTF8.GetString(lClient.UploadValues(lsService, "POST", lFields)).Trim
                Result.Code = GetGUIDQRDownload_Type.SUCCES
                ToLog("QR download identifier " & lsGuid)
                Return lsGuid
            End Using
        Catch ex As Exception
            ' The failure code names the technique actually used, which may differ from the ini
            ' setting when UseTechnique1 was passed.
            Result.Code = If(lsTechnique = "2", GetGUIDQRDownload_Type.TECHNIEK2, GetGUIDQRDownload_Type.TECHNIEK1)
            Result.Message = ex.Message
            ToLog("QR download service: " & ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Writes the sticker as a JPEG: the QR code of DownloadURL and the identifier, the logo (if
    ''' any) and the client's name beneath.
    ''' </summary>
    Public Function CreateQRSticker(ByVal GUID As String, ByVal IniFile As String, ByVal OutputFile As String, ByVal ClientName As String) As CreateQRSticket_Type
        If Not mbActivated Then Return CreateQRSticket_Type.NOTACTIVATED
        Dim lIni As New RALVORIA.General.iniFile(IniFile)
        Dim lsDownload As String = lIni.GetString(Section, "DownloadURL", "")
        If lsDownload = "" Then Return CreateQRSticket_Type.INI_FILE_EMPTY
        Try
            ' The encoded text is DownloadURL with the identifier appended. Error-correction level
            ' Q lets roughly a quarter of the code be covered and still read, which leaves room
            ' for the logo drawn over its centre.
            Using lCode As New QRCode(New QRCodeGenerator().CreateQrCode(lsDownload & GUID, QRCodeGenerator.ECCLevel.Q))
                ' GetGraphic(8) draws 8 pixels per module. The sticker is as wide as the code and
                ' 60 pixels taller, with the extra strip holding the client's name.
                Using lQR As Bitmap = lCode.GetGraphic(8), lSticker As New Bitmap(lQR.Width, lQR.Height + 60), g As Graphics = Graphics.FromImage(lSticker)
                    g.Clear(Color.White)
                    g.DrawImage(lQR, 0, 0)
                    Dim lsLogo As String = lIni.GetString(Section, "LogoFile", "")
                    If lsLogo <> "" AndAlso File.Exists(lsLogo) Then
                        Using lLogo As Image = Image.FromFile(lsLogo)
                            ' The logo takes the middle fifth in each direction. For a 264-pixel
                            ' code it lands at 106,106 (CInt of 105.6), 53 pixels square (CInt of
                            ' 52.8).
                            g.DrawImage(lLogo, CInt(lQR.Width * 0.4), CInt(lQR.Height * 0.4), CInt(lQR.Width * 0.2), CInt(lQR.Height * 0.2))
                        End Using
                    End If
                    Using lFont As New Font("Arial", 12)
                        g.DrawString(If(ClientName, ""), lFont, Brushes.Black, New RectangleF(0, lQR.Height, lSticker.Width, 60), New StringFormat With {.Alignment = StringAlignment.Center})
                    End Using
                    ' Saved inside the Using blocks, while the bitmap and graphics are still
                    ' alive.
                    lSticker.Save(OutputFile, Imaging.ImageFormat.Jpeg)
                End Using
            End Using
            Return CreateQRSticket_Type.SUCCES
        Catch ex As Exception
            ToLog("QR sticker: " & ex.Message)
            ' Any exception, including a failed Save or an unreadable logo, becomes ERROR_CREATE.
            ' Its message goes only to the log.
            Return CreateQRSticket_Type.ERROR_CREATE
        End Try
    End Function

    ''' <summary>
    ''' Prints the sticker with the address on the printer PrinterName (the default printer when
    ''' none is set).
    ''' </summary>
    Public Function PrintQRCodeSticker(ByVal IniFile As String, ByVal ImageFile As String, ByVal Address As String) As CreateQRSticket_Type
        If Not mbActivated Then Return CreateQRSticket_Type.NOTACTIVATED
        ' Checked before loading so that a missing image yields FILE_NOT_FOUND rather than
        ' ERROR_PRINT.
        If Not File.Exists(ImageFile) Then Return CreateQRSticket_Type.FILE_NOT_FOUND
        Try
            ' The handler below uses the image and font. Print runs synchronously, so they stay
            ' alive until the page is drawn and are disposed only afterwards.
            Using lImage As Image = Image.FromFile(ImageFile), lDocument As New PrintDocument, lFont As New Font("Arial", 10)
                Dim lsPrinter As String = New RALVORIA.General.iniFile(IniFile).GetString(Section, "PrinterName", "")
                ' With no PrinterName, the document keeps its default printer.
                If lsPrinter <> "" Then lDocument.PrinterSettings.PrinterName = lsPrinter
                AddHandler lDocument.PrintPage, Sub(sender As Object, e As PrintPageEventArgs)
                                                    ' The image is drawn 200 units wide, with its height
                                                    ' scaled by integer division; for example, a 264 by
                                                    ' 324 image gives 200*324\264 = 245.
                                                    e.Graphics.DrawImage(lImage, e.MarginBounds.Left, e.MarginBounds.Top, 200, 200 * lImage.Height \ lImage.Width)
                                                    ' The address starts 10 units to the right of the
                                                    ' image's 200-unit width.
                                                    e.Graphics.DrawString(Address, lFont, Brushes.Black, e.MarginBounds.Left + 210, e.MarginBounds.Top)
                                                End Sub
                lDocument.Print()
            End Using
            Return CreateQRSticket_Type.SUCCES
        Catch ex As Exception
            ToLog("QR sticker print: " & ex.Message)
            ' A failure in printer selection or printing is only logged, and the caller sees
            ' ERROR_PRINT.
            Return CreateQRSticket_Type.ERROR_PRINT
        End Try
    End Function
End Class
End Namespace
