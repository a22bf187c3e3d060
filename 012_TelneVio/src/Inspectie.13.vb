' Opens an edit dialog for the clicked form row, lays out its controls from the row's question
' record, fills them from any stored answer line, and writes the edited answer back. The question
' record comes from lstFormulierSchaduw at the same index as the clicked row of lstFormulier,
' while lstFormulier.Tag selects the form settings in gsFormulierData. Answers live in the shared
' array gs16Records, used from index 1 and counted by giNr16Records, as pipe-separated lines
' starting with "16|" and the question key. After saving, the row's visible columns are refreshed,
' and Next or Previous reopens the handler on the neighbouring row.
Imports System.IO
Imports System.IO.StringReader
Imports System.Drawing.Drawing2D
Imports System.Math
Imports RALVORIA.Barcode
Imports RALVORIA.APEX.RALVORIALicenseManager
Imports RALVORIA.APEX.RALVORIAKeyFileTypeExtensions
Imports RALVORIA.APEX.RALVORIAKeyValueLicensePairExtensions
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports RALVORIA.Graphics.Markers.RALVORIAMarker
Imports RALVORIA.Graphics.RALVORIAMarkerPlus
Imports MySql.Data.MySqlClient
Imports BIA
Imports RALVORIA.Reporting
Imports TelneVio.Reinspectie_Module

Partial Public Class Inspectie
  Inherits System.Windows.Forms.Form

