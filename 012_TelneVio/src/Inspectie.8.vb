' Checks that the planning section of the inspection form is consistent before the caller goes on,
' returning True when it passes. Each failed rule either returns False quietly or selects tree
' node N1T3, shows a numbered TEKST message and returns False.
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports System.Drawing.Color
Imports System.Drawing.Imaging
Imports System.Text
Imports System.Data.OleDb
Imports RALVORIA.Barcode
Imports RALVORIA.Reporting
Imports RALVORIA.Asbestos
Imports MySql.Data.MySqlClient
Imports OfficeOpenXml
Imports OfficeOpenXml.Table
Imports OfficeOpenXml.Style
Imports System.Security.Permissions
Imports System.Net.Mail
Imports RALVORIA.Email
Imports RALVORIA.APEX
Imports WinFormAnimation.Animator
Imports WinFormAnimation.EasingFunctions

Partial Public Class Inspectie
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passing "NOMESSAGE" makes every failing rule return False at once, with no node selection
    ''' and no message box.
    ''' </summary>
    Function ValideerVoorMelding(ByVal lsShowMessage As String) As Boolean

        ' The check is skipped when gsFlagEindcontrole is set, or when the ini setting for the
        ' Planning tab is "0"; if that setting is absent, gsShowHideTabsDefault(9) is used
        ' instead.
        If gsFlagEindcontrole = True OrElse IniFileShowHide.GetString("ShowTab", "Planning", gsShowHideTabsDefault(9)) = "0" Then Return True

        ' And binds tighter than Or, so this fails only when exactly one of the two times is
        ' filled; both empty passes.
        If cmbPlanningAanvangTijdstip.Text = "" And cmbPlanningEindeVerwachtTijdstip.Text <> "" Or cmbPlanningAanvangTijdstip.Text <> "" And cmbPlanningEindeVerwachtTijdstip.Text = "" Then
            If lsShowMessage = "NOMESSAGE" Then Return False
            Dim nodes() As TreeNode
            nodes = treeProject.Nodes.Find("N1T3", True)
            If nodes.Length > 0 Then
                treeProject.SelectedNode = nodes(0)
                nodes(0).EnsureVisible()
            End If
            MsgBox(TEKST(243), MsgBoxStyle.Information, gsSoftwareNaam)
            Return False
        Else
            If cmbPlanningAanvangTijdstip.Text <> "" And cmbPlanningEindeVerwachtTijdstip.Text <> "" Then
                ' A list with no entries passes, and so does one with at least one checked entry.
                If lstPlanningUitvoerenDoor.Items.Count > 0 And lstPlanningUitvoerenDoor.CheckedItems.Count < 1 Then
                    If lsShowMessage = "NOMESSAGE" Then Return False
                    Dim nodes() As TreeNode
                    nodes = treeProject.Nodes.Find("N1T3", True)
                    If nodes.Length > 0 Then
                        treeProject.SelectedNode = nodes(0)
                        nodes(0).EnsureVisible()
                    End If
                    MsgBox(TEKST(3931), MsgBoxStyle.Information, gsSoftwareNaam)
                    Return False
                End If
                ' The picker values are compared first; the typed times matter only when these are
                ' equal.
                If dtpPlanningEindeVerwacht.Value < dtpPlanningAanvang.Value Then
                    If lsShowMessage = "NOMESSAGE" Then Return False
                    Dim nodes() As TreeNode
                    nodes = treeProject.Nodes.Find("N1T3", True)
                    If nodes.Length > 0 Then
                        treeProject.SelectedNode = nodes(0)
                        nodes(0).EnsureVisible()
                    End If
                    MsgBox(TEKST(245), MsgBoxStyle.Information, gsSoftwareNaam)
                    Return False
                ElseIf dtpPlanningEindeVerwacht.Value = dtpPlanningAanvang.Value Then
                    Dim lngLaadTijdstip As Integer = -1
                    Dim lngLosTijdstip As Integer = -1
                    ' Conversion errors are ignored, so a time that won't convert leaves its
                    ' variable at -1, and the comparison below is skipped.
                    On Error Resume Next
                    ' Removing the colon turns "08:30" into 830 and "17:00" into 1700, so the
                    ' times compare as plain numbers.
                    lngLaadTijdstip = cmbPlanningAanvangTijdstip.Text.Replace(":", "")
                    lngLosTijdstip = cmbPlanningEindeVerwachtTijdstip.Text.Replace(":", "")
                    On Error GoTo 0
                    If lngLaadTijdstip > -1 And lngLosTijdstip > -1 Then
                        ' For example, a start of 1700 with an end of 830 fails, because the start
                        ' is later on the same day.
                        If lngLaadTijdstip > lngLosTijdstip Then
                            If lsShowMessage = "NOMESSAGE" Then Return False
                            Dim nodes() As TreeNode
                            nodes = treeProject.Nodes.Find("N1T3", True)
                            If nodes.Length > 0 Then
                                treeProject.SelectedNode = nodes(0)
                                nodes(0).EnsureVisible()
                            End If
                            MsgBox(TEKST(246), MsgBoxStyle.Information, gsSoftwareNaam)
                            Return False
                        End If
                    End If
                End If
            End If
        End If

        ' Reached when no rule failed, including when both times are empty.
        Return True

    End Function

End Class
