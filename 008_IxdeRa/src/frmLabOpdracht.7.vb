' Builds a laboratory order as an XML file from the form's fields and results grid, using an XSD
' schema read from a configured path to shape a DataSet. One order row and one package row are
' created first. Then each distinct sample name in the grid gets one examination row, one list
' row, and one line row for each grid row that references that sample. Each row's key is read from
' the added row and becomes the parent key of the next level. The DataSet is written to the folder
' in _remark, after which the root element line is rewritten to carry an xmlns attribute derived
' from the schema path.
Imports System.Xml
Imports System.IO
Imports FtpSessions

Partial Public Class frmLabOpdracht
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "OK" only when every step succeeds and the file exists; on any failure it shows a
    ''' message box and returns Nothing, leaving ByRef outputs partly set. lsXMLFile receives the
    ''' file name without folder, lsIDOpdracht the order id, lsMonsters a quoted sample list,
    ''' lsMonstersRuw the same without the outer quotes and lsIndexen a comma-terminated index list.
    ''' </summary>
    Public Function MaakOpdrachtXML(ByVal liLaboActief As Integer, ByVal lsProjectCode As String, ByVal lsProjectNaam As String, ByRef lsXMLFile As String, ByRef lsIDOpdracht As String, ByRef lsMonsters As String, ByRef lsIndexen As String, ByRef lsMonstersRuw As String) As String

        Dim lsXMLFileMap As String
        Dim loFile As System.IO.FileStream
        Dim loXMLReader As XmlTextReader
        Dim loDSschema As DataSet
        Dim loDTOpd As DataTable
        Dim loDTPak As DataTable
        Dim loDTSup As DataTable
        Dim loDTLus As DataTable
        Dim loDTVerp As DataTable
        Dim liLusNr As Integer
        Dim lsList As String
        Dim llOpdId As Long
        Dim llPakketId As Long
        Dim llLusId As Long
        Dim llTempId As Long
        Dim loDrOpd As DataRow
        Dim lsLabo As String
        Dim lsIndex As String
        Dim liBep As Integer
        Dim lsBep As String
        Dim lsBepCode As String
        Dim lsBepNaam As String
        Dim lsPakketNaam As String
        Dim lsPakketCode As String
        Dim lsCode2 As String
        Dim lsVerpakking As String
        Dim liBepHoofd As Integer
        Dim lsBepHoofd As String
        Dim liDetail As Integer
        Dim liVariabel As Integer
        Dim lsBeperking As String
        Dim lsMonsterNr As String
        Dim lbMetLabList As Boolean
        Dim lsBepDetail As String
        Dim lsMateriaal As String
        Dim lsPersoneel1 As String
        Dim lsPersoneel2 As String
        Dim lsPersoneel3 As String
        Dim lsSexe1 As String
        Dim lsLeeftijd1 As String
        Dim lsLeeftijd2 As String
        Dim lsTekst As String

        ' 0. Inlezen Schema

        lsXMLFileMap = _configReader.ReadSetting("\LaboratoriumCommunicatie_" & liLaboActief.ToString, "#01.schema", "")

        ' The schema path comes from the settings section numbered by the active lab; a missing or
        ' unreadable file ends the function here.
        Try

            loFile = New FileStream(lsXMLFileMap, FileMode.Open)

        Catch loErr As Exception

            MsgBox("Het inlezen van de xml-schema is mislukt." & vbCrLf & loErr.Message, MsgBoxStyle.Information, _messageTitle)
            Exit Function

        End Try

        loDSschema = New DataSet()
        loDSschema.Locale = System.Globalization.CultureInfo.CurrentCulture

        Try

            loXMLReader = New XmlTextReader(loFile)
            ' DTD processing is prohibited, so the schema file is read as plain XSD without DTD
            ' handling.
            loXMLReader.DtdProcessing = DtdProcessing.Prohibit

            loDSschema.ReadXmlSchema(loXMLReader)

        Catch loErr As Exception

            MsgBox("Aanmaken van het schema voor xml-bestand " & lsXMLFileMap & " is mislukt." & vbCrLf & loErr.Message, MsgBoxStyle.Information, _messageTitle)
            Exit Function

        Finally

            ' The reader and the stream are closed whether or not the schema load succeeded, so
            ' the schema file is not left locked.
            loXMLReader.Close()
            loFile.Close()

        End Try

        ' The 14-digit timestamp loses its first three year digits, leaving 11 digits, and the
        ' seconds are appended again, giving a 13-digit number that CLng turns into the order id.
        lsIDOpdracht = Format(Now, "yyyyMMddHHmmss").Substring(3)
        lsIDOpdracht = lsIDOpdracht & Format(Now, "ss")

        loDTOpd = loDSschema.Tables("data_opdracht")
        loDrOpd = loDTOpd.NewRow()
        ' Columns are filled through AddColumnValue, where a trailing number is passed as a length
        ' for the value; the optional fields below are only set when their text box is not empty.
        AppHelpers.AddColumnValue("l_labId", CLng(lsIDOpdracht), loDrOpd)
        AppHelpers.AddColumnValue("s_labNaam", GetDetailLabel().Text, loDrOpd, 25)
        AppHelpers.AddColumnValue("s_clientNaam", GetCategoryLabel().Text, loDrOpd, 25)
        AppHelpers.AddColumnValue("s_projectNummer", lsProjectCode, loDrOpd, _margin)
        AppHelpers.AddColumnValue("s_projectNaam", lsProjectNaam, loDrOpd, _listHeight)

        If (GetValueTextBox().Text <> "") Then

            AppHelpers.AddColumnValue("s_registratieNummer", GetValueTextBox().Text, loDrOpd, 25)

        End If

        AppHelpers.AddColumnValue("d_verzendDatum", GetDatePicker().Value.ToString(), loDrOpd, 25)

        If (GetNoteTextBox().Text <> "") Then

            AppHelpers.AddColumnValue("s_trackTraceNummer", GetNoteTextBox().Text, loDrOpd, 20)

        End If

        AppHelpers.AddColumnValue("s_oefeningLabo", GetUnitComboBox().Text, loDrOpd, 50)

        If (GetNameTextBox().Text <> "") Then

            AppHelpers.AddColumnValue("s_standaardLabo", GetNameTextBox().Text, loDrOpd, 200)

        End If

        AppHelpers.AddColumnValue("s_product", GetSearchTextBox().Text, loDrOpd, 60)

        If (GetInputTextBox().Text <> "") Then

            AppHelpers.AddColumnValue("s_diergroep", GetInputTextBox().Text, loDrOpd, 60)

        End If

        If (GetErrorTextBox().Text <> "") Then

            AppHelpers.AddColumnValue("s_contactPersoon", GetErrorTextBox().Text, loDrOpd, 60)

        End If

        If (GetResultTextBox().Text <> "") Then

            AppHelpers.AddColumnValue("s_betaler", GetResultTextBox().Text, loDrOpd, 15)

        End If

        Try

            loDTOpd.Rows.Add(loDrOpd)

        Catch loErr As Exception

            MsgBox("Aanmaken van opdracht is mislukt." & vbCrLf & loErr.Message, MsgBoxStyle.Information, _messageTitle)
            Exit Function

        End Try

        ' The order key is read from the added row and becomes the parent key of the single
        ' package row.
        llOpdId = loDrOpd.Item("l_labOpdId")

        ' lsLabo holds the sample names already processed, each enclosed in "@", so after A and B
        ' it is "@A@B@" and a later A (or a) is found and skipped.
        lsLabo = "@"
        loDTPak = loDSschema.Tables("data_pakket")

        loDrOpd = loDTPak.NewRow()
        AppHelpers.AddColumnValue("l_labOpdId", llOpdId, loDrOpd)

        Try

            loDTPak.Rows.Add(loDrOpd)

        Catch loErr As Exception

            MsgBox("Aanmaken van pakket is mislukt." & vbCrLf & loErr.Message, MsgBoxStyle.Information, _messageTitle)
            Exit Function

        End Try

        llPakketId = loDrOpd.Item("l_labPakketId")

        lsMonsters = "'"    ' Nodig voor opbouwen lijst van monsters
        lsIndexen = ""      ' Nodig voor opbouwen lijst van indexnummers

        loDTSup = loDSschema.Tables("data_onderzoek")

        ' Visits grid rows 0 to Count-2, since liLusNr is one ahead of the row index; the last
        ' grid row is not read.
        For liLusNr = 1 To GetResultsGrid().Rows.Count - 1

            lsList = GetResultsGrid().Rows(liLusNr - 1).Cells("ParCodeMarketingOorsprong").Value

            If (lsLabo.ToLower.IndexOf("@" & lsList.ToLower & "@") = -1) Then

                loDrOpd = loDTSup.NewRow()
                AppHelpers.AddColumnValue("l_labPakketId", llPakketId, loDrOpd)

                lsIndex = ""

                ' Zoek index voor monster in lijst of vul index met 100 + rij van monster in grid
                lsList = GetResultsGrid().Rows(liLusNr - 1).Cells("ParCodeMarketingOorsprong").Value

                If (_lineCount > 0) Then

                    For liBep = 1 To _lineCount

                        ' Field 4 of each stored line (1 to _lineCount) is matched
                        ' case-insensitively with the sample name; on the first match, field 19
                        ' becomes the index.
                        If (AppHelpers.GetField(_lines(liBep), 4).ToLower = lsList.ToLower) Then

                            lsIndex = AppHelpers.GetField(_lines(liBep), 19)
                            Exit For

                        End If

                    Next

                End If

                ' Without a match the index is 100 plus the one-based loop position, so the first
                ' grid row gets 101; CLng below needs the index to be numeric.
                If (lsIndex = "") Then

                    lsIndex = (100 + liLusNr).ToString()

                End If

                AppHelpers.AddColumnValue("l_labOnderzoekId", CLng(lsIndex), loDrOpd)
                AppHelpers.AddColumnValue("s_naamClient", lsList, loDrOpd, 20)

                ' For samples A and B with no stored index, lsMonsters grows to 'A','B',' and
                ' lsIndexen to 101,102,.
                lsMonsters = lsMonsters & lsList & "','"
                lsIndexen = lsIndexen & lsIndex & ","

                lsMateriaal = GetResultsGrid().Rows(liLusNr - 1).Cells("IdentCode").Value
                AppHelpers.AddColumnValue("s_naamMonster", lsMateriaal, loDrOpd, 100)

                ' Initiate all extras
                lsPakketCode = " "
                ' Reset on each pass so values of the previous sample never carry over; several
                ' start as a single space rather than empty, which affects the non-empty checks
                ' further down.
                lsPakketNaam = " "
                lsCode2 = ""
                lsVerpakking = " "
                lsLeeftijd1 = ""
                lsLeeftijd2 = ""
                lsSexe1 = ""
                lsPersoneel2 = ""
                lsPersoneel1 = ""
                lsPersoneel3 = ""
                lsBeperking = " "
                lsMonsterNr = ""

                ' Fills the extras for this sample by reference; liVariabel is passed in without
                ' being set in this method.
                GetExtraInformatie(lsList, liVariabel, lsPakketCode, lsPakketNaam, lsVerpakking, lsBeperking, lsCode2, lsLeeftijd1, lsLeeftijd2, lsSexe1, lsPersoneel2, lsPersoneel1, lsPersoneel3, lsMonsterNr)

                lsMateriaal = AppHelpers.CleanValue(lsVerpakking)

                ' Falls back to the product text when the packaging value is empty after cleaning.
                If (lsMateriaal = "") Then

                    lsMateriaal = GetSearchTextBox().Text

                End If

                AppHelpers.AddColumnValue("s_verpakking", lsMateriaal, loDrOpd, 100)

                lsMateriaal = lsMateriaal
                lsBepDetail = ";"

                ' Translates each packaging part into package names. Semicolons become commas and
                ' a trailing comma is added, then GetField is read from field 1 upward until it
                ' returns an empty field. Each part matching an entry of _analysisNames (1 to
                ' _analysisIndex, case-insensitive) adds the _packageNames entry at the same
                ' position. For "A;B" where only B matches entry 3, lsBepDetail becomes ";" plus
                ' _packageNames(3) plus ";".
                If (lsMateriaal <> "") And (_analysisIndex > 0) Then

                    lsMateriaal = lsMateriaal.Replace(";", ",")
                    lsMateriaal = lsMateriaal & ","

                    liBepHoofd = 0

                    Do

                        liBepHoofd = liBepHoofd + 1
                        lsBepHoofd = AppHelpers.GetField(lsMateriaal, liBepHoofd)

                        If (lsBepHoofd = "") Then
                            Exit Do
                        End If

                        If (_analysisIndex > 0) Then

                            For liDetail = 1 To _analysisIndex

                                If (_analysisNames(liDetail).ToLower = lsBepHoofd.ToLower) Then

                                    lsBepDetail = lsBepDetail & _packageNames(liDetail) & ";"

                                    Exit For

                                End If

                            Next

                        End If

                    Loop

                End If

                ' lsBepDetail still equal to ";" means no part matched, so the column is left
                ' unset.
                If (lsBepDetail <> ";") Then

                    AppHelpers.AddColumnValue("s_bepalinginfo", AppHelpers.CleanValue(lsBepDetail), loDrOpd, 100)

                End If

                lsMateriaal = GetResultsGrid().Rows(liLusNr - 1).Cells("ConfidenceLevel").Value

                If (lsMateriaal <> "") Then

                    AppHelpers.AddColumnValue("s_datumToix", lsMateriaal, loDrOpd, 100)

                End If

                lsMateriaal = GetResultsGrid().Rows(liLusNr - 1).Cells("KostPrijs").Value

                If (lsMateriaal <> "") Then

                    AppHelpers.AddColumnValue("s_duur", lsMateriaal, loDrOpd, 200)

                End If

                ' Sexe toevoegen
                If (lsSexe1 <> "") Then

                    AppHelpers.AddColumnValue("s_sexe1", lsSexe1, loDrOpd, 200)

                End If

                ' Leeftijd toevoegen
                If (lsLeeftijd1 <> "") Then

                    AppHelpers.AddColumnValue("s_leeftijd1", lsLeeftijd1, loDrOpd, 25)

                End If

                ' Leeftijd toevoegen
                If (lsLeeftijd2 <> "") Then

                    AppHelpers.AddColumnValue("s_leeftijd2", lsLeeftijd2, loDrOpd, 25)

                End If

                ' Personeel toevoegen
                If (lsPersoneel1 <> "") Then

                    AppHelpers.AddColumnValue("s_personeel", lsPersoneel1, loDrOpd, 20)

                End If

                If (lsPersoneel2 <> "") Then

                    ' The flag is True only for the exact, case-sensitive text ParasiET; any other
                    ' non-empty text sets False, and an empty value leaves the column unset.
                    If (lsPersoneel2 = "ParasiET") Then

                        AppHelpers.AddColumnValue("b_parasitologie", True, loDrOpd)

                    Else

                        AppHelpers.AddColumnValue("b_parasitologie", False, loDrOpd)

                    End If

                End If

                ' monsternummer
                If (lsMonsterNr <> "") Then

                    ' The sample number takes precedence; the restriction is used only when no
                    ' sample number is present, and since it starts as a space it is written
                    ' unless the extras call set it empty.
                    AppHelpers.AddColumnValue("s_specifiekeIdentificatie", AppHelpers.CleanValue(lsMonsterNr), loDrOpd, 100)

                    ' anders Beperking
                ElseIf (lsBeperking <> "") Then

                    AppHelpers.AddColumnValue("s_specifiekeIdentificatie", AppHelpers.CleanValue(lsBeperking), loDrOpd, 100)

                End If

                If (lsPersoneel3 <> "") Then

                    AppHelpers.AddColumnValue("s_personeel_pa4", lsPersoneel3, loDrOpd, 100)

                End If

                Try

                    loDTSup.Rows.Add(loDrOpd)

                Catch loErr As Exception

                    MsgBox("Aanmaken van onderzoek is mislukt." & vbCrLf & loErr.Message, MsgBoxStyle.Information, _messageTitle)
                    Exit Function

                End Try

                ' The key of this examination row is used below as l_labOnderzoekId of its list
                ' row.
                llLusId = loDrOpd.Item("l_labLijnId")

                loDTLus = loDSschema.Tables("data_lus")
                loDTVerp = loDSschema.Tables("data_verpakking")

                ' The list row is created lazily, on the first grid row whose ParReference equals
                ' this sample, so a sample with no referencing rows gets no list row and no line
                ' rows.
                lbMetLabList = True

                ' Scans the same grid rows again, last row excluded, and adds one line row per row
                ' whose ParReference matches this sample case-insensitively, all pointing at the
                ' one list row.
                For liBep = 1 To GetResultsGrid().Rows.Count - 1

                    lsBep = GetResultsGrid().Rows(liBep - 1).Cells("ParReference").Value

                    If (lsBep.ToLower = lsList.ToLower) Then

                        If (lbMetLabList) Then

                            ' Leg labolijst aan
                            loDrOpd = loDTVerp.NewRow()
                            AppHelpers.AddColumnValue("l_labOnderzoekId", llLusId, loDrOpd)

                            Try

                                loDTVerp.Rows.Add(loDrOpd)

                            Catch loErr As Exception

                                MsgBox("Aanmaken van labolijst is mislukt." & vbCrLf & loErr.Message, MsgBoxStyle.Information, _messageTitle)
                                Exit Function

                            End Try

                            llTempId = loDrOpd.Item("l_labVerpakkingId")
                            lbMetLabList = False

                        End If

                        loDrOpd = loDTLus.NewRow
                        AppHelpers.AddColumnValue("l_labVerpakkingId", llTempId, loDrOpd)

                        lsBep = GetResultsGrid().Rows(liBep - 1).Cells("ParReference").Value

                        ' Zoek CODE en NAAM van de bepaling
                        ZoekPakketSamenstelling(lsBep, lsBepCode, lsBepNaam)
                        ' Only the code found by ZoekPakketSamenstelling is stored; the returned
                        ' name is not written.
                        AppHelpers.AddColumnValue("s_bepalingCode", lsBepCode, loDrOpd, 20)

                        Try

                            loDTLus.Rows.Add(loDrOpd)

                        Catch loErr As Exception

                            MsgBox("Aanmaken van verpakking is mislukt." & vbCrLf & loErr.Message, MsgBoxStyle.Information, _messageTitle)
                            Exit Function

                        End Try

                    End If

                Next

            End If

            ' Appended even for names already seen, which only repeats the entry without changing
            ' the duplicate check.
            lsLabo = lsLabo & lsList & "@"

        Next

        ' lsMonstersRuw drops one leading and one trailing quote, so 'A','B',' becomes A','B',;
        ' lsMonsters itself is passed through CleanValue.
        lsMonstersRuw = lsMonsters

        If (lsMonstersRuw.StartsWith("'")) Then

            lsMonstersRuw = lsMonstersRuw.Substring(1)

        End If

        If (lsMonstersRuw.EndsWith("'")) Then

            lsMonstersRuw = lsMonstersRuw.Substring(0, lsMonstersRuw.Length - 1)

        End If

        lsMonstersRuw = lsMonstersRuw.Replace("','", "','")
        lsMonsters = AppHelpers.CleanValue(lsMonsters)

        ' The file name joins the project code, the order id and the lab label with "#"; any
        ' existing file of that name in _remark is removed before writing.
        lsXMLFile = "Laboratoriumcommunicatie-173" & lsProjectCode & "#" & lsIDOpdracht & "#" & GetDetailLabel().Text & "#5-Opdracht.xml"

        If System.IO.File.Exists(_remark & lsXMLFile) Then
            System.IO.File.Delete(_remark & lsXMLFile)
        End If

        loDSschema.WriteXml(_remark & lsXMLFile)
        ' The namespace text is the part of the schema path from the last
        ' "LaboratoriumCommunicatie_" marker up to the last ".schema". For a path ending in
        ' \LaboratoriumCommunicatie_2\order.schema it is LaboratoriumCommunicatie_2\order, later
        ' written with forward slashes.
        lsTekst = lsXMLFileMap.Substring(lsXMLFileMap.LastIndexOf("\LaboratoriumCommunicatie_") + 1)
        lsTekst = lsTekst.Substring(0, lsTekst.LastIndexOf(".schema"))
        Dim liError As Integer = 0

        Dim lsaFile(0) As String

        Try

            Dim loReadFile As FileStream
            Dim loReadStreamFile As StreamReader
            Dim loWriteStreamFile As StreamWriter

            ' The written file is read back whole with the system default encoding and split on CR
            ' LF into lines.
            loReadFile = New FileStream(_remark & lsXMLFile, FileMode.Open)
            loReadStreamFile = New StreamReader(loReadFile, System.Text.Encoding.Default)
            lsaFile = Split(loReadStreamFile.ReadToEnd(), vbCrLf)
            loReadStreamFile.Close()
            loReadFile.Close()

            If lsaFile.Length > 0 Then

                For liLusNr = 0 To lsaFile.Length - 1

                    ' Only the first line whose trimmed, lower-cased text starts with the root tag
                    ' is changed: its last character, expected to be ">", is removed, the xmlns
                    ' attribute is added, and ">" is put back.
                    If lsaFile(liLusNr).ToLower.Trim.StartsWith("<laboratoriumcommunicatie") Then

                        lsMateriaal = lsaFile(liLusNr)
                        lsMateriaal = lsMateriaal.Substring(0, lsMateriaal.Length - 1)
                        lsMateriaal = lsMateriaal & " xmlns=""" & lsTekst.Replace("\", "/") & """"
                        lsMateriaal = lsMateriaal & ">"
                        lsaFile(liLusNr) = lsMateriaal
                        Exit For

                    End If

                Next

                ' The file is deleted and recreated with CreateNew, and every line is written back
                ' with WriteLine, so the rewritten file ends with a line break.
                System.IO.File.Delete(_remark & lsXMLFile)
                loReadFile = New FileStream(_remark & lsXMLFile, FileMode.CreateNew)
                loWriteStreamFile = New StreamWriter(loReadFile, System.Text.Encoding.Default)

                For liLusNr = 0 To lsaFile.Length - 1

                    loWriteStreamFile.WriteLine(lsaFile(liLusNr))

                Next

                loWriteStreamFile.Close()
                loReadFile.Close()

            End If

        Catch loErr As Exception

            ' Any exception while reading or rewriting is only flagged here; the message is shown
            ' by the check below.
            liError = 1

        End Try

        ' Success needs no flagged error, at least one line and the output file still present;
        ' otherwise the return value stays Nothing.
        If (Not ((liError = 1) Or (lsaFile.Length < 1) Or (Not System.IO.File.Exists(_remark & lsXMLFile)))) Then

            MaakOpdrachtXML = "OK"

        Else

            MsgBox("Er is een fout opgetreden bij het creëren van de lab-opdracht.", MsgBoxStyle.Information, _messageTitle)

        End If
    End Function

End Class
