Imports TranslationSupport

Public Class AddResultManually
    Private m_SetFont As Font

    Public WriteOnly Property SetFont() As Font
        Set(ByVal value As Font)
            m_SetFont = value
        End Set
    End Property

    Public Sub New(ByVal ActivationCode As String, ByRef ResultActivation As Boolean, ByVal ConfigCentralFolder As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        TranslationHelper.IsTranslationLoaded = False
        ' ResultActivation is ByRef, so the caller sees False unless the code matches and the
        ' shared functions object constructs without throwing.
        ResultActivation = False
        If ActivationCode = "<ACTIVATION_CODE>" Then
            TranslationHelper.IsTranslationLoaded = True
            ResultActivation = True
        End If

        Dim CIBIM As Boolean
        Try
            TranslationHelper.RALVORIATranslationFunctions = New RALVORIA.General.RALVORIA_General_Functions("<SHARED_DLL_KEY>", CIBIM)
        Catch ex As Exception
            ResultActivation = False
        End Try

        CIBIM = TranslationHelper.LoadTranslationTable(ConfigCentralFolder)
        TranslationHelper.ReportPath = ConfigCentralFolder
    End Sub

    Private Sub AddResultManually_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Without activation the form closes during Load; callers learn why only through
        ' GetResult.
        If Not TranslationHelper.IsTranslationLoaded Then
            m_Result.Result = "Application is not activated !!"
            Me.Close()
            Return
        Else
            m_Result.Result = "Application is activated !!"
        End If

        ' When SetFont was never assigned this is Nothing, which resets the form to the inherited
        ' default font.
        Me.Font = m_SetFont

        Dim dataGridViewStyle2 As Color = Color.FromArgb(-10281)

        On Error Resume Next

        On Error GoTo 0

        Me.ComboBox2.BackColor = dataGridViewStyle2
        Me.TextBox1.BackColor = dataGridViewStyle2
    End Sub

    Public Structure ConfiguratieResult
        Dim Result As String
    End Structure
    Private m_Result As ConfiguratieResult

    ''' <summary>
    ''' ConfiguratieResult is a structure, so callers get a copy.
    ''' </summary>
    Public ReadOnly Property GetResult() As ConfiguratieResult
        Get
            Return m_Result
        End Get
    End Property

End Class
