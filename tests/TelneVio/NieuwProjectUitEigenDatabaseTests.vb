Imports System.Windows.Forms
Imports TelneVio
Imports Xunit

Namespace TelneVioTests

    ''' <summary>
    ''' A new project from the own project database: sample-config's KoppelEigenProjectdatabase.ini
    ''' and its example database (012_TelneVio/src/Database/EigenProjectdatabase.mdb.sql).
    ''' </summary>
    <Collection("TelneVio")>
    Public Class NieuwProjectUitEigenDatabaseTests
        Inherits ProgramBase

        ''' <summary>The chosen row becomes the project, listed with its code, client and address.</summary>
        <Fact>
        Public Sub ProjectFromARowOfTheOwnDatabase()
            WhenShown(Of SelectProjectKoppelEigenDatabase)(Sub(loForm)
                                                               ' Row 1, zero-based, is the second row of the
                                                               ' example database and becomes the project.
                                                               loForm.grdSelectieProject.CurrentCell = loForm.grdSelectieProject.Rows(1).Cells(0)
                                                               loForm.btnOK.PerformClick()
                                                           End Sub)
            WhenShown(Of InputbNewProject)(Sub(loForm)
                                               ' A plan is given, since a new project without one
                                               ' is asked for again.
                                               loForm.cmbOnderzoekOpzet.Text = "Asbestinventarisatie"
                                               loForm.btnOK.PerformClick()
                                           End Sub)

            Kies(Hoofdmenu(), "mnProjectNieuwUitEigenDatabase")

            ' Single fails unless exactly one project is listed.
            Dim loRij As DataGridViewRow = frmHoofdmenu.grdvProjects.Rows.Cast(Of DataGridViewRow).Single
            ' The four columns are read in the order given and compared with the chosen row's
            ' code, client, address and place.
            Assert.Equal({"P-2024-102", "Gemeente Wageningen", "Markt 1", "Wageningen"}, {"ProjectCode", "Opdrachtgever", "Locatie", "Plaatsnaam"}.Select(Function(c) CStr(loRij.Cells(c).Value)))
            Assert.Empty(Meldingen)
        End Sub

    End Class

End Namespace
