' Checks the attachment files referenced by six global record tables against one directory, and
' reports each file that is absent or too small. Each table is walked from index 1 up to its
' count. The file name is read from a fixed field of each record and appended directly to the
' directory string. Every problem adds one indented line to a single text, in a fixed order of
' tables, and that text is the result.
Imports System.IO
Imports IxdeRa
Imports IxdeRa.IxdeRaFunctions
Imports DalneRia.IxdeRaFunctions
Imports DalneRia.LaboratoriumCommunicatieDetect
Imports System.Data.SqlClient
Imports RALVORIA.Barcode
Imports RALVORIA.General
Imports MySql.Data.MySqlClient
Imports RALVORIA.Applications
Imports AxTx4oleLib

Partial Public Class Hoofdmenu
    Inherits Form

#Region "Foto('s)"

    ''' <summary>
    ''' lsDir is joined to the file name by plain concatenation with no separator added, so it must
    ''' already end in a path separator. For example, "C:\proj\" with field "a.jpg" gives
    ''' "C:\proj\a.jpg", but "C:\proj" would give "C:\proja.jpg".
    ''' </summary>
    Public Function BepaalOntbrekendeBijlageFiles(ByVal lsDir As String) As String
        'dit is een functie om te controleren of alle foto's en bijlage bestanden gekoppeld aan een project nog op de app directory staan
        'en bovendien groter zijn dan 0 KB. Als deze niet aanwezig zijn of nul KB zijn dan moet de locale copy opnieuw verstuurd worden.
        'de bijlage van wijzigingen wordt niet gebruikt in het terughalen van projecten omdat deze soms van derden bedrijven zijn en ook vaak niet beschikbaar zijn.
        'de lsDir is van een te testen directory. Dit is nodig om deze functie te hergebruiken voor het retourneren van projecten waar dit ook voor gebruikt wordt.

        Dim lsBestand As String
        Dim lsBijlageNietGevonden As String

        ' The empty string is both the starting accumulator and the "nothing wrong" result, and
        ' the separator checks below depend on it.
        lsBijlageNietGevonden = ""

        ' The arrays are read from 1 to the count, so element 0 is never used; a count of zero or
        ' less skips the whole section.
        If giNr10Records > 0 Then
            'monsterherkomst bijlage controleren
            For lNA = 1 To giNr10Records
                ' An empty file field means the record has no attachment, so it is skipped rather
                ' than reported.
                lsBestand = GetField(gs10Records(lNA), 3)
                If lsBestand <> "" Then
                    If Not System.IO.File.Exists(lsDir & lsBestand) Then
                        ' A newline is added only before the second and later entries, so the
                        ' result has no leading or trailing blank line. For example, two missing
                        ' photos give "    >  Foto: a.jpg" & vbNewLine & "    >  Foto: b.jpg".
                        If lsBijlageNietGevonden <> "" Then lsBijlageNietGevonden &= vbNewLine
                        lsBijlageNietGevonden &= "    >  Foto: " & GetField(gs10Records(lNA), 3)
                    Else
                        ' The length is read only after Exists has returned True, so the missing
                        ' case and the empty case never both report the same record.
                        Dim FileInfo As New System.IO.FileInfo(lsDir & lsBestand)
                        If FileInfo.Length = 0 Then
                            If lsBijlageNietGevonden <> "" Then lsBijlageNietGevonden &= vbNewLine
                            ' A zero-byte file gets text 3237 as its label instead of "Foto:", so
                            ' the message tells an empty file apart from a missing one.
                            lsBijlageNietGevonden &= "    >  " & TEKST(3237) & " " & GetField(gs10Records(lNA), 3)
                        End If
                    End If
                End If
            Next lNA
        End If

        If giNr18Records > 0 Then
            'fotogegevens bijlage controleren
            For lNA = 1 To giNr18Records
                ' This is the same check as above for table 18, again using field 3.
                lsBestand = GetField(gs18Records(lNA), 3)
                If lsBestand <> "" Then
                    If Not System.IO.File.Exists(lsDir & lsBestand) Then
                        If lsBijlageNietGevonden <> "" Then lsBijlageNietGevonden &= vbNewLine
                        lsBijlageNietGevonden &= "    >  Foto: " & GetField(gs18Records(lNA), 3)
                    Else
                        Dim FileInfo As New System.IO.FileInfo(lsDir & lsBestand)
                        If FileInfo.Length = 0 Then
                            If lsBijlageNietGevonden <> "" Then lsBijlageNietGevonden &= vbNewLine
                            lsBijlageNietGevonden &= "    >  " & TEKST(3237) & " " & GetField(gs18Records(lNA), 3)
                        End If
                    End If
                End If
            Next lNA
        End If

        If giNr19Records > 0 Then
            'bouwkunde, tekeningen, CAD controleren
            For lNA = 1 To giNr19Records
                ' This is the same check for table 19, using field 3 and the same labels as the
                ' two photo tables.
                lsBestand = GetField(gs19Records(lNA), 3)
                If lsBestand <> "" Then
                    If Not System.IO.File.Exists(lsDir & lsBestand) Then
                        If lsBijlageNietGevonden <> "" Then lsBijlageNietGevonden &= vbNewLine
                        lsBijlageNietGevonden &= "    >  Foto: " & GetField(gs19Records(lNA), 3)
                    Else
                        Dim FileInfo As New System.IO.FileInfo(lsDir & lsBestand)
                        If FileInfo.Length = 0 Then
                            If lsBijlageNietGevonden <> "" Then lsBijlageNietGevonden &= vbNewLine
                            lsBijlageNietGevonden &= "    >  " & TEKST(3237) & " " & GetField(gs19Records(lNA), 3)
                        End If
                    End If
                End If
            Next lNA
        End If

        If giNrDeskresearchRecords > 0 Then
            'deskresearch bijlage controleren
            For lNA = 1 To giNrDeskresearchRecords
                ' Deskresearch records keep their file name in field 5, not field 3, and an empty
                ' file here is labelled with text 3238.
                lsBestand = GetField(gsDeskresearchRecords(lNA), 5)
                If lsBestand <> "" Then
                    If Not System.IO.File.Exists(lsDir & lsBestand) Then
                        If lsBijlageNietGevonden <> "" Then lsBijlageNietGevonden &= vbNewLine
                        lsBijlageNietGevonden &= "    >  Deskresearch document: " & GetField(gsDeskresearchRecords(lNA), 5)
                    Else
                        Dim FileInfo As New System.IO.FileInfo(lsDir & lsBestand)
                        If FileInfo.Length = 0 Then
                            If lsBijlageNietGevonden <> "" Then lsBijlageNietGevonden &= vbNewLine
                            lsBijlageNietGevonden &= "    >  " & TEKST(3238) & " " & GetField(gsDeskresearchRecords(lNA), 5)
                        End If
                    End If
                End If
            Next lNA
        End If

        If giNrNotitiesAfspraken > 0 Then
            'notitieafspraken bijlage controleren
            For lNA = 1 To giNrNotitiesAfspraken
                ' Notes records keep their file name in field 4.
                lsBestand = GetField(gsNotitiesAfspraken(lNA), 4)
                If lsBestand <> "" Then
                    If Not System.IO.File.Exists(lsDir & lsBestand) Then
                        If lsBijlageNietGevonden <> "" Then lsBijlageNietGevonden &= vbNewLine
                        lsBijlageNietGevonden &= "    >  Notitie document: " & GetField(gsNotitiesAfspraken(lNA), 4)
                    Else
                        Dim FileInfo As New System.IO.FileInfo(lsDir & lsBestand)
                        ' Here the limit is three bytes or less, not just zero, so a 3-byte file
                        ' is reported while a 4-byte file passes.
                        If FileInfo.Length <= 3 Then
                            If lsBijlageNietGevonden <> "" Then lsBijlageNietGevonden &= vbNewLine
                            lsBijlageNietGevonden &= "    >  " & TEKST(3238) & " " & GetField(gsNotitiesAfspraken(lNA), 4)
                        End If
                    End If
                End If
            Next lNA
        End If

        If giNrTekeningenProject > 0 Then
            'tekeningen project bijlage controleren
            For lNA = 1 To giNrTekeningenProject
                ' Project drawings use field 3 and the same three-byte limit as the notes.
                lsBestand = GetField(gsTekeningenProject(lNA), 3)
                If lsBestand <> "" Then
                    If Not System.IO.File.Exists(lsDir & lsBestand) Then
                        If lsBijlageNietGevonden <> "" Then lsBijlageNietGevonden &= vbNewLine
                        lsBijlageNietGevonden &= "    >  Tekening project: " & GetField(gsTekeningenProject(lNA), 3)
                    Else
                        Dim FileInfo As New System.IO.FileInfo(lsDir & lsBestand)
                        If FileInfo.Length <= 3 Then
                            If lsBijlageNietGevonden <> "" Then lsBijlageNietGevonden &= vbNewLine
                            lsBijlageNietGevonden &= "    >  " & TEKST(3238) & " " & GetField(gsTekeningenProject(lNA), 3)
                        End If
                    End If
                End If
            Next lNA
        End If

        ' The result is an empty string when every referenced file is present and large enough;
        ' otherwise it is a ready-to-show list with one line per problem file.
        Return lsBijlageNietGevonden
    End Function

#End Region

End Class
