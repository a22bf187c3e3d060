' Deletes a project's files from a folder tree and adjusts the main menu layout to the configured
' font. The delete routine makes two recursive passes over lsFolder and appends the name of each
' file it could not delete to the caller's lsMsg, one per line.
Imports System.IO
Imports RALVORIA.Applications.RALVORIA_Messagebox
Partial Public Class Hoofdmenu
    Inherits System.Windows.Forms.Form

    Public Sub DefinitiefVerwijderenVerwijderdeProjectenSub(ByVal lsFolder As String, ByVal lsProjectcode As String, ByRef lsMsg As String)
        Dim loFilesInFolder As New DirectoryInfo(lsFolder)
        Dim lo_FileInfo() As FileInfo
        ' Matches files whose names start with the project code, in every subfolder.
        lo_FileInfo = loFilesInFolder.GetFiles(lsProjectcode & "*.*", SearchOption.AllDirectories)

        If lo_FileInfo.Length > 0 Then
            Dim lI As Integer
            For lI = 1 To lo_FileInfo.Length
                Try
                    ' Clearing read-only and similar attributes lets the delete succeed; a failure
                    ' here is ignored so the delete is still tried.
                    File.SetAttributes(lo_FileInfo(lI - 1).FullName, FileAttributes.Normal)
                Catch ex As Exception

                End Try
                Try
                    File.Delete(lo_FileInfo(lI - 1).FullName)
                Catch ex As Exception
                    ' A line break is added only when lsMsg already holds text, so an incoming
                    ' message is extended without a leading blank line.
                    If lsMsg <> "" Then lsMsg = lsMsg & vbCrLf
                    lsMsg = lsMsg & "   > " & lo_FileInfo(lI - 1).Name
                End Try
            Next
        End If

        ' Names beginning "Meldingsformulier " do not start with the code, so the first pass
        ' misses them.
        lo_FileInfo = loFilesInFolder.GetFiles("Meldingsformulier " & lsProjectcode & "*.*", SearchOption.AllDirectories)

        If lo_FileInfo.Length > 0 Then
            Dim lI As Integer
            For lI = 1 To lo_FileInfo.Length
                Try
                    File.SetAttributes(lo_FileInfo(lI - 1).FullName, FileAttributes.Normal)
                Catch ex As Exception

                End Try
                Try
                    File.Delete(lo_FileInfo(lI - 1).FullName)
                Catch ex As Exception
                    If lsMsg <> "" Then lsMsg = lsMsg & vbCrLf
                    lsMsg = lsMsg & "   > " & lo_FileInfo(lI - 1).Name
                End Try
            Next
        End If
    End Sub

    Public Sub StelControlsInopBasisVanFontsizes()
        ' Not binds tighter than And, so this runs only outside preparation mode with the
        ' alternative font flag set.
        If Not gbModusVoorbereiding And gbSetAlternativeFontInventarisatie Then
            MenuStrip1.Font = gfFontInventarisatieMenu
            ' Puts the tab control 2 pixels below the toolbar, e.g. Top 24 plus Height 25 gives
            ' 51.
            tabSelectieProjecten.Top = ToolStrip1.Top + ToolStrip1.Height + 2
        End If
    End Sub
End Class
