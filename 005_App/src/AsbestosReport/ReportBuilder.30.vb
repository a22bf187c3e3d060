' Decides whether row o of the wide lookup table is blocked: it starts blocked and is cleared when
' the row's lower-cased folder name or value matches a fixed string-table entry, a configured
' folder name or a configured value.
Namespace AsbestosReport
Partial Module ReportBuilder


    Public Function IsBlocked(ByVal o As Short) As Boolean

        'check membership
        IsBlocked = True

        Dim V As Short

        ' Two fixed entries are checked against the folder name and one against the value; any
        ' single match unblocks the row.
        If LCase$(LookupTables.StaticTables.WideRowsA(o).FolderName) = StringTable.StringTable.GetString(560470) Or LCase$(LookupTables.StaticTables.WideRowsA(o).FolderName) = StringTable.StringTable.GetString(560506) Or LCase$(LookupTables.StaticTables.WideRowsA(o).Value) = StringTable.StringTable.GetString(560548) Then
            IsBlocked = False
        End If


        ' Runs only while nothing has matched; FolderNameCount is the name count, indexed from 1.
        If IsBlocked = True And App.Folders.FolderPaths.FolderNameCount > 0 Then
            For V = 1 To App.Folders.FolderPaths.FolderNameCount
                If LCase$(LookupTables.StaticTables.WideRowsA(o).FolderName) = LCase$(App.Folders.FolderPaths.FolderNames(V)) Then
                    IsBlocked = False
                    Exit For
                End If
            Next V
        End If

        ' Runs only if neither earlier check matched, comparing the value against ValueList, which
        ' is indexed from 1.
        If IsBlocked = True And App.Folders.FolderPaths.ItemCount > 0 Then
            For V = 1 To App.Folders.FolderPaths.ItemCount
                If LCase$(LookupTables.StaticTables.WideRowsA(o).Value) = LCase$(App.Folders.FolderPaths.ValueList(V)) Then
                    IsBlocked = False
                    Exit For
                End If
            Next V
        End If

    End Function

End Module
End Namespace
