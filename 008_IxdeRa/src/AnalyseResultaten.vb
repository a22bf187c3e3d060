Imports System.IO
Imports System.Xml
Imports System.Xml.Schema

''' <summary>
''' Writes a lab's analysis results (one project, its samples and their results) as the ALXML
''' results file, through a DataSet built from the results XSD, and checks the file against it.
''' </summary>
Public Class AnalyseResultaten

    ''' <summary>
    ''' The Activation setter compares against this exact text. Any other value clears mbActivated.
    ''' </summary>
    Private Const ActivationCodeAnalyseResultaten As String = "IXDERA-ANALYSERESULTATEN-7M3Q-R9T2"
    ''' <summary>
    ''' Until it is set, SchrijfXMLAnalyseresultaten returns "Activatie ontbreekt" before touching
    ''' any file.
    ''' </summary>
    Private mbActivated As Boolean = False

    ''' <summary>
    ''' ZetVelden copies these fields to the XSD columns of the same name. A renamed field silently
    ''' drops out of the output, and a column without a matching field stays unset.
    ''' </summary>
    Public Structure DefAnalyseprojecten
        Dim Index As Long
        Dim Bestandsnaam As String
        Dim IDOpdracht As String
        Dim IdOpdrachtLaboratorium As String
        Dim Klantcode As String
        Dim Certificaatnummer As String
        Dim CertificaatDatum As String
        Dim ProjectCode As String
        Dim ProjectNaam As String
        Dim ContactpersoonNaam As String
        Dim DatumLabopdracht As String
        Dim DatumOntvangstLabOpdracht As String
        Dim ProjectCoordinatorLab As String
        Dim Ordernummer As String
        Dim Opmerking As String
        Dim Status As String
    End Structure

    Public Structure DefAnalysemonsters
        Dim Index As Integer
        ''' <summary>
        ''' Refers to the project's Index, which SchrijfXMLAnalyseresultaten always writes as 1.
        ''' </summary>
        Dim IndexKoppelAnalyseprojecten As Long
        Dim idAnlMons As String
        Dim idAnlMonsLaboratorium As String
        Dim AnlMonsCertificaatNummer As String
        Dim AnlMons As String
        Dim AnalyseDatum As Date
        Dim ToepassingNaam As String
        Dim MonsterNemer As String
        Dim MonsternemerCertificaat As String
        Dim Monstersoort As String
        Dim Opmerking As String
        Dim Barcode As String
        Dim DatumMonstername As String
        Dim TijdMonstername As String
        Dim Verpakking As String
        Dim Status As String
    End Structure

    Public Structure DefAnalyseResultaten
        Dim Index As Integer
        ''' <summary>
        ''' Refers to the Index of an Analysemonster row, which is that sample's position in muMon.
        ''' </summary>
        Dim IndexKoppelAnalysemonsters As Long
        Dim AnalyseNaam As String
        Dim Meetwaarde As String
        Dim Componentcode As String
        Dim Analysenorm As String
        Dim AnalyseTechniek As String
        Dim MonsterVoorbehandeling As String
        Dim Opmerking As String
        Dim Certificering As String
        Dim Status As String
    End Structure

    Public WriteOnly Property Activation() As String
        Set(ByVal value As String)
            mbActivated = (value = ActivationCodeAnalyseResultaten)
        End Set
    End Property

    ''' <summary>
    ''' The arrays are used from index 1 up to their count. Each row gets its position as Index (the
    ''' project 1); the samples and results keep their links. Returns "okay", else the error text.
    ''' </summary>
    Public Function SchrijfXMLAnalyseresultaten(ByVal muPro As DefAnalyseprojecten, ByVal liMon As Integer, ByVal muMon() As DefAnalysemonsters, ByVal liTaAnRes As Integer, ByVal muAnRes() As DefAnalyseResultaten, ByVal lsXMLFile As String, ByVal lsXSDFile As String) As String

        If Not mbActivated Then Return "Activatie ontbreekt"
        If Not File.Exists(lsXSDFile) Then Return "XSD-bestand niet gevonden: " & lsXSDFile

        Dim loDataSet As New DataSet
        Dim loRij As DataRow
        Dim i As Integer
        Try
            ' The tables come from the XSD. If a table name below is missing from it, Tables
            ' returns Nothing, and the resulting exception returns as the error text.
            loDataSet.ReadXmlSchema(lsXSDFile)

            loRij = loDataSet.Tables("Analyseproject").NewRow
            ZetVelden(loRij, 1, muPro)
            loDataSet.Tables("Analyseproject").Rows.Add(loRij)

            ' Element 0 is skipped, and a count of 0 writes no samples. A count beyond the array
            ' raises an exception, caught below, before WriteXml runs, so no file is written.
            For i = 1 To liMon
                loRij = loDataSet.Tables("Analysemonster").NewRow
                ZetVelden(loRij, i, muMon(i))
                loDataSet.Tables("Analysemonster").Rows.Add(loRij)
            Next

            For i = 1 To liTaAnRes
                loRij = loDataSet.Tables("Analyseresultaat").NewRow
                ZetVelden(loRij, i, muAnRes(i))
                loDataSet.Tables("Analyseresultaat").Rows.Add(loRij)
            Next

            loDataSet.WriteXml(lsXMLFile)
        Catch ex As Exception
            Return "Fout bij het schrijven van " & lsXMLFile & ": " & ex.Message
        End Try

        ' The written file is read back against the XSD.
        Dim lsFout As String = ""
        Dim loSettings As New XmlReaderSettings
        ' Nothing as the namespace lets the target namespace be taken from the schema itself.
        loSettings.Schemas.Add(Nothing, lsXSDFile)
        loSettings.ValidationType = ValidationType.Schema
        ' Collecting the messages instead of letting validation throw reports every violation in
        ' one text, separated by spaces.
        AddHandler loSettings.ValidationEventHandler, Sub(sender As Object, e As ValidationEventArgs) lsFout &= e.Message & " "
        Try
            Using loReader As XmlReader = XmlReader.Create(lsXMLFile, loSettings)
                ' Reading to the end is what drives the validation, so the loop body stays empty.
                Do While loReader.Read()
                Loop
            End Using
        Catch ex As Exception
            ' Errors that stop the reader, such as malformed XML, are added to the same text.
            lsFout &= ex.Message
        End Try
        ' The file has already been written, so it stays on disk even when this error is returned.
        If lsFout <> "" Then Return "Het resultatenbestand voldoet niet aan " & lsXSDFile & ": " & lsFout
        Return "okay"
    End Function

    ''' <summary>
    ''' Fills each column of the row from the field of the same name; Index is the row's position.
    ''' </summary>
    Private Sub ZetVelden(ByVal loRij As DataRow, ByVal liIndex As Integer, ByVal loRecord As Object)
        ' GetFields gives the structure's public fields. The record arrives boxed as Object, so
        ' reading it does not change the caller's array.
        For Each loVeld As Reflection.FieldInfo In loRecord.GetType.GetFields()
            ' Unset strings are Nothing and are skipped, leaving the column empty. An unset
            ' AnalyseDatum is a Date, not Nothing, so it is written as 1 January of year 1.
            If loRij.Table.Columns.Contains(loVeld.Name) AndAlso Not IsNothing(loVeld.GetValue(loRecord)) Then loRij(loVeld.Name) = loVeld.GetValue(loRecord)
        Next
        ' Set after the loop, so the position always overrides the record's own Index. A schema
        ' without an Index column makes this throw, which the caller's Try turns into the error
        ' text.
        loRij("Index") = liIndex
    End Sub

End Class
