' Keeps an Access project table, Inventarisaties or Eindcontroles depending on gsFlagEindcontrole,
' in step with ASB files on disk; it also converts an ASB file's line layout and deletes a
' project's row. BepaalAantalProjectenDatabase reads the table's file references into an array.
' WerkDatabaseBijBestanden takes that array to decide which listed files still need a row, and
' inserts one row per new file from that file's first record. The count and delete methods share
' the module's oConnection under SyncLock, while the insert method opens its own Jet connection.
' Each database method picks its table from the same flag, so the flag should stay unchanged
' between counting and inserting for the array to describe the table being filled.
Imports TelneVio.Opstarten
Imports System.Xml
Imports System.Resources
Imports RALVORIA
Imports System.Data.OleDb
Imports System.Threading
Imports RALVORIA.General
Imports System.IO
Imports RALVORIA.APEX
Imports RALVORIA.VelsaviaProjectenDB
Imports BRABEVIO
Imports RALVORIA.Data.Producten
Imports RALVORIA.Data.OpdrachtgeverProducten
Imports RALVORIA.Data.InventarisatieProducten
Imports RALVORIA.Data.AnalyseMonsters


Partial Module Database


    ''' <summary>
    ''' Returns the row count of the selected table, or -1 when the query fails or yields no table.
    ''' On success lsFilesDatabase is resized to one entry per row, holding AsbFileLocation followed
    ''' by AsbFile, or "" when either column is empty, null or unreadable. With zero rows the array
    ''' is redimensioned to upper bound -1, which is an empty array.
    ''' </summary>
    Public Function BepaalAantalProjectenDatabase(lsDbSource As String, ByRef lsFilesDatabase() As String, ByRef lvVoortgang As Voortgang) As Integer

        ' -1 stays the result on every path that reaches Einde without a filled table.
        BepaalAantalProjectenDatabase = -1
        Cursor.Current = Cursors.WaitCursor

        Dim lsSqlString As String = "Select * "
        If gsFlagEindcontrole Then
            lsSqlString &= " FROM Eindcontroles"
        Else
            lsSqlString &= " FROM Inventarisaties"
        End If

        Dim oCommand As New OleDbCommand(lsSqlString)
        Dim oDs As New DataSet
        Dim oAdapter As New OleDbDataAdapter
        ' The shared connection is locked for the whole read, so other methods that lock
        ' oConnection cannot open or close it during the fill.
        SyncLock (oConnection)

            dbOpenConnection(lsDbSource)
            ToDump("LoadDBItems geopend, instellen")
            oCommand.CommandType = CommandType.Text
            oCommand.Connection = oConnection
            oAdapter.SelectCommand = oCommand
            Dim oCommandBuilder As New OleDbCommandBuilder(oAdapter)
            Try
                oAdapter.Fill(oDs)
            Catch ex As Exception
                ' A failed fill jumps to cleanup with the result still -1 and lsFilesDatabase left
                ' as the caller passed it.
                GoTo Einde
            End Try

            Dim lsPath As String
            Dim lsName As String


            If oDs.Tables.Count = 0 Then
            Else
                BepaalAantalProjectenDatabase = oDs.Tables(0).Rows.Count()
                ReDim lsFilesDatabase(oDs.Tables(0).Rows.Count - 1)
                AddVoortgang("Tel regels In database", lvVoortgang)
                ' DoEvents lets pending window messages, such as the progress display's repaint,
                ' be handled while this loop holds the thread.
                Application.DoEvents()
                Thread.Sleep(50)
                If oDs.Tables(0).Rows.Count > 0 Then


                    For Item As Integer = 0 To oDs.Tables(0).Rows.Count - 1

                        AddVoortgang("Tel regels In database " + (Item + 1).ToString + " " + TEKST(2412) + " " + CStr(oDs.Tables(0).Rows.Count), lvVoortgang)
                        Application.DoEvents()
                        ' The pause per row shrinks as the table grows: under 150 rows it is 50
                        ' ms, under 500 rows 20 ms, otherwise 10 ms. For example, 100 rows take
                        ' about 5 s, 400 rows about 8 s and 1000 rows about 10 s.
                        If oDs.Tables(0).Rows.Count < 150 Then
                            Thread.Sleep(50)
                        Else
                            If oDs.Tables(0).Rows.Count < 500 Then
                                Thread.Sleep(20)
                            Else
                                Thread.Sleep(10)
                            End If
                        End If
                        ' Both values are reset per row, so a row whose columns fail to convert
                        ' gets "" rather than the previous row's values.
                        lsPath = "" : lsName = ""
                        Try
                            lsPath = CStr(oDs.Tables(0).Rows(Item).Item("AsbFileLocation"))
                            lsName = CStr(oDs.Tables(0).Rows(Item).Item("AsbFile"))
                        Catch ex As Exception
                        End Try
                        ' Location and name are joined with no separator added between them.
                        If lsPath <> "" And lsName <> "" Then
                            lsFilesDatabase(Item) = lsPath + lsName
                        Else
                            lsFilesDatabase(Item) = ""
                        End If

                    Next
                End If
            End If
