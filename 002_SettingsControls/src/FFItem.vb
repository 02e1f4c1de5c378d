' Shows a 32x32 image with a one-line caption centred beneath it, and paints its own background
' for three states: selected, hovered or plain. Setting Text resizes the height from the measured
' caption. A change of parent sets the width according to the parent's type. MouseEnter and
' MouseLeave set a private hover flag only while the item is not selected, and setting Selected
' clears that flag. FireFoxBar assigns Index, sets Selected and listens for Click, which
' PerformClick can also raise.
Imports System.Windows.Forms
Imports System.Drawing
Public Class FFItem
    Inherits Control

    Private _Image As Image = Nothing
    Private _Text As String = Nothing

    Public Property Image() As Image
        Get
            Return Me._Image
        End Get
        Set(ByVal value As Image)
            ' Only exact 32x32 images are accepted, because OnPaint centres the image by
            ' subtracting half of 32 and draws the caption from y 33.
            If value.Height <> 32 Or value.Width <> 32 Then
                Throw New Exception("Image size must be 32x32.")
            Else
                Me._Image = value
                Me.Invalidate()
            End If
        End Set
    End Property
    Public Overrides Property Text() As String
        Get
            Return Me._Text
        End Get
        Set(ByVal value As String)
            Me._Text = value
            Dim TextHeight As Integer
            ' The height follows the caption: a measured line height of 15.6 is rounded by CInt to
            ' 16, giving Height 48 (32 for the image plus the text).
            Using g As Graphics = Me.CreateGraphics(), format As New StringFormat(StringFormatFlags.NoWrap)
                TextHeight = CInt(g.MeasureString(value, Me.Font, New PointF(0, 0), format).Height)
            End Using
            Me.Height = 32 + TextHeight
            Me.Invalidate()
        End Set
    End Property
    Private _Selected As Boolean = False
    <System.ComponentModel.Browsable(False)> _
    Public Property Selected() As Boolean
        Get
            Return Me._Selected
        End Get
        Set(ByVal value As Boolean)
            Me._Selected = value
            ' Selection overrides hover, so OnPaint shows the stronger selected fill rather than
            ' the hover fill.
            If value Then Me.Highlighted = False
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Hover flag, changed by the MouseEnter and MouseLeave handlers only while the item is not
    ''' selected.
    ''' </summary>
    Private Highlighted As Boolean = False
    ''' <summary>
    ''' Column position assigned and renumbered by FireFoxBar, and read back from the sender when
    ''' the item is clicked.
    ''' </summary>
    Private _Index As Integer
    Public Property Index() As Integer
        Get
            Return Me._Index
        End Get
        Set(ByVal value As Integer)
            Me._Index = value
        End Set
    End Property
    Public Sub New()
        Me.New("", New Bitmap(32, 32))
    End Sub
    Public Sub New(ByVal txt As String)
        Me.New(txt, New Bitmap(32, 32))
    End Sub
    Public Sub New(ByVal img As System.Drawing.Image)
        Me.New("", img)
    End Sub
    Public Sub New(ByVal txt As String, ByVal img As System.Drawing.Image)
        Me.Text = txt
        Me.Image = img
        ' With user painting and double buffering, OnPaint draws every pixel of the tile itself,
        ' including the background.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim textLen As Integer
        Using format As New StringFormat(StringFormatFlags.NoWrap)
            ' The caption is measured without wrapping so it can be centred: Width 100 and textLen
            ' 60 give x = 50 - 30 = 20.
            textLen = CInt(e.Graphics.MeasureString(Me.Text, Me.Font, New PointF(0, 0), format).Width)
        End Using
        'General paint procedures.
        '-Fill
        '--If it's selected paint it.
        If Me.Selected Then
            ' Selected and hovered use the same colour at alpha 100 and 50; otherwise the parent's
            ' background is used so the tile blends in.
            Using b As New System.Drawing.SolidBrush(Color.FromArgb(100, 124, 159, 181))
                e.Graphics.FillRectangle(b, Me.ClientRectangle)
            End Using
        ElseIf Me.Highlighted Then
            Using b As New System.Drawing.SolidBrush(Color.FromArgb(50, 124, 159, 181))
                e.Graphics.FillRectangle(b, Me.ClientRectangle)
            End Using
        Else
            Using b As New System.Drawing.SolidBrush(Me.Parent.BackColor)
                e.Graphics.FillRectangle(b, Me.ClientRectangle)
            End Using
        End If

        ' The image is centred horizontally: Width 100 gives x = 50 - 16 = 34.
        e.Graphics.DrawImage(Me.Image, New System.Drawing.PointF(CSng((Me.Width / 2) - 16), 0))
        Using textBrush As New SolidBrush(Me.ForeColor)
            e.Graphics.DrawString(Me.Text, Me.Font, textBrush, CSng(((Me.Width / 2) - (textLen / 2))), 33)
        End Using
    End Sub
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        MyBase.OnParentChanged(e)

        ' In a FireFoxPane the item spans the parent width less 5. In a FireFoxBar it is as wide
        ' as its caption, at least 32, plus 5: textLen 20 gives 37 and textLen 50 gives 55. For
        ' other parents the width is left unchanged.
        If TypeOf Me.Parent Is FireFoxPane Then
            Me.Width = Me.Parent.Width - 5
        Else
            Dim textLen As Integer = CInt(Me.CreateGraphics().MeasureString(Me.Text, Me.Font, New PointF(0, 0), New StringFormat(StringFormatFlags.NoWrap)).Width)
            If TypeOf Me.Parent Is FireFoxBar Then
                If textLen < 32 Then textLen = 32
                Me.Width = textLen + 5
            End If
        End If
    End Sub
    Private Sub FFItem_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        If Not Me.Selected Then
            Me.Highlighted = True
            Me.Invalidate()
        End If
    End Sub

    Private Sub FFItem_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        If Not Me.Selected Then
            Me.Highlighted = False
            Me.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Raises Click through the base OnClick, so FireFoxBar's click handler runs as if the user had
    ''' clicked.
    ''' </summary>
    Public Sub PerformClick()
        MyBase.OnClick(New EventArgs)
    End Sub
End Class
