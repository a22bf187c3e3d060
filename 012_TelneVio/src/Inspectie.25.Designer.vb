Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtECOpname5 As System.Windows.Forms.TextBox
    Friend WithEvents optECOpnameNo5 As System.Windows.Forms.RadioButton
    Friend WithEvents optECOpnameYes5 As System.Windows.Forms.RadioButton
    Friend WithEvents lblECOpname3 As System.Windows.Forms.Label
    Friend WithEvents pnlECOpname4 As System.Windows.Forms.Panel
    Friend WithEvents txtECOpname4 As System.Windows.Forms.TextBox
    Friend WithEvents optECOpnameNo4 As System.Windows.Forms.RadioButton
    Friend WithEvents optECOpnameYes4 As System.Windows.Forms.RadioButton
    Friend WithEvents pnlECOpname3 As System.Windows.Forms.Panel
    Friend WithEvents txtECOpname3 As System.Windows.Forms.TextBox
    Friend WithEvents optECOpnameNo3 As System.Windows.Forms.RadioButton
    Friend WithEvents optECOpnameYes3 As System.Windows.Forms.RadioButton
    Friend WithEvents tabpageBronEindcontroleLocatieBouwdeel As System.Windows.Forms.TabPage
    Friend WithEvents pnlECBouwdeel1 As System.Windows.Forms.Panel
    Friend WithEvents lblECBouwdeel1 As System.Windows.Forms.Label
    Friend WithEvents cmbECBouwdeel1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblECBouwdeelResult As System.Windows.Forms.Label
    Friend WithEvents optECBouwdeelNo1 As System.Windows.Forms.RadioButton
    Friend WithEvents optECBouwdeelYes1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtECBouwdeel1 As System.Windows.Forms.TextBox
    Friend WithEvents lblECBouwdeel2 As System.Windows.Forms.Label
    Friend WithEvents pnlECBouwdeel2 As System.Windows.Forms.Panel
    Friend WithEvents txtECBouwdeel2 As System.Windows.Forms.TextBox
    Friend WithEvents cmbECBouwdeel2 As System.Windows.Forms.ComboBox
    Friend WithEvents optECBouwdeelNo2 As System.Windows.Forms.RadioButton
    Friend WithEvents optECBouwdeelYes2 As System.Windows.Forms.RadioButton
    Friend WithEvents lblECBouwdeelAvailable As System.Windows.Forms.Label
    Friend WithEvents lblECBouwdeel12 As System.Windows.Forms.Label
    Friend WithEvents pnlECBouwdeel12 As System.Windows.Forms.Panel
    Friend WithEvents txtECBouwdeel12 As System.Windows.Forms.TextBox
    Friend WithEvents cmbECBouwdeel12 As System.Windows.Forms.ComboBox
    Friend WithEvents optECBouwdeelNo12 As System.Windows.Forms.RadioButton
    Friend WithEvents optECBouwdeelYes12 As System.Windows.Forms.RadioButton
    Friend WithEvents lblECBouwdeel11 As System.Windows.Forms.Label
    Friend WithEvents pnlECBouwdeel11 As System.Windows.Forms.Panel
    Friend WithEvents txtECBouwdeel11 As System.Windows.Forms.TextBox
    Friend WithEvents cmbECBouwdeel11 As System.Windows.Forms.ComboBox
    Friend WithEvents optECBouwdeelNo11 As System.Windows.Forms.RadioButton
    Friend WithEvents optECBouwdeelYes11 As System.Windows.Forms.RadioButton
    Friend WithEvents lblECBouwdeel10 As System.Windows.Forms.Label
    Friend WithEvents pnlECBouwdeel10 As System.Windows.Forms.Panel
    Friend WithEvents txtECBouwdeel10 As System.Windows.Forms.TextBox
End Class
