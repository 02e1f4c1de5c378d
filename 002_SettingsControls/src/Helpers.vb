''' <summary>
''' Small allocation and drawing helpers. NewMatrix builds a width-by-height typed 2D array.
''' DrawGradient fills a rectangle with a linear gradient. RoundedRect traces a rounded-rectangle
''' outline, and DrawRoundRect turns that outline into a Region and then disposes the path.
''' </summary>
Public Module Helpers
    ' Creates a 2d matrix
    ' Of Type, [width], [height]
    Function NewMatrix(Of valueType)(ByVal width As Integer, ByVal height As Integer) As valueType(,)
        ' Width is the first dimension, and the elements start at their type's default value.
        Return CType(Array.CreateInstance(GetType(valueType), width, height), valueType(,))
    End Function

    Sub DisposeOf(ByVal obj As Object)
        ' The call is late-bound on Object, so obj must expose Dispose at run time.
        obj.Dispose()
    End Sub

    ' Draws a gradient
    Public Sub DrawGradient(ByVal g As Graphics, ByVal Color1 As Color, ByVal Color2 As Color, ByVal x As Integer, ByVal y As Integer, _
                            ByVal width As Integer, ByVal height As Integer, Optional ByVal Angle As Single = 90.0F)
        Dim rectGradientArea As New Rectangle(x, y, width, height)
        ' The Using block disposes the brush. The default angle of 90 runs the gradient from
        ' Color1 at the top to Color2 at the bottom.
        Using brushBox As New Drawing2D.LinearGradientBrush(rectGradientArea, Color1, Color2, Angle)
            g.FillRectangle(brushBox, rectGradientArea)
        End Using
    End Sub

    Public Function DrawRoundRect(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal r As Single) As Region
        Dim pth As Drawing2D.GraphicsPath = RoundedRect(x, y, w, h, r)
        Dim reg As New Region(pth)
        ' The Region holds its own copy of the outline, so the path can be disposed here.
        pth.Dispose()
        Return reg
    End Function

    Public Function RoundedRect(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal r As Single) As System.Drawing.Drawing2D.GraphicsPath
        Dim X2 As Single = x + w
        Dim Y2 As Single = y + h

        Dim pth As New Drawing2D.GraphicsPath
        ' r is the size of each arc's bounding square, so the corner radius is r/2, and the path
        ' joins line ends to arc ends with straight segments; for example, with r = 10 the right
        ' edge runs up to y + 10 and the top-right arc starts at y + 5.
        pth.AddLine(X2, Y2 - r, X2, y + r)
        pth.AddArc(X2 - r, y, r, r, 0, -90)
        pth.AddLine(X2 - r, y, x + r, y)
        pth.AddArc(x, y, r, r, -90, -90)
        pth.AddLine(x, y + r, x, Y2 - r)
        pth.AddArc(x, Y2 - r, r, r, 180, -90)
        pth.AddLine(x + r, Y2, X2 - r, Y2)
        pth.AddArc(X2 - r, Y2 - r, r, r, 90, -90)

        Return pth
    End Function
End Module
