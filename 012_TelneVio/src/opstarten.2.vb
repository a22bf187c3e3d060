' Fills the module's global settings with start-up defaults in StelDefaultsIn. It picks the
' software name from the final-check, cloud and preparation flags. It writes inventory-mode file
' names and show/hide defaults first, then overwrites part of them when the final-check flag is
' set. After that it hands the name and log path to the shared RALVORIA settings object, shortens
' the product version, and sets the font, the ini file and fixed report terms. The mode flags,
' gsDirConfig and gsNameLogFile must already be set before the call.
Imports Microsoft.Win32
Imports RALVORIA.APEX
Imports System.Runtime.InteropServices
Imports BRABEVIO.BRABEVIO_Functions
Imports IxdeRa.IxdeRa_API
Imports DalneRia.DalneRia
Imports MelleRia
Imports System.Drawing.Text
Imports System.Drawing

Partial Module Opstarten

    'parameter ophalen uit het configuratiebestand. Het configuratiebestand zal in general geplaatst worden
    'strings

    Public Sub StelDefaultsIn()

        ' The final-check flag is tested first, so in that mode gbModusCloud has no effect on the
        ' name; only gbModusVoorbereiding still selects between the two final-check names.
        If gsFlagEindcontrole Then
            If gbModusVoorbereiding Then
                gsSoftwareNaam = "TaldaTo Velsavia Eindcontrole 2016 Werkvoorbereiding"
            Else
                gsSoftwareNaam = "TaldaTo Velsavia Eindcontrole 2016"
            End If

        Else

            If gbModusCloud Then
                If gbModusVoorbereiding Then
                    gsSoftwareNaam = "TaldaTo Velsavia Cloud Werkvoorbereiding 2014"
                Else
                    gsSoftwareNaam = "TaldaTo Velsavia Cloud Inventarisatie 2014"
                End If

            Else
                If gbModusVoorbereiding Then
                    gsSoftwareNaam = "TaldaTo Velsavia Werkvoorbereiding"
                Else
                    gsSoftwareNaam = "TaldaTo Velsavia Inventarisatie"
                End If
            End If

        End If

        ' These inventory values are written in every mode. The final-check block further down
        ' overwrites them, so that block has to stay after this one.
        gsTranslationTable = "TaldaTo_Velsavia_Inventarisatie_translation.dat"
        gsProjectDatabaseSjabloon = "VelsaviaProjectenSjabloon.mdb"
        gsProjectDatabase = "VelsaviaProjecten.mdb"
        gsASBExtension = "ASB"
        gsModeProjectTypeApex = RALVORIA_ApeX_Functions.TypeOfASBProject.Inventarisatie

        ' Each flag is a string, "1" or "0", and indices start at 1; element 0 is not set here.
        ' The final-check block does not reassign tabs 17, 18, 19 and 21, so in that mode they
        ' keep the values given here.
        gsShowHideTabsDefault(1) = "1"
        gsShowHideTabsDefault(2) = "1"
        gsShowHideTabsDefault(3) = "1"
        gsShowHideTabsDefault(4) = "1"
        gsShowHideTabsDefault(5) = "1"
        gsShowHideTabsDefault(6) = "1"
        gsShowHideTabsDefault(7) = "0"
        gsShowHideTabsDefault(8) = "0"
        gsShowHideTabsDefault(9) = "1"
        gsShowHideTabsDefault(10) = "1"
        gsShowHideTabsDefault(11) = "0"
        gsShowHideTabsDefault(12) = "1"
        gsShowHideTabsDefault(13) = "1"
        gsShowHideTabsDefault(14) = "0"
        gsShowHideTabsDefault(15) = "1"
        gsShowHideTabsDefault(16) = "1"
        gsShowHideTabsDefault(17) = "1"
        gsShowHideTabsDefault(18) = "1"
        gsShowHideTabsDefault(19) = "1"
        gsShowHideTabsDefault(20) = "0"
        gsShowHideTabsDefault(21) = "0"

        gsShowHideMenusDefault(1) = "1"
        gsShowHideMenusDefault(2) = "1"
        gsShowHideMenusDefault(3) = "1"
        gsShowHideMenusDefault(4) = "1"
        gsShowHideMenusDefault(5) = "1"
        gsShowHideMenusDefault(6) = "1"
        gsShowHideMenusDefault(7) = "1"
        gsShowHideMenusDefault(8) = "1"
        gsShowHideMenusDefault(9) = "1"
        gsShowHideMenusDefault(10) = "1"
        gsShowHideMenusDefault(11) = "0"

        ' Index 5 is skipped in both blocks and keeps whatever value it had before this call.
        ' Index 11 is only set here, so it stays "0" in final-check mode as well.
        gsShowHideControlsAfrondenDefault(1) = "1"
        gsShowHideControlsAfrondenDefault(2) = "1"
        gsShowHideControlsAfrondenDefault(3) = "1"
        gsShowHideControlsAfrondenDefault(4) = "1"
        gsShowHideControlsAfrondenDefault(6) = "0"
        gsShowHideControlsAfrondenDefault(7) = "0"
        gsShowHideControlsAfrondenDefault(8) = "0"
        gsShowHideControlsAfrondenDefault(9) = "0"
        gsShowHideControlsAfrondenDefault(10) = "0"
        gsShowHideControlsAfrondenDefault(11) = "0"

        gsShowHideControlsProjectgegevensDefault(1) = "1"
        gsShowHideControlsProjectgegevensDefault(2) = "1"
        gsShowHideControlsProjectgegevensDefault(3) = "1"
        gsShowHideControlsProjectgegevensDefault(4) = "1"
        gsShowHideControlsProjectgegevensDefault(5) = "1"

        gsShowHideControlsRuimteDefault(1) = "1"

        gsShowHideControlsBronDefault(1) = "1"
        gsShowHideControlsBronDefault(2) = "1"
        gsShowHideControlsBronDefault(3) = "1"
        gsShowHideControlsBronDefault(4) = "1"

        gsShowHideMenuBarcode(1) = "1"
        gsShowHideMenuBarcode(2) = "1"

        gsShowHideControlsDeskresearchDefault(1) = "1"
        gsShowHideControlsDeskresearchDefault(2) = "1"
        gsShowHideControlsDeskresearchDefault(3) = "1"
        gsShowHideControlsDeskresearchDefault(4) = "1"

        ' Final-check overrides. Entries not listed here keep the inventory defaults above, so
        ' adding a new default here does not reset the others.
        If gsFlagEindcontrole = True Then

            gsTranslationTable = "TaldaTo_Velsavia_Eindcontrole_Translation.dat"
            gsProjectDatabaseSjabloon = "VelsaviaEindcontroleProjectenSjabloon.mdb"
            gsProjectDatabase = "VelsaviaEindcontroleProjecten.mdb"
            gsASBExtension = "ECB"
            ' The ECB extension and the Eindcontrole project type replace ASB and Inventarisatie
            ' together, so files and the APEX project type stay consistent for this mode.
            gsModeProjectTypeApex = RALVORIA_ApeX_Functions.TypeOfASBProject.Eindcontrole

            gsShowHideTabsDefault(1) = "0"
            gsShowHideTabsDefault(2) = "0"
            gsShowHideTabsDefault(3) = "0"
            gsShowHideTabsDefault(4) = "0"
            gsShowHideTabsDefault(5) = "0"
            gsShowHideTabsDefault(6) = "0"
            gsShowHideTabsDefault(7) = "1"
            gsShowHideTabsDefault(8) = "0"
            gsShowHideTabsDefault(9) = "1"
            gsShowHideTabsDefault(10) = "0"
            gsShowHideTabsDefault(11) = "0"
            gsShowHideTabsDefault(12) = "0"
            gsShowHideTabsDefault(13) = "0"
            gsShowHideTabsDefault(14) = "1"
            gsShowHideTabsDefault(15) = "0"
            gsShowHideTabsDefault(16) = "0"
            ' Tab 9 is the only tab that is "1" in both modes.
            gsShowHideTabsDefault(20) = "0"

            gsShowHideMenusDefault(1) = "0"
            gsShowHideMenusDefault(2) = "0"
            gsShowHideMenusDefault(3) = "0"
            gsShowHideMenusDefault(4) = "1"      'View
            gsShowHideMenusDefault(5) = "0"
            gsShowHideMenusDefault(6) = "0"
            gsShowHideMenusDefault(7) = "1"      'Medewerker
            gsShowHideMenusDefault(8) = "0"
            gsShowHideMenusDefault(9) = "1"    'Nieuw
            gsShowHideMenusDefault(10) = "1"
            gsShowHideMenusDefault(11) = "0"

            gsShowHideControlsAfrondenDefault(1) = "0"
            gsShowHideControlsAfrondenDefault(2) = "0"
            gsShowHideControlsAfrondenDefault(3) = "0"
            gsShowHideControlsAfrondenDefault(4) = "0"
            gsShowHideControlsAfrondenDefault(6) = "0"
            gsShowHideControlsAfrondenDefault(7) = "0"
            gsShowHideControlsAfrondenDefault(8) = "1"
            gsShowHideControlsAfrondenDefault(9) = "1"
            gsShowHideControlsAfrondenDefault(10) = "1"

            gsShowHideControlsProjectgegevensDefault(1) = "0"
            gsShowHideControlsProjectgegevensDefault(2) = "1"
            gsShowHideControlsProjectgegevensDefault(3) = "0"
            gsShowHideControlsProjectgegevensDefault(4) = "0"
            gsShowHideControlsProjectgegevensDefault(5) = "1"

            gsShowHideControlsRuimteDefault(1) = "0"

            gsShowHideControlsBronDefault(1) = "0"
            gsShowHideControlsBronDefault(1) = "0"
            gsShowHideControlsBronDefault(2) = "0"
            gsShowHideControlsBronDefault(3) = "0"
            gsShowHideControlsBronDefault(4) = "0"

            gsShowHideMenuBarcode(1) = "0"
            gsShowHideMenuBarcode(2) = "0"

            gsShowHideControlsDeskresearchDefault(1) = "0"
            gsShowHideControlsDeskresearchDefault(2) = "0"
            gsShowHideControlsDeskresearchDefault(3) = "0"
            gsShowHideControlsDeskresearchDefault(4) = "0"

            ' gsCloseViaAfronden is assigned only in final-check mode; in the other modes this
            ' method leaves it unchanged.
            gsCloseViaAfronden = "1"


        End If


        'Algemene module nodig voor de wijze van afsluiten
        gsRALVORIAAlgemeen.Activation = "ACTIVATION_KEY_PLACEHOLDER" ' betekent Taldato met apex
        ' This runs after the mode branches, so the shared settings object receives the final name
        ' chosen above. The data dump path is gsDirConfig joined directly to gsNameLogFile, so the
        ' directory value needs its own trailing separator.
        gsRALVORIAAlgemeen.SoftwareNaam = gsSoftwareNaam
        gsRALVORIAAlgemeen.DatadumpFile = gsDirConfig & gsNameLogFile
        'programma info
        gsVersie = Application.ProductVersion
        ' gsVersieFull keeps the untrimmed product version, while gsVersie is shortened below for
        ' display.
        gsVersieFull = Application.ProductVersion
        'afkorten tot 1.2.1.--> draai versie wijzigt regelmatig
        If gsVersie.EndsWith(".0") Then
            gsVersie = gsVersie.Substring(0, gsVersie.Length - 2)
        End If
        If gsVersie.EndsWith(".0") Then
            gsVersie = gsVersie.Substring(0, gsVersie.Length - 2)
        End If

        Dim arrVersie As String() = Split(gsVersie, ".")
        gsVersie = ""
        For i As Integer = 0 To arrVersie.Length - 1
            ' Stops at the fourth part, so a changing revision number never shows in gsVersie.
            If i >= 3 Then Exit For
            ' The dot is only added between parts, so the result has no leading separator.
            If gsVersie <> "" Then gsVersie &= "."
            gsVersie &= arrVersie(i)
        Next

        ' Default font settings: Tahoma, size 10, regular style, the same in every mode.
        gsFont = "Tahoma"
        gsngSize = 10
        gvStyle = FontStyle.Regular

        gbNietReageren = False     ' nodig voor de nieuwe lijsten en andere dingen 2003-12-09

        ' The ini file is also read from gsDirConfig, with a separate file for final-check mode,
        ' so the two modes keep their saved settings apart.
        If gsFlagEindcontrole Then
            IniFileVelsaviaIni = New iniFile(gsDirConfig & "TaldaTo Velsavia Eindcontrole.ini")
        Else
            IniFileVelsaviaIni = New iniFile(gsDirConfig & "Velsavia.ini")
        End If

        ' These term texts are fixed and do not depend on the mode flags.
        gsTermBeperkingen = "Projectspecifieke beperkingen visuele inspectie"
        gsTermBeschrLocatie = "Locatiebeschrijving"
        gsTermBouwgeschiedenis = "Bouwgeschiedenis"
        gsTermAfwijkingen = "Afwijkingen en onregelmatigheden"
        gsTermOnvolledigOnderzoek = "Motivering onvolledig onderzoek"
        gsTerm0Onderzoek = "Redenering 0-onderzoek"


    End Sub


End Module
