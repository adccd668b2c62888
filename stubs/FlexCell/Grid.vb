' Stand-in for the FlexCell grid control, which cannot be had on this platform. It shows its cells
' in a DataGridView. Row 0 holds the column headers and column 0 the row numbers; a bound table's
' rows are rows 1 to n and its columns 1 to m, and one empty row follows the last data row.
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms

Namespace FlexCell

    Public Enum AlignmentEnum
        CenterCenter
    End Enum

    Public Class Grid
        Inherits UserControl

        Private ReadOnly view As New DataGridView()
        Private ReadOnly document As New PrintDocument()
        Private printRow As Integer
        Private dragFrom As DataGridViewCell
        Private mDisplayRowNumber As Boolean

        Public Sub New()
            view.Dock = DockStyle.Fill
            view.AllowUserToAddRows = False
            view.AllowUserToDeleteRows = False
            view.AllowUserToOrderColumns = False
            view.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            view.RowHeadersWidth = 50
            Controls.Add(view)
            AddHandler view.MouseUp, Sub(s, e) OnMouseUp(e)
            AddHandler view.CellMouseDown, Sub(s, e) dragFrom = If(e.Button = MouseButtons.Left AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0, view(e.ColumnIndex, e.RowIndex), Nothing)
            AddHandler view.MouseMove, AddressOf DragSelect
            AddHandler document.BeginPrint, Sub(s, e) printRow = 1
            AddHandler document.PrintPage, AddressOf PrintGridPage
        End Sub

        Public Property DefaultFont As Font
            Get
                Return view.Font
            End Get
            Set(value As Font)
                view.Font = value
            End Set
        End Property

        Public Property DisplayRowNumber As Boolean
            Get
                Return mDisplayRowNumber
            End Get
            Set(value As Boolean)
                mDisplayRowNumber = value
                view.RowHeadersVisible = True
                NumberRows()
            End Set
        End Property

        Public Property GridColor As Color
            Get
                Return view.GridColor
            End Get
            Set(value As Color)
                view.GridColor = value
            End Set
        End Property

        Public Property NullText As String
            Get
                Return view.DefaultCellStyle.NullValue
            End Get
            Set(value As String)
                view.DefaultCellStyle.NullValue = value
            End Set
        End Property

        Public Property CheckedImage As Bitmap
        Public Property UncheckedImage As Bitmap

        ''' <summary>Row 0 and the empty row after the data included.</summary>
        Public ReadOnly Property Rows As Integer
            Get
                Return view.RowCount + 1
            End Get
        End Property

        ''' <summary>Column 0 included.</summary>
        Public ReadOnly Property Cols As Integer
            Get
                Return view.ColumnCount + 1
            End Get
        End Property

        ''' <summary>
        ''' The stub copies the table's values into the grid as text, so later edits in the grid
        ''' never reach the DataTable. In FlexCell, SetDataBinding binds the grid to the table.
        ''' </summary>
        Public Sub SetDataBinding(ByVal table As DataTable)
            view.Rows.Clear()
            view.Columns.Clear()
            For Each col As DataColumn In table.Columns
                Dim c As New DataGridViewTextBoxColumn()
                c.HeaderText = col.ColumnName
                c.SortMode = DataGridViewColumnSortMode.NotSortable
                view.Columns.Add(c)
            Next
            For Each row As DataRow In table.Rows
                Dim values(table.Columns.Count - 1) As Object
                For i As Integer = 0 To table.Columns.Count - 1
                    values(i) = If(row.IsNull(i), "", row(i).ToString())
                Next
                view.Rows.Add(values)
            Next
            If view.ColumnCount > 0 Then view.Rows.Add()
            NumberRows()
        End Sub

        Private Sub NumberRows()
            For Each row As DataGridViewRow In view.Rows
                row.HeaderCell.Value = If(mDisplayRowNumber, (row.Index + 1).ToString(), "")
            Next
        End Sub

        Public Function Cell(ByVal row As Integer, ByVal col As Integer) As FlexCell.Cell
            Return New FlexCell.Cell(view, row, col)
        End Function

        Public Function Column(ByVal col As Integer) As FlexCell.Column
            Return New FlexCell.Column(view, col)
        End Function

        Public Function Range(ByVal firstRow As Integer, ByVal firstCol As Integer, ByVal lastRow As Integer, ByVal lastCol As Integer) As FlexCell.Range
            Return New FlexCell.Range(view, firstRow, firstCol, lastRow, lastCol)
        End Function

        ''' <summary>The cells the user selected.</summary>
        Public ReadOnly Property Selection As FlexCell.Range
            Get
                If view.SelectedCells.Count = 0 Then
                    Dim r As Integer = ActiveCell.Row
                    Return New FlexCell.Range(view, r, 1, r, 1)
                End If
                Dim r1 As Integer = Integer.MaxValue, c1 As Integer = Integer.MaxValue, r2 As Integer = 0, c2 As Integer = 0
                For Each c As DataGridViewCell In view.SelectedCells
                    r1 = Math.Min(r1, c.RowIndex + 1)
                    r2 = Math.Max(r2, c.RowIndex + 1)
                    c1 = Math.Min(c1, c.ColumnIndex + 1)
                    c2 = Math.Max(c2, c.ColumnIndex + 1)
                Next
                Return New FlexCell.Range(view, r1, c1, r2, c2)
            End Get
        End Property

        Public ReadOnly Property ActiveCell As FlexCell.Cell
            Get
                If view.CurrentCell Is Nothing Then Return New FlexCell.Cell(view, 0, 0)
                Return New FlexCell.Cell(view, view.CurrentCell.RowIndex + 1, view.CurrentCell.ColumnIndex + 1)
            End Get
        End Property

        ''' <summary>A drag with the left button selects the cells from where it began to the cell under the mouse.</summary>
        Private Sub DragSelect(ByVal sender As Object, ByVal e As MouseEventArgs)
            Dim hit As DataGridView.HitTestInfo = view.HitTest(e.X, e.Y)
            If e.Button <> MouseButtons.Left OrElse dragFrom Is Nothing OrElse hit.RowIndex < 0 OrElse hit.ColumnIndex < 0 Then Return
            Range(Math.Min(dragFrom.RowIndex, hit.RowIndex) + 1, Math.Min(dragFrom.ColumnIndex, hit.ColumnIndex) + 1,
                  Math.Max(dragFrom.RowIndex, hit.RowIndex) + 1, Math.Max(dragFrom.ColumnIndex, hit.ColumnIndex) + 1).MarkCells()
        End Sub

        Public Sub Print()
            ' A preview leaves its preview controller on the document; this sends the pages to the printer.
            document.PrintController = New StandardPrintController()
            document.Print()
        End Sub

        Public Sub PrintPreview()
            Using dialog As New PrintPreviewDialog()
                dialog.Document = document
                dialog.ShowDialog(Me)
            End Using
        End Sub

        Public Sub ShowPageSetupDialog()
            Using dialog As New PageSetupDialog()
                dialog.Document = document
                dialog.ShowDialog(Me)
            End Using
        End Sub

        ''' <summary>Prints the cells, header row included, as a table, one page after another.</summary>
        Private Sub PrintGridPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            ' Mono's printer Graphics places text as if its hundredths of an inch were points.
            If Not document.PrintController.IsPreview AndAlso Environment.OSVersion.Platform <> PlatformID.Win32NT Then
                e.Graphics.PageUnit = GraphicsUnit.Point
                e.Graphics.Transform = New Drawing2D.Matrix(0.72F, 0, 0, 0.72F, 0, 0)
            End If
            Dim font As Font = view.Font
            Dim lineHeight As Single = font.GetHeight(e.Graphics) + 4
            Dim bounds As Rectangle = e.MarginBounds
            Dim widths(Cols - 1) As Single
            For c As Integer = 0 To Cols - 1
                For r As Integer = 0 To Rows - 1
                    widths(c) = Math.Max(widths(c), e.Graphics.MeasureString(Cell(r, c).Text, font).Width + 6)
                Next
            Next
            Dim y As Single = bounds.Top
            Dim drawRow = Sub(r As Integer)
                              Dim x As Single = bounds.Left
                              For c As Integer = 0 To Cols - 1
                                  e.Graphics.DrawRectangle(Pens.Gray, x, y, widths(c), lineHeight)
                                  e.Graphics.DrawString(Cell(r, c).Text, font, Brushes.Black, x + 3, y + 2)
                                  x += widths(c)
                              Next
                              y += lineHeight
                          End Sub
            drawRow(0)
            Do While printRow < Rows - 1 AndAlso y + lineHeight <= bounds.Bottom
                drawRow(printRow)
                printRow += 1
            Loop
            e.HasMorePages = printRow < Rows - 1
        End Sub
    End Class

    Public Class Cell
        Private ReadOnly view As DataGridView
        Private ReadOnly mRow As Integer
        Private ReadOnly mCol As Integer

        Friend Sub New(ByVal view As DataGridView, ByVal row As Integer, ByVal col As Integer)
            Me.view = view
            mRow = row
            mCol = col
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return mRow
            End Get
        End Property

        Public Property Text As String
            Get
                If mRow < 0 OrElse mCol < 0 OrElse mRow > view.RowCount OrElse mCol > view.ColumnCount Then Return ""
                If mRow = 0 AndAlso mCol = 0 Then Return ""
                If mRow = 0 Then Return view.Columns(mCol - 1).HeaderText
                If mCol = 0 Then Return mRow.ToString()
                Return If(view.Rows(mRow - 1).Cells(mCol - 1).Value, "").ToString()
            End Get
            Set(value As String)
                ' For rows below row 0, text written to column 0 is dropped in this stub. FlexCell
                ' keeps text written to its fixed column.
                If mRow = 0 Then
                    view.Columns(mCol - 1).HeaderText = value
                ElseIf mCol > 0 Then
                    view.Rows(mRow - 1).Cells(mCol - 1).Value = value
                End If
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return view.Rows(mRow - 1).Cells(mCol - 1).Style.ForeColor
            End Get
            Set(value As Color)
                view.Rows(mRow - 1).Cells(mCol - 1).Style.ForeColor = value
            End Set
        End Property
    End Class

    Public Class Column
        Private ReadOnly view As DataGridView
        Private ReadOnly mCol As Integer

        Friend Sub New(ByVal view As DataGridView, ByVal col As Integer)
            Me.view = view
            mCol = col
        End Sub

        Public Property Width As Integer
            Get
                Return If(mCol = 0, view.RowHeadersWidth, view.Columns(mCol - 1).Width)
            End Get
            Set(value As Integer)
                ' For column 0 the stub only shows or hides the row headers and ignores any width
                ' above 0. FlexCell sets that column's width.
                If mCol = 0 Then
                    view.RowHeadersVisible = value > 0
                Else
                    view.Columns(mCol - 1).Visible = value > 0
                    If value > 0 Then view.Columns(mCol - 1).Width = value
                End If
            End Set
        End Property

        Public WriteOnly Property Alignment As AlignmentEnum
            Set(value As AlignmentEnum)
                ' The value is ignored: every column is centred. In FlexCell the column takes the
                ' alignment it is given.
                view.Columns(mCol - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End Set
        End Property
    End Class

    Public Class Range
        Private ReadOnly view As DataGridView

        Friend Sub New(ByVal view As DataGridView, ByVal firstRow As Integer, ByVal firstCol As Integer, ByVal lastRow As Integer, ByVal lastCol As Integer)
            Me.view = view
            Me.FirstRow = firstRow
            Me.FirstCol = firstCol
            Me.LastRow = lastRow
            Me.LastCol = lastCol
        End Sub

        Public ReadOnly Property FirstRow As Integer
        Public ReadOnly Property FirstCol As Integer
        Public ReadOnly Property LastRow As Integer
        Public ReadOnly Property LastCol As Integer

        Public Sub SelectCells()
            view.CurrentCell = view.Rows(FirstRow - 1).Cells(FirstCol - 1)
            MarkCells()
        End Sub

        ''' <summary>Selects the range's cells alone, leaving the current cell where it is.</summary>
        Friend Sub MarkCells()
            view.ClearSelection()
            For r As Integer = FirstRow To LastRow
                For c As Integer = FirstCol To LastCol
                    view.Rows(r - 1).Cells(c - 1).Selected = True
                Next
            Next
        End Sub

        ''' <summary>Puts the range on the clipboard as tab-separated text, a line a row.</summary>
        Public Sub CopyData()
            Dim lines As New List(Of String)
            For r As Integer = FirstRow To LastRow
                Dim cells As New List(Of String)
                For c As Integer = FirstCol To LastCol
                    cells.Add(New Cell(view, r, c).Text)
                Next
                lines.Add(String.Join(vbTab, cells))
            Next
            Clipboard.SetText(String.Join(vbCrLf, lines))
        End Sub

        Public Sub CutData()
            CopyData()
            For r As Integer = FirstRow To LastRow
                For c As Integer = FirstCol To LastCol
                    view.Rows(r - 1).Cells(c - 1).Value = ""
                Next
            Next
        End Sub

        ''' <summary>Pastes the clipboard's tab-separated text from the range's first cell on.</summary>
        Public Sub PasteData()
            If Not Clipboard.ContainsText() Then Return
            Dim lines() As String = Clipboard.GetText().Replace(vbCrLf, vbLf).TrimEnd(ChrW(10)).Split(ChrW(10))
            For i As Integer = 0 To lines.Length - 1
                Dim cells() As String = lines(i).Split(ChrW(9))
                For j As Integer = 0 To cells.Length - 1
                    Dim r As Integer = FirstRow + i, c As Integer = FirstCol + j
                    If r >= 1 AndAlso r <= view.RowCount AndAlso c >= 1 AndAlso c <= view.ColumnCount Then
                        view.Rows(r - 1).Cells(c - 1).Value = cells(j)
                    End If
                Next
            Next
        End Sub
    End Class

End Namespace
