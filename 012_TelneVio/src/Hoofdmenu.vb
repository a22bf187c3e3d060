' Declares the state half of a Windows Forms main window as a partial class: a network client and
' byte buffer, parameter and path strings, a few public fields that outside code can read or set,
' and the form's menu items, toolbar buttons and other controls. No logic runs here, since every
' member is a field. The reference-type fields stay Nothing until other code assigns them. Because
' the class is Partial, its other declarations of Hoofdmenu share these fields as one type. The
' WithEvents declarations let methods in that type attach to control events through Handles
' clauses.
Imports MelleRia.Statics
Imports Microsoft.Office.Interop
Imports RALVORIA.Applications
Imports RALVORIA.VelsaviaProjectenDB
Imports RALVORIA.General
Imports System.Threading.Thread
Imports System.Runtime.InteropServices
Imports IxdeRa
Imports IxdeRa.CommunicatieModule
Imports RALVORIA.Asbestos
Imports RALVORIA.Applications.ApplicationModule
Imports WinFormAnimation

''' <summary>
''' Public Class Hoofdmenu
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Hoofdmenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without New, so it is Nothing until a client object is assigned; any member access
    ''' before that throws a NullReferenceException.
    ''' </summary>
    Dim client As System.Net.Sockets.TcpClient
    ''' <summary>
    ''' Byte array with no size given; it must be created or assigned before indexing, and its
    ''' length is whatever the assigning code supplies.
    ''' </summary>
    Dim data As Byte()
    ''' <summary>
    ''' String array declared without bounds, so it holds Nothing rather than an empty array until
    ''' assigned; check for Nothing before reading its Length.
    ''' </summary>
    Dim parms() As String
    Dim A As String

    ''' <summary>
    ''' Both path strings start as Nothing until assigned, so string methods called on them fail
    ''' before then.
    ''' </summary>
    Dim DatabasePath As String
    Dim ServerProgramPath As String

    ''' <summary>
    ''' Public, so code outside the form can read or reset it; an unassigned DateTime is
    ''' DateTime.MinValue, and an elapsed-time calculation made before this is set would start from
    ''' that value.
    ''' </summary>
    Public gdStartTime As DateTime
    ''' <summary>
    ''' Public flag that defaults to False; as a plain field, setting it has no effect by itself and
    ''' matters only to code that reads it.
    ''' </summary>
    Public gbNietReagerenComm As Boolean
    ''' <summary>
    ''' Public reference to a Voortgang instance, Nothing until some code stores one, so callers
    ''' sharing it must check for Nothing first.
    ''' </summary>
    Public lvVoortgangTemp As Voortgang

    ''' <summary>
    ''' Private container field, reachable only from this class's own partial declarations.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new object to a WithEvents field moves the handlers bound by Handles clauses
    ''' from the old object to the new one, and assigning Nothing detaches them.
    ''' </summary>
    Private WithEvents mnProjectOpenen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnProjectVerwijderen As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnConfigConfiguratie As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnFileClose As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Friend rather than Private, so other types in the same assembly can reach this item while
    ''' the neighbouring fields stay private to the form.
    ''' </summary>
    Friend WithEvents mnMelding As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnMeldingsformulierAanmaken As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnProjectArchiveren As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnProjectDeArchiveren As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnMeldingsformulierenPerEmailVerzonden As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tstrpMnProjectToevoegen As System.Windows.Forms.ToolStripButton
    Private WithEvents tstrpMnProjectVerwijderen As System.Windows.Forms.ToolStripButton
    Private WithEvents tstrpMnProjectKopieren As System.Windows.Forms.ToolStripButton
    Private WithEvents tstrpMnProjectOpenen As System.Windows.Forms.ToolStripButton
    Private WithEvents tstrpMnConfiguration As System.Windows.Forms.ToolStripButton
    Private WithEvents tstrpProjectArchiveren As System.Windows.Forms.ToolStripButton
    Private WithEvents LicentieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents InformatieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private WithEvents mnFileOverzichtControleren As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Thirty-five separately numbered fields rather than a collection: each is its own WithEvents
    ''' member, so a handler must name every item it serves in its Handles clause, and adding
    ''' another item means declaring another field here.
    ''' </summary>
    Private WithEvents mnKlaarzetten1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten3 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten4 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten5 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten6 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten7 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten8 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten9 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten10 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten11 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten12 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten13 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten14 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten15 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten16 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten17 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten18 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten19 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten20 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten21 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten22 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten23 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten24 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten25 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten26 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten27 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten28 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten29 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten30 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten31 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten32 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten33 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten34 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnKlaarzetten35 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnLabopdrachten As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnLabopdrachtenOverzichtNietVerzonden As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tstrpLabopdrachtenOverzichtNietVerzonden As System.Windows.Forms.ToolStripButton
    Private WithEvents mnProjectOpenProjectfolder As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnFileDefinitiefVerwijderenVerwijderdeProjecten As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mnFileSeparator1 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' From here on the fields are Friend, so code elsewhere in the assembly can read or replace
    ''' these controls, and a replacement still moves any Handles-bound events to the new object.
    ''' </summary>
    Friend WithEvents mnProjectOphalenAPEX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnApex2ASBForTest As System.Windows.Forms.Button
    Friend WithEvents tstrpEmailNotSent As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnProjectImporterenAPEX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tstrpSepSendReceive As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstrpProjectCommuniceren As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstrpProjectCommunicerenAlleenOntvangen As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnApex2APRForTest As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblTestSize As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents tstrpSearchrecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkTimerRefreshWait As System.Windows.Forms.CheckBox
    Friend WithEvents chkDoNotReactWhenSearch As System.Windows.Forms.CheckBox
    Friend WithEvents ctxMenuEmpty As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Because this is a WithEvents field, its DoWork, ProgressChanged and RunWorkerCompleted
    ''' events can be handled through Handles clauses in this type; DoWork runs on a thread-pool
    ''' thread, so it must not touch the form's controls directly.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents mnProjectToonDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnProjectmapVerplaatsen As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Held as a field, so one dialog instance and its SelectedPath carry over between uses unless
    ''' the field is reassigned.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents mnProjectNieuwUitEmail As System.Windows.Forms.ToolStripMenuItem
End Class
