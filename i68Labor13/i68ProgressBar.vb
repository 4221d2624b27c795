''' <summary>The work bar: a framed box, filled to Value of Maximum, with a text over it.</summary>
Public Class i68ProgressBar
    Inherits UserControl

    ''' <summary>The frame and fill of the bar.</summary>
    Public Class BarBox
        Inherits Panel

        ''' <summary>
        ''' This width in pixels sets how far the fill is inset and how wide the frame pen is. A
        ''' value of 0 draws no frame.
        ''' </summary>
        Public Property BorderSize As Integer = 1
        ''' <summary>
        ''' Must be set before the first paint, because OnPaint reads every colour, Value, Text and
        ''' Font from it; the i68ProgressBar constructor sets it.
        ''' </summary>
        Friend Owner As i68ProgressBar

        Public Sub New()
            ' Painting goes through an off-screen buffer, so the clear, fill, frame and text show
            ' at once on each invalidate.
            DoubleBuffered = True
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(Owner.BoxColor)
            ' A Maximum or Value of zero or less leaves the bar unfilled, and checking Maximum
            ' first also avoids dividing by zero.
            If Owner.Maximum > 0 AndAlso Owner.Value > 0 Then
                ' Value is capped at Maximum here. For example, Width 360, BorderSize 1, Value 50
                ' and Maximum 100 give 358 × 50 / 100 = 179 pixels.
                Dim w As Integer = CInt((Width - 2 * BorderSize) * Math.Min(Owner.Value, Owner.Maximum) / Owner.Maximum)
                Using brush As New SolidBrush(Owner.BarColor)
                    g.FillRectangle(brush, BorderSize, BorderSize, w, Height - 2 * BorderSize)
                End Using
            End If
            If BorderSize > 0 Then
                Using pen As New Pen(Color.Black, BorderSize)
                    ' The pen stroke is centred on the path, so moving it in by half the width and
                    ' shrinking it by the full width keeps the frame inside the box. With
                    ' BorderSize 2 this gives (1, 1, Width − 2, Height − 2).
                    g.DrawRectangle(pen, BorderSize \ 2, BorderSize \ 2, Width - BorderSize, Height - BorderSize)
                End Using
            End If
            ' The text is drawn last, centred over the fill and frame, using the owner's Text and
            ' Font.
            TextRenderer.DrawText(g, Owner.Text, Owner.Font, ClientRectangle, Owner.LabelColor,
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class

    ''' <summary>
    ''' Docked to fill, the box always covers the whole control, so each setter only needs to
    ''' invalidate the box.
    ''' </summary>
    Public ReadOnly box As New BarBox
    Private _value As Integer
    Private _boxColor As Color = Color.DimGray
    Private _barColor As Color = Color.SteelBlue
    Private _labelColor As Color = Color.White

    Public Sub New()
        box.Owner = Me
        box.Dock = DockStyle.Fill
        Controls.Add(box)
        Size = New Size(360, 40)
    End Sub

    Public Property Maximum As Integer = 100

    Public Property Value As Integer
        Get
            Return _value
        End Get
        Set(v As Integer)
            ' The value is stored without limits; the box's paint caps it at Maximum and treats
            ' zero or less as empty.
            _value = v
            box.Invalidate()
        End Set
    End Property

    Public Property BoxColor As Color
        Get
            Return _boxColor
        End Get
        Set(v As Color)
            _boxColor = v
            box.Invalidate()
        End Set
    End Property

    Public Property BarColor As Color
        Get
            Return _barColor
        End Get
        Set(v As Color)
            _barColor = v
            box.Invalidate()
        End Set
    End Property

    Public Property LabelColor As Color
        Get
            Return _labelColor
        End Get
        Set(v As Color)
            _labelColor = v
            box.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' UserControl hides Text from the designer by default; this attribute shows it again in the
    ''' property grid.
    ''' </summary>
    <System.ComponentModel.Browsable(True)>
    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(v As String)
            MyBase.Text = v
            box.Invalidate()
        End Set
    End Property
End Class
