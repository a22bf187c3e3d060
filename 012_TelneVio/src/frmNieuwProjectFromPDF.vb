' Shows incoming e-mail orders in a grid. For the selected order it fills the form with client and
' owner data looked up in KIS, the location fields, the e-mail text and the stored PDF, so a
' project can be created or the order rejected. Load builds the grid and then fills the form.
' After that, each selection change outside BuildDatagrid first releases the claim on the previous
' order, and FillFormfromDGV then claims the new one. A claim is a per-order status: 0 means free,
' 1 means rejected, and any other value is the random session ID of the form holding it. A form
' that finds another session's ID refuses that row.
Imports System.ComponentModel

Public Class frmNieuwProjectFromPDF

    Private lsOnderzoekOpzet As String
    ''' <summary>
    ''' ID of the order currently shown; it is set even when the order turns out to be claimed by
    ''' another session, and closing the form passes it to ClearStatus.
    ''' </summary>
    Public gsOpdrachtID As String = ""
    ''' <summary>
    ''' Session ID written as the order status while this form holds an order; 0 means not yet
    ''' generated.
    ''' </summary>
    Private liSessieID As Integer = 0
    ''' <summary>
    ''' Planning dates and the other values below come from hidden grid columns of the selected row
    ''' and are public, so code handed this form (as CreateProjectfromPDF is) can read them.
    ''' </summary>
    Public gdCurentPlanningStart As Date?
    Public gdCurentPlanningEnd As Date?
    Public gsContactBewoners As String
    Public gsOpdrachtOpmerkingen As String
    Public gsBouwjaar As String

    ReadOnly Property OpdrachtID As String
        Get
            Return gsOpdrachtID
        End Get
    End Property

    Private Sub frmNieuwProjectFromPDF_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' A KISMODE of -1 disables both KIS lookup buttons; any other value enables them.
        If KISMODE = -1 Then
            btnKISEigenaar.Enabled = False
            btnKISOpdrachgever.Enabled = False
        Else
            btnKISEigenaar.Enabled = True
            btnKISOpdrachgever.Enabled = True
        End If

        If liSessieID = 0 Then
            ' Next(10, 999999) returns 10 to 999998, so the session ID can never be 0 (free) or 1
            ' (rejected).
            Dim lo_Random As New Random
            liSessieID = lo_Random.Next(10, 999999)
        End If

        Me.Height = 760
        Me.Width = 1330
        Me.Icon = Opstarten.frmHoofdmenu.Icon

        ' The window is resized first and then centred, so centring uses the final 1330 by 760
        ' size.
        Application.DoEvents()
        CenterToScreen()
        Application.DoEvents()

        ' The grid must be bound before FillFormfromDGV, which reads its selected row.
        BuildDatagrid()
        FillFormfromDGV()
    End Sub

    Sub BuildDatagrid()
        ' The handler is detached while rebinding, because binding changes the selection and each
        ' change would otherwise release and claim orders through DataGridView1_SelectionChanged.
        RemoveHandler DataGridView1.SelectionChanged, AddressOf DataGridView1_SelectionChanged
        DataGridView1.Font = New Font("Arial", 12, FontStyle.Regular)
        DataGridView1.RowTemplate.Height = 23
        DataGridView1.MultiSelect = False
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1.AllowUserToDeleteRows = False
        DataGridView1.AllowUserToAddRows = False

        Dim loDS As DataSet
        loDS = GetEmailDataDS()
        ' With no table returned the grid keeps its old data and the handler is not reattached.
        If loDS.Tables.Count = 0 Then Exit Sub

        DataGridView1.DataSource = loDS
        ' "Table" is the name of the table inside the DataSet that holds the order rows.
        DataGridView1.DataMember = "Table"

        'Pas Columns aan
        With DataGridView1.Columns("opdrachtID")
            .Visible = True
            .Width = 40
            .HeaderText = "ID"
        End With
        ' Location, planning, contact and remark columns stay hidden; FillFormfromDGV still reads
        ' them from the cells.
        With DataGridView1.Columns("EmailBody")
            .Visible = False
        End With
        With DataGridView1.Columns("LocatieAdres")
            .Visible = False
        End With
        With DataGridView1.Columns("LocatieHuisnummer")
            .Visible = False
        End With
        With DataGridView1.Columns("LocatieLetter")
            .Visible = False
        End With
        With DataGridView1.Columns("LocatieToevoegsel")
            .Visible = False
        End With
        With DataGridView1.Columns("LocatiePostcode")
            .Visible = False
        End With
        With DataGridView1.Columns("LocatiePlaats")
            .Visible = False
        End With
        With DataGridView1.Columns("EmailDate")
            .Width = 200
            .HeaderText = "Datum ontvangen"
        End With
        With DataGridView1.Columns("EmailFrom")
            .Width = 350
            .HeaderText = "Afkomstig van"
        End With
        With DataGridView1.Columns("ContactgegevensBewoner")
            .Visible = False
        End With
        With DataGridView1.Columns("planningStart")
            .Visible = False
        End With
        With DataGridView1.Columns("planningEnd")
            .Visible = False
        End With
        With DataGridView1.Columns("bouwjaar")
            .Visible = False
        End With
        With DataGridView1.Columns("opdrachtOpmerkingen")
            .Visible = False
        End With
        With DataGridView1.Columns("EmailSubject")
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            .HeaderText = "Onderwerp"
        End With

        AddHandler DataGridView1.SelectionChanged, AddressOf DataGridView1_SelectionChanged
    End Sub

    ''' <summary>
    ''' Both KIS buttons share this handler; the button clicked pre-ticks the matching apply box,
    ''' but both boxes stay visible, so the user can apply the chosen customer to client, owner or
    ''' both.
    ''' </summary>
    Private Sub KISOpvragen(sender As Object, e As EventArgs) Handles btnKISOpdrachgever.Click, btnKISEigenaar.Click
        Opstarten.frmKis = New KisForm

        With Opstarten.frmKis
            Dim button = DirectCast(sender, Button)

            .chkToepassenOpdrachtgever.Checked = False
            .chkToepassenEigenaar.Checked = False

            .chkToepassenOpdrachtgever.Visible = True
            .chkToepassenEigenaar.Visible = True
            .Label4.Visible = True

            If button.Name = "btnKISOpdrachgever" Then .chkToepassenOpdrachtgever.Checked = True
            If button.Name = "btnKISEigenaar" Then .chkToepassenEigenaar.Checked = True

            .ShowDialog()
            Dim row As DataGridViewRow

            ' Data is copied only when the dialog left gsKisResult as "EXITSAVE"; any other result
            ' leaves the form as it was.
            If gsKisResult = "EXITSAVE" Then
                row = .grdKlanten.CurrentRow

                If .chkToepassenOpdrachtgever.Checked Then
                    ' With Resume Next, a failing assignment (for example a DBNull cell, which
                    ' cannot convert to String, or no current row) is skipped and that textbox
                    ' keeps its previous value, while the remaining fields are still tried.
                    On Error Resume Next
                    txtOpdrachtgever.Text = row.Cells("Bedrijf").Value
                    txtOpdrAdres.Text = row.Cells("correspondentie_adres").Value
                    txtOpdrPostcode.Text = row.Cells("Postcode").Value
                    txtOpdrPlaats.Text = row.Cells("Plaats").Value
                    txtOpdrTelefoon.Text = row.Cells("Telefoon_Bedrijf").Value
                    txtOpdrEmail.Text = row.Cells("Email_bedrijf").Value
                    txtOpdrKlantcode.Text = row.Cells("Klantnummer").Value
                    txtOpdrContactpersoon.Text = (row.Cells("Voorvoegsel").Value & " " & row.Cells("Achternaam").Value).Trim
                    txtOpdrContactpersoonGeslacht.Text = row.Cells("Geslacht").Value
                    txtOpdrContactpersoonInitialen.Text = row.Cells("Initialen").Value
                    ' Only the client choice passes the customer number to
                    ' Algemeen.SetNotitieAfsprakenBedrijf; the owner choice does not.
                    Algemeen.SetNotitieAfsprakenBedrijf(row.Cells("Klantnummer").Value)
                    On Error GoTo 0
                End If

                If .chkToepassenEigenaar.Checked Then
                    On Error Resume Next
                    txtEigenaar.Text = row.Cells("Bedrijf").Value
                    txtEigAdres.Text = row.Cells("correspondentie_adres").Value
                    txtEigPlaats.Text = row.Cells("Plaats").Value
                    txtEigPostcode.Text = row.Cells("Postcode").Value
                    txtEigTelefoon.Text = row.Cells("Telefoon_Bedrijf").Value
                    txtEigEmail.Text = row.Cells("Email_bedrijf").Value
                    On Error GoTo 0
                End If

            End If
        End With

        ' The dialog is disposed and the shared reference cleared, so the next click always builds
        ' a fresh KisForm.
        Opstarten.frmKis.Dispose()
        Opstarten.frmKis = Nothing
    End Sub

    ''' <summary>
    ''' Fills the client and owner blocks from KIS IDs; an empty ID clears its block, and an ID with
    ''' no KIS record only writes a dump line and leaves the fields as they were.
    ''' </summary>
    Private Sub LoadFromOrder(KisIDOpdrachtGever As String, KisIDEigenaar As String)
        'Gegevens van de opdrachtgever ophalen
        If String.IsNullOrEmpty(KisIDOpdrachtGever) Then
            txtOpdrachtgever.Text = ""
            txtOpdrAdres.Text = ""
            txtOpdrPostcode.Text = ""
            txtOpdrPlaats.Text = ""
            txtOpdrTelefoon.Text = ""
            txtOpdrEmail.Text = ""
            txtOpdrKlantcode.Text = ""
            txtOpdrContactpersoon.Text = ""
            txtOpdrContactpersoonGeslacht.Text = ""
            txtOpdrContactpersoonInitialen.Text = ""

        Else
            Dim loDt As DataTable

            loDt = GetOpdrachtGeverFromKis(KisIDOpdrachtGever)

            If loDt.Rows.Count > 0 Then
                On Error Resume Next
                txtOpdrachtgever.Text = loDt.Rows(0)("Bedrijf")
                txtOpdrAdres.Text = loDt.Rows(0)("Correspondentie_adres")
                txtOpdrPostcode.Text = loDt.Rows(0)("Postcode")
                txtOpdrPlaats.Text = loDt.Rows(0)("Plaats")
                txtOpdrTelefoon.Text = loDt.Rows(0)("Telefoon_Bedrijf")
                txtOpdrEmail.Text = loDt.Rows(0)("Email_Bedrijf")
                txtOpdrKlantcode.Text = loDt.Rows(0)("klantnummer")
                ' The prefix is trimmed and the whole string trimmed again, so "van" and "Dijk"
                ' give "van Dijk" while an empty prefix with "Jansen" gives "Jansen" without a
                ' leading space.
                txtOpdrContactpersoon.Text = (loDt.Rows(0)("Voorvoegsel").trim + " " + loDt.Rows(0)("Achternaam")).trim()
                txtOpdrContactpersoonGeslacht.Text = loDt.Rows(0)("Geslacht")
                txtOpdrContactpersoonInitialen.Text = loDt.Rows(0)("Initialen")
                On Error GoTo 0
            Else
                Opstarten.ToDump("LoadFromOrder: Geen record gevonden in KIS voor ID [" + KisIDOpdrachtGever.ToString + "]")
            End If
        End If

        'Gegevens van de eigenaar ophalen
        If String.IsNullOrEmpty(KisIDEigenaar) Then
            txtEigenaar.Text = ""
            txtEigAdres.Text = ""
            txtEigPostcode.Text = ""
            txtEigPlaats.Text = ""
            txtEigTelefoon.Text = ""
            txtEigEmail.Text = ""
        Else


            Dim loDt As DataTable
            ' The owner is looked up with the same GetOpdrachtGeverFromKis call as the client, so
            ' both read the same KIS columns.
            loDt = GetOpdrachtGeverFromKis(KisIDEigenaar)

            If loDt.Rows.Count > 0 Then
                On Error Resume Next
                txtEigenaar.Text = loDt.Rows(0)("Bedrijf")
                txtEigAdres.Text = loDt.Rows(0)("Correspondentie_adres")
                txtEigPostcode.Text = loDt.Rows(0)("Postcode")
                txtEigPlaats.Text = loDt.Rows(0)("Plaats")
                txtEigTelefoon.Text = loDt.Rows(0)("Telefoon_Bedrijf")
                txtEigEmail.Text = loDt.Rows(0)("Email_Bedrijf")
                On Error GoTo 0
            Else
                Opstarten.ToDump("LoadFromOrder: Geen record gevonden in KIS voor ID [" + KisIDEigenaar.ToString + "]")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole form for the selected row: it clears the fields, claims the order,
    ''' resolves client and owner to KIS IDs, loads the PDF and copies the e-mail, location and
    ''' hidden values.
    ''' </summary>
    Sub FillFormfromDGV()
        'Velden weer leeg
        ClearForm()
        ' The buttons are re-enabled at the start because an earlier row may have disabled them;
        ' the checks below switch them off again where needed.
        btnCreateAndGoto.Enabled = True
        btnCreate.Enabled = True
        btnReject.Enabled = True

        'Er is niets in het grid dus ook geen selectie
        ' While the grid changes its selection, SelectionChanged comes with none selected for a moment.
        If DataGridView1.Rows.Count = 0 OrElse DataGridView1.SelectedRows.Count = 0 Then
            'Buttons uit
            btnCreateAndGoto.Enabled = False
            btnCreate.Enabled = False
            Exit Sub
        End If

        'Selectie . Index veld geven
        Dim liRowIdx As Integer = DataGridView1.SelectedRows.Item(0).Index
        gsOpdrachtID = DataGridView1.Rows(liRowIdx).Cells("opdrachtID").Value

        ' A status of 0 is claimed by writing our session ID; a status equal to our own ID means
        ' we already hold it, and anything else stops here with the fields left empty.
        Dim liStatus As Integer = GetStatus(gsOpdrachtID)
        If liStatus = 0 Then
            'Niet bezig, dus nu is het onze!
            SetStatus(gsOpdrachtID, liSessieID)
        Else
            If liStatus <> liSessieID Then
                MsgBox("Deze opdracht is op dit moment door iemand anders in behandeling genomen.")
                btnCreateAndGoto.Enabled = False
                btnCreate.Enabled = False
                btnReject.Enabled = False
                Exit Sub
            End If
        End If

        Dim lsOpdrachtgever As String
        Dim lsEigenaar As String

        'Opdrachtgever /Eigenaar
        lsOpdrachtgever = ""
        If Not IsDBNull(DataGridView1.Rows(liRowIdx).Cells("opdrachtgeverNaam").Value) Then lsOpdrachtgever = DataGridView1.Rows(liRowIdx).Cells("opdrachtgeverNaam").Value
        lsEigenaar = ""
        If Not IsDBNull(DataGridView1.Rows(liRowIdx).Cells("eigenaarNaam").Value) Then lsEigenaar = DataGridView1.Rows(liRowIdx).Cells("eigenaarNaam").Value

        'KIS zoeken op deze naam
        Dim lsKisIDOpdrachtgever As String = GetKisIDfromEmail(lsOpdrachtgever)    'dit id komt uit KIS, de zoekactie
        Dim lsKisIDEigenaar As String = GetKisIDfromEmail(lsEigenaar)    'dit id komt uit KIS, de zoekactie

        LoadFromOrder(lsKisIDOpdrachtgever, lsKisIDEigenaar)

        'PDF's
        Dim lsOpdrachtID As String
        lsOpdrachtID = DataGridView1.Rows(liRowIdx).Cells("OpdrachtID").Value
        Dim lsPdfPath As String
        ' GetPDFfromDB is given the file name "TIJDELIJK.pdf" and the order ID and returns a path;
        ' an empty result sets the viewer's source to empty.
        lsPdfPath = GetPDFfromDB("TIJDELIJK.pdf", lsOpdrachtID)
        If Not String.IsNullOrEmpty(lsPdfPath) Then AxAcroPDF1.src = lsPdfPath Else AxAcroPDF1.src = ""
        AxAcroPDF1.setLayoutMode("SinglePage")

        txtEmailBody.Text = DataGridView1.Rows(liRowIdx).Cells("EmailBody").Value
        txtEmailFrom.Text = DataGridView1.Rows(liRowIdx).Cells("EmailFrom").Value
        txtEmailSubject.Text = DataGridView1.Rows(liRowIdx).Cells("EmailSubject").Value

        ' Location fields go through GetSafeCellValue, so a DBNull or missing column gives an
        ' empty textbox instead of an error.
        txtLocatieAdres.Text = GetSafeCellValue(liRowIdx, "LocatieAdres")
        txtLocatieHuisnummer.Text = GetSafeCellValue(liRowIdx, "LocatieHuisnummer")
        txtLocatieLetter.Text = GetSafeCellValue(liRowIdx, "LocatieLetter")
        txtLocatieToevoeging.Text = GetSafeCellValue(liRowIdx, "LocatieToevoegsel")
        txtLocatiePostcode.Text = GetSafeCellValue(liRowIdx, "LocatiePostcode")
        txtLocatiePlaats.Text = GetSafeCellValue(liRowIdx, "LocatiePlaats")

        Dim lsValue = GetSafeCellValue(liRowIdx, "planningStart")
        ' The date is reset to empty before parsing, so a row without a planning date does not
        ' inherit the previous row's date; CDate parses the cell text with the current culture.
        gdCurentPlanningStart = New Date?()
        If Not String.IsNullOrEmpty(lsValue) Then gdCurentPlanningStart = CDate(lsValue)

        lsValue = GetSafeCellValue(liRowIdx, "planningEnd")
        gdCurentPlanningEnd = New Date?()
        If Not String.IsNullOrEmpty(lsValue) Then gdCurentPlanningEnd = CDate(lsValue)

        gsContactBewoners = GetSafeCellValue(liRowIdx, "ContactgegevensBewoner")
        gsOpdrachtOpmerkingen = GetSafeCellValue(liRowIdx, "opdrachtOpmerkingen")
        gsBouwjaar = GetSafeCellValue(liRowIdx, "bouwjaar")
    End Sub

    ''' <summary>
    ''' Empties every client, owner, e-mail and location textbox and unloads the PDF viewer; the
    ''' public planning and remark fields are left for FillFormfromDGV to overwrite.
    ''' </summary>
    Private Sub ClearForm()
        txtOpdrachtgever.Text = ""
        txtOpdrAdres.Text = ""
        txtOpdrPostcode.Text = ""
        txtOpdrPlaats.Text = ""
        txtOpdrTelefoon.Text = ""
        txtOpdrEmail.Text = ""
        txtOpdrKlantcode.Text = ""
        txtOpdrContactpersoon.Text = ""
        txtOpdrContactpersoonGeslacht.Text = ""
        txtOpdrContactpersoonInitialen.Text = ""
        txtOpmerkingAlgemeen.Text = ""
        txtEigenaar.Text = ""
        txtEigAdres.Text = ""
        txtEigPlaats.Text = ""
        txtEigPostcode.Text = ""
        txtEigTelefoon.Text = ""
        txtEigEmail.Text = ""

        txtEmailBody.Text = ""
        txtEmailFrom.Text = ""
        txtEmailSubject.Text = ""
        txtLocatieAdres.Text = ""
        txtLocatieHuisnummer.Text = ""
        txtLocatieLetter.Text = ""
        txtLocatieToevoeging.Text = ""
        txtLocatiePostcode.Text = ""
        txtLocatiePlaats.Text = ""

        'Email bijlages
        AxAcroPDF1.LoadFile("None")


    End Sub
    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged

        Dim liID As Integer = gsOpdrachtID
        ' The claim on the order shown so far is released only when it still carries our session
        ' ID, so another session's claim or a rejection (status 1) is not overwritten.
        Dim liStatus As Integer = GetStatus(gsOpdrachtID)
        If liStatus = liSessieID Then
            SetStatus(gsOpdrachtID, 0)
        End If

        FillFormfromDGV()

    End Sub

    Private Sub txtOpslagLocatie_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' When attached, this swallows every typed character, making the box read-only to the
        ' keyboard.
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Returns the cell text, or an empty string when the cell is DBNull or any exception occurs,
    ''' such as an unknown column name or row index.
    ''' </summary>
    Public Function GetSafeCellValue(RowIndex As Integer, Field As String) As String

        Dim lsOutput As String = ""

        Try
            If Not IsDBNull(DataGridView1.Rows(RowIndex).Cells(Field).Value) Then lsOutput = DataGridView1.Rows(RowIndex).Cells(Field).Value
        Catch ex As Exception

        End Try

        Return lsOutput

    End Function

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnCreateAndGoto_Click(sender As System.Object, e As System.EventArgs) Handles btnCreateAndGoto.Click

        ' Closing after creation raises Closing, which hands the order and session ID to
        ' ClearStatus.
        CreateProjectfromPDF(Me, True)
        Me.Close()

    End Sub

    Private Sub btnCreate_Click(sender As System.Object, e As System.EventArgs) Handles btnCreate.Click

        ' The form stays open here, so the order stays claimed by this session.
        CreateProjectfromPDF(Me, False)

    End Sub

    Private Sub frmNieuwProjectFromPDF_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' This runs on every close path, including Cancel and the close after Create-and-go-to.
        ClearStatus(gsOpdrachtID, liSessieID)
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnReject_Click(sender As Object, e As EventArgs) Handles btnReject.Click
        'Verwerpen: de regel verdwijnt uit het DGV, status=1 voor rejected.
        SetStatus(gsOpdrachtID, 1)

        ' Any exception while rebuilding or refilling is swallowed, so a reject always completes
        ' even if the form cannot be refreshed.
        Try
            BuildDatagrid()
            FillFormfromDGV()
        Catch ex As Exception

        End Try


    End Sub
End Class
