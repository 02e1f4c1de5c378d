''' <summary>
''' The library's example: a FireFoxPane whose choice shows in a label, and a panel painted with
''' DrawGradient and shaped by DrawRoundRect.
''' </summary>
Public Class frmExample
    Inherits Form

    Private WithEvents pane As New FireFoxPane
    Private lblChoice As New Label
    Private WithEvents pnlGradient As New Panel

    Public Shared Sub Main()
        Application.Run(New frmExample)
    End Sub

    Public Sub New()
        Text = "SettingsControls example"
        ClientSize = New Size(320, 200)

        ' The pane is sized and placed first: an item takes its width from the pane.
        pane.Dock = DockStyle.Left
        pane.Width = 90
        Controls.Add(pane)
        For Each caption As String In New String() {"One", "Two", "Three"}
            pane.Controls.Add(New FFItem(caption))
        Next
        pane.SetSelectedIndex(0)

        lblChoice.AutoSize = True
        lblChoice.Location = New Point(110, 20)
        lblChoice.Text = "Chosen: One"
        Controls.Add(lblChoice)

        pnlGradient.SetBounds(110, 50, 190, 130)
        Controls.Add(pnlGradient)
    End Sub

    Private Sub pane_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles pane.SelectedIndexChanged
        lblChoice.Text = "Chosen: " & pane.GetItem(pane.SelectedIndex).Text
    End Sub

    Private Sub pnlGradient_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles pnlGradient.Paint
        ' Mono shows a control with a curved Region as empty, so the paint is clipped to it instead.
        e.Graphics.Clip = DrawRoundRect(0, 0, pnlGradient.Width, pnlGradient.Height, 40)
        DrawGradient(e.Graphics, Color.SteelBlue, Color.White, 0, 0, pnlGradient.Width, pnlGradient.Height)
    End Sub

End Class
