Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbECBouwdeel10 As System.Windows.Forms.ComboBox
    Friend WithEvents optECBouwdeelNo10 As System.Windows.Forms.RadioButton
    Friend WithEvents optECBouwdeelYes10 As System.Windows.Forms.RadioButton
    Friend WithEvents lblECBouwdeel9 As System.Windows.Forms.Label
    Friend WithEvents pnlECBouwdeel9 As System.Windows.Forms.Panel
    Friend WithEvents txtECBouwdeel9 As System.Windows.Forms.TextBox
    Friend WithEvents cmbECBouwdeel9 As System.Windows.Forms.ComboBox
    Friend WithEvents optECBouwdeelNo9 As System.Windows.Forms.RadioButton
    Friend WithEvents optECBouwdeelYes9 As System.Windows.Forms.RadioButton
    Friend WithEvents lblECBouwdeel8 As System.Windows.Forms.Label
    Friend WithEvents pnlECBouwdeel8 As System.Windows.Forms.Panel
    Friend WithEvents txtECBouwdeel8 As System.Windows.Forms.TextBox
    Friend WithEvents cmbECBouwdeel8 As System.Windows.Forms.ComboBox
    Friend WithEvents optECBouwdeelNo8 As System.Windows.Forms.RadioButton
    Friend WithEvents optECBouwdeelYes8 As System.Windows.Forms.RadioButton
    Friend WithEvents lblECBouwdeel7 As System.Windows.Forms.Label
    Friend WithEvents pnlECBouwdeel7 As System.Windows.Forms.Panel
    Friend WithEvents txtECBouwdeel7 As System.Windows.Forms.TextBox
    Friend WithEvents cmbECBouwdeel7 As System.Windows.Forms.ComboBox
    Friend WithEvents optECBouwdeelNo7 As System.Windows.Forms.RadioButton
    Friend WithEvents optECBouwdeelYes7 As System.Windows.Forms.RadioButton
    Friend WithEvents lblECBouwdeel6 As System.Windows.Forms.Label
    Friend WithEvents lblECBouwdeel4 As System.Windows.Forms.Label
    Friend WithEvents pnlECBouwdeel6 As System.Windows.Forms.Panel
    Friend WithEvents txtECBouwdeel6 As System.Windows.Forms.TextBox
    Friend WithEvents cmbECBouwdeel6 As System.Windows.Forms.ComboBox
    Friend WithEvents optECBouwdeelNo6 As System.Windows.Forms.RadioButton
    Friend WithEvents optECBouwdeelYes6 As System.Windows.Forms.RadioButton
    Friend WithEvents pnlECBouwdeel4 As System.Windows.Forms.Panel
    Friend WithEvents txtECBouwdeel4 As System.Windows.Forms.TextBox
    Friend WithEvents cmbECBouwdeel4 As System.Windows.Forms.ComboBox
    Friend WithEvents optECBouwdeelNo4 As System.Windows.Forms.RadioButton
    Friend WithEvents optECBouwdeelYes4 As System.Windows.Forms.RadioButton
    Friend WithEvents lblECBouwdeel5 As System.Windows.Forms.Label
    Friend WithEvents lblECBouwdeel3 As System.Windows.Forms.Label
    Friend WithEvents pnlECBouwdeel5 As System.Windows.Forms.Panel
    Friend WithEvents txtECBouwdeel5 As System.Windows.Forms.TextBox
    Friend WithEvents cmbECBouwdeel5 As System.Windows.Forms.ComboBox
    Friend WithEvents optECBouwdeelNo5 As System.Windows.Forms.RadioButton
    Friend WithEvents optECBouwdeelYes5 As System.Windows.Forms.RadioButton
    Friend WithEvents pnlECBouwdeel3 As System.Windows.Forms.Panel
End Class
