<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KeuzelijstDefinitiefVerwijderenData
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KeuzelijstDefinitiefVerwijderenData))
        Me.lstKeuzelijst = New System.Windows.Forms.ListBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lstShadow = New System.Windows.Forms.ListBox()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lstKeuzelijst
        '
        Me.lstKeuzelijst.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstKeuzelijst.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.lstKeuzelijst.ItemHeight = 21
        Me.lstKeuzelijst.Location = New System.Drawing.Point(16, 68)
        Me.lstKeuzelijst.Name = "lstKeuzelijst"
        Me.lstKeuzelijst.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstKeuzelijst.Size = New System.Drawing.Size(662, 235)
        Me.lstKeuzelijst.TabIndex = 3
        '
        'lblHeader
        '
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 11.0!)
        Me.lblHeader.Location = New System.Drawing.Point(17, 7)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(661, 65)
        Me.lblHeader.TabIndex = 2
        Me.lblHeader.Text = resources.GetString("lblHeader.Text")
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Enabled = False
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(523, 312)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(144, 42)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "Verwijderen"
        '
        'lstShadow
        '
        Me.lstShadow.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstShadow.Font = New System.Drawing.Font("Tahoma", 13.0!)
        Me.lstShadow.ItemHeight = 21
        Me.lstShadow.Location = New System.Drawing.Point(576, 97)
        Me.lstShadow.Name = "lstShadow"
        Me.lstShadow.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstShadow.Size = New System.Drawing.Size(662, 172)
        Me.lstShadow.TabIndex = 3
        '
        'btnAnnuleren
        '
        Me.btnAnnuleren.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuleren.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnnuleren.Location = New System.Drawing.Point(334, 312)
        Me.btnAnnuleren.Name = "btnAnnuleren"
        Me.btnAnnuleren.Size = New System.Drawing.Size(144, 42)
        Me.btnAnnuleren.TabIndex = 0
        Me.btnAnnuleren.Text = "Annuleren"
        '
        'KeuzelijstDefinitiefVerwijderenData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(698, 366)
        Me.ControlBox = False
        Me.Controls.Add(Me.lstKeuzelijst)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.Controls.Add(Me.lstShadow)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "KeuzelijstDefinitiefVerwijderenData"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inventarisaties die vervangen mogen worden"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstKeuzelijst As System.Windows.Forms.ListBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lstShadow As System.Windows.Forms.ListBox
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button
End Class