#Region "Scherm formulier"

  ''' <summary>
  ''' Runs only when a row is selected. The question record's fields drive the layout: 1 short
  ''' question text, 2 key, 3 question type ("2" choice, "3" list only, other values text), 4 answer
  ''' options, 5 further-research switch, 6 and 7 the occurs-in box and its options, 8 present
  ''' switch, 12 default answer, 14 long question text, 17 single or multiple choice, and 15 to 23
  ''' the remark and explanation settings.
  ''' </summary>
  Private Sub lstFormulier_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFormulier.MouseClick
    Dim sRecord, sVraagtype, sResponse, sAntwoorden, sLabel As String
    Dim iIndex, i, iAntw, iAntw17Records, iNewRec16 As Integer
    Dim sPrevNext As String = ""
    Dim iRow As Integer
    ' A new dialog instance is created on every call and disposed at the end, so no control state
    ' carries over from a previously shown row.
    Dim OnderzoekVraag As New FormulierVraag
    Dim F As FormulierVraag
    Dim iVNr As Integer
    Dim dlgResult As System.Windows.Forms.DialogResult

    If lstFormulier.SelectedIndices.Count > 0 Then
      iIndex = lstFormulier.SelectedIndices.Item(0)
      iRow = iIndex
      ' lstFormulierSchaduw runs parallel to lstFormulier and holds the raw question record for
      ' the row at the same index.
      sRecord = lstFormulierSchaduw.Items(iIndex)
      F = OnderzoekVraag
      With F
        .lblVraag.Text = TEKST(2231)
        .btnOK.Text = TEKST(8)
        .lblAntwoord.Text = TEKST(2232)
        .lblAanvullendOnderzoek.Text = TEKST(2233)
        .lblAanwezigJaNee.Text = TEKST(2240)
        .lblKomtVoorIn.Text = TEKST(2241)
        ' Field 1 supplies the caption and the default question label. Field 14, when present,
        ' replaces the label text and is measured further down to size the label.
        .Text = TEKST(2231) & " " & GetField(sRecord, 1)
        .lblVraagTekst.Text = GetField(sRecord, 1)
        If GetField(sRecord, 14) <> "" Then
          .lblVraagTekst.Text = GetField(sRecord, 14)
        End If

        .btnNext.Text = TEKST(2238)
        .btnPrev.Text = TEKST(2239)
        .btnNext.Enabled = True
        .btnPrev.Enabled = True
        ' On the last row the Next button takes the OK caption, and on the first row Previous is
        ' disabled; Next stays enabled in both cases.
        If iIndex >= lstFormulier.Items.Count - 1 Then
          .btnNext.Text = .btnOK.Text
        End If
        If iIndex = 0 Then
          .btnPrev.Enabled = False
        End If

        iVNr = lstFormulier.Tag 'bepaal nr formulierVraag van geselecteerde formulierRij
        ' Form-level overrides in gsFormulierData replace the default TEKST captions only when
        ' they are non-empty.
        If gsFormulierData(iVNr).LabelVraag <> "" Then
          .lblVraag.Text = gsFormulierData(iVNr).LabelVraag
        End If
        If gsFormulierData(iVNr).lblAanwezig <> "" Then
          .lblAanwezigJaNee.Text = gsFormulierData(iVNr).lblAanwezig
        End If
        If gsFormulierData(iVNr).lblVoorkomenIn <> "" Then
          .lblKomtVoorIn.Text = gsFormulierData(iVNr).lblVoorkomenIn
        End If
        If gsFormulierData(iVNr).lblAntwoord <> "" Then
          .lblAntwoord.Text = gsFormulierData(iVNr).lblAntwoord
        End If
        If gsFormulierData(iVNr).lblAanvullendOnderzoek <> "" Then
          .lblAanvullendOnderzoek.Text = gsFormulierData(iVNr).lblAanvullendOnderzoek
        End If
#Region "Set fonts"
        '---------------------------------------------------------------------'
        ' Set Fonts '
        '---------------------------------------------------------------------'
        If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
          ' Alternative fonts apply only outside preparation mode. The same condition later
          ' decides whether vertical spacing uses the real control heights, which grow with the
          ' font, or fixed pixel steps.
          .optAanwezigJa.Font = gfFontInventarisatieCheckboxesOptions
          .optAanwezigNee.Font = gfFontInventarisatieCheckboxesOptions
          .optAanwezigNVT.Font = gfFontInventarisatieCheckboxesOptions
          '-------------------'
          ' Antwoord textfield '
          '-------------------'
          .txtAntwoord.Font = gfFontInventarisatie
          '-------------------'
          ' Antwoord listbox '
          '-------------------'
          .lstAntwoorden.Font = gfFontInventarisatie
          '-------------------'
          ' Komt voor textbox '
          '-------------------'
          .txtKomtVoorIn.Font = gfFontInventarisatie
          '-------------------'
          ' Komt voor listbox '
          '-------------------'
          .lstKomtVoorIn.Font = gfFontInventarisatie
          '-------------------'
          ' Radio boxes ja-nee aanvullend onderzoek '
          '-------------------'
          .optAanvullendOnderzoekNee.Font = gfFontInventarisatieCheckboxesOptions
          .optAanvullendOnderzoekJa.Font = gfFontInventarisatieCheckboxesOptions
          '-------------------'
          ' Textboxes toelichting '
          '-------------------'
          .txtToelichting.Font = gfFontInventarisatie
          '-------------------'
          ' Textboxes opmerking '
          '-------------------'
          .txtOpmerking.Font = gfFontInventarisatie
        End If
#End Region
        '-------------'
        'begin onderaan vraagtitel
        '-------------'
        iAntw = 60

        ' iAntw is the running top coordinate for the next block: each visible block is placed at
        ' it and then pushes it down. Example with standard fonts, field 8 "1", field 6 "1"
        ' without options, type "1", and field 5 "0": the present row sits at 60 (then 95),
        ' occurs-in at 95 (then 145 + 15 = 160), the answer at 160 (then 210 + 15 = 225), and the
        ' buttons at 245.
        .lblVraagTekst.Height = 46
        If GetField(sRecord, 14) <> "" Then
          ' frmHoofdmenu.lblTestSize serves as a measuring label. With AutoSize on and a maximum
          ' width of 477, the text wraps and the label's Height gives the height it needs. Only
          ' above 55 pixels does the question label grow to that height and iAntw move to 7 pixels
          ' below it; otherwise the 46-pixel label and the start at 60 remain.
          frmHoofdmenu.lblTestSize.Font = .lblVraagTekst.Font
          frmHoofdmenu.lblTestSize.Text = GetField(sRecord, 14)
          frmHoofdmenu.lblTestSize.AutoSize = True
          frmHoofdmenu.lblTestSize.MaximumSize = New Size(477, 0)
          frmHoofdmenu.lblTestSize.Width = .lblVraagTekst.Width
          If frmHoofdmenu.lblTestSize.Height > 55 Then
            iAntw = .lblVraagTekst.Top + frmHoofdmenu.lblTestSize.Height + 7
            .lblVraagTekst.Height = frmHoofdmenu.lblTestSize.Height
          End If
        End If
        '-------------'
        ' aanwezig ja-nee-nvt aanwezig vraaglabel en radioboxes onderzet vraagtitel
        '-------------'
        .optAanwezigNee.Checked = True
        ' The default is No, switched to N.v.t. when field 8 is "2". A stored answer read further
        ' down overrides both.
        If GetField(sRecord, 8) = "2" Then
          .optAanwezigNVT.Checked = True
        End If

        ' Field 8 "1" or "2" shows the present row. Any other value hides it and adds no height.
        If GetField(sRecord, 8) = "1" Or GetField(sRecord, 8) = "2" Then
          .lblAanwezigJaNee.Visible = True
          .pnlAanwezigJaNee.Visible = True
          .lblAanwezigJaNee.Top = iAntw
          .pnlAanwezigJaNee.Top = iAntw - 2
          If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
            ' With larger fonts the label is centred against the taller radio button once the
            ' height difference exceeds 2 pixels, and the step grows to the radio button height
            ' plus 7.
            If .optAanwezigJa.Height - .lblAanwezigJaNee.Height > 2 Then
              .lblAanwezigJaNee.Top = .pnlAanwezigJaNee.Top + (.optAanwezigJa.Height - .lblAanwezigJaNee.Height) / 2 + 2
            End If
            iAntw = iAntw + .optAanwezigJa.Height + 7
          Else
            iAntw = iAntw + 35
          End If
        Else
          .lblAanwezigJaNee.Visible = False
          .pnlAanwezigJaNee.Visible = False
        End If


        '-------------'
        ' komt voor vraaglabel textbox listbox onder aanwezig ja-nee
        '-------------'
        .txtKomtVoorIn.Text = ""
        ' The occurs-in controls are cleared first, so only this question's options and stored
        ' values appear.
        .lstKomtVoorIn.Items.Clear()
        ' Field 6 "1" shows the occurs-in text box, and field 7 can add a list of choices below
        ' it. Without field 6 the list stays hidden even when field 7 has options.
        If GetField(sRecord, 6) = "1" Then  'textbox moet worden opgemaakt
          .txtKomtVoorIn.Visible = True
          .lblKomtVoorIn.Visible = True
          .txtKomtVoorIn.Top = iAntw - 2
          .lblKomtVoorIn.Top = iAntw
          If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
            iAntw = iAntw + .txtKomtVoorIn.Height + 7
          Else
            iAntw = iAntw + 50
          End If
          .lstKomtVoorIn.Visible = False
          If GetField(sRecord, 7) <> "" Then ' listbox moet worden gebruikt
            ' Options in field 7 are separated by "#". Converting them to Chr(124) lets GetField
            ' read them one at a time, and the loop ends at the first empty result.
            sVraagtype = GetField(sRecord, 7).Replace("#", Chr(124))
            i = 0
            Do
              i += 1
              sResponse = GetField(sVraagtype, i)
              If sResponse = "" Then Exit Do
              .lstKomtVoorIn.Items.Add(sResponse)
            Loop
            .lstKomtVoorIn.Top = iAntw
            .lstKomtVoorIn.Visible = True
            If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
              iAntw = iAntw + .lstKomtVoorIn.Height + 7
            Else
              iAntw = iAntw + 90
            End If
          End If
          iAntw = iAntw + 15
        Else
          .txtKomtVoorIn.Visible = False
          .lstKomtVoorIn.Visible = False
          .lblKomtVoorIn.Visible = False
        End If
        '-------------'
        'end onderzoek voor vraaglabel textbox listbox onder aanwezig application
        '-------------'


        '-------------'
        ' antwoord vraaglabel textbox listbox onder aanwezig application
        '-------------'
        .txtAntwoord.Text = ""
        .lstAntwoorden.Items.Clear()
        ' Multiple selection is the default; field 17 "0" narrows it to a single choice.
        .lstAntwoorden.SelectionMode = SelectionMode.MultiSimple
        .txtAntwoord.Top = iAntw - 2
        .lblAntwoord.Top = iAntw
        If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
          iAntw = iAntw + .txtAntwoord.Height + 7
        Else
          iAntw = iAntw + 50
        End If
        ' Types "2" and "3" fill the answer list from field 4. For type "3" iAntw is pulled back
        ' to the answer label's top and the text box is hidden, so the list takes the text box's
        ' place and only the list's height is added.
        If GetField(sRecord, 3) = "2" OrElse GetField(sRecord, 3) = "3" Then ' listbox moet worden gebruikt
          sVraagtype = GetField(sRecord, 4).Replace("#", Chr(124))
          i = 0
          Do
            i += 1
            sResponse = GetField(sVraagtype, i)
            If sResponse = "" Then Exit Do
            .lstAntwoorden.Items.Add(sResponse)
          Loop
          If GetField(sRecord, 3) = "3" Then
            iAntw = .lblAntwoord.Top
            .txtAntwoord.Visible = False
          End If
          If GetField(sRecord, 17) = "0" Then
            .lstAntwoorden.SelectionMode = SelectionMode.One
          End If
          .lstAntwoorden.Top = iAntw
          If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
            iAntw = iAntw + .lstAntwoorden.Height + 7
          Else
            iAntw = iAntw + 90
          End If
        Else
          .lstAntwoorden.Visible = False
        End If
        ' This 15-pixel gap is added for every question type, including when the answer list is
        ' hidden.
        iAntw = iAntw + 15
        '-------------'
        'end antwoord vraaglabel textbox listbox onder aanwezig application
        '-------------'

        '-------------'
        ' nader onderzoek vraaglabel radioboxes onderzet textboxen antwoord en komt voor
        '-------------'
        .optAanvullendOnderzoekNee.Checked = True
        ' Field 5 "0" hides the further-research question. Any other value shows it, with No
        ' preselected.
        If GetField(sRecord, 5) = "0" Then
          .lblAanvullendOnderzoek.Visible = False
          .pnlBronInspecteerbaar.Visible = False
        Else
          .lblAanvullendOnderzoek.Visible = True
          .pnlBronInspecteerbaar.Visible = True
          .lblAanvullendOnderzoek.Top = iAntw
          .pnlBronInspecteerbaar.Top = iAntw
          If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
            If .optAanvullendOnderzoekJa.Height - .lblAanvullendOnderzoek.Height > 2 Then
              .lblAanvullendOnderzoek.Top = .pnlBronInspecteerbaar.Top + (.optAanvullendOnderzoekJa.Height - .lblAanvullendOnderzoek.Height) / 2 + 2
            End If
            iAntw = iAntw + .optAanvullendOnderzoekJa.Height + 7
          Else
            iAntw = iAntw + 35
          End If
        End If
        '-------------'
        'end nader onderzoek vraaglabel ontwoordbox en aanwezig_in box
        '-------------'

        .lblToelichting.Visible = False
        ' Both the explanation and the remark sections start hidden, with their helper labels
        ' cleared. Those labels carry this question's info text and standard-text file pattern.
        .txtToelichting.Visible = False
        .btnStandaardTekstenToelichting.Visible = False
        .lblToelichtingExtensieStandaardteksten.Text = ""
        .btnInformatieTonenToelichting.Visible = False
        .lblToelichtingInformatie.Text = ""

        ' Field 18 "1" shows the explanation box at iAntw, with a 59-pixel label and a 70-pixel
        ' box. Field 19 supplies a custom label; only then is the box width reset to 477 and the
        ' info button (field 22) and standard-text button (field 21) considered.
        If GetField(sRecord, 18) = "1" Then ' toelichting verplicht
          .lblToelichting.Top = iAntw
          .txtToelichting.Top = iAntw - 2
          .btnStandaardTekstenToelichting.Top = iAntw
          .btnInformatieTonenToelichting.Top = iAntw
          .lblToelichting.Height = 59
          .txtToelichting.Height = 70
          .lblToelichting.Text = TEKST(4074)
          If GetField(sRecord, 19) <> "" Then ' toelichting verplicht
            .lblToelichting.Text = GetField(sRecord, 19)
            .txtToelichting.Width = 477
            If GetField(sRecord, 22) <> "" Then ' info verplicht
              ' Buttons are fitted by shrinking the 477-pixel box. For example, a 30-pixel info
              ' button leaves a 446-pixel box, with the button at the box's left plus 447. When
              ' the standard-text button is also shown, the info button is moved after the second
              ' shrink and the standard-text button sits 5 pixels to its right.
              .txtToelichting.Width = .txtToelichting.Width - .btnInformatieTonenToelichting.Width - 1
              .btnInformatieTonenToelichting.Left = .txtToelichting.Left + .txtToelichting.Width + 1
              .lblToelichtingInformatie.Text = GetField(sRecord, 22)
              .btnInformatieTonenToelichting.Visible = True
            End If
            If GetField(sRecord, 21) <> "" Then ' extensie van standaard toelichtingteksten
              ' Field 21 is a file extension, so a bare "txt" becomes "*.txt". The button appears
              ' only if gsDirConfigCentraal holds at least one matching file, and the pattern is
              ' then kept in the helper label.
              sLabel = GetField(sRecord, 21)
              If Not sLabel.StartsWith("*.") Then
                sLabel = "*." & sLabel
              End If
              Dim filenames As String() = Directory.GetFiles(gsDirConfigCentraal, sLabel)
              If Not IsNothing(filenames) AndAlso filenames.Length > 0 Then
                .txtToelichting.Width = .txtToelichting.Width - .btnStandaardTekstenToelichting.Width - 5
                If .lblToelichtingInformatie.Text <> "" Then
                  .btnInformatieTonenToelichting.Left = .txtToelichting.Left + .txtToelichting.Width + 1
                  .btnStandaardTekstenToelichting.Left = .btnInformatieTonenToelichting.Left + .btnInformatieTonenToelichting.Width + 5
                Else
                  .btnStandaardTekstenToelichting.Left = .txtToelichting.Left + .txtToelichting.Width + 5
                End If
                .btnStandaardTekstenToelichting.Visible = True
                .lblToelichtingExtensieStandaardteksten.Text = sLabel
              End If
            End If
            '-------------'
            ' toelichting verplicht
            '-------------'
            frmHoofdmenu.lblTestSize.Font = .lblToelichting.Font
            ' The custom label is measured like the question text, but at the label's own width.
            ' Above 59 pixels, both the label and the box take the measured height and iAntw moves
            ' 7 pixels below them. Otherwise the normal step applies: 77 pixels, or the box height
            ' plus 7 with alternative fonts.
            frmHoofdmenu.lblTestSize.Text = GetField(sRecord, 19)
            frmHoofdmenu.lblTestSize.AutoSize = True
            frmHoofdmenu.lblTestSize.MaximumSize = New Size(.lblToelichting.Width, 0)

            If frmHoofdmenu.lblTestSize.Height > 59 Then
              .lblToelichting.Height = frmHoofdmenu.lblTestSize.Height
              .txtToelichting.Height = frmHoofdmenu.lblTestSize.Height
              iAntw = .lblToelichting.Top + frmHoofdmenu.lblTestSize.Height + 7
            Else
              If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
                iAntw = iAntw + .txtToelichting.Height + 7
              Else
                iAntw = iAntw + 77
              End If
            End If

          Else
            ' Without a custom label, the default TEKST caption and the designer width stay, and
            ' only the standard step is added.
            If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
              iAntw = iAntw + .txtToelichting.Height + 7
            Else
              iAntw = iAntw + 77
            End If
          End If
          .lblToelichting.Visible = True
          .txtToelichting.Visible = True
        End If

        .lblOpmerking.Visible = False
        .txtOpmerking.Visible = False
        .btnStandaardTekstenOpmerking.Visible = False
        .lblOpmerkingExtensieStandaardteksten.Text = ""
        .btnInformatieTonenOpmerking.Visible = False
        .lblOpmerkingInformatie.Text = ""

        ' The remark section mirrors the explanation section with its own fields: 15 switches it
        ' on, 16 is the custom label, 23 the info text and 20 the standard-text extension.
        If GetField(sRecord, 15) = "1" Then ' opmerking verplicht
          .lblOpmerking.Top = iAntw
          .txtOpmerking.Top = iAntw - 2
          .btnStandaardTekstenOpmerking.Top = iAntw
          .btnInformatieTonenOpmerking.Top = iAntw
          .lblOpmerking.Height = 59
          .txtOpmerking.Height = 70
          .lblOpmerking.Text = TEKST(4073)
          If GetField(sRecord, 16) <> "" Then ' opmerking verplicht
            .lblOpmerking.Text = GetField(sRecord, 16)
            .txtOpmerking.Width = 477
            If GetField(sRecord, 23) <> "" Then ' info verplicht
              .txtOpmerking.Width = .txtOpmerking.Width - .btnInformatieTonenOpmerking.Width - 1
              .btnInformatieTonenOpmerking.Left = .txtOpmerking.Left + .txtOpmerking.Width + 1
              .lblOpmerkingInformatie.Text = GetField(sRecord, 23)
              .btnInformatieTonenOpmerking.Visible = True
            End If
            If GetField(sRecord, 20) <> "" Then ' extensie van standaard opmerkingteksten
              sLabel = GetField(sRecord, 20)
              If Not sLabel.StartsWith("*.") Then
                sLabel = "*." & sLabel
              End If
              Dim filenames As String() = Directory.GetFiles(gsDirConfigCentraal, sLabel)
              If Not IsNothing(filenames) AndAlso filenames.Length > 0 Then
                .txtOpmerking.Width = .txtOpmerking.Width - .btnStandaardTekstenOpmerking.Width - 5
                If .lblOpmerkingInformatie.Text <> "" Then
                  .btnInformatieTonenOpmerking.Left = .txtOpmerking.Left + .txtOpmerking.Width + 1
                  .btnStandaardTekstenOpmerking.Left = .btnInformatieTonenOpmerking.Left + .btnInformatieTonenOpmerking.Width + 5
                Else
                  .btnStandaardTekstenOpmerking.Left = .txtOpmerking.Left + .txtOpmerking.Width + 5
                End If
                .btnStandaardTekstenOpmerking.Visible = True
                .lblOpmerkingExtensieStandaardteksten.Text = sLabel
              End If
            End If
            '-------------'
            ' opmerking verplicht
            '-------------'

            frmHoofdmenu.lblTestSize.Font = .lblOpmerking.Font
            frmHoofdmenu.lblTestSize.Text = GetField(sRecord, 16)
            frmHoofdmenu.lblTestSize.AutoSize = True
            frmHoofdmenu.lblTestSize.MaximumSize = New Size(.lblOpmerking.Width, 0)

            If frmHoofdmenu.lblTestSize.Height > 59 Then
              .lblOpmerking.Height = frmHoofdmenu.lblTestSize.Height
              .txtOpmerking.Height = frmHoofdmenu.lblTestSize.Height
              iAntw = .lblOpmerking.Top + frmHoofdmenu.lblTestSize.Height + 7
            Else
              If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
                iAntw = iAntw + .txtOpmerking.Height + 7
              Else
                iAntw = iAntw + 77
              End If
            End If
          Else
            If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
              iAntw = iAntw + .txtOpmerking.Height + 7
            Else
              iAntw = iAntw + 77
            End If
          End If
          .lblOpmerking.Visible = True
          .txtOpmerking.Visible = True
        End If


        ' The buttons sit 20 pixels below the last block, and the dialog height is derived from
        ' them, so the window size follows the visible sections.
        iAntw = iAntw + 20

        .btnOK.Top = iAntw
        .btnQuit.Top = iAntw
        .btnPrev.Top = iAntw
        .btnNext.Top = iAntw
        .Height = iAntw + .btnNext.Height + 40
        '-----------------'
        '<1000> Get Antwoorden-record.
        '-----------------'
        If giNr16Records > 0 Then
          ' Every stored line starting with "16|" plus this question's key is loaded. The fields
          ' read here (3 answer, 4 further research, 7 present, 8 occurs-in, 9 explanation, 10
          ' remark) follow the order in which the line is built when saving.
          For iAntw17Records = 1 To giNr16Records
            If gs16Records(iAntw17Records).StartsWith("16|" & GetField(sRecord, 2) & "|") Then
              sVraagtype = GetField(gs16Records(iAntw17Records), 3)
              sAntwoorden = ""
              ' The answer field holds free text, optionally followed by list selections, each
              ' after "@". For example, "nota@A@B" gives the text "nota" and the selections
              ' "A|B|". For a type "3" question without "@", the whole field is treated as a
              ' selection and the text stays empty; for type "2" without "@", it is all text.
              If GetField(sRecord, 3) = "3" Then
                '------------'
                ' open vraag '
                '------------'
                If sVraagtype.IndexOf("@") > -1 Then
                  sAntwoorden = sVraagtype.Substring(sVraagtype.IndexOf("@") + 1).Replace("@", Chr(124)) & Chr(124)
                  sVraagtype = sVraagtype.Substring(0, sVraagtype.IndexOf("@"))
                Else
                  sAntwoorden = sVraagtype
                  sVraagtype = ""
                End If
              ElseIf GetField(sRecord, 3) = "2" Then
                '------------'
                ' keuzevraag '
                '------------'
                If sVraagtype.IndexOf("@") > -1 Then
                  sAntwoorden = sVraagtype.Substring(sVraagtype.IndexOf("@") + 1).Replace("@", Chr(124)) & Chr(124)
                  sVraagtype = sVraagtype.Substring(0, sVraagtype.IndexOf("@"))
                End If
              End If
              ' "##" in stored text stands for a line break and is turned back into vbCrLf for
              ' display.
              .txtAntwoord.Text = sVraagtype.Replace(Chr(35) & Chr(35), vbCrLf)
              If sAntwoorden <> "" Then
                i = 0
                Do
                  i += 1
                  sResponse = GetField(sAntwoorden, i)
                  If sResponse = "" Then Exit Do
                  ' Each stored item is compared case-insensitively with the list, and every
                  ' matching entry is selected. An item without a match is appended to the text
                  ' box after ", ", so values that are no longer among the options survive as
                  ' text.
                  Dim bFound As Boolean = False
                  If .lstAntwoorden.Items.Count > 0 Then
                    Dim listCount As Integer = .lstAntwoorden.Items.Count
                    For j = 1 To listCount
                      If .lstAntwoorden.Items.Item(j - 1).ToString.ToUpper = sResponse.ToString.ToUpper Then
                        .lstAntwoorden.SelectedIndices.Add(j - 1)
                        bFound = True
                      End If
                    Next
                  End If
                  If Not bFound Then
                    If .txtAntwoord.Text <> "" Then
                      .txtAntwoord.Text &= ", "
                    End If
                    .txtAntwoord.Text &= sResponse
                  End If
                Loop
              End If
              '----------------'
              ' nader onderzoek '
              '----------------'
              sVraagtype = GetField(gs16Records(iAntw17Records), 4)
              ' Only "1" checks Yes; any other value, including an empty one, checks No.
              If sVraagtype = "1" Then 'nader onderzoek ja
                .optAanvullendOnderzoekJa.Checked = True
              Else
                .optAanvullendOnderzoekNee.Checked = True
              End If
              '----------------'
              ' aanwezig in '
              '----------------'
              sVraagtype = GetField(gs16Records(iAntw17Records), 8)
              sAntwoorden = ""
              ' The occurs-in field uses the same text@item@item layout as the answer and is
              ' matched against lstKomtVoorIn in the same way.
              If sVraagtype.IndexOf("@") > -1 Then
                sAntwoorden = sVraagtype.Substring(sVraagtype.IndexOf("@") + 1).Replace("@", Chr(124)) & Chr(124)
                sVraagtype = sVraagtype.Substring(0, sVraagtype.IndexOf("@"))
              End If
              .txtKomtVoorIn.Text = sVraagtype.Replace(Chr(35) & Chr(35), vbCrLf)
              If sAntwoorden <> "" Then
                i = 0
                Do
                  i += 1
                  sResponse = GetField(sAntwoorden, i)
                  If sResponse = "" Then Exit Do
                  Dim bFound As Boolean = False
                  If .lstKomtVoorIn.Items.Count > 0 Then
                    Dim listCount As Integer = .lstKomtVoorIn.Items.Count
                    For j = 1 To listCount
                      If .lstKomtVoorIn.Items.Item(j - 1).ToString.ToUpper = sResponse.ToString.ToUpper Then
                        .lstKomtVoorIn.SelectedIndices.Add(j - 1)
                        bFound = True
                      End If
                    Next
                  End If
                  If Not bFound Then
                    If .txtKomtVoorIn.Text <> "" Then
                      .txtKomtVoorIn.Text &= ", "
                    End If
                    .txtKomtVoorIn.Text &= sResponse
                  End If
                Loop
              End If
              '----------------'
              ' aanwezig '
              '----------------'
              sVraagtype = GetField(gs16Records(iAntw17Records), 7)
              ' "1" gives Yes, "2" N.v.t., and any other value No, overriding the defaults set
              ' during layout.
              If sVraagtype = "1" Then
                .optAanwezigJa.Checked = True
              ElseIf sVraagtype = "2" Then
                .optAanwezigNVT.Checked = True
              Else
                .optAanwezigNee.Checked = True
              End If

              '----------------'
              ' toelichting '
              '----------------'
              sVraagtype = GetField(gs16Records(iAntw17Records), 9)
              .txtToelichting.Text = sVraagtype.Replace(Chr(35) & Chr(35), vbCrLf)

              '----------------'
              ' opmerking '
              '----------------'
              sVraagtype = GetField(gs16Records(iAntw17Records), 10)
              .txtOpmerking.Text = sVraagtype.Replace(Chr(35) & Chr(35), vbCrLf)

            End If
          Next
        End If
        ' An answer counts as missing when the text is blank and, for list types, nothing is
        ' selected. Any error in this check is ignored and leaves the answer counted as present.
        Dim bVerplichtMissing As Boolean = False
        Try
          If GetField(sRecord, 3) = "2" OrElse GetField(sRecord, 3) = "3" Then
            If .txtAntwoord.Text.Trim = "" And .lstAntwoorden.SelectedIndex = -1 Then
              bVerplichtMissing = True
            End If
          ElseIf .txtAntwoord.Text.Trim = "" Then
            bVerplichtMissing = True
          End If
        Catch ex As Exception

        End Try
        ' A missing answer is filled from the default in field 12. A default containing "#" holds
        ' one value per default set. When the form has default sets, the entry at position
        ' SelectedIndex + 1 of cmbBeantwoordAlleVragenMetDefaultAntwoordSets is used; the part
        ' before the first "#" is taken when that entry is empty or the form has no sets. Example:
        ' "Ja#Nee" with the second set chosen gives "Nee".
        If bVerplichtMissing Then
          'default waarde opzoeken op Resolve_auto(ref)
          If GetField(sRecord, 3) = "2" OrElse GetField(sRecord, 3) = "3" Then
            sResponse = GetField(sRecord, 12)
            If sResponse.IndexOf("#") > -1 Then
              'Caarige return wordt als # in Resolve_auto gezet
              'Ref voorloopt op resolve_code
              If gsFormulierData(iVNr).NrDefaultSets > 0 Then
                Dim SelectedRef As Integer = 1
                Try
                  SelectedRef = cmbBeantwoordAlleVragenMetDefaultAntwoordSets.SelectedIndex + 1
                Catch ex As Exception

                End Try
                ' The "#" separators become Chr(124) so that gsRALVORIAGeneral.GetField can pick
                ' the set's entry by position.
                sVraagtype = gsRALVORIAGeneral.GetField(sResponse.Replace(Chr(35), Chr(124)), SelectedRef)
                If sVraagtype = "" Then
                  sVraagtype = sResponse.Substring(0, sResponse.IndexOf(Chr(35)))
                End If
                sResponse = sVraagtype
              Else
                sResponse = sResponse.Substring(0, sResponse.IndexOf(Chr(35)))
              End If
            End If
            ' For list types, the default selects only the first matching entry, and it becomes
            ' free text when nothing matches.
            If sResponse <> "" Then
              Dim bFound As Boolean = False
              If .lstAntwoorden.Items.Count > 0 Then
                Dim listCount As Integer = .lstAntwoorden.Items.Count
                For j = 1 To listCount
                  If .lstAntwoorden.Items.Item(j - 1).ToString.ToUpper = sResponse.ToString.ToUpper Then
                    .lstAntwoorden.SelectedIndices.Add(j - 1)
                    bFound = True
                    Exit For
                  End If
                Next
              End If
              If Not bFound Then
                .txtAntwoord.Text = sResponse
              End If
            End If
          Else
            ' Non-list questions resolve the default the same way and put it straight into the
            ' text box.
            sResponse = GetField(sRecord, 12)
            If sResponse.IndexOf("#") > -1 Then
              'Caarige return wordt als # in Resolve_auto gezet
              'Ref voorloopt op resolve_code
              If gsFormulierData(iVNr).NrDefaultSets > 0 Then
                'Caarige return wordt als # in Resolve_auto gezet
                'Ref voorloopt op resolve_code
                Dim SelectedRef As Integer = 1
                Try
                  SelectedRef = cmbBeantwoordAlleVragenMetDefaultAntwoordSets.SelectedIndex + 1
                Catch ex As Exception

                End Try
                sVraagtype = gsRALVORIAGeneral.GetField(sResponse.Replace(Chr(35), Chr(124)), SelectedRef)
                If sVraagtype = "" Then
                  sVraagtype = sResponse.Substring(0, sResponse.IndexOf(Chr(35)))
                End If
                sResponse = sVraagtype
              Else
                sResponse = sResponse.Substring(0, sResponse.IndexOf(Chr(35)))
              End If

            End If
            If sResponse <> "" Then
              .txtAntwoord.Text = sResponse
            End If

          End If
        End If
        .txtAntwoord.Focus()
        ' sVraagtype was reused as scratch space above. It is reset to the question type here
        ' because the save code below depends on it, and TypeVraag passes it to the dialog.
        sVraagtype = GetField(sRecord, 3)
        .TypeVraag = sVraagtype
      End With
      dlgResult = F.ShowDialog
      ' OK, Yes (Next) and No (Previous) all save the answer; any other result discards the edits.
      If dlgResult = System.Windows.Forms.DialogResult.OK Or dlgResult = System.Windows.Forms.DialogResult.Yes Or dlgResult = System.Windows.Forms.DialogResult.No Then
        ' The existing answer line is found by comparing key fields, trimmed and upper-cased. If
        ' none exists, the array grows by one and the line goes at the new last index.
        iNewRec16 = -1
        If giNr16Records > 0 Then
          For i = 1 To giNr16Records
            If Trim(GetField(gs16Records(i), 2).ToUpper) = Trim(GetField(sRecord, 2).ToUpper) Then
              iNewRec16 = i
              Exit For
            End If
          Next
        End If
        If iNewRec16 = -1 Then
          giNr16Records += 1
          ReDim Preserve gs16Records(giNr16Records)
          iNewRec16 = giNr16Records
        End If
        ' The line is rebuilt from scratch as "16|key|answer|research|type|question
        ' text|present|occurs-in|explanation|remark|". For example, a choice question with the
        ' text "nota", selections A and B, and research Yes starts "16|K|nota@A@B|1|2|".
        gs16Records(iNewRec16) = "16|" & GetField(sRecord, 2) & "|"
        If sVraagtype = "2" OrElse sVraagtype = "3" Then
          '--------------'
          ' keuzevraag '
          '--------------'
          If sVraagtype <> "3" Then
            gs16Records(iNewRec16) &= ResolveCarigeReturns(F.txtAntwoord.Text)
          End If
          If F.lstAntwoorden.SelectedItems.Count > 0 Then
            For j = 1 To F.lstAntwoorden.SelectedItems.Count
              gs16Records(iNewRec16) &= Chr(64) & F.lstAntwoorden.SelectedItems.Item(j - 1).ToString
            Next
          End If
          gs16Records(iNewRec16) &= Chr(124)
        Else
          gs16Records(iNewRec16) &= ResolveCarigeReturns(F.txtAntwoord.Text) & Chr(124)
        End If
        ' Further research is stored as "1" for Yes and "0" otherwise. Present is stored as "1",
        ' "2" for N.v.t., or "0".
        If F.optAanvullendOnderzoekJa.Checked Then
          gs16Records(iNewRec16) &= "1" & Chr(124)
        Else
          gs16Records(iNewRec16) &= "0" & Chr(124)
        End If
        gs16Records(iNewRec16) &= sVraagtype & Chr(124)
        '---------'
        ' 5 labelVraag
        '---------'
        gs16Records(iNewRec16) &= GetField(sRecord, 1) & Chr(124)
        If F.optAanwezigJa.Checked Then
          gs16Records(iNewRec16) &= "1" & Chr(124)
        ElseIf F.optAanwezigNVT.Checked Then
          gs16Records(iNewRec16) &= "2" & Chr(124)
        Else
          gs16Records(iNewRec16) &= "0" & Chr(124)
        End If
        ' Occurs-in selections are appended with "@" only when the question defines options in
        ' field 7; otherwise only the text is written.
        If GetField(sRecord, 7) <> "" Then 'waarbij voorkomen dus listbox gebruiken
          gs16Records(iNewRec16) &= ResolveCarigeReturns(F.txtKomtVoorIn.Text)
          If F.lstKomtVoorIn.SelectedItems.Count > 0 Then
            For i = 1 To F.lstKomtVoorIn.SelectedItems.Count
              gs16Records(iNewRec16) &= Chr(64) & F.lstKomtVoorIn.SelectedItems.Item(i - 1).ToString
            Next
          End If
          gs16Records(iNewRec16) &= Chr(124)
        Else
          gs16Records(iNewRec16) &= ResolveCarigeReturns(F.txtKomtVoorIn.Text) & Chr(124)
        End If
        gs16Records(iNewRec16) &= ResolveCarigeReturns(F.txtToelichting.Text) & Chr(124)
        gs16Records(iNewRec16) &= ResolveCarigeReturns(F.txtOpmerking.Text) & Chr(124)
        ' iAntw is reused as the subitem index of the row. Each enabled column setting raises it
        ' by one, so the order of these checks decides which subitem receives each value. Info1 to
        ' Info3 only advance the index and keep their existing text.
        iVNr = lstFormulier.Tag 'bepaal nr formulierVraag van geselecteerde formulierRij
        iAntw = -1
        If gsFormulierData(iVNr).OpmaakVraag > 0 Then
          iAntw = iAntw + 1
          lstFormulier.Items(iRow).SubItems(iAntw).Text = GetField(sRecord, 1)
        End If
        If gsFormulierData(iVNr).OpmaakAanwezig > 0 Then
          sResponse = ""
          ' The present column stays empty when field 8 is "0" and otherwise shows Ja, N.v.t. or
          ' Nee.
          If GetField(sRecord, 8) <> "0" Then
            If F.optAanwezigJa.Checked Then
              sResponse = "Ja"
            ElseIf F.optAanwezigNVT.Checked Then
              sResponse = "N.v.t."
            Else
              sResponse = "Nee"
            End If
          End If
          iAntw = iAntw + 1
          lstFormulier.Items(iRow).SubItems(iAntw).Text = sResponse
        End If
        If gsFormulierData(iVNr).OpmaakLocatie > 0 Then
          sResponse = ""
          ' The location and answer columns show the text with line breaks flattened to spaces,
          ' followed by the selected list items, all joined with ", ".
          sResponse = F.txtKomtVoorIn.Text.Replace(vbCrLf, " ")
          If GetField(sRecord, 7) <> "" Then 'listbox gebruiken
            If F.lstKomtVoorIn.SelectedIndices.Count > 0 Then
              Dim listcount As Integer = F.lstKomtVoorIn.SelectedIndices.Count
              For i = 1 To listcount
                If sResponse <> "" Then
                  sResponse &= ", "
                End If
                sResponse &= F.lstKomtVoorIn.Items.Item(F.lstKomtVoorIn.SelectedIndices.Item(i - 1))
              Next
            End If
          End If
          iAntw = iAntw + 1
          lstFormulier.Items(iRow).SubItems(iAntw).Text = sResponse
        End If
        If gsFormulierData(iVNr).Info1 > 0 Then
          iAntw = iAntw + 1
        End If
        If gsFormulierData(iVNr).Info2 > 0 Then
          iAntw = iAntw + 1
        End If
        If gsFormulierData(iVNr).Info3 > 0 Then
          iAntw = iAntw + 1
        End If
        If gsFormulierData(iVNr).OpmaakAntwoord > 0 Then
          sResponse = ""
          sResponse = F.txtAntwoord.Text.Replace(vbCrLf, " ")
          If F.lstAntwoorden.SelectedIndices.Count > 0 Then
            Dim listCount As Integer = F.lstAntwoorden.SelectedIndices.Count
            For i = 1 To listCount
              If sResponse <> "" Then
                sResponse &= ", "
              End If
              sResponse &= F.lstAntwoorden.Items.Item(F.lstAntwoorden.SelectedIndices.Item(i - 1))
            Next
          End If
          iAntw = iAntw + 1
          lstFormulier.Items(iRow).SubItems(iAntw).Text = sResponse
        End If
        If gsFormulierData(iVNr).OpmaakNaderOnderzoek > 0 Then
          sResponse = ""
          ' Like the present column, this column stays empty when the question has no
          ' further-research switch (field 5 "0").
          If GetField(sRecord, 5) <> "0" Then
            If F.optAanvullendOnderzoekJa.Checked Then
              sResponse = "Ja"
            Else
              sResponse = "Nee"
            End If
          End If
          iAntw = iAntw + 1
          lstFormulier.Items(iRow).SubItems(iAntw).Text = sResponse
        End If
        ' While gsToonFormulierBijStarten is set, the project tree, toolbar and menu of
        ' frmInspectie are re-enabled once AllMandatoryQuestionsAnswered returns True for this
        ' form. The flag is then cleared, so this happens only once.
        If gsToonFormulierBijStarten <> "" Then
          If AllMandatoryQuestionsAnswered(iVNr) = True Then
            frmInspectie.treeProject.Enabled = True
            frmInspectie.ToolStrip1.Enabled = True
            frmInspectie.MenuStrip1.Enabled = True
            gsToonFormulierBijStarten = ""
          End If
        End If
        ' SetControlsProjectChange(True, 0) is called after every accepted edit, before the
        ' Next/Previous choice is recorded.
        SetControlsProjectChange(True, 0)
        If dlgResult = System.Windows.Forms.DialogResult.Yes Then 'NEXT
          sPrevNext = "NEXT"
        ElseIf dlgResult = System.Windows.Forms.DialogResult.No Then 'PREV
          sPrevNext = "PREV"
        End If
      End If
      ' The dialog is disposed whether or not the edit was accepted.
      F.Hide()
      F.Dispose()
      F = Nothing
      OnderzoekVraag = Nothing
      Try
        ' When goNodeFormAction has an "N2R*" entry, SetToepassingen on the tree is switched on or
        ' off according to FormApproved for this form. This is re-evaluated after every dialog
        ' close, and errors here are swallowed.
        If goNodeFormAction.ContainsKey("N2R*") Then
          Dim iFormulierNr As Integer = lstFormulier.Tag
          Dim bApproved As Boolean = FormApproved(iFormulierNr)
          If bApproved Then
            SetToepassingen(treeProject, True)
          Else
            SetToepassingen(treeProject, False)
          End If
        End If
      Catch ex As Exception

      End Try
      ' Next and Previous select the neighbouring row and call this handler again with the same
      ' arguments. Stepping through the form therefore nests one call per step until a dialog
      ' closes without Yes or No.
      If sPrevNext = "NEXT" Then
        lstFormulier.SelectedIndices.Clear()
        lstFormulier.SelectedIndices.Add(iIndex + 1)
        lstFormulier_MouseClick(sender, e)
      ElseIf sPrevNext = "PREV" Then
        lstFormulier.SelectedIndices.Clear()
        lstFormulier.SelectedIndices.Add(iIndex - 1)
        lstFormulier_MouseClick(sender, e)
      End If
    End If
  End Sub
#End Region


End Class
