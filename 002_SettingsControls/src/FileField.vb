Public Class FileField

    ''' <summary>
    ''' Raised only when neither the text box nor the browse button holds focus, as tracked by the
    ''' two flags below and the field's own focus: one part loses focus before the other gets it.
    ''' </summary>
    Public Event LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    Private _focusFile As Boolean = False
    Private _focusCmd As Boolean = False

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        ' The dialog opens on the current file only if it exists; otherwise the designer's default
        ' name is cleared.
        If (My.Computer.FileSystem.FileExists(txtFile.Text)) Then
            dlgOpen.FileName = txtFile.Text
        Else
            dlgOpen.FileName = ""
        End If

        ' On cancel the text box keeps its value.
        If (dlgOpen.ShowDialog(Me) <> Windows.Forms.DialogResult.OK) Then Exit Sub

        txtFile.Text = dlgOpen.FileName
    End Sub

    Public Overrides Property Text() As String
        Get
            Return txtFile.Text
        End Get
        Set(ByVal value As String)
            txtFile.Text = value
        End Set
    End Property

    Private Sub control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtFile.GotFocus, cmdBrowse.GotFocus
        ' These cases must match the Name values set in the designer, or the flags are never
        ' updated.
        Select Case sender.Name
            Case "txtFile"
                _focusFile = True
            Case "cmdBrowse"
                _focusCmd = True
        End Select
    End Sub

    Private Sub control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtFile.LostFocus, cmdBrowse.LostFocus

        Select Case sender.Name
            Case "txtFile"
                _focusFile = False
            Case "cmdBrowse"
                _focusCmd = False
        End Select

        If Not _focusFile AndAlso Not _focusCmd AndAlso Not ContainsFocus Then
            RaiseEvent LostFocus(Me, e)
        End If
    End Sub

End Class
