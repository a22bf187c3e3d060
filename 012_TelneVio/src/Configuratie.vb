' Part of a settings dialog built on Windows Forms that only declares the form's state and
' controls: a mode string, a file name and folder name, check boxes, radio buttons and buttons
' spread over the tab pages of TabControl1, open-file and folder-browse dialogs, and two arrays
' with integer fields declared beside them. Behaviour lives in the other parts of the partial
' class.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Data.OracleClient
Imports Oracle.ManagedDataAccess.Client
Imports System.Threading
Imports RALVORIA.APEX
Imports System.Drawing.Text

Partial Public Class Configuratie
    Inherits System.Windows.Forms.Form

    Private lsModusEnd As String ' String die aangeeft op welke manier dit formulier gebruikt wordt. 
    Private openFileName As String
    Private folderName As String

    ''' <summary>
    ''' Container in which the Windows Forms designer pattern places non-visual components so they
    ''' are disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive these controls' events; assigning a new
    ''' object to such a field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TabAlgemeen As System.Windows.Forms.TabPage
    Friend WithEvents chkHandhaafVMmonstersBijKopie As System.Windows.Forms.CheckBox
    Friend WithEvents chkValideerVisueelMonsterBijDubbeleMonstercodes As System.Windows.Forms.CheckBox
    Friend WithEvents chkVerwijderUitArchiefDirectVolledigVerwijderen As System.Windows.Forms.CheckBox
    Friend WithEvents chkVoortgangTonenOpenenProjecten As System.Windows.Forms.CheckBox
    Friend WithEvents chkConfigRuimteKlapAltijdOpen As System.Windows.Forms.CheckBox
    Friend WithEvents chkVerwijsMateriaalmonstersAlsVMBijKopie As System.Windows.Forms.CheckBox
    Friend WithEvents chkMenuOntvangen As System.Windows.Forms.CheckBox
    Friend WithEvents chkMenuVerzenden As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' These three are RadioButton controls despite the chk prefix, so they exclude one another
    ''' only among buttons that share the same parent container.
    ''' </summary>
    Friend WithEvents chkSoftKeyboardBoth As System.Windows.Forms.RadioButton
    Friend WithEvents chkSoftKeyboardShowNo As System.Windows.Forms.RadioButton
    Friend WithEvents chkSoftKeyboardShowOnly As System.Windows.Forms.RadioButton
    Friend WithEvents chkCloseViaAfronden As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkVerplichtSelecterenHoofdgroepAspekt As System.Windows.Forms.CheckBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabVerplichtingen As System.Windows.Forms.TabPage
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents chbDisableCommitmentFotos As System.Windows.Forms.CheckBox
    Friend WithEvents btnRecycleComm As System.Windows.Forms.Button
    Friend WithEvents TabDiversen As System.Windows.Forms.TabPage
    Friend WithEvents btnKIS2 As System.Windows.Forms.Button
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog

    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

    Private liNrStandaardNotities As Integer
    ''' <summary>
    ''' Declared with empty parentheses, this array is Nothing until ReDim or an assignment sizes
    ''' it, so reads before that fail.
    ''' </summary>
    Private lsStandaardNotities() As StandaardNotities
    Private liNrLaboratoria As Integer
    ''' <summary>
    ''' Same as above: Nothing until it is sized or assigned.
    ''' </summary>
    Private lsLaboratoria() As DefLaboratoria

End Class
