Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.IO
Imports AForge.Video.DirectShow
Imports AForge.Video
Imports System.Drawing.Printing


Partial Public Class Algemeen

#Region "Algemeen Formulier"
#End Region

    ''' <summary>
    ''' Returns True only after every row has been recalculated and the adapter update has run; any
    ''' exception ends the call with False.
    ''' </summary>
    Private Function UpdateExposureCounts(ByVal psDatabasePath As String) As Boolean
        Dim loConnection As New OleDb.OleDbConnection, loDataSet As New DataSet, lsQuery As String, loAdapter As OleDbDataAdapter, loCommandBuilder As OleDbCommandBuilder
        lsQuery = Loader.ResourceLoader.DecryptString(25468) : UpdateExposureCounts = False
        Try
            With loConnection
                .ConnectionString = Loader.ResourceLoader.DecryptString(25522) & psDatabasePath : .Open()
            End With
            ' The command builder derives the update command from the select query, so that query
            ' must return the table's primary key or Update fails.
            loAdapter = New OleDbDataAdapter(lsQuery, loConnection) : loCommandBuilder = New OleDbCommandBuilder(loAdapter)
            loAdapter.Fill(loDataSet, Loader.ResourceLoader.DecryptString(25648))
            ' Rows start out unchanged here, so Update sends only the rows edited in the loop
            ' below.
            loDataSet.AcceptChanges()
            For Each _dr As DataRow In loDataSet.Tables(Loader.ResourceLoader.DecryptString(25674)).Rows
                Call ResetPendingCounters()
                ' Only the group 6 to 4 counts are read from the row; the group 3 to 1 counts are
                ' written back from their current field values. A null count cannot convert to
                ' Integer and throws, which ends the whole call with False.
                ' CalculateExposureTotals must run after the reads and before the writes, and
                ' every result is stored as text.
                Group6OtherCount = _dr(Loader.ResourceLoader.DecryptString(25700)) : Group6MatchACount = _dr(Loader.ResourceLoader.DecryptString(25756)) : Group6MatchBCount = _dr(Loader.ResourceLoader.DecryptString(25804)) : Group6MatchCCount = _dr(Loader.ResourceLoader.DecryptString(25852)) : Group5OtherCount = _dr(Loader.ResourceLoader.DecryptString(25898)) : Group5MatchACount = _dr(Loader.ResourceLoader.DecryptString(25946)) : Group5MatchBCount = _dr(Loader.ResourceLoader.DecryptString(25986)) : Group5MatchCCount = _dr(Loader.ResourceLoader.DecryptString(26026)) : Group4OtherCount = _dr(Loader.ResourceLoader.DecryptString(26064)) : Group4MatchACount = _dr(Loader.ResourceLoader.DecryptString(26128)) : Group4MatchBCount = _dr(Loader.ResourceLoader.DecryptString(26184)) : Group4MatchCCount = _dr(Loader.ResourceLoader.DecryptString(26240)) : Call CalculateExposureTotals() : _dr(Loader.ResourceLoader.DecryptString(26294)) = PendingCounter02.ToString : _dr(Loader.ResourceLoader.DecryptString(26378)) = PendingCounter03.ToString : _dr(Loader.ResourceLoader.DecryptString(26454)) = PendingCounter05.ToString : _dr(Loader.ResourceLoader.DecryptString(26530)) = PendingCounter06.ToString : _dr(Loader.ResourceLoader.DecryptString(26598)) = PendingCounter08.ToString : _dr(Loader.ResourceLoader.DecryptString(26674)) = PendingCounter09.ToString : _dr(Loader.ResourceLoader.DecryptString(26742)) = PendingCounter11.ToString : _dr(Loader.ResourceLoader.DecryptString(26816)) = PendingCounter12.ToString : _dr(Loader.ResourceLoader.DecryptString(26882)) = PendingCounter14.ToString : _dr(Loader.ResourceLoader.DecryptString(26958)) = PendingCounter15.ToString : _dr(Loader.ResourceLoader.DecryptString(27026)) = PendingCounter17.ToString : _dr(Loader.ResourceLoader.DecryptString(27094)) = PendingCounter18.ToString : _dr(Loader.ResourceLoader.DecryptString(27154)) = PendingCounter20.ToString : _dr(Loader.ResourceLoader.DecryptString(27222)) = PendingCounter21.ToString : _dr(Loader.ResourceLoader.DecryptString(27282)) = PendingCounter23.ToString : _dr(Loader.ResourceLoader.DecryptString(27348)) = PendingCounter24.ToString : _dr(Loader.ResourceLoader.DecryptString(27406)) = PendingCounter26.ToString : _dr(Loader.ResourceLoader.DecryptString(27498)) = PendingCounter27.ToString : _dr(Loader.ResourceLoader.DecryptString(27582)) = PendingCounter29.ToString : _dr(Loader.ResourceLoader.DecryptString(27666)) = PendingCounter30.ToString : _dr(Loader.ResourceLoader.DecryptString(27742)) = PendingCounter32.ToString : _dr(Loader.ResourceLoader.DecryptString(27826)) = PendingCounter33.ToString : _dr(Loader.ResourceLoader.DecryptString(27902)) = PendingCounter35.ToString : _dr(Loader.ResourceLoader.DecryptString(27984)) = PendingCounter36.ToString : _dr(Loader.ResourceLoader.DecryptString(28058)) = Group3OtherCount.ToString : _dr(Loader.ResourceLoader.DecryptString(28148)) = PendingCounter38.ToString : _dr(Loader.ResourceLoader.DecryptString(28266)) = PendingCounter39.ToString : _dr(Loader.ResourceLoader.DecryptString(28376)) = Group3MatchACount.ToString : _dr(Loader.ResourceLoader.DecryptString(28458)) = PendingCounter41.ToString : _dr(Loader.ResourceLoader.DecryptString(28568)) = PendingCounter42.ToString : _dr(Loader.ResourceLoader.DecryptString(28670)) = Group3MatchBCount.ToString : _dr(Loader.ResourceLoader.DecryptString(28752)) = PendingCounter44.ToString : _dr(Loader.ResourceLoader.DecryptString(28862)) = PendingCounter45.ToString : _dr(Loader.ResourceLoader.DecryptString(28964)) = Group3MatchCCount.ToString : _dr(Loader.ResourceLoader.DecryptString(29044)) = PendingCounter47.ToString : _dr(Loader.ResourceLoader.DecryptString(29152)) = PendingCounter48.ToString : _dr(Loader.ResourceLoader.DecryptString(29252)) = Group2OtherCount.ToString : _dr(Loader.ResourceLoader.DecryptString(29334)) = PendingCounter50.ToString : _dr(Loader.ResourceLoader.DecryptString(29444)) = PendingCounter51.ToString : _dr(Loader.ResourceLoader.DecryptString(29546)) = Group2MatchACount.ToString : _dr(Loader.ResourceLoader.DecryptString(29620)) = PendingCounter53.ToString : _dr(Loader.ResourceLoader.DecryptString(29722)) = PendingCounter54.ToString : _dr(Loader.ResourceLoader.DecryptString(29816)) = Group2MatchBCount.ToString : _dr(Loader.ResourceLoader.DecryptString(29890)) = PendingCounter56.ToString : _dr(Loader.ResourceLoader.DecryptString(29992)) = PendingCounter57.ToString : _dr(Loader.ResourceLoader.DecryptString(30086)) = Group2MatchCCount.ToString : _dr(Loader.ResourceLoader.DecryptString(30158)) = PendingCounter59.ToString : _dr(Loader.ResourceLoader.DecryptString(30258)) = PendingCounter60.ToString : _dr(Loader.ResourceLoader.DecryptString(30350)) = Group1OtherCount.ToString : _dr(Loader.ResourceLoader.DecryptString(30448)) = PendingCounter62.ToString : _dr(Loader.ResourceLoader.DecryptString(30574)) = PendingCounter63.ToString : _dr(Loader.ResourceLoader.DecryptString(30692)) = Group1MatchACount.ToString : _dr(Loader.ResourceLoader.DecryptString(30782)) = PendingCounter65.ToString : _dr(Loader.ResourceLoader.DecryptString(30900)) = PendingCounter66.ToString : _dr(Loader.ResourceLoader.DecryptString(31010)) = Group1MatchBCount.ToString : _dr(Loader.ResourceLoader.DecryptString(31100)) = PendingCounter68.ToString : _dr(Loader.ResourceLoader.DecryptString(31218)) = PendingCounter69.ToString : _dr(Loader.ResourceLoader.DecryptString(31328)) = Group1MatchCCount.ToString : _dr(Loader.ResourceLoader.DecryptString(31416)) = PendingCounter71.ToString : _dr(Loader.ResourceLoader.DecryptString(31532)) = PendingCounter72.ToString : _dr(Loader.ResourceLoader.DecryptString(31640)) = PendingCounter73.ToString : _dr(Loader.ResourceLoader.DecryptString(31690)) = PendingCounter74.ToString : _dr(Loader.ResourceLoader.DecryptString(31748)) = PendingCounter75.ToString : _dr(Loader.ResourceLoader.DecryptString(31772)) = PendingCounter76.ToString : _dr(Loader.ResourceLoader.DecryptString(31842)) = PendingCounter77.ToString : _dr(Loader.ResourceLoader.DecryptString(31920)) = PendingCounter78.ToString : _dr(Loader.ResourceLoader.DecryptString(31964)) = Loader.ResourceLoader.DecryptString(31996)
            Next
            ' This is the only point where changes reach the database; a failure here still
            ' returns False even though all rows were edited in memory.
            loAdapter.Update(loDataSet, Loader.ResourceLoader.DecryptString(32002)) : loDataSet.AcceptChanges()
            UpdateExposureCounts = True
        Catch ex As Exception
        Finally
            loDataSet.Dispose()
            If loAdapter IsNot Nothing Then loAdapter.Dispose()
            loConnection.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Each factor string is parsed into the counter that pairs with a count. A string that is
    ''' empty or not a whole number gives 0, so the matching product is 0 rather than an error. The
    ''' same three factor sets feed both halves: NietHechtgebonden feeds groups 6 and 3,
    ''' Hechtgebonden feeds groups 5 and 2, and Onbekend feeds groups 4 and 1. For example,
    ''' Group6MatchACount 3 with a Lucht factor of "5" gives PendingCounter06 = 15. PendingCounter73
    ''' sums the products of groups 6 to 4, PendingCounter74 sums those of groups 3 to 1, and
    ''' PendingCounter75 adds the two. PendingCounter76 to 78 hold the same split for the raw
    ''' counts. For example, products of 15 and 4 give 73 = 15 and 74 = 4 if the other products are
    ''' 0, so 75 = 19. An Integer product that gets too large raises an overflow exception, which
    ''' UpdateExposureCounts turns into False.
    ''' </summary>
    Private Sub CalculateExposureTotals()
        Integer.TryParse(lsBlootstellingNietHechtgebondenMateriaal, PendingCounter02) : Integer.TryParse(lsBlootstellingNietHechtgebondenLucht, PendingCounter05) : Integer.TryParse(lsBlootstellingNietHechtgebondenKleef, PendingCounter08) : Integer.TryParse(lsBlootstellingNietHechtgebondenVeeg, PendingCounter11) : Integer.TryParse(lsBlootstellingNietHechtgebondenMateriaal, PendingCounter38) : Integer.TryParse(lsBlootstellingNietHechtgebondenLucht, PendingCounter41) : Integer.TryParse(lsBlootstellingNietHechtgebondenKleef, PendingCounter44) : Integer.TryParse(lsBlootstellingNietHechtgebondenVeeg, PendingCounter47) : Integer.TryParse(lsBlootstellingHechtgebondenMateriaal, PendingCounter14) : Integer.TryParse(lsBlootstellingHechtgebondenLucht, PendingCounter17) : Integer.TryParse(lsBlootstellingHechtgebondenKleef, PendingCounter20) : Integer.TryParse(lsBlootstellingHechtgebondenVeeg, PendingCounter23) : Integer.TryParse(lsBlootstellingHechtgebondenMateriaal, PendingCounter50) : Integer.TryParse(lsBlootstellingHechtgebondenLucht, PendingCounter53) : Integer.TryParse(lsBlootstellingHechtgebondenKleef, PendingCounter56) : Integer.TryParse(lsBlootstellingHechtgebondenVeeg, PendingCounter59) : Integer.TryParse(lsBlootstellingOnbekendMateriaal, PendingCounter26) : Integer.TryParse(lsBlootstellingOnbekendLucht, PendingCounter29) : Integer.TryParse(lsBlootstellingOnbekendKleef, PendingCounter32) : Integer.TryParse(lsBlootstellingOnbekendVeeg, PendingCounter35) : Integer.TryParse(lsBlootstellingOnbekendMateriaal, PendingCounter62) : Integer.TryParse(lsBlootstellingOnbekendLucht, PendingCounter65) : Integer.TryParse(lsBlootstellingOnbekendKleef, PendingCounter68) : Integer.TryParse(lsBlootstellingOnbekendVeeg, PendingCounter71) : PendingCounter03 = Group6OtherCount * PendingCounter02 : PendingCounter06 = Group6MatchACount * PendingCounter05 : PendingCounter09 = Group6MatchBCount * PendingCounter08 : PendingCounter12 = Group6MatchCCount * PendingCounter11 : PendingCounter15 = Group5OtherCount * PendingCounter14 : PendingCounter18 = Group5MatchACount * PendingCounter17 : PendingCounter21 = Group5MatchBCount * PendingCounter20 : PendingCounter24 = Group5MatchCCount * PendingCounter23 : PendingCounter27 = Group4OtherCount * PendingCounter26 : PendingCounter30 = Group4MatchACount * PendingCounter29 : PendingCounter33 = Group4MatchBCount * PendingCounter32 : PendingCounter36 = Group4MatchCCount * PendingCounter35 : PendingCounter39 = Group3OtherCount * PendingCounter38 : PendingCounter42 = Group3MatchACount * PendingCounter41 : PendingCounter45 = Group3MatchBCount * PendingCounter44 : PendingCounter48 = Group3MatchCCount * PendingCounter47 : PendingCounter51 = Group2OtherCount * PendingCounter50 : PendingCounter54 = Group2MatchACount * PendingCounter53 : PendingCounter57 = Group2MatchBCount * PendingCounter56 : PendingCounter60 = Group2MatchCCount * PendingCounter59 : PendingCounter63 = Group1OtherCount * PendingCounter62 : PendingCounter66 = Group1MatchACount * PendingCounter65 : PendingCounter69 = Group1MatchBCount * PendingCounter68 : PendingCounter72 = Group1MatchCCount * PendingCounter71 : PendingCounter73 = PendingCounter03 + PendingCounter06 + PendingCounter09 + PendingCounter12 + PendingCounter15 + PendingCounter18 + PendingCounter21 + PendingCounter24 + PendingCounter27 + PendingCounter30 + PendingCounter33 + PendingCounter36 : PendingCounter74 = PendingCounter39 + PendingCounter42 + PendingCounter45 + PendingCounter48 + PendingCounter51 + PendingCounter54 + PendingCounter57 + PendingCounter60 + PendingCounter63 + PendingCounter66 + PendingCounter69 + PendingCounter72 : PendingCounter75 = PendingCounter73 + PendingCounter74 : PendingCounter76 = Group6OtherCount + Group6MatchACount + Group6MatchBCount + Group6MatchCCount + Group5OtherCount + Group5MatchACount + Group5MatchBCount + Group5MatchCCount + Group4OtherCount + Group4MatchACount + Group4MatchBCount + Group4MatchCCount : PendingCounter77 = Group3OtherCount + Group3MatchACount + Group3MatchBCount + Group3MatchCCount + Group2OtherCount + Group2MatchACount + Group2MatchBCount + Group2MatchCCount + Group1OtherCount + Group1MatchACount + Group1MatchBCount + Group1MatchCCount : PendingCounter78 = Group6OtherCount + Group6MatchACount + Group6MatchBCount + Group6MatchCCount + Group5OtherCount + Group5MatchACount + Group5MatchBCount + Group5MatchCCount + Group4OtherCount + Group4MatchACount + Group4MatchBCount + Group4MatchCCount + Group3OtherCount + Group3MatchACount + Group3MatchBCount + Group3MatchCCount + Group2OtherCount + Group2MatchACount + Group2MatchBCount + Group2MatchCCount + Group1OtherCount + Group1MatchACount + Group1MatchBCount + Group1MatchCCount
    End Sub

    ''' <summary>
    ''' True when any monster whose trimmed name matches exactly, including case, has at least one
    ''' result linked through its Index. When AnalyseResults is Nothing the answer is False.
    ''' </summary>
    Private Function HasAnalyseResultForMonster(ByVal psMonsterName As String) As Boolean
        Dim I As Integer = 0, j As Integer = 0
        HasAnalyseResultForMonster = False
        If Not AnalyseResults Is Nothing Then
            For I = I To AnalyseMonsters.Length - 1
                If Not (HasAnalyseResultForMonster) Then
                    If StrComp(Trim(psMonsterName), Trim(AnalyseMonsters(I).AnlMons), CompareMethod.Binary) = 0 Then
                        Dim li_SearchAnalyseMonsterNr As Integer = AnalyseMonsters(I).Index
                        For j = 0 To AnalyseResults.Length - 1
                            ' A result belongs to a monster when its IndexKoppelAnalysemonsters
                            ' equals that monster's Index field, not its position in the array.
                            If li_SearchAnalyseMonsterNr = AnalyseResults(j).IndexKoppelAnalysemonsters Then
                                HasAnalyseResultForMonster = True
                                Exit For
                            End If
                        Next
                    End If
                Else
                    ' Stops scanning monsters as soon as one linked result has been found.
                    Exit For
                End If
            Next
        Else
            HasAnalyseResultForMonster = False
        End If
    End Function

    ''' <summary>
    ''' True when the name matches any exclusion after trimming, ignoring case. A missing list or a
    ''' missing name gives False.
    ''' </summary>
    Public Function CheckForAnalyseExclusionByName(ByVal psAnalyseName As String) As Boolean
        Dim i As Integer = 0
        CheckForAnalyseExclusionByName = False
        If lsAnalyseExclusions IsNot Nothing And psAnalyseName IsNot Nothing Then

            ' An empty exclusion list skips the loop and returns False.
            Do Until i = lsAnalyseExclusions.Length
                If StrComp(Trim(psAnalyseName.ToUpper), Trim(lsAnalyseExclusions(i).ToUpper), CompareMethod.Text) = 0 Then
                    Return True
                End If
                i = i + 1
            Loop

        Else
            CheckForAnalyseExclusionByName = False
        End If
        Return CheckForAnalyseExclusionByName
    End Function

    ''' <summary>
    ''' Returns the trimmed text after the last separator. Nothing becomes an empty string, and text
    ''' without a separator is returned whole.
    ''' </summary>
    Public Function RemovePath(ByVal File As String) As String
        If IsNothing(File) Then File = ""
        File = File.Trim
        If File <> "" Then
            ' The check and the cut each load their own separator string, and the cut position
            ' comes from the second one.
            If File.LastIndexOf(Loader.ResourceLoader.DecryptString(32028)) > -1 Then
                File = File.Substring(File.LastIndexOf(Loader.ResourceLoader.DecryptString(32034)) + 1)
            End If
        End If
        Return File
    End Function

    ''' <summary>
    ''' Mode is appended directly to DirCommunication, so any separator between them must come from
    ''' the arguments or from ProperPath.
    ''' </summary>
    Public Function GetLaboratoryCommunicationFolder(ByVal Mode As String, ByVal DirCommunication As String) As String
        Dim DirectLab As String, ex As Exception
        DirectLab = gsRALVORIAGeneral.ProperPath(DirCommunication & Mode)
        If Not System.IO.Directory.Exists(DirectLab) Then
            Try
                ' A failure to create the folder is ignored here; the existence check below
                ' decides what is returned.
                System.IO.Directory.CreateDirectory(DirectLab)
            Catch ex
            End Try
        End If
        ' Falls back to the base communication folder when the Mode folder still does not exist.
        ' The returned folder is not created or checked in that case.
        If Not System.IO.Directory.Exists(DirectLab) Then
            DirectLab = gsRALVORIAGeneral.ProperPath(DirCommunication)
        End If

        Return DirectLab
    End Function

    ''' <summary>
    ''' AnlMons is the name used for matching. Index is the key that analysis results refer to.
    ''' </summary>
    Public Structure DefAnalysemonstersBlootstelling
        Dim AnlMons As String
        Dim Index As Integer
        Dim BepalingsSoort As Integer
    End Structure

    Private Structure DefAnalyseResultatenBlootstelling
        ''' <summary>
        ''' Holds the Index of the analysis monster that this result belongs to.
        ''' </summary>
        Dim IndexKoppelAnalysemonsters As Integer
        Dim OpnameDatuTijd As DateTime
        Dim MeerdereAnalyses As Boolean
        Dim ActieveMeting As Boolean
        Dim OpnameDatuTijdStart As DateTime
        Dim VerantTechnicus As String
        Dim Opmerking As String
        Dim Omschrijving As String
        Dim SamenvoegenWaardes As Boolean
        Dim index As Integer
        Dim CRM As String
        Dim MonsterNameg As String
    End Structure

End Class
