Public Class SelectProjectKoppelEigenDatabase

    ''' <summary>KoppelEigenProjectdatabase.ini, found as Configuratie finds it: central, else local.</summary>
    Private msIniFile As String

    Private Sub SelectProjectKoppelEigenDatabase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Let op: eerste regel hoogte ZONDER GROOTSTE RESOLUTIE == 448 (400 breed) met grootste resolutie 404 (700 breed)
        Me.Height = 404
        Me.Width = 700
        ' The grid ends above the buttons as designed: Mono anchors it to the form's size estimated
        ' before its window exists, which leaves it over the buttons.
        Me.grdSelectieProject.Height = Me.btnOK.Top - Me.grdSelectieProject.Top - 6

        Me.Icon = Opstarten.frmHoofdmenu.Icon

        Application.DoEvents()

        Me.CenterToScreen()

        Application.DoEvents()

        ' Translated captions replace the designer texts.
        Me.btnOK.Text = TEKST(8)
        Me.btnCancel.Text = TEKST(7)

        ' The rows of the own project database's table ([General] Database, Tabel: an Access file).
        msIniFile = If(Not System.IO.File.Exists(gsDirConfigCentraal & "KoppelEigenProjectdatabase.ini") AndAlso System.IO.File.Exists(gsDirConfig & "KoppelEigenProjectdatabase.ini"), gsDirConfig, gsDirConfigCentraal) & "KoppelEigenProjectdatabase.ini"
        Dim loIniFile As New iniFile(msIniFile)
        Dim ltRows As New DataTable
        Try
            Dim laAdapter As New OleDb.OleDbDataAdapter("SELECT * FROM [" & loIniFile.GetString("General", "Tabel", "") & "]", New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & loIniFile.GetString("General", "Database", "")))
            laAdapter.Fill(ltRows)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, gsSoftwareNaam)
        End Try
        Me.grdSelectieProject.DataSource = ltRows

    End Sub

    Private Sub SelectProjectKoppelEigenDatabase_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' Cleared on every show so a cancel from an earlier opening of this dialog does not carry
        ' over.
        gbNietReageren = False

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Tells the caller to ignore the grid selection.
        gbNietReageren = True

        Me.Close()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' The project is made from the chosen row, then the dialog closes.
        If Not IsNothing(Me.grdSelectieProject.CurrentRow) Then CreateProjectfromDatabase(Me.grdSelectieProject, Me.grdSelectieProject.CurrentRow.Index, msIniFile)
        Me.Close()

    End Sub

End Class
