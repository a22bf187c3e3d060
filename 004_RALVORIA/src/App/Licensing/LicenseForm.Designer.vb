Option Strict On
Option Explicit On
Namespace App.Licensing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicenseForm))
        Me.AxCryptoLicense1 = New AxLogicNPLicensing.AxCryptoLicense()
        CType(Me.AxCryptoLicense1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AxCryptoLicense1
        '
        Me.AxCryptoLicense1.Enabled = True
        Me.AxCryptoLicense1.Location = New System.Drawing.Point(89, 109)
        Me.AxCryptoLicense1.Name = "AxCryptoLicense1"
        Me.AxCryptoLicense1.OcxState = CType(resources.GetObject("AxCryptoLicense1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxCryptoLicense1.Size = New System.Drawing.Size(32, 32)
        Me.AxCryptoLicense1.TabIndex = 0
        '
        'LicenseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Controls.Add(Me.AxCryptoLicense1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LicenseForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Splash Screen"
        CType(Me.AxCryptoLicense1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AxCryptoLicense1 As AxLogicNPLicensing.AxCryptoLicense
End Class
End Namespace
