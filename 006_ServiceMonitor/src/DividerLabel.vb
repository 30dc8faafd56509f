Namespace Global.SelreTor.Settings
''' <summary>
''' A Label that draws its text at the top left and then draws a single 3D line across the rest of
''' the control's width.
''' </summary>
Public Class DividerLabel
    Inherits System.Windows.Forms.Label

    Private m_spacing As Integer   ' from the end of the text to the beginning of the line
    Private m_borderStyle As Border3DStyle = Border3DStyle.Etched

    Public Property LineStyle() As Border3DStyle
        Get
            Return m_borderStyle
        End Get
        Set(ByVal Value As Border3DStyle)
            ' Assigning the current value does nothing, so it does not cause a repaint.
            If Value <> m_borderStyle Then
                m_borderStyle = Value
                Invalidate()
            End If
        End Set
    End Property
    Public Property Spacing() As Integer
        Get
            Return m_spacing
        End Get
        Set(ByVal Value As Integer)
            If Value <> m_spacing Then
                m_spacing = Value
                Invalidate()
            End If
        End Set
    End Property
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim strBrush As Brush = New SolidBrush(ForeColor)
        Dim textFont As Font = Font
        Dim layout As RectangleF = New RectangleF(0, 0, Width, Height)
        Dim format As StringFormat = StringFormat.GenericTypographic

        ' Draw text
        Dim size As SizeF = g.MeasureString(Text, textFont, Width)
        g.DrawString(Text, textFont, strBrush, 0, 0, format)
        strBrush.Dispose()

        ' Draw line
        Dim pt1 As Point
        ' The line is drawn only if the text plus the spacing leaves room. For example, with width
        ' 200, text 80 wide and spacing 10, the line starts at x 90 and is 110 pixels long.
        If size.Width + Spacing < Me.Width Then
            pt1.X = Math.Round(size.Width + Spacing)
            ' Half of the measured text height, so the line is level with the middle of the text
            ' block.
            pt1.Y = size.Height \ 2

            ' Border3DSide.Top draws only the top edge of a rectangle 5 pixels high, which shows
            ' as one line.
            ControlPaint.DrawBorder3D(g, pt1.X, pt1.Y, Me.Width - pt1.X, 5, m_borderStyle, Border3DSide.Top)
        End If
    End Sub
    Public Sub New()
        MyBase.New()
        ' Double buffering, with all painting done in WM_PAINT, prevents flicker. ResizeRedraw
        ' repaints on every resize, so the line length follows the width.
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

End Class
End Namespace
