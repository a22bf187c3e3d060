' Decides the name under which a dropped file is stored in the project folder, and copies it
' there. The name is built from the source file's base name: a repeated six-character ending is
' stripped, the name is optionally cut at a date/time marker, and it is optionally prefixed with a
' project code. When that name is already taken, a suffix a to z, then aa to az, ba to bz and so
' on is added until a free name is found. DragAndDropProcessFile reports through a result code and
' a ByRef name, while DragAndDropDetermineFilename returns the name itself. The two JHT/JPG
' helpers swap a file name's ending for that of a sibling file that exists.
Imports System.IO

Partial Public Class RALVORIA_General_Functions
    ''' <summary>
    ''' NOTOK covers both a name or extension that could not be derived and a copy that failed; the
    ''' other codes report the checks made at the start of DragAndDropProcessFile.
    ''' </summary>
    Public Enum DragAndDropProcessFile_ResultCode
        OK
        NOTOK
        NoFileName
        NoProjectFolder
        FileNotExist
        NotActivated
    End Enum

    ''' <summary>
    ''' lsFileReturn is cleared only after every precondition passes, so an early return code leaves
    ''' the caller's value as it was; on OK it holds the bare file name, not a path.
    ''' </summary>
    Public Overridable Function DragAndDropProcessFile(ByVal lsFile As String, ByVal lsDirProject As String, ByVal lbRemoveDateTime As Boolean, ByRef lsFileReturn As String, Optional ByVal lsProjectcode As String = "") As DragAndDropProcessFile_ResultCode
        Dim liChar As Integer
        Dim liPrefixChar As Integer
        Dim lsSuffix As String
        Dim lsPrefix As String
        Dim lsDirFile As String
        Dim lsExtension As String
        Dim lsName As String
        If IsActivated = False Then Return DragAndDropProcessFile_ResultCode.NotActivated
        If IsNothing(lsFile) OrElse lsFile.Trim = "" Then Return DragAndDropProcessFile_ResultCode.NoFileName
        If IsNothing(lsDirProject) OrElse lsDirProject.Trim = "" Then Return DragAndDropProcessFile_ResultCode.NoProjectFolder
        If IsNothing(lbRemoveDateTime) Then lbRemoveDateTime = False
        If IsNothing(lsProjectcode) Then lsProjectcode = ""
        ' Normalising both this folder and the file's folder with ProperPath lets the two be
        ' compared as plain strings further down.
        lsDirProject = ProperPath(lsDirProject)
        If Not File.Exists(lsFile) Then Return DragAndDropProcessFile_ResultCode.FileNotExist
        lsFileReturn = ""
        lsName = ""
        lsExtension = ""
        lsDirFile = ""
        Try
            ' The name is the text after the last occurrence of one resource string and before the
            ' last occurrence of another; when the second is missing, Substring(0, -1) throws, the
            ' Catch leaves the extension empty and the method returns NOTOK.
            lsName = lsFile.Substring(lsFile.LastIndexOf(StringResources.GetString(5354)) + 1)
            lsName = lsName.Substring(0, lsName.LastIndexOf(StringResources.GetString(5360)))
            ' Drops six characters for as long as the lower-cased name ends with the resource
            ' text, so a doubled ending is removed twice; the Try ends the loop if the name
            ' becomes shorter than six characters.
            Do While lsName.ToLower.EndsWith(StringResources.GetString(5366))
                Try
                    lsName = lsName.Substring(0, lsName.Length - 6)
                Catch ex As Exception
                    Exit Do
                End Try
            Loop
            If lbRemoveDateTime Then
                Try
                    ' Cuts the name at the last occurrence of the marker; without a marker,
                    ' Substring(0, -1) throws and the name stays whole.
                    lsName = lsName.Substring(0, lsName.LastIndexOf(StringResources.GetString(5382)))
                Catch ex As Exception
                End Try
            End If
            lsExtension = lsFile.Substring(lsFile.LastIndexOf(StringResources.GetString(5388)) + 1)
            lsDirFile = ProperPath(lsFile.Substring(0, lsFile.LastIndexOf(StringResources.GetString(5394))))
        Catch ex As Exception
        End Try
        If lsProjectcode <> "" Then
            ' The project code and a separator are added only when the name doesn't already start
            ' with them, so a file that already carries the code doesn't get it twice; for
            ' example, code P1 and name gevel give P1, the separator, then gevel.
            If Not lsName.StartsWith(lsProjectcode & StringResources.GetString(5400)) Then lsName = lsProjectcode & StringResources.GetString(5406) & lsName
        End If
        If lsName <> "" And lsExtension <> "" Then
            ' A file that already sits in the project folder is not copied, and its name is
            ' returned with OK; the folder comparison ignores case.
            If lsDirFile.ToLower = lsDirProject.ToLower Then
                lsName = lsName & StringResources.GetString(5412) & lsExtension
                lsFileReturn = lsName
                Return DragAndDropProcessFile_ResultCode.OK
            End If
            ' Finds the first free name by adding a suffix: a to z, then aa to az, then ba to bz,
            ' and so on. For example, when gevel and gevela are taken, gevelb is used.
            If File.Exists(lsDirProject & lsName & StringResources.GetString(5418) & lsExtension) Then
                liChar = 96
                liPrefixChar = 96
                lsPrefix = ""
                Do
                    liChar += 1
                    lsSuffix = lsPrefix & Chr(liChar)
                    If liChar > 122 Then
                        liPrefixChar += 1
                        lsPrefix = Chr(liPrefixChar)
                        liChar = 97
                        lsSuffix = lsPrefix & Chr(liChar)
                    End If
                    If Not File.Exists(lsDirProject & lsName & lsSuffix & StringResources.GetString(5424) & lsExtension) Then
                        lsName &= lsSuffix
                        Exit Do
                    End If
                Loop
            End If
            lsName = lsName & StringResources.GetString(5430) & lsExtension
            Try
                ' Copies with overwrite; a failed copy falls through to NOTOK with no name
                ' returned.
                File.Copy(lsFile, lsDirProject & lsName, True)
                lsFileReturn = lsName
                Return DragAndDropProcessFile_ResultCode.OK
            Catch ex As Exception
            End Try
        End If
        Return DragAndDropProcessFile_ResultCode.NOTOK
    End Function

    ''' <summary>
    ''' A name ending in the resource text loses its last four characters and gets the first of four
    ''' alternative endings whose file exists, either under DirProject or at the name as given,
    ''' tried in order. A name without that ending, or one with no matching file, is returned
    ''' unchanged; a blank name or an inactive instance gives an empty string.
    ''' </summary>
    Public Overridable Function FileNameJHT2JPG(ByVal Filename As String, ByVal DirProject As String) As String
        Dim lsName As String = Filename
        If IsActivated = False OrElse IsNothing(Filename) OrElse Filename.Trim = "" Then Return ""
        If Not lsName.ToLower.EndsWith(StringResources.GetString(5436)) Then Return Filename
        lsName = lsName.Substring(0, lsName.Length - 4)
        If File.Exists(DirProject & lsName & StringResources.GetString(5448)) OrElse File.Exists(lsName & StringResources.GetString(5460)) Then
            lsName &= StringResources.GetString(5472)
        ElseIf File.Exists(DirProject & lsName & StringResources.GetString(5484)) OrElse File.Exists(lsName & StringResources.GetString(5498)) Then
            lsName &= StringResources.GetString(5512)
        ElseIf File.Exists(DirProject & lsName & StringResources.GetString(5526)) OrElse File.Exists(lsName & StringResources.GetString(5538)) Then
            lsName &= StringResources.GetString(5550)
        ElseIf File.Exists(DirProject & lsName & StringResources.GetString(5562)) OrElse File.Exists(lsName & StringResources.GetString(5574)) Then
            lsName &= StringResources.GetString(5586)
        Else
            lsName = Filename
        End If
        Return lsName
    End Function

    ''' <summary>
    ''' Works the other way round: unless the name already ends in the resource text, its text from
    ''' the last marker onward is replaced by that ending, but only when such a file exists under
    ''' DirProject or at the name as given. A DirProject of Nothing is treated as no folder.
    ''' </summary>
    Public Overridable Function FileNameJPG2JHT(ByVal FileName As String, ByVal DirProject As String) As String
        If IsActivated = False OrElse IsNothing(FileName) OrElse FileName.Trim = "" Then Return ""
        If FileName.ToLower.EndsWith(StringResources.GetString(5598)) Then Return FileName
        If IsNothing(DirProject) Then DirProject = ""
        If File.Exists(DirProject & FileName.Substring(0, FileName.LastIndexOf(StringResources.GetString(5610))) & StringResources.GetString(5616)) OrElse File.Exists(FileName.Substring(0, FileName.LastIndexOf(StringResources.GetString(5628))) & StringResources.GetString(5634)) Then
            Return FileName.Substring(0, FileName.LastIndexOf(StringResources.GetString(5646))) & StringResources.GetString(5652)
        Else
            Return FileName
        End If
    End Function

    ''' <summary>
    ''' Applies the same naming rules as DragAndDropProcessFile, without the activation and
    ''' file-existence checks. On success it returns the bare name with its extension; on failure it
    ''' returns a resource prefix followed by whatever name had been built.
    ''' </summary>
    Public Overridable Function DragAndDropDetermineFilename(ByVal FileName As String, ByVal DirProjectActual As String, ByVal RemoveDateTime As Boolean, Optional ByVal Projectcode As String = "") As String
        Dim liChar As Integer
        Dim liPrefixChar As Integer
        Dim lsDirFile As String
        Dim lsExtension As String
        Dim lsName As String = ""
        lsExtension = ""
        lsDirFile = ""
        Dim lsSuffix As String
        Dim lsPrefix As String
        Try
            ' Name, extension (with its dot) and folder through the Path functions, which split on
            ' "\" and "/" alike: "/tmp/fotos/gevel.jpg" gives gevel, .jpg and /tmp/fotos.
            lsName = Path.GetFileNameWithoutExtension(FileName)
            Do While lsName.ToLower.EndsWith(StringResources.GetString(8624))
                Try
                    lsName = lsName.Substring(0, lsName.Length - 6)
                Catch ex As Exception
                    Exit Do
                End Try
            Loop
            If RemoveDateTime Then
                Try
                    lsName = lsName.Substring(0, lsName.LastIndexOf(StringResources.GetString(8640)))
                Catch ex As Exception
                End Try
            End If
            lsExtension = Path.GetExtension(FileName)
            lsDirFile = ProperPath(Path.GetDirectoryName(FileName))
        Catch ex As Exception
        End Try
        If Projectcode <> "" Then
            If Not lsName.StartsWith(Projectcode & StringResources.GetString(8658)) Then lsName = Projectcode & StringResources.GetString(8664) & lsName
        End If
        ' The file's folder and DirProjectActual are compared as full paths ("\" and "/" alike, a
        ' relative folder taken from the current folder, as the file calls take it), so a file
        ' dropped from the project folder itself is kept. DirProjectActual is joined as given, so
        ' it must already end with a separator.
        If (lsName <> "" And lsExtension <> "") AndAlso Not IsNothing(DirProjectActual) Then
            If Path.GetFullPath(lsDirFile.Replace("\", "/")).ToLower = Path.GetFullPath(DirProjectActual.Replace("\", "/")).ToLower Then
                lsName = lsName & lsExtension
                Return lsName
            End If
            ' Collisions are handled as in DragAndDropProcessFile, with the suffix placed directly
            ' between the name and the extension: when gevel.jpg is taken, gevela.jpg is used.
            If File.Exists(DirProjectActual & lsName & lsExtension) Then
                liChar = 96
                liPrefixChar = 96
                lsPrefix = ""
                Do
                    liChar += 1
                    lsSuffix = lsPrefix & Chr(liChar)
                    If liChar > 122 Then
                        liPrefixChar += 1
                        lsPrefix = Chr(liPrefixChar)
                        liChar = 97
                        lsSuffix = lsPrefix & Chr(liChar)
                    End If
                    If Not File.Exists(DirProjectActual & lsName & lsSuffix & lsExtension) Then
                        lsName &= lsSuffix
                        Exit Do
                    End If
                Loop
            End If
            lsName = lsName & lsExtension
            Try
                ' CopyFileInFotoFormaat does the copy; when it throws, the failure value below is
                ' returned with the suffixed name.
                CopyFileInFotoFormaat(FileName, DirProjectActual & lsName)
                Return lsName
            Catch ex As Exception
            End Try
        End If
        ' Reached when the name or extension is empty, when DirProjectActual is Nothing, or when
        ' the copy failed.
        Return StringResources.GetString(8694) & lsName
    End Function

End Class
