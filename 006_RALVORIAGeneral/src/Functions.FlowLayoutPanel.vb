Partial Public Class RALVORIA_General_Functions

    ''' <summary>
    ''' Fills SelectedItems with the indexes of the panel's controls that have the selection
    ''' colour; Nothing when none has it.
    ''' </summary>
    Public Overridable Sub FlowLayoutPanelGetSelectedItems(ByVal Panel As FlowLayoutPanel, ByRef SelectedItems() As Integer, ByVal SelectionColor As Color)
        Dim llIndexes As New List(Of Integer)
        SelectedItems = Nothing
        If IsNothing(Panel) Then Exit Sub
        For i As Integer = 0 To Panel.Controls.Count - 1
            If Panel.Controls(i).BackColor = SelectionColor Then llIndexes.Add(i)
        Next
        If llIndexes.Count > 0 Then SelectedItems = llIndexes.ToArray
    End Sub

    ''' <summary>
    ''' For a shift-click: returns the index of the first control already selected (-1 when none
    ''' is), and gives the index of the clicked control, found by name, in ClickedIndex (-1 when
    ''' not found).
    ''' </summary>
    Public Overridable Function FlowLayoutPanelGetSelectedItemsDuringSelection(ByVal Panel As FlowLayoutPanel, ByVal ClickedName As String, ByRef ClickedIndex As Integer, ByVal SelectionColor As Color) As Integer
        Dim liSelected() As Integer = Nothing
        ClickedIndex = -1
        If IsNothing(Panel) Then Return -1
        For i As Integer = 0 To Panel.Controls.Count - 1
            If Panel.Controls(i).Name = ClickedName Then ClickedIndex = i
        Next
        FlowLayoutPanelGetSelectedItems(Panel, liSelected, SelectionColor)
        If IsNothing(liSelected) Then Return -1
        Return liSelected(0)
    End Function

    ''' <summary>
    ''' Gives every control from FromIndex to ToIndex, in either order, the selection colour.
    ''' </summary>
    Public Overridable Sub FlowLayoutPanelSelectRangeOfItems(ByVal Panel As FlowLayoutPanel, ByVal FromIndex As Integer, ByVal ToIndex As Integer, ByVal SelectionColor As Color)
        If IsNothing(Panel) Then Exit Sub
        For i As Integer = Math.Max(0, Math.Min(FromIndex, ToIndex)) To Math.Min(Panel.Controls.Count - 1, Math.Max(FromIndex, ToIndex))
            Panel.Controls(i).BackColor = SelectionColor
        Next
    End Sub

    ''' <summary>
    ''' Clears the selection: every control gets the panel's own back colour.
    ''' </summary>
    Public Overridable Sub FlowLayoutPanelResetSelectedItems(ByVal Panel As FlowLayoutPanel)
        If IsNothing(Panel) Then Exit Sub
        For Each lControl As Control In Panel.Controls
            lControl.BackColor = Panel.BackColor
        Next
    End Sub

End Class
