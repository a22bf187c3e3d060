' Shows the client records of a Jet database in a grid and lets the user search, add, change and
' delete them, each with an optional logo. LoadDbKIS fills frmKis.grdKlanten with the configured
' table and sets each column's visibility, header and width from pipe-separated settings. It keeps
' these in the field arrays that the search handler also uses to turn the chosen header into a
' column name. Selecting a row builds three info lines and shows its logo. Adding and changing go
' through a KisModify dialog, write back with an OleDbDataAdapter and OleDbCommandBuilder, and
' call SaveLogo to store the logo file in a Logos folder beside the database. When LogoKisModus is
' not "2", SaveLogo also stores the logo bytes in the Logo column.
Imports System.Data.OleDb
Imports System.Security.AccessControl
Imports RALVORIA.General
Public Class KisForm
    ''' <summary>
    ''' Per grid column index, whether LoadDbKIS shows that column. Valid indexes are 0 to 40.
    ''' Entries not reached by the current settings string keep their values from an earlier load,
    ''' or False on the first load.
    ''' </summary>
    Dim lbTonen(40) As Boolean
    ''' <summary>
    ''' Header text per column index, parsed from gsKISVeldenNamen. txtZoekveld_TextChanged compares
    ''' the search combobox text against entries 0 to 15 to find the column to search in.
    ''' </summary>
    Dim lsNamen(40) As String
    ''' <summary>
    ''' Width per column index as a percentage of the grid width left after fixed_width is taken
    ''' off. An entry that is not numeric becomes 5.
    ''' </summary>
    Dim ldBreedte(40) As Double
    ''' <summary>
    ''' Index of the last visible column seen while parsing widths. This column is stretched to fill
    ''' the remaining percentage.
    ''' </summary>
    Dim liLastCol As Integer
    ''' <summary>
    ''' Sum of the width percentages of the visible columns, used to compute the last column's
    ''' remainder.
    ''' </summary>
    Dim ldTotaal As Double

    ''' <summary>
    ''' Sets the captions, then sizes and places the form, loads the grid through LoadDbKIS and
    ''' reselects the client stored in LASTKLANTNUMMER. If the load fails, it closes the form before
    ''' any row is touched.
    ''' </summary>
    Private Sub KisForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Icon = Opstarten.frmHoofdmenu.Icon

        Text = Opstarten.gsSoftwareNaam & " - " & TEKST(56)

        Label1.Text = TEKST(57)
        tstrpClose.Text = TEKST(52)
        tstrpMnQuit.Text = TEKST(7)
        tstrpMnAdd.Text = TEKST(58)
        tstrpMnEdit.Text = TEKST(59)
        tstrpMnEdit.ToolTipText = TEKST(59)
        tstrpMnKlantDelete.Text = TEKST(70)
        tstrpMnKlantDelete.ToolTipText = TEKST(70)
        Label2.Text = TEKST(71)
        Label3.Text = TEKST(72)
        btnExitSave.Text = TEKST(8)
        btnQuit.Text = TEKST(7)
        btnAdd.Text = TEKST(46)
        btnDelete.Text = TEKST(508)
        btnChange.Text = TEKST(78)
        chkToepassenOpdrachtgever.Text = TEKST(79)
        Label4.Text = TEKST(80)
        chkToepassenEigenaar.Text = TEKST(81)

        ' The form takes 90% of the smallest screen and is centred within it. For example, on a
        ' 1920x1080 screen it becomes 1728x972 at location (96, 54).
        Dim s = Opstarten.gsRALVORIAGeneral.StartUpPositionFormGetSmallestScreen()
        Me.Width = s.Width * 0.9
        Me.Height = s.Height * 0.9
        Me.Location = New Point((s.Width - s.Width * 0.9) / 2, (s.Height - s.Height * 0.9) / 2)

        Dim lIERR As Integer
        ' An empty second argument means LoadDbKIS does not try to reselect a project row. lIERR
        ' comes back as 3 when the file is missing or the table cannot be filled, and as 0
        ' otherwise.
        LoadDbKIS(gsKISDatabase, "", lIERR)
        ToDump("KisForm Load IERR=" & lIERR.ToString)
        If lIERR > 0 Then
            MsgBox("De database is niet te openen!" & vbCrLf & vbCrLf & "Controleer de aanwezigheid en beschikbaarheid van de database en probeer opnieuw:" & gsKISDatabase, MsgBoxStyle.Information, gsSoftwareNaam)
            Close()
            Exit Sub
        End If

        Dim i As Integer = 0

        ToDump("KisForm Load LASTKLANTNUMMER=" & LASTKLANTNUMMER)
        ' LASTKLANTNUMMER holds a 3-character prefix followed by a value. "KN|" matches the value
        ' against the Bedrijf column and "LN|" against Correspondentie_adres, both trimmed and
        ' ignoring case. For example, "KN|ABC" selects the first row whose Bedrijf is "abc ". If
        ' nothing matches, i stays 0 and the first row is selected.
        If LASTKLANTNUMMER <> "" Then
            Dim lsTypeKlant As String
            Dim lsKlantNaam As String
            lsTypeKlant = Microsoft.VisualBasic.Left(LASTKLANTNUMMER, 3)
            lsKlantNaam = LASTKLANTNUMMER.Substring(3)
            If grdKlanten.Rows.Count > 0 Then
                For j = 1 To grdKlanten.Rows.Count
                    If lsTypeKlant = "KN|" Then
                        If Trim(grdKlanten.Rows(j - 1).Cells("Bedrijf").Value.ToString.ToLower) = Trim(lsKlantNaam.ToLower) Then
                            i = j - 1
                            Exit For
                        End If
                    ElseIf lsTypeKlant = "LN|" Then
                        If Trim(grdKlanten.Rows(j - 1).Cells("Correspondentie_adres").Value.ToString.ToLower) = Trim(lsKlantNaam.ToLower) Then
                            i = j - 1
                            Exit For
                        End If
                    End If
                Next
            End If
        End If
        ToDump("KisForm Load LASTKLANTNUMMER UIT")

        ' An empty register has no row to select.
        If grdKlanten.Rows.Count = 0 Then Exit Sub
        ' Column 1 is used for CurrentCell, not column 0. In the default layout column 0 is
        ' hidden, and a DataGridView refuses a hidden cell as its current cell.
        grdKlanten.Rows(i).Selected = True
        frmKis.grdKlanten.Rows(i).Selected = True
        frmKis.grdKlanten.CurrentCell = (frmKis.grdKlanten.Rows(i).Cells(1))
        ToDump("KisForm Load UIT")
    End Sub

    Private Sub RelatiesBindingSource_CurrentChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub grdKlanten_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdKlanten.CellContentClick

    End Sub

    ''' <summary>
    ''' A double-click on the grid opens the same edit dialog as the change button.
    ''' </summary>
    Private Sub grdKlanten_DoubleClick(sender As Object, e As EventArgs) Handles grdKlanten.DoubleClick
        btnChange_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Rebuilds the three info labels and the logo for the current row. On Error Resume Next skips
    ''' any statement that fails, for example a missing column or no current row, so those parts are
    ''' simply left out. When gbNietReageren is set, the handler does nothing; it is set while the
    ''' search clears the selection and while the edit dialog is open.
    ''' </summary>
    Private Sub grdKlanten_SelectionChanged(sender As Object, e As EventArgs) Handles grdKlanten.SelectionChanged
        On Error Resume Next
        If gbNietReageren Then Exit Sub
        Dim s As String = ""
        s = Trim(grdKlanten.CurrentRow.Cells("Bedrijf").Value)
        Dim sSex As String
        sSex = UCase(Trim(grdKlanten.CurrentRow.Cells("Geslacht").Value))
        ' sSex is upper-cased, so both "M" and any spelling starting with "dhr" become " dhr.",
        ' and "V" or "mevr..." become " mevr.". For example, Bedrijf "ABC", Geslacht "M",
        ' Initialen "J.", Voorvoegsel "van" and Achternaam "Berg" give "ABC dhr. J. van Berg".
        If sSex = "M" Or sSex.ToLower.StartsWith("dhr") Then
            s &= " dhr."
        ElseIf sSex = "V" Or sSex.ToLower.StartsWith("mevr") Then
            s &= " mevr."
        End If
        ' Initials are added unless they are blank or a lone "X" in either case.
        If Trim(Trim(grdKlanten.CurrentRow.Cells("Initialen").Value)) <> "" And UCase(Trim(Trim(grdKlanten.CurrentRow.Cells("Initialen").Value))) <> "X" Then
            s &= " " + Trim(Trim(grdKlanten.CurrentRow.Cells("Initialen").Value))
        End If
        If Trim(Trim(grdKlanten.CurrentRow.Cells("Voorvoegsel").Value)) <> "" Then
            s &= " " + Trim(Trim(grdKlanten.CurrentRow.Cells("Voorvoegsel").Value))
        End If
        ' The surname is left out when it is blank, "-", "--" or "ONBEKEND" in any case.
        If Trim(Trim(grdKlanten.CurrentRow.Cells("Achternaam").Value)) <> "" And Trim(Trim(grdKlanten.CurrentRow.Cells("Achternaam").Value)) <> "-" And Trim(Trim(grdKlanten.CurrentRow.Cells("Achternaam").Value)) <> "--" And UCase(Trim(Trim(grdKlanten.CurrentRow.Cells("Achternaam").Value))) <> "ONBEKEND" Then
            s &= " " + Trim(Trim(grdKlanten.CurrentRow.Cells("Achternaam").Value))
        End If
        ' The label is only reassigned when its text differs from the new line, ignoring case and
        ' surrounding spaces.
        If UCase(Trim(lblInfo1.Text)) <> UCase(Trim(s)) Then
            lblInfo1.Text = s
        End If

        s = ""
        ' The second line is the correspondence address followed by the non-blank parts among
        ' Postcode, Plaats and Land, then phone and fax, each with its own prefix.
        s = Trim(Trim(grdKlanten.CurrentRow.Cells("Correspondentie_adres").Value))
        If Trim(Trim(grdKlanten.CurrentRow.Cells("Postcode").Value)) <> "" Then
            s &= " " + Trim(Trim(grdKlanten.CurrentRow.Cells("Postcode").Value))
        End If
        If Trim(Trim(grdKlanten.CurrentRow.Cells("Plaats").Value)) <> "" Then
            s &= " " + Trim(Trim(grdKlanten.CurrentRow.Cells("Plaats").Value))
        End If
        If Trim(Trim(grdKlanten.CurrentRow.Cells("Land").Value)) <> "" Then
            s &= " " + Trim(Trim(grdKlanten.CurrentRow.Cells("Land").Value))
        End If
        If Trim(Trim(grdKlanten.CurrentRow.Cells("Telefoon_Bedrijf").Value)) <> "" Then
            s &= " Tel: " + Trim(Trim(grdKlanten.CurrentRow.Cells("Telefoon_Bedrijf").Value))
        End If
        If Trim(Trim(grdKlanten.CurrentRow.Cells("Fax_Bedrijf").Value)) <> "" Then
            s &= " Fax: " + Trim(Trim(grdKlanten.CurrentRow.Cells("Fax_Bedrijf").Value))
        End If
        If UCase(Trim(lblInfo2.Text)) <> UCase(Trim(s)) Then
            lblInfo2.Text = s
        End If

        s = ""
        ' The third line always starts with the relation ID. Client number, creditor number,
        ' Rechtspersoon and Afdeling follow only when they are not blank, each after a comma.
        s = "Relatie ID: " & Trim(Trim(grdKlanten.CurrentRow.Cells("ID_Relatie").Value))
        If Trim(Trim(grdKlanten.CurrentRow.Cells("Klantnummer").Value)) <> "" Then
            s &= ", Klantnummer: " & Trim(Trim(grdKlanten.CurrentRow.Cells("Klantnummer").Value))
        End If
        If Trim(Trim(grdKlanten.CurrentRow.Cells("Crediteurnummer").Value)) <> "" Then
            s &= ", Crediteurennummer: " & Trim(Trim(grdKlanten.CurrentRow.Cells("Crediteurnummer").Value))
        End If
        If Trim(Trim(grdKlanten.CurrentRow.Cells("Rechtspersoon").Value)) <> "" Then
            s &= ", Rechtspersoon: " & Trim(Trim(grdKlanten.CurrentRow.Cells("Rechtspersoon").Value))
        End If
        If Trim(Trim(grdKlanten.CurrentRow.Cells("Afdeling").Value)) <> "" Then
            s &= ", Afdeling: " & Trim(Trim(grdKlanten.CurrentRow.Cells("Afdeling").Value))
        End If

        If UCase(Trim(lblInfo3.Text)) <> UCase(Trim(s)) Then
            lblInfo3.Text = s
        End If

        ' The logo is cleared first, so a row without a usable logo shows an empty box instead of
        ' the previous row's logo.
        picLogo.Image = Nothing
        Dim lerr As Integer
        ' In mode "2" the logo is a file whose name is in LogoName. In the other modes the logo is
        ' read as bytes from the Logo column, and that path needs both Logo and LogoName columns
        ' in the grid.
        If Opstarten.gsRALVORIAAlgemeen.LogoKisModus = "2" Then
            If grdKlanten.Columns.Contains("LogoName") Then
                lerr = 0
                Dim lsKISLogoBestand As String = ""
                ' On failure, Fout1 sets lerr to 1 and resumes at the next statement, so lerr
                ' tells the following code whether the read worked.
                On Error GoTo Fout1
                lsKISLogoBestand = grdKlanten.CurrentRow.Cells("LogoName").Value
                On Error Resume Next
                If IsNothing(lsKISLogoBestand) Then
                ElseIf lsKISLogoBestand = "" Then
                Else
                    Dim imgpath As String = gsKISDatabase
                    ' The Logos folder sits beside the database file. For example,
                    ' "D:\Data\kis.mdb" gives "D:\Data\Logos\". A path without a backslash gives
                    ' just "Logos\", which is relative to the current directory.
                    imgpath = imgpath.Substring(0, imgpath.LastIndexOf("\") + 1) & "Logos\"
                    Dim imgfilename = imgpath & lsKISLogoBestand
                    If System.IO.File.Exists(imgfilename) Then
                        lerr = 0
                        On Error GoTo Fout1
                        ' The file is read into memory, so it is not held open while the logo is
                        ' shown and SaveLogo can replace or delete it.
                        Dim img As Image = Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(imgfilename)))
                        On Error Resume Next
                        If lerr = 0 Then
                            Dim breedte As Integer
                            Dim hoogte As Integer
                            Dim ratioBreedte, ratioHoogte As Double
                            ' Scales the image to fit a 172x78 box, keeping its aspect ratio by
                            ' using the smaller of the two ratios. For example, a 344x100 image
                            ' gives ratios 0.5 and 0.78, so it becomes 172x50. Assigning the
                            ' results to Integer rounds them.
                            ratioBreedte = 172 / img.Width
                            ratioHoogte = 78 / img.Height
                            If ratioHoogte < ratioBreedte Then
                                breedte = img.Width * ratioHoogte
                                hoogte = img.Height * ratioHoogte
                            Else
                                breedte = img.Width * ratioBreedte
                                hoogte = img.Height * ratioBreedte
                            End If
                            picLogo.SizeMode = PictureBoxSizeMode.StretchImage
                            picLogo.Height = hoogte
                            picLogo.Width = breedte
                            picLogo.Image = img
                        End If
                    End If
                End If
            End If
        Else
            If grdKlanten.Columns.Contains("Logo") AndAlso grdKlanten.Columns.Contains("LogoName") Then
                lerr = 0
                On Error GoTo Fout1
                ' A DBNull or non-byte value makes DirectCast fail. Fout1 then sets lerr, and no
                ' logo is shown.
                Dim imageData As Byte() = DirectCast(grdKlanten.CurrentRow.Cells("Logo").Value, [Byte]())
                On Error Resume Next
                If lerr = 0 Then
                    Dim imageSource As Image
                    Using ms As New System.IO.MemoryStream(imageData)
                        ' The image is copied into a new Bitmap because an image made by
                        ' Image.FromStream needs its stream to stay open, and this stream is
                        ' disposed at End Using.
                        imageSource = New Bitmap(Image.FromStream(ms))
                    End Using
                    Dim breedte As Integer
                    Dim hoogte As Integer
                    Dim ratioBreedte, ratioHoogte As Double
                    ratioBreedte = 172 / imageSource.Width
                    ratioHoogte = 78 / imageSource.Height
                    If ratioHoogte < ratioBreedte Then
                        breedte = imageSource.Width * ratioHoogte
                        hoogte = imageSource.Height * ratioHoogte
                    Else
                        breedte = imageSource.Width * ratioBreedte
                        hoogte = imageSource.Height * ratioBreedte
                    End If
                    picLogo.SizeMode = PictureBoxSizeMode.StretchImage
                    picLogo.Height = hoogte
                    picLogo.Width = breedte
                    picLogo.Image = imageSource
                End If
                ' From here on, errors are no longer handled by Fout1.
                On Error GoTo 0
            End If
        End If

        Exit Sub
' Error target for the On Error GoTo Fout1 sections. Resume Next continues after the failing
' statement with lerr set.
Fout1:
        lerr = 1
        Resume Next
    End Sub

    ''' <summary>
    ''' Fills frmKis.grdKlanten from table gsKISTabelnaam in the database at lsDbSource, then
    ''' applies column visibility, headers, widths and the earlier sort. IERR is 0 on success and 3
    ''' when the file is missing or the fill fails. A non-empty lsLastSelected only switches on the
    ''' selection of the row whose ProjectCode equals gsProjnaam; its own value is not compared.
    ''' </summary>
    Public Sub LoadDbKIS(ByVal lsDbSource As String, ByVal lsLastSelected As String, ByRef IERR As Integer)
        Dim cnKIS As New OleDbConnection
        ' The alternative grid font applies only outside gbModusVoorbereiding. Otherwise the font
        ' is fixed Arial 12 with 24-pixel rows, and after a successful fill it drops to Arial 11
        ' while the rows stay 24 pixels high.
        If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
            frmKis.grdKlanten.Font = gfFontInventarisatieGrid
            frmKis.grdKlanten.RowTemplate.Height = gsRALVORIAAlgemeen.GetHeightDatagridRowFontSize(gfFontInventarisatieGrid)
        Else
            frmKis.grdKlanten.Font = New Font("Arial", 12, FontStyle.Regular)
            frmKis.grdKlanten.RowTemplate.Height = 24
        End If

        ToDump("LoadDbKIS lsDBSource=" & lsDbSource)

        IERR = 0
        If Not System.IO.File.Exists(lsDbSource) Then
            MsgBox("Database KIS bestaat niet, geen klantinformatie te tonen", MsgBoxStyle.Information, gsSoftwareNaam)
            IERR = 3
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' The current sort column and order are saved here because replacing the DataSource drops
        ' the grid's sort. They are applied again after the columns are laid out.
        Dim liSortColGrid As Integer = -1
        Dim lsSoortGrid As SortOrder
        If Not frmKis.grdKlanten.SortedColumn Is Nothing Then
            liSortColGrid = frmKis.grdKlanten.SortedColumn.Index
        End If
        lsSoortGrid = frmKis.grdKlanten.SortOrder

        ' The grid is hidden while it is rebuilt. DoEvents lets the form repaint first.
        frmKis.grdKlanten.Visible = False : Application.DoEvents()
        Dim lsCmd As String = "SELECT * "
        lsCmd &= " FROM " & gsKISTabelnaam
        ' gsQuery is appended as-is after the table name, so it can carry a WHERE or ORDER BY
        ' clause.
        If Trim(gsQuery) <> "" Then
            lsCmd &= " " & Trim(gsQuery)
        End If

        Dim cmd As New OleDbCommand(lsCmd)
        Dim ds As New DataSet
        Dim dataadap As New OleDbDataAdapter

        SyncLock cnKIS
            ' The Jet 4.0 OLE DB provider opens the database file with the default Admin user.
            cnKIS.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & lsDbSource
            cnKIS.Open()
            cmd.CommandType = CommandType.Text
            cmd.Connection = cnKIS
            dataadap.SelectCommand = cmd
            Dim custCB As OleDbCommandBuilder = New OleDbCommandBuilder(dataadap)
            Try
                dataadap.Fill(ds)
                ' ds.Tables(ds.Tables(0).TableName) is the first filled table itself, which
                ' becomes the grid's data source.
                frmKis.grdKlanten.DataSource = (ds.Tables((ds.Tables(0).TableName)))
            Catch ex As Exception
                MsgBox("Klantendatabase is niet te tonen omdat de database niet geopend kan worden. Neem contact op met uw helpdesk (ERR01)", MsgBoxStyle.Information, gsSoftwareNaam)
                IERR = 3
                GoTo Afronden
            End Try

            If ds.Tables.Count = 0 Then
                ToDump(" LoadDbKIS Afbreken: aantal kolommen is 0")
                GoTo Afronden
            End If

            If gbModusVoorbereiding = False And gbSetAlternativeFontInventarisatie = True Then
            Else
                frmKis.grdKlanten.Font = New Font("Arial", 11, FontStyle.Regular)
            End If

            ' Users cannot add or delete rows in the grid directly; those changes go through the
            ' buttons and the database.
            frmKis.grdKlanten.AllowUserToAddRows = False
            frmKis.grdKlanten.AllowUserToDeleteRows = False

            Dim li As Integer = -1
            Dim ls As String
            Dim lsDeel As String
            Dim i As Short
            ' Pixels taken off the grid width before the column percentages are applied.
            Dim fixed_width As Double = 550
            ls = gsKISVeldenTonen
            li = -1
            Dim lbFound As Boolean = False

' Splits gsKISVeldenTonen at "|". Each part sets the flag of the next column index, and only the
' exact text "1" makes a column visible. For example, "0|1|0|1" shows columns 1 and 3.
Tonen2:
            i = InStr(ls, "|")
            If i > 0 Then
                lsDeel = Microsoft.VisualBasic.Left(ls, i - 1)
                ls = Microsoft.VisualBasic.Mid(ls, i + 1)
            Else
                lsDeel = ls
                ls = ""
            End If
            li += 1
            If lsDeel = "1" Then
                lbTonen(li) = True : lbFound = True
            Else
                lbTonen(li) = False
            End If
            If ls = "" Then GoTo Verdergaan2
            GoTo Tonen2
Verdergaan2:
            ' When no part was "1", including when the setting is empty, a fixed layout for
            ' indexes 0 to 15 is used. It shows 1, 3, 4, 6 and 13, which the search mapping names
            ' Klantnummer, Bedrijf, Correspondentie_adres, Plaats and Achternaam.
            If lbFound = False Then
                lbTonen(0) = False
                lbTonen(1) = True
                lbTonen(2) = False
                lbTonen(3) = True
                lbTonen(4) = True
                lbTonen(5) = False
                lbTonen(6) = True
                lbTonen(7) = False
                lbTonen(8) = False
                lbTonen(9) = False
                lbTonen(10) = False
                lbTonen(11) = False
                lbTonen(12) = False
                lbTonen(13) = True
                lbTonen(14) = False
                lbTonen(15) = False
            End If
            frmKis.cmbZoekIn.Items.Clear()

            ls = gsKISVeldenNamen
            li = -1
            lbFound = False
            Dim liDefaultValue As Integer = -1
' Splits gsKISVeldenNamen at "|" into trimmed headers by index. Only visible columns with a
' non-empty header go into the search combobox, and a header equal to "bedrijf" in any case
' becomes the default choice there.
Noemen2:
            i = InStr(ls, "|")
            If i > 0 Then
                lsDeel = Trim(Microsoft.VisualBasic.Left(ls, i - 1))
                ls = Microsoft.VisualBasic.Mid(ls, i + 1)
            Else
                lsDeel = Trim(ls)
                ls = ""
            End If
            li += 1
            lsNamen(li) = lsDeel
            If lbTonen(li) = True And lsNamen(li) <> "" Then
                frmKis.cmbZoekIn.Items.Add(lsNamen(li))
                If lsNamen(li).ToLower = "bedrijf" Then
                    liDefaultValue = frmKis.cmbZoekIn.Items.Count - 1
                End If
            End If
            If ls = "" Then GoTo Verdergaan4
            GoTo Noemen2
Verdergaan4:
            ' liDefaultValue stays -1 when there is no Bedrijf header, which leaves the combobox
            ' without a selection. Any error from setting it is ignored.
            Try
                frmKis.cmbZoekIn.SelectedIndex = liDefaultValue
            Catch ex As Exception

            End Try

            ls = gsKISVeldenBreedte
            li = -1
            ldTotaal = 0
            lbFound = False

' Splits gsKISVeldenBreedte at "|" into percentages by index. A part that CDbl cannot convert
' keeps the minimum of 5. Only visible columns count towards ldTotaal and liLastCol.
Breedte:
            i = InStr(ls, "|")
            If i > 0 Then
                lsDeel = Trim(Microsoft.VisualBasic.Left(ls, i - 1))
                ls = Microsoft.VisualBasic.Mid(ls, i + 1)
            Else
                lsDeel = Trim(ls)
                ls = ""
            End If
            li += 1
            ldBreedte(li) = 5 'minimum set
            Try
                ldBreedte(li) = CDbl(lsDeel)
            Catch ex As Exception

            End Try
            If lbTonen(li) = True Then
                liLastCol = li
                ldTotaal += ldBreedte(li)
            End If

            If ls = "" Then GoTo Verdergaan1
            GoTo Breedte

Verdergaan1:
            ' The last visible column gets whatever makes the visible total exactly 100. For
            ' example, visible widths 20, 30 and 25 give a total of 75, so the last column becomes
            ' 100 - (75 - 25) = 50 and the total is 20 + 30 + 50. If the other columns already
            ' exceed 100, the remainder goes negative.
            ldBreedte(liLastCol) = 100 - (ldTotaal - ldBreedte(liLastCol))

            li = -1
            Dim col As DataGridViewColumn
            Dim liDimensioned As Integer
            Dim dWidth As Double
            ' Walks every column the fill produced and applies the flags, headers and widths
            ' stored at the same index.
            For liDimensioned = 1 To frmKis.grdKlanten.ColumnCount
                li = li + 1
                col = frmKis.grdKlanten.Columns(li)
                col.Visible = lbTonen(li)
                col.HeaderText = lsNamen(li)
                ' For example, a 1550-pixel grid leaves 1000 pixels, so a 20% column gets 200. A
                ' grid narrower than fixed_width, or a negative percentage, gives a negative
                ' width, which is replaced by 200.
                dWidth = (frmKis.grdKlanten.Width - fixed_width) * (ldBreedte(li) / 100)
                If dWidth < 0 Then
                    dWidth = 200
                End If
                ' .NET takes the minimum for a smaller width; Mono refuses it.
                If dWidth < col.MinimumWidth Then dWidth = col.MinimumWidth
                col.Width = dWidth
                col = Nothing
            Next

            ' Reapplies the sort saved before the reload, in the same direction.
            If liSortColGrid > -1 Then
                If lsSoortGrid = SortOrder.Descending Then
                    frmKis.grdKlanten.Sort(frmKis.grdKlanten.Columns(liSortColGrid), System.ComponentModel.ListSortDirection.Descending)
                Else
                    frmKis.grdKlanten.Sort(frmKis.grdKlanten.Columns(liSortColGrid), System.ComponentModel.ListSortDirection.Ascending)
                End If
            End If

            ' lirow counts along with the For Each loop, so it is the index of p. The loop stops
            ' at the first row whose ProjectCode equals gsProjnaam.
            If lsLastSelected <> "" Then
                If frmKis.grdKlanten.RowCount > 0 Then
                    Dim lirow As Integer = 0
                    For Each p As DataGridViewRow In frmKis.grdKlanten.Rows
                        If frmKis.grdKlanten.Rows(lirow).Cells("ProjectCode").Value = gsProjnaam Then
                            frmKis.grdKlanten.Rows(lirow).Selected = True
                            frmKis.grdKlanten.CurrentCell = frmKis.grdKlanten.Rows(lirow).Cells(1)
                            Exit For
                        End If
                        lirow += 1
                    Next
                End If
            End If
' The fill failure paths above also jump here, so the connection is closed and the command objects
' are disposed there too. Disposing the DataSet does not empty the table already bound as the
' grid's data source.
Afronden:
            ds.Dispose()
            cnKIS.Close()
            cmd.Dispose()
            dataadap.Dispose()
        End SyncLock    'threadsave   
        ToDump("LoadDbKIS Eind")
        ' The grid is shown again even when the load failed.
        frmKis.grdKlanten.Visible = True : frmKis.grdKlanten.Focus()
        Cursor.Current = Cursors.Default : Application.DoEvents()
        ToDump("LoadDbKIS Eind")
    End Sub

    ''' <summary>
    ''' Clearing the text on leaving the field raises TextChanged with an empty text, which searches
    ''' for nothing.
    ''' </summary>
    Private Sub txtZoekveld_LostFocus(sender As Object, e As EventArgs) Handles txtZoekveld.LostFocus
        txtZoekveld.Text = ""
    End Sub

    ''' <summary>
    ''' Finds the first row whose chosen column contains the typed text, ignoring case, and makes it
    ''' current. The combobox text is compared with lsNamen(0) to lsNamen(15) in order, so with two
    ''' equal headers the first one wins. A header beyond index 15 maps to no column, and then no
    ''' search is done.
    ''' </summary>
    Private Sub txtZoekveld_TextChanged(sender As Object, e As EventArgs) Handles txtZoekveld.TextChanged
        Dim lsSearchField As String = ""
        Select Case cmbZoekIn.Text
            Case lsNamen(0) : lsSearchField = "ID_Relatie"
            Case lsNamen(1) : lsSearchField = "Klantnummer"
            Case lsNamen(2) : lsSearchField = "Crediteurnummer"
            Case lsNamen(3) : lsSearchField = "Bedrijf"
            Case lsNamen(4) : lsSearchField = "Correspondentie_adres"
            Case lsNamen(5) : lsSearchField = "Postcode"
            Case lsNamen(6) : lsSearchField = "Plaats"
            Case lsNamen(7) : lsSearchField = "Telefoon_Bedrijf"
            Case lsNamen(8) : lsSearchField = "Fax_Bedrijf"
            Case lsNamen(9) : lsSearchField = "Land"
            Case lsNamen(10) : lsSearchField = "Rechtspersoon"
            Case lsNamen(11) : lsSearchField = "Initialen"
            Case lsNamen(12) : lsSearchField = "Voorvoegsel"
            Case lsNamen(13) : lsSearchField = "Achternaam"
            Case lsNamen(14) : lsSearchField = "Geslacht"
            Case lsNamen(15) : lsSearchField = "Afdeling"
        End Select

        If Trim(txtZoekveld.Text) <> "" And lsSearchField <> "" Then
            Dim lirow As Integer = 0
            Dim lirowfound As Integer = 0
            ' gbNietReageren is set while the selection and labels are cleared, so
            ' SelectionChanged does not refill them in between.
            gbNietReageren = True
            grdKlanten.ClearSelection()
            lblInfo1.Text = ""
            lblInfo2.Text = ""
            lblInfo3.Text = ""
            gbNietReageren = False
            For Each p As DataGridViewRow In grdKlanten.Rows
                Try
                    Dim r As DataGridViewCell
                    r = p.Cells(lsSearchField)
                    ' CStr fails on a DBNull cell. The Catch then skips that row and the search
                    ' moves on to the next one.
                    If (CStr(r.Value)).ToLower.IndexOf(txtZoekveld.Text.ToLower, StringComparison.OrdinalIgnoreCase) > -1 Then
                        gbNietReageren = True
                        ' Moving the current cell is done with gbNietReageren set. The info labels
                        ' are then rebuilt once, by the explicit call that follows.
                        frmKis.grdKlanten.CurrentCell = p.Cells(1)
                        p.Selected = True

                        gbNietReageren = False
                        grdKlanten_SelectionChanged(sender, e)
                        lirow = lirowfound
                        Exit For
                    End If
                    lirow += 1
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' gsKisResult tells the caller that the form was left without saving.
    ''' </summary>
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click, tstrpMnQuit.Click
        gsKisResult = "EXITNOSAVE"
        Close()
    End Sub

    Private Sub btnExitSave_Click(sender As Object, e As EventArgs) Handles btnExitSave.Click, tstrpClose.Click
        gsKisResult = "EXITSAVE"
        ' The chosen client is the one KisForm_Load selects next time.
        If Not IsNothing(grdKlanten.CurrentRow) Then LASTKLANTNUMMER = "KN|" & CStr(grdKlanten.CurrentRow.Cells("Bedrijf").Value)
        Close()
    End Sub

    ''' <summary>
    ''' Deletes the current row's record from the database after the user confirms. No is the
    ''' default answer. The row is removed from the grid only if the delete command ran without an
    ''' error.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click, tstrpMnKlantDelete.Click

        If grdKlanten.SelectedRows.Count = 0 Then
            MsgBox("Geen klant geselecteerd!", MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        Dim laknummer As String
        Dim lirow As Integer = -1
        Try
            lirow = grdKlanten.CurrentRow.Index
        Catch ex As Exception

        End Try

        If MsgBox("Weet u zeker dat u deze record wilt verwijderen uit de database: " & grdKlanten.Item("Bedrijf", lirow).Value, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, gsSoftwareNaam) = MsgBoxResult.No Then
            Exit Sub
        End If

        laknummer = grdKlanten.Item("ID_Relatie", lirow).Value
        Dim cnKIS As New OleDbConnection
        ' OLE DB parameters are positional, so the "?" gets the value added below; the parameter
        ' name plays no part.
        Dim lsCmd As String = "Delete * from " & gsKISTabelnaam & " WHERE ID_Relatie=?"
        Dim cmd As New OleDbCommand(lsCmd)
        cmd.Parameters.AddWithValue("@ID_Relatie", grdKlanten.Item("ID_Relatie", lirow).Value)
        Dim ds As New DataSet
        Dim dataadap As New OleDbDataAdapter

        SyncLock cnKIS
            cnKIS.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & gsKISDatabase
            cnKIS.Open()
            cmd.CommandType = CommandType.Text
            cmd.Connection = cnKIS
            dataadap.SelectCommand = cmd
            Dim custCB As OleDbCommandBuilder = New OleDbCommandBuilder(dataadap)
            Try
                ' Fill runs the DELETE command, so a failure here shows the message and the row
                ' stays in the grid.
                dataadap.Fill(ds)
            Catch ex As Exception
                MsgBox("Record niet te vinden in database (ERR01).", MsgBoxStyle.Information, gsSoftwareNaam)
                GoTo Afronden
            End Try
            Try
                grdKlanten.Rows.Remove(grdKlanten.CurrentRow)
            Catch ex As Exception

            End Try
Afronden:
            ds.Dispose()
            cnKIS.Close()
            cmd.Dispose()
            dataadap.Dispose()
        End SyncLock 'threadsave
    End Sub

    ''' <summary>
    ''' Opens an empty KisModify dialog. Unless it leaves gsWizardAnswerSub as "ANNULEREN", the
    ''' method inserts a new record whose ID_Relatie is one above the current maximum, saves any
    ''' chosen logo, and reloads the grid.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click, tstrpMnAdd.Click
        Dim lsNewID As String
        Dim lerr As Integer
        gsWizardAnswerSub = "TOEVOEGEN"
        Dim frmKMod As New KisModify
        Dim lbReload As Boolean = False

        With frmKMod
            .BedrijfTextBox.Text = ""
            .KlantnummerTextBox.Text = ""
            .CrediteurnummerTextBox.Text = ""
            .Correspondentie_adresTextBox.Text = ""
            .PostcodeTextBox.Text = ""
            .PlaatsTextBox.Text = ""
            .Email_bedrijfTextBox.Text = ""
            .Telefoon_BedrijfTextBox.Text = ""
            .Fax_BedrijfTextBox.Text = ""
            .Bezoek_AdresTextBox.Text = ""
            .Bezoek_PostcodeTextBox.Text = ""
            .Bezoek_PlaatsTextBox.Text = ""
            .RechtspersoonTextBox.Text = ""
            .Type_BedrijfTextBox.Text = ""
            .LandTextBox.Text = ""
            .GeslachtComboBox.Text = ""
            .InitialenTextBox.Text = ""
            .VoorvoegselTextBox.Text = ""
            .AchternaamTextBox.Text = ""
            .Email_ContTextBox.Text = ""
            .Telefoon_ContTextBox.Text = ""
            .AfdelingTextBox.Text = ""
            .picLogo.Image = Nothing

            ' Places the dialog's controls and shows the logo part only if the grid has the logo
            ' columns the current mode needs. The selected-logo label starts empty, so no logo is
            ' saved unless the user chooses one.
            ShowLogoSelection(frmKMod, grdKlanten)
            .lblLogoGeselecteerdItem.Text = ""
            .ShowDialog()
        End With
        If gsWizardAnswerSub = "ANNULEREN" Then
            frmKMod.Dispose()
            Exit Sub
        End If
        Dim cnKIS As New OleDbConnection
        ' The new ID is MAX(ID_Relatie) + 1. An empty table returns NULL, which counts as 0, so
        ' its first record gets 1. For example, a maximum of 41 gives 42.
        Dim lsCmd As String = "select MAX(ID_Relatie) from " & gsKISTabelnaam
        Dim cmd As New OleDbCommand(lsCmd)
        Dim ds As New DataSet
        Dim dataadap As New OleDbDataAdapter

        SyncLock cnKIS
            cnKIS.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & gsKISDatabase
            cnKIS.Open()
            cmd.CommandType = CommandType.Text
            cmd.Connection = cnKIS
            dataadap.SelectCommand = cmd
            Dim custCB As OleDbCommandBuilder = New OleDbCommandBuilder(dataadap)
            Try
                dataadap.Fill(ds)
            Catch ex As Exception
                MsgBox("Het aanmaken van een nieuwe record gaat fout (ERR01)", MsgBoxStyle.Information, gsSoftwareNaam)
                GoTo Afronden
            End Try
            If ds.Tables.Count = 0 Then
                MsgBox("Het aanmaken van een nieuwe record gaat fout (ERR02)", MsgBoxStyle.Information, gsSoftwareNaam)
                GoTo Afronden
            Else
                Dim newID As Integer = 0
                If ds.Tables(0).Rows.Count = 0 Or IsDBNull(ds.Tables(0).Rows(0).Item(0)) Then
                    newID = 0
                Else
                    newID = CInt(ds.Tables(0).Rows(0).Item(0))
                End If
                lsNewID = newID + 1
            End If

            ' This query matches no existing row. Its Fill supplies the table's columns, and the
            ' command builder attached to the adapter derives the INSERT used by Update from this
            ' SELECT.
            lsCmd = "select * from " & gsKISTabelnaam & " WHERE ID_Relatie=" & lsNewID
            cmd = New OleDbCommand(lsCmd)
            cmd.CommandType = CommandType.Text
            cmd.Connection = cnKIS
            dataadap.SelectCommand = cmd
            custCB = New OleDbCommandBuilder(dataadap)
            Try
                dataadap.Fill(ds)
            Catch ex As Exception
                MsgBox("Het aanmaken van een nieuwe record gaat fout (ERR03)", MsgBoxStyle.Information, gsSoftwareNaam)
                GoTo Afronden
            End Try

            If ds.Tables.Count = 0 Then
                MsgBox("Het aanmaken van een nieuwe record gaat fout (ERR04)", MsgBoxStyle.Information, gsSoftwareNaam)
                GoTo Afronden
            End If

            Try
                Dim newRow As DataRow
                newRow = ds.Tables(0).NewRow
                ' The first six fields are always written. The others are written only when the
                ' table has that column, so tables without them still accept the row.
                newRow("ID_Relatie") = lsNewID
                newRow("Bedrijf") = frmKMod.BedrijfTextBox.Text
                newRow("Klantnummer") = frmKMod.KlantnummerTextBox.Text
                newRow("Crediteurnummer") = frmKMod.CrediteurnummerTextBox.Text
                newRow("correspondentie_adres") = frmKMod.Correspondentie_adresTextBox.Text
                newRow("Postcode") = frmKMod.PostcodeTextBox.Text
                newRow("Plaats") = frmKMod.PlaatsTextBox.Text
                If ds.Tables(0).Columns.Contains("Email_bedrijf") Then newRow("Email_bedrijf") = frmKMod.Email_bedrijfTextBox.Text
                If ds.Tables(0).Columns.Contains("Telefoon_Bedrijf") Then newRow("Telefoon_Bedrijf") = frmKMod.Telefoon_BedrijfTextBox.Text
                If ds.Tables(0).Columns.Contains("Fax_Bedrijf") Then newRow("Fax_Bedrijf") = frmKMod.Fax_BedrijfTextBox.Text
                If ds.Tables(0).Columns.Contains("Bezoek_Adres") Then newRow("Bezoek_Adres") = frmKMod.Bezoek_AdresTextBox.Text
                If ds.Tables(0).Columns.Contains("Bezoek_Postcode") Then newRow("Bezoek_Postcode") = frmKMod.Bezoek_PostcodeTextBox.Text
                If ds.Tables(0).Columns.Contains("Bezoek_Plaats") Then newRow("Bezoek_Plaats") = frmKMod.Bezoek_PlaatsTextBox.Text
                If ds.Tables(0).Columns.Contains("Rechtspersoon") Then newRow("Rechtspersoon") = frmKMod.RechtspersoonTextBox.Text
                If ds.Tables(0).Columns.Contains("Type_Bedrijf") Then newRow("Type_Bedrijf") = frmKMod.Type_BedrijfTextBox.Text
                If ds.Tables(0).Columns.Contains("Land") Then newRow("Land") = frmKMod.LandTextBox.Text
                If ds.Tables(0).Columns.Contains("Geslacht") Then newRow("Geslacht") = frmKMod.GeslachtComboBox.Text
                If ds.Tables(0).Columns.Contains("Initialen") Then newRow("Initialen") = frmKMod.InitialenTextBox.Text
                If ds.Tables(0).Columns.Contains("Voorvoegsel") Then newRow("Voorvoegsel") = frmKMod.VoorvoegselTextBox.Text
                If ds.Tables(0).Columns.Contains("Achternaam") Then newRow("Achternaam") = frmKMod.AchternaamTextBox.Text
                If ds.Tables(0).Columns.Contains("Email_Cont") Then newRow("Email_Cont") = frmKMod.Email_ContTextBox.Text
                If ds.Tables(0).Columns.Contains("Telefoon_Cont") Then newRow("Telefoon_Cont") = frmKMod.Telefoon_ContTextBox.Text
                If ds.Tables(0).Columns.Contains("Afdeling") Then newRow("Afdeling") = frmKMod.AfdelingTextBox.Text

                Dim lbImage As Boolean = False

                ' A logo is saved only when the table has the columns the mode needs and the
                ' dialog's label names a file or "[EMPTY]".
                If Opstarten.gsRALVORIAAlgemeen.LogoKisModus = "2" Then
                    If ds.Tables(0).Columns.Contains("LogoName") Then
                        If frmKMod.lblLogoGeselecteerdItem.Text <> "" Then
                            lbImage = True
                        End If
                    End If
                Else
                    If ds.Tables(0).Columns.Contains("Logo") AndAlso ds.Tables(0).Columns.Contains("LogoName") Then
                        If frmKMod.lblLogoGeselecteerdItem.Text <> "" Then
                            lbImage = True
                        End If
                    End If
                End If
                If lbImage Then
                    ' SelectedRow -1 tells SaveLogo that the row is not yet in the grid, so only
                    ' newRow gets LogoName and Logo.
                    SaveLogo(frmKMod.lblLogoGeselecteerdItem.Text, newRow, -1, lsNewID, frmKMod.BedrijfTextBox.Text)
                End If

                ' The row is added after SaveLogo, so its logo fields are already filled when it
                ' is inserted.
                ds.Tables(0).Rows.Add(newRow)
            Catch ex As Exception
                MsgBox("Het aanmaken van een nieuwe record gaat fout (ERR04): " & ex.Message, MsgBoxStyle.Information, gsSoftwareNaam)
                GoTo Afronden
            End Try
            Try
                dataadap.Update(ds)
            Catch ex As Exception
                MsgBox("Het aanmaken van een nieuwe record gaat fout (ERR05)", MsgBoxStyle.Information, gsSoftwareNaam)
                GoTo Afronden
            End Try
            lbReload = True
Afronden:
            ds.Dispose()
            cnKIS.Close()
            cmd.Dispose()
            dataadap.Dispose()
        End SyncLock  'threadsave
        Cursor.Current = Cursors.Default : Application.DoEvents()
        frmKMod.Dispose()
        ' The grid is reloaded only after a successful Update so the new row appears. The error
        ' code of the reload is not checked.
        If lbReload = True Then
            LoadDbKIS(gsKISDatabase, "", lerr)
        End If
    End Sub

    ''' <summary>
    ''' Fills a KisModify dialog from the current row, then writes the edited values back to the
    ''' database record with the same ID_Relatie, and copies them into the grid row so no reload is
    ''' needed. If there is no current row, lirow stays -1 and the field reads return empty text.
    ''' </summary>
    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click, tstrpMnEdit.Click
        If grdKlanten.SelectedRows.Count = 0 Then
            MsgBox("Geen klant geselecteerd!", MsgBoxStyle.Information, gsSoftwareNaam)
            Exit Sub
        End If
        Dim laknummer As String
        Dim lirow As Integer = -1
        Dim ls As String
        Try
            lirow = grdKlanten.CurrentRow.Index
        Catch ex As Exception

        End Try
        gsWizardAnswerSub = "WIJZIG"

        Dim lbReload As Boolean = False

        Dim frmKMod As New KisModify
        With frmKMod
            ' gbNietReageren stays set while the dialog is open and is cleared when it closes.
            gbNietReageren = True
            .BedrijfTextBox.Text = ""
            .KlantnummerTextBox.Text = ""
            .CrediteurnummerTextBox.Text = ""
            .Correspondentie_adresTextBox.Text = ""
            .PostcodeTextBox.Text = ""
            .PlaatsTextBox.Text = ""
            .Email_bedrijfTextBox.Text = ""
            .Telefoon_BedrijfTextBox.Text = ""
            .Fax_BedrijfTextBox.Text = ""
            .Bezoek_AdresTextBox.Text = ""
            .Bezoek_PostcodeTextBox.Text = ""
            .Bezoek_PlaatsTextBox.Text = ""
            .RechtspersoonTextBox.Text = ""
            .Type_BedrijfTextBox.Text = ""
            .LandTextBox.Text = ""
            .GeslachtComboBox.Text = ""
            .InitialenTextBox.Text = ""
            .VoorvoegselTextBox.Text = ""
            .AchternaamTextBox.Text = ""
            .Email_ContTextBox.Text = ""
            .Telefoon_ContTextBox.Text = ""
            .AfdelingTextBox.Text = ""

            ' GetDBField returns "" for a missing column or a null cell, so absent fields show as
            ' empty boxes.
            .BedrijfTextBox.Text = GetDBField("Bedrijf", lirow)
            .KlantnummerTextBox.Text = GetDBField("Klantnummer", lirow)
            .CrediteurnummerTextBox.Text = GetDBField("Crediteurnummer", lirow)
            .Correspondentie_adresTextBox.Text = GetDBField("Correspondentie_adres", lirow)
            .PostcodeTextBox.Text = GetDBField("Postcode", lirow)
            .PlaatsTextBox.Text = GetDBField("Plaats", lirow)
            .Email_bedrijfTextBox.Text = GetDBField("Email_bedrijf", lirow)
            .Telefoon_BedrijfTextBox.Text = GetDBField("Telefoon_Bedrijf", lirow)
            .Fax_BedrijfTextBox.Text = GetDBField("Fax_Bedrijf", lirow)
            .Bezoek_AdresTextBox.Text = GetDBField("Bezoek_Adres", lirow)
            .Bezoek_PostcodeTextBox.Text = GetDBField("Bezoek_Postcode", lirow)
            .Bezoek_PlaatsTextBox.Text = GetDBField("Bezoek_Plaats", lirow)
            .RechtspersoonTextBox.Text = GetDBField("Rechtspersoon", lirow)
            .Type_BedrijfTextBox.Text = GetDBField("Type_Bedrijf", lirow)
            .LandTextBox.Text = GetDBField("Land", lirow)
            ' The stored gender is mapped to the combobox's values: "M" or "dhr..." become "Dhr.",
            ' "V" or "mevr..." become "Mevr.", and anything else becomes empty.
            ls = GetDBField("Geslacht", lirow)
            If ls = "M" Or ls.ToLower.StartsWith("dhr") Then
                ls = "Dhr."
            ElseIf ls = "V" Or ls.ToLower.StartsWith("mevr") Then
                ls = "Mevr."
            Else
                ls = ""
            End If
            .GeslachtComboBox.Text = ls
            .InitialenTextBox.Text = GetDBField("Initialen", lirow)
            .VoorvoegselTextBox.Text = GetDBField("Voorvoegsel", lirow)
            .AchternaamTextBox.Text = GetDBField("Achternaam", lirow)
            .Email_ContTextBox.Text = GetDBField("Email_cont", lirow)
            .Telefoon_ContTextBox.Text = GetDBField("Telefoon_Cont", lirow)
            .AfdelingTextBox.Text = GetDBField("Afdeling", lirow)

            ShowLogoSelection(frmKMod, grdKlanten)

            If Opstarten.gsRALVORIAAlgemeen.LogoKisModus = "2" Then
                Dim lerr As Integer = 0
                Dim lsKISLogoBestand As String = ""
                Try
                    lsKISLogoBestand = grdKlanten.CurrentRow.Cells("LogoName").Value
                Catch ex As Exception
                End Try
                If IsNothing(lsKISLogoBestand) Then
                ElseIf lsKISLogoBestand = "" Then
                Else
                    Dim imgpath As String = gsKISDatabase
                    imgpath = imgpath.Substring(0, imgpath.LastIndexOf("\") + 1) & "Logos\"
                    Dim imgfilename = imgpath & lsKISLogoBestand
                    If System.IO.File.Exists(imgfilename) Then
                        lerr = 0
                        Dim imageSource As Image
                        Try
                            imageSource = Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(imgfilename)))
                        Catch ex As Exception
                            lerr = 1
                        End Try
                        If lerr = 0 Then
                            Dim breedte As Integer
                            Dim hoogte As Integer
                            Dim ratioBreedte, ratioHoogte As Double
                            ' The dialog's preview box is 332x109. For example, a 664x109 image
                            ' gives ratios 0.5 and 1, so it becomes 332 by 54.5, which rounds to
                            ' 54.
                            ratioBreedte = 332 / imageSource.Width
                            ratioHoogte = 109 / imageSource.Height
                            If ratioHoogte < ratioBreedte Then
                                breedte = imageSource.Width * ratioHoogte
                                hoogte = imageSource.Height * ratioHoogte
                            Else
                                breedte = imageSource.Width * ratioBreedte
                                hoogte = imageSource.Height * ratioBreedte
                            End If
                            .picLogo.SizeMode = PictureBoxSizeMode.StretchImage
                            .picLogo.Height = hoogte
                            .picLogo.Width = breedte
                            .picLogo.Image = imageSource
                        End If
                    End If
                End If
            Else
                ' The Try also covers a DBNull Logo cell, whose cast fails; the preview then stays
                ' empty.
                Try
                    Dim imageData As Byte() = DirectCast(grdKlanten.Item("Logo", lirow).Value, [Byte]())
                    Dim imageSource As Image
                    Using ms As New System.IO.MemoryStream(imageData)
                        imageSource = New Bitmap(Image.FromStream(ms))
                    End Using
                    Dim breedte As Integer
                    Dim hoogte As Integer
                    Dim ratioBreedte, ratioHoogte As Double
                    ratioBreedte = 332 / imageSource.Width
                    ratioHoogte = 109 / imageSource.Height
                    If ratioHoogte < ratioBreedte Then
                        breedte = imageSource.Width * ratioHoogte
                        hoogte = imageSource.Height * ratioHoogte
                    Else
                        breedte = imageSource.Width * ratioBreedte
                        hoogte = imageSource.Height * ratioBreedte
                    End If
                    .picLogo.SizeMode = PictureBoxSizeMode.StretchImage
                    .picLogo.Height = hoogte
                    .picLogo.Width = breedte
                    .picLogo.Image = imageSource
                Catch ex As Exception
                End Try
            End If

            ' The label is cleared so that SaveLogo runs only when the user picks or removes a
            ' logo in the dialog.
            .lblLogoGeselecteerdItem.Text = ""

            .ShowDialog()
            gbNietReageren = False
        End With
        If gsWizardAnswerSub = "ANNULEREN" Then
            frmKMod.Dispose()
            Exit Sub
        End If

        laknummer = grdKlanten.Item("ID_Relatie", lirow).Value
        Dim cnKIS As New OleDbConnection
        Dim lsCmd As String = "select * from " & gsKISTabelnaam & " WHERE ID_Relatie=?"
        Dim cmd As New OleDbCommand(lsCmd)
        cmd.Parameters.AddWithValue("@ID_Relatie", grdKlanten.Item("ID_Relatie", lirow).Value)
        Dim ds As New DataSet
        Dim dataadap As New OleDbDataAdapter

        SyncLock cnKIS
            cnKIS.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & gsKISDatabase
            cnKIS.Open()
            cmd.CommandType = CommandType.Text
            cmd.Connection = cnKIS
            dataadap.SelectCommand = cmd
            Dim custCB As OleDbCommandBuilder = New OleDbCommandBuilder(dataadap)
            Try
                dataadap.Fill(ds)
            Catch ex As Exception
                MsgBox("Record niet te vinden in database (ERR01).", MsgBoxStyle.Information, gsSoftwareNaam)
                GoTo Afronden
            End Try

            If ds.Tables.Count = 0 Then
                MsgBox("Record niet te vinden in database (ERR02).", MsgBoxStyle.Information, gsSoftwareNaam)
                GoTo Afronden
            End If

            Try
                Dim newRow As DataRow
                ' Rows(0) is the record found by ID. When no row matches, this throws and the
                ' ERR04 message is shown.
                newRow = ds.Tables(0).Rows(0)
                newRow("Bedrijf") = frmKMod.BedrijfTextBox.Text
                newRow("Klantnummer") = frmKMod.KlantnummerTextBox.Text
                newRow("Crediteurnummer") = frmKMod.CrediteurnummerTextBox.Text
                newRow("correspondentie_adres") = frmKMod.Correspondentie_adresTextBox.Text
                newRow("Postcode") = frmKMod.PostcodeTextBox.Text
                newRow("Plaats") = frmKMod.PlaatsTextBox.Text
                If ds.Tables(0).Columns.Contains("Email_bedrijf") Then newRow("Email_bedrijf") = frmKMod.Email_bedrijfTextBox.Text
                If ds.Tables(0).Columns.Contains("Telefoon_Bedrijf") Then newRow("Telefoon_Bedrijf") = frmKMod.Telefoon_BedrijfTextBox.Text
                If ds.Tables(0).Columns.Contains("Fax_Bedrijf") Then newRow("Fax_Bedrijf") = frmKMod.Fax_BedrijfTextBox.Text
                If ds.Tables(0).Columns.Contains("Bezoek_Adres") Then newRow("Bezoek_Adres") = frmKMod.Bezoek_AdresTextBox.Text
                If ds.Tables(0).Columns.Contains("Bezoek_Postcode") Then newRow("Bezoek_Postcode") = frmKMod.Bezoek_PostcodeTextBox.Text
                If ds.Tables(0).Columns.Contains("Bezoek_Plaats") Then newRow("Bezoek_Plaats") = frmKMod.Bezoek_PlaatsTextBox.Text
                If ds.Tables(0).Columns.Contains("Rechtspersoon") Then newRow("Rechtspersoon") = frmKMod.RechtspersoonTextBox.Text
                If ds.Tables(0).Columns.Contains("Type_Bedrijf") Then newRow("Type_Bedrijf") = frmKMod.Type_BedrijfTextBox.Text
                If ds.Tables(0).Columns.Contains("Land") Then newRow("Land") = frmKMod.LandTextBox.Text
                If ds.Tables(0).Columns.Contains("Geslacht") Then newRow("Geslacht") = frmKMod.GeslachtComboBox.Text
                If ds.Tables(0).Columns.Contains("Initialen") Then newRow("Initialen") = frmKMod.InitialenTextBox.Text
                If ds.Tables(0).Columns.Contains("Voorvoegsel") Then newRow("Voorvoegsel") = frmKMod.VoorvoegselTextBox.Text
                If ds.Tables(0).Columns.Contains("Achternaam") Then newRow("Achternaam") = frmKMod.AchternaamTextBox.Text
                If ds.Tables(0).Columns.Contains("Email_Cont") Then newRow("Email_Cont") = frmKMod.Email_ContTextBox.Text
                If ds.Tables(0).Columns.Contains("Telefoon_Cont") Then newRow("Telefoon_Cont") = frmKMod.Telefoon_ContTextBox.Text
                If ds.Tables(0).Columns.Contains("Afdeling") Then newRow("Afdeling") = frmKMod.AfdelingTextBox.Text

                Dim lbImage As Boolean = False

                If Opstarten.gsRALVORIAAlgemeen.LogoKisModus = "2" Then
                    If ds.Tables(0).Columns.Contains("LogoName") Then
                        If frmKMod.lblLogoGeselecteerdItem.Text <> "" Then
                            lbImage = True
                        End If
                    End If
                Else
                    If ds.Tables(0).Columns.Contains("Logo") AndAlso ds.Tables(0).Columns.Contains("LogoName") Then
                        If frmKMod.lblLogoGeselecteerdItem.Text <> "" Then
                            lbImage = True
                        End If
                    End If
                End If

                If lbImage Then
                    ' Passing lirow makes SaveLogo also update the grid row's LogoName and Logo
                    ' cells. laknummer becomes part of the logo file name.
                    SaveLogo(frmKMod.lblLogoGeselecteerdItem.Text, newRow, lirow, laknummer, frmKMod.BedrijfTextBox.Text)
                End If
            Catch ex As Exception
                MsgBox("Het wijzigen van de record gaat fout (ERR04).", MsgBoxStyle.Information, gsSoftwareNaam)
                GoTo Afronden
            End Try
            Try
                ' The command builder derives the UPDATE from the parameterised SELECT.
                dataadap.Update(ds)
            Catch ex As Exception
                MsgBox("Het wijzigen van de record gaat fout (ERR05).", MsgBoxStyle.Information, gsSoftwareNaam)
                GoTo Afronden
            End Try

            Try
                ' The edited values are copied into the grid so it matches the database without a
                ' reload. A missing grid column stops the remaining copies, and the error is
                ' ignored.
                grdKlanten.Item("Bedrijf", lirow).Value = frmKMod.BedrijfTextBox.Text
                grdKlanten.Item("Klantnummer", lirow).Value = frmKMod.KlantnummerTextBox.Text
                grdKlanten.Item("Crediteurnummer", lirow).Value = frmKMod.CrediteurnummerTextBox.Text
                grdKlanten.Item("correspondentie_adres", lirow).Value = frmKMod.Correspondentie_adresTextBox.Text
                grdKlanten.Item("Postcode", lirow).Value = frmKMod.PostcodeTextBox.Text
                grdKlanten.Item("Plaats", lirow).Value = frmKMod.PlaatsTextBox.Text
                grdKlanten.Item("Email_bedrijf", lirow).Value = frmKMod.Email_bedrijfTextBox.Text
                grdKlanten.Item("Telefoon_Bedrijf", lirow).Value = frmKMod.Telefoon_BedrijfTextBox.Text
                grdKlanten.Item("Fax_Bedrijf", lirow).Value = frmKMod.Fax_BedrijfTextBox.Text
                grdKlanten.Item("Bezoek_Adres", lirow).Value = frmKMod.Bezoek_AdresTextBox.Text
                grdKlanten.Item("Bezoek_Postcode", lirow).Value = frmKMod.Bezoek_PostcodeTextBox.Text
                grdKlanten.Item("Bezoek_Plaats", lirow).Value = frmKMod.Bezoek_PlaatsTextBox.Text
                grdKlanten.Item("Rechtspersoon", lirow).Value = frmKMod.RechtspersoonTextBox.Text
                grdKlanten.Item("Type_Bedrijf", lirow).Value = frmKMod.Type_BedrijfTextBox.Text
                grdKlanten.Item("Land", lirow).Value = frmKMod.LandTextBox.Text
                grdKlanten.Item("Geslacht", lirow).Value = frmKMod.GeslachtComboBox.Text
                grdKlanten.Item("Initialen", lirow).Value = frmKMod.InitialenTextBox.Text
                grdKlanten.Item("Voorvoegsel", lirow).Value = frmKMod.VoorvoegselTextBox.Text
                grdKlanten.Item("Achternaam", lirow).Value = frmKMod.AchternaamTextBox.Text
                grdKlanten.Item("Email_cont", lirow).Value = frmKMod.Email_ContTextBox.Text
                grdKlanten.Item("Telefoon_Cont", lirow).Value = frmKMod.Telefoon_ContTextBox.Text
                grdKlanten.Item("Afdeling", lirow).Value = frmKMod.AfdelingTextBox.Text
                grdKlanten_SelectionChanged(sender, e)
            Catch ex As Exception

            End Try
Afronden:
            ds.Dispose()
            cnKIS.Close()
            cmd.Dispose()
            dataadap.Dispose()
        End SyncLock  'thread safe
        Cursor.Current = Cursors.Default : Application.DoEvents()
        frmKMod.Dispose()

    End Sub

    ''' <summary>
    ''' Returns the grid cell at column lsField and row liRow as text. A missing column, an invalid
    ''' row or a DBNull value makes the assignment fail, and the function then returns "".
    ''' </summary>
    Public Function GetDBField(ByVal lsField, ByVal liRow) As String
        GetDBField = ""
        On Error Resume Next
        GetDBField = grdKlanten.Item(lsField, liRow).Value
        On Error GoTo 0
    End Function

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub

    Private Sub cmbZoekIn_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbZoekIn.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Stores or removes the logo for one record. "[EMPTY]" clears LogoName and, outside mode "2",
    ''' Logo, and deletes the old file if the record is already in the grid. Any other value is a
    ''' source path that is copied to Logos\&lt;name&gt;_&lt;ID&gt;&lt;extension&gt;, with the name
    ''' cleaned of characters not allowed in file names. SelectedRow -1 updates newRow only;
    ''' otherwise the grid cells are updated too.
    ''' </summary>
    Public Sub SaveLogo(FileLogo As String, ByRef newRow As DataRow, SelectedRow As Integer, ID As String, Bedrijfsnaam As String)
        Try
            Dim imgpath As String = gsKISDatabase
            imgpath = imgpath.Substring(0, imgpath.LastIndexOf("\") + 1) & "Logos\"
            If FileLogo.ToUpper = "[EMPTY]" Then
                'Image verwijderen
                If SelectedRow > -1 Then
                    Dim lsOldLogoFileName As String = GetDBField("LogoName", SelectedRow)
                    ' An empty LogoName makes the path the folder itself, which File.Exists
                    ' reports as absent, so nothing is deleted.
                    If System.IO.File.Exists(imgpath & lsOldLogoFileName) Then
                        'file verwijderen
                        Try
                            System.IO.File.Delete(imgpath & lsOldLogoFileName)
                        Catch exFile As Exception
                        End Try
                    End If
                End If

                If Opstarten.gsRALVORIAAlgemeen.LogoKisModus <> "2" Then
                    newRow("Logo") = Nothing
                End If
                newRow("LogoName") = ""

                If SelectedRow > -1 Then
                    If Opstarten.gsRALVORIAAlgemeen.LogoKisModus <> "2" Then
                        grdKlanten.Item("Logo", SelectedRow).Value = Nothing
                    End If
                    grdKlanten.Item("LogoName", SelectedRow).Value = ""
                End If
            Else
                Dim lstype As String
                ' The extension keeps its dot. A source path without a dot makes Substring fail,
                ' and the outer Catch reports it.
                lstype = FileLogo.Substring(FileLogo.LastIndexOf("."))
                Dim lsID As String = ID
                Dim lsBedrijfsnaam As String = Bedrijfsnaam
' Removes one character from \/:*?"<>| at a time and restarts the scan after each removal until
' none is left. For example, "A/B:C" with ID 7 and ".png" becomes "ABC_7.png".
repeat:
                For i As Integer = 1 To Len("\/:*?""<>|")
                    Dim liResult As Integer
                    liResult = InStr(1, lsBedrijfsnaam, Mid("\/:*?""<>|", i, 1))
                    If liResult > 0 Then
                        lsBedrijfsnaam = Mid(lsBedrijfsnaam, 1, liResult - 1) & Mid(lsBedrijfsnaam, liResult + 1)
                        GoTo repeat
                    End If
                Next i
                lsBedrijfsnaam &= "_" & lsID & lstype
                ' The folder is created with a rule giving Everyone (named by its well-known SID,
                ' which every Windows language resolves) full control, inherited by subfolders and
                ' files, so logos written by one Windows user can be replaced by another.
                If Not System.IO.Directory.Exists(imgpath) Then
                    Try
                        Dim rsDir As New DirectorySecurity
                        Dim _accRule As New FileSystemAccessRule(New System.Security.Principal.SecurityIdentifier(System.Security.Principal.WellKnownSidType.WorldSid, Nothing), FileSystemRights.FullControl, InheritanceFlags.ContainerInherit Or InheritanceFlags.ObjectInherit, PropagationFlags.None, AccessControlType.Allow)
                        rsDir.AddAccessRule(_accRule)
                        System.IO.Directory.CreateDirectory(imgpath, rsDir)
                    Catch ex As Exception
                        MsgBox(TEKST(4107) & " " & ex.Message.ToString, MsgBoxStyle.Information, gsSoftwareNaam)
                    End Try

                End If
                ' An existing logo with the same name is deleted first, and any error from that is
                ' ignored.
                If System.IO.File.Exists(imgpath & lsBedrijfsnaam) Then
                    Try
                        System.IO.File.Delete(imgpath & lsBedrijfsnaam)
                    Catch exFile As Exception
                    End Try
                End If
                Try
                    ' A failed copy shows a message, but LogoName is still set to the new name
                    ' below.
                    System.IO.File.Copy(FileLogo, (imgpath & lsBedrijfsnaam), True)
                Catch ex As Exception
                    MsgBox(TEKST(4108) & " " & ex.Message.ToString, MsgBoxStyle.Information, gsSoftwareNaam)
                End Try

                newRow("LogoName") = lsBedrijfsnaam
                If SelectedRow > -1 Then
                    grdKlanten.Item("LogoName", SelectedRow).Value = lsBedrijfsnaam
                End If
                If Opstarten.gsRALVORIAAlgemeen.LogoKisModus <> "2" Then
                    Dim fs As System.IO.FileStream
                    fs = New System.IO.FileStream(FileLogo, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                    ' The array's upper bound is Length - 1, so it holds exactly the file's bytes,
                    ' which the single Read call fills.
                    Dim blob(CInt(fs.Length - 1)) As Byte
                    fs.Read(blob, 0, CInt(CInt(fs.Length)))
                    fs.Close()
                    newRow("Logo") = blob

                    If SelectedRow > -1 Then
                        grdKlanten.Item("Logo", SelectedRow).Value = blob
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(TEKST(4109) & " " & ex.Message.ToString, MsgBoxStyle.Information, gsSoftwareNaam)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the notes dialog for the current row's Bedrijf and Klantnummer. Without a current row,
    ''' both values are "".
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim frmNotitieAfspraak As New TelneVio.frmKisNotitieAfspraak
        Dim lirow As Integer = -1
        Try
            lirow = grdKlanten.CurrentRow.Index
        Catch ex As Exception

        End Try
        frmNotitieAfspraak.bedrijf = GetDBField("Bedrijf", lirow)
        frmNotitieAfspraak.klantnummer = GetDBField("Klantnummer", lirow)
        frmNotitieAfspraak.ShowDialog()
    End Sub

    ''' <summary>
    ''' Stacks the KisModify controls from top 320 down. The logo block, shown only when the grid
    ''' has the columns the mode needs, adds 121. With the logo block, Label7 lands at 441, the
    ''' gender row at 471, the surname at 501, the contact email at 531, phone and Afdeling together
    ''' at 561, and the buttons at 594. The dialog height is then 594 + btnOK.Height + 50. Without
    ''' the logo block every position is 121 lower.
    ''' </summary>
    Public Sub ShowLogoSelection(ByRef frmKisMod As KisModify, grdKlanten As DataGridView)
        Dim li As Integer = 320
        With frmKisMod
            .AllowDrop = False
            .lblLogoGeselecteerdItem.Visible = False
            .lblLogo.Visible = False
            .picLogo.Visible = False
            .btnLogoSelect.Visible = False
            .btnLogoDelete.Visible = False
            Try
                Dim lbImage As Boolean = False
                If Opstarten.gsRALVORIAAlgemeen.LogoKisModus = "2" Then
                    If grdKlanten.Columns.Contains("LogoName") Then
                        lbImage = True
                    End If
                Else
                    If grdKlanten.Columns.Contains("Logo") AndAlso grdKlanten.Columns.Contains("LogoName") Then
                        lbImage = True
                    End If
                End If
                If lbImage Then
                    .lblLogoGeselecteerdItem.Top = li
                    .lblLogo.Top = li
                    .picLogo.Top = li - 2
                    .btnLogoSelect.Top = li + 2
                    .btnLogoDelete.Top = li + (.btnLogoSelect.Height) + 10

                    .lblLogo.Visible = True
                    .picLogo.Visible = True
                    .btnLogoSelect.Visible = True
                    .btnLogoDelete.Visible = True
                    li += 121
                    ' Drag and drop onto the dialog is switched on only when the logo controls are
                    ' shown.
                    .AllowDrop = True
                End If
            Catch ex As Exception

            End Try
            .Label7.Top = li
            .Label15.Top = li + 11
            li += 30
            .GeslachtLabel.Top = li
            .GeslachtComboBox.Top = li - 2
            .InitialenLabel.Top = li
            .InitialenTextBox.Top = li - 2

            li += 30
            .AchternaamLabel.Top = li
            .VoorvoegselTextBox.Top = li - 2
            .AchternaamTextBox.Top = li - 2

            li += 30
            .Email_ContLabel.Top = li
            .Email_ContTextBox.Top = li - 2

            li += 30
            .Telefoon_ContLabel.Top = li
            .Telefoon_ContTextBox.Top = li - 2

            .AfdelingLabel.Top = li
            .AfdelingTextBox.Top = li - 2

            li += 33
            .btnOK.Top = li
            .btnCancel.Top = li
            li += (.btnOK.Height + 50)
            .Height = li

            .btnLogoSelect.Text = TEKST(4103)
            .btnLogoDelete.Text = TEKST(4104)
            .lblLogo.Text = TEKST(4105)
        End With
    End Sub

End Class
