''' <summary>
''' Checks FireFoxBar and FireFoxPane side by side through one late-bound helper, along with the
''' focus behaviour of FileField and FolderField and two drawing helpers. Filled builds either
''' container with three items and counts SelectedIndexChanged in _Changes. The container theories
''' cover selection by click, renumbering and reselection when items are disposed, and refusal of
''' controls that are not items. The field theory shows a real form so focus can move, and pumps
''' messages after each move before counting LostFocus.
''' </summary>
Public Class SettingsControlsTests

    ''' <summary>
    ''' Starts at zero in each test, because xUnit creates a new instance of the class for every
    ''' test.
    ''' </summary>
    Private _Changes As Integer

    ''' <summary>
    ''' A bar or a pane, filled the plain way with three items, counting SelectedIndexChanged.
    ''' </summary>
    Private Function Filled(ByVal kind As String) As Object
        Dim container As Control
        If kind = "bar" Then
            Dim bar As New FireFoxBar
            AddHandler bar.SelectedIndexChanged, Sub() _Changes += 1
            container = bar
        Else
            Dim pane As New FireFoxPane
            AddHandler pane.SelectedIndexChanged, Sub() _Changes += 1
            container = pane
        End If
        For Each caption As String In New String() {"a", "b", "c"}
            container.Controls.Add(New FFItem(caption))
        Next
        Return container
    End Function

    <Theory, InlineData("bar"), InlineData("pane")>
    Public Sub ClickSelectsAnItemOnceAndAClickOnTheSelectedOneRaisesNothing(ByVal kind As String)
        Dim container As Object = Filled(kind)
        container.SetSelectedIndex(0)

        container.GetItem(2).PerformClick()
        container.GetItem(2).PerformClick()
        ' Only the first click on item 2 may count. Neither SetSelectedIndex(0) nor the repeated
        ' click on the already selected item may raise the event.
        Assert.Equal(1, _Changes)
        Assert.Equal(2, container.SelectedIndex)
        Assert.True(container.GetItem(2).Selected)
        Assert.False(container.GetItem(0).Selected)
    End Sub

    <Theory, InlineData("bar"), InlineData("pane")>
    Public Sub RemovalMovesTheSelectionAndRenumbersTheItems(ByVal kind As String)
        Dim container As Object = Filled(kind)
        container.SetSelectedIndex(2)

        ' Disposed, not just removed: under Mono a removed item may still get a paint, and painting
        ' needs a parent.
        container.GetItem(2).Dispose()
        ' Losing the selected last item moves the selection to the new last item, index 1, without
        ' raising SelectedIndexChanged.
        Assert.Equal(1, container.SelectedIndex)
        Assert.True(container.GetItem(1).Selected)
        Assert.Equal(0, _Changes)

        container.SetSelectedIndex(0)
        container.Controls.Add(New FFItem("d"))
        ' The items are now a, b and d. Removing b shifts d from position 2 to 1, and its own
        ' Index follows.
        container.GetItem(1).Dispose()
        Dim d As FFItem = container.GetItem(1)
        Assert.Equal("d", d.Text)
        Assert.Equal(1, d.Index)
        d.PerformClick()
        Assert.Equal(1, container.SelectedIndex)

        ' Removing the selected last item, then the only one left.
        d.Dispose()
        ' Once d is gone only a remains, and it becomes selected. Removing it as well leaves an
        ' empty container.
        Assert.True(container.GetItem(0).Selected)
        container.GetItem(0).Dispose()
        Assert.Equal(0, container.Controls.Count)
    End Sub

    <Theory, InlineData("bar"), InlineData("pane")>
    Public Sub AControlThatIsNoItemIsTakenOutAgain(ByVal kind As String)
        Dim container As Control = Filled(kind)
        container.Controls.Add(New Button)
        ' The button is taken out again as soon as it is added, leaving the three items, and an
        ' empty container refuses it too.
        Assert.Equal(3, container.Controls.Count)

        Dim empty As Control = If(kind = "bar", New FireFoxBar, DirectCast(New FireFoxPane, Control))
        empty.Controls.Add(New Button)
        Assert.Equal(0, empty.Controls.Count)
    End Sub

    <Theory, InlineData(GetType(FileField)), InlineData(GetType(FolderField))>
    Public Sub LostFocusComesWhenFocusLeavesBothTheBoxAndTheButton(ByVal fieldType As Type)
        Dim field As UserControl = Activator.CreateInstance(fieldType)
        Dim other As New TextBox
        Dim form As New Form
        form.Controls.Add(field)
        form.Controls.Add(other)
        ' Focus only takes effect on a visible control, and DoEvents delivers the focus messages
        ' before each count.
        form.Show()
        Dim lost As Integer = 0
        If TypeOf field Is FileField Then
            AddHandler DirectCast(field, FileField).LostFocus, Sub() lost += 1
        Else
            AddHandler DirectCast(field, FolderField).LostFocus, Sub() lost += 1
        End If

        ' The designer adds the button first and the box second.
        field.Controls(1).Focus()
        Application.DoEvents()
        field.Controls(0).Focus()
        Application.DoEvents()
        ' Moving between the field's own box and button must not count as losing focus.
        Assert.Equal(0, lost)
        other.Focus()
        Application.DoEvents()
        Assert.Equal(1, lost)
        form.Close()
    End Sub

    <Fact>
    Public Sub MatrixIsWidthByHeightAndTheRoundedRectSpansItsBox()
        ' NewMatrix takes width and then height, so dimension 0 has length 3. A corner radius of 8
        ' leaves the path's outer bounds equal to the given box.
        Dim matrix As Integer(,) = NewMatrix(Of Integer)(3, 2)
        Assert.Equal(3, matrix.GetLength(0))
        Assert.Equal(2, matrix.GetLength(1))
        Assert.Equal(New RectangleF(10, 20, 100, 40), RoundedRect(10, 20, 100, 40, 8).GetBounds())
    End Sub

End Class
