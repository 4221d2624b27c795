''' <summary>A label that draws its text over a shadow.</summary>
Public Class i68Label
    Inherits Label

    Public Property HoverColor As Color = Color.Empty
    Public Property IsMouseActive As Boolean = False
    Public Property ShadowColor As Color = Color.Empty
    Public Property ShadowOffsets As Point = Point.Empty

    Private _normalColor As Color = Color.Empty

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        MyBase.OnMouseEnter(e)
        If IsMouseActive AndAlso Not HoverColor.IsEmpty Then
            ' Saves the colour in use so that OnMouseLeave can put it back; nothing is saved when
            ' hover is off or HoverColor is Empty.
            _normalColor = ForeColor
            ForeColor = HoverColor
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        ' A colour is restored only if OnMouseEnter saved one. Resetting to Empty afterwards stops
        ' a later leave from restoring an old colour.
        If Not _normalColor.IsEmpty Then ForeColor = _normalColor
        _normalColor = Color.Empty
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' The shadow is drawn first so that the main text paints over it. It is skipped unless
        ' both a colour and a non-zero offset are set.
        If Not ShadowColor.IsEmpty AndAlso ShadowOffsets <> Point.Empty Then
            ' The offsets are scaled by the font height: a 40-pixel font uses them as they are.
            Dim dx As Integer = CInt(ShadowOffsets.X * Font.Height / 40)
            Dim dy As Integer = CInt(ShadowOffsets.Y * Font.Height / 40)
            Dim area As Rectangle = ClientRectangle
            ' The whole rectangle moves, so the text wraps the same way. For example, offsets (4,
            ' 2) with a 20-pixel font give dx = 2 and dy = 1.
            area.Offset(dx, dy)
            TextRenderer.DrawText(e.Graphics, Text, Font, area, ShadowColor, Flags())
        End If
        TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, Flags())
    End Sub

    Private Function Flags() As TextFormatFlags
        ' WordBreak is always set, and only the horizontal part of TextAlign is used. Left
        ' alignments add no flag, and the vertical part is dropped, so Middle and Bottom
        ' alignments draw like Top.
        Dim result As TextFormatFlags = TextFormatFlags.WordBreak
        Select Case TextAlign
            Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                result = result Or TextFormatFlags.HorizontalCenter
            Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                result = result Or TextFormatFlags.Right
        End Select
        Return result
    End Function
End Class
