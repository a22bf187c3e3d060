' ValideerDetect first finds a laboratory configuration file, trying the local directory and then
' the central one. It checks the selected laboratory's section, requires at least one usable data
' field, and then appends sample records to the caller's lsMonsters array. It returns a fixed
' success string or a localized error text. A progress form is shown at the start and closed on
' every return path. BepaalAantalLabsEnDetect reads a second configuration file with the same
' local-then-central lookup, collects the laboratory names in section order and reports which
' section matches a fixed method value.
Imports System.IO
Imports Utilities

Public Class ValidatieDetect
    Private Algemeen As New MelleRia.Algemeen

    Public Function ValideerDetect(
        ByVal lsDirConfig As String,
        ByVal lsDirConfigCentraal As String,
        ByRef lsFileConfigLaboratorium As String,
        ByVal lsSoftwareNaam As String,
    ByRef lsMonsters() As String,
    ByRef liNrMonsters As Integer,
    ByVal giNr14Records As Integer,
    ByVal gs14Records() As String,
    ByVal NFLDS As Integer,
    ByVal KEYFLD() As String,
    ByVal FLDS() As String,
     ByRef lsContactpersoonNaam As String,
    ByRef lsContactpersoonFunctie As String,
    ByRef lsContactpersoonEmail As String,
    ByRef lsContactpersoonTelefoon As String,
    ByRef giMonsterIndex As Integer,
    ByVal liNrDetect As Integer,
    ByVal liDetectIndex() As Integer,
    ByVal liLaboToUse As Integer) As String

        ValideerDetect = False

        Algemeen.Activation = Chr(99) & Chr(104) & Chr(101) & Chr(99) & Chr(107) & Chr(95) & Chr(105) & Chr(110) & Chr(95) & Chr(99) & Chr(101) & Chr(110) & Chr(116) & Chr(114) & Chr(97) & Chr(108)
        Dim liEntries As Integer
        ' Loads the entries that every later Algemeen.TEKST call takes as its second argument, so
        ' it must run before any message is built.
        FileTransferHelpers.SyncEntriesFile(liEntries, lsDirConfigCentraal)
        Dim Voortgang As New Voortgang
        With Voortgang
            .lblActie.Text = Algemeen.TEKST(20, FileTransferHelpers.Entries, Chr(115) & Chr(116) & Chr(97) & Chr(114) & Chr(116) & Chr(101) & Chr(110))
            .lblText.Text = ""
            .BringToFront()
            .Show()
        End With
        FileTransferHelpers.ShowProgress(Algemeen.TEKST(21, FileTransferHelpers.Entries, Chr(92) & Chr(103) & Chr(101) & Chr(122) & Chr(111) & Chr(110) & Chr(100) & Chr(101) & Chr(110) & Chr(116) & Chr(101) & Chr(115) & Chr(116)), Voortgang)

        lsFileConfigLaboratorium = ""
        ' The directory and file name are joined with no separator added, so both directory
        ' arguments must already end with one. A local file takes precedence over the central one.
        If File.Exists(lsDirConfig & Chr(80) & Chr(114) & Chr(111) & Chr(116) & Chr(111) & Chr(99) & Chr(111) & Chr(108) & Chr(108) & Chr(101) & Chr(110) & Chr(46) & Chr(105) & Chr(110) & Chr(105)) = True Then
            lsFileConfigLaboratorium = lsDirConfig & Chr(80) & Chr(114) & Chr(111) & Chr(116) & Chr(111) & Chr(99) & Chr(111) & Chr(108) & Chr(108) & Chr(101) & Chr(110) & Chr(46) & Chr(105) & Chr(110) & Chr(105)
        End If
        If lsFileConfigLaboratorium = "" And File.Exists(lsDirConfigCentraal & Chr(80) & Chr(114) & Chr(111) & Chr(116) & Chr(111) & Chr(99) & Chr(111) & Chr(108) & Chr(108) & Chr(101) & Chr(110) & Chr(46) & Chr(105) & Chr(110) & Chr(105)) = True Then
            lsFileConfigLaboratorium = lsDirConfigCentraal & Chr(80) & Chr(114) & Chr(111) & Chr(116) & Chr(111) & Chr(99) & Chr(111) & Chr(108) & Chr(108) & Chr(101) & Chr(110) & Chr(46) & Chr(105) & Chr(110) & Chr(105)
        End If
        ' No file in either place: the form is closed before returning the error text, and the
        ' ByRef file name stays empty.
        If lsFileConfigLaboratorium = "" Then
            Voortgang.Close()
            Voortgang.Dispose()
            Voortgang = Nothing
            ValideerDetect = Algemeen.TEKST(22, FileTransferHelpers.Entries, Chr(66) & Chr(101) & Chr(115) & Chr(116) & Chr(97) & Chr(110) & Chr(100) & Chr(32) & Chr(80) & Chr(114) & Chr(111) & Chr(116) & Chr(111) & Chr(99) & Chr(111) & Chr(108) & Chr(108) & Chr(101) & Chr(110) & Chr(46) & Chr(105) & Chr(110) & Chr(105) & Chr(32) & Chr(110) & Chr(105) & Chr(101) & Chr(116) & Chr(32) & Chr(103) & Chr(101) & Chr(118) & Chr(111) & Chr(110) & Chr(100) & Chr(101) & Chr(110))
            Exit Function
        End If
        Dim ODV As New SettingsModels.IniFile(lsFileConfigLaboratorium)
        FileTransferHelpers.ShowProgress(Algemeen.TEKST(21, FileTransferHelpers.Entries, Chr(92) & Chr(103) & Chr(101) & Chr(122) & Chr(111) & Chr(110) & Chr(100) & Chr(101) & Chr(110) & Chr(32) & Chr(105) & Chr(110) & Chr(32) & Chr(80) & Chr(114) & Chr(111) & Chr(116) & Chr(111) & Chr(99) & Chr(111) & Chr(108) & Chr(108) & Chr(101) & Chr(110) & Chr(46) & Chr(105) & Chr(110) & Chr(105)), Voortgang)
        Dim lsMonsterID As String
        Dim lsLocatieID As String
        Dim lsMateriaalID As String
        Dim lsMonsterIDMateriaalId As String
        Dim IChoose As Integer
        Dim I As Integer
        Dim liIndex As Integer
        Dim lsResult As String
        Dim liWelDetect As Boolean
        Dim liFldIndex As Integer
        Dim liNrFlds As Integer
        Dim lsKeyFld As String
        Dim lsSample As String

        ' Walks numbered sections from 1 up and ends at the first one whose key value is empty.
        ' Only section liLaboToUse is checked. For example, with liLaboToUse = 2 and three
        ' sections, 1 and 3 are skipped, 2 is checked, and reading 4 ends the loop. If liLaboToUse
        ' exceeds the section count, nothing is checked.
        IChoose = 0
        I = 0
