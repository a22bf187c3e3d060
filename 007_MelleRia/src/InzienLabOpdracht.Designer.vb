<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InzienLabOpdracht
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InzienLabOpdracht))
        Me.TXTextControl_Wrd = New AxTx4oleLib.AxTXTextControl()
        Me.DocumentTextControl = New AxTx4oleLib.AxTXTextControl()
        Me.SideRuler = New AxTx4oleLib.AxTXRuler()
        Me.TopRuler = New AxTx4oleLib.AxTXRuler()
        Me.ButtonBar = New AxTx4oleLib.AxTXButtonBar()
        Me.StatusBar = New AxTx4oleLib.AxTXStatusBar()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.SaveDialog = New System.Windows.Forms.SaveFileDialog()
        CType(Me.TXTextControl_Wrd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocumentTextControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SideRuler, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopRuler, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TXTextControl_Wrd
        '
        Me.TXTextControl_Wrd.Location = New System.Drawing.Point(0, 0)
        Me.TXTextControl_Wrd.Name = "TXTextControl_Wrd"
        Me.TXTextControl_Wrd.OcxState = CType(resources.GetObject("TXTextControl_Wrd.OcxState"), System.Windows.Forms.AxHost.State)
        Me.TXTextControl_Wrd.Size = New System.Drawing.Size(100, 50)
        Me.TXTextControl_Wrd.TabIndex = 0
        '
        'DocumentTextControl
        '
        Me.DocumentTextControl.Location = New System.Drawing.Point(147, 77)
        Me.DocumentTextControl.Name = "ResultaatWord"
        Me.DocumentTextControl.OcxState = CType(resources.GetObject("ResultaatWord.OcxState"), System.Windows.Forms.AxHost.State)
        Me.DocumentTextControl.Size = New System.Drawing.Size(678, 551)
        Me.DocumentTextControl.TabIndex = 0
        '
        'SideRuler
        '
        Me.SideRuler.Dock = System.Windows.Forms.DockStyle.Left
        Me.SideRuler.Location = New System.Drawing.Point(0, 77)
        Me.SideRuler.Name = "LineaalV"
        Me.SideRuler.OcxState = CType(resources.GetObject("LineaalV.OcxState"), System.Windows.Forms.AxHost.State)
        Me.SideRuler.Size = New System.Drawing.Size(25, 665)
        Me.SideRuler.TabIndex = 2
        Me.SideRuler.TabStop = False
        '
        'TopRuler
        '
        Me.TopRuler.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopRuler.Location = New System.Drawing.Point(0, 52)
        Me.TopRuler.Name = "LineaalH"
        Me.TopRuler.OcxState = CType(resources.GetObject("LineaalH.OcxState"), System.Windows.Forms.AxHost.State)
        Me.TopRuler.Size = New System.Drawing.Size(966, 25)
        Me.TopRuler.TabIndex = 7
        Me.TopRuler.TabStop = False
        '
        'ButtonBar
        '
        Me.ButtonBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonBar.Location = New System.Drawing.Point(0, 24)
        Me.ButtonBar.Name = "BESReadOnlyToolbar"
        Me.ButtonBar.OcxState = CType(resources.GetObject("BESReadOnlyToolbar.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ButtonBar.Size = New System.Drawing.Size(966, 28)
        Me.ButtonBar.TabIndex = 6
        Me.ButtonBar.TabStop = False
        '
        'StatusBar
        '
        Me.StatusBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusBar.Location = New System.Drawing.Point(25, 720)
        Me.StatusBar.Name = "BESStatusBar"
        Me.StatusBar.OcxState = CType(resources.GetObject("BESStatusBar.OcxState"), System.Windows.Forms.AxHost.State)
        Me.StatusBar.Size = New System.Drawing.Size(941, 22)
        Me.StatusBar.TabIndex = 4
        Me.StatusBar.TabStop = False
        '
        'MenuStrip
        '
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip1"
        Me.MenuStrip.Size = New System.Drawing.Size(966, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'InzienLabOpdracht
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(966, 742)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.SideRuler)
        Me.Controls.Add(Me.DocumentTextControl)
        Me.Controls.Add(Me.TopRuler)
        Me.Controls.Add(Me.ButtonBar)
        Me.Controls.Add(Me.MenuStrip)
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "InzienLabOpdracht"
        Me.Text = "Winbes 2 - Laboratoriumaanvraag"
        CType(Me.TXTextControl_Wrd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocumentTextControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SideRuler, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopRuler, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents TXTextControl_Wrd As AxTx4oleLib.AxTXTextControl
    Friend WithEvents ButtonBar As AxTx4oleLib.AxTXButtonBar
    Friend WithEvents TopRuler As AxTx4oleLib.AxTXRuler
    Friend WithEvents SideRuler As AxTx4oleLib.AxTXRuler
    Friend WithEvents DocumentTextControl As AxTx4oleLib.AxTXTextControl
    Friend WithEvents StatusBar As AxTx4oleLib.AxTXStatusBar
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents SaveDialog As System.Windows.Forms.SaveFileDialog

End Class
