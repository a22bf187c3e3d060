<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKisNotitieAfspraak
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnStandaardNotitiesDelete = New System.Windows.Forms.Button()
        Me.btnStandaardNotitiesAdd = New System.Windows.Forms.Button()
        Me.lstStandaardNotities = New System.Windows.Forms.ListBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblBedrijf = New System.Windows.Forms.Label()
        Me.pnlStandaardNotitiesAfspraken = New System.Windows.Forms.Panel()
        Me.btnSelectStandaardNotitieDocument = New System.Windows.Forms.Button()
        Me.btnStandaardNotitiesDoorvoeren = New System.Windows.Forms.Button()
        Me.btnStandaardNotitiesQuit = New System.Windows.Forms.Button()
        Me.txtStandNotTitel = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtStandNotDocument = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtStandNotOpmerkingen = New System.Windows.Forms.TextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.pnlStandaardNotitiesAfspraken.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnStandaardNotitiesDelete
        '
        Me.btnStandaardNotitiesDelete.Location = New System.Drawing.Point(521, 115)
        Me.btnStandaardNotitiesDelete.Name = "btnStandaardNotitiesDelete"
        Me.btnStandaardNotitiesDelete.Size = New System.Drawing.Size(109, 30)
        Me.btnStandaardNotitiesDelete.TabIndex = 91
        Me.btnStandaardNotitiesDelete.Text = "Verwijderen"
        Me.btnStandaardNotitiesDelete.UseVisualStyleBackColor = True
        '
        'btnStandaardNotitiesAdd
        '
        Me.btnStandaardNotitiesAdd.Location = New System.Drawing.Point(521, 79)
        Me.btnStandaardNotitiesAdd.Name = "btnStandaardNotitiesAdd"
        Me.btnStandaardNotitiesAdd.Size = New System.Drawing.Size(109, 30)
        Me.btnStandaardNotitiesAdd.TabIndex = 90
        Me.btnStandaardNotitiesAdd.Text = "Toevoegen"
        Me.btnStandaardNotitiesAdd.UseVisualStyleBackColor = True
        '
        'lstStandaardNotities
        '
        Me.lstStandaardNotities.FormattingEnabled = True
        Me.lstStandaardNotities.Location = New System.Drawing.Point(189, 81)
        Me.lstStandaardNotities.Name = "lstStandaardNotities"
        Me.lstStandaardNotities.Size = New System.Drawing.Size(324, 108)
        Me.lstStandaardNotities.TabIndex = 89
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(22, 59)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(246, 18)
        Me.Label21.TabIndex = 88
        Me.Label21.Text = "Standaard notities en afspraken"
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Black
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(34, 70)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(600, 1)
        Me.Label22.TabIndex = 93
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(519, 423)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(109, 30)
        Me.btnOk.TabIndex = 94
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(404, 423)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(109, 30)
        Me.btnCancel.TabIndex = 95
        Me.btnCancel.Text = "Anuleren"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblBedrijf
        '
        Me.lblBedrijf.AutoSize = True
        Me.lblBedrijf.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBedrijf.Location = New System.Drawing.Point(12, 23)
        Me.lblBedrijf.Name = "lblBedrijf"
        Me.lblBedrijf.Size = New System.Drawing.Size(63, 20)
        Me.lblBedrijf.TabIndex = 96
        Me.lblBedrijf.Text = "Label1"
        '
        'pnlStandaardNotitiesAfspraken
        '
        Me.pnlStandaardNotitiesAfspraken.BackColor = System.Drawing.Color.Silver
        Me.pnlStandaardNotitiesAfspraken.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.btnSelectStandaardNotitieDocument)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.btnStandaardNotitiesDoorvoeren)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.btnStandaardNotitiesQuit)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.txtStandNotTitel)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.Label52)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.Label50)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.txtStandNotDocument)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.Label53)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.Label51)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.Label49)
        Me.pnlStandaardNotitiesAfspraken.Controls.Add(Me.txtStandNotOpmerkingen)
        Me.pnlStandaardNotitiesAfspraken.Enabled = False
        Me.pnlStandaardNotitiesAfspraken.Location = New System.Drawing.Point(25, 220)
        Me.pnlStandaardNotitiesAfspraken.Name = "pnlStandaardNotitiesAfspraken"
        Me.pnlStandaardNotitiesAfspraken.Size = New System.Drawing.Size(571, 160)
        Me.pnlStandaardNotitiesAfspraken.TabIndex = 97
        '
        'btnSelectStandaardNotitieDocument
        '
        Me.btnSelectStandaardNotitieDocument.Location = New System.Drawing.Point(529, 54)
        Me.btnSelectStandaardNotitieDocument.Name = "btnSelectStandaardNotitieDocument"
        Me.btnSelectStandaardNotitieDocument.Size = New System.Drawing.Size(30, 30)
        Me.btnSelectStandaardNotitieDocument.TabIndex = 97
        Me.btnSelectStandaardNotitieDocument.Text = ".."
        Me.btnSelectStandaardNotitieDocument.UseVisualStyleBackColor = True
        '
        'btnStandaardNotitiesDoorvoeren
        '
        Me.btnStandaardNotitiesDoorvoeren.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardNotitiesDoorvoeren.Location = New System.Drawing.Point(287, 115)
        Me.btnStandaardNotitiesDoorvoeren.Name = "btnStandaardNotitiesDoorvoeren"
        Me.btnStandaardNotitiesDoorvoeren.Size = New System.Drawing.Size(111, 35)
        Me.btnStandaardNotitiesDoorvoeren.TabIndex = 81
        Me.btnStandaardNotitiesDoorvoeren.Text = "Doorvoeren"
        Me.btnStandaardNotitiesDoorvoeren.UseVisualStyleBackColor = True
        '
        'btnStandaardNotitiesQuit
        '
        Me.btnStandaardNotitiesQuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStandaardNotitiesQuit.Location = New System.Drawing.Point(413, 114)
        Me.btnStandaardNotitiesQuit.Name = "btnStandaardNotitiesQuit"
        Me.btnStandaardNotitiesQuit.Size = New System.Drawing.Size(111, 35)
        Me.btnStandaardNotitiesQuit.TabIndex = 82
        Me.btnStandaardNotitiesQuit.Text = "Annuleren"
        Me.btnStandaardNotitiesQuit.UseVisualStyleBackColor = True
        '
        'txtStandNotTitel
        '
        Me.txtStandNotTitel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStandNotTitel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStandNotTitel.Location = New System.Drawing.Point(162, 31)
        Me.txtStandNotTitel.Name = "txtStandNotTitel"
        Me.txtStandNotTitel.Size = New System.Drawing.Size(364, 24)
        Me.txtStandNotTitel.TabIndex = 74
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(11, 33)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(148, 18)
        Me.Label52.TabIndex = 73
        Me.Label52.Text = "Titel:"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(8, 13)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(170, 18)
        Me.Label50.TabIndex = 72
        Me.Label50.Text = "Toevoegen document"
        '
        'txtStandNotDocument
        '
        Me.txtStandNotDocument.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStandNotDocument.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStandNotDocument.Location = New System.Drawing.Point(162, 57)
        Me.txtStandNotDocument.Name = "txtStandNotDocument"
        Me.txtStandNotDocument.Size = New System.Drawing.Size(364, 24)
        Me.txtStandNotDocument.TabIndex = 76
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.Black
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(74, 21)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(490, 1)
        Me.Label53.TabIndex = 96
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(11, 59)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(148, 18)
        Me.Label51.TabIndex = 75
        Me.Label51.Text = "Document:"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(11, 85)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(148, 18)
        Me.Label49.TabIndex = 78
        Me.Label49.Text = "Opmerkingen:"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtStandNotOpmerkingen
        '
        Me.txtStandNotOpmerkingen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStandNotOpmerkingen.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStandNotOpmerkingen.Location = New System.Drawing.Point(162, 83)
        Me.txtStandNotOpmerkingen.Name = "txtStandNotOpmerkingen"
        Me.txtStandNotOpmerkingen.Size = New System.Drawing.Size(364, 24)
        Me.txtStandNotOpmerkingen.TabIndex = 79
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmKisNotitieAfspraak
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 465)
        Me.Controls.Add(Me.pnlStandaardNotitiesAfspraken)
        Me.Controls.Add(Me.lblBedrijf)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnStandaardNotitiesDelete)
        Me.Controls.Add(Me.btnStandaardNotitiesAdd)
        Me.Controls.Add(Me.lstStandaardNotities)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label22)
        Me.Name = "frmKisNotitieAfspraak"
        Me.Text = "frmKisNotitieAfspraak"
        Me.pnlStandaardNotitiesAfspraken.ResumeLayout(False)
        Me.pnlStandaardNotitiesAfspraken.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnStandaardNotitiesDelete As System.Windows.Forms.Button
    Friend WithEvents btnStandaardNotitiesAdd As System.Windows.Forms.Button
    Friend WithEvents lstStandaardNotities As System.Windows.Forms.ListBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblBedrijf As System.Windows.Forms.Label
    Friend WithEvents pnlStandaardNotitiesAfspraken As System.Windows.Forms.Panel
    Friend WithEvents btnSelectStandaardNotitieDocument As System.Windows.Forms.Button
    Friend WithEvents btnStandaardNotitiesDoorvoeren As System.Windows.Forms.Button
    Friend WithEvents btnStandaardNotitiesQuit As System.Windows.Forms.Button
    Friend WithEvents txtStandNotTitel As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtStandNotDocument As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents txtStandNotOpmerkingen As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
