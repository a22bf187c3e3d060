<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportUitBestaandProject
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportUitBestaandProject))
        Me.ProjectenBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ctxMenuEmpty = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnQuit = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.grdvProjects = New System.Windows.Forms.DataGridView
        Me.btnSelecteer = New System.Windows.Forms.Button
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.btnFilteren = New System.Windows.Forms.Button
        Me.lblFilteren = New System.Windows.Forms.Label
        Me.txtFilteren = New System.Windows.Forms.TextBox
        Me.chkFilterenArchief = New System.Windows.Forms.CheckBox
        CType(Me.ProjectenBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdvProjects, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctxMenuEmpty
        '
        Me.ctxMenuEmpty.Name = "ctxMenuEmpty"
        Me.ctxMenuEmpty.Size = New System.Drawing.Size(61, 4)
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuit.Location = New System.Drawing.Point(886, 687)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(110, 31)
        Me.btnQuit.TabIndex = 7
        Me.btnQuit.Text = "Annuleren"
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(544, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(637, 24)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "LET OP BREEDTE VAN GRID MOET ALTIJD 1002 BLIJVEN!!!!!!!!!!!!"
        Me.Label2.Visible = False
        '
        'grdvProjects
        '
        Me.grdvProjects.AllowUserToAddRows = False
        Me.grdvProjects.AllowUserToDeleteRows = False
        Me.grdvProjects.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdvProjects.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdvProjects.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdvProjects.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdvProjects.Font = My.MySettings.Default.Standard
        Me.grdvProjects.Location = New System.Drawing.Point(3, 106)
        Me.grdvProjects.MultiSelect = False
        Me.grdvProjects.Name = "grdvProjects"
        Me.grdvProjects.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdvProjects.Size = New System.Drawing.Size(1004, 575)
        Me.grdvProjects.TabIndex = 5
        Me.grdvProjects.TabStop = False
        '
        'btnSelecteer
        '
        Me.btnSelecteer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelecteer.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelecteer.Location = New System.Drawing.Point(752, 687)
        Me.btnSelecteer.Name = "btnSelecteer"
        Me.btnSelecteer.Size = New System.Drawing.Size(110, 31)
        Me.btnSelecteer.TabIndex = 6
        Me.btnSelecteer.Text = "Selecteren"
        Me.btnSelecteer.UseVisualStyleBackColor = True
        '
        'btnFilteren
        '
        Me.btnFilteren.Enabled = False
        Me.btnFilteren.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilteren.Location = New System.Drawing.Point(439, 24)
        Me.btnFilteren.Name = "btnFilteren"
        Me.btnFilteren.Size = New System.Drawing.Size(85, 29)
        Me.btnFilteren.TabIndex = 2
        Me.btnFilteren.Text = "Filteren"
        Me.btnFilteren.UseVisualStyleBackColor = True
        '
        'lblFilteren
        '
        Me.lblFilteren.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilteren.Location = New System.Drawing.Point(12, 28)
        Me.lblFilteren.Name = "lblFilteren"
        Me.lblFilteren.Size = New System.Drawing.Size(111, 21)
        Me.lblFilteren.TabIndex = 0
        Me.lblFilteren.Text = "Filterterm:"
        Me.lblFilteren.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFilteren
        '
        Me.txtFilteren.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilteren.Location = New System.Drawing.Point(129, 26)
        Me.txtFilteren.MaxLength = 80
        Me.txtFilteren.Name = "txtFilteren"
        Me.txtFilteren.Size = New System.Drawing.Size(304, 24)
        Me.txtFilteren.TabIndex = 1
        '
        'chkFilterenArchief
        '
        Me.chkFilterenArchief.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFilterenArchief.Location = New System.Drawing.Point(129, 59)
        Me.chkFilterenArchief.Name = "chkFilterenArchief"
        Me.chkFilterenArchief.Size = New System.Drawing.Size(395, 27)
        Me.chkFilterenArchief.TabIndex = 3
        Me.chkFilterenArchief.Text = "Ook zoeken in het archief"
        Me.chkFilterenArchief.UseVisualStyleBackColor = True
        '
        'ImportUitBestaandProject
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.chkFilterenArchief)
        Me.Controls.Add(Me.btnFilteren)
        Me.Controls.Add(Me.lblFilteren)
        Me.Controls.Add(Me.txtFilteren)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSelecteer)
        Me.Controls.Add(Me.grdvProjects)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(650, 350)
        Me.Name = "ImportUitBestaandProject"
        Me.Text = "TaldaTo Velsavia SC540 - Project selectie"
        CType(Me.ProjectenBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdvProjects, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSelecteer As System.Windows.Forms.Button
    Friend WithEvents ProjectenBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents grdvProjects As System.Windows.Forms.DataGridView
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ctxMenuEmpty As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnFilteren As System.Windows.Forms.Button
    Friend WithEvents lblFilteren As System.Windows.Forms.Label
    Friend WithEvents txtFilteren As System.Windows.Forms.TextBox
    Friend WithEvents chkFilterenArchief As System.Windows.Forms.CheckBox

End Class
