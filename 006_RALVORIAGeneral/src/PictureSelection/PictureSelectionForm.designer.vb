Imports RALVORIA.General
Namespace Global.PictureSelection
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PictureSelectionForm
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
        Me.Label33 = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.flowpanelPictures = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblLastSelected = New System.Windows.Forms.Label()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.flowpanelPictures.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label33
        '
        Me.Label33.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label33.BackColor = System.Drawing.Color.Black
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(0, 55)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(905, 1)
        Me.Label33.TabIndex = 74
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label33)
        Me.SplitContainer1.Panel1Collapsed = True
        Me.SplitContainer1.Panel1MinSize = 0
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.AutoScroll = True
        Me.SplitContainer1.Panel2.Controls.Add(Me.flowpanelPictures)
        Me.SplitContainer1.Size = New System.Drawing.Size(907, 556)
        Me.SplitContainer1.SplitterDistance = 25
        Me.SplitContainer1.TabIndex = 75
        Me.SplitContainer1.TabStop = False
        '
        'flowpanelPictures
        '
        Me.flowpanelPictures.AllowDrop = True
        Me.flowpanelPictures.AutoScroll = True
        Me.flowpanelPictures.AutoSize = True
        Me.flowpanelPictures.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flowpanelPictures.Controls.Add(Me.lblLastSelected)
        Me.flowpanelPictures.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flowpanelPictures.Location = New System.Drawing.Point(0, 0)
        Me.flowpanelPictures.Name = "flowpanelPictures"
        Me.flowpanelPictures.Size = New System.Drawing.Size(907, 556)
        Me.flowpanelPictures.TabIndex = 16
        '
        'lblLastSelected
        '
        Me.lblLastSelected.AutoSize = True
        Me.lblLastSelected.Location = New System.Drawing.Point(3, 0)
        Me.lblLastSelected.Name = "lblLastSelected"
        Me.lblLastSelected.Size = New System.Drawing.Size(64, 22)
        Me.lblLastSelected.TabIndex = 76
        Me.lblLastSelected.Text = "Label1"
        '
        'PictureSelectionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(907, 556)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "Win_ItemPictures"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Item Pictures"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.flowpanelPictures.ResumeLayout(False)
        Me.flowpanelPictures.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents flowpanelPictures As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblLastSelected As System.Windows.Forms.Label
End Class
End Namespace
