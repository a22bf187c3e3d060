' Part of the Inspectie form, reacting to combo box events. Key presses in two combo boxes are
' swallowed. Any selection change in four combo boxes sets txtOnderwerpAnders from cmbOnderwerp's
' index, then calls SetControlsProjectChange(True, 0).
Imports System.Drawing.Printing
Imports DalneRia
Imports System.Data.Common
Imports System.Net.Security
Imports System.Delegate
Imports System.Windows.Forms.AxHost
Imports System.Drawing.Drawing2D
Imports AForge.Video.DirectShow
Imports MySql.Data.MySqlClient
Imports IxdeRa
Imports RALVORIA.Asbestos
Imports RALVORIA.Asbestos.Messages
Imports System.Windows
Imports CircularProgressBar
Imports RALVORIA.Asbestos.EmailMessages


Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class attach to these controls.
    ''' </summary>
    Friend WithEvents cmdOverzichtitemsDel As Button
    Friend WithEvents cmdOverzichtitemsAdd As Button
    Friend WithEvents lstOverzichtItemsNiet As ListBox
    Friend WithEvents lblOverzichtItemsNiet As Label
    Friend WithEvents lstOverzichtItems As ListBox
    Friend WithEvents lblOverzichtItems As Label
    Friend WithEvents txtOGEnummer As TextBox
    Friend WithEvents lblOGEnummer As Label
    Friend WithEvents OpenProjectfolderToolStripMenuItem As ToolStripMenuItem

	Private Sub ToolStripProgressBar1_Paint(sender As Object, e As PaintEventArgs)

	End Sub

    Private Sub cmbOnderwerp_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbOnderwerp.KeyPress, cmbTimewaxAddReportDateTimeTijd.KeyPress
		'NULL ALLES van cmbtest weghalen. anderz krijg je rare dingen
		e.Handled = True
	End Sub

	Private Sub cmbOnderwerp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOnderwerp.SelectedIndexChanged, cmbPlanningAanvangTijdstip.SelectedIndexChanged, cmbPlanningEindeVerwachtTijdstip.SelectedIndexChanged, cmbTimewaxAddReportDateTimeTijd.SelectedIndexChanged

		'TIMEWAX: WORD GEBRUIKT OM HET ANDERS veld te tonen!! zie ook rutine wp_lvl0_SetControlsProjectChange
		Select Case cmbOnderwerp.SelectedIndex
			Case 4
				txtOnderwerpAnders.Enabled = True
				txtOnderwerpAnders.BackColor = cmbOnderwerp.BackColor
			Case Else
				txtOnderwerpAnders.Enabled = False
				' Index 4 gives cmbOnderwerp's colour; any other index, including -1, gives
				' txtFocusBox's.
				txtOnderwerpAnders.BackColor = txtFocusBox.BackColor
		End Select

        ' Runs after the toggle on every selection change, with fixed arguments.
        SetControlsProjectChange(True, 0)

    End Sub
End Class
