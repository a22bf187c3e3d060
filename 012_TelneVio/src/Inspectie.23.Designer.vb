Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    Friend WithEvents optRemediationConclusionEndOK As System.Windows.Forms.RadioButton
    Friend WithEvents btnStandaardTekstenRemediationConclusionEndRemarks As System.Windows.Forms.Button
    Friend WithEvents txtRemediationConclusionEndRemarks As System.Windows.Forms.TextBox
    Friend WithEvents lblRemediationConclusionEndRemarks As System.Windows.Forms.Label

    Friend WithEvents lblSafetyPrecautions As System.Windows.Forms.Label
    Friend WithEvents pnlSafetyPrecautions As System.Windows.Forms.Panel

    Friend WithEvents optSafetyPrecautionsNOTOK As System.Windows.Forms.RadioButton
    Friend WithEvents optSafetyPrecautionsOK As System.Windows.Forms.RadioButton
    Friend WithEvents btnStandaardtekstenSafetyPrecautionsRemarks As System.Windows.Forms.Button
    Friend WithEvents txtSafetyPrecautionsRemarks As System.Windows.Forms.TextBox
    Friend WithEvents lblSafetyPrecautionsRemarks As System.Windows.Forms.Label

    Friend WithEvents txtECSaneringsbedrijf As System.Windows.Forms.TextBox

    Friend WithEvents btnKISSaneringsbedrijf As System.Windows.Forms.Button
    Friend WithEvents txtECSaneringsbedrijfContactpersoon As System.Windows.Forms.TextBox
    Friend WithEvents lblECSaneringsbedrijfContactpersoon As System.Windows.Forms.Label
    Friend WithEvents txtECSaneringsbedrijfPlaats As System.Windows.Forms.TextBox
    Friend WithEvents lblECSaneringsbedrijfPlaats As System.Windows.Forms.Label
    Friend WithEvents txtECSaneringsbedrijfAdres As System.Windows.Forms.TextBox
    Friend WithEvents lblECSaneringsbedrijfAdres As System.Windows.Forms.Label
    Friend WithEvents tabEindcontroleSub As System.Windows.Forms.TabControl
    Friend WithEvents tabpageEindcontroleSub1 As System.Windows.Forms.TabPage
    Friend WithEvents tabpageEindcontroleSub2 As System.Windows.Forms.TabPage
    Friend WithEvents cmbECRemediationWeather As System.Windows.Forms.ComboBox
    Friend WithEvents lblECRemediationVrijgaveDTA As System.Windows.Forms.Label
    Friend WithEvents pnlECRemediationVrijgaveDTA As System.Windows.Forms.Panel
    Friend WithEvents optECRemediationVrijgaveDTANo As System.Windows.Forms.RadioButton
    Friend WithEvents optECRemediationVrijgaveDTAYes As System.Windows.Forms.RadioButton
    Friend WithEvents lblECRemediationWeather As System.Windows.Forms.Label
    Friend WithEvents txtECRemediationRiskClass As System.Windows.Forms.TextBox
    Friend WithEvents lblECRemediationRiskClass As System.Windows.Forms.Label
    Friend WithEvents lblECRemediationSloopmeldingAanwezig As System.Windows.Forms.Label
    Friend WithEvents pnlECRemediationSloopmeldingAanwezig As System.Windows.Forms.Panel
    Friend WithEvents optECRemediationSloopmeldingAanwezigNo As System.Windows.Forms.RadioButton
    Friend WithEvents optECRemediationSloopmeldingAanwezigYes As System.Windows.Forms.RadioButton
    Friend WithEvents lstEerderUitgevoerdOnderzoekEC As System.Windows.Forms.ListBox
    Friend WithEvents lblEerderUitgevoerdOnderzoekEC As System.Windows.Forms.Label
    Friend WithEvents btnEerderUitgevoerdOnderzoekEC As System.Windows.Forms.Button
    Friend WithEvents lblECRemediationHandbookRemarks As System.Windows.Forms.Label
    Friend WithEvents btnStandaardtekstenECRemediationHandbookRemarks As System.Windows.Forms.Button
    Friend WithEvents txtECRemediationHandbookRemarks As System.Windows.Forms.TextBox
End Class
