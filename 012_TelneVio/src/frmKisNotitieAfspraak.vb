''' <summary>
''' Lets the user view, add and delete standard notes and appointments for one client, kept in a
''' pipe-separated dat file that can hold entries of several clients. The caller sets klantnummer
''' and bedrijf before showing the form, because Load uses them to fill the company label and to
''' list only that client's titles. Load reads the whole file into StandaardNotitiesLijst. The add
''' and delete handlers change that list and the list box together and set isDirty. OK rewrites the
''' file from the list only when isDirty is set, and keeps a backup until the write has finished.
''' </summary>
Public Class frmKisNotitieAfspraak

    ''' <summary>
    ''' Holds the entries of every client read from the file, not only the current one, so saving
    ''' writes the other clients' entries back unchanged. The list box shows only the current
    ''' client's titles, in the same order.
    ''' </summary>
    Private StandaardNotitiesLijst As List(Of StandaardNotities) = New List(Of StandaardNotities)
    ''' <summary>
    ''' Set by adding or deleting an entry; OK writes the file only when this is True.
    ''' </summary>
    Private isDirty As Boolean = False
    ''' <summary>
    ''' Path chosen in Load and reused by OK as the file to rewrite.
    ''' </summary>
    Private DatFile As String = ""

    ''' <summary>
    ''' One record per line, with fields 1 to 4 in this order, which is also the order OK writes
    ''' them, separated by | .
    ''' </summary>
    Public Structure StandaardNotities
        Public Klantnummer As String        'Veld 1
        Public Titel As String              'Veld 2
        Public Document As String           'Veld 3
        Public Opmerkingen As String        'Veld 4
    End Structure

    Private Sub frmKisNotitieAfspraak_Load(sender As Object, e As EventArgs) Handles Me.Load
        Icon = frmHoofdmenu.Icon
        Text = gsSoftwareNaam & " - Notities en afspraken"
        lblBedrijf.Text = lsBedrijf

        'Read the dat file
        DatFile = ""
        ' The local config folder wins over the central one when both have the file.
        If System.IO.File.Exists(gsDirConfig & "NotitieAfsprakenBedrijven.dat") Then
            DatFile = gsDirConfig & "NotitieAfsprakenBedrijven.dat"
        ElseIf System.IO.File.Exists(gsDirConfigCentraal & "NotitieAfsprakenBedrijven.dat") Then
            DatFile = gsDirConfigCentraal & "NotitieAfsprakenBedrijven.dat"
        End If

        ' With no file found, OK will create it in the central folder.
        If String.IsNullOrEmpty(DatFile) Then
            'Klanten waarvoor nog geen standaardnotities gedefinieerd zijn
            DatFile = gsDirConfigCentraal & "NotitieAfsprakenBedrijven.dat"
        Else
            Dim line As String
            Dim objReader As New System.IO.StreamReader(DatFile)
            line = objReader.ReadLine()
            ' Reading stops at end of file or at the first empty line, so lines after an empty
            ' line are not loaded.
            While Not String.IsNullOrEmpty(line)
                Dim omku As New StandaardNotities
                omku.Klantnummer = GetField(line, 1)        'klantnr
                omku.Titel = GetField(line, 2)              'Titel
                omku.Document = GetField(line, 3)           'Document
                omku.Opmerkingen = GetField(line, 4)        'Opmerkingen
                ' Only matching entries go to the list box, but every entry is kept in the list.
                If omku.Klantnummer = lsKlantnummer Then
                    lstStandaardNotities.Items.Add(omku.Titel)
                End If
                StandaardNotitiesLijst.Add(omku)
                line = objReader.ReadLine()
            End While
            ' Closing the reader here releases the file, which OK later moves to the backup name.
            objReader.Close()
        End If
    End Sub

    Private lsKlantnummer As String
    ''' <summary>
    ''' Write-only, and must be set before the form loads, since Load filters on it.
    ''' </summary>
    Public WriteOnly Property klantnummer As String
        Set(value As String)
            lsKlantnummer = value
        End Set
    End Property

    Private lsBedrijf As String
    ''' <summary>
    ''' Shown in lblBedrijf by Load, so it must also be set before the form loads.
    ''' </summary>
    Public WriteOnly Property bedrijf As String
        Set(value As String)
            lsBedrijf = value
        End Set
    End Property

    Private Sub btnStandaardNotitiesAdd_Click(sender As Object, e As EventArgs) Handles btnStandaardNotitiesAdd.Click
        'Toevoegen of muteren standaardnotities
        'Tijdens mutatie een type uit lijst selecteren
        txtStandNotTitel.Text = ""
        txtStandNotDocument.Text = ""
        txtStandNotOpmerkingen.Text = ""
        ' OK and Cancel stay disabled while the edit panel is open, so the entry must first be
        ' finished with Doorvoeren or abandoned with Quit.
        btnOk.Enabled = False
        btnCancel.Enabled = False
        pnlStandaardNotitiesAfspraken.Enabled = True
    End Sub

    Private Sub btnStandaardNotitiesQuit_Click(sender As Object, e As EventArgs) Handles btnStandaardNotitiesQuit.Click
        'Geen mutatie standaardnotities
        btnOk.Enabled = True
        btnCancel.Enabled = True
        pnlStandaardNotitiesAfspraken.Enabled = False
    End Sub

    Private Sub btnSelectStandaardNotitieDocument_Click(sender As Object, e As EventArgs) Handles btnSelectStandaardNotitieDocument.Click
        Dim DirBrowseDIR As String = ""
        Dim DirBrowseFILE As String = ""
        Dim DirBrowseTEXTBOX As String = ""
        Dim DirBrowseEXTENSIONFilter As TextBox
        Dim DirBrowseEXTENSION As String = ""
        Dim DirBrowse As Button

        DirBrowse = sender

        DirBrowseDIR = "Selecteer document voor standaard notitie/afspraak"
        DirBrowseFILE = txtStandNotDocument.Text
        DirBrowseEXTENSIONFilter = txtStandNotDocument
        DirBrowseEXTENSION = "FILE"

        'Veen OpenFileDialog1
        Dim sTempFile As String
        Dim sTempDir As String

        sTempDir = ""
        sTempFile = DirBrowseFILE

        ' Splits a stored path at the last backslash so the dialog opens in that folder with the
        ' file preselected. For example, C:\Docs\plan.pdf gives folder C:\Docs\ and name plan.pdf.
        ' With no backslash the name is kept and the folder falls back to the central config
        ' folder.
        If Not sTempFile = "" Then
            If sTempFile.LastIndexOf("\") > -1 Then
                sTempDir = sTempFile.Substring(0, sTempFile.LastIndexOf("\") + 1)
                sTempFile = sTempFile.Substring(sTempFile.LastIndexOf("\") + 1)
            End If
        End If
        If sTempDir = "" Then
            sTempDir = gsDirConfigCentraal
        End If

        Dim sFilter As String = "Alle bestanden|*.*"
        With OpenFileDialog1
            .Title = DirBrowseDIR
            .CheckFileExists = True
            .Multiselect = False
            .RestoreDirectory = True
            .Filter = sFilter
            .FileName = sTempFile
            .InitialDirectory = sTempDir
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                ' DirBrowseEXTENSIONFilter refers to txtStandNotDocument, so the chosen full path
                ' lands there.
                DirBrowseEXTENSIONFilter.Text = .FileName
            End If
        End With
    End Sub

    Private Sub btnStandaardNotitiesDelete_Click(sender As Object, e As EventArgs) Handles btnStandaardNotitiesDelete.Click
        'Verwijderen standaardnotities
        Dim RemoveCount As Short
        Dim index As Integer

        If lstStandaardNotities.SelectedIndex < 0 Then
            Exit Sub
        Else
            isDirty = True
            index = lstStandaardNotities.SelectedIndex + 1

            ' Removes the entry of the selected row only: the list box holds this client's
            ' entries in the list's order, so the selected row is this client's index-th entry.
            Dim pos As Integer = -1
            ' Example: list [A1, B1, A2], client A, second row selected. Index is 2; the first
            ' pass finds 0, the second searches from 1 and finds 2, so A2 is removed.
            For i As Integer = 1 To index
                pos = StandaardNotitiesLijst.FindIndex(pos + 1, Function(notitie) notitie.Klantnummer = lsKlantnummer)
            Next
            If pos >= 0 Then
                StandaardNotitiesLijst.RemoveAt(pos)
                RemoveCount = 1
            End If

            lstStandaardNotities.Items.RemoveAt(lstStandaardNotities.SelectedIndex)
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        'Sluiten
        Me.Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        'Verwerk wijzigingen
        If isDirty Then
            Try
                ' The current file is moved to a _back copy, replacing any older one, before the
                ' new file is written.
                If System.IO.File.Exists(DatFile) Then
                    If System.IO.File.Exists(DatFile & "_back") Then
                        System.IO.File.Delete(DatFile & "_back")
                    End If
                    System.IO.File.Move(DatFile, DatFile & "_back")
                End If
                ' False overwrites the file. Every entry of every client is written, each line
                ' ending with a trailing |.
                Using objWriter As New System.IO.StreamWriter(DatFile, False)
                Dim line As String = ""
                For Each omku In StandaardNotitiesLijst
                    line = omku.Klantnummer & "|" &
                        omku.Titel & "|" &
                        omku.Document & "|" &
                        omku.Opmerkingen & "|"
                    objWriter.WriteLine(line)
                Next
                objWriter.Close()
                End Using

            Catch ex As Exception
                ToDump("Fout bij opslaan: " & DatFile & "[" & ex.Message & "]")
                MessageBox.Show("Fout bij opslaan: " & DatFile & vbCrLf & "[" & ex.Message & "]", gsSoftwareNaam, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' On failure the partly written file is replaced by the backup, restoring the
                ' previous content.
                If System.IO.File.Exists(DatFile & "_back") Then
                    System.IO.File.Delete(DatFile)
                    System.IO.File.Move(DatFile & "_back", DatFile)
                End If
            Finally
                ' After a successful write the backup is removed; after a restore it no longer
                ' exists.
                If System.IO.File.Exists(DatFile & "_back") Then
                    System.IO.File.Delete(DatFile & "_back")
                End If
            End Try
        End If
        ' The form closes whether or not the save succeeded.
        Me.Close()
    End Sub

    Private Sub btnStandaardNotitiesDoorvoeren_Click(sender As Object, e As EventArgs) Handles btnStandaardNotitiesDoorvoeren.Click
        'Doorvoeren standaardnotitie: aan lijst toevoegen
        If txtStandNotTitel.Text.Trim = "" Then
            ' A blank title is refused and nothing is added.
            MsgBox(TEKST(2379), vbInformation, gsSoftwareNaam) : Exit Sub
        Else
            isDirty = True

            ' A document under either config folder is stored relative to it with a [config]
            ' prefix, compared without regard to case. For example, with gsDirConfig C:\Cfg\ the
            ' path c:\cfg\form.docx becomes [config]form.docx.
            If txtStandNotDocument.Text.ToLower.StartsWith(gsDirConfig.ToLower) Then txtStandNotDocument.Text = "[config]" & txtStandNotDocument.Text.Substring(Len(gsDirConfig))
            If txtStandNotDocument.Text.ToLower.StartsWith(gsDirConfigCentraal.ToLower) Then txtStandNotDocument.Text = "[config]" & txtStandNotDocument.Text.Substring(Len(gsDirConfigCentraal))

            Dim Notitie As StandaardNotities
            Notitie = Nothing
            Notitie.Klantnummer = lsKlantnummer
            Notitie.Titel = txtStandNotTitel.Text.Trim
            Notitie.Document = txtStandNotDocument.Text
            Notitie.Opmerkingen = txtStandNotOpmerkingen.Text.Trim
            ' The new entry goes to the end of both the list and the list box, which keeps their
            ' order for this client aligned for delete.
            StandaardNotitiesLijst.Add(Notitie)
            lstStandaardNotities.Items.Add(txtStandNotTitel.Text.Trim)

            ' Reuses the Quit handler to close the panel and re-enable OK and Cancel.
            btnStandaardNotitiesQuit_Click(sender, e)
        End If
    End Sub
End Class
