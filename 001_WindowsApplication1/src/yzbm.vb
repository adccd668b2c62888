''' <summary>
''' The postal-code element: bm is the code, shown as one framed digit a character, at most six,
''' the way the printing code draws them; conm is its right-click menu.
''' </summary>
Public Class yzbm
    Inherits UserControl

    Private mbm As String = ""

    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property bm As String
        Get
            Return mbm
        End Get
        Set(ByVal value As String)
            mbm = value
            Invalidate()
        End Set
    End Property

    Public Property conm As ContextMenuStrip
        Get
            Return ContextMenuStrip
        End Get
        Set(ByVal value As ContextMenuStrip)
            ContextMenuStrip = value
        End Set
    End Property

    ''' <summary>
    ''' Boxes 8 mm wide and 9 mm high, 2 mm apart, as printed; here scaled to the control's height.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim bh As Single = Height - 1
        Dim bw As Single = bh * 8 / 9
        Dim gap As Single = bh * 2 / 9
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        Using brush As New SolidBrush(ForeColor)
            For i As Integer = 0 To Math.Min(mbm.Length, 6) - 1
                Dim box As New RectangleF((bw + gap) * i, 0, bw, bh)
                e.Graphics.DrawRectangle(Pens.Black, box.X, box.Y, box.Width, box.Height)
                e.Graphics.DrawString(mbm.Substring(i, 1), Font, brush, box, sf)
            Next
        End Using
    End Sub
End Class
