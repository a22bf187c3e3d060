' Holds helper routines for Algemeen. LogToWebsiteDatabase reports an event by building a query
' URL and loading it in an off-screen WebBrowser, and it runs company, ID and remarks through
' LogWebsiteDatabaseRemoveKarakters first. Two routines append timestamped lines to log files
' under IniPathPrefix. The drag-and-drop routines either save dropped HTML or text as a new file
' in the project folder, or copy a dropped file into that folder under a name that is not yet
' taken. MaakANAINFOBestand writes a text file of laboratory details read from an ini file. Most
' steps swallow exceptions, so failure shows only through return values or files that are missing.
Imports RALVORIA.General
Imports System.Text
Imports System.IO
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Loader
Partial Public Class Algemeen

    ''' <summary>
    ''' Joins fixed strings from ResourceLoader.DecryptString around each value to build the URL,
    ''' then requests it. There is no return value, and any error is swallowed by the outer Try.
    ''' </summary>
    Public Sub LogToWebsiteDatabase(ByVal lsProduct As String _
                                    , ByVal lsVersion As String _
                                    , ByVal lsSerialNumber As String _
                                    , ByVal lsCompany As String _
                                    , ByVal lsRALVORIABedrijfID As String _
                                    , ByVal lsTitel As String _
                                    , ByVal lsRemarks As String _
                                    , ByVal liLogType As Integer _
                                    , ByVal liLogSeverity As Integer)

        ' Starts from a fixed value so that a null lsRALVORIABedrijfID, whose ToUpper throws
        ' inside the empty Catch, still gives a defined value for the check below.
        Dim lsTmp As String = ResourceLoader.DecryptString(4100)
        Try
            lsTmp = lsRALVORIABedrijfID.ToUpper()
        Catch ex As Exception
        End Try
        ' If the upper-cased company ID equals this fixed value, nothing is sent.
        If lsTmp = ResourceLoader.DecryptString(4130) Then
            Exit Sub
        End If
        Try
            Dim lsUrl As String = ResourceLoader.DecryptString(4160)
            lsUrl += ResourceLoader.DecryptString(4242) & lsProduct & ResourceLoader.DecryptString(4270)
            lsUrl += ResourceLoader.DecryptString(4276) & lsVersion & ResourceLoader.DecryptString(4304)

            Dim lsUse As String = ""
            Try
                lsUse = System.Environment.OSVersion.ToString.Trim()
            Catch ex As Exception
            End Try
            ' The OS version is added only when it is non-empty, while machine name and user name
            ' below are added even when empty.
            If lsUse <> "" Then
                lsUrl += ResourceLoader.DecryptString(4310) & lsUse & ResourceLoader.DecryptString(4342)
            End If

            lsUrl += ResourceLoader.DecryptString(4348) & lsSerialNumber & ResourceLoader.DecryptString(4374)
            lsUrl += ResourceLoader.DecryptString(4380) & liLogType.ToString() & ResourceLoader.DecryptString(4402)
            lsUrl += ResourceLoader.DecryptString(4408) & liLogSeverity.ToString() & ResourceLoader.DecryptString(4438)
            ' Company and ID have characters stripped but are not URL-escaped; only title and
            ' remarks are escaped, further down.
            lsUrl += ResourceLoader.DecryptString(4444) & LogWebsiteDatabaseRemoveKarakters(lsCompany) & ResourceLoader.DecryptString(4472)
            lsUrl += ResourceLoader.DecryptString(4478) & LogWebsiteDatabaseRemoveKarakters(lsRALVORIABedrijfID) & ResourceLoader.DecryptString(4504)

            lsUse = ""
            Try
                lsUse = System.Environment.MachineName.ToString.Trim()
            Catch ex As Exception
            End Try
            lsUrl += ResourceLoader.DecryptString(4510) & lsUse & ResourceLoader.DecryptString(4540)

            lsUse = ""
            Try
                lsUse = System.Environment.UserName.ToString.Trim()
            Catch ex As Exception
            End Try
            lsUrl += ResourceLoader.DecryptString(4546) & lsUse & ResourceLoader.DecryptString(4568)

            ' If(lsTitel, "") keeps a null title from making EscapeDataString throw.
            lsUrl += ResourceLoader.DecryptString(4574) & Uri.EscapeDataString(If(lsTitel, "")) & ResourceLoader.DecryptString(4598)
            ' Order matters: replace one substring, then strip characters, then escape. A null
            ' lsRemarks throws here, and the outer Catch skips the whole request.
            lsUrl += ResourceLoader.DecryptString(4604) & Uri.EscapeDataString(LogWebsiteDatabaseRemoveKarakters(lsRemarks.Replace(ResourceLoader.DecryptString(4632), ResourceLoader.DecryptString(4644))))
            ' WebBrowser is an ActiveX control and needs an STA thread; if it can't be created,
            ' the outer Catch ends the call. The loop blocks the caller for ten sleeps of 50 ms,
            ' about 500 ms. No load-completed event is awaited before Dispose.
            Dim wbWeb As New Windows.Forms.WebBrowser()
            Try
                wbWeb.Navigate(lsUrl)
                For i As Integer = 1 To 10
                    Thread.Sleep(50)
                Next
            Catch ex As Exception
            End Try
            Try
                wbWeb.Dispose()
                wbWeb = Nothing
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Removes every occurrence of three fixed substrings. For null input the first Replace throws,
    ''' and the input is returned unchanged as Nothing.
    ''' </summary>
    Public Function LogWebsiteDatabaseRemoveKarakters(ByVal lsIn As String) As String
        Dim lsUit As String = lsIn
        Try
            lsUit = lsUit.Replace(ResourceLoader.DecryptString(4652), "")
            lsUit = lsUit.Replace(ResourceLoader.DecryptString(4658), "")
            lsUit = lsUit.Replace(ResourceLoader.DecryptString(4664), "")
        Catch ex As Exception
        End Try
        Return lsUit
    End Function

    ''' <summary>
    ''' Appends "timestamp :  text" to DumpLaboVerzonden.Log. Under On Error Resume Next a failed
    ''' FileOpen also makes PrintLine and FileClose fail silently, so the line is simply lost.
    ''' </summary>
    Public Sub ToDumpLaboVerzonden(ByVal lsTekst As String)
        On Error Resume Next
        Dim lgFile As Long = 0
        lgFile = FreeFile()
        FileOpen(lgFile, Me.IniPathPrefix & "DumpLaboVerzonden.Log", OpenMode.Append)
        PrintLine(lgFile, Now().ToString + " :  " + lsTekst)
        FileClose(lgFile)
        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' Same pattern as ToDumpLaboVerzonden, writing to DumpFTP.log.
    ''' </summary>
    Public Sub ToDumpFTP(ByVal lsTekst As String)
        On Error Resume Next
        Dim lgFile As Long = 0
        lgFile = FreeFile()
        FileOpen(lgFile, Me.IniPathPrefix & "DumpFTP.log", OpenMode.Append)
        PrintLine(lgFile, Now().ToString + " :  " + lsTekst)
        FileClose(lgFile)
        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' Returns a Boolean boxed as Object. On success it has written the dropped content to a new
    ''' file, set lsFileTemp to its path and added that path to lsFilesToDo.
    ''' </summary>
    Public Function DragAndDropMaakHTMLBestand(ByVal sender As Object _
                    , ByVal e As System.Windows.Forms.DragEventArgs _
                    , ByRef liNrFilesToDo As Integer _
                    , ByRef lsFilesToDo() As String _
                    , ByVal lsDirProject As String _
                    , ByRef lsFileTemp As String _
                    , ByVal lsBasisNaamBestand As String _
                    , ByVal lsMsgKanNietAangemaaktWorden As String) As Object

        ' Reads a property of sender by late binding. This happens before the Try, so an exception
        ' here reaches the caller instead of the message box.
        Dim lsItemType As String = CallByName(sender, ResourceLoader.DecryptString(4758), CallType.Get).ToString
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        DragAndDropMaakHTMLBestand = False
        Dim lsHTMLtekst As String = ""
        Try
            Dim lbGeenHTMLGevonden As Boolean = False
            Try
                ' GetData(Html) returns a String, and For Each walks its characters, so the loop
                ' rebuilds the text. When no HTML is present GetData gives Nothing, the loop
                ' throws, and the outer Catch sets lbGeenHTMLGevonden.
                For Each str As String In e.Data.GetData(DataFormats.Html)
                    lsHTMLtekst &= str
                Next str
                ' If a marker is missing, IndexOf returns -1 and Substring throws. This Catch
                ' keeps the text as trimmed so far and does not set the flag, so no plain-text
                ' fallback happens.
                Try
                    Dim lgLength As Long
                    lgLength = lsHTMLtekst.IndexOf(ResourceLoader.DecryptString(4770))
                    lsHTMLtekst = lsHTMLtekst.Substring(lgLength)
                    lgLength = lsHTMLtekst.LastIndexOf(ResourceLoader.DecryptString(4784))
                    ' Keeps the text from the first start marker up to, but not including, the
                    ' last end marker, then appends a fixed closing string.
                    lsHTMLtekst = lsHTMLtekst.Substring(0, lgLength) & ResourceLoader.DecryptString(4802)
                    ' Each of these checks works the same way: if the lower-cased text starts with
                    ' a fixed prefix and contains a marker, everything up to two characters past
                    ' the marker's first index is dropped, then trimmed. This prefix and the one
                    ' at 155 are not lower-cased, so they match only if already lower-case.
                    If lsHTMLtekst.ToLower.StartsWith(ResourceLoader.DecryptString(4820)) AndAlso lsHTMLtekst.IndexOf(ResourceLoader.DecryptString(4840)) > -1 Then
                        lsHTMLtekst = lsHTMLtekst.Substring(lsHTMLtekst.IndexOf(ResourceLoader.DecryptString(4848)) + 2).Trim()
                    End If
                    If lsHTMLtekst.ToLower.StartsWith(ResourceLoader.DecryptString(4856).ToLower) AndAlso lsHTMLtekst.IndexOf(ResourceLoader.DecryptString(4880)) > -1 Then
                        lsHTMLtekst = lsHTMLtekst.Substring(lsHTMLtekst.IndexOf(ResourceLoader.DecryptString(4888)) + 2).Trim()
                    End If
                    If lsHTMLtekst.ToLower.StartsWith(ResourceLoader.DecryptString(4896).ToLower) AndAlso lsHTMLtekst.IndexOf(ResourceLoader.DecryptString(4916)) > -1 Then
                        lsHTMLtekst = lsHTMLtekst.Substring(lsHTMLtekst.IndexOf(ResourceLoader.DecryptString(4924)) + 2).Trim()
                    End If
                    If lsHTMLtekst.ToLower.StartsWith(ResourceLoader.DecryptString(4932).ToLower) AndAlso lsHTMLtekst.IndexOf(ResourceLoader.DecryptString(4964)) > -1 Then
                        lsHTMLtekst = lsHTMLtekst.Substring(lsHTMLtekst.IndexOf(ResourceLoader.DecryptString(4972)) + 2).Trim()
                    End If
                    If lsHTMLtekst.ToLower.StartsWith(ResourceLoader.DecryptString(4980).ToLower) AndAlso lsHTMLtekst.IndexOf(ResourceLoader.DecryptString(5008)) > -1 Then
                        lsHTMLtekst = lsHTMLtekst.Substring(lsHTMLtekst.IndexOf(ResourceLoader.DecryptString(5016)) + 2).Trim()
                    End If
                    If lsHTMLtekst.ToLower.StartsWith(ResourceLoader.DecryptString(5024).ToLower) AndAlso lsHTMLtekst.IndexOf(ResourceLoader.DecryptString(5048)) > -1 Then
                        lsHTMLtekst = lsHTMLtekst.Substring(lsHTMLtekst.IndexOf(ResourceLoader.DecryptString(5056)) + 2).Trim()
                    End If
                    ' Drops the first two characters whenever this prefix matches; no marker is
                    ' needed.
                    If lsHTMLtekst.ToLower.StartsWith(ResourceLoader.DecryptString(5064)) Then
                        lsHTMLtekst = lsHTMLtekst.Substring(2).Trim()
                    End If
                Catch ex As Exception
                End Try
            Catch ex As Exception
                lbGeenHTMLGevonden = True
            End Try
            If lbGeenHTMLGevonden Then
                For Each str As String In e.Data.GetData(DataFormats.Text)
                    lsHTMLtekst &= str
                Next
            End If
            ' Empty or whitespace-only content shows the message and returns False, leaving the
            ' counter and list untouched.
            If lsHTMLtekst.Trim = "" Then
                MsgBox(lsMsgKanNietAangemaaktWorden, MsgBoxStyle.Information, Me.AppTitle)
                Windows.Forms.Cursor.Current = Cursors.Default
                DragAndDropMaakHTMLBestand = False
                Exit Function
            End If
            ' The name is project folder, base name, a fixed separator, the current time in a
            ' fixed format and a fixed extension, joined directly. lsDirProject must therefore end
            ' in a path separator. Two drops with the same formatted time reuse one name.
            lsFileTemp = lsDirProject & lsBasisNaamBestand & ResourceLoader.DecryptString(5072) & Format(Now(), ResourceLoader.DecryptString(5078)).ToString & ResourceLoader.DecryptString(5110)
            ' Clears attributes before deleting, because FileMode.Create below fails on a
            ' read-only file.
            If File.Exists(lsFileTemp) Then
                Try
                    File.SetAttributes(lsFileTemp, FileAttributes.Normal)
                    File.Delete(lsFileTemp)
                Catch ex As Exception
                End Try
            End If
            Dim fs As FileStream = New FileStream(lsFileTemp, FileMode.Create)
            ' Encoding.Default is the system ANSI code page on .NET Framework. WriteLine adds a
            ' trailing newline.
            Dim sw As StreamWriter = New StreamWriter(fs, Encoding.Default)
            sw.WriteLine(lsHTMLtekst)
            sw.Close()
            ' Increments the count, then resizes to that count as upper bound and stores at that
            ' index, so the list is one-based. For example, count 0 becomes 1, the array gets
            ' bounds 0 to 1, and element 1 holds the path.
            liNrFilesToDo += 1
            ReDim Preserve lsFilesToDo(liNrFilesToDo)
            lsFilesToDo(liNrFilesToDo) = lsFileTemp
            Windows.Forms.Cursor.Current = Cursors.Default
            DragAndDropMaakHTMLBestand = True
        Catch ex As Exception
            MsgBox(lsMsgKanNietAangemaaktWorden, MsgBoxStyle.Information, Me.AppTitle)
            Windows.Forms.Cursor.Current = Cursors.Default
            DragAndDropMaakHTMLBestand = False
        End Try

    End Function

    ''' <summary>
    ''' Returns the file name to use inside lsDirProjectAktueel, copying the file there when it lies
    ''' elsewhere. When no usable name or extension is found, or the copy fails, the result is a
    ''' fixed prefix followed by the base name.
    ''' </summary>
    Public Function DragAndDropBepaalFilenaam(ByVal lsFile As String _
                            , ByVal lsDirProjectAktueel As String _
                            , ByVal lbVerwijderDateTime As Boolean _
                            , Optional ByVal lsProjectcode As String = "") As String

        Dim lsBestand As String = ""
        Dim lsExt As String = ""
        Dim lsDir As String = ""
        Try
            ' Takes the text after the last separator and before the last dot. With no dot,
            ' Substring(0, -1) throws, lsExt and lsDir stay empty, and the fallback return at the
            ' end is used.
            lsBestand = lsFile.Substring(lsFile.LastIndexOf(ResourceLoader.DecryptString(5124)) + 1)
            lsBestand = lsBestand.Substring(0, lsBestand.LastIndexOf(ResourceLoader.DecryptString(5130)))
            ' Each pass removes six characters. The Catch leaves the loop when fewer than six
            ' remain.
            Do While lsBestand.ToLower.EndsWith(ResourceLoader.DecryptString(5136))
                Try
                    lsBestand = lsBestand.Substring(0, lsBestand.Length - 6)
                Catch ex As Exception
                    Exit Do
                End Try
            Loop
            ' Cuts the name at the last fixed separator. If there is none, Substring throws and
            ' the name is kept whole.
            If lbVerwijderDateTime Then
                Try
                    lsBestand = lsBestand.Substring(0, lsBestand.LastIndexOf(ResourceLoader.DecryptString(5152)))
                Catch ex As Exception
                End Try
            End If
            lsExt = lsFile.Substring(lsFile.LastIndexOf(ResourceLoader.DecryptString(5158)) + 1)
            ' The folder goes through ProperPath, so it can be compared below, ignoring case, with
            ' lsDirProjectAktueel.
            lsDir = Me.ProperPath(lsFile.Substring(0, lsFile.LastIndexOf(ResourceLoader.DecryptString(5164))))
        Catch ex As Exception
        End Try

        If lsProjectcode <> "" Then
            ' Adds the project code only when it is not already the prefix, so repeated calls
            ' don't stack it.
            If lsBestand.StartsWith(lsProjectcode & ResourceLoader.DecryptString(5170)) = False Then
                lsBestand = lsProjectcode & ResourceLoader.DecryptString(5176) & lsBestand
            End If
        End If

        If lsBestand <> "" And lsExt <> "" Then
            ' A file already in the project folder is neither copied nor checked for a free name.
            If lsDir.ToLower = lsDirProjectAktueel.ToLower Then
                lsBestand &= ResourceLoader.DecryptString(5182) & lsExt
                DragAndDropBepaalFilenaam = lsBestand
                Exit Function
            End If
            ' Adds a letter suffix until no file has that name. The suffixes run a to z, then aa
            ' to az, ba to bz and so on: when ln1 passes 122 ('z'), ln2 steps to the next lead
            ' letter and ln1 restarts at 97.
            If File.Exists(lsDirProjectAktueel & lsBestand & ResourceLoader.DecryptString(5188) & lsExt) Then
                Dim ln1 As Integer = 96
                Dim ln2 As Integer = 96
                Dim ls2 As String = ""
                Dim ls3 As String
                Do
                    ln1 += 1
                    ls3 = ls2 & Chr(ln1)
                    If ln1 > 122 Then
                        ln2 += 1
                        ls2 = Chr(ln2)
                        ln1 = 97
                        ls3 = ls2 & Chr(ln1)
                    End If
                    If Not (File.Exists(lsDirProjectAktueel & lsBestand & ls3 & ResourceLoader.DecryptString(5194) & lsExt)) Then
                        lsBestand = lsBestand & ls3
                        Exit Do
                    End If
                Loop
            End If
            lsBestand = lsBestand & ResourceLoader.DecryptString(5200) & lsExt
            Try
                ' Overwrite is True, but the name was chosen above so that it does not exist yet.
                File.Copy(lsFile, lsDirProjectAktueel & lsBestand, True)
                DragAndDropBepaalFilenaam = lsBestand
                Exit Function
            Catch ex As Exception
            End Try
        End If
        DragAndDropBepaalFilenaam = ResourceLoader.DecryptString(5206) & lsBestand
    End Function

    ''' <summary>
    ''' Writes a text file beside lsFilenaam holding the lab name followed by six values read from
    ''' the ini file. Each key combines a fixed text with liVolgnummerLabo; number 3, for example,
    ''' gives the fixed text followed by "3".
    ''' </summary>
    Public Sub MaakANAINFOBestand(ByVal lsConfigLaboratorium As String _
                        , ByVal lsDirProjectActueel As String _
                        , ByVal lsFilenaam As String _
                        , ByVal liVolgnummerLabo As Integer _
                        , ByVal lsLabonaam As String)

        Dim iniFile As New iniFile(lsConfigLaboratorium)
        ' Drops the last four characters, such as ".pdf", before adding a fixed ending. A name
        ' shorter than four characters throws here, outside any Try.
        Dim lsFileTemp As String = lsDirProjectActueel & lsFilenaam.Substring(0, lsFilenaam.Length - 4) & ResourceLoader.DecryptString(5220)

        ' An existing file has to go first, because FileMode.CreateNew below throws when the file
        ' exists. That error, like any other, is swallowed and nothing is written.
        Try
            File.SetAttributes(lsFileTemp, FileAttributes.Normal)
            File.Delete(lsFileTemp)
        Catch ex As Exception
        End Try

        Dim fs As FileStream
        Dim sw As StreamWriter
        Try
            fs = New FileStream(lsFileTemp, FileMode.CreateNew)
            sw = New StreamWriter(fs, Encoding.Default)
            sw.WriteLine(lsLabonaam)
            Dim lsRegel As String
            ' The first value falls back to lsLabonaam; the other five fall back to an empty line,
            ' so the file always has seven lines once it is written.
            lsRegel = iniFile.GetString(ResourceLoader.DecryptString(5240) & liVolgnummerLabo.ToString, ResourceLoader.DecryptString(5268), lsLabonaam)
            sw.WriteLine(lsRegel)
            lsRegel = iniFile.GetString(ResourceLoader.DecryptString(5294) & liVolgnummerLabo.ToString, ResourceLoader.DecryptString(5322), "")
            sw.WriteLine(lsRegel)
            lsRegel = iniFile.GetString(ResourceLoader.DecryptString(5336) & liVolgnummerLabo.ToString, ResourceLoader.DecryptString(5364), "")
            sw.WriteLine(lsRegel)
            lsRegel = iniFile.GetString(ResourceLoader.DecryptString(5384) & liVolgnummerLabo.ToString, ResourceLoader.DecryptString(5412), "")
            sw.WriteLine(lsRegel)
            lsRegel = iniFile.GetString(ResourceLoader.DecryptString(5428) & liVolgnummerLabo.ToString, ResourceLoader.DecryptString(5456), "")
            sw.WriteLine(lsRegel)
            lsRegel = iniFile.GetString(ResourceLoader.DecryptString(5478) & liVolgnummerLabo.ToString, ResourceLoader.DecryptString(5506), "")
            sw.WriteLine(lsRegel)
        Catch ex As Exception
        Finally
            ' sw and fs stay Nothing when their constructors throw. Closing sw also closes fs, and
            ' closing fs a second time does no harm.
            If sw IsNot Nothing Then sw.Close()
            If fs IsNot Nothing Then fs.Close()
        End Try
    End Sub


End Class
