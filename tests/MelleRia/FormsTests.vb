Imports System.IO
Imports System.Windows.Forms
Imports MelleRia
Imports Xunit

Namespace MelleRiaTests

    ' Forms need a display: run under xvfb-run.
    Public Class FormsTests
        Implements IDisposable

        ''' <summary>
        ''' xUnit builds a new instance of the class for each test, so each test gets its own
        ''' folder. The fresh GUID in the name keeps parallel runs from sharing files.
        ''' </summary>
        Private ReadOnly msTemp As String = Path.Combine(Path.GetTempPath, "melleria_" & Guid.NewGuid.ToString("N"))

        Public Sub New()
            Directory.CreateDirectory(msTemp)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The delete is recursive, so it also removes the Labo subfolder that the forms write
            ' their .doc copies into.
            Directory.Delete(msTemp, True)
        End Sub

        ' A delimited order: fields 0-28, the number of results in 29, then per result ten fields
        ' from 30 (description, code, value).
        Private Function OrderFile() As String
            ' Indexes 0 to 52 give 53 fields. Result k starts at 30 + 10 * (k - 1), so the two
            ' results use 30-39 and 40-49, and three more empty fields follow.
            Dim lsFields(52) As String
            ' Every field starts empty, so String.Join writes a separator for each unused position
            ' and the result fields stay at their fixed indexes.
            For i As Integer = 0 To 52
                lsFields(i) = ""
            Next
            lsFields(0) = "Dr. Jansen"
            lsFields(1) = "P. de Vries"
            ' Field 4 holds an all-zero date, and the first test expects the birth-date line to
            ' show Onbekend for it.
            lsFields(4) = "0000-00-00"
            ' The laboratory in field 28 is the one whose result values the tests expect to carry
            ' the " (*)" mark.
            lsFields(28) = "Synlab"
            ' The count in field 29 says how many ten-field result blocks follow field 29.
            lsFields(29) = "2"
            lsFields(30) = "Chrysotiel" : lsFields(31) = "A1" : lsFields(32) = "Aangetoond"
            lsFields(40) = "Amosiet" : lsFields(41) = "A2" : lsFields(42) = "Niet aangetoond"
            File.WriteAllText(Path.Combine(msTemp, "order.txt"), String.Join("|", lsFields))
            ' The path is joined with a backslash, the same form the tests use for every path they
            ' hand to the form.
            Return msTemp & "\order.txt"
        End Function

        <Fact>
        Public Sub InzienLabOpdrachtShowsAndSavesOrder()
            Using loForm As New InzienLabOpdracht
                loForm.BestandsnaamOpdrachtbestand = OrderFile()
                loForm.Laboratorium = "Lab Noord"
                loForm.Projnaam = "Hal 3"
                loForm.DatumAanmaak = "LAB-17"
                ' An empty string means success; the unreadable-order test shows the messages
                ' returned otherwise. With "PRINT" and this folder, the form also saves a copy
                ' under a Labo subfolder of the folder.
                Assert.Equal("", loForm.PrintLabopdracht("PRINT", msTemp & "\"))
                loForm.Show()
                ' Pumps the message loop so that the shown form finishes loading before its text
                ' is read.
                Application.DoEvents()

                Dim lsShown As String = loForm.DocumentTextControl.Text
                Assert.Contains("Laboratorium: Lab Noord", lsShown)
                Assert.Contains("Projectnaam: Hal 3", lsShown)
                Assert.Contains("Aanvragende arts:" & vbTab & "Dr. Jansen", lsShown)
                Assert.Contains("Geboortedatum:" & vbTab & "Onbekend", lsShown)
                ' For this laboratory each result value is marked " (*)".
                Assert.Contains("A1" & vbTab & "Chrysotiel" & vbTab & "Aangetoond (*)", lsShown)
                Assert.Contains("A2" & vbTab & "Amosiet" & vbTab & "Niet aangetoond (*)", lsShown)
                ' The table has one row more than the count in field 29: two results give 3 rows
                ' here, and three announced results give 4 in the next test.
                Assert.Equal(3, loForm.DocumentTextControl.TableRows(200))

                ' The saved copy keeps the order file's base name with a .doc extension.
                Dim lsSaved As String = File.ReadAllText(Path.Combine(msTemp, "Labo", "order.doc"))
                Assert.Contains("Amosiet", lsSaved)
                loForm.Close()
            End Using
        End Sub

        ' The record announces three results but ends after the second result's value.
        <Fact>
        Public Sub InzienLabOpdrachtShowsAnOrderCutOffAfterItsResults()
            ' OrderFile writes the two-result record, which is then read back, changed and
            ' rewritten under the same name, so lsFile still points at it.
            Dim lsFile As String = OrderFile()
            Dim lsFields() As String = File.ReadAllText(Path.Combine(msTemp, "order.txt")).Split("|"c)
            lsFields(29) = "3"
            ' This Join overload takes start index 0 and count 43, keeping fields 0 to 42. The
            ' file therefore stops at field 42, the second result's value, with no separator after
            ' it.
            File.WriteAllText(Path.Combine(msTemp, "order.txt"), String.Join("|", lsFields, 0, 43))
            Using loForm As New InzienLabOpdracht
                loForm.BestandsnaamOpdrachtbestand = lsFile
                Assert.Equal("", loForm.PrintLabopdracht("PRINT", msTemp & "\"))
                Assert.Contains("A2" & vbTab & "Amosiet" & vbTab & "Niet aangetoond (*)", loForm.DocumentTextControl.Text)
                ' Four rows follow from the announced count of three, even though the record holds
                ' only two results.
                Assert.Equal(4, loForm.DocumentTextControl.TableRows(200))
            End Using
        End Sub

        ' An XML order and the offer catalogue, each with a schema written from the same tables.
        Private Sub WriteXmlOrder(ByVal liResultaten As Integer)
            ' The DataSet name becomes the XML root element, and each table name becomes a row
            ' element under it.
            Dim loOrder As New DataSet("ORDER")
            loOrder.Tables.Add("ORDER_REF").Columns.AddRange({New DataColumn("AANVR_ARTS"), New DataColumn("PAT_NAAM_VOORNAAM"), New DataColumn("AARD_ONDERZOEK")})
            loOrder.Tables.Add("ORDER_BRON_CDA").Columns.AddRange({New DataColumn("RES_UNIEKID"), New DataColumn("RES_CODE"), New DataColumn("RES_NAAM"), New DataColumn("RES_WAARDE")})
            loOrder.Tables.Add("ORDER_LABO_CDA").Columns.AddRange({New DataColumn("RES_UNIEKID"), New DataColumn("LABOID")})
            loOrder.Tables.Add("ORDER_TEGEN").Columns.AddRange({New DataColumn("LABOID"), New DataColumn("CODE")})
            loOrder.Tables("ORDER_REF").Rows.Add("Dr. Jansen", "P. de Vries", "Asbest")
            ' One result row is written per requested count, with unique ids U1, U2 and so on.
            For i As Integer = 1 To liResultaten
                loOrder.Tables("ORDER_BRON_CDA").Rows.Add("U" & i, "C" & i, "Monster " & i, "0,1")
            Next
            ' Only U1 is linked to a laboratory id, L1, and L1 has two codes in ORDER_TEGEN.
            loOrder.Tables("ORDER_LABO_CDA").Rows.Add("U1", "L1")
            loOrder.Tables("ORDER_TEGEN").Rows.Add("L1", "A1")
            loOrder.Tables("ORDER_TEGEN").Rows.Add("L1", "B2")
            ' The schema is written from the same DataSet as the data, so reading the XML with it
            ' gives back these tables and columns.
            loOrder.WriteXmlSchema(Path.Combine(msTemp, "order.xsd"))
            loOrder.WriteXml(Path.Combine(msTemp, "order.xml"))
            Dim loAanbod As New DataSet("AANBOD")
            ' The catalogue knows only code a1, in lower case. The test expects the linked code A1
            ' to show as Glucose, and B2, which is not in the catalogue, as the bare code.
            loAanbod.Tables.Add("ANALYSE").Columns.AddRange({New DataColumn("CODE"), New DataColumn("OMSCHRIJVING")})
            loAanbod.Tables("ANALYSE").Rows.Add("a1", "Glucose")
            loAanbod.WriteXmlSchema(Path.Combine(msTemp, "aanbod.xsd"))
            loAanbod.WriteXml(Path.Combine(msTemp, "aanbod.xml"))
        End Sub

        <Fact>
        Public Sub InzienLabOpdrachtShowsXmlOrderWithCatalogueTexts()
            ' Twelve results make the document run past one page, which the test checks.
            WriteXmlOrder(12)
            Using loForm As New InzienLabOpdracht
                loForm.BestandsnaamOpdrachtbestand = msTemp & "\order.xml"
                loForm.XSDOpdrachtbestandToUse = msTemp & "\order.xsd"
                ' The catalogue is given by name only; the file lies in the folder passed to
                ' PrintLabopdracht.
                loForm.Aanbodbestand = "aanbod.xml"
                loForm.AanbodbestandXSD = msTemp & "\aanbod.xsd"
                Assert.Equal("", loForm.PrintLabopdracht("PRINT", msTemp & "\"))
                Dim lsShown As String = loForm.DocumentTextControl.Text
                Assert.Contains("Patient:" & vbTab & "P. de Vries", lsShown)
                ' With twelve results the heading shows U12, the unique id of the last result row
                ' written.
                Assert.Contains("Onderzoek: U12", lsShown)
                ' Codes linked to the result are shown through the catalogue where it has them.
                Assert.Contains(vbTab & "Glucose, B2" & vbLf, lsShown)
                Assert.True(loForm.DocumentTextControl.CurrentPages > 1)
                Assert.True(File.Exists(Path.Combine(msTemp, "Labo", "order.doc")))
            End Using
        End Sub

        <Fact>
        Public Sub InzienLabOpdrachtReportsUnreadableOrders()
            Using loForm As New InzienLabOpdracht
                loForm.BestandsnaamOpdrachtbestand = msTemp & "\ontbreekt.txt"
                ' A missing file is reported through this returned message, not through an
                ' exception.
                Assert.Equal("Onmogelijk om het bestand te openen.", loForm.PrintLabopdracht("PRINT", msTemp & "\"))
                ' An ORDER root with no content, read without a schema, cannot be read as an
                ' order.
                File.WriteAllText(Path.Combine(msTemp, "order.xml"), "<ORDER/>")
                loForm.BestandsnaamOpdrachtbestand = msTemp & "\order.xml"
                loForm.XSDOpdrachtbestandToUse = ""
                Assert.Equal("De opdracht kan niet gelezen worden.", loForm.PrintLabopdracht("PRINT", msTemp & "\"))
            End Using
            ' Neither failed call creates the Labo folder, so nothing is saved when the order
            ' cannot be opened or read.
            Assert.False(Directory.Exists(Path.Combine(msTemp, "Labo")))
        End Sub

        ' An order as the program writes it (008's order form), read against the order schema it names.
        <Fact>
        Public Sub InzienLabOpdrachtShowsAnOrderTheProgramWrote()
            ' The sample order schema becomes the file that the ini key below points the lab-order
            ' form to.
            File.Copy(Asbestos.AsbestosFunctionsTests.SampleConfig("LaboratoriumCommunicatie_1.schema"), Path.Combine(msTemp, "order.schema"))
            Dim loIni As New RALVORIA.General.iniFile(msTemp & "/Lab.ini")
            loIni.WriteString("\LaboratoriumCommunicatie_1", "#01.schema", msTemp & "\order.schema")
            Dim lbActivated As Boolean
            Dim lsFile As String = "", lsId As String = "", lsMonsters As String = "", lsIndexen As String = "", lsRuw As String = ""
            ' lbActivated is passed for the form to fill, and both folder arguments are the temp
            ' folder.
            Using loLab As New IxdeRa.frmLabOpdracht("X21MV9878Y9E12346821321385491359V8  Valdato Opdrachtverlening", lbActivated, msTemp & "/", msTemp & "/")
                loLab.BestandLaboratoriumInformatie = msTemp & "/Lab.ini"
                loLab.DirProjectWerk = msTemp & "/"
                loLab.Show()
                ' After "OK", the trailing arguments come back filled: lsFile is the written
                ' file's name and lsId the laboratory id checked below.
                Assert.Equal("OK", loLab.MaakOpdrachtXML(1, "P1", "Kantoor Dorpsstraat", lsFile, lsId, lsMonsters, lsIndexen, lsRuw))
            End Using
            Using loForm As New InzienLabOpdracht
                ' The returned name is relative to the temp folder set as DirProjectWerk.
                loForm.BestandsnaamOpdrachtbestand = msTemp & "\" & lsFile
                loForm.Laboratorium = "Lab Noord"
                loForm.XSDOpdrachtbestandToUse = msTemp & "\order.schema"
                Assert.Equal("", loForm.PrintLabopdracht("PRINT", msTemp & "\"))
                Dim lsShown As String = loForm.DocumentTextControl.Text
                Assert.Contains("Laboratorium: Lab Noord", lsShown)
                ' The XML is shown as one line per element, with name, colon and value, in
                ' document order and separated by vbLf.
                Assert.Contains("data_opdracht" & vbLf & "l_labOpdId: 1" & vbLf & "l_labId: " & lsId & vbLf, lsShown)
                Assert.Contains("s_projectNummer: P1" & vbLf & "s_projectNaam: Kantoor Dorpsstraat" & vbLf, lsShown)
                ' The .doc copy is named after the order file, with .xml replaced by .doc.
                Assert.True(File.Exists(Path.Combine(msTemp, "Labo", lsFile.Replace(".xml", ".doc"))))
            End Using
        End Sub

        <Fact>
        Public Sub AboutShowsTheTextsItIsGiven()
            Using loForm As New About
                loForm.Title = "TelneVio"
                loForm.InformationHeader = "Over TelneVio"
                loForm.Information2 = "Versie 1.0"
                loForm.ButtonOK = "Sluiten"
                loForm.Show()
                Application.DoEvents()
                ' The caption comes from InformationHeader, the title label from Title and the
                ' body label from Information2.
                Assert.Equal("Over TelneVio", loForm.Text)
                Assert.Equal("TelneVio", loForm.TitleLabel.Text)
                Assert.Equal("Versie 1.0", loForm.BodyLabel.Text)
                ' Clicking OK leaves the form hidden; DoEvents lets that take effect before the
                ' check.
                loForm.OkButton.PerformClick()
                Application.DoEvents()
                Assert.False(loForm.Visible)
            End Using
        End Sub

        <Fact>
        Public Sub LicentieInfoOpensOnlyWithActivation()
            Using loForm As New LicentieInfo
                loForm.SoftwareNaam = "TelneVio"
                loForm.ProductVersion = "1.0"
                loForm.SerialNumber = "S-42"
                ' Without Activation set, the form does not stay visible after Show, and GetResult
                ' reports the value checked below.
                loForm.Show()
                Application.DoEvents()
                Assert.False(loForm.Visible)
                Assert.Equal("isvolwaardeversie!", loForm.GetResult)
            End Using
            Using loForm As New LicentieInfo
                loForm.Activation = "Licentie-activatie"
                loForm.SoftwareNaam = "TelneVio"
                loForm.ProductVersion = "1.0"
                loForm.SerialNumber = "S-42"
                loForm.FlagLicentieAanpassen = "!licentieaanpassen-info!"
                loForm.Show()
                Application.DoEvents()
                Assert.True(loForm.Visible)
                ' The title label joins SoftwareNaam and ProductVersion with one space.
                Assert.Equal("TelneVio 1.0", loForm.TitleLabel.Text)
                Assert.Equal("S-42", loForm.Info0Label.Text)
                loForm.OkButton.PerformClick()
                Application.DoEvents()
                Assert.Equal("ok", loForm.GetResult)
            End Using
        End Sub

        <Fact>
        Public Sub LicentieChangeNeedsActivationAndKeepsCryptoLicences()
            Using loForm As New LicentieChange
                ' An Activation other than "Licentie-activatie" ends with NOACTIVATION before any
                ' action runs.
                loForm.Activation = "ACTIVATION_CODE_PLACEHOLDER"
                loForm.Show()
                Application.DoEvents()
                Assert.Equal("NOACTIVATION", loForm.GetResult)
            End Using
            Using loForm As New LicentieChange
                loForm.Activation = "Licentie-activatie"
                loForm.UitTeVoerenActie = "Licentie Aanpassen 12345"
                loForm.Show()
                Application.DoEvents()
                ' With activation set, pressing the change button on this action yields the result
                ' checked below.
                loForm.ChangeButton.PerformClick()
                Application.DoEvents()
                Assert.Equal("licentie-type-nietondersteund", loForm.GetResult)
            End Using
        End Sub

    End Class

End Namespace
