Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports BRABEVIO
Imports Xunit

Namespace LAVS

    ''' <summary>
    ''' The LAVS stand-in on a free local port, and the central and user configuration folders whose
    ''' Config.xml points the library at it.
    ''' </summary>
    Public Class LAVSOmgeving
        Implements IDisposable

        Public Const Software As String = "TelneVio"
        Public ReadOnly Portaal As New LAVSService.Portaal
        Public ReadOnly Adres As String
        Public ReadOnly Map As String = Path.Combine(Path.GetTempPath, "lavs_" & Guid.NewGuid.ToString("N")) & "/"
        Public ReadOnly DirCentraal As String = Map & "centraal/"
        Public ReadOnly DirConfig As String = Map & "gebruiker/"

        Public Sub New()
            Dim loPoort As New TcpListener(IPAddress.Loopback, 0)
            loPoort.Start()
            Adres = "http://localhost:" & CType(loPoort.LocalEndpoint, IPEndPoint).Port & "/lavs/"
            loPoort.Stop()
            Portaal.Start(Adres)

            SchrijfConfig(DirCentraal, <Config>
                                           <Sectie Naam="lavs">
                                               <Instelling Naam="EntityConcernedId" Waarde="12345678"/>
                                               <Instelling Naam="EntityConcernedSubId" Waarde="000012345678"/>
                                               <Instelling Naam="LAVSExportOrganisatie" Waarde="Asbestinventarisatie Zuid BV"/>
                                           </Sectie>
                                           <Sectie Naam=<%= Software %>>
                                               <Instelling Naam="LavsProductieUrl" Waarde=<%= Adres %>/>
                                           </Sectie>
                                       </Config>)
            SchrijfConfig(DirConfig, <Config>
                                         <Sectie Naam="lavs">
                                             <Instelling Naam="LAVSExportGebruiker" Waarde="J. de Vries"/>
                                         </Sectie>
                                     </Config>)
        End Sub

        ''' <summary>
        ''' Writes Config.xml at the path the library builds from the folder.
        ''' </summary>
        Public Shared Sub SchrijfConfig(ByVal psMap As String, ByVal poConfig As XElement)
            Directory.CreateDirectory(psMap)
            poConfig.Save(psMap & "\Config.xml")
        End Sub

        ''' <summary>
        ''' Points the program's own configuration (its folders, its name as section) at the stand-in.
        ''' </summary>
        Public Sub VoorProgramma()
            For Each lsMap As String In {DirCentraal, DirConfig}
                Dim loConfig As XElement = XElement.Load(lsMap & "\Config.xml")
                For Each loSectie As XElement In loConfig.Elements("Sectie").Where(Function(x) x.@Naam = Software)
                    loSectie.@Naam = TelneVio.gsSoftwareNaam
                Next
                SchrijfConfig(If(lsMap = DirCentraal, TelneVio.gsDirConfigCentraal, TelneVio.gsDirConfig), loConfig)
            Next
        End Sub

        ''' <summary>
        ''' An export set up as the program does it, with the test's own activation code; messages
        ''' go to the result only.
        ''' </summary>
        Public Function Export() As BRABEVIO_Export
            Dim loExport As New BRABEVIO_Export
            Assert.True(loExport.LAVSSetBerichtAlgemeen1(loExport, Nothing, "", Software, DirCentraal, DirConfig, False, "Activation"))
            loExport.GeenMeldingenTonen = True
            Return loExport
        End Function

        ''' <summary>
        ''' Creates a project through the library and, as the program does, reads its case number
        ''' from the project downloaded through the library.
        ''' </summary>
        Public Function NieuwProject(ByRef psZaak As String, Optional ByRef poProject As DataSet = Nothing) As String
            Dim loExport As BRABEVIO_Export = Export()
            Dim loResultaat As BRABEVIO_Export.StructureRetourResultaat = loExport.CreateVelsaviaProject()
            Assert.Equal(BRABEVIO_Export.EnumResultaatBerichten.OK, loResultaat.Resultaat)
            loExport.ZaaknummerOpdracht = loResultaat.StatusBericht
            Dim lsMap As String = ""
            Assert.Equal(BRABEVIO_Export.EnumResultaatBerichten.OK, loExport.DownloadVelsaviaProject(lsMap, Map & "LAVSDownload/").Resultaat)
            poProject = New DataSet
            poProject.ReadXml(Path.Combine(lsMap, loResultaat.StatusBericht & ".xml"))
            psZaak = CStr(poProject.Tables("subZaken").Rows(0)("id"))
            Return loResultaat.StatusBericht
        End Function

        ''' <summary>
        ''' A new case that the library has accepted, as the portal answered it.
        ''' </summary>
        Public Function AangenomenZaak() As String
            Dim lsZaak As String = ""
            NieuwProject(lsZaak)
            Dim loExport As BRABEVIO_Export = Export()
            loExport.ZaaknummerOpdracht = lsZaak
            Assert.Equal("VERWERKT", loExport.OpdrachtAannemen("1").StatusBericht)
            Return lsZaak
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Portaal.Stop()
            Directory.Delete(Map, True)
        End Sub

    End Class

End Namespace
