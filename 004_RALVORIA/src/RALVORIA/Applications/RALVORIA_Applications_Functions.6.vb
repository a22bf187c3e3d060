' Builds OleDb connection strings and loads query results into a DataSet. It also creates JPEG
' thumbnails for images, detects video input devices, reads the version from an XML declaration
' and fills DataRow fields. The usual database sequence is DbSetConnection or
' dbSetConnectionAccess to set the connection string, then ConnectDatabase to open the connection,
' fill a DataSet and close again. DbSetConnection and ConnectDatabase do nothing useful unless
' IsActivated is true. When LogFile is non-empty, progress and errors go through
' DataFieldReader.ToLog, and user messages take localized text from DataFieldReader.SetText with
' DefaultTexts as the fallback.
Imports AForge.Video.DirectShow
Imports System.Xml
Imports System.IO
Imports Activation.AppState

Namespace RALVORIA.Applications

    Partial Public Class RALVORIA_Applications_Functions

        ''' <summary>
        ''' Selects which OleDb provider string DbSetConnection writes.
        ''' </summary>
        Public Enum DataConnectionTypeOfConnection
            Access2007
            Access2003
            Oracle
        End Enum

        ''' <summary>
        ''' Outcome of ConnectDatabase; every value except OK also means the DataSet should not be
        ''' relied on.
        ''' </summary>
        Public Enum ConnectDatabase_ResultCode
            OK
            NOTACTIVATED
            ConnectionTimedOut
            DatabaseFillError
            NoTableInDatabase
            IncorrectConfiguration
        End Enum

        ''' <summary>
        ''' Only sets the connection string and does not open the connection; the caller keeps
        ''' ownership of oConnection. If ConnectionType matches none of the branches, the existing
        ''' connection string is left unchanged.
        ''' </summary>
        Public Overridable Sub DbSetConnection(ByVal ConnectionType As DataConnectionTypeOfConnection, ByVal AccessDataSource As String, ByVal OracleDataSource As String, ByVal OracleUser As String, ByVal OraclePassword As String, ByRef oConnection As OleDb.OleDbConnection)
            ' When not activated, the connection string stays as it was and nothing is logged.
            If IsActivated = False Then Exit Sub
            Try
                If ConnectionType = DataConnectionTypeOfConnection.Access2007 Then
                    oConnection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & AccessDataSource
                ElseIf ConnectionType = DataConnectionTypeOfConnection.Access2003 Then
                    oConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AccessDataSource
                ElseIf ConnectionType = DataConnectionTypeOfConnection.Oracle Then
                    ' The Oracle branch uses only the Oracle parameters and ignores
                    ' AccessDataSource; the two Access branches ignore the Oracle parameters.
                    oConnection.ConnectionString = "Provider=MSDAORA;Data Source=" & OracleDataSource & ";User ID=" & OracleUser & ";Password=" & OraclePassword & ""
                End If
            Catch ex As Exception
                ' Exceptions, such as a null oConnection or an invalid string, are swallowed and
                ' only logged when a log file is configured, so the caller gets no failure signal.
                If Not LogFile = "" Then
                    ' log is active, report the error
                    DataFieldReader.ToLog("Database connection error :" & ex.Message)
                End If
            End Try
        End Sub
        ''' <summary>
        ''' Runs SQLQuerry as a text command, fills a fresh DataSet and attaches a command builder
        ''' to the adapter, so callers can later push changes back through oOleDbAdapter. The
        ''' connection is always closed again before returning, so oConnection must already hold a
        ''' connection string. When Modus is "ShowOnErr", failures use texts 45/46; any other value
        ''' uses texts 12, 11 or 13. A message box appears in both cases.
        ''' </summary>
        Public Overridable Function ConnectDatabase(ByVal SQLQuerry As String, ByRef oDataset As DataSet, ByRef oOleDbAdapter As OleDb.OleDbDataAdapter, ByRef oConnection As OleDb.OleDbConnection, ByVal Modus As String) As ConnectDatabase_ResultCode
            If IsActivated = False Then Return ConnectDatabase_ResultCode.NOTACTIVATED
            If Not LogFile = "" Then
                DataFieldReader.ToLog("Openen database")
                DataFieldReader.ToLog("Het SQL commando = " & SQLQuerry)
            End If
            ' The result starts as OK and is overwritten only by the failure branches below, so
            ' reaching the end with tables present returns OK.
            ConnectDatabase = ConnectDatabase_ResultCode.OK
            ' initialisatie van de database en de connectie
            If IsNothing(oConnection) = True Then
                If Modus = "ShowOnErr" Then
                    MsgBox(DataFieldReader.SetText(45, DefaultTexts(45), LanguageCode) & " Verder gaan is onmogelijk, zie log", MsgBoxStyle.Exclamation, MessageTitle)
                Else
                    MsgBox(DataFieldReader.SetText(12, DefaultTexts(12), LanguageCode) & " Er kan geen verdere uitvoering zijn.", MsgBoxStyle.Exclamation, MessageTitle)
                End If
                If Not LogFile = "" Then
                    ' log is active, report the error
                    DataFieldReader.ToLog("ShowNoDatabase = connectionstring is nog niet ingesteld, verder gaan is onmogelijk, de connectionstring moet verwijzen naar access of een andere database. Gelieve eerst deze instelling aan te passen.")
                End If
                Return ConnectDatabase_ResultCode.IncorrectConfiguration
            End If
            ' oDataset and oOleDbAdapter are replaced with new objects even if a later step fails,
            ' so the caller never sees leftover contents from a previous call.
            Dim ocommand As New OleDb.OleDbCommand(SQLQuerry)
            oDataset = New DataSet()
            oOleDbAdapter = New OleDb.OleDbDataAdapter
            ' Locks on the connection object so callers sharing one connection cannot open, fill
            ' and close it at the same time.
            SyncLock oConnection
                ' een loop activeren om de openingstijd van de database af te houden. Als overschreden dan stoppen met loopen.
                Dim openOK As Boolean = False
                Dim ORAFout As String = ""
                Dim startTijd As DateTime = DateTime.Now
                Do While openOK = False
                    Dim Verschil As TimeSpan = DateTime.Now.Subtract(startTijd)
                    ' After more than ten seconds of failed opens, the last exception text in
                    ' ORAFout is shown and logged, and ConnectionTimedOut is returned.
                    If Verschil.Seconds > 10 Then
                        If Modus = "ShowOnErr" Then
                            MsgBox(DataFieldReader.SetText(45, DefaultTexts(45), LanguageCode) & " Opening van de database duurt te lang. Verder gaan is onmogelijk", MsgBoxStyle.Exclamation, MessageTitle)
                        Else
                            MsgBox(DataFieldReader.SetText(12, DefaultTexts(12), LanguageCode) & " Er kan geen verdere uitvoering zijn, er doet zich een Oracle error voor [" & ORAFout & "]", MsgBoxStyle.Exclamation, MessageTitle)
                        End If
                        ConnectDatabase = ConnectDatabase_ResultCode.ConnectionTimedOut
                        If Not LogFile = "" Then
                            DataFieldReader.ToLog("Openingstijd stopt met loopen; PF Oracle zegt : " & ORAFout)
                        End If
                        GoTo Afsluiten
                    End If
                    Try
                        ' Each failed attempt stores its error message and is followed by ten 200
                        ' ms sleeps (about two seconds), so roughly five attempts happen before
                        ' the timeout.
                        oConnection.Open()
                        openOK = True
                        Exit Do
                    Catch ex As Exception
                        ORAFout = ex.Message
                    End Try
                    For a As Integer = 1 To 10
                        Threading.Thread.Sleep(200)
                        ' DoEvents keeps the UI responsive while waiting, but it also lets other
                        ' UI event handlers run inside this call.
                        Application.DoEvents()
                    Next
                Loop
                If Not LogFile = "" Then
                    DataFieldReader.ToLog("de connectie tot de database werd geopend")
                End If
                ocommand.CommandType = CommandType.Text
                ocommand.Connection = oConnection
                oOleDbAdapter.SelectCommand = ocommand
                ' The command builder derives insert, update and delete commands from the select
                ' command when the adapter is later asked to update.
                Dim oCommandBuilder As New OleDb.OleDbCommandBuilder(oOleDbAdapter)
                Try
                    oOleDbAdapter.Fill(oDataset)
                Catch ex As Exception
                    If Modus = "ShowOnErr" Then
                        MsgBox(DataFieldReader.SetText(46, DefaultTexts(46), LanguageCode) & " De database kan niet worden gelezen : " & ex.Message, MsgBoxStyle.Exclamation, MessageTitle)
                    Else
                        MsgBox(DataFieldReader.SetText(11, DefaultTexts(11), LanguageCode) & " De database kan niet worden gelezen : " & ex.Message, MsgBoxStyle.Exclamation, MessageTitle)
                    End If
                    ConnectDatabase = ConnectDatabase_ResultCode.DatabaseFillError
                    If Not LogFile = "" Then
                        DataFieldReader.ToLog("Oracle fout bij vullen van de dataset : " & ex.Message)
                    End If
                    GoTo Afsluiten
                End Try
                If Not LogFile = "" Then
                    DataFieldReader.ToLog("De dataset werd gevuld met de gelezen inhoud")
                End If
                ' A query that succeeded but returned no result table is reported as
                ' NoTableInDatabase instead of OK.
                If oDataset.Tables.Count = 0 Then
                    If Modus = "ShowOnErr" Then
                        MsgBox(DataFieldReader.SetText(46, DefaultTexts(46), LanguageCode) & " De inhoud van de database bevat geen tabel", MsgBoxStyle.Exclamation, MessageTitle)
                    Else
                        MsgBox(DataFieldReader.SetText(13, DefaultTexts(13), LanguageCode), MsgBoxStyle.Exclamation, MessageTitle)
                    End If
                    ConnectDatabase = ConnectDatabase_ResultCode.NoTableInDatabase
                    If Not LogFile = "" Then
                        DataFieldReader.ToLog("Geen enkele tabel teruggevonden in de database")
                    End If
                Else
                    If Not LogFile = "" Then
                        DataFieldReader.ToLog("In de database werden tabellen teruggevonden")
                    End If
                End If
' Every exit after the connection attempt passes through this label, so the connection is closed
' and the command disposed. Errors during cleanup are ignored.
Afsluiten:
                Try
                    oConnection.Close()
                    ocommand.Dispose()
                Catch ex As Exception
                End Try
            End SyncLock
        End Function

        ''' <summary>
        ''' Checks whether lsFile is a thumbnail name and splits it. For "C:\p\foto_THUMB.jpg",
        ''' lsExtensie is "jpg", lsBasisnaam is "C:\p\foto" and the result is True. The search for
        ''' "_THUMB" is case-sensitive, so a lowercase "_thumb" returns False. The ByRef outputs are
        ''' only assigned on the paths that reach them.
        ''' </summary>
        Function FilenameIsThumb(ByVal lsFile As String, ByRef lsBasisnaam As String, ByRef lsExtensie As String) As Boolean
            Dim Zoeknaam As String = lsFile
            If Zoeknaam.LastIndexOf("_THUMB") = -1 Then Return False
            lsExtensie = Zoeknaam.Substring(Zoeknaam.LastIndexOf(".") + 1)
            Zoeknaam = Zoeknaam.Substring(0, Zoeknaam.LastIndexOf("_THUMB") + 6)
            If Zoeknaam.ToLower.EndsWith("_thumb") Then
                lsBasisnaam = Zoeknaam.Substring(0, Zoeknaam.Length - 6)
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Returns True when a thumbnail exists at lsFotonaamThumb afterwards, whether it was just
        ''' written or already there. For "C:\proj\foto.jpg", the thumbnail path becomes
        ''' "C:\proj\_mini\foto_thumb.jpg". The name logic assumes a three-letter extension, because
        ''' it cuts the last four characters.
        ''' </summary>
        Public Function CreateThumbOfPicture(ByVal lsFile As String, ByVal lbForceNew As Boolean, ByRef lsFotonaamThumb As String, ByVal lsDirProjectAktueel As String) As Boolean
            If lsFile.ToLower.IndexOf("_thumb") > 0 And lsFile.ToLower.IndexOf(".") > 0 Then
                lsFotonaamThumb = lsFile
            Else
                lsFotonaamThumb = lsFile.Substring(0, lsFile.Length - 4) & "_thumb" & lsFile.Substring(lsFile.Length - 4)
            End If
            ' A bare file name is placed under lsDirProjectAktueel, which is assumed to end with a
            ' backslash.
            If lsFile.IndexOf("\") = -1 Then lsFotonaamThumb = lsDirProjectAktueel & lsFotonaamThumb
            If Not Directory.Exists(lsDirProjectAktueel & "\_mini") Then
                Try
                    Directory.CreateDirectory(lsDirProjectAktueel & "\_mini")
                Catch ex As Exception

                End Try
            End If
            If lsFotonaamThumb.ToLower.IndexOf("_mini") < 0 Then
                ' Inserts "\_mini" before the last path segment. This is the file's own folder,
                ' which may differ from the _mini folder created above under lsDirProjectAktueel.
                lsFotonaamThumb = lsFotonaamThumb.Substring(0, lsFotonaamThumb.LastIndexOf("\")) & "\_mini" & lsFotonaamThumb.Substring(lsFotonaamThumb.LastIndexOf("\"))
            End If
            ' Forcing a new thumbnail deletes both the lowercase and uppercase ".jpg" variants.
            ' Failed deletes, such as a missing file, are ignored.
            If lbForceNew = True Then
                Try
                    File.Delete(lsFotonaamThumb.Substring(0, lsFotonaamThumb.Length - 4) & ".jpg")
                Catch ex As Exception

                End Try
                Try
                    File.Delete(lsFotonaamThumb.Substring(0, lsFotonaamThumb.Length - 4) & ".JPG")
                Catch ex As Exception

                End Try
            End If
            ' foto aanmaken als figuur nog niet bestaat (meerdere threads)
            If File.Exists(lsFotonaamThumb) = False Then
                Try
                    Dim loImage As Image = Image.FromFile(lsFile)
                    Try
                    Dim ratio As Double = 1
                    Dim lwImage As Integer = loImage.Width
                    Dim lhImage As Integer = loImage.Height
                    Dim lwThumb As Integer = 200
                    Dim lhThumb As Integer = 100
                    ' When liThumbSize exceeds 50, the longer side is scaled to liThumbSize and
                    ' the aspect ratio is kept. For example, 1600x1200 with liThumbSize 160 gives
                    ' ratio 10 and a 160x120 thumbnail. Otherwise the thumbnail is a fixed
                    ' 200x100. The Double results are rounded to whole pixels.
                    If liThumbSize > 50 Then
                        If lwImage > lhImage Then
                            ratio = lwImage / liThumbSize
                            lhThumb = lhImage / ratio
                            lwThumb = lwImage / ratio
                        Else
                            ratio = lhImage / liThumbSize
                            lhThumb = lhImage / ratio
                            lwThumb = lwImage / ratio
                        End If
                    End If
                    Dim loResized As New Bitmap(loImage, lwThumb, lhThumb)
                    ' The thumbnail is always saved as JPEG, whatever extension the target name
                    ' carries.
                    loResized.Save(lsFotonaamThumb, System.Drawing.Imaging.ImageFormat.Jpeg)
                    loImage.Dispose()
                    loResized.Dispose()
                    loImage = Nothing
                    loResized = Nothing
                    Finally
                        ' Disposes the source image if an exception occurred before the explicit
                        ' dispose above, so the source file is not left open.
                        If loImage IsNot Nothing Then loImage.Dispose()
                    End Try
                Catch ex As Exception
                    ' Als de transformatie mislukt, kan er een toevallige gelijktijdigheid zijn, dit negeren.
                End Try
            End If
            If File.Exists(lsFotonaamThumb) = True Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Always uses the Jet 4.0 provider and, unlike DbSetConnection, does not check activation.
        ''' </summary>
        Public Sub dbSetConnectionAccess(ByVal lsDBSource As String, ByRef oConnection As OleDb.OleDbConnection)
            Dim llDebug As Boolean = False
            oConnection.ConnectionString = "Provider=Microsoft.JET.OLEDB.4.0;Data Source=" & lsDBSource
        End Sub

        ''' <summary>
        ''' Keeps retrying to open oConnection and returns silently once more than five seconds have
        ''' passed. No result is returned, so callers must check oConnection.State to know whether
        ''' it opened.
        ''' </summary>
        Public Sub dbOpenConnection(ByVal lsSource As String, ByRef oConnection As OleDb.OleDbConnection)
            Dim llAfgebroken As Boolean = False
            Dim llOpened As Boolean = False

            ' een loop activeren om de openingstijd van de database af te houden. Als overschreden dan stoppen met loopen.
            Dim startTijd As DateTime = DateTime.Now
            Do While llOpened = False
                Dim Verschil As TimeSpan = DateTime.Now.Subtract(startTijd)
                ' The elapsed-time check runs before each attempt, so the attempt that would
                ' exceed the limit is not made.
                If llAfgebroken = False And Verschil.Seconds > 5 Then
                    ' connectie niet gelukt omdat de DB bezet is
                    llAfgebroken = True
                    Exit Sub
                End If
                Try
                    oConnection.Open()
                    llOpened = True
                    Exit Try
                Catch ex As Exception
                End Try
                If llAfgebroken = True Then
                    For a As Integer = 1 To 10
                        Threading.Thread.Sleep(500)
                        Application.DoEvents()
                    Next
                End If
            Loop

        End Sub

        ''' <summary>
        ''' Uses AForge's DirectShow enumeration of video input devices. If the enumeration throws,
        ''' the count stays at -1 and the result is False.
        ''' </summary>
        Public Function IsCameraAvailable() As Boolean
            ' procedure geeft een true-waarde terug als een camera bereikbaar is.
            Dim llEr As Integer = -1
            Try
                ' Declare videoSources and load Webcams into the videoSources object. 
                Dim videoSources As FilterInfoCollection = New FilterInfoCollection(FilterCategory.VideoInputDevice)
                llEr = videoSources.Count
            Catch ex As Exception
            End Try
            If llEr > 0 Then Return True Else Return False
        End Function

        ''' <summary>
        ''' Reads the version attribute from the XML declaration. XmlResolver is set to Nothing, so
        ''' no external resources are fetched while loading. For a declaration of version="1.0"
        ''' encoding="utf-8", the text between "=" and "encoding" is returned trimmed, quotes
        ''' included, giving "1.0" in quotes. A load failure, a missing declaration or a declaration
        ''' without an encoding attribute all return "1.00".
        ''' </summary>
        Public Shared Function GetXmlVersion(ByVal fileLocation As String) As String
            Dim doc As XmlDocument = New XmlDocument()
            doc.XmlResolver = Nothing
            Dim xmlContent As String = ""
            Try
                doc.Load(fileLocation)
                xmlContent = doc.InnerXml
            Catch ex As Exception

            End Try
            Dim sResult As String = "1.00"
            If IsNothing(xmlContent) = False AndAlso xmlContent.ToLower.IndexOf("<?xml version".ToLower) > -1 Then
                xmlContent = xmlContent.Substring(xmlContent.ToLower.IndexOf("<?xml version".ToLower) + "<?xml version".Length).Trim
                If xmlContent.StartsWith("=") Then xmlContent = xmlContent.Substring(1)
                If xmlContent.ToLower.IndexOf("encoding".ToLower) > -1 Then
                    xmlContent = xmlContent.Substring(0, xmlContent.ToLower.IndexOf("encoding".ToLower)).Trim()
                    If Not xmlContent = "" Then
                        sResult = xmlContent
                    End If
                End If
            End If
            Return sResult
        End Function

        ''' <summary>
        ''' Writes Value into the existing column FieldName of NewRow. A null Value becomes empty. A
        ''' positive Length truncates the value and then trims it: "abcdef" with Length 4 gives
        ''' "abcd". A Length of zero or less means no limit.
        ''' </summary>
        Sub AddToDataRow(ByVal FieldName As String, ByVal Value As String, ByRef NewRow As DataRow, ByVal Length As Integer)
            If IsNothing(Value) Then Value = ""
            Dim oDataColumn1 As DataColumn
            oDataColumn1 = New DataColumn(FieldName)
            If Length > 0 Then
                If Value.Length > Length Then Value = Value.Substring(0, Length).Trim
            End If
            Try
                ' If the column does not exist or rejects the value, the exception is swallowed
                ' and the row is left without the new value.
                NewRow.Item(FieldName) = ""
                NewRow.Item(FieldName) = Value
            Catch ex As Exception
                Dim sFoutmelding As String = ""
            End Try
        End Sub

    End Class

End Namespace