' Cleanup runs on every path and closes the shared connection while the lock is still held.
Einde:
            oDs.Dispose()
            oConnection.Close()
            oCommand.Dispose()
            oAdapter.Dispose()
        End SyncLock
        Cursor.Current = Cursors.Default
        Application.DoEvents()
    End Function

    ''' <summary>
    ''' Adds a table row for each file in lfFiles that has no file-name match in lsFilesDatabase,
    ''' ends with the ASB extension and does not start with "~$". Returns False when the database
    ''' cannot be opened or read, or when building or saving a row fails, which also stops the loop;
    ''' rows saved before that stay saved. liAantalNieuw grows by one for each new file that could
    ''' be opened, and files that could not be opened are listed in a message at the end.
    ''' </summary>
    Function WerkDatabaseBijBestanden(lsDbSource As String, lfFiles As List(Of String), lsFilesDatabase() As String, ByRef liAantalNieuw As Integer, ByRef lvVoortgang As Voortgang) As Boolean

        Dim oDbConnection As New OleDbConnection
        Dim lsMeldingNietGeladen As String = ""
        WerkDatabaseBijBestanden = True
        Dim PathAsb As String, strTemp As String
        Dim FlagNotInDB As Boolean, Fnummer_Out As Integer


        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()

        Dim lsSqlString As String = "Select * FROM Inventarisaties"
        If gsFlagEindcontrole Then
            lsSqlString = "Select * FROM Eindcontroles"
        End If

        Dim oCommand As New OleDbCommand(lsSqlString)
        Dim oDs As New DataSet
        Dim oAdapter As New OleDbDataAdapter
        SyncLock (oDbConnection)


            ' The Jet 4.0 OLE DB provider reads Access .mdb files and is available only to 32-bit
            ' processes.
            oDbConnection.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & lsDbSource
            Try
                oDbConnection.Open()
            Catch ex As Exception
                WerkDatabaseBijBestanden = False
                GoTo Einde
            End Try


            oCommand.CommandType = CommandType.Text
            oCommand.Connection = oDbConnection
            oAdapter.SelectCommand = oCommand
            ' The command builder derives the INSERT command from the SELECT; oAdapter.Update
            ' needs that command further down to write each added row.
            Dim oCommandBuilder As New OleDbCommandBuilder(oAdapter)
            Try
                oAdapter.Fill(oDs)
            Catch ex As Exception
                WerkDatabaseBijBestanden = False
                GoTo Einde
            End Try

            If oDs.Tables.Count = 0 Then
                WerkDatabaseBijBestanden = False
            Else
                AddVoortgang("", lvVoortgang)
                Application.DoEvents()
                Thread.Sleep(50)
                lsMeldingNietGeladen = ""
                For Item As Integer = 0 To lfFiles.Count - 1
                    AddVoortgang(TEKST(2411) + " " + (Item + 1).ToString + " " + TEKST(2412) + " " + CStr(lfFiles.Count), lvVoortgang)
                    Application.DoEvents()
                    ' All three branches wait 10 ms per listed file, so 300 files add about 3 s.
                    If lfFiles.Count < 150 Then
                        Thread.Sleep(10)
                    Else
                        If lfFiles.Count < 500 Then
                            Thread.Sleep(10)
                        Else
                            Thread.Sleep(10)
                        End If
                    End If

                    PathAsb = lfFiles(Item).ToString
                    FlagNotInDB = True
                    For check As Integer = 0 To lsFilesDatabase.Length - 1
                        ' Matching uses the file name only and ignores case. A file with the same
                        ' name in another folder counts as already registered. Empty entries
                        ' compare as "". The folder listing and the database may write either
                        ' path separator.
                        If Path.GetFileName(lsFilesDatabase(check)).ToLower = Path.GetFileName(PathAsb).ToLower Then
                            FlagNotInDB = False
                            Exit For
                        End If
                    Next
                    ' A file missing from the database is still skipped when its path lacks "."
                    ' plus gsASBExtension at the end, compared case-insensitively, or when the
                    ' path starts with "~$".
                    If FlagNotInDB Then
                        If Not PathAsb.ToLower.EndsWith("." + gsASBExtension.ToLower) Then
                            FlagNotInDB = False
                        End If
                        If lfFiles(Item).ToString.ToLower.StartsWith("~$") Then
                            FlagNotInDB = False
                        End If
                    End If
                    If FlagNotInDB Then
                        Dim lsPath = lfFiles(Item).ToString
                        Dim lsName = Path.GetFileName(lsPath)
                        Dim lsFolder = Path.GetDirectoryName(lsPath)
                        Dim lsLines As String()
                        lsLines = Nothing
                        ' The whole file is read first, with sharing that tolerates another
                        ' process holding it open for writing, only to find the first line
                        ' starting with "78|". A read failure leaves lsLines Nothing and lsLine
                        ' "", which only affects ArchiefFolder.
                        Try
                            Dim objFS As New FileStream(lsPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                            Dim objR As New StreamReader(objFS, System.Text.Encoding.Default)
                            lsLines = Split(objR.ReadToEnd(), vbCrLf)
                            objR.Close()
                            objFS.Close()
                        Catch ex As Exception
                        End Try
                        Dim lsLine As String = ""
                        If Not IsNothing(lsLines) Then
                            If lsLines.Count > 0 Then
                                For Line As Integer = 0 To lsLines.Count - 1
                                    If Not IsNothing(lsLines(Line)) Then
                                        If lsLines(Line).ToLower.StartsWith("78|") Then
                                            lsLine = (lsLines(Line))
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                        End If
                        ' The file is opened a second time through a VB file number for
                        ' ReadAsbRow, and whether this open succeeds decides whether a row is
                        ' added. A failure records the path for the closing message and skips the
                        ' file without changing the result.
                        Fnummer_Out = FreeFile()
                        Dim lbToevoegen As Boolean = True
                        Try
                            FileOpen(Fnummer_Out, lsPath, OpenMode.Input)
                            liAantalNieuw += 1
                        Catch ex As Exception
                            If lsMeldingNietGeladen <> "" Then
                                lsMeldingNietGeladen &= vbCrLf
                            End If
                            lsMeldingNietGeladen &= "    >  " + lsPath
                            lbToevoegen = False
                        End Try
                        If lbToevoegen Then

                            ' The first row read supplies the record whose numbered fields fill
                            ' most columns.
                            Dim lsRecordType1 As String = ReadAsbRow(Fnummer_Out)

                            Dim lsRecordType3 As String = ""

                            ' When field 57 is "1", rows are read until one starts with "4|" and
                            ' that row goes to GetLocationAddress; if the file ends without such a
                            ' row, "" is passed instead of the last row read.
                            If GetField(lsRecordType1, 57) = "1" Then
                                Do While Not EOF(Fnummer_Out)
                                    lsRecordType3 = ReadAsbRow(Fnummer_Out)
                                    If lsRecordType3.StartsWith("4|") Then Exit Do
                                Loop
                                If Not lsRecordType3.StartsWith("4|") Then lsRecordType3 = ""
                            End If


                            Try
                                Dim oRowToEdit = oDs.Tables(0).NewRow()
                                strTemp = GetField(lsRecordType1, 3)
                                ' Field 3 holds three digits. The first picks A (2), B (3) or G
                                ' (4), the second adds "0" when it is 1, and the third adds
                                ' "Globaal" when it is 1, all joined by ", ". So "211" gives "A,
                                ' 0, Globaal", "301" gives "B, Globaal" and "010" gives "0". A
                                ' non-numeric digit leaves it and the digits after it at 0, and a
                                ' field shorter than three characters is stored as read.
                                If Len(strTemp) >= 3 Then
                                    Dim Invtype As Short = 0
                                    Dim Inv0 As Short = 0
                                    Dim InvGlob As Short = 0

                                    Try
                                        Invtype = CInt(Mid(strTemp, 1, 1))
                                        Inv0 = CInt(Mid(strTemp, 2, 1))
                                        InvGlob = CInt(Mid(strTemp, 3, 1))
                                    Catch ex As Exception
                                    End Try
                                    strTemp = ""
                                    If Invtype = 2 Then strTemp += "A" Else If Invtype = 3 Then strTemp += "B" Else If Invtype = 4 Then strTemp += "G"
                                    If Inv0 = 1 Then If strTemp <> "" Then strTemp += ", "
                                    If Inv0 = 1 Then strTemp += "0"
                                    If InvGlob = 1 Then If strTemp <> "" Then strTemp += ", "
                                    If InvGlob = 1 Then strTemp += "Globaal"
                                End If
                                oRowToEdit("Type") = Trim(Left(strTemp, giDatabaseLengthType))
                                ' Drops the last four characters of the file name, so "P123.asb"
                                ' gives "P123"; this removes a dot plus a three-character
                                ' extension.
                                strTemp = lsName.Substring(0, lsName.Length - 4)
                                oRowToEdit("ProjectCode") = Trim(Left(strTemp, giDatabaseLengthProjectCode))
                                oRowToEdit("Status") = ""
                                oRowToEdit("Opdrachtgever") = Trim(Left(GetField(lsRecordType1, 9), giDatabaseLengthOpdrachtgever))
                                oRowToEdit("Inspecteur") = Trim(Left(GetField(lsRecordType1, 7), giDatabaseLengthInspecteur))
                                Dim liIndexPlan As Integer
                                Dim lbComplex As Boolean
                                ' Fields 56 and 57 choose the investigation plan. lbComplex is
                                ' passed to the call and read afterwards to fill Complex, and the
                                ' returned index is used directly into gsInvestigationPlan.
                                liIndexPlan = gsRALVORIAAsbestos.GetInvestigationPlanSelected(GetField(lsRecordType1, 56), GetField(lsRecordType1, 57), lbComplex, giNrInvestigationPlans, gsInvestigationPlan, TYPESINV)

                                oRowToEdit("InvPlan") = Trim(Left(gsInvestigationPlan(liIndexPlan).Overview, giDatabaseLengthInvPlan))
                                oRowToEdit("InvPlanCode") = Trim(Left(gsInvestigationPlan(liIndexPlan).UniqueID, giDatabaseLengthInvPlan))
                                ' Plans whose Pre2017 is "1" never get a Complex mark; for other
                                ' plans Complex is "X" when lbComplex is True, else "".
                                If gsInvestigationPlan(liIndexPlan).Pre2017 = "1" Then
                                    oRowToEdit("Pre2017") = "1"
                                    oRowToEdit("Complex") = ""
                                Else
                                    oRowToEdit("Pre2017") = "0"
                                    If lbComplex Then
                                        oRowToEdit("Complex") = Trim(Left("X", 10))
                                    Else
                                        oRowToEdit("Complex") = Trim(Left("", 10))
                                    End If

                                End If
                                ' Locatie and Plaatsnaam come from the same call with the same
                                ' record fields, differing only in the last argument: 0 for the
                                ' location and 4 for the place name.
                                oRowToEdit("Locatie") = Trim(Left(gsRALVORIAAsbestos.GetLocationAddress(lbComplex, lsRecordType3, GetField(lsRecordType1, 4), GetField(lsRecordType1, 58), GetField(lsRecordType1, 59), GetField(lsRecordType1, 60), GetField(lsRecordType1, 5), GetField(lsRecordType1, 6), 0), giDatabaseLengthLocatie))
                                oRowToEdit("Plaatsnaam") = Trim(Left(gsRALVORIAAsbestos.GetLocationAddress(lbComplex, lsRecordType3, GetField(lsRecordType1, 4), GetField(lsRecordType1, 58), GetField(lsRecordType1, 59), GetField(lsRecordType1, 60), GetField(lsRecordType1, 5), GetField(lsRecordType1, 6), 4), giDatabaseLengthPlaatsnaam))
                                oRowToEdit("AsbFile") = lsName
                                oRowToEdit("AsbFileLocation") = ProperPath(lsFolder)
                                ' ArchiefFolder is filled only in preparation mode, and only when
                                ' the "78|" line has "2" in field 6 and a non-empty field 3; a
                                ' failure to set it is ignored.
                                If gbModusVoorbereiding Then
                                    If lsLine <> "" Then
                                        If gsRALVORIAGeneral.GetField(lsLine, 6) = "2" Then
                                            If gsRALVORIAGeneral.GetField(lsLine, 3) <> "" Then
                                                Try
                                                    oRowToEdit("ArchiefFolder") = ProperPath(gsRALVORIAGeneral.GetField(lsLine, 3))
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        End If
                                    End If
                                End If
                                oRowToEdit("Archief") = "0"
                                ' LAVSZaaknummer is set inside its own Try, so a table without
                                ' that column, or a value it rejects, still lets the row be added.
                                Try
                                    oRowToEdit("LAVSZaaknummer") = ""
                                    oRowToEdit("LAVSZaaknummer") = Trim(Left(GetField(lsRecordType1, 44), 50))
                                Catch ex As Exception
                                End Try
                                oDs.Tables(0).Rows.Add(oRowToEdit)

                            Catch ex As Exception
                                ' Any failure while building the row closes the file, returns
                                ' False and leaves the remaining files unprocessed.
                                FileClose(Fnummer_Out)
                                WerkDatabaseBijBestanden = False
                                Exit For
                            End Try
                            Try
                                ' Update runs after each added row, so every new file is written
                                ' at once and a later failure does not undo earlier inserts.
                                oAdapter.Update(oDs)
                            Catch ex As Exception
                                FileClose(Fnummer_Out)
                                WerkDatabaseBijBestanden = False
                                Exit For
                            End Try
                            FileClose(Fnummer_Out)
                        End If
                    End If
                Next

            End If
Einde:
            oDs.Dispose()
            oDbConnection.Close()
            oCommand.Dispose()
            oAdapter.Dispose()

        End SyncLock
        Cursor.Current = Cursors.Default
        Application.DoEvents()
        ' Files that could not be opened are reported after the cursor is restored, one indented
        ' path per line between texts 2993 and 2994.
        If lsMeldingNietGeladen <> "" Then MsgBox(TEKST(2993) + vbCrLf + lsMeldingNietGeladen + vbCrLf + vbCrLf + TEKST(2994), MsgBoxStyle.Information, gsSoftwareNaam)
    End Function


    ''' <summary>
    ''' Rewrites an ASB file in place. It numbers the "1|" and "2|" lines in file order and moves
    ''' file references out of "0|", "1|" and "2|" lines into appended "10|" lines. It then marks
    ''' the first line and writes the lines back in groups, keeping the original as a ".Conv2" copy.
    ''' If the file cannot be read, nothing is changed.
    ''' </summary>
    Public Sub ConvertASB_20_3(lsFilenaam As String)
        On Error Resume Next
        Dim FOUTMACRO As Integer = 0
        Dim liTestcentrale As Integer
        Dim liLine As Integer
        Dim lsFields() As String
        Dim strPath As String
        Dim Fnummer As Short = FreeFile()
        Fnummer = FreeFile()
        ' From here until On Error GoTo 0, any error sets FOUTMACRO to 1 and continues, so a
        ' missing or locked file leaves lsLines Nothing and the conversion is skipped.
        On Error GoTo FOUT
        Dim lsLines As String()
        Dim objFS As New FileStream(lsFilenaam, FileMode.Open)
        Dim objR As New StreamReader(objFS, System.Text.Encoding.Default)
        lsLines = Split(objR.ReadToEnd(), vbCrLf)
        objR.Close()
        objFS.Close()
        ' With error handling reset, a later error, such as a numbered line with too few fields,
        ' is raised to the caller.
        On Error GoTo 0
        If FOUTMACRO = 0 Then
            If lsLines.Length > 0 Then
                liLine = lsLines.Length
                liTestcentrale = 0
                'opzoek naar 1 en 2 regels
                For i As Integer = 0 To lsLines.Length - 1
                    If lsLines(i).StartsWith("1|") Then
                        liTestcentrale += 1
                        lsFields = Split(lsLines(i), "|")
                        lsFields(5) = liTestcentrale.ToString
                        lsLines(i) = Join(lsFields, "|")
                    End If
                    If lsLines(i).StartsWith("2|") Then
                        liTestcentrale += 1
                        lsFields = Split(lsLines(i), "|")
                        ReDim Preserve lsFields(37)
                        lsFields(37) = liTestcentrale.ToString
                        lsLines(i) = Join(lsFields, "|")
                    End If
                Next
                ' The loop bound is fixed when the loop starts, so neither the "10|" lines
                ' appended during it nor the Nothing slot left by resizing are visited.
                For i As Integer = 0 To lsLines.Length - 1
                    If lsLines(i).StartsWith("0|") Then
                        lsFields = Split(lsLines(i), "|")
                        ' When field 9 is not empty, a "10|" line with 0 as its second field, the
                        ' path from CheckFileAvailable, field 15 and "1" is appended, but only if
                        ' that path is non-empty; fields 9 and 15 are cleared either way.
                        If lsFields(9) <> "" Then
                            strPath = CheckFileAvailable(lsFields(9))
                            If strPath <> "" Then
                                ' Appending always keeps one spare slot. With 5 lines, liLine
                                ' becomes 6, the array grows to indices 0 to 6 and the new line
                                ' goes to index 5; the next one goes to index 6 after the array
                                ' grows to 7 slots. The trailing Nothing is why the write loops
                                ' test IsNothing.
                                liLine += 1
                                ReDim Preserve lsLines(liLine)
                                lsLines(liLine - 1) = "10|0|" & strPath & "|" & lsFields(15) & "|1|"
                            End If
                            lsFields(9) = ""
                            lsFields(15) = ""
                            lsLines(i) = Join(lsFields, "|")
                        End If
                    End If
                    If lsLines(i).StartsWith("1|") Then
                        lsFields = Split(lsLines(i), "|")
                        ' "1|" and "2|" lines do the same with their own fields, 21 and 23 or 22
                        ' and 33. They put the number from the first loop in the second field of
                        ' the "10|" line and leave its fifth field empty.
                        If lsFields(21) <> "" Then
                            strPath = CheckFileAvailable(lsFields(21))
                            If strPath <> "" Then
                                liLine += 1
                                ReDim Preserve lsLines(liLine)
                                lsLines(liLine - 1) = "10|" & lsFields(5) & "|" & strPath & "|" & lsFields(23) & "|" & "|"
                            End If
                            lsFields(21) = ""
                            lsFields(23) = ""
                            lsLines(i) = Join(lsFields, "|")
                        End If
                    End If
                    If lsLines(i).StartsWith("2|") Then
                        lsFields = Split(lsLines(i), "|")
                        If lsFields(22) <> "" Then
                            strPath = CheckFileAvailable(lsFields(22))
                            If strPath <> "" Then
                                liLine += 1
                                ReDim Preserve lsLines(liLine)
                                lsLines(liLine - 1) = "10|" & lsFields(37) & "|" & strPath & "|" & lsFields(33) & "|" & "|"
                            End If
                            lsFields(22) = ""
                            lsFields(33) = ""
                            lsLines(i) = Join(lsFields, "|")
                        End If
                    End If
                Next
                ' Eerste regel updaten voor laatste veranderingen!
                lsFields = Split(lsLines(0), "|")
                ' The first line is padded to 20 fields, and field 18 receives the count of
                ' numbered "1|" and "2|" lines.
                ReDim Preserve lsFields(19)
                lsFields(16) = "3" ' Startregel updaten
                lsFields(18) = (liTestcentrale).ToString
                lsLines(0) = Join(lsFields, "|")

                ' The backup name drops the last four characters, so "proj.asb" is kept as
                ' "proj.Conv2". An earlier backup is replaced, and the original is deleted before
                ' being written anew.
                strPath = lsFilenaam.Substring(0, lsFilenaam.Length - 4)
                If IO.File.Exists(strPath + ".Conv2") Then IO.File.Delete(strPath + ".Conv2")
                IO.File.Copy(lsFilenaam, strPath + ".Conv2", True)
                IO.File.Delete(lsFilenaam)
                FileOpen(Fnummer, lsFilenaam, OpenMode.Output)
                For i As Integer = 0 To lsLines.Length - 1
                    If Not IsNothing(lsLines(i)) Then
                        ' Lines are written in this order: all "0|", "1|" and "2|" lines in their
                        ' original order, then all "10|" lines, then every other non-empty line. A
                        ' "10|" line never matches the "1|" test because its second character is
                        ' "0". Empty lines, such as the one after a final line break, are dropped.
                        If lsLines(i).StartsWith("0|") Or lsLines(i).StartsWith("1|") Or lsLines(i).StartsWith("2|") Then
                            PrintLine(Fnummer, lsLines(i))
                        End If
                    End If
                Next
                For i As Integer = 0 To lsLines.Length - 1
                    If Not IsNothing(lsLines(i)) Then
                        If lsLines(i).StartsWith("10|") Then
                            PrintLine(Fnummer, lsLines(i))
                        End If
                    End If
                Next
                For i As Integer = 0 To lsLines.Length - 1
                    If Not IsNothing(lsLines(i)) Then
                        If Not (lsLines(i).StartsWith("0|") Or lsLines(i).StartsWith("1|") Or lsLines(i).StartsWith("2|") Or lsLines(i).StartsWith("10|")) And lsLines(i) <> "" Then PrintLine(Fnummer, lsLines(i))
                    End If
                Next
                FileClose(Fnummer)
            End If
        End If
        Exit Sub
FOUT:
        FOUTMACRO = 1
        Resume Next
    End Sub

    ''' <summary>
    ''' Deletes every row of the selected table whose ProjectCode equals gsProjnaam, with Nothing
    ''' becoming "". Returns 0, or 22 after showing message 2380 when the statement fails.
    ''' </summary>
    Public Function DeleteRecordOfProjectDatabase(lsDbSource As String, lsArchive As String, Optional lsCheck As String = "") As Short
        Dim lsSqlString As String = "Delete FROM Inventarisaties Where ProjectCode=?"
        DeleteRecordOfProjectDatabase = 0
        If gsFlagEindcontrole Then
            lsSqlString = "Delete FROM Eindcontroles Where ProjectCode=?"
        End If
        Dim oCommand As New OleDbCommand(lsSqlString)
        ' OLE DB binds parameters by position to the "?" markers, so the name given here plays no
        ' part in matching.
        oCommand.Parameters.AddWithValue("@ProjectCode", If(gsProjnaam, ""))

        Dim oDs As New DataSet
        Dim oAdapter As New OleDbDataAdapter

        SyncLock (oConnection)
            dbOpenConnection(lsDbSource)
            oCommand.CommandType = CommandType.Text
            oCommand.Connection = oConnection
            oAdapter.SelectCommand = oCommand
            Dim oCommandBuilder As New OleDbCommandBuilder(oAdapter)
            Try
                ' Fill runs the DELETE through a data reader; the statement yields no rows, so the
                ' dataset stays empty and the deletion is the only effect.
                oAdapter.Fill(oDs)
            Catch ex As Exception
                MsgBox(TEKST(2380), MsgBoxStyle.Information, gsSoftwareNaam)
                DeleteRecordOfProjectDatabase = 22
            End Try
            Dim lsPath As String
            Dim lsName As String

            oDs.Dispose()
            oConnection.Close()
            oCommand.Dispose()
            oAdapter.Dispose()
        End SyncLock
        Cursor.Current = Cursors.Default
        Application.DoEvents()
    End Function


End Module
