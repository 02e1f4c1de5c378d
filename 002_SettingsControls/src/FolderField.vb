Public Class FolderField

    ''' <summary>
    ''' Raised only when neither the text box nor the browse button holds focus, as tracked by the
    ''' two flags below and the field's own focus: one part loses focus before the other gets it.
    ''' </summary>
    Public Event LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    Private _focusFolder As Boolean = False
    Private _focusCmd As Boolean = False

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        ' The dialog opens on the current folder only if it exists; otherwise it starts with an
        ' empty path.
        If (My.Computer.FileSystem.DirectoryExists(txtFolder.Text)) Then
            dlgFolder.SelectedPath = txtFolder.Text
        Else
            dlgFolder.SelectedPath = ""
        End If

        ' On cancel the text box keeps its value.
        If (dlgFolder.ShowDialog(Me) <> Windows.Forms.DialogResult.OK) Then Exit Sub

        txtFolder.Text = dlgFolder.SelectedPath
    End Sub

    Public Overrides Property Text() As String
        Get
            Return txtFolder.Text
        End Get
        Set(ByVal value As String)
            txtFolder.Text = value
        End Set
    End Property

    Private Sub control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtFolder.GotFocus, cmdBrowse.GotFocus
        ' These cases must match the Name values set in the designer, or the flags are never
        ' updated.
        Select Case sender.Name
            Case "txtFolder"
                _focusFolder = True
            Case "cmdBrowse"
                _focusCmd = True
        End Select
    End Sub

    Private Sub control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtFolder.LostFocus, cmdBrowse.LostFocus

        Select Case sender.Name
            Case "txtFolder"
                _focusFolder = False
            Case "cmdBrowse"
                _focusCmd = False
        End Select

        If Not _focusFolder AndAlso Not _focusCmd AndAlso Not ContainsFocus Then
            RaiseEvent LostFocus(Me, e)
        End If
    End Sub

End Class
