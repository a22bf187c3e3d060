Partial Class Hoofdmenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnKlaarzettenProgram34 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram35 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgram13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig34 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfig35 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenConfigAlle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnKlaarzettenProgramAlle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sepConfiguratieKlaarzettenVoorVerzending As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents mnLAVSConfiguratie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnEMail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnEmailSend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnEmailSummary As System.Windows.Forms.ToolStripMenuItem
End Class
