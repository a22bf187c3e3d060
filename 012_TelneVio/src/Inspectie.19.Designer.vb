Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtBouwlagen As System.Windows.Forms.TextBox
    Friend WithEvents lblAanpakVervolg As System.Windows.Forms.Label
    Friend WithEvents cmbAanpakVervolg As System.Windows.Forms.ComboBox
    Friend WithEvents btnStandaardTekstenSamenvattingVooronderzoek As System.Windows.Forms.Button
    Friend WithEvents txtSamenvattingVooronderzoek As System.Windows.Forms.TextBox
    Friend WithEvents lblSamenvattingVooronderzoek As System.Windows.Forms.Label
    Friend WithEvents btnEerderUitgevoerdOnderzoek As System.Windows.Forms.Button
    Friend WithEvents lstEerderUitgevoerdOnderzoek As System.Windows.Forms.ListBox
    Friend WithEvents lblEerderUitgevoerdOnderzoek As System.Windows.Forms.Label
    Friend WithEvents lstEerderUitgevoerdOnderzoekSchaduw As System.Windows.Forms.ListBox
    Friend WithEvents cmbBronFunctie As System.Windows.Forms.ComboBox
    Friend WithEvents lblBronFunctie As System.Windows.Forms.Label
    Friend WithEvents lblGebruikers As System.Windows.Forms.Label
    Friend WithEvents txtGebruikers As System.Windows.Forms.TextBox
    Friend WithEvents lblKadastraleGegevens As System.Windows.Forms.Label
    Friend WithEvents txtKadastraleGegevens As System.Windows.Forms.TextBox
    Friend WithEvents lblOppervlakteBebouwd2 As System.Windows.Forms.Label
    Friend WithEvents lblOppervlakteBebouwd As System.Windows.Forms.Label
    Friend WithEvents txtOppervlakteBebouwd As System.Windows.Forms.TextBox
    Friend WithEvents lblOppervlakteLocatie2 As System.Windows.Forms.Label
    Friend WithEvents lblOppervlakteLocatie As System.Windows.Forms.Label
    Friend WithEvents txtOppervlakteLocatie As System.Windows.Forms.TextBox
    Friend WithEvents tabpageAnalyseopdrachten As System.Windows.Forms.TabPage
    Friend WithEvents lblAnalyseopdrachten As System.Windows.Forms.Label
    Friend WithEvents btnAnalyseopdrachtAdd As System.Windows.Forms.Button
    Friend WithEvents lstAnalyseopdrachtenShadow As System.Windows.Forms.ListBox
    Friend WithEvents lstAnalyseopdrachten As System.Windows.Forms.ListView
    Friend WithEvents chkBronTechnischeInstallatie As System.Windows.Forms.CheckBox
    Friend WithEvents lblBronBouwjaar As System.Windows.Forms.Label
    Friend WithEvents lblBronTechnischeInstallatie As System.Windows.Forms.Label
    Friend WithEvents pnlBronAsbesthoudend As System.Windows.Forms.Panel
    Friend WithEvents optBronAsbesthoudendJa As System.Windows.Forms.RadioButton
    Friend WithEvents optBronAsbesthoudendNee As System.Windows.Forms.RadioButton
    Friend WithEvents lblBronVelsaviaHoudend As System.Windows.Forms.Label
    Friend WithEvents dgvBronMonsters As System.Windows.Forms.DataGridView
    Friend WithEvents lstMonsterFotosAll As System.Windows.Forms.ListBox
    Friend WithEvents lstMonsterFotosDeleted As System.Windows.Forms.ListBox
    Friend WithEvents lstMonsterDelete As System.Windows.Forms.ListBox
    Friend WithEvents tmrGezamenlijkeFotoMapUitlezen As System.Windows.Forms.Timer
    Friend WithEvents tstrpMnToonLabopdrachten As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAnalyseopdrachtReSend As System.Windows.Forms.Button
End Class
