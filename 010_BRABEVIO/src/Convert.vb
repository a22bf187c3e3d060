Imports System.IO
Imports System.Xml.Linq

''' <summary>
''' Conversions of the LAVS settings read from Config.xml.
''' </summary>
Friend Module Convert

    ''' <summary>
    ''' Drops a leading zero of an entity id: "012345678" gives "12345678".
    ''' </summary>
    Public Function RemoveFirstZeroFromString(ByVal psWaarde As String, ByVal psType As String) As String
        If psWaarde.StartsWith("0") Then Return psWaarde.Substring(1)
        Return psWaarde
    End Function

    ''' <summary>
    ''' Result 0 when the configuration folder exists, 1 when it does not.
    ''' </summary>
    Public Sub ControleerConfigMap(ByRef piResultaat As Integer, ByVal psMap As String)
        piResultaat = If(Directory.Exists(psMap), 0, 1)
    End Sub

End Module

''' <summary>
''' Free settings kept in an XML file: &lt;Config&gt;&lt;Sectie Naam=".."&gt;&lt;Instelling Naam=".."
''' Waarde=".."/&gt;&lt;/Sectie&gt;&lt;/Config&gt;.
''' </summary>
Friend Class ConfigXml

    Private msBestand As String

    Public Sub New(ByVal psBestand As String)
        msBestand = psBestand
    End Sub

    Public Function Bestandsnaam() As String
        Return msBestand
    End Function

    ''' <summary>
    ''' The value of a key in a section, or psStandaard when the file, section or key is missing.
    ''' </summary>
    Public Function VrijeInstellingen(ByVal psSectie As String, ByVal psSleutel As String, ByVal psStandaard As String) As String
        If Not File.Exists(msBestand) Then Return psStandaard
        Dim loInstelling As XElement = Instelling(XDocument.Parse(File.ReadAllText(msBestand)), psSectie, psSleutel, False)
        If IsNothing(loInstelling) Then Return psStandaard
        Return loInstelling.@Waarde
    End Function

    Public Sub VrijeInstellingenSchrijven(ByVal psSectie As String, ByVal psSleutel As String, ByVal psWaarde As String)
        Dim loDocument As XDocument
        If File.Exists(msBestand) Then
            loDocument = XDocument.Parse(File.ReadAllText(msBestand))
        Else
            loDocument = New XDocument(New XElement("Config"))
        End If
        Instelling(loDocument, psSectie, psSleutel, True).@Waarde = psWaarde
        File.WriteAllText(msBestand, loDocument.ToString)
    End Sub

    Private Function Instelling(ByVal poDocument As XDocument, ByVal psSectie As String, ByVal psSleutel As String, ByVal pbMaken As Boolean) As XElement
        Dim loSectie As XElement = poDocument.Root.Elements("Sectie").FirstOrDefault(Function(e) e.@Naam = psSectie)
        If IsNothing(loSectie) Then
            If Not pbMaken Then Return Nothing
            loSectie = New XElement("Sectie", New XAttribute("Naam", psSectie))
            poDocument.Root.Add(loSectie)
        End If
        Dim loInstelling As XElement = loSectie.Elements("Instelling").FirstOrDefault(Function(e) e.@Naam = psSleutel)
        If IsNothing(loInstelling) AndAlso pbMaken Then
            loInstelling = New XElement("Instelling", New XAttribute("Naam", psSleutel))
            loSectie.Add(loInstelling)
        End If
        Return loInstelling
    End Function

End Class
