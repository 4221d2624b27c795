''' <summary>A flat button with a coloured border and a hover colour.</summary>
Public Class i68BevelButton
    Inherits Button

    Public Enum DisabledModes
        Disabled
        Monochrome
    End Enum

    ''' <summary>
    ''' The setters mirror these backing fields into FlatAppearance, and an empty hover colour means
    ''' that no hover colour is applied.
    ''' </summary>
    Private _borderColor As Color = Color.Silver
    Private _borderSize As Single = 1
    Private _hoverColor As Color = Color.Empty
    Private _isMouseActive As Boolean = True

    Public Sub New()
        ' FlatAppearance colours take effect only with the flat style, so it is set before the
        ' border colour.
        FlatStyle = FlatStyle.Flat
        FlatAppearance.BorderColor = _borderColor
    End Sub

    Public Property BorderColor As Color
        Get
            Return _borderColor
        End Get
        Set(value As Color)
            _borderColor = value
            FlatAppearance.BorderColor = value
        End Set
    End Property

    Public Property BorderSize As Single
        Get
            Return _borderSize
        End Get
        Set(value As Single)
            _borderSize = value
            ' FlatAppearance takes whole pixels, so 1.6 becomes 2 there, while the Single is kept
            ' for the painted-border check.
            FlatAppearance.BorderSize = CInt(value)
        End Set
    End Property

    Public Property BorderStyle As ButtonBorderStyle = ButtonBorderStyle.Solid
    Public Property DisabledMode As DisabledModes = DisabledModes.Disabled

    Public Property HoverColor As Color
        Get
            Return _hoverColor
        End Get
        Set(value As Color)
            _hoverColor = value
            ApplyHover()
        End Set
    End Property

    Public Property IsMouseActive As Boolean
        Get
            Return _isMouseActive
        End Get
        Set(value As Boolean)
            _isMouseActive = value
            ApplyHover()
        End Set
    End Property

    Private Sub ApplyHover()
        ' The hover colour shows only when the mouse is active and a colour is set; if either is
        ' off, MouseOverBackColor goes back to Empty.
        If _isMouseActive AndAlso Not _hoverColor.IsEmpty Then
            FlatAppearance.MouseOverBackColor = _hoverColor
        Else
            FlatAppearance.MouseOverBackColor = Color.Empty
        End If
    End Sub

    Public Sub Enable()
        Enabled = True
    End Sub

    Public Sub Disable()
        Enabled = False
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' The grey drawing replaces the base paint only while the button is disabled in Monochrome
        ' mode.
        If Enabled OrElse DisabledMode = DisabledModes.Disabled Then
            MyBase.OnPaint(e)
        Else
            ' Monochrome: a disabled button keeps its shape in greys.
            e.Graphics.Clear(Color.Gray)
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, Color.Gainsboro)
        End If
        ' The border is drawn over either kind of paint, unless its style is None or its size is
        ' zero or less.
        If BorderStyle <> ButtonBorderStyle.None AndAlso _borderSize > 0 Then
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, _borderColor, BorderStyle)
        End If
    End Sub
End Class
