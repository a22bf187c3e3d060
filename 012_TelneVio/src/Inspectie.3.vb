' Loads one source record, picked by its tree index, from the in-memory field arrays into the
' controls of the Sources tab of the inspection form. FillBrongegevens scans the records whose key
' field is "2", splits the matching record by field position with GetField, and writes each value
' into text boxes, combo boxes, option buttons and a check list. Samples, visual inspection and
' photos are filled by helper routines. The global gbNietReageren flag is raised while the
' controls are filled and lowered at the end. In complex mode with an address selected,
' quantities, inspector, date and, if enabled, surface and risk fields are then overwritten from a
' matching type-5 record in gs5Records.
Option Explicit On
Imports System.Drawing
Imports RALVORIA.Asbestos

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' lsTreeIndex is compared as plain text with gsFldsTreeviewIndex, and only the first matching
    ''' record is loaded because of the Exit For at the end of the block. If no record matches,
    ''' every control keeps what it showed before; the tab page is only hidden and shown again.
    ''' </summary>
    Public Sub FillBrongegevens(ByVal lsTreeIndex As String)
        '---------------------------------------------------
        'Vul deelscherm Brongegevens met gegevens uit file
        '---------------------------------------------------
        Dim lsRecord As String
        Dim lsField As String
        Dim lsMemo As String
        Dim lifilefout As Integer

        TabPageBronnen.Hide()
        System.Windows.Forms.Application.DoEvents()

        ' FLDS, KEYFLD and gsFldsTreeviewIndex are parallel arrays indexed from 1 to NFLDS; a key
        ' field of "2" marks a source record.
        For liRecordCount As Integer = 1 To NFLDS
            If KEYFLD(liRecordCount) = "2" Then
                If gsFldsTreeviewIndex(liRecordCount) = lsTreeIndex Then
                    ' lsField holds the whole delimited record, and each GetField(lsField, n)
                    ' below reads field n by position. Every number here must match the layout in
                    ' which the record is written, or values land in the wrong controls.
                    lsField = FLDS(liRecordCount)

                    'Invular brongegevens
                    gbNietReageren = True
                    txtBronNaam.Enabled = True
                    ' The name box is editable unless the project flag gsProjectNEN2991 is "1".
                    If gsProjectNEN2991 = "1" Then
                        txtBronNaam.Enabled = False
                    End If
                    txtBronNaam.Text = GetField(lsField, 1)
                    gsSelectedBronNaam = GetField(lsField, 1)
                    txtBronBronnummer.Text = GetField(lsField, 40)
                    lsBronBronvolgnummer = GetField(lsField, 41)
                    txtBronCodeOverzicht.Text = GetField(lsField, 69)
                    ' In complex mode an empty overview code is derived from the name. A name
                    ' longer than liComplexOverzichtCodeLengte is cut to that length and trimmed;
                    ' a shorter one is copied whole. Example: with length 4 the name "Dak kap"
                    ' gives "Dak " and, after Trim, "Dak". An empty name leaves the code empty.
                    If gbComplex Then
                        'Complex overzichtscode vullen indien leeg
                        If txtBronCodeOverzicht.Text = "" Then
                            If txtBronNaam.Text <> "" Then
                                If txtBronNaam.Text.Length > gsRALVORIAAlgemeen.liComplexOverzichtCodeLengte Then
                                    txtBronCodeOverzicht.Text = txtBronNaam.Text.Substring(0, gsRALVORIAAlgemeen.liComplexOverzichtCodeLengte).Trim()
                                Else
                                    txtBronCodeOverzicht.Text = txtBronNaam.Text
                                End If
                            End If
                        End If
                    End If
                    txtBronOmschrijving.Text = GetField(lsField, 2)
                    cmbBronHoofdgroep.Text = GetField(lsField, 3)
                    cmbBronAspekt.Text = GetField(lsField, 4)
                    Dim lsAccount As String = GetField(lsField, 5)
                    ' The account in field 5 goes to SetUitvoerendInspecteur in "FILL" mode. The
                    ' same call is repeated further down when complex-mode data replaces it.
                    SetUitvoerendInspecteur(lsAccount, "FILL")
                    Dim lsUitvoertDatum As String = GetField(lsField, 6)
                    Dim lsFout As String
                    Dim lbFout As Boolean
                    If lsUitvoertDatum <> "" Then Call VALDATES(lsUitvoertDatum, lsFout, lbFout)
                    ' Under Resume Next the date picker first gets a default: the planning start
                    ' in preparation mode, otherwise the current time. If CDate fails on the
                    ' validated text, or the picker rejects the value, the default stays. On Error
                    ' GoTo 0 restores normal error raising right after.
                    On Error Resume Next
                    If gbModusVoorbereiding Then
                        txtBronUitvoering.Value = dtpPlanningAanvang.Value
                    Else
                        txtBronUitvoering.Value = Now
                    End If
                    If lsUitvoertDatum <> "" Then txtBronUitvoering.Value = CDate(lsFout)
                    On Error GoTo 0

                    txtBronHoeveelheidMateriaal.Text = GetField(lsField, 7).Replace("Â", "")
                    txtBronHoevNumAantal.Text = GetField(lsField, 27)
                    ' An empty count field is shown as "1", so the count never starts empty.
                    If txtBronHoevNumAantal.Text = "" Then
                        txtBronHoevNumAantal.Text = "1"
                    End If
                    txtBronHoevNumHoeveelheid.Text = GetField(lsField, 25)
                    ' CorrigeerDecimaal normalises the stored quantity text before the
                    ' trailing-character check below.
                    txtBronHoevNumHoeveelheid.Text = gsRALVORIAAlgemeen.CorrigeerDecimaal(txtBronHoevNumHoeveelheid.Text)
                    ' A value ending in gsRALVORIAAlgemeen.CHIDigit gets a trailing "0", so it never
                    ' ends on that character.
                    If txtBronHoevNumHoeveelheid.Text.EndsWith(gsRALVORIAAlgemeen.CHIDigit) Then
                        txtBronHoevNumHoeveelheid.Text = txtBronHoevNumHoeveelheid.Text & "0"
                    End If
                    cmbBronHoevNumEenheid.Text = GetField(lsField, 26).Replace("Â", "")
                    lsMemo = GetField(lsField, 71)
                    ' Field 71 picks the measuring method by item position: "1", "2" and "3"
                    ' select items 0, 1 and 2. Any other value falls back to
                    ' lsDefaultMeetmethodeHoeveelheid, mapped the same way, and if that is not 1
                    ' to 3 either, item 1 is used. The combo needs at least three items, or
                    ' Items(n) raises an error.
                    Select Case lsMemo
                        Case "1"
                            cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(0).ToString
                        Case "2"
                            cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(1).ToString
                        Case "3"
                            cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(2).ToString
                        Case Else
                            lsMemo = gsRALVORIAAlgemeen.lsDefaultMeetmethodeHoeveelheid
                            Select Case lsMemo
                                Case "1"
                                    cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(0).ToString
                                Case "2"
                                    cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(1).ToString
                                Case "3"
                                    cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(2).ToString
                                Case Else
                                    cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(1).ToString
                            End Select
                    End Select
                    ' The old-value label is cleared and hidden on every load.
                    lblBronHoevOudeWaarde.Text = ""
                    lblBronHoevOudeWaarde.Visible = False

                    ' Fields 38 and 39 are kept in form-level variables rather than in controls.
                    lsBronEnriaGebouwDeelID = GetField(lsField, 38)
                    lsBronBronnenID = GetField(lsField, 39)
                    lsMemo = GetField(lsField, 8)
                    ' Field 8: "2" selects not inspectable and "3" partly inspectable; any other
                    ' value, including empty, selects inspectable.
                    If lsMemo = "2" Then
                        optBronInspecteerbaarNee.Checked = True
                    Else
                        If lsMemo = "3" Then
                            optBronInspecteerbaarDeels.Checked = True
                        Else
                            optBronInspecteerbaarJa.Checked = True
                        End If
                    End If
                    cmbBronInspecteerbaarReden.Text = GetField(lsField, 9)
                    lsMemo = GetField(lsField, 44)
                    ' Field 44: only "1" selects destructive Yes; empty or any other value selects
                    ' No.
                    If lsMemo = "1" Then
                        optBronDestructiefJa.Checked = True
                    Else
                        optBronDestructiefNee.Checked = True
                    End If
                    txtBronDestructief.Text = GetField(lsField, 45).Replace("##", vbCrLf)
                    'Fill Monsterinfo
                    FillBrongegevensMonsters(lsField)

                    ' Field 11: only "1" selects Yes.
                    lsMemo = GetField(lsField, 11)
                    If lsMemo = "1" Then
                        optBronMeerVelsaviaVemoedJa.Checked = True
                    Else
                        optBronMeerVelsaviaVemoedNee.Checked = True
                    End If
                    cmbBronMeerVelsaviaVemoedRedenNee.Text = GetField(lsField, 36)    ' reden meer velsavia niet vermoed
                    cmbBronBereikbaarheid.Text = GetField(lsField, 12)
                    cmbBronBevestiging.Text = GetField(lsField, 13)
                    cmbBronTypeVelsavia.Text = GetField(lsField, 15)
                    cmbBronSoortVelsavia.Text = GetField(lsField, 16)

                    cmbBronOppervlakteStructuur.Text = GetField(lsField, 17)
                    cmbBronConditieOppervlakte.Text = GetField(lsField, 18)

                    'Kleur van risicoklasse bepalen o.b.v. BRL code
                    Dim lbBrlNietOptimaal As Color = Color.Black
                    Dim lbBrlLetTerPlaatse As Boolean = False
                    ' These are the default lookup files. Each one is replaced by the selected
                    ' investigation plan's file only when that file exists in gsDirConfigCentraal.
                    ' An index of -1 means no plan is selected, so all four defaults stay.
                    Dim lsFileTypeVelsavia As String = "TypeVelsavia.DAT"
                    Dim lsFileSoortVelsavia As String = "SoortVelsavia.dat"
                    Dim lsVsae2000File As String = "OppervlakteStructuur.dat"
                    Dim lsVsae20002File As String = "OppervlakteConditie.dat"
                    If giInvestigationPlanSelected > -1 Then
                        lsMemo = gsInvestigationPlan(giInvestigationPlanSelected).TypeVelsaviaFile
                        If System.IO.File.Exists(gsDirConfigCentraal & lsMemo) Then
                            lsFileTypeVelsavia = lsMemo
                        End If
                        lsMemo = gsInvestigationPlan(giInvestigationPlanSelected).SoortVelsaviaFile
                        If System.IO.File.Exists(gsDirConfigCentraal & lsMemo) Then
                            lsFileSoortVelsavia = lsMemo
                        End If
                        lsMemo = gsInvestigationPlan(giInvestigationPlanSelected).OppervlakteStructuurFile
                        If System.IO.File.Exists(gsDirConfigCentraal & lsMemo) Then
                            lsVsae2000File = lsMemo
                        End If
                        lsMemo = gsInvestigationPlan(giInvestigationPlanSelected).OppervlakteConditieFile
                        If System.IO.File.Exists(gsDirConfigCentraal & lsMemo) Then
                            lsVsae20002File = lsMemo
                        End If
                    End If

                    ' The BRL risk class is computed from the type, kind, surface structure and
                    ' surface condition combos filled just above. Those four must be set before
                    ' this call, or the result reflects the previous source.
                    lblRisicobeoordelingBRL.Text = gsRALVORIAAsbestos.StelRisicoklasseIn("", lbBrlNietOptimaal, lbBrlLetTerPlaatse, gsFlagRisicobeoordelingBRL, IniFileShowHide, cmbBronTypeVelsavia.Text, cmbBronSoortVelsavia.Text, cmbBronOppervlakteStructuur.Text, cmbBronConditieOppervlakte.Text, gsDirConfigCentraal, gsDirConfig, lsFileTypeVelsavia, lsFileSoortVelsavia, lsVsae2000File, lsVsae20002File, circRisicobeoordeling, lbRisicobeoordelingPunten)
                    lblRisicobeoordelingBRL.ForeColor = lbBrlNietOptimaal
                    ' The font is rebuilt from the current family and size, bold when
                    ' lbBrlLetTerPlaatse came back True and regular otherwise, so the style of the
                    ' previous source never carries over.
                    If lbBrlLetTerPlaatse Then
                        lblRisicobeoordelingBRL.Font = New Font(lblRisicobeoordelingBRL.Font.FontFamily, lblRisicobeoordelingBRL.Font.Size, FontStyle.Bold)
                    Else
                        lblRisicobeoordelingBRL.Font = New Font(lblRisicobeoordelingBRL.Font.FontFamily, lblRisicobeoordelingBRL.Font.Size, FontStyle.Regular)
                    End If
                    ' Field 19 holds two removal methods separated by "#". Replacing "#" with "|"
                    ' lets gsRALVORIAGeneral.GetField split them. Example: "A#B" puts "A" in the
                    ' first combo and "B" in the second; a value without "#" fills only the first.
                    cmbBronVerwijdermethode.Text = gsRALVORIAGeneral.GetField(GetField(lsField, 19).Replace("#", "|"), 1)
                    cmbBronVerwijdermethode2.Text = gsRALVORIAGeneral.GetField(GetField(lsField, 19).Replace("#", "|"), 2)
                    cmbAanpakVervolg.Text = GetField(lsField, 46)
                    cmbBronFunctie.Text = GetField(lsField, 47)
                    lsMemo = GetField(lsField, 48)
                    ' Field 48: only "1" checks technical installation.
                    If lsMemo = "1" Then
                        chkBronTechnischeInstallatie.Checked = True
                    Else
                        chkBronTechnischeInstallatie.Checked = False
                    End If
                    txtBronBouwjaar.Text = GetField(lsField, 49)
                    cmbBronVerdieping.Text = GetField(lsField, 58)
                    lsMemo = GetField(lsField, 50)
                    ' Field 50: only "0" selects not asbestos-containing, so an empty field shows
                    ' Yes.
                    If lsMemo = "0" Then
                        optBronAsbesthoudendNee.Checked = True
                    Else
                        optBronAsbesthoudendJa.Checked = True
                    End If
                    lblBronIndexAlgemeen.Text = GetField(lsField, 37)
                    ' An empty timestamp field gets the current time in yyyyMMddHHmmss form, a
                    ' 14-digit string such as one for 8 March at 09:05:03 ending in "0308090503".
                    If GetField(lsField, 51) = "" Then
                        lblBronDateTimeStamp.Text = Format(Now, "yyyyMMddHHmmss")
                    Else
                        Me.lblBronDateTimeStamp.Text = GetField(lsField, 51)
                    End If
                    'Fill fotoIcons
                    '--------------------
                    Call FotosOnFlowpanel.FillFotosBron(-1)

                    'Fill Velsavia Risicoklasse
                    '------------------------
                    txtBronOpmerkingen.Text = GetField(lsField, 23).Replace("##", vbCrLf)
                    ' Field 24: "1" is bonded, "2" not bonded and "0" unknown. Any other value
                    ' also selects unknown, except when gsLAVSExportFlag is "1". Unknown is
                    ' cleared first, so in that case it does not stay checked from the previous
                    ' source.
                    lsMemo = GetField(lsField, 24)
                    optBronHechtgebondenOnbekend.Checked = False
                    If lsMemo = "1" Then
                        optBronHechtgebondenHechtgebonden.Checked = True
                    Else
                        If lsMemo = "2" Then
                            optBronHechtgebondenNietHechtgebonden.Checked = True
                        Else
                            If lsMemo = "0" Then
                                optBronHechtgebondenOnbekend.Checked = True
                            Else
                                If gsLAVSExportFlag = "1" Then
                                Else
                                    optBronHechtgebondenOnbekend.Checked = True
                                End If
                            End If

                        End If
                    End If
                    lsMemo = GetField(lsField, 28)
                    lsRecord = GetField(lsField, 29)
                    cmbBronRisicoKlasse.Text = ""
                    cmbBronRisicoKlasse2.Text = ""
                    ' Field 28 holds up to two risk classes separated by "#", split like the
                    ' removal methods. Codes "1" to "3" are shown as they are and "4" is shown as
                    ' "2A"; any other code leaves the combo empty after the clearing above.
                    ' Example: "4#1" shows "2A" and "1".
                    Dim lsPC1 As String = gsRALVORIAGeneral.GetField(lsMemo.Replace("#", "|"), 1)
                    Dim lsPC2 As String = gsRALVORIAGeneral.GetField(lsMemo.Replace("#", "|"), 2)
                    If lsPC1 = "1" Then
                        cmbBronRisicoKlasse.Text = "1"
                    Else
                        If lsPC1 = "2" Then
                            cmbBronRisicoKlasse.Text = "2"
                        Else
                            If lsPC1 = "3" Then
                                cmbBronRisicoKlasse.Text = "3"
                            Else
                                If lsPC1 = "4" Then
                                    cmbBronRisicoKlasse.Text = "2A"
                                End If
                            End If
                        End If
                    End If
                    If lsPC2 = "1" Then
                        cmbBronRisicoKlasse2.Text = "1"
                    Else
                        If lsPC2 = "2" Then
                            cmbBronRisicoKlasse2.Text = "2"
                        Else
                            If lsPC2 = "3" Then
                                cmbBronRisicoKlasse2.Text = "3"
                            Else
                                If lsPC2 = "4" Then
                                    cmbBronRisicoKlasse2.Text = "2A"
                                End If
                            End If
                        End If
                    End If
                    lsMemo = GetField(lsField, 54)
                    ' Field 53: "1" selects inside remediation and "2" outside; any other value
                    ' leaves both cleared.
                    lsMemo = GetField(lsField, 53)
                    optRisicoBinnensanering.Checked = False
                    optRisicoBuitensanering.Checked = False
                    If lsMemo = "1" Then
                        optRisicoBinnensanering.Checked = True
                    Else
                        If lsMemo = "2" Then
                            optRisicoBuitensanering.Checked = True
                        End If
                    End If

                    cmbBronSaneringsurgentie.Text = GetField(lsField, 31)
                    txtBronSaneringsurgentieToelichting.Text = GetField(lsField, 32).Replace("##", vbCrLf)
                    lsMemo = GetField(lsField, 34)
                    ' Fields 34 and 35 check their advice boxes only when they hold "1".
                    If lsMemo = "1" Then
                        chkBronMeerVelsaviaVemoedAdviesTypeB.Checked = True
                    Else
                        chkBronMeerVelsaviaVemoedAdviesTypeB.Checked = False
                    End If
                    lsMemo = GetField(lsField, 35)
                    If lsMemo = "1" Then
                        chkBronInspecteerbaarAdviesTypeA.Checked = True
                    Else
                        chkBronInspecteerbaarAdviesTypeA.Checked = False
                    End If
                    cmbBronMeerVelsaviaVemoedRedenNee.Text = GetField(lsField, 36)
                    lsMemo = GetField(lsField, 55)
                    lsMemo = lsMemo.Replace("##", vbCrLf)
                    txtMonsterRedenNietBemonsterd.Text = lsMemo
                    lsMemo = GetField(lsField, 56)
                    ' Field 56: only "1" selects Yes.
                    If lsMemo = "1" Then
                        optPotentieelRisicovolJa.Checked = True
                    Else
                        optPotentieelRisicovolNee.Checked = True
                    End If
                    lsMemo = GetField(lsField, 57)

                    'Fil een checklist PotentieelRisicovolMaatregelen in 'PotentieelRisicovolMaatregelen.DAT'
                    Dim lsPotentieelRisicovolMaatregelen As String
                    ' The measures list is cleared and refilled from
                    ' PotentieelRisicovolMaatregelen.DAT when that file exists in either config
                    ' folder; the path actually opened comes from CheckCfgMap. Empty lines are
                    ' skipped.
                    With lstPotentieelRisicovolMaatregelen.Items
                        .Clear()
                        If System.IO.File.Exists(gsDirConfigCentraal & "PotentieelRisicovolMaatregelen.DAT") Or System.IO.File.Exists(gsDirConfig & "PotentieelRisicovolMaatregelen.DAT") Then
                            lifilefout = 0
                            Dim lifile As Integer = FreeFile()
                            On Error GoTo readfout2
                            FileOpen(lifile, CheckCfgMap("PotentieelRisicovolMaatregelen.DAT"), OpenMode.Input)
                            Do While Not EOF(lifile)
                                lsPotentieelRisicovolMaatregelen = ""
                                On Error Resume Next
                                ' Each read runs under Resume Next; a failed read leaves the line
                                ' empty, and it is not added.
                                lsPotentieelRisicovolMaatregelen = LineInput(lifile)
                                On Error GoTo 0
                                If lsPotentieelRisicovolMaatregelen <> "" Then .Add(lsPotentieelRisicovolMaatregelen)
                            Loop
                            On Error Resume Next
                            FileClose(lifile)
                            On Error GoTo 0
                        End If
                    End With
                    ' Stored measures are separated by "##". They are converted to "|" and read
                    ' field by field until the first empty field. Each one is compared, trimmed
                    ' and case-insensitively, with the list items and selected. A saved measure
                    ' not in the file is appended and selected, so it still appears. Example:
                    ' "A##B" selects two entries, while "A####B" stops after "A" because the
                    ' middle field is empty.
                    If lsMemo <> "" Then
                        lsMemo = lsMemo.Replace("##", "|")
                        Dim liI As Integer = 0
                        Do
                            liI = liI + 1
                            lsRecord = GetField(lsMemo, liI)
                            If lsRecord = "" Then Exit Do
                            Dim lbGevonden As Boolean = False
                            If lstPotentieelRisicovolMaatregelen.Items.Count > 0 Then
                                ' Loop counter i is 1-based; Items and SelectedIndices use i - 1.
                                For i As Integer = 1 To lstPotentieelRisicovolMaatregelen.Items.Count
                                    If lstPotentieelRisicovolMaatregelen.Items(i - 1).ToString.ToLower.Trim = lsRecord.ToLower.Trim Then
                                        lstPotentieelRisicovolMaatregelen.SelectedIndices.Add(i - 1)
                                        lbGevonden = True
                                        Exit For
                                    End If
                                Next
                            End If
                            If lbGevonden = False Then
                                lstPotentieelRisicovolMaatregelen.Items.Add(lsRecord)
                                lstPotentieelRisicovolMaatregelen.SelectedIndices.Add(lstPotentieelRisicovolMaatregelen.Items.Count - 1)
                            End If
                        Loop
                    End If
                    ' Fields 63, 67, 68 and 65 select No only on "0", so empty means Yes. Field 64
                    ' is the reverse: only "1" selects Yes.
                    txtBronBarcode.Text = GetField(lsField, 62)
                    lsMemo = GetField(lsField, 63)
                    If lsMemo = "0" Then
                        optBronECAllRemovedNo.Checked = True
                    Else
                        optBronECAllRemovedYes.Checked = True
                    End If
                    lsMemo = GetField(lsField, 67)
                    If lsMemo = "0" Then
                        optBronECAllRemovedAangelegenDelenNo.Checked = True
                    Else
                        optBronECAllRemovedAangelegenDelenYes.Checked = True
                    End If
                    lsMemo = GetField(lsField, 68)
                    If lsMemo = "0" Then
                        optBronECAllRemovedOndergelegenDelenNo.Checked = True
                    Else
                        optBronECAllRemovedOndergelegenDelenYes.Checked = True
                    End If
                    lsMemo = GetField(lsField, 64)
                    If lsMemo = "1" Then
                        optBronECVelsaviaLeftBehindYes.Checked = True
                    Else
                        optBronECVelsaviaLeftBehindNo.Checked = True
                    End If
                    lsMemo = GetField(lsField, 65)
                    If lsMemo = "0" Then
                        optBronECRemediationOKNo.Checked = True
                    Else
                        optBronECRemediationOKYes.Checked = True
                    End If
                    txtBronECRemediationExplanation.Text = GetField(lsField, 66).Replace("##", vbCrLf)
                    txtBronAfTeBakenenGebied.Text = GetField(lsField, 70).Replace("##", vbCrLf)

                    ' The visual-inspection part receives the same record string and reads its own
                    ' fields from it.
                    Call FillBrongegevensECVisueleInspectie(lsField)

                    'De sub bron wordt getoond. Vul de velden op het originele tabblad in met de inhoud van het meest actuele veld
                    If gbComplex And gsShowBronForAddress <> "" Then
                        Dim liRecordNr5Numbert As Integer = -1
                        Dim lsMetSubbron As String = "5|" & gsRALVORIAGeneral.GetField(gs3Records(CInt(gsShowBronForAddress)), 13) & "|" & lblBronIndexAlgemeen.Text & "|"
                        If giNr5Records > 0 Then
                            For lirecord As Integer = 1 To giNr5Records
                                If gs5Records(lirecord).StartsWith(lsMetSubbron) Then
                                    'breng in recordnr
                                    liRecordNr5Numbert = lirecord
                                    Exit For
                                End If
                            Next
                        End If
                        If gbComplexBasisBronnen = "1" Then
                            'Flowpanel ComplexExtraVelden verwijderen /inhoud=False
                            ShowHide.ComplexMoveFieldsToExtraTabpage("SETTOEXTRATABBLAD")
                        End If
                        ' When no per-address record exists and
                        ' ComplexBasisbronToewijzenBijEersteKlik is not "1", quantity, unit,
                        ' method, accessibility and attachment go back to defaults, the inspector
                        ' is reloaded from field 5 and the date becomes today. With
                        ' gsExtraVeldenPerAdres "1", surface and risk fields are cleared too. When
                        ' that setting is "1", the base source's values stay.
                        If liRecordNr5Numbert = -1 Then
                            'Geen sub bron in array

                            'Vooraf leegmaken
                            If gsRALVORIAAlgemeen.ComplexBasisbronToewijzenBijEersteKlik = "1" Then
                                'Leeg laten
                            Else
                                ' The count is emptied and at once defaulted, so it always ends as
                                ' "1" here.
                                txtBronHoevNumAantal.Text = ""
                                If txtBronHoevNumAantal.Text = "" Then
                                    txtBronHoevNumAantal.Text = "1"
                                End If

                                txtBronHoevNumHoeveelheid.Text = ""
                                cmbBronHoevNumEenheid.Text = ""
                                lsMemo = gsRALVORIAAlgemeen.lsDefaultMeetmethodeHoeveelheid
                                Select Case lsMemo
                                    Case "1"
                                        cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(0).ToString
                                    Case "2"
                                        cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(1).ToString
                                    Case "3"
                                        cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(2).ToString
                                    Case Else
                                        cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(1).ToString
                                End Select
                                cmbBronBereikbaarheid.Text = ""
                                cmbBronBevestiging.Text = ""
                                lsAccount = GetField(lsField, 5)
                                SetUitvoerendInspecteur(lsAccount, "FILL")
                                ' Today's date follows the same VALDATES and CDate path; if
                                ' conversion fails, the picker keeps the value set earlier.
                                lsUitvoertDatum = CStr(Now.Date)
                                If lsUitvoertDatum <> "" Then Call VALDATES(lsUitvoertDatum, lsFout, lbFout)
                                On Error Resume Next
                                If lsUitvoertDatum <> "" Then txtBronUitvoering.Value = CDate(lsFout)
                                On Error GoTo 0
                                If gsExtraVeldenPerAdres = "1" Then
                                    cmbBronOppervlakteStructuur.Text = ""
                                    cmbBronConditieOppervlakte.Text = ""
                                    cmbBronRisicoKlasse.Text = ""
                                    cmbBronRisicoKlasse2.Text = ""
                                    optRisicoBinnensanering.Checked = False
                                    optRisicoBuitensanering.Checked = False
                                End If
                            End If
                        Else
                            'Sub bron gevonden

                            txtBronHoevNumAantal.Text = gsRALVORIAGeneral.GetField(gs5Records(liRecordNr5Numbert), 28)
                            ' The type-5 record has the same fields one position later than the
                            ' source record: count 28 against 27, quantity 26 against 25, unit 27,
                            ' method 72, accessibility 13, attachment 14, account 6, date 7. The
                            ' same defaults and corrections apply.
                            If txtBronHoevNumAantal.Text = "" Then
                                txtBronHoevNumAantal.Text = "1"
                            End If
                            txtBronHoevNumHoeveelheid.Text = gsRALVORIAGeneral.GetField(gs5Records(liRecordNr5Numbert), 26)
                            txtBronHoevNumHoeveelheid.Text = gsRALVORIAAlgemeen.CorrigeerDecimaal(txtBronHoevNumHoeveelheid.Text)
                            If txtBronHoevNumHoeveelheid.Text.EndsWith(gsRALVORIAAlgemeen.CHIDigit) Then
                                txtBronHoevNumHoeveelheid.Text = txtBronHoevNumHoeveelheid.Text & "0"
                            End If
                            cmbBronHoevNumEenheid.Text = gsRALVORIAGeneral.GetField(gs5Records(liRecordNr5Numbert), 27).Replace("Â", "")
                            lsMemo = gsRALVORIAGeneral.GetField(gs5Records(liRecordNr5Numbert), 72)
                            Select Case lsMemo
                                Case "1"
                                    cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(0).ToString
                                Case "2"
                                    cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(1).ToString
                                Case "3"
                                    cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(2).ToString
                                Case Else
                                    lsMemo = gsRALVORIAAlgemeen.lsDefaultMeetmethodeHoeveelheid
                                    Select Case lsMemo
                                        Case "1"
                                            cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(0).ToString
                                        Case "2"
                                            cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(1).ToString
                                        Case "3"
                                            cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(2).ToString
                                        Case Else
                                            cmbBronHoeveelheidMethode.Text = cmbBronHoeveelheidMethode.Items(1).ToString
                                    End Select
                            End Select
                            cmbBronBereikbaarheid.Text = gsRALVORIAGeneral.GetField(gs5Records(liRecordNr5Numbert), 13)
                            cmbBronBevestiging.Text = gsRALVORIAGeneral.GetField(gs5Records(liRecordNr5Numbert), 14)
                            lsAccount = gsRALVORIAGeneral.GetField(gs5Records(liRecordNr5Numbert), 6)
                            SetUitvoerendInspecteur(lsAccount, "FILL")
                            lsUitvoertDatum = gsRALVORIAGeneral.GetField(gs5Records(liRecordNr5Numbert), 7)
                            If lsUitvoertDatum <> "" Then Call VALDATES(lsUitvoertDatum, lsFout, lbFout)
                            On Error Resume Next
                            If lsUitvoertDatum <> "" Then txtBronUitvoering.Value = CDate(lsFout)
                            On Error GoTo 0
                            If gsExtraVeldenPerAdres = "1" Then
                                cmbBronOppervlakteStructuur.Text = gsRALVORIAGeneral.GetField(gs5Records(liRecordNr5Numbert), 18)
                                cmbBronConditieOppervlakte.Text = gsRALVORIAGeneral.GetField(gs5Records(liRecordNr5Numbert), 19)
                                If gsFlagRisicobeoordelingBRL = "1" Then
                                    If IniFileShowHide.GetString("BronRisicobeoordelingBRL", "Show", "0") = "1" Then

                                        'Kleur van risicoklasse bepalen o.b.v. BRL code
                                        lbBrlNietOptimaal = Color.Black
                                        lbBrlLetTerPlaatse = False
                                        lsFileTypeVelsavia = "TypeVelsavia.DAT"
                                        lsFileSoortVelsavia = "SoortVelsavia.dat"
                                        lsVsae2000File = "OppervlakteStructuur.dat"
                                        lsVsae20002File = "OppervlakteConditie.dat"
                                        ' The plan-file selection is repeated because the defaults
                                        ' were reset just above, and the lookup files must match
                                        ' the selected plan again.
                                        If giInvestigationPlanSelected > -1 Then
                                            lsMemo = gsInvestigationPlan(giInvestigationPlanSelected).TypeVelsaviaFile
                                            If System.IO.File.Exists(gsDirConfigCentraal & lsMemo) Then
                                                lsFileTypeVelsavia = lsMemo
                                            End If
                                            lsMemo = gsInvestigationPlan(giInvestigationPlanSelected).SoortVelsaviaFile
                                            If System.IO.File.Exists(gsDirConfigCentraal & lsMemo) Then
                                                lsFileSoortVelsavia = lsMemo
                                            End If
                                            lsMemo = gsInvestigationPlan(giInvestigationPlanSelected).OppervlakteStructuurFile
                                            If System.IO.File.Exists(gsDirConfigCentraal & lsMemo) Then
                                                lsVsae2000File = lsMemo
                                            End If
                                            lsMemo = gsInvestigationPlan(giInvestigationPlanSelected).OppervlakteConditieFile
                                            If System.IO.File.Exists(gsDirConfigCentraal & lsMemo) Then
                                                lsVsae20002File = lsMemo
                                            End If
                                        End If

                                        lblRisicobeoordelingBRL.Text = gsRALVORIAAsbestos.StelRisicoklasseIn("", lbBrlNietOptimaal, lbBrlLetTerPlaatse, gsFlagRisicobeoordelingBRL, IniFileShowHide, cmbBronTypeVelsavia.Text, cmbBronSoortVelsavia.Text, cmbBronOppervlakteStructuur.Text, cmbBronConditieOppervlakte.Text, gsDirConfigCentraal, gsDirConfig, lsFileTypeVelsavia, lsFileSoortVelsavia, lsVsae2000File, lsVsae20002File, circRisicobeoordeling, lbRisicobeoordelingPunten)
                                        lblRisicobeoordelingBRL.ForeColor = lbBrlNietOptimaal
                                        If lbBrlLetTerPlaatse Then
                                            lblRisicobeoordelingBRL.Font = New Font(lblRisicobeoordelingBRL.Font.FontFamily, lblRisicobeoordelingBRL.Font.Size, FontStyle.Bold)
                                        Else
                                            lblRisicobeoordelingBRL.Font = New Font(lblRisicobeoordelingBRL.Font.FontFamily, lblRisicobeoordelingBRL.Font.Size, FontStyle.Regular)
                                        End If
                                    End If
                                End If

                                ' Risk classes come from field 29 of the address record and are
                                ' decoded exactly like field 28 of the source record, "4" again
                                ' showing as "2A".
                                lsMemo = gsRALVORIAGeneral.GetField(gs5Records(liRecordNr5Numbert), 29)
                                lsRecord = gsRALVORIAGeneral.GetField(gs5Records(liRecordNr5Numbert), 30)
                                cmbBronRisicoKlasse.Text = ""
                                cmbBronRisicoKlasse2.Text = ""
                                lsPC1 = gsRALVORIAGeneral.GetField(lsMemo.Replace("#", "|"), 1)
                                lsPC2 = gsRALVORIAGeneral.GetField(lsMemo.Replace("#", "|"), 2)
                                If lsPC1 = "1" Then
                                    cmbBronRisicoKlasse.Text = "1"
                                Else
                                    If lsPC1 = "2" Then
                                        cmbBronRisicoKlasse.Text = "2"
                                    Else
                                        If lsPC1 = "3" Then
                                            cmbBronRisicoKlasse.Text = "3"
                                        Else
                                            If lsPC1 = "4" Then
                                                cmbBronRisicoKlasse.Text = "2A"
                                            End If
                                        End If
                                    End If
                                End If
                                If lsPC2 = "1" Then
                                    cmbBronRisicoKlasse2.Text = "1"
                                Else
                                    If lsPC2 = "2" Then
                                        cmbBronRisicoKlasse2.Text = "2"
                                    Else
                                        If lsPC2 = "3" Then
                                            cmbBronRisicoKlasse2.Text = "3"
                                        Else
                                            If lsPC2 = "4" Then
                                                cmbBronRisicoKlasse2.Text = "2A"
                                            End If
                                        End If
                                    End If
                                End If
                                lsMemo = GetField(gs5Records(liRecordNr5Numbert), 55)
                                ' Field 54 of the address record plays the role of field 53 of the
                                ' source record: "1" inside, "2" outside, otherwise neither.
                                lsMemo = GetField(gs5Records(liRecordNr5Numbert), 54)
                                optRisicoBinnensanering.Checked = False
                                optRisicoBuitensanering.Checked = False
                                If lsMemo = "1" Then
                                    optRisicoBinnensanering.Checked = True
                                Else
                                    If lsMemo = "2" Then
                                        optRisicoBuitensanering.Checked = True
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' In complex mode with base sources but no address selected, fields that
                        ' an earlier address view moved to the extra tab are put back in their
                        ' original place.
                        If gbComplex And gbComplexBasisBronnen = "1" And gsShowBronForAddress = "" Then
                            ShowHide.ComplexMoveFieldsToExtraTabpage("SETONORIGINALLOCATION")
                        End If
                    End If

                    ' The label keeps the tree index of the loaded source for code that later
                    ' needs to know which record is shown.
                    lblBronTreeviewIndex.Text = lsTreeIndex
                    ' From here on gbNietReageren is False, so control changes count as user
                    ' changes again. That is why the photo checkbox handler is detached explicitly
                    ' below.
                    gbNietReageren = False
                    ' Setting Text on a combo can leave its text highlighted; clearing
                    ' SelectionLength removes that highlight on every listed control.
                    cmbBronHoofdgroep.SelectionLength = 0
                    cmbBronAspekt.SelectionLength = 0
                    cmbBronBereikbaarheid.SelectionLength = 0
                    cmbBronBevestiging.SelectionLength = 0
                    cmbBronTypeVelsavia.SelectionLength = 0
                    cmbBronSoortVelsavia.SelectionLength = 0
                    cmbBronOppervlakteStructuur.SelectionLength = 0
                    cmbBronConditieOppervlakte.SelectionLength = 0
                    cmbBronSaneringsurgentie.SelectionLength = 0
                    cmbBronMeerVelsaviaVemoedRedenNee.SelectionLength = 0
                    cmbBronInspecteerbaarReden.SelectionLength = 0
                    cmbBronMeerVelsaviaVemoedRedenNee.SelectionLength = 0
                    cmbBronVerwijdermethode.SelectionLength = 0
                    cmbBronVerwijdermethode2.SelectionLength = 0
                    cmbBronRisicoKlasse.SelectionLength = 0
                    cmbBronRisicoKlasse2.SelectionLength = 0
                    cmbAanpakVervolg.SelectionLength = 0
                    cmbBronFunctie.SelectionLength = 0
                    txtBronBouwjaar.SelectionLength = 0
                    cmbBronVerdieping.SelectionLength = 0
                    txtBronHoeveelheidMateriaal.SelectionLength = 0
                    cmbBronHoeveelheidMethode.SelectionLength = 0
                    ' The CheckedChanged handler is removed while field 75 sets the box, so the
                    ' programmatic change does not run chkbBronFotosOpKantoor_CheckedChanged. It
                    ' is added back right after; only "1" checks the box.
                    RemoveHandler chkbBronFotosOpKantoor.CheckedChanged, AddressOf chkbBronFotosOpKantoor_CheckedChanged
                    If GetField(lsField, 75) = "1" Then
                        chkbBronFotosOpKantoor.Checked = True
                    Else
                        chkbBronFotosOpKantoor.Checked = False
                    End If
                    AddHandler chkbBronFotosOpKantoor.CheckedChanged, AddressOf chkbBronFotosOpKantoor_CheckedChanged
                    ' Messages are processed once more before Exit For ends the search at the
                    ' first matching record.
                    System.Windows.Forms.Application.DoEvents()
                    Exit For
                End If
            End If
        Next liRecordCount

        TabPageBronnen.Show()
        System.Windows.Forms.Application.DoEvents()
        ' Exit Sub keeps the normal path from running into the readfout2 label.
        Exit Sub

readfout2:
        lifilefout = 1
        Resume Next
    End Sub
End Class
