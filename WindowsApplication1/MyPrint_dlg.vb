''' <summary>
''' The print preview dialog of the certificates, with one more button on its tool bar: the button
''' that CreatButton adds raises NButtonClick.
''' </summary>
Public Class MyPrint_dlg
    Inherits System.Windows.Forms.PrintPreviewDialog

    Public Event NButtonClick()

    Public Sub CreatButton()
        For Each c As Control In Controls
            If TypeOf c Is ToolStrip Then
                Dim tb As New ToolStripButton("选择打印机")
                AddHandler tb.Click, Sub() RaiseEvent NButtonClick()
                CType(c, ToolStrip).Items.Add(tb)
                Exit Sub
            ElseIf TypeOf c Is ToolBar Then
                ' Mono's preview: its Close button lies after the last tool bar button, with the page
                ' label and box (about 120 pixels) right of it, and its print button (the first)
                ' prints nothing.
                Dim bar As ToolBar = c
                Dim bb As New ToolBarButton("选择打印机")
                bar.TextAlign = ToolBarTextAlign.Right
                bar.Buttons.Add(bb)
                For Each close As Button In bar.Controls.OfType(Of Button)()
                    close.Left = bb.Rectangle.Right + 4
                    Width = Math.Max(Width, close.Right + 130)
                Next
                AddHandler bar.ButtonClick, Sub(s, e)
                                               If e.Button Is bb Then RaiseEvent NButtonClick()
                                               If e.Button Is bar.Buttons(0) Then
                                                   Document.PrintController = New Drawing.Printing.StandardPrintController()
                                                   Document.Print()
                                               End If
                                           End Sub
                Exit Sub
            End If
        Next
    End Sub
End Class
