Partial Class Inspectie
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtLAVSZaaknummerProject As System.Windows.Forms.TextBox
    Friend WithEvents btnStandaardTekstenMogelijkAanwezigeToepassingen As System.Windows.Forms.Button
    Friend WithEvents lblLAVSStatusWaarde As System.Windows.Forms.Label
    Friend WithEvents lblLAVSStatus As System.Windows.Forms.Label
    Friend WithEvents lblLAVSCommunicatie As System.Windows.Forms.Label
    Friend WithEvents lstLAVSCommunicatieSchaduw As System.Windows.Forms.ListBox
    Friend WithEvents lstLAVSCommunicatie As System.Windows.Forms.ListView
    Friend WithEvents mnLAVSSluiten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnLAVSCommunicatieBekijken As System.Windows.Forms.Button
    Friend WithEvents btnLAVSCommunicatieVerwijder As System.Windows.Forms.Button
    Friend WithEvents btnStandaardtekstenMonsterRedenNietBemonsterd As System.Windows.Forms.Button
    Friend WithEvents txtMonsterRedenNietBemonsterd As System.Windows.Forms.TextBox
    Friend WithEvents lblMonsterRedenNietBemonsterd As System.Windows.Forms.Label
    Friend WithEvents btnLAVSCommunicatieStatus As System.Windows.Forms.Button
    Friend WithEvents lblBronHoevOudeWaarde As System.Windows.Forms.Label
    Friend WithEvents btnStandaardtekstenBronDestructiefWerken As System.Windows.Forms.Button
    Friend WithEvents lblOpdrachtDestructiefWerkToegestaan As System.Windows.Forms.Label
    Friend WithEvents pnlOpdrachtDestructiefWerkToegestaan As System.Windows.Forms.Panel
    Friend WithEvents optOpdrachtDestructiefWerkToegestaanJa As System.Windows.Forms.RadioButton
    Friend WithEvents optOpdrachtDestructiefWerkToegestaanNee As System.Windows.Forms.RadioButton
    Friend WithEvents btnStandaardtekstenDestructiefWerkUitgevoerdAlgemeen As System.Windows.Forms.Button
    Friend WithEvents txtDestructiefWerkUitgevoerd As System.Windows.Forms.TextBox
    Friend WithEvents lblDestructiefWerkUitgevoerd As System.Windows.Forms.Label
    Friend WithEvents lblDestructiefWerkUitgevoerd1 As System.Windows.Forms.Label
    Friend WithEvents pnlDestructiefWerkUitgevoerd As System.Windows.Forms.Panel
    Friend WithEvents optDestructiefWerkUitgevoerdJa As System.Windows.Forms.RadioButton
    Friend WithEvents optDestructiefWerkUitgevoerdNee As System.Windows.Forms.RadioButton
    Friend WithEvents lblToplaagInspectie As System.Windows.Forms.Label
    Friend WithEvents pnlToplaagInspectie As System.Windows.Forms.Panel
    Friend WithEvents optToplaagInspectieJa As System.Windows.Forms.RadioButton
    Friend WithEvents optToplaagInspectieNee As System.Windows.Forms.RadioButton
    Friend WithEvents tabpageBronAdvies As System.Windows.Forms.TabPage
    Friend WithEvents lstPotentieelRisicovolMaatregelen As System.Windows.Forms.ListBox
    Friend WithEvents pnlPotentieelRisicovol As System.Windows.Forms.Panel
    Friend WithEvents optPotentieelRisicovolJa As System.Windows.Forms.RadioButton
    Friend WithEvents optPotentieelRisicovolNee As System.Windows.Forms.RadioButton
    Friend WithEvents lblPotentieelRisicovol As System.Windows.Forms.Label
    Friend WithEvents lblPotentieelRisicovolMaatregelen As System.Windows.Forms.Label
    Friend WithEvents cmbRuimteVerdieping As System.Windows.Forms.ComboBox
    Friend WithEvents lblRuimteVerdieping As System.Windows.Forms.Label
    Friend WithEvents cmbBronVerdieping As System.Windows.Forms.ComboBox
    Friend WithEvents lblBronVerdieping As System.Windows.Forms.Label
    Friend WithEvents txtBronBarcode As System.Windows.Forms.TextBox
    Friend WithEvents lblBronBarcode As System.Windows.Forms.Label
End Class