Repeat1:
        I = I + 1
        lsMonsterID = ODV.GeefIniValue(Chr(76) & Chr(97) & Chr(98) & Chr(111) & Chr(114) & Chr(97) & Chr(116) & Chr(111) & Chr(114) & Chr(105) & Chr(117) & Chr(109) & I.ToString, Chr(71) & Chr(108) & Chr(111) & Chr(98) & Chr(97) & Chr(108) & Chr(49), "")
        If lsMonsterID = "" Then
            GoTo Klaar
        End If
        If I <> liLaboToUse Then
            GoTo Repeat1
        End If

        liWelDetect = False
        ' liDetectIndex is read from index 1 to liNrDetect. The laboratory needs the two further
        ' values only if one of these entries equals liLaboToUse.
        If liNrDetect > 0 Then
            For liIndex = 1 To liNrDetect
                If liDetectIndex(liIndex) = liLaboToUse Then liWelDetect = True
            Next
        End If

        If liWelDetect = True Then

            lsLocatieID = ODV.GeefIniValue(Chr(76) & Chr(97) & Chr(98) & Chr(111) & Chr(114) & Chr(97) & Chr(116) & Chr(111) & Chr(114) & Chr(105) & Chr(117) & Chr(109) & I.ToString, Chr(76) & Chr(111) & Chr(99) & Chr(97) & Chr(116) & Chr(105) & Chr(101), "")
            lsMateriaalID = ODV.GeefIniValue(Chr(76) & Chr(97) & Chr(98) & Chr(111) & Chr(114) & Chr(97) & Chr(116) & Chr(111) & Chr(114) & Chr(105) & Chr(117) & Chr(109) & I.ToString, Chr(77) & Chr(97) & Chr(116) & Chr(101) & Chr(114) & Chr(105) & Chr(97) & Chr(108), "")
            ' Either value missing aborts the whole validation. The message includes the section's
            ' first value read into lsMonsterID.
            If lsLocatieID = "" Or lsMateriaalID = "" Then
                Voortgang.Close()
                Voortgang.Dispose()
                Voortgang = Nothing
                ValideerDetect = Algemeen.TEKST(23, FileTransferHelpers.Entries, Chr(69) & Chr(114) & Chr(114) & Chr(111) & Chr(114) & Chr(32) & Chr(105) & Chr(110) & Chr(32) & Chr(68) & Chr(101) & Chr(116) & Chr(101) & Chr(99) & Chr(116) & Chr(80) & Chr(114) & Chr(111) & Chr(102) & Chr(105) & Chr(108) & Chr(105) & Chr(110) & Chr(103) & Chr(46) & Chr(105) & Chr(110) & Chr(105)) & Chr(91) & Chr(83) & Chr(97) & Chr(109) & Chr(112) & Chr(108) & Chr(101) & Chr(93) & Chr(44) & Chr(91) & lsMonsterID & Chr(93) & Chr(44) & Algemeen.TEKST(24, FileTransferHelpers.Entries, Chr(91) & Chr(76) & Chr(111) & Chr(99) & Chr(97) & Chr(116) & Chr(105) & Chr(101) & Chr(93) & Chr(32) & Chr(101) & Chr(110) & Chr(47) & Chr(111) & Chr(102) & Chr(32) & Chr(91) & Chr(77) & Chr(97) & Chr(116) & Chr(101) & Chr(114) & Chr(105) & Chr(97) & Chr(108) & Chr(93) & Chr(32) & Chr(110) & Chr(111) & Chr(101) & Chr(116) & Chr(32) & Chr(100) & Chr(101) & Chr(113) & Chr(101) & Chr(98) & Chr(101) & Chr(105) & Chr(122) & Chr(108) & Chr(100))
                Exit Function
            End If
        End If
        GoTo Repeat1

