''' <summary>
''' Single-column TableLayoutPanel that keeps only FFItem children, one per row, and tracks which
''' row is selected. Adding a control numbers it, places it in its row and hooks its Click; any
''' control that is not an FFItem is removed again at once. A click deselects the item in the old
''' row, selects the clicked one and raises SelectedIndexChanged through SetSelIndex, while
''' SetSelectedIndex changes the selection without raising it. After a removal the remaining items
''' are renumbered and the selection is pulled back to the last row if it ran past the end.
''' </summary>
Public Class FireFoxPane
    Inherits TableLayoutPanel

    Private _SelectedIndex As Integer = 0

    ''' <summary>
    ''' Gets the selected item's index
    ''' </summary>
    Public ReadOnly Property SelectedIndex() As Integer
        Get
            Return _SelectedIndex
        End Get
    End Property

    ''' <summary>
    ''' Sets the selected item
    ''' </summary>
    Public Sub SetSelectedIndex(ByVal value As Integer)
        ' With no items every value throws.
        If value < 0 Or value >= Controls.Count Then Throw New IndexOutOfRangeException

        Dim item As FFItem = GetControlFromPosition(0, SelectedIndex)
        ' After a removal the old selected item may be gone.
        If item IsNot Nothing Then item.Selected = False
        _SelectedIndex = value
        ' Cannot come back empty, since the check above keeps value within the existing rows.
        item = GetControlFromPosition(0, SelectedIndex)
        item.Selected = True

    End Sub
    Private Sub SetSelIndex(ByVal val As Integer)
        If val < 0 Or val >= Controls.Count Then Throw New IndexOutOfRangeException
        ' The event fires only on a real change, so setting the current index again is silent.
        Dim changed As Boolean = _SelectedIndex <> val
        _SelectedIndex = val
        If changed Then RaiseEvent SelectedIndexChanged(Me, New EventArgs)
    End Sub

    Public Event SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Gets the item of the corresponding index
    ''' </summary>
    Public Function GetItem(ByVal index As Integer) As FFItem
        If index < 0 Or index >= Controls.Count Then Throw New IndexOutOfRangeException

        Return GetControlFromPosition(0, index)
    End Function

    Public Sub New()
        ' The pane has a white background and no horizontal scrolling.
        BackColor = Color.White
        HScroll = False
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

    Private Sub Draw_Border(ByRef g As Graphics)
        Dim c1 As Color = Color.FromArgb(124, 159, 181)

        g.DrawRectangle(New Pen(c1), 0, 0, Width - 1, Height - 1)
    End Sub

    Protected Overrides Sub OnControlAdded(ByVal e As System.Windows.Forms.ControlEventArgs)
        ' Clears the anchor of the control that is last in the collection before the added control
        ' is anchored to the top below.
        If (Controls.Count <> 0) Then Controls(Controls.Count - 1).Anchor = AnchorStyles.None
        MyBase.OnControlAdded(e)

        e.Control.Anchor = AnchorStyles.Top
        ' The name is built from the count, so the third item added is "FFItem3" with Index 2;
        ' removals renumber Index and row but not Name.
        e.Control.Name = "FFItem" & Controls.Count
        Dim newItem As FFItem = TryCast(e.Control, FFItem)
        If newItem IsNot Nothing Then
            newItem.Index = Controls.Count - 1
            ' Mono's GetControlFromPosition finds only cells set explicitly.
            SetCellPosition(newItem, New TableLayoutPanelCellPosition(0, newItem.Index))
        End If
        ' A non-FFItem is hooked and then removed at once, and OnControlRemoved unhooks it again.
        AddHandler e.Control.Click, AddressOf InnerControlClicked
        If Not TypeOf e.Control Is FFItem Then Controls.Remove(e.Control)

    End Sub

    Protected Overrides Sub OnControlRemoved(ByVal e As System.Windows.Forms.ControlEventArgs)
        RemoveHandler e.Control.Click, AddressOf InnerControlClicked
        MyBase.OnControlRemoved(e)

        ' The item that is now last takes the top anchor.
        If (Controls.Count <> 0) Then Controls(Controls.Count - 1).Anchor = AnchorStyles.Top
        ' Renumber the items so each Index and row match the item's place again after a removal.
        For i As Integer = 0 To Controls.Count - 1
            DirectCast(Controls(i), FFItem).Index = i
            SetCellPosition(Controls(i), New TableLayoutPanelCellPosition(0, i))
        Next

        ' Example: with three items and row 2 selected, removing one leaves two, and 2 + 1 > 2
        ' moves the selection to row 1 without raising SelectedIndexChanged.
        If SelectedIndex + 1 > Controls.Count And Controls.Count <> 0 Then SetSelectedIndex(Controls.Count - 1)
    End Sub

    Protected Overrides Sub OnCellPaint(ByVal e As System.Windows.Forms.TableLayoutCellPaintEventArgs)
        MyBase.OnCellPaint(e)
        If (e.Row = SelectedIndex) Then
        End If
    End Sub

    Private Sub InnerControlClicked(ByVal sender As Object, ByVal e As EventArgs)
        Dim index As Integer = DirectCast(sender, FFItem).Index

        If index <> SelectedIndex Then
            ' Clears the highlight on the old row before the clicked item takes it.
            Dim item As FFItem = GetControlFromPosition(0, SelectedIndex)
            item.Selected = False
            DirectCast(sender, FFItem).Selected = True
            SetSelIndex(index)
        End If
    End Sub

End Class
