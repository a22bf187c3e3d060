Partial Class frmLabOpdracht
    Inherits System.Windows.Forms.Form

    Friend WithEvents fileMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