Klaar:

        FileTransferHelpers.ShowProgress(Algemeen.TEKST(25, FileTransferHelpers.Entries, Chr(82) & Chr(101) & Chr(103) & Chr(105) & Chr(115) & Chr(116) & Chr(114) & Chr(97) & Chr(116) & Chr(105) & Chr(101) & Chr(115) & Chr(101) & Chr(114) & Chr(100) & Chr(97) & Chr(116) & Chr(97) & Chr(32) & Chr(103) & Chr(101) & Chr(108) & Chr(101) & Chr(122) & Chr(101) & Chr(110)), Voortgang)
        ' Blocks the calling thread for 500 ms while this message is on the form.
        System.Threading.Thread.Sleep(500)

        Dim liFound As Boolean = False

        ' Checks slots 1 to NFLDS (slot 0 is ignored) for a non-empty field whose key differs from
        ' a fixed marker. Finding one is enough to continue.
        If NFLDS > 0 Then
            For liFldIndex = 1 To NFLDS
                If FLDS(liFldIndex) <> "" And KEYFLD(liFldIndex) <> Chr(75) & Chr(76) & Chr(73) & Chr(73) & Chr(78) Then
                    liFound = True
                    Exit For
                End If
            Next
        End If
        If liFound = False Then
            Voortgang.Close()
            Voortgang.Dispose()
            Voortgang = Nothing
            ValideerDetect = Algemeen.TEKST(26, FileTransferHelpers.Entries, Chr(78) & Chr(101) & Chr(116) & Chr(32) & Chr(100) & Chr(97) & Chr(116) & Chr(97) & Chr(32) & Chr(103) & Chr(101) & Chr(108) & Chr(101) & Chr(101) & Chr(102) & Chr(100))
            Exit Function
        End If

        ' ReDim without Preserve resets the caller's array to slots 0 to liNrMonsters, all
        ' Nothing. Because liNrMonsters is not reset, new records are stored after the incoming
        ' count.
        ReDim lsMonsters(liNrMonsters)

        Dim liMonsterIndex As Integer

        ' With no pre-read records, records are built from FLDS. Otherwise the lines in
        ' gs14Records are copied.
        If giNr14Records = 0 Then

            If NFLDS > 0 Then
                ' giMonsterIndex restarts at zero on each call and then counts records across all
                ' qualifying fields.
                giMonsterIndex = 0
                For liFldIndex = 1 To NFLDS
                    If FLDS(liFldIndex) <> "" And KEYFLD(liFldIndex) <> Chr(75) & Chr(76) & Chr(73) & Chr(73) & Chr(78) Then

                        lsMonsterID = FileTransferHelpers.ExtractField(FLDS(liFldIndex), 10)
                        If lsMonsterID <> "" Then
                            ' Swaps one character for another so that ExtractField, called with
                            ' positions 1, 2, 3 and so on, returns one sample per position. The
                            ' first empty result stops the loop, so any samples after an empty
                            ' position are dropped.
                            lsMonsterID = lsMonsterID.Replace(Chr(95), Chr(42))
                            I = 0
                            Do
                                I = I + 1
                                lsSample = FileTransferHelpers.ExtractField(lsMonsterID, I)
                                If lsSample = "" Then Exit Do
                                ' Each record is a tab-separated line: a fixed lead character,
                                ' fields 37 and 20 and the sample joined without separators, the
                                ' array slot the record will take, fields 21, 24 and 6, five empty
                                ' columns and the running giMonsterIndex. For example, with
                                ' liNrMonsters = 0 and two samples, the records go into slots 1
                                ' and 2, carrying slot numbers 1 and 2 and indexes 1 and 2.
                                lsResult = Chr(83)
                                lsResult = lsResult & FileTransferHelpers.ExtractField(FLDS(liFldIndex), 37) & ""
                                lsResult = lsResult & FileTransferHelpers.ExtractField(FLDS(liFldIndex), 20) & ""
                                lsResult = lsResult & lsSample & Chr(9)
                                lsResult = lsResult & (liNrMonsters + 1).ToString & ""
                                lsResult = lsResult & Chr(9)
                                lsResult = lsResult & FileTransferHelpers.ExtractField(FLDS(liFldIndex), 21) & ""
                                lsResult = lsResult & Chr(9)
                                lsResult = lsResult & FileTransferHelpers.ExtractField(FLDS(liFldIndex), 24) & ""
                                lsResult = lsResult & Chr(9)
                                lsResult = lsResult & ""
                                lsResult = lsResult & ""
                                lsResult = lsResult & FileTransferHelpers.ExtractField(FLDS(liFldIndex), 6) & ""
                                lsResult = lsResult & Chr(9)
                                lsResult = lsResult & Chr(9)
                                lsResult = lsResult & Chr(9)
                                lsResult = lsResult & Chr(9)
                                lsResult = lsResult & Chr(9)
                                giMonsterIndex = giMonsterIndex + 1
                                lsResult = lsResult & giMonsterIndex.ToString & ""
                                liNrMonsters = liNrMonsters + 1
                                ' Grows the array by one per record, so record n always sits at
                                ' index n.
                                ReDim Preserve lsMonsters(liNrMonsters)
                                lsMonsters(liNrMonsters) = lsResult
                            Loop


                        End If
                    End If
                Next
            End If
        Else
            'Resultaten reeds ingelezen
            For liFldIndex = 1 To giNr14Records
                ' Records whose third field equals a fixed marker are skipped. All others are
                ' copied unchanged.
                If FileTransferHelpers.ExtractField(gs14Records(liFldIndex), 3) <> Chr(84) & Chr(79) & Chr(77) & "1" Then
                    liNrMonsters = liNrMonsters + 1
                    ReDim Preserve lsMonsters(liNrMonsters)
                    lsMonsters(liNrMonsters) = gs14Records(liFldIndex)
                End If
            Next

        End If
        ' Counts the incoming liNrMonsters as well, so this error appears only when the caller
        ' passed zero and nothing was added.
        If liNrMonsters = 0 Then
            Voortgang.Close()
            Voortgang.Dispose()
            Voortgang = Nothing
            ValideerDetect = Algemeen.TEKST(27, FileTransferHelpers.Entries, Chr(71) & Chr(101) & Chr(101) & Chr(110) & Chr(32) & Chr(110) & Chr(105) & Chr(101) & Chr(116) & Chr(32) & Chr(112) & Chr(111) & Chr(115) & Chr(105) & Chr(116) & Chr(105) & Chr(101) & Chr(102) & Chr(115) & Chr(32) & Chr(119) & Chr(97) & Chr(97) & Chr(114) & Chr(32) & Chr(111) & Chr(112) & Chr(116) & Chr(114) & Chr(101) & Chr(100) & Chr(101) & Chr(110))
            Exit Function
        Else

            FileTransferHelpers.ShowProgress(Algemeen.TEKST(28, FileTransferHelpers.Entries, Chr(82) & Chr(101) & Chr(103) & Chr(105) & Chr(115) & Chr(116) & Chr(114) & Chr(97) & Chr(116) & Chr(105) & Chr(101) & Chr(115) & Chr(101) & Chr(114) & Chr(100) & Chr(97) & Chr(116) & Chr(97) & Chr(32) & Chr(111) & Chr(110) & Chr(116) & Chr(118) & Chr(97) & Chr(110) & Chr(103) & Chr(101) & Chr(110)), Voortgang)
            System.Threading.Thread.Sleep(500)
            Voortgang.Close()
            Voortgang.Dispose()
            Voortgang = Nothing
            ' The caller must compare against this exact string; any other return value is an
            ' error message.
            ValideerDetect = Chr(79) & Chr(75)
        End If


    End Function
    ''' <summary>
    ''' Returns the number of laboratory sections, or -1 when neither configuration file exists.
    ''' lsLabNamen is 1-based with slot 0 left empty, and liDetect stays -1 when no section matches.
    ''' </summary>
    Public Function BepaalAantalLabsEnDetect(ByVal lsDirConfig As String, ByVal lsDirConfigCentraal As String, ByRef lsFileConfigLaboratorium As String, ByRef liDetect As Integer, ByRef lsLabNamen() As String) As Integer
        liDetect = -1
        lsFileConfigLaboratorium = ""
        If File.Exists(lsDirConfig & Chr(70) & Chr(108) & Chr(111) & Chr(114) & Chr(105) & Chr(103) & Chr(97) & Chr(117) & Chr(67) & Chr(108) & Chr(105) & Chr(101) & Chr(110) & Chr(116) & Chr(46) & Chr(105) & Chr(110) & Chr(105)) = True Then
            lsFileConfigLaboratorium = lsDirConfig & Chr(70) & Chr(108) & Chr(111) & Chr(114) & Chr(105) & Chr(103) & Chr(97) & Chr(117) & Chr(67) & Chr(108) & Chr(105) & Chr(101) & Chr(110) & Chr(116) & Chr(46) & Chr(105) & Chr(110) & Chr(105)
        End If
        If lsFileConfigLaboratorium = "" And File.Exists(lsDirConfigCentraal & Chr(70) & Chr(108) & Chr(111) & Chr(114) & Chr(105) & Chr(103) & Chr(97) & Chr(117) & Chr(67) & Chr(108) & Chr(105) & Chr(101) & Chr(110) & Chr(116) & Chr(46) & Chr(105) & Chr(110) & Chr(105)) = True Then
            lsFileConfigLaboratorium = lsDirConfigCentraal & Chr(70) & Chr(108) & Chr(111) & Chr(114) & Chr(105) & Chr(103) & Chr(97) & Chr(117) & Chr(67) & Chr(108) & Chr(105) & Chr(101) & Chr(110) & Chr(116) & Chr(46) & Chr(105) & Chr(110) & Chr(105)
        End If
        If lsFileConfigLaboratorium = "" Then Return -1
        Dim ODV As New SettingsModels.IniFile(lsFileConfigLaboratorium)
        Dim l As Integer
        Dim lsLabo As String

        Dim I As Integer = 0
        l = 0
        ' l always equals I - 1 here, so lsLabNamen(i) holds the name from section i.
        ReDim lsLabNamen(l)
