Partial Class Hoofdmenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mnConfiguratieKlaarzettenVoorVerzending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnProgrammaKlaarzettenVoorVerzending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram33 As System.Windows.Forms.ToolStripMenuItem
End Class
