' Draws a label's text and then a 3D horizontal rule that fills the rest of the row to the right
' of it. Changing LineStyle or Spacing repaints the control, and the constructor enables double
' buffering and redraw on resize so the rule follows the control's width.
Imports System.Drawing.Drawing2D

Public Class DividerLabel
    Inherits System.Windows.Forms.Label

    Dim m_spacing As Int32
    Dim m_borderStyle As Border3DStyle = Border3DStyle.Etched

    <ComponentModel.Category("Appearance")> _
    Public Property LineStyle() As Border3DStyle
        Get
            Return m_borderStyle
        End Get
        Set(ByVal Value As Border3DStyle)
            ' Only act if value changed
            If Value <> m_borderStyle Then
                m_borderStyle = Value
                Invalidate()
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Appearance")> _
    Public Property Spacing() As Integer
        Get
            Return m_spacing
        End Get
        Set(ByVal Value As Integer)
            ' Only act if value changed
            If Value <> m_spacing Then
                m_spacing = Value
                Invalidate()
            End If
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Const nBorder As Integer = 5

        Dim g As Graphics = e.Graphics
        Dim myFont As Font = Me.Font
        Dim myBrush As Brush = New SolidBrush(Me.ForeColor)
        Dim myFormat As StringFormat = StringFormat.GenericTypographic
        Dim label As RectangleF = New RectangleF(0, 0, Me.Width, Me.Height)
        Dim labelSize As SizeF = g.MeasureString(Me.Text, myFont, Me.Width)

        ' The base Label painting is not called, so the text is always drawn from the top-left
        ' corner with GenericTypographic formatting.
        g.DrawString(Me.Text, myFont, myBrush, 0, 0, myFormat)
        myBrush.Dispose()

        ' The rule is drawn only when the measured text plus Spacing leaves room; e.g. Width 200,
        ' text 120 wide and Spacing 10 start the rule at X 130 and run it 70 pixels.
        If labelSize.Width + Me.Spacing < Me.Width Then
            Dim location As Point

            location.X = labelSize.Width + Me.Spacing
            ' Half the text height, by integer division, puts the line at the text's vertical
            ' middle.
            location.Y = labelSize.Height \ 2

            ' Only the Top side of a box nBorder pixels tall is drawn, which gives a single line.
            ControlPaint.DrawBorder3D(g, location.X, location.Y, Me.Width - location.X, nBorder, m_borderStyle, Border3DSide.Top)
        End If
    End Sub

    Public Sub New()
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub
End Class
