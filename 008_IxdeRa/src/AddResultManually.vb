' A dialog for typing one lab report's header and result rows by hand; the caller reads them
' through GetResult once the form closes. The constructor sets shared TranslationHelper state,
' including IsTranslationLoaded, which is true only when the given code matches. Load closes the
' form at once when that flag is false. Saving turns the grid rows into a ConfiguratieResult and
' marks it "OK". SetFont must be assigned before the form is shown, since Load reads it.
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
        ' Starts false and turns true only on an exact code match; a failure at the next Try
        ' clears it again without touching IsTranslationLoaded.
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
        ' Load checks the shared flag, not ResultActivation; Return skips the font and colours.
        If Not TranslationHelper.IsTranslationLoaded Then
            m_Result.Result = "Application is not activated !!"
            Me.Close()
            Return
        Else
            m_Result.Result = "Application is activated !!"
        End If

        Me.Font = m_SetFont

        Dim dataGridViewStyle2 As Color = Color.FromArgb(-10281)

        On Error Resume Next

        On Error GoTo 0

        Me.ComboBox2.BackColor = dataGridViewStyle2
        Me.TextBox1.BackColor = dataGridViewStyle2
    End Sub

    Public Structure ConfiguratieResult
        Dim Result As String
        ' The result typed by hand, as AnalyseResultaten writes it; results from index 1.
        Dim Laboratorium As String
        Dim Analyseproject As AnalyseResultaten.DefAnalyseprojecten
        ''' <summary>
        ''' After a save this equals the array's upper bound, since slot 0 stays empty.
        ''' </summary>
        Dim AantalResultaten As Integer
        Dim Analyseresultaten() As AnalyseResultaten.DefAnalyseResultaten
    End Structure
    ''' <summary>
    ''' Result is the status the caller sees: one of the two activation messages, or "OK" after a
    ''' save.
    ''' </summary>
    Private m_Result As ConfiguratieResult

    ''' <summary>
    ''' Keeps what was typed: the report's file, date of receipt, place and lab, and each grid row
    ''' (status, parameter and their aliases) as a result of the report's sample.
    ''' </summary>
    Private Sub tstrpSave_Click(sender As Object, e As EventArgs) Handles tstrpSave.Click
        ' Commits a cell still being edited so its typed value is read below.
        DataGridView2.EndEdit()
        m_Result.Laboratorium = ComboBox2.Text.Trim
        With m_Result.Analyseproject
            .Bestandsnaam = TextBox1.Text.Trim
            .DatumOntvangstLabOpdracht = Format(DateTimePicker1.Value, "yyyy-MM-dd")
            .Opmerking = txtNaamRapport.Text.Trim
        End With
        m_Result.AantalResultaten = 0
        ' Resets to only the unused slot 0 before the rows are added.
        ReDim m_Result.Analyseresultaten(0)
        For Each loRij As DataGridViewRow In DataGridView2.Rows
            If loRij.IsNewRow Then Continue For
            m_Result.AantalResultaten += 1
            ' Grows by one per row; three filled rows plus the new-row line give entries 1 to 3.
            ReDim Preserve m_Result.Analyseresultaten(m_Result.AantalResultaten)
            With m_Result.Analyseresultaten(m_Result.AantalResultaten)
                ' Every result is linked to sample 1.
                .IndexKoppelAnalysemonsters = 1
                .Status = CStr(loRij.Cells(DataGridViewTextBoxColumn13.Index).Value)
                .AnalyseNaam = CStr(loRij.Cells(DataGridViewTextBoxColumn14.Index).Value)
                .Componentcode = CStr(loRij.Cells(DataGridViewTextBoxColumn22.Index).Value)
                .Meetwaarde = CStr(loRij.Cells(DataGridViewTextBoxColumn23.Index).Value)
            End With
        Next
        m_Result.Result = "OK"
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns a copy of the structure, but the copy's Analyseresultaten still refers to the same
    ''' array.
    ''' </summary>
    Public ReadOnly Property GetResult() As ConfiguratieResult
        Get
            Return m_Result
        End Get
    End Property

End Class
