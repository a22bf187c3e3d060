' Recomputes exposure figures for the rows of an OleDb database table, and answers lookups over
' the class's analysis arrays and strings. UpdateExposureCounts loads the rows and copies each
' row's group 6 to 4 counts into class fields. It then calls CalculateExposureTotals, which turns
' those counts and the factor strings into factors, products and totals, and writes the results
' back into the row; one Update at the end stores them. The two must run in that order because
' CalculateExposureTotals works only on the shared fields. HasAnalyseResultForMonster links
' AnalyseMonsters to AnalyseResults through the fields named Index and IndexKoppelAnalysemonsters,
' while the remaining helpers match names against an exclusion list, keep the tail of a file
' string and pick a folder, creating it when they can.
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
    ''' Returns True only when every row was recomputed and the adapter's Update finished. Any
    ''' exception on the way, from opening the connection to a failed conversion or write, is caught
    ''' and yields False. The connection string is the string from DecryptString(25522) followed
    ''' directly by psDatabasePath.
    ''' </summary>
    Private Function UpdateExposureCounts(ByVal psDatabasePath As String) As Boolean
        Dim loConnection As New OleDb.OleDbConnection, loDataSet As New DataSet, lsQuery As String, loAdapter As OleDbDataAdapter, loCommandBuilder As OleDbCommandBuilder
        ' The result starts as False, so every path that ends in the Catch returns False.
        lsQuery = Loader.ResourceLoader.DecryptString(25468) : UpdateExposureCounts = False
        Try
            With loConnection
                .ConnectionString = Loader.ResourceLoader.DecryptString(25522) & psDatabasePath : .Open()
            End With
            ' OleDbCommandBuilder derives the update command from the select query, which it can
            ' only do when the query returns a primary key or unique column; otherwise the Update
            ' below throws and the function returns False.
            loAdapter = New OleDbDataAdapter(lsQuery, loConnection) : loCommandBuilder = New OleDbCommandBuilder(loAdapter)
            loAdapter.Fill(loDataSet, Loader.ResourceLoader.DecryptString(25648))
            ' Marks every filled row Unchanged so that only the edits made in the loop below count
            ' as modifications for Update.
            loDataSet.AcceptChanges()
            ' Every row of the table named by DecryptString(25674) is recomputed; a table with no
            ' rows skips the loop, Update has nothing to send, and the function still returns
            ' True.
            For Each _dr As DataRow In loDataSet.Tables(Loader.ResourceLoader.DecryptString(25674)).Rows
                ' Runs once per row, before that row's counts are assigned.
                Call ResetPendingCounters()
                ' Group 6 to 4 counts are read from the row, CalculateExposureTotals derives
                ' factors, products and totals from them, and each result is written back as text.
                ' Group 3 to 1 counts are not read from this row; whatever values those fields
                ' hold at this point are written out. For example, Group6MatchACount 2 with a
                ' Lucht factor string of "4" writes "4" and "8" to the Group6MatchAFactor and
                ' Group6MatchAProduct columns. The final column gets the string from
                ' DecryptString(31996).
                Group6OtherCount = _dr(Loader.ResourceLoader.DecryptString(25700)) : Group6MatchACount = _dr(Loader.ResourceLoader.DecryptString(25756)) : Group6MatchBCount = _dr(Loader.ResourceLoader.DecryptString(25804)) : Group6MatchCCount = _dr(Loader.ResourceLoader.DecryptString(25852)) : Group5OtherCount = _dr(Loader.ResourceLoader.DecryptString(25898)) : Group5MatchACount = _dr(Loader.ResourceLoader.DecryptString(25946)) : Group5MatchBCount = _dr(Loader.ResourceLoader.DecryptString(25986)) : Group5MatchCCount = _dr(Loader.ResourceLoader.DecryptString(26026)) : Group4OtherCount = _dr(Loader.ResourceLoader.DecryptString(26064)) : Group4MatchACount = _dr(Loader.ResourceLoader.DecryptString(26128)) : Group4MatchBCount = _dr(Loader.ResourceLoader.DecryptString(26184)) : Group4MatchCCount = _dr(Loader.ResourceLoader.DecryptString(26240)) : Call CalculateExposureTotals() : _dr(Loader.ResourceLoader.DecryptString(26294)) = Group6OtherFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(26378)) = Group6OtherProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(26454)) = Group6MatchAFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(26530)) = Group6MatchAProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(26598)) = Group6MatchBFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(26674)) = Group6MatchBProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(26742)) = Group6MatchCFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(26816)) = Group6MatchCProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(26882)) = Group5OtherFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(26958)) = Group5OtherProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(27026)) = Group5MatchAFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(27094)) = Group5MatchAProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(27154)) = Group5MatchBFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(27222)) = Group5MatchBProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(27282)) = Group5MatchCFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(27348)) = Group5MatchCProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(27406)) = Group4OtherFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(27498)) = Group4OtherProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(27582)) = Group4MatchAFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(27666)) = Group4MatchAProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(27742)) = Group4MatchBFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(27826)) = Group4MatchBProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(27902)) = Group4MatchCFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(27984)) = Group4MatchCProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(28058)) = Group3OtherCount.ToString : _dr(Loader.ResourceLoader.DecryptString(28148)) = Group3OtherFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(28266)) = Group3OtherProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(28376)) = Group3MatchACount.ToString : _dr(Loader.ResourceLoader.DecryptString(28458)) = Group3MatchAFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(28568)) = Group3MatchAProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(28670)) = Group3MatchBCount.ToString : _dr(Loader.ResourceLoader.DecryptString(28752)) = Group3MatchBFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(28862)) = Group3MatchBProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(28964)) = Group3MatchCCount.ToString : _dr(Loader.ResourceLoader.DecryptString(29044)) = Group3MatchCFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(29152)) = Group3MatchCProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(29252)) = Group2OtherCount.ToString : _dr(Loader.ResourceLoader.DecryptString(29334)) = Group2OtherFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(29444)) = Group2OtherProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(29546)) = Group2MatchACount.ToString : _dr(Loader.ResourceLoader.DecryptString(29620)) = Group2MatchAFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(29722)) = Group2MatchAProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(29816)) = Group2MatchBCount.ToString : _dr(Loader.ResourceLoader.DecryptString(29890)) = Group2MatchBFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(29992)) = Group2MatchBProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(30086)) = Group2MatchCCount.ToString : _dr(Loader.ResourceLoader.DecryptString(30158)) = Group2MatchCFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(30258)) = Group2MatchCProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(30350)) = Group1OtherCount.ToString : _dr(Loader.ResourceLoader.DecryptString(30448)) = Group1OtherFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(30574)) = Group1OtherProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(30692)) = Group1MatchACount.ToString : _dr(Loader.ResourceLoader.DecryptString(30782)) = Group1MatchAFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(30900)) = Group1MatchAProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(31010)) = Group1MatchBCount.ToString : _dr(Loader.ResourceLoader.DecryptString(31100)) = Group1MatchBFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(31218)) = Group1MatchBProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(31328)) = Group1MatchCCount.ToString : _dr(Loader.ResourceLoader.DecryptString(31416)) = Group1MatchCFactor.ToString : _dr(Loader.ResourceLoader.DecryptString(31532)) = Group1MatchCProduct.ToString : _dr(Loader.ResourceLoader.DecryptString(31640)) = Groups4To6ProductTotal.ToString : _dr(Loader.ResourceLoader.DecryptString(31690)) = Groups1To3ProductTotal.ToString : _dr(Loader.ResourceLoader.DecryptString(31748)) = ProductTotal.ToString : _dr(Loader.ResourceLoader.DecryptString(31772)) = Groups4To6CountTotal.ToString : _dr(Loader.ResourceLoader.DecryptString(31842)) = Groups1To3CountTotal.ToString : _dr(Loader.ResourceLoader.DecryptString(31920)) = CountTotal.ToString : _dr(Loader.ResourceLoader.DecryptString(31964)) = Loader.ResourceLoader.DecryptString(31996)
            Next
            ' One Update after the loop sends all modified rows through the command builder's
            ' update command, so edits made to rows before an exception in the loop are never
            ' stored.
            loAdapter.Update(loDataSet, Loader.ResourceLoader.DecryptString(32002)) : loDataSet.AcceptChanges()
            UpdateExposureCounts = True
        Catch ex As Exception
        Finally
            loDataSet.Dispose()
            ' loAdapter is still Nothing when opening the connection fails, so it is disposed only
            ' if it was created.
            If loAdapter IsNot Nothing Then loAdapter.Dispose()
            loConnection.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Each factor string is parsed into the counter that pairs with a count. A string that is
    ''' empty or not a whole number gives 0, so the matching product is 0 rather than an error. The
    ''' same three factor sets feed both halves: NietHechtgebonden feeds groups 6 and 3,
    ''' Hechtgebonden feeds groups 5 and 2, and Onbekend feeds groups 4 and 1. For example,
    ''' Group6MatchACount 3 with a Lucht factor of "5" gives Group6MatchAProduct = 15.
    ''' Groups4To6ProductTotal sums the products of groups 6 to 4, Groups1To3ProductTotal sums those
    ''' of groups 3 to 1, and ProductTotal adds the two. Groups4To6CountTotal, Groups1To3CountTotal
    ''' and CountTotal hold the same split for the raw counts. For example, products of 15 and 4
    ''' give Groups4To6ProductTotal = 15 and Groups1To3ProductTotal = 4 if the other products are
    ''' 0, so ProductTotal = 19. An Integer product that gets too large raises an overflow exception, which
    ''' UpdateExposureCounts turns into False.
    ''' </summary>
    Private Sub CalculateExposureTotals()
        ' Factors must be parsed before the products, and the products before the totals, since
        ' each step reads fields set by the one before. Factors are parsed afresh on every call,
        ' so string fields changed between rows take effect for the next row. CountTotal is summed
        ' from all 24 counts directly and so equals Groups4To6CountTotal plus
        ' Groups1To3CountTotal; group 6 to 4 counts summing to 10 and group 3 to 1 counts summing
        ' to 5 give 10, 5 and 15.
        Integer.TryParse(lsBlootstellingNietHechtgebondenMateriaal, Group6OtherFactor) : Integer.TryParse(lsBlootstellingNietHechtgebondenLucht, Group6MatchAFactor) : Integer.TryParse(lsBlootstellingNietHechtgebondenKleef, Group6MatchBFactor) : Integer.TryParse(lsBlootstellingNietHechtgebondenVeeg, Group6MatchCFactor) : Integer.TryParse(lsBlootstellingNietHechtgebondenMateriaal, Group3OtherFactor) : Integer.TryParse(lsBlootstellingNietHechtgebondenLucht, Group3MatchAFactor) : Integer.TryParse(lsBlootstellingNietHechtgebondenKleef, Group3MatchBFactor) : Integer.TryParse(lsBlootstellingNietHechtgebondenVeeg, Group3MatchCFactor) : Integer.TryParse(lsBlootstellingHechtgebondenMateriaal, Group5OtherFactor) : Integer.TryParse(lsBlootstellingHechtgebondenLucht, Group5MatchAFactor) : Integer.TryParse(lsBlootstellingHechtgebondenKleef, Group5MatchBFactor) : Integer.TryParse(lsBlootstellingHechtgebondenVeeg, Group5MatchCFactor) : Integer.TryParse(lsBlootstellingHechtgebondenMateriaal, Group2OtherFactor) : Integer.TryParse(lsBlootstellingHechtgebondenLucht, Group2MatchAFactor) : Integer.TryParse(lsBlootstellingHechtgebondenKleef, Group2MatchBFactor) : Integer.TryParse(lsBlootstellingHechtgebondenVeeg, Group2MatchCFactor) : Integer.TryParse(lsBlootstellingOnbekendMateriaal, Group4OtherFactor) : Integer.TryParse(lsBlootstellingOnbekendLucht, Group4MatchAFactor) : Integer.TryParse(lsBlootstellingOnbekendKleef, Group4MatchBFactor) : Integer.TryParse(lsBlootstellingOnbekendVeeg, Group4MatchCFactor) : Integer.TryParse(lsBlootstellingOnbekendMateriaal, Group1OtherFactor) : Integer.TryParse(lsBlootstellingOnbekendLucht, Group1MatchAFactor) : Integer.TryParse(lsBlootstellingOnbekendKleef, Group1MatchBFactor) : Integer.TryParse(lsBlootstellingOnbekendVeeg, Group1MatchCFactor) : Group6OtherProduct = Group6OtherCount * Group6OtherFactor : Group6MatchAProduct = Group6MatchACount * Group6MatchAFactor : Group6MatchBProduct = Group6MatchBCount * Group6MatchBFactor : Group6MatchCProduct = Group6MatchCCount * Group6MatchCFactor : Group5OtherProduct = Group5OtherCount * Group5OtherFactor : Group5MatchAProduct = Group5MatchACount * Group5MatchAFactor : Group5MatchBProduct = Group5MatchBCount * Group5MatchBFactor : Group5MatchCProduct = Group5MatchCCount * Group5MatchCFactor : Group4OtherProduct = Group4OtherCount * Group4OtherFactor : Group4MatchAProduct = Group4MatchACount * Group4MatchAFactor : Group4MatchBProduct = Group4MatchBCount * Group4MatchBFactor : Group4MatchCProduct = Group4MatchCCount * Group4MatchCFactor : Group3OtherProduct = Group3OtherCount * Group3OtherFactor : Group3MatchAProduct = Group3MatchACount * Group3MatchAFactor : Group3MatchBProduct = Group3MatchBCount * Group3MatchBFactor : Group3MatchCProduct = Group3MatchCCount * Group3MatchCFactor : Group2OtherProduct = Group2OtherCount * Group2OtherFactor : Group2MatchAProduct = Group2MatchACount * Group2MatchAFactor : Group2MatchBProduct = Group2MatchBCount * Group2MatchBFactor : Group2MatchCProduct = Group2MatchCCount * Group2MatchCFactor : Group1OtherProduct = Group1OtherCount * Group1OtherFactor : Group1MatchAProduct = Group1MatchACount * Group1MatchAFactor : Group1MatchBProduct = Group1MatchBCount * Group1MatchBFactor : Group1MatchCProduct = Group1MatchCCount * Group1MatchCFactor : Groups4To6ProductTotal = Group6OtherProduct + Group6MatchAProduct + Group6MatchBProduct + Group6MatchCProduct + Group5OtherProduct + Group5MatchAProduct + Group5MatchBProduct + Group5MatchCProduct + Group4OtherProduct + Group4MatchAProduct + Group4MatchBProduct + Group4MatchCProduct : Groups1To3ProductTotal = Group3OtherProduct + Group3MatchAProduct + Group3MatchBProduct + Group3MatchCProduct + Group2OtherProduct + Group2MatchAProduct + Group2MatchBProduct + Group2MatchCProduct + Group1OtherProduct + Group1MatchAProduct + Group1MatchBProduct + Group1MatchCProduct : ProductTotal = Groups4To6ProductTotal + Groups1To3ProductTotal : Groups4To6CountTotal = Group6OtherCount + Group6MatchACount + Group6MatchBCount + Group6MatchCCount + Group5OtherCount + Group5MatchACount + Group5MatchBCount + Group5MatchCCount + Group4OtherCount + Group4MatchACount + Group4MatchBCount + Group4MatchCCount : Groups1To3CountTotal = Group3OtherCount + Group3MatchACount + Group3MatchBCount + Group3MatchCCount + Group2OtherCount + Group2MatchACount + Group2MatchBCount + Group2MatchCCount + Group1OtherCount + Group1MatchACount + Group1MatchBCount + Group1MatchCCount : CountTotal = Group6OtherCount + Group6MatchACount + Group6MatchBCount + Group6MatchCCount + Group5OtherCount + Group5MatchACount + Group5MatchBCount + Group5MatchCCount + Group4OtherCount + Group4MatchACount + Group4MatchBCount + Group4MatchCCount + Group3OtherCount + Group3MatchACount + Group3MatchBCount + Group3MatchCCount + Group2OtherCount + Group2MatchACount + Group2MatchBCount + Group2MatchCCount + Group1OtherCount + Group1MatchACount + Group1MatchBCount + Group1MatchCCount
    End Sub

    ''' <summary>
    ''' Returns True when a monster whose trimmed AnlMons equals the trimmed psMonsterName, compared
    ''' case-sensitively, has at least one entry in AnalyseResults whose IndexKoppelAnalysemonsters
    ''' equals that monster's Index. When AnalyseResults is Nothing the answer is False without
    ''' looking at AnalyseMonsters.
    ''' </summary>
    Private Function HasAnalyseResultForMonster(ByVal psMonsterName As String) As Boolean
        Dim I As Integer = 0, j As Integer = 0
        HasAnalyseResultForMonster = False
        If Not AnalyseResults Is Nothing Then
            For I = I To AnalyseMonsters.Length - 1
                ' Exit For in the inner loop leaves only that loop; this check makes the outer
                ' loop stop on its next pass once a match is found. Several monsters with the same
                ' name are each tried until one has a result.
                If Not (HasAnalyseResultForMonster) Then
                    If StrComp(Trim(psMonsterName), Trim(AnalyseMonsters(I).AnlMons), CompareMethod.Binary) = 0 Then
                        Dim li_SearchAnalyseMonsterNr As Integer = AnalyseMonsters(I).Index
                        For j = 0 To AnalyseResults.Length - 1
                            If li_SearchAnalyseMonsterNr = AnalyseResults(j).IndexKoppelAnalysemonsters Then
                                HasAnalyseResultForMonster = True
                                Exit For
                            End If
                        Next
                    End If
                Else
                    Exit For
                End If
            Next
        Else
            HasAnalyseResultForMonster = False
        End If
    End Function

    ''' <summary>
    ''' Returns True as soon as any entry of lsAnalyseExclusions equals psAnalyseName after both are
    ''' trimmed and upper-cased, so "abc " matches "ABC". A Nothing list or Nothing name gives
    ''' False, and so does an empty list, since the loop ends at once with i = 0.
    ''' </summary>
    Public Function CheckForAnalyseExclusionByName(ByVal psAnalyseName As String) As Boolean
        Dim i As Integer = 0
        CheckForAnalyseExclusionByName = False
        If lsAnalyseExclusions IsNot Nothing And psAnalyseName IsNot Nothing Then

            Do Until i = lsAnalyseExclusions.Length
                If StrComp(Trim(psAnalyseName.ToUpper), Trim(lsAnalyseExclusions(i).ToUpper), CompareMethod.Text) = 0 Then
                    Return True
                End If
                i = i + 1
            Loop

        Else
            CheckForAnalyseExclusionByName = False
        End If
        ' Reached only when no entry matched, so this returns False.
        Return CheckForAnalyseExclusionByName
    End Function

    ''' <summary>
    ''' Nothing becomes an empty string and the input is trimmed, so empty or blank input returns
    ''' "". When the string from DecryptString(32028) occurs in File, the result is the text after
    ''' the last occurrence of the string from DecryptString(32034), starting one character past
    ''' that position. If that second string is absent, LastIndexOf gives -1, so the whole trimmed
    ''' string is kept; otherwise the trimmed input comes back unchanged.
    ''' </summary>
    Public Function RemovePath(ByVal File As String) As String
        If IsNothing(File) Then File = ""
        File = File.Trim
        If File <> "" Then
            If File.LastIndexOf(Loader.ResourceLoader.DecryptString(32028)) > -1 Then
                File = File.Substring(File.LastIndexOf(Loader.ResourceLoader.DecryptString(32034)) + 1)
            End If
        End If
        Return File
    End Function

    ''' <summary>
    ''' Builds the folder from DirCommunication followed directly by Mode, passed through
    ''' gsRALVORIAGeneral.ProperPath, and creates it when it is missing. A failed creation is
    ''' ignored. If the folder still does not exist, the result falls back to
    ''' ProperPath(DirCommunication) alone, and that fallback's existence is not checked.
    ''' </summary>
    Public Function GetLaboratoryCommunicationFolder(ByVal Mode As String, ByVal DirCommunication As String) As String
        Dim DirectLab As String, ex As Exception
        DirectLab = gsRALVORIAGeneral.ProperPath(DirCommunication & Mode)
        If Not System.IO.Directory.Exists(DirectLab) Then
            Try
                System.IO.Directory.CreateDirectory(DirectLab)
            Catch ex
            End Try
        End If
        ' Checked again after the create attempt because the Catch above hides whether creation
        ' worked.
        If Not System.IO.Directory.Exists(DirectLab) Then
            DirectLab = gsRALVORIAGeneral.ProperPath(DirCommunication)
        End If

        Return DirectLab
    End Function

    ''' <summary>
    ''' Describes one analysis monster as HasAnalyseResultForMonster reads it: AnlMons is compared
    ''' with a monster name, and Index is compared with IndexKoppelAnalysemonsters of the results.
    ''' </summary>
    Public Structure DefAnalysemonstersBlootstelling
        Dim AnlMons As String
        Dim Index As Integer
        Dim BepalingsSoort As Integer
    End Structure

    Private Structure DefAnalyseResultatenBlootstelling
        ''' <summary>
        ''' Ties a result to a monster. HasAnalyseResultForMonster counts a result for a monster
        ''' when this value equals that monster's Index.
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
