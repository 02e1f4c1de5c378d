' Lays out FFItem tiles in row 0 of a table, one column per item, and keeps a single selected
' index. Adding a control gives it an Index and a matching cell, and any control that is not an
' FFItem is removed again straight away. A removal renumbers the remaining items and pulls the
' selection back inside range. A click on a different item moves the Selected flags and raises
' SelectedIndexChanged, whereas SetSelectedIndex moves the flags without raising the event.
Imports System.Windows.Forms
Imports System.Drawing
Public Class FireFoxBar
    Inherits TableLayoutPanel

    'Field Declaration
    'Private Fields
    Private _SelectedIndex As Integer = 0

    ''' <summary>
    ''' Read-only from outside; only SetSelectedIndex and SetSelIndex change it.
    ''' </summary>
    Public ReadOnly Property SelectedIndex() As Integer
        Get
            Return Me._SelectedIndex
        End Get
    End Property
    ''' <summary>
    ''' Moves the visual selection without raising SelectedIndexChanged; a value outside 0..Count-1
    ''' throws IndexOutOfRangeException. Items are found by column in row 0.
    ''' </summary>
    Public Sub SetSelectedIndex(ByVal value As Integer)
        If value < 0 Or value >= Me.Controls.Count Then
            Throw New System.IndexOutOfRangeException
        End If
        Dim item As FFItem = DirectCast(Me.GetControlFromPosition(Me.SelectedIndex, 0), FFItem)
        ' After a removal the old selected item may be gone.
        If item IsNot Nothing Then item.Selected = False
        Me._SelectedIndex = value
        item = DirectCast(Me.GetControlFromPosition(Me.SelectedIndex, 0), FFItem)
        item.Selected = True
    End Sub
    ''' <summary>
    ''' Used by the click path: it stores the index and raises SelectedIndexChanged only when the
    ''' index differs. The caller has already set the items' Selected flags.
    ''' </summary>
    Private Sub SetSelIndex(ByVal val As Integer)
        If val < 0 Or val >= Me.Controls.Count Then
            Throw New System.IndexOutOfRangeException
        End If
        Dim raiseEvent_SelectedIndexChanged_Once As Boolean = False
        If Not Me._SelectedIndex = val Then raiseEvent_SelectedIndexChanged_Once = True
        Me._SelectedIndex = val
        If raiseEvent_SelectedIndexChanged_Once Then
            RaiseEvent SelectedIndexChanged(Me, New EventArgs)
        End If
    End Sub
    Public Event SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Function GetItem(ByVal index As Integer) As FFItem
        If index < 0 Or index >= Me.Controls.Count Then
            Throw New System.IndexOutOfRangeException
        End If
        ' Column equals index and the row is always 0, matching the cell positions set in
        ' OnControlAdded and OnControlRemoved.
        Return DirectCast(Me.GetControlFromPosition(index, 0), FFItem)
    End Function
    Public Sub New()
        Me.BackColor = Color.White
        Me.HScroll = True
        Me.VScroll = False
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub
    Private Sub Draw_Border(ByRef g As Graphics)
        Dim BorderColor As Color = Color.FromArgb(124, 159, 181)
        ' Width-1 and Height-1 keep the right and bottom edges of the one-pixel rectangle inside
        ' the control.
        g.DrawRectangle(New Pen(BorderColor), 0, 0, Me.Width - 1, Me.Height - 1)
    End Sub
    Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
        If Not Me.Controls.Count = 0 Then Me.Controls(Me.Controls.Count - 1).Anchor = AnchorStyles.None
        MyBase.OnControlAdded(e)
        e.Control.Anchor = AnchorStyles.Left
        ' Count already includes the new control, so the first item gets the name FFItem1 and
        ' Index 0.
        e.Control.Name = "FFItem" & Me.Controls.Count
        Dim newItem As FFItem = TryCast(e.Control, FFItem)
        If newItem IsNot Nothing Then
            newItem.Index = Me.Controls.Count - 1
            ' Mono's GetControlFromPosition finds only cells set explicitly.
            Me.SetCellPosition(newItem, New TableLayoutPanelCellPosition(newItem.Index, 0))
        End If
        ' The handler is attached before the type check; a non-FFItem that is then removed has it
        ' detached again in OnControlRemoved.
        AddHandler e.Control.Click, AddressOf Me.InnerControlClicked
        If Not TypeOf e.Control Is FFItem Then
            Me.Controls.Remove(e.Control)
        End If
    End Sub
    Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
        RemoveHandler e.Control.Click, AddressOf InnerControlClicked
        MyBase.OnControlRemoved(e)
        If Not Me.Controls.Count = 0 Then Me.Controls(Me.Controls.Count - 1).Anchor = AnchorStyles.Left
        Dim i As Integer
        ' Indexes and cells are renumbered from the items' places so click lookups match the layout
        ' after a removal.
        For i = 0 To Me.Controls.Count - 1
            DirectCast(Me.Controls(i), FFItem).Index = i
            Me.SetCellPosition(Me.Controls(i), New TableLayoutPanelCellPosition(i, 0))
        Next
        ' Clamps the selection: with 3 items and index 2, removing one leaves Count 2, and since
        ' 2+1 > 2, index 1 is selected without raising the event. An empty bar keeps its old
        ' index.
        If Me.SelectedIndex + 1 > Me.Controls.Count And Not Me.Controls.Count = 0 Then Me.SetSelectedIndex(Me.Controls.Count - 1)
    End Sub
    Protected Overrides Sub OnCellPaint(ByVal e As System.Windows.Forms.TableLayoutCellPaintEventArgs)
        MyBase.OnCellPaint(e)
        If e.Row = Me.SelectedIndex Then
        End If
    End Sub
    Private Sub InnerControlClicked(ByVal sender As Object, ByVal e As EventArgs)
        'Moves selected index to clicked index and invokes selectedindexchanged event.
        Dim index As Integer = DirectCast(sender, FFItem).Index
        ' Clicking the current item does nothing and raises no event.
        If index = Me.SelectedIndex Then Exit Sub
        Dim item As FFItem = DirectCast(Me.GetControlFromPosition(Me.SelectedIndex, 0), FFItem)
        item.Selected = False
        DirectCast(sender, FFItem).Selected = True
        Me.SetSelIndex(index)
    End Sub
End Class
