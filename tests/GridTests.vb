Imports System.Drawing.Printing
Imports System.Reflection
Imports Xunit

Public Class GridTests
    ''' <summary>A drag of the mouse over the grid from one cell to another.</summary>
    Private Shared Sub Drag(ByVal grid As Control, ByVal row1 As Integer, ByVal col1 As Integer, ByVal row2 As Integer, ByVal col2 As Integer)
        ' Single throws unless the grid wraps exactly one DataGridView. The grid's rows and
        ' columns are numbered from 1 and the view's from 0, hence the minus ones.
        Dim view As DataGridView = grid.Controls.OfType(Of DataGridView).Single()
        Dim a As Rectangle = view.GetCellDisplayRectangle(col1 - 1, row1 - 1, False)
        Dim b As Rectangle = view.GetCellDisplayRectangle(col2 - 1, row2 - 1, False)
        ' Each point lies 5 pixels inside its cell's top left corner, so it falls in the cell and
        ' not on a border line; down, move and up come in the order a real drag produces them.
        DesignTests.Mouse(view, "OnMouseDown", a.X + 5, a.Y + 5)
        DesignTests.Mouse(view, "OnMouseMove", b.X + 5, b.Y + 5)
        DesignTests.Mouse(view, "OnMouseUp", b.X + 5, b.Y + 5)
    End Sub

    ''' <summary>A click on a tool bar or menu item where it shows.</summary>
    Private Shared Sub Click(ByVal item As ToolStripItem)
        ' Centre of the item in its owner's coordinates, using integer halves. The move with no
        ' button comes first, as a real pointer passes over the item before pressing it.
        Dim x As Integer = item.Bounds.X + item.Width \ 2, y As Integer = item.Bounds.Y + item.Height \ 2
        DesignTests.Mouse(item.Owner, "OnMouseMove", x, y, MouseButtons.None)
        DesignTests.Mouse(item.Owner, "OnMouseDown", x, y)
        DesignTests.Mouse(item.Owner, "OnMouseUp", x, y)
    End Sub

    ''' <summary>The pages a print document draws, through a preview print controller.</summary>
    Public Shared Function Pages(ByVal doc As PrintDocument) As Image()
        ' The document's own controller is put back after printing, so later prints of the same
        ' document go through it again.
        Dim previous As PrintController = doc.PrintController
        Dim preview As New PreviewPrintController()
        doc.PrintController = preview
        doc.Print()
        doc.PrintController = previous
        ' GetPreviewPageInfo holds one entry per page drawn, in print order.
        Return preview.GetPreviewPageInfo().Select(Function(p) p.Image).ToArray()
    End Function

    Public Shared Function Pixels(ByVal page As Image) As Byte()
        ' Copying into a Bitmap and saving as BMP yields a byte array, so two pages can be
        ' compared byte by byte with Assert.Equal.
        Using b As New Bitmap(page), ms As New IO.MemoryStream()
            b.Save(ms, Imaging.ImageFormat.Bmp)
            Return ms.ToArray()
        End Using
    End Function

    <Fact>
    Public Sub SelectedRowsSetThePrintRangeInEachMode()
        Ui.Run(Sub()
                   ExcelTests.OpenPeople()
                   With Ui.Main
                       ' In selection mode, dragging over rows 3 to 5 sets the range ends to 3 and
                       ' 5, and the status label counts 5 - 3 + 1 = 3 rows.
                       .selMenuItem.PerformClick()
                       Drag(.Grid1, 3, 1, 5, 2)
                       Assert.Equal({"3", "5"}, {.frtex.Text, .lrtex.Text})
                       Assert.Contains("共[3]行", .TSLaberow.Text)
                       .oneMenuItem.PerformClick()
                       ' In one-row mode a single cell sets both ends to its row.
                       Drag(.Grid1, 5, 2, 5, 2)
                       Assert.Equal({"5", "5"}, {.frtex.Text, .lrtex.Text})
                       ' The drop-down is opened and its item clicked at the item's place;
                       ' choosing all sets 2 to 5, the first data row after the header row through
                       ' the last row that Column reads.
                       Click(.FwTSpBut)
                       Assert.True(.FwTSpBut.DropDown.Visible)
                       Click(.allMenuItem)
                       Assert.Equal({"2", "5"}, {.frtex.Text, .lrtex.Text})
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub CutThenPastePutsTheSameTextBack()
        Ui.Run(Sub()
                   ExcelTests.OpenPeople()
                   With Ui.Main
                       ' Rows 2 to 3 by columns 1 to 2 are cut, which empties them; pasting with
                       ' only cell 2,1 selected must put the whole two-by-two block back.
                       .Grid1.Range(2, 1, 3, 2).SelectCells()
                       .TtMenuItem.PerformClick()
                       Assert.Equal("", .Grid1.Cell(3, 2).Text)
                       .Grid1.Range(2, 1, 2, 1).SelectCells()
                       .PtMenuItem.PerformClick()
                       Assert.Equal({"张三", "男", "李四", "女"}, {.Grid1.Cell(2, 1).Text, .Grid1.Cell(2, 2).Text, .Grid1.Cell(3, 1).Text, .Grid1.Cell(3, 2).Text})
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintingTheGridAfterItsPreviewPrintsEachCellInItsColumn()
        Ui.Run(Sub()
                   ExcelTests.OpenPeople()
                   Ui.Answer(Function(f)
                                 ' Refreshing the preview control while the dialog is open makes
                                 ' the preview draw, so the print that follows runs after a
                                 ' preview.
                                 f.Controls.OfType(Of PrintPreviewControl).Single().Refresh()
                                 Return DialogResult.OK
                             End Function)
                   Ui.Main.PrvMenuItem.PerformClick()
                   ' Single requires the print to yield exactly one PDF page.
                   Dim page As PrintTests.PdfPage = PrintTests.Printed(AddressOf Ui.Main.PrMenuItem.PerformClick).Single()
                   ' Row label 1 must start between 72 and 78 points, about one inch from the left
                   ' edge of the page.
                   Assert.InRange(page.At("1").X, 72, 78)
                   With Ui.Main.Grid1
                       For r As Integer = 1 To .Rows - 2
                           For c As Integer = 1 To .Cols - 1
                               ' The row number gives the line and the word "F" & c gives the x of
                               ' column c; each cell's text must lie within 2 points of both.
                               Dim row As Single = page.At(r.ToString()).Y, col As Single = page.At("F" & c).X
                               Assert.Contains(page.Words, Function(w) w.Text = .Cell(r, c).Text AndAlso Math.Abs(w.X - col) < 2 AndAlso Math.Abs(w.Y - row) < 2)
                           Next
                       Next
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub ThePreviewOfTheDataTabDrawsTheGridsCells()
        Ui.Run(Sub()
                   ExcelTests.OpenPeople()
                   Dim doc As PrintDocument = Nothing
                   Ui.Answer(Function(f)
                                 ' The document is captured while the dialog is open, so it can be
                                 ' rendered again after the dialog has returned.
                                 doc = CType(f, PrintPreviewDialog).Document
                                 Return DialogResult.OK
                             End Function)
                   Ui.Main.PrvMenuItem.PerformClick()
                   Dim before As Byte() = Pixels(Pages(doc)(0))
                   ' Changing one cell and rendering again must change the page bytes, which shows
                   ' the document reads the grid each time it prints.
                   Ui.Main.Grid1.Cell(2, 1).Text = "欧阳修"
                   Assert.NotEqual(before, Pixels(Pages(doc)(0)))
               End Sub)
    End Sub
End Class
