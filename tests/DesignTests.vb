Imports System.Reflection
Imports Xunit

Public Class DesignTests
    ''' <summary>
    ''' This calls the protected Control handler named by name through reflection, so the control's
    ''' own overrides and event handlers run as if the mouse had acted. The event carries one click
    ''' and no wheel delta. If name is not a non-public instance method of Control, GetMethod
    ''' returns Nothing and Invoke throws NullReferenceException.
    ''' </summary>
    Public Shared Sub Mouse(ByVal c As Control, ByVal name As String, ByVal x As Integer, ByVal y As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left)
        GetType(Control).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {New MouseEventArgs(button, 1, x, y, 0)})
    End Sub

    ''' <summary>Presses an element button, then drags from one point of the page to another.</summary>
    Public Shared Function Place(ByVal tool As Button, ByVal page As Panel, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As Control
        ' Clicking the tool first arms it; the down, move and up then draw the element. A drag
        ' from (20,20) to (220,80) gives Bounds (20,20,200,60), as asserted below. The result is
        ' taken as the page's last child, so this relies on the new element being appended.
        tool.PerformClick()
        Mouse(page, "OnMouseDown", x1, y1)
        Mouse(page, "OnMouseMove", x2, y2)
        Mouse(page, "OnMouseUp", x2, y2)
        Return page.Controls(page.Controls.Count - 1)
    End Function

    Public Shared Sub SelectElement(ByVal c As Control)
        ' Press and release happen at the bottom-right pixel in the element's own coordinates, a
        ' point inside any element at least one pixel wide and high.
        Mouse(c, "OnMouseDown", c.Width - 1, c.Height - 1)
        Mouse(c, "OnMouseUp", c.Width - 1, c.Height - 1)
    End Sub

    Public Shared Sub Bind(ByVal c As Control, ByVal col As Integer)
        SelectElement(c)
        Dim menu As ContextMenuStrip = Ui.Main.ConMen
        ' This raises ItemClicked on the context menu as if the item had been picked. col is
        ' 1-based, so col 1 takes Items(0). SelectElement runs first so that c is the selected
        ' element when the item is clicked.
        GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(menu, {New ToolStripItemClickedEventArgs(menu.Items(col - 1))})
    End Sub

    ''' <summary>A fresh first page: data open, design tab shown, page 1 emptied.</summary>
    Public Shared Sub NewPage()
        ExcelTests.OpenPeople()
        With Ui.Main
            .TabControl1.SelectedIndex = 0
            .TabControl2.SelectedIndex = 0
            ' Every test starts from here: row 2 shown and a 200 by 150 millimetre paper, applied
            ' by Bupaok before any element is placed.
            .Numtcrow.Value = 2
            .Texw.Text = "200"
            .Texh.Text = "150"
            .Radzx.Checked = True
            .Bupaok.PerformClick()
            ' More than one child means elements are left from an earlier test. The Yes answer is
            ' set up before TButnew is clicked, because that click is what asks for it.
            If .Panemb.Controls.Count > 1 Then
                Ui.Answer(DialogResult.Yes)
                .TButnew.PerformClick()
            End If
        End With
    End Sub

    <Fact>
    Public Sub EachElementButtonAndADragAddsItsElement()
        Ui.Run(Sub()
                   NewPage()
                   With Ui.Main
                       Dim tools() As Button = {.Butgt, .Butbt, .Butgp, .Butbp, .Buyzbm, .Butts, .Butew}
                       Dim tags() As String = {"A", "B001", "C", "D001", "E001", "F001", "G001"}
                       ' Element i is dragged 200 by 60 pixels and placed 70 pixels below the one
                       ' before it, so none overlap. tags(i) is the tag each tool's new element
                       ' starts with.
                       For i As Integer = 0 To tools.Length - 1
                           Dim c As Control = Place(tools(i), .Panemb, 20, 20 + i * 70, 220, 80 + i * 70)
                           Assert.Equal(tags(i), c.Tag)
                           Assert.Equal(New Rectangle(20, 20 + i * 70, 200, 60), c.Bounds)
                       Next
                       ' The page already holds one child before any element is placed. The five
                       ' elements from Butgt to Buyzbm therefore take indexes 1 to 5, and the
                       ' Buyzbm one is at 5.
                       Assert.IsType(Of Global.WindowsApplication1.yzbm)(.Panemb.Controls(5))
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub SelectingAnElementShowsItsPlaceAndSizeInMillimetres()
        Ui.Run(Sub()
                   NewPage()
                   With Ui.Main
                       SelectElement(Place(.Butgt, .Panemb, 80, 40, 280, 100))
                       ' The 200 by 60 pixel drag starting at (80,40) reads as 50 by 15 at
                       ' (20,10), which is four pixels to the millimetre.
                       Assert.Equal({"20", "10", "50", "15"}, {.Texleft.Text, .Textop.Text, .STexw.Text, .STexh.Text})
                       Assert.StartsWith("固定文本", .Labdxxx.Text)
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub BindingAColumnShowsTheCellOfTheRowShown()
        Ui.Run(Sub()
                   NewPage()
                   With Ui.Main
                       Dim label As Control = Place(.Butbt, .Panemb, 20, 20, 220, 80)
                       Bind(label, 1)
                       Assert.Equal("张三", label.Text)
                       ' The tag's number follows the bound column: the label stays B001 after
                       ' column 1, and the code element becomes E005 after column 5.
                       Assert.Equal("B001", label.Tag)
                       Dim code As Global.WindowsApplication1.yzbm = Place(.Buyzbm, .Panemb, 20, 100, 300, 140)
                       Bind(code, 5)
                       Assert.Equal("744300", code.bm)
                       Assert.Equal("E005", code.Tag)
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub DateSplitGivesEachPartOfADateAndOfAnEightDigitNumber()
        Ui.Run(Sub()
                   NewPage()
                   With Ui.Main
                       Dim label As Control = Place(.Butbt, .Panemb, 20, 20, 220, 80)
                       Bind(label, 3)
                       ' Each call steps Comdasp through its seven indexes and reads the label
                       ' after each one. The list is therefore rebuilt from the current row and
                       ' settings every time parts() runs, and index 6 is left selected.
                       Dim parts = Function() Enumerable.Range(0, 7).Select(Function(k)
                                                                                 .Comdasp.SelectedIndex = k
                                                                                 Return label.Text
                                                                             End Function).ToArray()
                       Assert.Equal({"1990-05-03", "1990", "5", "3", "一九九〇", "五", "三"}, parts())
                       .Numtcrow.Value = 3
                       ' Row 3 holds the eight-digit 19881224, which splits as year 1988, month 12
                       ' and day 24.
                       Assert.Equal({"19881224", "1988", "12", "24", "一九八八", "十二", "二十四"}, parts())
                       .Chejo.Checked = True
                       .Numtcrow.Value = 2
                       .Comdasp.SelectedIndex = 2
                       Assert.Equal("05", label.Text)
                       ' The cell is edited directly in the grid. The label follows the new value,
                       ' giving day 2 and month 1 of 2019-1-2; the time part does not appear.
                       .Grid1.Cell(2, 3).Text = "2019-1-2 8:30:00"
                       .Comdasp.SelectedIndex = 3
                       Assert.Equal("2", label.Text)
                       .Comdasp.SelectedIndex = 2
                       Assert.Equal("1", label.Text)
                       .Chejo.Checked = False
                       ' With Chejo cleared, index 6 gives the day of 2019-1-2 in Chinese
                       ' numerals.
                       .Comdasp.SelectedIndex = 6
                       Assert.Equal("二", label.Text)
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub SpacingAlignmentAndFrameRulesWriteTheElementsFields()
        Ui.Run(Sub()
                   NewPage()
                   With Ui.Main
                       ' getgsstr sets field 2 of six comma-separated fields, and an empty string
                       ' is taken as the default ,F,F,0,0,0. splitgs gives those same defaults for
                       ' the two-field a,b.
                       Assert.Equal(",F,T,0,0,0", .getgsstr(",F,F,0,0,0", "T", 2))
                       Assert.Equal(",F,T,0,0,0", .getgsstr("", "T", 2))
                       Assert.Equal({"", "F", "F", "0", "0", "0"}, .splitgs("a,b"))
                       ' With a space separator, andspace trims " abc " and spaces out its
                       ' characters, while "abc" with x comes back unchanged. delspace drops both
                       ' ASCII and full-width spaces.
                       Assert.Equal("a b c", .andspace(" abc ", " "))
                       Assert.Equal("abc", .andspace("abc", "x"))
                       Assert.Equal("abc", .delspace(" a b　c "))
                       Dim box As Control = Place(.Butgt, .Panemb, 20, 20, 220, 80)
                       SelectElement(box)
                       ' zjjtsm3 puts a full-width space between the characters of the selected
                       ' element's text.
                       .zjjtsm3.PerformClick()
                       Assert.Equal("固　定　文　本", box.Text)
                       .dqrc.PerformClick()
                       .bkButton.PerformClick()
                       .TButuline.PerformClick()
                       ' After the three buttons, field 0 holds the full-width space, fields 1 and
                       ' 2 are T and field 3 is 5. fdr maps that 5 to centred line alignment and
                       ' far alignment.
                       Assert.Equal("　,T,T,5,0,0", box.AccessibleDescription)
                       Dim fmt = Global.WindowsApplication1.fdr(5)
                       Assert.Equal({StringAlignment.Center, StringAlignment.Far}, {CType(fmt.la, StringAlignment), CType(fmt.a, StringAlignment)})
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub ThePhotoCheckMarksTheRowsWhosePhotoIsThere()
        Ui.Run(Sub()
                   NewPage()
                   Dim dir As String = Ui.TempFile("photocheck")
                   IO.Directory.CreateDirectory(dir)
                   ' Only 1002 gets a photo. With Comcol at 6 and rows 2 to 5, row 3 is the one
                   ' found and the other three rows are reported missing.
                   IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ph.jpg"), IO.Path.Combine(dir, "1002.jpg"), True)
                   With Ui.Main
                       SelectElement(Place(.Butbp, .Panemb, 20, 20, 140, 180))
                       .Texphdir.Text = dir
                       .Comcol.SelectedIndex = 6
                       .Comkzm.SelectedIndex = 0
                       .frtex.Text = "2"
                       .lrtex.Text = "5"
                       .Butphotest.PerformClick()
                       Assert.Contains("找到照片[1}人，未找到照片[3]人", Ui.Messages.Last())
                       ' Found rows turn blue in column 6. A second click clears the marks and
                       ' restores the button text.
                       Assert.Equal({False, True, False, False}, Enumerable.Range(2, 4).Select(Function(r) .Grid1.Cell(r, 6).ForeColor = Color.Blue))
                       Assert.Equal("清除检测", .Butphotest.Text)
                       .Butphotest.PerformClick()
                       Assert.Equal(Color.Black, .Grid1.Cell(3, 6).ForeColor)
                       Assert.Equal("检测照片", .Butphotest.Text)
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub CopyPasteAndDeleteAnElement()
        Ui.Run(Sub()
                   NewPage()
                   With Ui.Main
                       Dim box As Control = Place(.Butgt, .Panemb, 20, 20, 220, 80)
                       SelectElement(box)
                       .TButcopy.PerformClick()
                       .TButpase.PerformClick()
                       ' The paste is the page's last child. It sits 20 pixels right of and below
                       ' the copied element, with the same size and text.
                       Dim copy As Control = .Panemb.Controls(.Panemb.Controls.Count - 1)
                       Assert.Equal(New Rectangle(40, 40, 200, 60), copy.Bounds)
                       Assert.Equal("固定文本", copy.Text)
                       SelectElement(copy)
                       .TButcut.PerformClick()
                       Assert.DoesNotContain(copy, .Panemb.Controls.Cast(Of Control))
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub ANewPaperSizeResizesThePagesAndRulers()
        Ui.Run(Sub()
                   NewPage()
                   With Ui.Main
                       ' 100 by 80 millimetres gives 400 by 320 pixels at the same four pixels a
                       ' millimetre. All three pages and both rulers follow the new size.
                       .Texw.Text = "100"
                       .Texh.Text = "80"
                       .Bupaok.PerformClick()
                       For Each p As Panel In {.Panemb, .Panemb1, .Panemb2}
                           Assert.Equal(New Size(400, 320), p.Size)
                       Next
                       Assert.Equal(400, .picRulerW2.Image.Width)
                       Assert.Equal(320, .picRulerH1.Image.Height)
                   End With
               End Sub)
    End Sub
End Class
