' Renders a lab order file as a formatted document in the form's text control, then saves a copy
' next to the source file. The caller sets the write-only properties and calls PrintLabopdracht.
' That method reads either a pipe-separated text file with fixed field positions or an XML file
' loaded into a DataSet through a schema. An optional offer catalogue turns linked codes into
' descriptions. Table cells are filled through EnterCellText and values are read through
' GetDataField. The Change handler records page-count changes in a flag that the XML branch checks
' after each investigation, to push that investigation's marker field down.
Imports System.Xml
Imports System.IO
Imports AxTx4oleLib


''' <summary>
''' Form that hosts the text control together with its button bar, rulers and status bar;
''' PrintLabopdracht fills the control with the rendered order.
''' </summary>
Public Class InzienLabOpdracht

    ''' <summary>
    ''' Full path of the order file. Its extension chooses the parsing branch, and its folder, up to
    ''' the last backslash, decides where the copy is saved.
    ''' </summary>
    Private lsBestandsnaamOpdrachtbestand As String
    Private lsStatus As String
    ''' <summary>
    ''' Printed in the "Labo ID:" row of the text-file layout, paired with that label instead of a
    ''' field from the file.
    ''' </summary>
    Private lsDatumAanmaak As String
    ''' <summary>
    ''' Laboratory name written in the bold heading of both layouts.
    ''' </summary>
    Private lsLaboratorium As String
    ''' <summary>
    ''' Schema for the XML branch. An empty or unset value makes PrintLabopdracht return a message
    ''' before any XML is read, because VB string comparison treats Nothing as "".
    ''' </summary>
    Private lsXSDOpdrachtbestandToUse As String
    ''' <summary>
    ''' Project name written in the heading under the laboratory name.
    ''' </summary>
    Private lsProjnaam As String
    ''' <summary>
    ''' Catalogue file name, relative to the DirConfigCentraal argument. The two are joined with no
    ''' separator, so that folder string must end in one.
    ''' </summary>
    Private lsAanbodbestand As String
    ''' <summary>
    ''' Full path of the catalogue schema. The catalogue is read only when both this file and the
    ''' catalogue itself exist.
    ''' </summary>
    Private lsAanbodbestandXSD As String
    ''' <summary>
    ''' Page count last seen by the Change handler. Starting at 1 means the first edit that yields a
    ''' different count raises the flag.
    ''' </summary>
    Dim mwPageNo As Integer = 1
    ''' <summary>
    ''' Raised by the Change handler when the page count moves and cleared by the XML branch just
    ''' before each investigation is written. After the investigation's table it therefore tells
    ''' whether writing that investigation changed the page count.
    ''' </summary>
    Dim pblnSetPaginaID As Boolean = False

    ''' <summary>
    ''' Like the other write-only settings, the value is only held here until PrintLabopdracht reads
    ''' it, so it must be assigned before that call.
    ''' </summary>
    Public WriteOnly Property BestandsnaamOpdrachtbestand As String
        Set(value As String)
            lsBestandsnaamOpdrachtbestand = value
        End Set
    End Property

    Public WriteOnly Property Status As String
        Set(value As String)
            lsStatus = value
        End Set
    End Property

    Public WriteOnly Property DatumAanmaak As String
        Set(value As String)
            lsDatumAanmaak = value
        End Set
    End Property
    Public WriteOnly Property Laboratorium As String
        Set(value As String)
            lsLaboratorium = value
        End Set
    End Property

    Public Property XSDOpdrachtbestandToUse As String
        Set(value As String)
            lsXSDOpdrachtbestandToUse = value
        End Set
        Get
            Return lsXSDOpdrachtbestandToUse
        End Get
    End Property
    Public WriteOnly Property Projnaam As String
        Set(value As String)
            lsProjnaam = value
        End Set
    End Property


    Public Property Aanbodbestand As String
        Set(value As String)
            lsAanbodbestand = value
        End Set
        Get
            Return lsAanbodbestand
        End Get
    End Property
    Public Property AanbodbestandXSD As String
        Set(value As String)
            lsAanbodbestandXSD = value
        End Set
        Get
            Return lsAanbodbestandXSD
        End Get
    End Property

    ''' <summary>
    ''' Returns "" once it reaches the save step, or a Dutch message text when reading stops early.
    ''' Nothing clears the control first, so new text goes in at the control's current caret, after
    ''' whatever it already holds. DirConfigCentraal is the folder placed before the catalogue name.
    ''' </summary>
    Public Function PrintLabopdracht(ByVal lsModus As String, ByVal DirConfigCentraal As String) As String
        Dim New_drLoadRow As DataRow
        Dim drLaboRow As DataRow
        Dim drTegenRow As DataRow
        Dim BaseFont As String = "Verdana"
        Dim DataTableReferenties As DataTable
        Dim DataTableOrderTegens As DataTable
        Dim DataTableOrderLabo_CDA As DataTable
        Dim DataTableOrderBron_CDA As DataTable
        Dim DataTableAanbod As DataTable
        ' Despite its name this holds a row count for the table being built, not a column count.
        Dim piAantalKolommen As Short

        ' Sets the page margins, grid lines and default font that apply to everything inserted
        ' afterwards.
        DocumentTextControl.FontName = "Verdana"
        DocumentTextControl.TableGridLines = True
        DocumentTextControl.PageMarginT = 1000
        DocumentTextControl.PageMarginB = 1000
        DocumentTextControl.PageMarginL = 1000
        DocumentTextControl.PageMarginR = 1000
        DocumentTextControl.TabIndex = 5
        DocumentTextControl.FormatSelection = True
        Dim lsHoogte = DocumentTextControl.PageHeight.ToString
        lsHoogte = lsHoogte - 3450

        ' EndsWith is case-sensitive here, so only a lower-case ".txt" name takes the text branch;
        ' a name ending in ".TXT" goes to the XML branch.
        If lsBestandsnaamOpdrachtbestand.EndsWith(".txt") Then
            piAantalKolommen = 0
            Dim lsResultaat() As String
            Try
                ' The whole file is read with the system default encoding and split on every pipe,
                ' so positions are fixed. Fields 0 to 17 hold request and patient data, 28 the lab
                ' ID, 29 the number of results, and result blocks start at 30. A read error
                ' returns before any text is written.
                Dim myFS As New FileStream(lsBestandsnaamOpdrachtbestand, FileMode.Open)
                Dim myReader As New StreamReader(myFS, System.Text.Encoding.Default)
                lsResultaat = Split(myReader.ReadToEnd, "|", )
                myReader.Close()
                myFS.Close()
            Catch exc As Exception
                Return "Onmogelijk om het bestand te openen."
            End Try

            If lsResultaat.Length = 0 Then
                Return "Opdracht bestand leeg"
            End If
            ' Short files are padded to 31 entries (indices 0 to 30) so the fixed reads up to
            ' index 29 stay in range. Padded entries are Nothing, which VB string comparisons
            ' below treat as empty.
            If lsResultaat.Length < 30 Then
                ReDim Preserve lsResultaat(30)
            End If
            Dim lIDomgeving As Integer = 0
            ' Field 29 is the result count. A value that cannot be converted to Integer leaves
            ' zero, which takes the no-results path.
            Try
                lIDomgeving = lsResultaat(29)
            Catch exc As Exception
            End Try
            ' The lab ID is shown as the investigation type. It also chooses the result column
            ' header and fills the fourth result column.
            Dim lsLaboID As String = lsResultaat(28)
            Dim lsTemp As String

            ' The bold 13-point heading goes in at the current caret. The caret then jumps to the
            ' end and the plain 10-point title line follows. FontBold uses -1 for on and 0 for
            ' off.
            With DocumentTextControl
                .ViewMode = 2
                .FontBold = -1
                .FontSize = 13
                .SelText = "Laboratorium: " & lsLaboratorium & vbLf & "Projectnaam: " & lsProjnaam & vbLf
                .FontBold = 0
                .FontSize = 10
                ' A position far past the text puts the caret at the end of the document, so the
                ' following SelText appends. The same pair of settings recurs before every append
                ' below.
                .SelStart = 999999999
                .SelLength = 0
                .SelText = "Laboratorium opdracht" & vbLf

            End With
            ' Patient table with ID 100, 11 rows by 2 columns, inserted at the caret. That is
            ' exactly one row per label pair written below, so adding a row here needs a matching
            ' row count.
            DocumentTextControl.TableInsert(11, 2, -1, 100)

            ' i is the 1-based row being filled and is advanced before each label pair.
            Dim i As Integer = 1
            ' Patient rows are written in 10-point regular text with all four border flags False,
            ' so only the grid lines set above outline them.
            EnterCellText(100, i, 1, "Aanvragende arts:", 16, 0, False, 10, BaseFont, 100, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, lsResultaat(0), 16, 0, False, 10, BaseFont, 300, DocumentTextControl, False, False, False, False)
            i = i + 1
            EnterCellText(100, i, 1, "Labo ID:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, lsDatumAanmaak, 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)

            i = i + 1
            EnterCellText(100, i, 1, "Patient:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, lsResultaat(1), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            i = i + 1
            EnterCellText(100, i, 1, "Adres:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, lsResultaat(2) & " " & lsResultaat(3), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)

            i = i + 1
            EnterCellText(100, i, 1, "Geboortedatum:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            ' A birth date of exactly "0000-00-00" prints as unknown. Any other value prints the
            ' fixed text "XX-XX-XXXX" in place of field 4.
            If lsResultaat(4) = "0000-00-00" Then
                EnterCellText(100, i, 2, "Onbekend", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            Else
                EnterCellText(100, i, 2, "XX-XX-XXXX", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            End If

            ' Fields 5 to 9 are joined with ", ", skipping empty ones after the first. Field 5
            ' always leads, even when empty. Example: "A", "", "C", "", "E" gives "A, C, E".
            lsTemp = lsResultaat(5)
            If lsResultaat(6) <> "" Then
                lsTemp = lsTemp & ", " & lsResultaat(6)
            End If
            If lsResultaat(7) <> "" Then
                lsTemp = lsTemp & ", " & lsResultaat(7)
            End If
            If lsResultaat(8) <> "" Then
                lsTemp = lsTemp & ", " & lsResultaat(8)
            End If
            If lsResultaat(9) <> "" Then
                lsTemp = lsTemp & ", " & lsResultaat(9)
            End If
            i = i + 1
            EnterCellText(100, i, 1, "Patient info:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, lsTemp, 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            ' Fields 10 to 14 build a second info line the same way.
            lsTemp = lsResultaat(10)
            If lsResultaat(11) <> "" Then
                lsTemp = lsTemp & ", " & lsResultaat(11)
            End If
            If lsResultaat(12) <> "" Then
                lsTemp = lsTemp & ", " & lsResultaat(12)
            End If
            If lsResultaat(13) <> "" Then
                lsTemp = lsTemp & ", " & lsResultaat(13)
            End If
            If lsResultaat(14) <> "" Then
                lsTemp = lsTemp & ", " & lsResultaat(14)
            End If
            i = i + 1
            EnterCellText(100, i, 1, "Patient info:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, lsTemp, 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)

            i = i + 1
            EnterCellText(100, i, 1, "Nummer dossier:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, lsResultaat(15), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)

            i = i + 1
            EnterCellText(100, i, 1, "INSZ / RR-nummer:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, lsResultaat(16), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)

            i = i + 1
            EnterCellText(100, i, 1, "Aanvraagnummer lab:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, lsResultaat(17), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            i = i + 1
            EnterCellText(100, i, 1, "Onderzoekstype:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, lsLaboID, 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            ' Gives every row of table 100 columns 3000 and 7300 wide, 10300 in all in the
            ' control's units.
            For ir As Integer = 1 To DocumentTextControl.TableRows(100)
                DocumentTextControl.TableCellAttribute(100, ir, 1, Tx4oleLib.TableCellAttributeConstants.txTableCellHorizontalExt) = 3000
                DocumentTextControl.TableCellAttribute(100, ir, 2, Tx4oleLib.TableCellAttributeConstants.txTableCellHorizontalExt) = 7300

            Next
            ' Two blank lines after the patient table separate it from the details section.
            DocumentTextControl.SelStart = 999999999
            DocumentTextControl.SelLength = 0
            DocumentTextControl.SelText = vbLf & vbLf


            ' With zero results only the details heading and a "no results" line are written. The
            ' bold 13-point style of the other branch is not set first.
            If lIDomgeving = 0 Then

                DocumentTextControl.SelStart = 999999999
                DocumentTextControl.SelLength = 0
                DocumentTextControl.SelText = "Details onderzoek:" & vbLf
                DocumentTextControl.FontBold = 0
                DocumentTextControl.FontSize = 10
                DocumentTextControl.SelText = "Geen resultaten." & vbLf
            Else
                DocumentTextControl.FontBold = -1
                DocumentTextControl.FontSize = 13
                DocumentTextControl.SelStart = 999999999
                DocumentTextControl.SelLength = 0
                DocumentTextControl.SelText = "Details onderzoek:" & vbLf
                DocumentTextControl.FontBold = 0
                DocumentTextControl.FontSize = 10
                DocumentTextControl.SelText = vbLf
                ' Result table ID 200: one header row plus one row per result, in 4 columns.
                DocumentTextControl.TableInsert(lIDomgeving + 1, 4, -1, 200)
                Dim jpos As Integer
                Dim lbLastField As Boolean
                i = 1
                ' Header cells are bold with only top and bottom borders. Data rows get no borders
                ' except a bottom border on the last row, which closes the table.
                EnterCellText(200, i, 1, "Code", 16, 0, True, 10, BaseFont, 100, DocumentTextControl, True, False, False, True)
                EnterCellText(200, i, 2, "Omschrijving", 16, 0, True, 10, BaseFont, 300, DocumentTextControl, True, False, False, True)
                If lsLaboID.ToLower = "Synlab".ToLower Then
                    EnterCellText(200, i, 3, "Resultaat", 16, 0, True, 10, BaseFont, 300, DocumentTextControl, True, False, False, True)
                Else
                    EnterCellText(200, i, 3, "Resultaat in sterren", 16, 0, True, 10, BaseFont, 300, DocumentTextControl, True, False, False, True)
                End If
                EnterCellText(200, i, 4, "Eenheid", 16, 0, True, 10, BaseFont, 300, DocumentTextControl, True, False, False, True)
                ' jpos points at the current result block. Block j starts at 30 + (j - 1) * 10 and
                ' holds the description at offset 0, the code at +1 and the value at +2. Example:
                ' result 2 reads fields 40, 41 and 42.
                jpos = 30
                For j As Integer = 1 To lIDomgeving
                    ' Pads the array so block n's reads stay in range: the highest index read is
                    ' 30 + (n - 1) * 10 + 2, which is below the new bound 30 + n * 10. Only the
                    ' first pass can grow it; later passes find it long enough.
                    If lsResultaat.Length < 30 + (lIDomgeving * 10) Then
                        ReDim Preserve lsResultaat(30 + (lIDomgeving * 10))
                    End If
                    lbLastField = False
                    ' True only for the final result, so only that row receives the closing bottom
                    ' border.
                    If j = lIDomgeving Then
                        lbLastField = True
                    End If
                    i = i + 1
                    ' Column 1 shows the code at offset +1 and column 2 the description at offset
                    ' 0, the reverse of their order in the file.
                    EnterCellText(200, i, 1, lsResultaat(jpos + 1), 16, 0, False, 10, BaseFont, 100, DocumentTextControl, False, False, False, lbLastField)
                    EnterCellText(200, i, 2, lsResultaat(jpos), 16, 0, False, 10, BaseFont, 300, DocumentTextControl, False, False, False, lbLastField)
                    ' Moves to the value at offset +2 for column 3.
                    jpos = jpos + 2
                    ' When the lab ID equals the fixed lab name, compared case-insensitively, "
                    ' (*)" is appended to the value and the header above reads "Resultaat".
                    ' Otherwise the raw value sits under the other header.
                    If lsLaboID.ToLower = "Synlab".ToLower Then
                        EnterCellText(200, i, 3, lsResultaat(jpos) & " (*)", 16, 0, False, 10, BaseFont, 300, DocumentTextControl, False, False, False, lbLastField)
                    Else
                        EnterCellText(200, i, 3, lsResultaat(jpos), 16, 0, False, 10, BaseFont, 300, DocumentTextControl, False, False, False, lbLastField)
                    End If
                    ' The column headed "Eenheid" is filled with the lab ID, not with a field of
                    ' the block.
                    EnterCellText(200, i, 4, lsLaboID, 16, 0, False, 10, BaseFont, 300, DocumentTextControl, False, False, False, lbLastField)

                    ' Recomputes jpos from j instead of accumulating, so blocks are always 10
                    ' fields apart whatever step was taken inside the block.
                    jpos = 30 + (j * 10)
                Next
                ' Sets the four result columns to 2600, 2600, 3300 and 2600 wide, 11100 in all.
                For j As Integer = 1 To DocumentTextControl.TableRows(200)
                    DocumentTextControl.TableCellAttribute(200, j, 1, Tx4oleLib.TableCellAttributeConstants.txTableCellHorizontalExt) = 2600
                    DocumentTextControl.TableCellAttribute(200, j, 2, Tx4oleLib.TableCellAttributeConstants.txTableCellHorizontalExt) = 2600
                    DocumentTextControl.TableCellAttribute(200, j, 3, Tx4oleLib.TableCellAttributeConstants.txTableCellHorizontalExt) = 3300
                    DocumentTextControl.TableCellAttribute(200, j, 4, Tx4oleLib.TableCellAttributeConstants.txTableCellHorizontalExt) = 2600

                Next
                DocumentTextControl.SelStart = 999999999
                DocumentTextControl.SelLength = 0


            End If

        Else
            ' XML branch. The file is first read as text only to confirm it opens and is not
            ' empty; it is parsed later from a new stream.
            Dim lsResultaat() As String
            Dim lsXSDResultaatBestand As String
            ReDim lsResultaat(0)
            Try
                Dim myFS As New FileStream(lsBestandsnaamOpdrachtbestand, FileMode.Open)
                Dim myReader As New StreamReader(myFS, System.Text.Encoding.Default)
                lsResultaat = Split(myReader.ReadToEnd, vbCrLf, )
                myReader.Close()
                myFS.Close()
            Catch exc As Exception
                Return "Onmogelijk om het bestand te openen."
            End Try

            If lsResultaat.Length = 0 Then
                Return "Opdracht bestand leeg"
            End If


            lsXSDResultaatBestand = ""
            ' A schema is required. Without one the method returns before the heading is written.
            If lsXSDOpdrachtbestandToUse = "" Then
                Return "De opdracht kan niet gelezen worden."
            End If

            Dim myFSSCHEMA As FileStream
            Dim myFSRESULTAAT As FileStream
            ' Both streams are opened before any parsing. If the schema fails to open, the already
            ' opened order stream is closed before returning.
            Try
                myFSRESULTAAT = New FileStream(lsBestandsnaamOpdrachtbestand, FileMode.Open)
                myFSSCHEMA = New FileStream(lsXSDOpdrachtbestandToUse, FileMode.Open)
            Catch exc As Exception
                If myFSRESULTAAT IsNot Nothing Then myFSRESULTAAT.Close()
                Return "Onmogelijk om de bestanden te openen."
            End Try

            ' The schema defines the DataSet's tables and columns, so the names used below, such
            ' as ORDER_REF and ORDER_BRON_CDA, come from it. The order XML is then read into those
            ' tables.
            Dim dsLaboratorium As New DataSet
            dsLaboratorium.Locale = System.Globalization.CultureInfo.CurrentCulture
            Dim myReader1 As XmlTextReader
            Try
                myReader1 = New XmlTextReader(myFSSCHEMA)
                dsLaboratorium.ReadXmlSchema(myReader1)
            Catch exc As Exception
                myFSRESULTAAT.Close()
                Return "Fout bij laden van schema."
            Finally
                myReader1.Close()
                myFSSCHEMA.Close()
            End Try
            ' Empties each schema-defined table so ReadXml fills tables that start without rows.
            For Each tbl0 As Object In dsLaboratorium.Tables
                tbl0.Clear()
            Next

            Dim myReaderResultaat As New XmlTextReader(myFSRESULTAAT)
            ' With no resolver, external resources such as referenced DTDs or entities are not
            ' fetched while reading.
            myReaderResultaat.XmlResolver = Nothing
            'Load resultaat DB
            Try
                ' A parse error returns a message. The Finally block closes the reader and the
                ' stream on both paths.
                dsLaboratorium.ReadXml(myReaderResultaat)
            Catch exc As Exception
                Return "Fout bij inlezen van resultaat."
            Finally
                myReaderResultaat.Close()
                myFSRESULTAAT.Close()
            End Try
            ' Marks the loaded rows as unchanged. An error on one table is ignored and the loop
            ' moves on.
            For Each tbl0 As Object In dsLaboratorium.Tables
                Try
                    tbl0.AcceptChanges()
                Catch exc As Exception
                End Try
            Next
            ' The catalogue lookup is two parallel 1-based arrays. Index 0 stays empty and
            ' liAantalReferenties counts the filled entries, so zero means no lookup.
            piAantalKolommen = 0
            Dim liAantalReferenties As Integer = 0
            Dim lsReferentie(liAantalReferenties) As String
            Dim lsTekst(liAantalReferenties) As String

            ' The catalogue is optional. Both files must exist, and any open, schema or parse
            ' failure just clears lbAanbodOK, leaving the lookup empty while the order still
            ' prints.
            If File.Exists(lsAanbodbestandXSD) And File.Exists(DirConfigCentraal & lsAanbodbestand) Then
                Dim lbAanbodOK As Boolean = True
                Dim myFSAanbod As FileStream
                Dim myFSAanbodSchema As FileStream
                Try
                    ' DirConfigCentraal and the catalogue name are concatenated as they are.
                    myFSAanbod = New FileStream(DirConfigCentraal & lsAanbodbestand, FileMode.Open)
                    myFSAanbodSchema = New FileStream(lsAanbodbestandXSD, FileMode.Open)
                Catch exc As Exception
                    If myFSAanbod IsNot Nothing Then myFSAanbod.Close()
                    lbAanbodOK = False
                End Try
                If lbAanbodOK Then
                    Dim dsAanbod As New DataSet
                    dsAanbod.Locale = System.Globalization.CultureInfo.CurrentCulture
                    Dim myReaderAanbodSchema As XmlTextReader
                    Try
                        myReaderAanbodSchema = New XmlTextReader(myFSAanbodSchema)
                        dsAanbod.ReadXmlSchema(myReaderAanbodSchema)
                    Catch exc As Exception
                        myFSAanbod.Close()
                        lbAanbodOK = False
                    Finally
                        myReaderAanbodSchema.Close()
                        myFSAanbodSchema.Close()
                    End Try
                    If lbAanbodOK Then
                        For Each tbl0 As Object In dsAanbod.Tables
                            tbl0.Clear()
                        Next
                        Dim myReaderAanbod As New XmlTextReader(myFSAanbod)
                        myReaderAanbod.XmlResolver = Nothing
                        Try
                            dsAanbod.ReadXml(myReaderAanbod)
                        Catch exc As Exception
                            lbAanbodOK = False
                        Finally
                            myReaderAanbod.Close()
                            myFSAanbod.Close()
                        End Try
                        If lbAanbodOK Then
                            For Each tbl0 As Object In dsAanbod.Tables
                                Try
                                    tbl0.AcceptChanges()
                                Catch exc As Exception
                                End Try
                            Next
                            ' Only ANALYSE rows with a non-empty CODE are kept, each paired with
                            ' its OMSCHRIJVING. Duplicate codes are all stored, and the lookup
                            ' below uses the first one.
                            DataTableAanbod = dsAanbod.Tables("ANALYSE")
                            If DataTableAanbod.Rows.Count > 0 Then
                                For ia As Integer = 1 To DataTableAanbod.Rows.Count
                                    ' DataTable rows are 0-based while the loop counter is
                                    ' 1-based, hence ia - 1.
                                    New_drLoadRow = DataTableAanbod.Rows(ia - 1)
                                    If GetDataField("CODE", New_drLoadRow) <> "" Then
                                        liAantalReferenties = liAantalReferenties + 1
                                        ReDim Preserve lsReferentie(liAantalReferenties)
                                        ReDim Preserve lsTekst(liAantalReferenties)
                                        lsReferentie(liAantalReferenties) = GetDataField("CODE", New_drLoadRow)
                                        lsTekst(liAantalReferenties) = GetDataField("OMSCHRIJVING", New_drLoadRow)
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If

            ' The heading is written only after the order and catalogue are loaded, so the early
            ' returns above leave the control without heading text.
            DocumentTextControl.ViewMode = 2
            DocumentTextControl.FontBold = -1
            DocumentTextControl.FontSize = 13
            DocumentTextControl.SelText = "Laboratorium: " & lsLaboratorium & vbLf & "Projectnaam: " & lsProjnaam & vbLf
            DocumentTextControl.FontBold = 0
            DocumentTextControl.FontSize = 10
            DocumentTextControl.SelStart = 999999999
            DocumentTextControl.SelLength = 0
            DocumentTextControl.SelText = "Laboratorium opdracht" & vbLf

            ' ORDER_REF comes from the schema. Its first row supplies all the patient data below.
            DataTableReferenties = dsLaboratorium.Tables("ORDER_REF")

            ' An order that the program writes itself (IxdeRa MaakOpdrachtXML: data_opdracht,
            ' data_onderzoek, ...) has no ORDER_REF: each of its rows is shown, a field a line.
            If IsNothing(DataTableReferenties) Then
                ' Each row is preceded by a blank line and its table name, and every column prints
                ' as "name: value". The jump skips the table layout but still saves a copy.
                For Each loTabel As DataTable In dsLaboratorium.Tables
                    For Each loRij As DataRow In loTabel.Rows
                        DocumentTextControl.SelText = vbLf & loTabel.TableName & vbLf
                        For Each loKolom As DataColumn In loTabel.Columns
                            DocumentTextControl.SelText = loKolom.ColumnName & ": " & GetDataField(loKolom.ColumnName, loRij) & vbLf
                        Next
                    Next
                Next
                GoTo KopieOpslaan
            End If

            ' A reference table without rows stops here. The heading is already in the control,
            ' and no copy is saved.
            If IsNothing(DataTableReferenties) OrElse DataTableReferenties.Rows.Count = 0 Then
                Return "Referenties niet beschikbaar."
            End If
            New_drLoadRow = DataTableReferenties.Rows(0)
            ' This is used as the row count of the patient table: a base of 8 plus one for each
            ' optional register or insurance number row, and TableInsert adds one more. The rows written below have to
            ' fit within that count.
            piAantalKolommen = 8
            If GetDataField("PAT_RIJKSREGNR", New_drLoadRow) <> "" Then piAantalKolommen = piAantalKolommen + 1
            If GetDataField("VERZ_VERZ_NR", New_drLoadRow) <> "" Then piAantalKolommen = piAantalKolommen + 1

            ' Worked example: with both optional numbers filled, piAantalKolommen is 10 and the
            ' table gets 11 rows, the 9 fixed rows plus the 2 optional ones.
            DocumentTextControl.TableInsert(piAantalKolommen + 1, 2, -1, 100)

            Dim i As Integer = 1
            EnterCellText(100, i, 1, "Aanvragende arts:", 16, 0, False, 10, BaseFont, 100, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, GetDataField("AANVR_ARTS", New_drLoadRow), 16, 0, False, 10, BaseFont, 300, DocumentTextControl, False, False, False, False)
            i = i + 1
            EnterCellText(100, i, 1, "Labo ID:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, GetDataField("LABO_ID", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)

            i = i + 1
            EnterCellText(100, i, 1, "Patient:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, GetDataField("PAT_NAAM_VOORNAAM", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            i = i + 1
            EnterCellText(100, i, 1, "Adres:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, GetDataField("ADRES", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)

            i = i + 1
            EnterCellText(100, i, 1, "Geboortedatum:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, GetDataField("GEBOORTE_DATUM", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)

            i = i + 1
            EnterCellText(100, i, 1, "Nummer dossier:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, GetDataField("VERZ_EPD_ID", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            ' The optional rows are written only for non-empty values, matching the two increments
            ' above. Changing one check without the other leaves an empty row or writes past the
            ' table.
            If GetDataField("PAT_RIJKSREGNR", New_drLoadRow) <> "" Then
                i = i + 1
                EnterCellText(100, i, 1, "Rijksregisternummer:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                EnterCellText(100, i, 2, GetDataField("PAT_RIJKSREGNR", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            End If
            If GetDataField("VERZ_VERZ_NR", New_drLoadRow) <> "" Then
                i = i + 1
                EnterCellText(100, i, 1, "Nummer verzekering:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                EnterCellText(100, i, 2, GetDataField("VERZ_VERZ_NR", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            End If

            i = i + 1
            EnterCellText(100, i, 1, "INSZ / RR-nummer:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, GetDataField("VERZ_INSZ", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)

            ' Street, house number, postcode and municipality are joined with ", ", skipping empty
            ' parts after the street. Example: "Street", "", "1000", "Town" gives "Street, 1000,
            ' Town".
            Dim lsTemp As String = GetDataField("PAT_STRAAT", New_drLoadRow)
            If GetDataField("PAT_HUISNR", New_drLoadRow) <> "" Then
                lsTemp = lsTemp & ", " & GetDataField("PAT_HUISNR", New_drLoadRow)
            End If
            If GetDataField("PAT_POSTNUMMER", New_drLoadRow) <> "" Then
                lsTemp = lsTemp & ", " & GetDataField("PAT_POSTNUMMER", New_drLoadRow)
            End If
            If GetDataField("PAT_GEMEENTE", New_drLoadRow) <> "" Then
                lsTemp = lsTemp & ", " & GetDataField("PAT_GEMEENTE", New_drLoadRow)
            End If

            i = i + 1
            EnterCellText(100, i, 1, "Patient info:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, lsTemp, 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)

            i = i + 1
            EnterCellText(100, i, 1, "Onderzoekstype", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
            EnterCellText(100, i, 2, GetDataField("AARD_ONDERZOEK", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)

            ' Same 3000 and 7300 column widths as the text layout's patient table.
            For ir As Integer = 1 To DocumentTextControl.TableRows(100)
                DocumentTextControl.TableCellAttribute(100, ir, 1, Tx4oleLib.TableCellAttributeConstants.txTableCellHorizontalExt) = 3000
                DocumentTextControl.TableCellAttribute(100, ir, 2, Tx4oleLib.TableCellAttributeConstants.txTableCellHorizontalExt) = 7300

            Next
            DocumentTextControl.SelStart = 999999999
            DocumentTextControl.SelLength = 0
            DocumentTextControl.SelText = vbLf & vbLf


            ' ORDER_BRON_CDA rows are the investigations. ORDER_LABO_CDA rows tie a RES_UNIEKID to
            ' a LABOID, and ORDER_TEGEN rows give codes per LABOID.
            DataTableOrderBron_CDA = dsLaboratorium.Tables("ORDER_BRON_CDA")

            DataTableOrderLabo_CDA = dsLaboratorium.Tables("ORDER_LABO_CDA")

            DataTableOrderTegens = dsLaboratorium.Tables("ORDER_TEGEN")

            ' ORDER_BRON_CDA must exist in the schema at this point. The other two tables are
            ' checked for Nothing before use.
            Dim liAantalOnderzoeken As Integer = DataTableOrderBron_CDA.Rows.Count

            If liAantalOnderzoeken = 0 Then
                DocumentTextControl.SelStart = 999999999
                DocumentTextControl.SelLength = 0
                DocumentTextControl.SelText = "Details onderzoek:" & vbLf
                DocumentTextControl.FontBold = 0
                DocumentTextControl.FontSize = 10
                DocumentTextControl.SelText = "Geen resultaten." & vbLf
            Else
                DocumentTextControl.FontBold = -1
                DocumentTextControl.FontSize = 13
                DocumentTextControl.SelStart = 999999999
                DocumentTextControl.SelLength = 0
                DocumentTextControl.SelText = "Details onderzoek:" & vbLf
                DocumentTextControl.FontBold = 0
                DocumentTextControl.FontSize = 10
                ' The counter is raised before each insert, so investigation tables get IDs 200,
                ' 201 and so on, distinct from patient table 100.
                Dim liTableNummer As Integer = 199
                Dim liRow As Integer = -1
                For y2 As Integer = 1 To liAantalOnderzoeken
                    New_drLoadRow = DataTableOrderBron_CDA.Rows(y2 - 1)
                    ' Row count per investigation. The base of 4 covers the code, description,
                    ' result and unit rows, and each optional value present adds one. Example:
                    ' only RES_CODE and RES_NAAM set gives 4 + 1 + 1 + 2 = 8 rows.
                    piAantalKolommen = 4

                    If GetDataField("RES_NORMAAL_AFWIJKEND", New_drLoadRow) <> "" Then piAantalKolommen = piAantalKolommen + 1
                    If GetDataField("RES_TEKST", New_drLoadRow) <> "" Then piAantalKolommen = piAantalKolommen + 1
                    If GetDataField("RES_FOUTE_EENHEID", New_drLoadRow) <> "" Then piAantalKolommen = piAantalKolommen + 1
                    ' The name-or-unit row counts once even when both are filled, matching the
                    ' single combined row written below.
                    If GetDataField("RES_NAAM", New_drLoadRow) <> "" Or GetDataField("RES_EENHEID", New_drLoadRow) <> "" Then piAantalKolommen = piAantalKolommen + 1
                    If GetDataField("RES_CODE", New_drLoadRow) <> "" Then piAantalKolommen = piAantalKolommen + 1
                    If GetDataField("RES_COMMENTAAR", New_drLoadRow) <> "" Then piAantalKolommen = piAantalKolommen + 1
                    If GetDataField("RES_VELD_NORMAAL", New_drLoadRow) <> "" Then piAantalKolommen = piAantalKolommen + 1

                    ' These two fixed rows are the unique ID row and the linked-codes row written
                    ' last.
                    piAantalKolommen = piAantalKolommen + 1
                    piAantalKolommen = piAantalKolommen + 1
                    ' Collects the codes linked to this investigation. ORDER_LABO_CDA rows with
                    ' the same RES_UNIEKID give LABOIDs, and each ORDER_TEGEN row with such a
                    ' LABOID adds its CODE. Codes are joined with ", " in table order, and
                    ' duplicates are kept.
                    Dim lsTekst2 As String = ""
                    If Not IsNothing(DataTableOrderLabo_CDA) AndAlso
                       DataTableOrderLabo_CDA.Rows.Count > 0 Then
                        For y As Integer = 1 To DataTableOrderLabo_CDA.Rows.Count
                            drLaboRow = DataTableOrderLabo_CDA.Rows(y - 1)
                            If GetDataField("RES_UNIEKID", drLaboRow) = GetDataField("RES_UNIEKID", New_drLoadRow) Then
                                If Not IsNothing(DataTableOrderTegens) AndAlso
                                   DataTableOrderTegens.Rows.Count > 0 Then
                                    For z As Integer = 1 To DataTableOrderTegens.Rows.Count
                                        drTegenRow = DataTableOrderTegens.Rows(z - 1)
                                        If GetDataField("LABOID", drTegenRow) = GetDataField("LABOID", drLaboRow) Then
                                            Dim lsCode As String = GetDataField("CODE", drTegenRow)
                                            If liAantalReferenties > 0 Then
                                                For zz As Integer = 1 To liAantalReferenties
                                                    ' Case-insensitive comparison, and the first match
                                                    ' wins. An unmatched code is printed as it stands.
                                                    If lsReferentie(zz).ToLower = lsCode.ToLower Then
                                                        lsCode = lsTekst(zz)
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                            If lsTekst2 <> "" Then lsTekst2 = lsTekst2 & ", "
                                            lsTekst2 = lsTekst2 & lsCode
                                        End If
                                    Next
                                End If
                            End If
                        Next

                    End If


                    ' Two line feeds are added, then the caret steps back one character and
                    ' selects it, so the empty marker field is inserted between them.
                    DocumentTextControl.SelText = vbLf & vbLf

                    DocumentTextControl.SelStart = DocumentTextControl.SelStart - 1
                    DocumentTextControl.SelLength = 1
                    DocumentTextControl.FieldInsert("")
                    Dim iField As Integer = DocumentTextControl.FieldCurrent
                    Try
                        ' Tags the field with "PAGEID|" plus the unique ID. A failure is ignored,
                        ' and the search after the table then cannot find this investigation.
                        DocumentTextControl.FieldData(DocumentTextControl.FieldCurrent) = "PAGEID|" & GetDataField("RES_UNIEKID", New_drLoadRow)
                    Catch exc As Exception
                    End Try
                    ' Clearing the flag here means that only page-count changes reported by the
                    ' Change handler while this investigation is written are seen in the check
                    ' after its table.
                    pblnSetPaginaID = False
                    DocumentTextControl.SelStart = 999999999
                    DocumentTextControl.SelLength = 0
                    DocumentTextControl.FontBold = -1
                    DocumentTextControl.SelText = "Onderzoek: " & GetDataField("RES_UNIEKID", New_drLoadRow) & vbLf
                    DocumentTextControl.FontBold = 0
                    liTableNummer = liTableNummer + 1
                    ' Inserted at the caret, with piAantalKolommen rows and 2 columns.
                    DocumentTextControl.TableInsert(piAantalKolommen, 2, -1, liTableNummer)
                    ' Row numbering restarts at 1 for each investigation table.
                    i = 0
                    i = i + 1
                    EnterCellText(liTableNummer, i, 1, "Code", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                    EnterCellText(liTableNummer, i, 2, GetDataField("RES_CODE", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                    i = i + 1
                    EnterCellText(liTableNummer, i, 1, "Analytische omschrijving", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                    EnterCellText(liTableNummer, i, 2, GetDataField("RES_NAAM", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                    i = i + 1
                    EnterCellText(liTableNummer, i, 1, "Resultaat:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                    EnterCellText(liTableNummer, i, 2, GetDataField("RES_WAARDE", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)

                    If GetDataField("RES_NORMAAL_AFWIJKEND", New_drLoadRow) <> "" Then
                        i = i + 1
                        EnterCellText(liTableNummer, i, 1, "Normaal/afwijkend:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                        EnterCellText(liTableNummer, i, 2, GetDataField("RES_NORMAAL_AFWIJKEND", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                    End If
                    If GetDataField("RES_TEKST", New_drLoadRow) <> "" Then
                        i = i + 1
                        EnterCellText(liTableNummer, i, 1, "Tekst:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                        EnterCellText(liTableNummer, i, 2, GetDataField("RES_TEKST", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                    End If
                    If GetDataField("RES_FOUTE_EENHEID", New_drLoadRow) <> "" Then
                        i = i + 1
                        EnterCellText(liTableNummer, i, 1, "Fout de eenheid:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                        EnterCellText(liTableNummer, i, 2, GetDataField("RES_FOUTE_EENHEID", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                    End If
                    i = i + 1
                    EnterCellText(liTableNummer, i, 1, "Eenheid:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                    EnterCellText(liTableNummer, i, 2, GetDataField("RES_EENHEID", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                    If GetDataField("RES_CODE", New_drLoadRow) <> "" Then
                        i = i + 1
                        EnterCellText(liTableNummer, i, 1, "Code:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                        EnterCellText(liTableNummer, i, 2, GetDataField("RES_CODE", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                    End If
                    ' Name and unit are joined with a space and trimmed, so a single filled part
                    ' prints without padding.
                    If GetDataField("RES_NAAM", New_drLoadRow) <> "" Or GetDataField("RES_EENHEID", New_drLoadRow) <> "" Then
                        i = i + 1
                        EnterCellText(liTableNummer, i, 1, "Resultaat code en eenheid:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                        EnterCellText(liTableNummer, i, 2, Trim(GetDataField("RES_NAAM", New_drLoadRow) & " " & GetDataField("RES_EENHEID", New_drLoadRow)), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                    End If
                    If GetDataField("RES_COMMENTAAR", New_drLoadRow) <> "" Then
                        i = i + 1
                        EnterCellText(liTableNummer, i, 1, "Commentaar:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                        EnterCellText(liTableNummer, i, 2, GetDataField("RES_COMMENTAAR", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                    End If
                    If GetDataField("RES_VELD_NORMAAL", New_drLoadRow) <> "" Then
                        i = i + 1
                        ' The normal-range value, like the linked codes further down, has a blank
                        ' label cell.
                        EnterCellText(liTableNummer, i, 1, " ", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                        EnterCellText(liTableNummer, i, 2, GetDataField("RES_VELD_NORMAAL", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)

                    End If
                    i = i + 1
                    EnterCellText(liTableNummer, i, 1, "Uniek ID:", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                    EnterCellText(liTableNummer, i, 2, GetDataField("RES_UNIEKID", New_drLoadRow), 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                    i = i + 1
                    EnterCellText(liTableNummer, i, 1, " ", 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)
                    EnterCellText(liTableNummer, i, 2, lsTekst2, 16, 0, False, 10, BaseFont, 0, DocumentTextControl, False, False, False, False)


                    ' Applies the 3000 and 7300 column widths to this investigation's table.
                    For j As Integer = 1 To DocumentTextControl.TableRows(liTableNummer)
                        DocumentTextControl.TableCellAttribute(liTableNummer, j, 1, Tx4oleLib.TableCellAttributeConstants.txTableCellHorizontalExt) = 3000
                        DocumentTextControl.TableCellAttribute(liTableNummer, j, 2, Tx4oleLib.TableCellAttributeConstants.txTableCellHorizontalExt) = 7300

                    Next
                    DocumentTextControl.SelStart = 999999999
                    DocumentTextControl.SelLength = 0


                    ' Cfr. aanzet voegt toe aan bestaand document
                    If pblnSetPaginaID Then
                        ' Walks the fields from the start with FieldNext and stops at the one
                        ' whose data matches this investigation's marker. When none matches, the
                        ' loop ends with liField at or below zero.
                        Dim liField As Integer = 0
                        Try
                            Do
                                liField = DocumentTextControl.FieldNext(liField, 0)
                                If liField > 0 Then
                                    If DocumentTextControl.FieldData(liField) = "PAGEID|" & GetDataField("RES_UNIEKID", New_drLoadRow) Then
                                        Exit Do
                                    End If
                                End If
                            Loop Until liField <= 0
                            ' When found, the caret moves to just before the marker field and two
                            ' line feeds go in there. This moves the marker and the
                            ' investigation's heading and table down by two lines, then the caret
                            ' returns to the end. Any error in this step is ignored.
                            If liField > 0 Then
                                DocumentTextControl.FieldCurrent = liField
                                DocumentTextControl.SelStart = DocumentTextControl.FieldStart - 1
                                DocumentTextControl.SelText = vbLf
                                DocumentTextControl.SelText = vbLf
                                DocumentTextControl.SelStart = 999999999
                                DocumentTextControl.SelLength = 0

                            End If
                        Catch
                        End Try
                    End If
                Next


            End If
        End If


KopieOpslaan:
        ' The copy's name is the file name after the last backslash minus its last four
        ' characters, which strips a three-letter extension and its dot. Example:
        ' C:\Orders\opdr1.xml gives opdr1, saved as C:\Orders\Labo\opdr1.doc.
        Dim lsExportTXTNaam = lsBestandsnaamOpdrachtbestand.Substring(lsBestandsnaamOpdrachtbestand.LastIndexOf("\") + 1)
        lsExportTXTNaam = lsExportTXTNaam.Substring(0, lsExportTXTNaam.Length - 4)
        Dim lsExportTXTPath As String = lsBestandsnaamOpdrachtbestand.Substring(0, lsBestandsnaamOpdrachtbestand.LastIndexOf("\")) & "\Labo\"
        ' A Labo subfolder next to the order file is created when missing; creation errors are
        ' ignored.
        If Not Directory.Exists(lsExportTXTPath) Then
            Try
                Directory.CreateDirectory(lsExportTXTPath)
            Catch exc As Exception
                'Nothing to do
            End Try
        End If
        ' If that folder still does not exist, the path switches to a lab subfolder. That folder
        ' is not created here.
        If Not Directory.Exists(lsExportTXTPath) Then
            lsExportTXTPath = lsBestandsnaamOpdrachtbestand.Substring(0, lsBestandsnaamOpdrachtbestand.LastIndexOf("\")) & "\lab\"
        End If

        Try
            ' Saves the entire control content, including anything it held before this call. A
            ' save error is swallowed.
            DocumentTextControl.Save(lsExportTXTPath & lsExportTXTNaam & ".doc", 0, 12, False)
        Catch exc As Exception
            'Nothing to do
        End Try
        ' Reaching this point counts as success even when the copy could not be saved.
        Return ""

    End Function

    ''' <summary>
    ''' Sizes the form to 80% by 90% of the primary screen and centres it. Example: a 1920 by 1080
    ''' screen gives a 1536 by 972 form at (192, 54), with the text control 1436 wide at left 50 and
    ''' 832 high at top 75.
    ''' </summary>
    Private Sub InzienLabOpdracht_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim loScherm As System.Drawing.Rectangle = System.Windows.Forms.Screen.PrimaryScreen.Bounds
        Me.Width = CInt(loScherm.Width * 0.8)
        Me.Height = CInt(loScherm.Height * 0.9)
        Me.Location = New System.Drawing.Point(CInt((loScherm.Width - Me.Width) / 2), CInt((loScherm.Height - Me.Height) / 2))
        DocumentTextControl.Width = Me.Width - 100
        DocumentTextControl.Left = CInt((Me.Width - DocumentTextControl.Width) / 2)
        DocumentTextControl.Height = Me.Height - 140
        DocumentTextControl.Top = 75
        ' Passes the window handles of the button bar, both rulers and the status bar to the text
        ' control, which then drives those windows.
        DocumentTextControl.ButtonBarHandle = ButtonBar.hWnd
        DocumentTextControl.RulerHandle = TopRuler.hWnd
        DocumentTextControl.VerticalRulerHandle = SideRuler.hWnd
        DocumentTextControl.StatusBarHandle = StatusBar.hWnd
    End Sub
    ''' <summary>
    ''' The text is set first. Then SelectText characters are selected from the cell's start, so
    ''' alignment, bold, size and font apply only to that selection. Each border flag sets its
    ''' border width to 10 or 0, and all four text gaps are set to 50.
    ''' </summary>
    Public Sub EnterCellText(ByVal liTable As Short, ByVal liRow As Short, ByVal liCol As Short, ByVal lsTekst As String, _
                            ByVal SelectText As Integer, ByVal liAlignment As Integer, ByVal lbBold As Boolean, _
                            ByVal liFontsize As Integer, ByVal lsFont As String, ByVal liCellWidth As Integer, _
                            ByVal lvTXObj As AxTx4oleLib.AxTXTextControl, _
                          Optional ByVal lbLineTop As Boolean = True, _
                          Optional ByVal lbLineLeft As Boolean = True, _
                          Optional ByVal lbLineRight As Boolean = True, _
                          Optional ByVal lbLineBottom As Boolean = True)
        lvTXObj.SelStart = 0
        lvTXObj.SelLength = 0
        lvTXObj.TableCellText(liTable, liRow, liCol) = lsTekst
        lvTXObj.SelStart = lvTXObj.TableCellStart(liTable, liRow, liCol) - 1
        lvTXObj.SelLength = SelectText
        lvTXObj.Alignment = liAlignment
        ' A Boolean is assigned to FontBold, so True arrives as -1 and False as 0, the same values
        ' used directly elsewhere.
        lvTXObj.FontBold = lbBold
        lvTXObj.FontSize = liFontsize
        lvTXObj.FontName = lsFont

        If lbLineTop Then
            lvTXObj.TableCellAttribute(liTable, liRow, liCol, Tx4oleLib.TableCellAttributeConstants.txTableCellTopBorderWidth) = 10
        Else
            lvTXObj.TableCellAttribute(liTable, liRow, liCol, Tx4oleLib.TableCellAttributeConstants.txTableCellTopBorderWidth) = 0
        End If

        If lbLineLeft Then
            lvTXObj.TableCellAttribute(liTable, liRow, liCol, Tx4oleLib.TableCellAttributeConstants.txTableCellLeftBorderWidth) = 10
        Else
            lvTXObj.TableCellAttribute(liTable, liRow, liCol, Tx4oleLib.TableCellAttributeConstants.txTableCellLeftBorderWidth) = 0
        End If

        If lbLineRight Then
            lvTXObj.TableCellAttribute(liTable, liRow, liCol, Tx4oleLib.TableCellAttributeConstants.txTableCellRightBorderWidth) = 10
        Else
            lvTXObj.TableCellAttribute(liTable, liRow, liCol, Tx4oleLib.TableCellAttributeConstants.txTableCellRightBorderWidth) = 0
        End If

        If lbLineBottom Then
            lvTXObj.TableCellAttribute(liTable, liRow, liCol, Tx4oleLib.TableCellAttributeConstants.txTableCellBottomBorderWidth) = 10
        Else
            lvTXObj.TableCellAttribute(liTable, liRow, liCol, Tx4oleLib.TableCellAttributeConstants.txTableCellBottomBorderWidth) = 0
        End If

        lvTXObj.TableCellAttribute(liTable, liRow, liCol, Tx4oleLib.TableCellAttributeConstants.txTableCellTopTextGap) = 50
        lvTXObj.TableCellAttribute(liTable, liRow, liCol, Tx4oleLib.TableCellAttributeConstants.txTableCellBottomTextGap) = 50
        lvTXObj.TableCellAttribute(liTable, liRow, liCol, Tx4oleLib.TableCellAttributeConstants.txTableCellLeftTextGap) = 50
        lvTXObj.TableCellAttribute(liTable, liRow, liCol, Tx4oleLib.TableCellAttributeConstants.txTableCellRightTextGap) = 50

    End Sub

    ''' <summary>
    ''' Keeps the same insets as the Load handler whenever the form is resized.
    ''' </summary>
    Private Sub InzienLabOpdracht_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        DocumentTextControl.Width = Me.Width - 100
        DocumentTextControl.Left = CInt((Me.Width - DocumentTextControl.Width) / 2)
        DocumentTextControl.Height = Me.Height - 140
        DocumentTextControl.Top = 75

    End Sub
    ''' <summary>
    ''' Returns the column value as text. DBNull becomes "" through ToString, and a missing column
    ''' or a Nothing row is caught and also gives "", so callers cannot tell absent from empty.
    ''' </summary>
    Public Function GetDataField(ByVal lsField As String, ByVal drRow As DataRow) As String
        Dim lsResultaat As String = ""
        Try
            lsResultaat = drRow(lsField).ToString
        Catch exc As Exception
            Return ""
        End Try
        Return lsResultaat
    End Function

    ''' <summary>
    ''' Runs on every edit of the control. Only a change in the page count updates mwPageNo and
    ''' raises pblnSetPaginaID, which the XML branch clears before each investigation and checks
    ''' after it.
    ''' </summary>
    Private Sub DocumentTextControl_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles DocumentTextControl.Change
        If DocumentTextControl.CurrentPages <> mwPageNo Then
            mwPageNo = DocumentTextControl.CurrentPages
            pblnSetPaginaID = True
        End If
    End Sub

End Class
