Partial Class Hoofdmenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents tabSelectieProjecten As System.Windows.Forms.TabControl
    Friend WithEvents tabpageProjectenActief As System.Windows.Forms.TabPage
    Friend WithEvents tabpageProjectenArchief As System.Windows.Forms.TabPage
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents BestandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RapportageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnOpenen As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ProjectenBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents grdvProjects As System.Windows.Forms.DataGridView
    Friend WithEvents TaldaToExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnNieuw As System.Windows.Forms.Button
    Friend WithEvents mnProject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnProjectKopieren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnProjectNieuw As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfiguratieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstrpMnMeldingsformulier As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnProjectCommuniceren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnProjectScheidingComm As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnProjectCommunicerenAlleenOntvangen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents grdvInventarisatiesArchief As System.Windows.Forms.DataGridView
    Friend WithEvents mnProjectKlaarzettenVoorVerzending As System.Windows.Forms.ToolStripMenuItem
End Class
