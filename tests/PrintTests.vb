Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Xunit

Public Class PrintTests
    ''' <summary>One page of a printed PDF: its size and its words, in points from its top left corner.</summary>
    Public Class PdfPage
        ''' <summary>
        ''' Width and height in points, as pdftotext reports them.
        ''' </summary>
        Public Size As SizeF
        ''' <summary>
        ''' Words are kept in the order pdftotext emits them; At returns the first exact text match,
        ''' and First throws when there is none.
        ''' </summary>
        Public ReadOnly Words As New List(Of (X As Single, Y As Single, Text As String))

        Public Function At(ByVal text As String) As PointF
            Dim w = Words.First(Function(x) x.Text = text)
            Return New PointF(w.X, w.Y)
        End Function
    End Class

    Private Shared Function Output(ByVal file As String, ByVal args As String) As String
        ' Only standard output is redirected, and it is read to its end before the process is
        ' disposed.
        Using p As Process = Process.Start(New ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return p.StandardOutput.ReadToEnd()
        End Using
    End Function

    Private Shared Sub WaitForTheQueue()
        ' Polls lpstat -o every 200 ms until it prints nothing or 60 seconds pass. On timeout it
        ' returns without error, so a stuck job shows up later as a missing or an extra file.
        Dim until As DateTime = DateTime.Now.AddSeconds(60)
        While Output("lpstat", "-o").Trim() <> "" AndAlso DateTime.Now < until
            Threading.Thread.Sleep(200)
        End While
    End Sub

    ''' <summary>Runs a print and reads the PDF that the CUPS queue writes for it into ~/PDF (no page when none is written).</summary>
    Public Shared Function Printed(ByVal print As Action) As List(Of PdfPage)
        ' The queue is drained before the folder snapshot, so an earlier job's PDF is not taken
        ' for this print, and drained again afterwards so the new file is complete. The set
        ' difference must hold at most one file: SingleOrDefault gives Nothing for none and throws
        ' for two or more.
        Dim dir As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        WaitForTheQueue()
        Dim before As String() = If(IO.Directory.Exists(dir), IO.Directory.GetFiles(dir), {})
        print()
        WaitForTheQueue()
        Dim pdf As String = If(IO.Directory.Exists(dir), IO.Directory.GetFiles(dir).Except(before).SingleOrDefault(), Nothing)
        Dim pages As New List(Of PdfPage)
        If pdf Is Nothing Then Return pages
        ' The alternation matches page tags (groups 1 and 2: width and height) and word tags
        ' (groups 3 to 5: xMin, yMin and text) in document order, so each word goes to the page
        ' seen last; a word before any page would make Last throw. Val always reads a period as
        ' the decimal point, and the minus sign in the word pattern admits negative coordinates.
        For Each m As Match In Regex.Matches(Output("pdftotext", "-bbox """ & pdf & """ -"), "<page width=""([\d.]+)"" height=""([\d.]+)""|<word xMin=""([\d.-]+)"" yMin=""([\d.-]+)""[^>]*>([^<]*)<")
            If m.Groups(1).Success Then
                pages.Add(New PdfPage With {.Size = New SizeF(Val(m.Groups(1).Value), Val(m.Groups(2).Value))})
            Else
                pages.Last().Words.Add((Val(m.Groups(3).Value), Val(m.Groups(4).Value), m.Groups(5).Value))
            End If
        Next
        Return pages
    End Function

    ''' <summary>Points from the page's corner for a place of the design page (4 pixels a millimetre).</summary>
    Private Shared Function Pt(ByVal pixels As Integer) As Single
        ' Pixels / 4 gives millimetres, / 25.4 gives inches, and * 72 gives points; for example 40
        ' pixels is 10 mm, about 0.394 in, or about 28.35 pt.
        Return pixels / 4 / 25.4F * 72
    End Function

    ''' <summary>
    ''' Page 1 with a filled text (name), a photo (the photo column's file, one colour a person)
    ''' and a postal code; print range rows 2 to 3.
    ''' </summary>
    Private Shared Sub Certificate()
        ' Writes two 30 by 40 PNG files, 1001 and 1002, one filled red and one blue, so a page's
        ' photo colour shows which row it came from.
        DesignTests.NewPage()
        Dim dir As String = Ui.TempFile("photos")
        IO.Directory.CreateDirectory(dir)
        For Each p In {("1001", Color.Red), ("1002", Color.Blue)}
            Using b As New Bitmap(30, 40), g As Graphics = Graphics.FromImage(b)
                g.Clear(p.Item2)
                b.Save(IO.Path.Combine(dir, p.Item1 & ".png"), Imaging.ImageFormat.Png)
            End Using
        Next
        With Ui.Main
            .Chemb2.Checked = False
            ' Coordinates are design pixels: a text box at 40,80 to 340,140 bound to column 1, a
            ' photo box at 400,80 to 520,240, and a text at 40,300 to 340,340 bound to column 5.
            DesignTests.Bind(DesignTests.Place(.Butbt, .Panemb, 40, 80, 340, 140), 1)
            DesignTests.SelectElement(DesignTests.Place(.Butbp, .Panemb, 400, 80, 520, 240))
            .Texphdir.Text = dir
            .Comkzm.SelectedIndex = 2
            ' Comcol index 6 is the last header in the list asserted in ExcelTests, the column for
            ' the photo box.
            .Comcol.SelectedIndex = 6
            DesignTests.Bind(DesignTests.Place(.Buyzbm, .Panemb, 40, 300, 340, 340), 5)
            ' Rows 2 and 3 give two certificates, one per person.
            .frtex.Text = "2"
            .lrtex.Text = "3"
        End With
        ' Cleared last, so tests that count messages see only those raised by their own steps.
        Ui.Messages.Clear()
    End Sub

    ''' <summary>Previews the certificates and renders the preview's document.</summary>
    Private Shared Function Preview(Optional ByVal inPreview As Action(Of PrintPreviewDialog) = Nothing) As Bitmap()
        Dim doc As PrintDocument = Nothing
        ' The handler captures the dialog's document and runs the optional callback while the
        ' dialog is open; the pages are rendered after the menu click returns, and each is copied
        ' into a new Bitmap for GetPixel and Clone.
        Ui.Answer(Function(f)
                      doc = CType(f, PrintPreviewDialog).Document
                      If inPreview IsNot Nothing Then inPreview(f)
                      Return DialogResult.OK
                  End Function)
        Ui.Main.PrvMenuItem.PerformClick()
        Return GridTests.Pages(doc).Select(Function(p) New Bitmap(p)).ToArray()
    End Function

    ''' <summary>The count of pixels in a box of the page (page pixels: hundredths of an inch) that are not white.</summary>
    Private Shared Function Ink(ByVal page As Bitmap, ByVal box As Rectangle) As Integer
        ' Any pixel whose ARGB is not exactly white counts, so anti-aliased grey edges count as
        ' ink too; the loops stop one short of Right and Bottom.
        Dim n As Integer = 0
        For x As Integer = box.Left To box.Right - 1
            For y As Integer = box.Top To box.Bottom - 1
                If page.GetPixel(x, y).ToArgb() <> Color.White.ToArgb() Then n += 1
            Next
        Next
        Return n
    End Function

    ''' <summary>A box of the design page (4 pixels a millimetre) on the printed page.</summary>
    Private Shared Function OnPage(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As Rectangle
        ' k = 100 / 25.4 / 4 ≈ 0.984 hundredths of an inch per design pixel. Single values are
        ' rounded when they become Integer, so 400 maps to 394, 80 to 79, 520 to 512 and 240 to
        ' 236.
        Dim k As Single = 100 / 25.4F / 4
        Return Rectangle.FromLTRB(x1 * k, y1 * k, x2 * k, y2 * k)
    End Function

    Private Shared Function PhotoColour(ByVal page As Bitmap) As Integer
        Dim box As Rectangle = OnPage(400, 80, 520, 240)
        ' With the photo box at 394,79 to 512,236, the centre pixel is 453,157.
        Return page.GetPixel(box.X + box.Width \ 2, box.Y + box.Height \ 2).ToArgb()
    End Function

    <Fact>
    Public Sub EachRowOfTheRangePrintsItsOwnPageWithTheNotices()
        Ui.Run(Sub()
                   Certificate()
                   Dim printerChoice As Integer = 0
                   Dim fromPreview As List(Of PdfPage) = Nothing
                   Dim apart As Boolean = False
                   Dim pages As Bitmap() = Preview(Sub(dlg)
                                                       Dim bar As ToolBar = dlg.Controls.OfType(Of ToolBar).First()
                                                       Dim choose As ToolBarButton = bar.Buttons.Cast(Of ToolBarButton).First(Function(b) b.Text = "选择打印机")
                                                       Dim close As Button = bar.Controls.OfType(Of Button).Single()
                                                       ' The Close button must start at or after the right
                                                       ' edge of the choose-printer button and end at or
                                                       ' before the page label's left edge.
                                                       apart = close.Left >= choose.Rectangle.Right AndAlso close.Right <= bar.Controls.OfType(Of Label).Single().Left
                                                       ' The protected OnButtonClick is reached by
                                                       ' reflection to raise ButtonClick for a chosen
                                                       ' button without a mouse.
                                                       Dim click = Sub(b As ToolBarButton) GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(bar, {New ToolBarButtonClickEventArgs(b)})
                                                       Dim shown As Integer = Ui.Messages.Count
                                                       click(choose)
                                                       ' The choose-printer click must add exactly one
                                                       ' message, counted from the number present before
                                                       ' it.
                                                       printerChoice = Ui.Messages.Count - shown
                                                       ' The toolbar's first button prints from inside the
                                                       ' open preview, and Printed captures the PDF it
                                                       ' produces.
                                                       fromPreview = Printed(Sub() click(bar.Buttons(0)))
                                                   End Sub)
                   Assert.True(apart, "the Close button lies over 选择打印机 or under the page label")
                   Assert.Equal(1, printerChoice)
                   Assert.Equal(2, fromPreview.Count)
                   ' Page one's name and page two's name sit at the same point, so each row is
                   ' laid out by the same design.
                   Assert.Equal(fromPreview(0).At("张三"), fromPreview(1).At("李四"))
                   Assert.Equal(2, pages.Length)
                   ' Red then blue shows rows 2 and 3 each got their own photo, in order.
                   Assert.Equal({Color.Red.ToArgb(), Color.Blue.ToArgb()}, pages.Select(AddressOf PhotoColour))
                   Dim name As Rectangle = OnPage(40, 80, 340, 140)
                   Assert.All(pages, Sub(p) Assert.True(Ink(p, name) > 20))
                   ' Clone crops the name box from each page; differing bytes show that each page
                   ' carries its own row's name rather than a repeat.
                   Assert.NotEqual(GridTests.Pixels(pages(0).Clone(name, pages(0).PixelFormat)), GridTests.Pixels(pages(1).Clone(name, pages(1).PixelFormat)))
                   Assert.All(pages, Sub(p) Assert.True(Ink(p, OnPage(40, 300, 340, 340)) > 20))
                   ' The top band is the first 20 pixel rows. The bottom band is 20 rows high and
                   ' ends 20 rows above the page's bottom edge. Every page needs more than 100
                   ' inked pixels in each band.
                   Dim topNotice As New Rectangle(0, 0, pages(0).Width, 20)
                   Dim bottomNotice As New Rectangle(0, pages(0).Height - 40, pages(0).Width, 20)
                   Assert.All(pages, Sub(p) Assert.True(Ink(p, topNotice) > 100 AndAlso Ink(p, bottomNotice) > 100))
                   ' Nothing is placed at 600,300 to 780,500, so not a single pixel there may be
                   ' inked.
                   Assert.Equal(0, Ink(pages(0), OnPage(600, 300, 780, 500)))
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintedCertificatesCarryTheirTextAndNoticesWhereThePagesPutThem()
        Ui.Run(Sub()
                   Certificate()
                   With Ui.Main
                       ' A fixed text is placed at 40,20; on page two, a text bound to column 2 is
                       ' placed at 600,300. With Chemb2 checked each row prints two pages, so
                       ' pages 0 and 2 are page one for rows 2 and 3, and pages 1 and 3 are page
                       ' two.
                       DesignTests.Place(.Butgt, .Panemb, 40, 20, 400, 60)
                       .TabControl2.SelectedIndex = 1
                       DesignTests.Bind(DesignTests.Place(.Butbt, .Panemb1, 600, 300, 780, 360), 2)
                       .TabControl2.SelectedIndex = 0
                       .Chemb2.Checked = True
                       Dim pages As List(Of PdfPage) = Printed(AddressOf .TButprint.PerformClick)
                       ' Each position must be within 3 points of the design place converted by
                       ' Pt.
                       Dim near = Sub(w As PointF, x As Integer, y As Integer) Assert.True(Math.Abs(w.X - Pt(x)) < 3 AndAlso Math.Abs(w.Y - Pt(y)) < 3, w.ToString())
                       Assert.Equal(4, pages.Count)
                       near(pages(0).At("张三"), 40, 80)
                       near(pages(2).At("李四"), 40, 80)
                       near(pages(0).At("固定文本"), 40, 20)
                       near(pages(2).At("固定文本"), 40, 20)
                       near(pages(1).At("男"), 600, 300)
                       near(pages(3).At("女"), 600, 300)
                       ' On every page the bottom notice word lies within 30 points of the bottom
                       ' edge, and the first word is the top notice, within 10 points of the top
                       ' edge.
                       Assert.All(pages, Sub(p) Assert.True(p.At("成志软件").Y > p.Size.Height - 30 AndAlso p.Words(0).Text.StartsWith("亲爱的朋友") AndAlso p.Words(0).Y < 10))
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub ALandscapeCertificateIsPreviewedAndPrintedWhole()
        Ui.Run(Sub()
                   Certificate()
                   With Ui.Main
                       .Radhx.Checked = True
                       ' Landscape takes effect through Bupaok; the fixed text at x 600 must then
                       ' appear in the preview and in both printed pages, at Pt(600), about 425.2
                       ' points from the left edge.
                       .Bupaok.PerformClick()
                       DesignTests.Place(.Butgt, .Panemb, 600, 500, 790, 540)
                       Dim page As Bitmap = Preview()(0)
                       Assert.True(page.Width > page.Height)
                       Assert.True(Ink(page, OnPage(600, 500, 790, 540)) > 20)
                       Dim pages As List(Of PdfPage) = Printed(AddressOf .TButprint.PerformClick)
                       Assert.Equal(2, pages.Count)
                       Assert.All(pages, Sub(p) Assert.True(p.Size.Width > p.Size.Height AndAlso Math.Abs(p.At("固定文本").X - Pt(600)) < 3))
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub APictureFileAndAPageBackgroundPrintAtTheirPlaces()
        Ui.Run(Sub()
                   Certificate()
                   Dim green As String = Ui.TempFile("green.png")
                   Dim yellow As String = Ui.TempFile("yellow.jpg")
                   For Each p In {(green, Color.Lime), (yellow, Color.Yellow)}
                       Using b As New Bitmap(20, 20), g As Graphics = Graphics.FromImage(b)
                           g.Clear(p.Item2)
                           b.Save(p.Item1, Imaging.ImageFormat.Png)
                       End Using
                   Next
                   With Ui.Main
                       ' A picture element goes at 600,300 to 700,400. Butrec with the yellow file
                       ' sets the page background and changes its own caption; Butp sets the green
                       ' picture. Chebjpm1 makes the background print.
                       DesignTests.SelectElement(DesignTests.Place(.Butgp, .Panemb, 600, 300, 700, 400))
                       .TabControl4.SelectedIndex = 2
                       Ui.Answer(Ui.ChooseFile(yellow))
                       .Butrec.PerformClick()
                       Ui.Answer(Ui.ChooseFile(green))
                       .Butp.PerformClick()
                       Assert.Equal("清除", .Butrec.Text)
                       .Chebjpm1.Checked = True
                       Dim page As Bitmap = Preview()(0)
                       Dim picture As Rectangle = OnPage(600, 300, 700, 400)
                       Assert.Equal(Color.Lime.ToArgb(), page.GetPixel(picture.X + picture.Width \ 2, picture.Y + picture.Height \ 2).ToArgb())
                       ' The centre of the picture box is green, and 40 pixels below the box the
                       ' yellow background shows.
                       Assert.Equal(Color.Yellow.ToArgb(), page.GetPixel(picture.X + picture.Width \ 2, picture.Bottom + 40).ToArgb())
                       ' A second Butrec click clears the background and restores the caption.
                       ' Chebjpm1 is unchecked after the check.
                       .Butrec.PerformClick()
                       Assert.Equal("背景", .Butrec.Text)
                       Assert.Null(.Panemb.BackgroundImage)
                       .Chebjpm1.Checked = False
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub WithPageTwoOnEachRowPrintsPageOneThenPageTwo()
        Ui.Run(Sub()
                   Certificate()
                   With Ui.Main
                       .TabControl2.SelectedIndex = 1
                       DesignTests.Bind(DesignTests.Place(.Butbt, .Panemb1, 600, 300, 780, 360), 2)
                       .TabControl2.SelectedIndex = 0
                       .Chemb2.Checked = True
                   End With
                   Dim pages As Bitmap() = Preview()
                   Assert.Equal(4, pages.Length)
                   ' Page-two pages carry no photo, so their photo centre is white, and only they
                   ' have ink in the page-two text box.
                   Assert.Equal({Color.Red.ToArgb(), Color.White.ToArgb(), Color.Blue.ToArgb(), Color.White.ToArgb()}, pages.Select(AddressOf PhotoColour))
                   Dim secondPageText As Rectangle = OnPage(600, 300, 780, 360)
                   Assert.Equal({False, True, False, True}, pages.Select(Function(p) Ink(p, secondPageText) > 20))
               End Sub)
    End Sub

    <Fact>
    Public Sub PageThreePrintsAFilledTextWithLineSpacingOnce()
        Ui.Run(Sub()
                   Certificate()
                   With Ui.Main
                       .Chemb2.Checked = True
                       ' Three pages per row and two rows give 6 pages; the name bound on page
                       ' three must appear just once on that row's third page, indices 2 and 5.
                       ' The checkboxes are cleared after printing.
                       .Chemb3.Checked = True
                       .TabControl2.SelectedIndex = 2
                       Dim label As Control = DesignTests.Place(.Butbt, .Panemb2, 40, 80, 340, 140)
                       DesignTests.Bind(label, 1)
                       DesignTests.SelectElement(label)
                       .dqcc.PerformClick()
                       .TMhj5.PerformClick()
                       .TabControl2.SelectedIndex = 0
                       Dim pages As List(Of PdfPage) = Printed(AddressOf .TButprint.PerformClick)
                       .Chemb3.Checked = False
                       .Chemb2.Checked = False
                       Assert.Equal(6, pages.Count)
                       Assert.Equal({1, 1}, {pages(2).Words.Where(Function(w) w.Text = "张三").Count(), pages(5).Words.Where(Function(w) w.Text = "李四").Count()})
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub TheA4SimulationCentresTheCertificateOnAnA4Page()
        Ui.Run(Sub()
                   Certificate()
                   ' The handler enters 1 in the dialog's first text box. OnDoubleClick is
                   ' protected, so it is invoked by reflection on PictureBox1 to open that dialog.
                   Ui.Answer(Function(f)
                                 f.Controls.OfType(Of TextBox).First().Text = "1"
                                 Return DialogResult.OK
                             End Function)
                   GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Ui.Main.PictureBox1, {EventArgs.Empty})
                   Assert.Equal("A4", Ui.Main.LabA4.Text)
                   Dim page As Bitmap = Preview()(0)
                   ' An A4 page is 210 mm, 826.77 hundredths of an inch, so the width is 826 or
                   ' 827.
                   Assert.InRange(page.Width, 826, 827)
                   ' A 200 mm certificate is 787.4 hundredths wide; half the spare width gives the
                   ' centring offset, for example (827 - 787.4) / 2 = 19.8, which rounds to 20.
                   Dim offset As Integer = (page.Width - 200 / 25.4 * 100) / 2
                   Dim photo As Rectangle = OnPage(400, 80, 520, 240)
                   ' Three pixels left of the shifted photo's right edge falls inside the photo
                   ' and must be red; three pixels left of its shifted left edge falls outside it
                   ' and must be white.
                   Assert.Equal(Color.Red.ToArgb(), page.GetPixel(photo.Right + offset - 3, 150).ToArgb())
                   Assert.Equal(Color.White.ToArgb(), page.GetPixel(photo.Left + offset - 3, 150).ToArgb())
                   ' Bupaok clears the A4 label.
                   Ui.Main.Bupaok.PerformClick()
                   Assert.Equal("", Ui.Main.LabA4.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub InOneRowModeAPrintMovesTheRangeOnToTheNextRow()
        Ui.Run(Sub()
                   Certificate()
                   With Ui.Main
                       .oneMenuItem.PerformClick()
                       .frtex.Text = "3"
                       .lrtex.Text = "3"
                       ' In one-row mode a print of row 3 moves both range ends and the grid
                       ' selection to row 4. Selection mode is chosen again afterwards.
                       .TButprint.PerformClick()
                       Assert.Equal({"4", "4"}, {.frtex.Text, .lrtex.Text})
                       Assert.Equal(4, .Grid1.Selection.FirstRow)
                       .selMenuItem.PerformClick()
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub ARangeWhoseFirstRowIsPastItsLastPrintsNothingAndSaysSo()
        Ui.Run(Sub()
                   Certificate()
                   ' A first row of 4 past a last row of 3 must stop the preview with exactly one
                   ' message; Certificate cleared Messages, so Single counts only this one.
                   Ui.Main.frtex.Text = "4"
                   Ui.Main.lrtex.Text = "3"
                   Ui.Main.PrvMenuItem.PerformClick()
                   Assert.Single(Ui.Messages)
                   Assert.Contains("打印范围设置错误", Ui.Messages(0))
               End Sub)
    End Sub
End Class
