' Defines a Windows Forms form whose constructor calls InitializeComponent and whose Dispose
' override releases the component container before the base form. It holds WithEvents fields for
' radio buttons, labels, text boxes, buttons, a check box and a toolstrip button. It also holds
' private state: flags, a mode string, three backcolor strings and a screen index.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Deskresearchbronnen
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs if disposing the component container
        ' throws.
        Try
            ' Components are disposed only on an explicit Dispose call (disposing True), and only
            ' if a container was ever assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to these controls with Handles clauses, and Friend lets
    ''' other code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents optGevalideerdJa As System.Windows.Forms.RadioButton
    Friend WithEvents lblGevalideerd As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnEditRALVORIAMarker As System.Windows.Forms.Button
    Friend WithEvents lblJaar As System.Windows.Forms.Label
    Friend WithEvents txtJaar As System.Windows.Forms.TextBox
    Friend WithEvents tstrProjectTekeningenShowOnScreenDR As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblbgverbouwingsjaar As System.Windows.Forms.Label
    Friend WithEvents lblbgMogelijkeVelsavia As System.Windows.Forms.Label
    Friend WithEvents lblbgEerdereSanering As System.Windows.Forms.Label
    Friend WithEvents lblbgEerdereInventarisatie As System.Windows.Forms.Label
    Friend WithEvents lblbgPlannen As System.Windows.Forms.Label
    Friend WithEvents txtbgVerbouwingsJaar As System.Windows.Forms.TextBox
    Friend WithEvents txtbgMogelijkeVelsavia As System.Windows.Forms.TextBox
    Friend WithEvents txtbgPlannen As System.Windows.Forms.TextBox
    Friend WithEvents btnStandaardTekstenEerdereInventarisatie As System.Windows.Forms.Button
    Friend WithEvents txtbgEerdereInventarisatie As System.Windows.Forms.TextBox
    Friend WithEvents btnStandaardTekstenEerdereSanering As System.Windows.Forms.Button
    Friend WithEvents txtbgEerdereSanering As System.Windows.Forms.TextBox
    Friend WithEvents chkbbgGeenInfo As System.Windows.Forms.CheckBox
    Friend WithEvents lblbgGeenInfo As System.Windows.Forms.Label

    ''' <summary>
    ''' The form starts with lbStartup True, in "EDIT" mode, with lbChanged and lbVerwijderd False
    ''' and liStartupScreenIndex at -1.
    ''' </summary>
    Private lbStartup As Boolean = True
    Private lsModus As String = "EDIT"                  'Formulier staat in EDIT modus (vullen)
    Private lbChanged As Boolean = False                'Wordt gezet als form verandert
    Private lbVerwijderd As Boolean = False             'wordt gezet bij verwijderen item uit treeview
    ''' <summary>
    ''' These three backcolor strings have no initializer, so they hold Nothing until assigned.
    ''' </summary>
    Private lsBackcolorVerplichtWerkvoorbereiding As String
    Private lsBackcolorVerplichtInventarisatie As String
    Private lsBackcolorVerplichtRapportage As String
    Private liStartupScreenIndex As Integer = -1

End Class