Repeat1:
        I = I + 1
        lsLabo = ODV.GeefIniValue(Chr(76) & Chr(97) & Chr(98) & Chr(111) & Chr(114) & Chr(97) & Chr(116) & Chr(111) & Chr(114) & Chr(105) & Chr(117) & Chr(109) & I.ToString, Chr(78) & Chr(97) & Chr(109) & Chr(101), "")
        If lsLabo = "" Then GoTo Klaar

        l = l + 1
        ReDim Preserve lsLabNamen(l)
        lsLabNamen(l) = lsLabo

        ' The default equals the compared value, so a section without this key also counts as a
        ' match. Later matches overwrite earlier ones. For example, if section 1 has another
        ' value, section 2 lacks the key and section 3 has another value, the function returns 3
        ' with liDetect = 2.
        lsLabo = ODV.GeefIniValue(Chr(76) & Chr(97) & Chr(98) & Chr(111) & Chr(114) & Chr(97) & Chr(116) & Chr(111) & Chr(114) & Chr(105) & Chr(117) & Chr(109) & I.ToString, Chr(68) & Chr(101) & Chr(116) & Chr(101) & Chr(99) & Chr(116) & Chr(77) & Chr(101) & Chr(116) & Chr(104) & Chr(111) & Chr(100), Chr(87) & Chr(80) & Chr(76) & Chr(71) & Chr(66) & Chr(105) & Chr(111) & Chr(101) & Chr(110) & Chr(113) & Chr(75))
        If lsLabo = Chr(87) & Chr(80) & Chr(76) & Chr(71) & Chr(66) & Chr(105) & Chr(111) & Chr(101) & Chr(110) & Chr(113) & Chr(75) Then
            liDetect = I
        End If


        GoTo Repeat1
Klaar:
        Return l
    End Function

End Class
