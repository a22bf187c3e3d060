Imports System.IO

''' <summary>
''' The standard notification form for asbestos inventory work: the MELDDATA.DAT values (labour
''' inspectorate AI, certifying body CI, inventory company) with, in PROJECT mode, the data of
''' the open project. The text can be completed, then saved in the project folder and printed;
''' the saved form is added as a note ("Meldingsformulier ...").
''' </summary>
Public Class FRM_PrintMeldingsformulier
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtMelding As System.Windows.Forms.TextBox
    Friend WithEvents btnOpslaan As System.Windows.Forms.Button
    Friend WithEvents btnAnnuleren As System.Windows.Forms.Button

    ''' <summary>
    ''' Any value other than "PROJECT" behaves like "MAIN". The form then gets no project lines, is
    ''' saved in gsDirConfig and is not appended to gsNotitiesAfspraken.
    ''' </summary>
    Private lsModus As String = "PROJECT"
    ''' <summary>
    ''' AddNotitie becomes "1" only after a successful save, and it stays "0" on cancel or when
    ''' writing fails. Since ShowDialog blocks, the caller can read it and NieuweNotitie once
    ''' InitialiseerMeldingsformulier returns.
    ''' </summary>
    Public AddNotitie As String = "0"
    Public NieuweNotitie As String = ""

    Public Sub New()
        Me.txtMelding = New System.Windows.Forms.TextBox()
        Me.btnOpslaan = New System.Windows.Forms.Button()
        Me.btnAnnuleren = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.txtMelding.Multiline = True
        Me.txtMelding.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMelding.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.txtMelding.Location = New System.Drawing.Point(12, 12)
        Me.txtMelding.Size = New System.Drawing.Size(660, 480)
        Me.btnOpslaan.Location = New System.Drawing.Point(412, 504)
        Me.btnOpslaan.Size = New System.Drawing.Size(125, 36)
        ' Cancel (or Escape, through CancelButton) closes the dialog without running
        ' btnOpslaan_Click, so nothing is saved or printed.
        Me.btnAnnuleren.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuleren.Location = New System.Drawing.Point(547, 504)
        Me.btnAnnuleren.Size = New System.Drawing.Size(125, 36)
        Me.CancelButton = Me.btnAnnuleren
        Me.ClientSize = New System.Drawing.Size(684, 552)
        Me.Controls.Add(Me.txtMelding)
        Me.Controls.Add(Me.btnOpslaan)
        Me.Controls.Add(Me.btnAnnuleren)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FRM_PrintMeldingsformulier"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' "PROJECT": the open project, whose notes get the saved form; "MAIN": the caller takes the
    ''' note in NieuweNotitie.
    ''' </summary>
    Public WriteOnly Property SetModus() As String
        Set(ByVal value As String)
            ' This must be set before InitialiseerMeldingsformulier, because both the form text
            ' and the save location are chosen from lsModus.
            lsModus = value
        End Set
    End Property

    ''' <summary>
    ''' Fills the form and shows it. liResult is 1 when MELDDATA.DAT cannot be read.
    ''' </summary>
    Public Sub InitialiseerMeldingsformulier(ByRef liResult As Integer)
        Dim lsRegels As New System.Text.StringBuilder
        liResult = 0
        Me.Text = gsSoftwareNaam & " - Standaardformulier melding asbestinventarisatiewerkzaamheden"
        btnOpslaan.Text = TEKST(8)
        btnAnnuleren.Text = TEKST(7)

        Try
            ' ReadAllLines reads the whole file before the loop starts. A read failure therefore
            ' adds no MELDDATA lines at all, yet the form is still shown, with only the project
            ' part.
            For Each lsRegel As String In File.ReadAllLines(CheckCfgMap("MELDDATA.DAT"), System.Text.Encoding.Default)
                ' IndexOf > 0 skips lines without "=" and lines with an empty key, and "VERSIE="
                ' is dropped whatever its case. For example, "Naam=ABC" becomes "Naam" padded to
                ' 45 characters, then ": ABC". The split is at the first "=", so values may
                ' contain "=". Keys longer than 45 characters are not cut.
                If lsRegel.IndexOf("=") > 0 AndAlso Not lsRegel.ToUpper.StartsWith("VERSIE=") Then
                    lsRegels.AppendLine(lsRegel.Substring(0, lsRegel.IndexOf("=")).PadRight(45) & ": " & lsRegel.Substring(lsRegel.IndexOf("=") + 1))
                End If
            Next
        Catch ex As Exception
            ToDump("Meldingsformulier MELDDATA.DAT: " & ex.Message)
            liResult = 1
        End Try

        If lsModus = "PROJECT" Then
            lsRegels.AppendLine()
            lsRegels.AppendLine("Project".PadRight(45) & ": " & gsProjnaam & " " & PROJOMSCH)
            ' Trim only strips the outer spaces, so an empty street or number still leaves a
            ' double space inside the text.
            lsRegels.AppendLine("Locatie".PadRight(45) & ": " & Trim(gsLocationStreet & " " & gsLocationNumber & gsLocationNumberLetter & " " & gsLocationNumberAddition))
            lsRegels.AppendLine("Postcode/plaats locatie".PadRight(45) & ": " & POSTCODE & " " & WOONPLAATS)
            lsRegels.AppendLine("Opdrachtgever".PadRight(45) & ": " & gsOpdrachtgeverNaam)
            lsRegels.AppendLine("Inspecteur".PadRight(45) & ": " & INSPECTEUR)
            lsRegels.AppendLine("Start werkzaamheden".PadRight(45) & ": " & gsPlanningStart)
            lsRegels.AppendLine("Einde werkzaamheden".PadRight(45) & ": " & gsPlanningEindeVerwacht)
            lsRegels.AppendLine("LAVS zaaknummer".PadRight(45) & ": " & gsLAVSZaaknummer)
        End If
        txtMelding.Text = lsRegels.ToString
        Me.ShowDialog()
    End Sub

    Private Sub btnOpslaan_Click(sender As Object, e As EventArgs) Handles btnOpslaan.Click
        ' Dots replace the colon so the title can serve as a file name. With minute resolution, a
        ' second save in the same minute overwrites the file and adds a second note that points to
        ' the same document.
        Dim lsTitel As String = "Meldingsformulier " & Format(Now, "dd-MM-yyyy HH.mm")
        Dim lsDocument As String = ""
        ' In PROJECT mode with no open project folder, the file goes to gsDirConfig, but the note
        ' is still added to the project list.
        If lsModus = "PROJECT" AndAlso gsDirProjectAktueel <> "" Then
            lsDocument = ProperPath(gsDirProjectAktueel) & lsTitel & ".txt"
        Else
            lsDocument = ProperPath(gsDirConfig) & lsTitel & ".txt"
        End If
        Try
            File.WriteAllText(lsDocument, txtMelding.Text, System.Text.Encoding.Default)
        Catch ex As Exception
            MsgBox("Het meldingsformulier kan niet worden opgeslagen: " & ex.Message, MsgBoxStyle.Information, gsSoftwareNaam)
            ' After a failed write the dialog stays open and AddNotitie stays unchanged, so the
            ' user can retry or cancel.
            Exit Sub
        End Try

        Dim loPrint As New System.Drawing.Printing.PrintDocument
        AddHandler loPrint.PrintPage, Sub(s As Object, p As System.Drawing.Printing.PrintPageEventArgs)
                                          ' A single PrintPage call draws the whole text into
                                          ' MarginBounds without setting HasMorePages. Exactly one
                                          ' page is printed, and text that does not fit is cut
                                          ' off.
                                          p.Graphics.DrawString(txtMelding.Text, txtMelding.Font, Brushes.Black, p.MarginBounds)
                                      End Sub
        Try
            loPrint.Print()
        Catch ex As Exception
            ' A print failure is only logged. The saved file and the note are still recorded
            ' below.
            ToDump("Meldingsformulier afdrukken: " & ex.Message)
        End Try

        NieuweNotitie = gsRALVORIAAlgemeen.Maak12Record(lsTitel, Now.ToString, lsDocument, "", Now.ToString)
        AddNotitie = "1"
        If lsModus = "PROJECT" Then
            giNrNotitiesAfspraken += 1
            ' Counter first, then ReDim Preserve to that bound: this keeps the array's upper index
            ' equal to giNrNotitiesAfspraken, the same pattern AddNotitieAfspraak uses in
            ' Algemeen.
            ReDim Preserve gsNotitiesAfspraken(giNrNotitiesAfspraken)
            gsNotitiesAfspraken(giNrNotitiesAfspraken) = NieuweNotitie
        End If
        Me.Close()
    End Sub
End Class
