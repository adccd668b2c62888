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
                Dim bar As ToolBar = c
                Dim bb As New ToolBarButton("选择打印机")
                bar.Buttons.Add(bb)
                AddHandler bar.ButtonClick, Sub(s, e) If e.Button Is bb Then RaiseEvent NButtonClick()
                Exit Sub
            End If
        Next
    End Sub
End Class
