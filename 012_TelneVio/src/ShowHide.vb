' Holds shared font settings for the inventory screens and decides which items of the main menu on
' frmHoofdmenu are shown. Font sizes are stored as strings, and SetFontVoorFontSizeControls turns
' them into Font objects. SetControlsMainForm first lets SetMenuCommon apply each item's setting
' by key and default index. It then checks module-wide flags such as APEX, LAVS export, local
' installation and the e-mail library, and these checks override that setting.
Option Explicit On
Imports RALVORIA

Partial Module ShowHide

#Region "Variables"

    Dim gsValidateControlsAlgemaanStatus As String

    Public gfFontInventarisatie As System.Drawing.Font = New System.Drawing.Font("Microsoft Sans Serif", 13, FontStyle.Regular)
    Public gfFontInventarisatieTreeview As System.Drawing.Font = New System.Drawing.Font("Microsoft Sans Serif", 12, FontStyle.Regular)
    Public gfFontInventarisatieGrid As System.Drawing.Font = New System.Drawing.Font("Arial", 12, FontStyle.Regular)
    Public gfFontInventarisatieMenu As System.Drawing.Font = New System.Drawing.Font("Segoe UI", 13, FontStyle.Regular)
    Public gfFontInventarisatieCheckboxesOptions As System.Drawing.Font = New System.Drawing.Font("Microsoft Sans Serif", 13, FontStyle.Regular)

    ''' <summary>
    ''' These strings must hold numbers, because SetFontVoorFontSizeControls converts them with
    ''' CSng. Their defaults match the sizes of the initial fonts above.
    ''' </summary>
    Public gsFontInventarisatie As String = "13"
    Public gsFontInventarisatieTreeview As String = "12"
    Public gsFontInventarisatieGrid As String = "12"
    Public gsFontInventarisatieMenu As String = "13"
    Public gsFontInventarisatieCheckboxesOptions As String = "13"
    ''' <summary>
    ''' Becomes True only after SetFontVoorFontSizeControls has rebuilt the fonts from the size
    ''' strings.
    ''' </summary>
    Public gbSetAlternativeFontInventarisatie As Boolean = False

    ''' <summary>
    ''' Makes the fonts of the inventory from the sizes above and switches them on.
    ''' </summary>
    Public Sub SetFontVoorFontSizeControls()
        ' CSng parses with the current culture, so "12,5" and "12.5" read differently by locale. A
        ' non-numeric string throws InvalidCastException, leaving the fonts that follow unchanged
        ' and the flag not set.
        gfFontInventarisatie = New System.Drawing.Font("Microsoft Sans Serif", CSng(gsFontInventarisatie), FontStyle.Regular)
        gfFontInventarisatieTreeview = New System.Drawing.Font("Microsoft Sans Serif", CSng(gsFontInventarisatieTreeview), FontStyle.Regular)
        gfFontInventarisatieGrid = New System.Drawing.Font("Arial", CSng(gsFontInventarisatieGrid), FontStyle.Regular)
        gfFontInventarisatieMenu = New System.Drawing.Font("Segoe UI", CSng(gsFontInventarisatieMenu), FontStyle.Regular)
        gfFontInventarisatieCheckboxesOptions = New System.Drawing.Font("Microsoft Sans Serif", CSng(gsFontInventarisatieCheckboxesOptions), FontStyle.Regular)
        gbSetAlternativeFontInventarisatie = True
    End Sub

    Public Sub SetControlsMainForm()

#Region "Hoofdmenu"

#Region "Project"

        'EigenDatabase
        Call gsRALVORIAAlgemeen.SetMenuCommon("AanmakenUitEigenDatabase", gsShowHideMenusDefault(5), frmHoofdmenu.mnProjectNieuwUitEigenDatabase)
        ' Runs after SetMenuCommon and can only hide the item, so "0" hides it whatever the menu
        ' setting says.
        If gsProjectNieuwEigenDatabase = "0" Then
            frmHoofdmenu.mnProjectNieuwUitEigenDatabase.Visible = False
        End If

        'APEX
        Call gsRALVORIAAlgemeen.SetMenuCommon("OphalenProjectenApeX", gsShowHideMenusDefault(6), frmHoofdmenu.mnProjectOphalenAPEX)
        Call gsRALVORIAAlgemeen.SetMenuCommon("ImporterenProjectenApeX", gsShowHideMenusDefault(11), frmHoofdmenu.mnProjectImporterenAPEX)
        ' Both APEX items stay visible only when the flag is "1" or "2" and gbModusVoorbereiding
        ' is True. For example, flag "1" with that mode off hides both.
        If Not ((gsFlagAPEX = "1" Or gsFlagAPEX = "2") And gbModusVoorbereiding) Then
            frmHoofdmenu.mnProjectOphalenAPEX.Visible = False
            frmHoofdmenu.mnProjectImporterenAPEX.Visible = False
        End If

        'LAVS export
        Call gsRALVORIAAlgemeen.SetMenuCommon("KlaarzettenVoorVerzending", gsShowHideMenusDefault(7), frmHoofdmenu.mnProjectKlaarzettenVoorVerzending)
        If Not gbmnProjectKlaarzettenVoorVerzending Then
            frmHoofdmenu.mnProjectKlaarzettenVoorVerzending.Visible = False
        End If
        frmHoofdmenu.SetMenusKlaarzetten()

        'Configuratie LAVS Koppeling
        Call gsRALVORIAAlgemeen.SetMenuCommon("ConfiguratieLAVSKoppeling", gsShowHideMenusDefault(8), frmHoofdmenu.mnLAVSConfiguratie)
        ' The configuration item survives only when the export flag is "1" and the installation is
        ' not local. Either check alone hides it.
        If Not gsLAVSExportFlag = "1" Then
            frmHoofdmenu.mnLAVSConfiguratie.Visible = False
        End If
        If gbLocalInstallation Then
            frmHoofdmenu.mnLAVSConfiguratie.Visible = False
        End If

#End Region

#Region "Jobfunctie"

#End Region

#Region "E-Mail"

        Dim fbTonenE_Mailstatusberichten As Boolean
        Dim fbTonenE_MailVerzenden As Boolean
        ' The Boolean arguments start False and are read after these calls to decide whether the
        ' parent E-mail menu is shown.
        Call gsRALVORIAAlgemeen.SetMenuCommon("EmailOverzichtVerzonden", gsShowHideMenusDefault(9), frmHoofdmenu.mnEmailSummary, fbTonenE_Mailstatusberichten)
        Call gsRALVORIAAlgemeen.SetMenuCommon("EmailVerzenden", gsShowHideMenusDefault(10), frmHoofdmenu.mnEmailSend, fbTonenE_MailVerzenden)

        ' The parent menu is hidden first and shown again only if at least one of the two
        ' sub-items is wanted. If both flags are False, it stays hidden.
        frmHoofdmenu.mnEMail.Visible = False
        If fbTonenE_Mailstatusberichten = True Or fbTonenE_MailVerzenden = True Then
            frmHoofdmenu.mnEMail.Visible = True
        End If
        ' The not-sent indicator starts hidden. It is shown only when the e-mail library flag is
        ' not "0" and the count of unsent mail is above zero.
        frmHoofdmenu.tstrpEmailNotSent.Visible = False

        Dim fbCheckOk As Boolean
        ' Flag "0" hides the E-mail menu even if a sub-item set it visible above.
        If gsFlagEmailLibrary = "0" Then
            frmHoofdmenu.mnEMail.Visible = False
        Else
            Dim myRALVORIAEmail_Functions As New RALVORIA.Email.RALVORIA_Email_Functions("YOUR_EMAIL_LIBRARY_KEY", fbCheckOk, gsDirConfigCentraal, gsDirConfig, gsDirDatabase)
            If myRALVORIAEmail_Functions.EmailCountNumberOfNotSentMail() > 0 Then
                frmHoofdmenu.tstrpEmailNotSent.Visible = True
            End If
        End If

#End Region

#Region "Meldingen"

        ' The menu item and its toolbar button share one setting. Both are hidden when the LAVS
        ' export flag is "1", which is the opposite of the condition that keeps the LAVS
        ' configuration item.
        Call gsRALVORIAAlgemeen.SetMenuCommon("MeldingsformulierAanmaken", gsShowHideMenusDefault(1), frmHoofdmenu.mnMelding, , frmHoofdmenu.tstrpMnMeldingsformulier)
        If gsLAVSExportFlag = "1" Then
            frmHoofdmenu.mnMelding.Visible = False
            frmHoofdmenu.tstrpMnMeldingsformulier.Visible = False
        End If

#End Region

#End Region

    End Sub

#End Region

End Module
