''' <summary>
''' The postal-code element: bm is the code, shown as one framed digit a character, at most six,
''' the way the printing code draws them; conm is its right-click menu.
''' </summary>
Public Class yzbm
    Inherits UserControl

    Private mbm As String = ""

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
    ''' Boxes 8 mm wide and 9 mm high, 2 mm apart, as printed, at the design page's 4 pixels a
    ''' millimetre.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim bw As Single = 32
        Dim bh As Single = 36
        Dim gap As Single = 8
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
