' Renders one printed page per PrintPage call by walking the item list for the current page and
' drawing each item according to its kind code xl. The kinds are fixed text (A), grid-cell text
' (B), a fixed image (C), a per-row image file (D), per-character boxes (E), and bitmaps returned
' by getsm (F) and getewm (G). Every cell-based item reads Grid1 at row dyrow, so one grid row
' feeds all pages of a set. Form state must be in place before printing starts: pm1 True, dyrow at
' frow, bjrec, the overlay strings and rectangles, and the box metrics ybw, ybh and ybjg.
' Positions, fonts and colours come from each mydx item, and layout options come from its alm
' string as split by splitgs.
Imports System.Management
Imports FlexCell
Imports System.IO
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports System.Linq
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports QRMAKERLib
Imports System.Drawing



Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Prints one template page per call. pm1, pm2 and pm3 mark which page is next. Page 1 hands
    ''' off to page 2 when Chemb2 is checked, and page 2 hands off to page 3 when Chemb3 is checked.
    ''' Only a call that ends a record's set moves dyrow to the next grid row. Within this handler
    ''' pm3 is set only after page 2 prints, so page 3 needs page 2 enabled.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        Try

            Dim scol As String = ""
            ' This blue brush is used only for the two overlay strings, csrjstr and csrjstr1. Each
            ' template item gets its own brush built from mdx.cor.
            Dim dbrush As New SolidBrush(Drawing.Color.Blue)

            ' The same 12-point font serves both overlay strings, whatever fonts the items use.
            Dim fontt As New Font("宋体", 12)
            ' Mono's printer Graphics places text as if its hundredths of an inch were points; drawing
            ' in points scaled to hundredths of an inch puts text, shapes and images in place.
            If Not pDocument.PrintController.IsPreview And Environment.OSVersion.Platform <> PlatformID.Win32NT Then ev.Graphics.PageUnit = GraphicsUnit.Point : ev.Graphics.Transform = New Matrix(0.72F, 0, 0, 0.72F, 0, 0)
            ' When zsms is False, csrjstr is drawn at zcrec on every call before any template
            ' content, so it appears on pages 1, 2 and 3, and later items paint over it where they
            ' overlap.
            If zsms = False Then ev.Graphics.DrawString(csrjstr, fontt, dbrush, zcrec)
            ' Page 1 content draws only while pm1 is True. After a hand-off to page 2, pm1 is
            ' False, so the next call skips straight to the page 2 block for the same row.
            If pm1 Then
                If Chebjpm1.Checked Then
                    ' The background needs three things: the checkbox, a BackgroundImage on the
                    ' panel, and an existing file at the path in Tag. The file is reloaded from
                    ' disk on every page, and disposing it right after drawing releases the file
                    ' handle that Image.FromFile holds.
                    If Panemb.BackgroundImage IsNot Nothing Then
                        If System.IO.File.Exists(Panemb.Tag) Then
                            Dim myimage As Image = Image.FromFile(Panemb.Tag)
                            ev.Graphics.DrawImage(myimage, bjrec)
                            myimage.Dispose()
                        End If
                    End If
                End If
                

                ' Items are drawn in list order, so a later item paints over an earlier one where
                ' they overlap. Each xl value selects one branch, and an item whose code is none
                ' of A to G draws nothing.
                For Each mdx As mydx In dxr

                    ' scol is cleared for each item, so a B item whose column fails the range
                    ' check ends with empty text and draws nothing instead of reusing the previous
                    ' item's value.
                    scol = ""
                    ' drec comes from the item's stored position and size in the page's current
                    ' units; every branch draws into it or derives its own rectangles from it.
                    Dim drec As Rectangle = New Rectangle(mdx.lef, mdx.top, mdx.siz.Width, mdx.siz.Height)
                    Dim dbrush00 As New SolidBrush(mdx.cor)

                    ' Kind A draws the item's own fixed text, trimmed, and does not depend on the
                    ' grid row.
                    If mdx.xl = "A" Then
                        ' The alm fields are used by position: 0 is a space character, 1 is the
                        ' underline flag, 2 is the box flag, 3 is the alignment index, 4 is the
                        ' leading-pad count, and 5 is the line spacing. A reads fields 0 to 3 and
                        ' B reads 0 to 5, so a shorter array raises an exception that ends the
                        ' page in Catch.
                        Dim almArr() As String = splitgs(mdx.alm)
                        Dim tex As String = mdx.tex.Trim()
                        ' Only an ASCII space or a full-width space in field 0 sends the text
                        ' through andspace; any other value leaves it unchanged.
                        If almArr(0) = " " Or almArr(0) = "　" Then tex = andspace(tex, almArr(0))
                        If tex <> "" Then
                            ' Val returns 0 for a non-numeric field, so a blank alignment field
                            ' selects the plain draw below.
                            Dim almsthl As Integer = Val(almArr(3))
                            ' Any index outside 0 to 8 falls back to 0, so fdr is only ever
                            ' indexed from 1 to 8.
                            If almsthl < 0 Or almsthl > 8 Then almsthl = 0
                            If almsthl = 0 Then
                                ev.Graphics.DrawString(tex, mdx.fot, dbrush00, drec)
                            Else
                                ' NoClip lets text spill past drec instead of being cut at its
                                ' edges. fdr supplies the vertical (la) and horizontal (a)
                                ' alignment for the chosen index.
                                Dim dfmt As New StringFormat(StringFormatFlags.NoClip)
                                dfmt.LineAlignment = fdr(almsthl).la
                                dfmt.Alignment = fdr(almsthl).a

                                ev.Graphics.DrawString(tex, mdx.fot, dbrush00, drec, dfmt)
                            End If


                            ' The box and underline are drawn after the text and only when the
                            ' text is non-empty. The underline runs along drec's bottom edge from
                            ' its left to its right corner.
                            If almArr(2) = "T" Then
                                ev.Graphics.DrawRectangle(Pens.Black, drec)
                            End If
                            If almArr(1) = "T" Then
                                ev.Graphics.DrawLine(Pens.Black, drec.Left, drec.Top + drec.Height, drec.Left + drec.Width, drec.Top + drec.Height)
                            End If
                        End If

                    End If


                    ' Kind B draws the text of the grid cell at the current row and column cl,
                    ' after optional processing by spnyr and andspace and optional padding.
                    If mdx.xl = "B" Then
                        Dim almArr() As String = splitgs(mdx.alm)

                        ' Column 0 and any column at or beyond Grid1.Cols are skipped, which
                        ' leaves scol empty, so the item draws nothing at all, not even its box.
                        If (mdx.cl > 0 And mdx.cl < Grid1.Cols) Then
                            ' dyrow is the current record row; every field on every page of a set
                            ' reads from it.
                            scol = Grid1.Cell(dyrow, mdx.cl).Text

                            ' spnyr is applied only when nyr's numeric value lies strictly between
                            ' 0 and 8. An empty or non-numeric nyr gives 0 and leaves the cell
                            ' text untouched.
                            If Val(mdx.nyr) > 0 And Val(mdx.nyr) < 8 Then

                                scol = spnyr(scol, mdx.nyr)

                            End If

                            If almArr(0) = " " Or almArr(0) = "　" Then scol = andspace(scol, almArr(0))
                            ' Field 4 gives the number of full-width spaces to prefix. For
                            ' example, 3 puts three full-width spaces before the text. Padding is
                            ' added after andspace, so the pad itself is not passed through it.
                            If Val(almArr(4)) > 0 Then
                                For i3 As Double = 1 To Val(almArr(4))
                                    scol = ("　" + scol)
                                Next
                            End If
                        End If
                        If scol <> "" Then
                            ' The alignment index is read on both paths, but it takes effect only
                            ' when field 5 is zero.
                            Dim almsthl As Integer = Val(almArr(3))
                            Dim mHoriS As Single
                            mHoriS = Val(almArr(5))
                            ' When field 5 is zero, a single DrawString call wraps the text inside
                            ' drec. Any other value switches to manual line breaking, where field
                            ' 5 adds extra gap between lines as a multiple of the font height.
                            If mHoriS = 0 Then
                                If almsthl < 0 Or almsthl > 8 Then almsthl = 0
                                If almsthl = 0 Then
                                    ev.Graphics.DrawString(scol, mdx.fot, dbrush00, drec)
                                Else
                                    Dim dfmt As New StringFormat(StringFormatFlags.NoClip)
                                    dfmt.LineAlignment = fdr(almsthl).la
                                    dfmt.Alignment = fdr(almsthl).a

                                    ev.Graphics.DrawString(scol, mdx.fot, dbrush00, drec, dfmt)
                                End If
                            Else
                                Dim numRec As Integer = 0

                                Dim dfmt As New StringFormat()
                                ' stringRec is twenty times drec's height, so the first
                                ' measurement is not cut short vertically and reports every line
                                ' the text needs at drec's width. stringRec2 is one font-height
                                ' tall, so its measurement reports how many characters fit on a
                                ' single line.
                                Dim stringRec As Size = New Size(drec.Width, drec.Height * 20)
                                Dim stringRec2 As Size = New Size(drec.Width, mdx.fot.Height)
                                Dim srecline As Integer
                                Dim srecwidth As Integer
                                Dim sreclinetail As Integer

                                dfmt.Trimming = StringTrimming.Word
                                ' The last two arguments of this MeasureString overload receive
                                ' characters fitted and lines filled. The first call puts the line
                                ' count in sreclinetail. The second call puts the
                                ' characters-per-line count in srecwidth and overwrites srecline.
                                ev.Graphics.MeasureString(scol, mdx.fot, stringRec, dfmt, srecline, sreclinetail)
                                ev.Graphics.MeasureString(scol, mdx.fot, stringRec2, dfmt, srecwidth, srecline)
                                ' Text that fits on one line is drawn as a single string in drec,
                                ' and the spacing factor is ignored.
                                If sreclinetail < 2 Then
                                    ev.Graphics.DrawString(scol, mdx.fot, dbrush00, drec)
                                Else
                                    ' Each line takes the next srecwidth characters, and the last
                                    ' line takes whatever remains. For example, with 25
                                    ' characters, srecwidth 10 and 3 lines, the slices are 0 to 9,
                                    ' 10 to 19, and 20 to 24 (spS = 25 - 20 = 5).
                                    For i12 As Integer = 1 To sreclinetail
                                        ' numRec counts the characters already drawn. Once the
                                        ' whole string is used, any further reported lines are
                                        ' skipped, so Substring never starts past the end.
                                        If numRec < scol.Length Then
                                            Dim spS As Integer
                                            If srecwidth * i12 > scol.Length() Then
                                                spS = scol.Length - srecwidth * (i12 - 1)
                                            Else
                                                spS = srecwidth
                                            End If
                                            Dim sst = scol.Substring((i12 - 1) * srecwidth, spS)
                                            ' Line i is placed at drec.Top + fontHeight × (field5
                                            ' + 1) × (i - 1). With font height 16 and field 5 at
                                            ' 0.5, lines land at +0, +24 and +48. The 1.5 × width
                                            ' and the one-line height keep each slice from
                                            ' wrapping again. Slices are cut by character count,
                                            ' so a word can split across lines.
                                            Dim strecss As Rectangle = New Rectangle(drec.Left, drec.Top + mdx.fot.Height * (mHoriS + 1) * (i12 - 1), drec.Width * 1.5, mdx.fot.Height + 2)
                                            ev.Graphics.DrawString(sst, mdx.fot, dbrush00, strecss)
                                            numRec = numRec + spS
                                        End If
                                    Next
                                End If
                            End If


                            ' The box and underline always use drec, even on the manual path, so
                            ' lines that run below drec fall outside the drawn box.
                            If almArr(2) = "T" Then
                                ev.Graphics.DrawRectangle(Pens.Black, drec)
                            End If
                            If almArr(1) = "T" Then
                                ev.Graphics.DrawLine(Pens.Black, drec.Left, drec.Top + drec.Height, drec.Left + drec.Width, drec.Top + drec.Height)
                            End If
                        End If

                    End If

                    ' Kind C stretches a fixed image file from imeph into drec and draws nothing
                    ' when the file is absent.
                    If mdx.xl = "C" Then
                        If System.IO.File.Exists(mdx.imeph) Then
                            Dim myimage As Image = Image.FromFile(mdx.imeph)
                            ev.Graphics.DrawImage(myimage, drec)


                            If mdx.notexbk Then
                                ' The frame starts one unit above and to the left of drec. Its
                                ' right and bottom edges land on drec's own right and bottom
                                ' edges.
                                Dim croleng As Rectangle = New Rectangle(drec.X - 1, drec.Y - 1, drec.Width + 1, drec.Height + 1)

                                ev.Graphics.DrawRectangle(Pens.Black, croleng)
                            End If
                            myimage.Dispose()

                        End If

                    End If
                    ' Kind D builds an image path per row from three parts: the folder in alm, the
                    ' file name from the grid cell, and the suffix in nyr.
                    If mdx.xl = "D" Then
                        Dim zpblsf As Integer = mdx.zpblsf
                        Dim pathzp = mdx.alm
                        ' A "/" is added when the folder does not end in "\". For example, alm
                        ' "C:\pics", cell "A01" and nyr ".jpg" give "C:\pics/A01.jpg". An empty
                        ' alm makes Last throw, which ends the page in Catch.
                        If pathzp.Last <> "\" Then
                            pathzp += "/"
                        End If


                        ' Unlike B, this branch does not check cl against Grid1.Cols before
                        ' reading the cell.
                        Dim filezp As String = Grid1.Cell(dyrow, mdx.cl).Text
                        Dim strphlm As String = pathzp + filezp + mdx.nyr

                        If System.IO.File.Exists(strphlm) Then

                            Dim myimage As Image = Image.FromFile(strphlm)
                            ' The frame is drawn whenever the file exists, before the image and
                            ' independent of zpblsf.
                            If mdx.notexbk Then
                                Dim croleng As Rectangle = New Rectangle(drec.X - 1, drec.Y - 1, drec.Width + 1, drec.Height + 1)
                                ev.Graphics.DrawRectangle(Pens.Black, croleng)

                            End If

                            ' zpblsf 0 stretches the image to fill drec, and 1 fits it inside drec
                            ' while keeping its proportions. Any other value draws no image, only
                            ' the optional frame.
                            If zpblsf = 0 Then
                                ev.Graphics.DrawImage(myimage, drec)

                            ElseIf zpblsf = 1 Then
                                Dim ruWidth, ruHeight, imgOriWidth, imgOriHeight As Integer
                                imgOriWidth = myimage.Width
                                imgOriHeight = myimage.Height
                                ruWidth = 100
                                ruHeight = 100
                                ' The aspect ratios decide which side limits the size. For
                                ' example, a 400×300 image in a 200×200 drec gives 0.75 < 1, so
                                ' the width becomes 200 and the height becomes 200 / 400 × 300 =
                                ' 150.
                                If imgOriHeight / imgOriWidth >= drec.Height / drec.Width Then
                                    ruHeight = drec.Height
                                    ruWidth = drec.Height / imgOriHeight * imgOriWidth
                                Else
                                    ruWidth = drec.Width
                                    ruHeight = drec.Width / imgOriWidth * imgOriHeight
                                End If

                                ' The fitted image is centred in drec. Continuing the example, X
                                ' stays the same and Y moves down by (200 - 150) / 2 = 25.
                                Dim ruRec As Rectangle = New Rectangle(drec.X + (drec.Width - ruWidth) / 2, drec.Y + (drec.Height - ruHeight) / 2, ruWidth, ruHeight)

                                ev.Graphics.DrawImage(myimage, ruRec)
                            End If
                            myimage.Dispose()

                        End If

                    End If


                    ' Kind E draws at most the first six characters of the cell, one per ybw×ybh
                    ' cell, stepping right by ybw + ybjg. With ybw 20 and ybjg 5, the third
                    ' character starts at drec.Left + 50. Characters beyond the sixth are ignored.
                    If mdx.xl = "E" Then

                        scol = Grid1.Cell(dyrow, mdx.cl).Text


                        Dim mystr As String = ""
                        For idrc As Integer = 1 To 6
                            If idrc <= scol.Length Then
                                mystr = scol.Substring(idrc - 1, 1)
                                Dim drRec As Rectangle = New Rectangle(drec.Left + (ybw + ybjg) * (idrc - 1), drec.Top, ybw, ybh)
                                ' A character not contained in z is skipped but keeps its slot, so
                                ' later characters stay in position. On page 1, each drawn
                                ' character is boxed only when Cheyb is checked.
                                If z.Contains(mystr) Then
                                    ev.Graphics.DrawString(mystr, mdx.fot, dbrush00, drRec)
                                    If Cheyb.Checked Then
                                        ev.Graphics.DrawRectangle(Pens.Black, drRec)

                                    End If

                                End If

                            End If
                        Next


                    End If
                    ' Kind F passes imeph, the cell text and drec to getsm. An empty cell or a
                    ' Nothing result draws no image, but the notexbk frame is still drawn.
                    If mdx.xl = "F" Then
                        scol = Grid1.Cell(dyrow, mdx.cl).Text
                        If scol <> "" Then
                            Dim recBit As Bitmap = getsm(mdx.imeph, scol, drec)
                            If Not (IsNothing(recBit)) Then
                                ev.Graphics.DrawImage(recBit, drec)
                            End If

                        End If
                        If mdx.notexbk Then
                            Dim croleng As Rectangle = New Rectangle(drec.X - 1, drec.Y - 1, drec.Width + 1, drec.Height + 1)

                            ev.Graphics.DrawRectangle(Pens.Black, croleng)
                        End If


                    End If
                    ' Kind G calls getewm with the cell text even when it is empty, and draws the
                    ' result stretched into drec only when it is not Nothing.
                    If mdx.xl = "G" Then
                        scol = Grid1.Cell(dyrow, mdx.cl).Text
                        Dim rimg2 As Image = getewm(scol)
                        If Not (IsNothing(rimg2)) Then

                            ev.Graphics.DrawImage(rimg2, drec)
                        End If
                        If mdx.notexbk Then
                            Dim croleng As Rectangle = New Rectangle(drec.X - 1, drec.Y - 1, drec.Width + 1, drec.Height + 1)

                            ev.Graphics.DrawRectangle(Pens.Black, croleng)
                        End If

                    End If
                Next
                ' csrjstr1 is drawn after all page 1 items, so it lies on top of them.
                If Not zsms1 Then ev.Graphics.DrawString(csrjstr1, fontt, dbrush, zcrec1)
                ' Setting the flags and HasMorePages, then leaving here, skips the row advance at
                ' the end, so page 2 prints for the same dyrow.
                If Chemb2.Checked Then
                    pm1 = False
                    pm2 = True
                    pm3 = False
                    ev.HasMorePages = True
                    Exit Sub
                End If

            End If

            ' Page 2 follows page 1's logic using dxr1, Panemb1 and Chebjpm2, with reduced item
            ' handling noted on the branches below.
            If Chemb2.Checked Then
                If pm2 Then
                    If Chebjpm2.Checked Then

                        If Panemb1.BackgroundImage IsNot Nothing Then
                            If System.IO.File.Exists(Panemb1.Tag) Then

                                Dim myimage As Image = Image.FromFile(Panemb1.Tag)
                                ev.Graphics.DrawImage(myimage, bjrec)
                                myimage.Dispose()
                            End If
                        End If
                    End If


                    For Each mdx As mydx In dxr1
                        scol = ""

                    Dim drec As Rectangle = New Rectangle(mdx.lef, mdx.top, mdx.siz.Width, mdx.siz.Height)
                    Dim dbrush00 As New SolidBrush(mdx.cor)
                    If mdx.xl = "A" Then
                        Dim almArr() As String = splitgs(mdx.alm)
                        Dim tex As String = mdx.tex.Trim()
                        If almArr(0) = " " Or almArr(0) = "　" Then tex = andspace(tex, almArr(0))
                        If tex <> "" Then
                            Dim almsthl As Integer = Val(almArr(3))
                            If almsthl < 0 Or almsthl > 8 Then almsthl = 0
                            If almsthl = 0 Then
                                ev.Graphics.DrawString(tex, mdx.fot, dbrush00, drec)
                            Else
                                Dim dfmt As New StringFormat(StringFormatFlags.NoClip)
                                dfmt.LineAlignment = fdr(almsthl).la
                                dfmt.Alignment = fdr(almsthl).a

                                ev.Graphics.DrawString(tex, mdx.fot, dbrush00, drec, dfmt)
                            End If
                            If almArr(2) = "T" Then
                                ev.Graphics.DrawRectangle(Pens.Black, drec)
                            End If
                            If almArr(1) = "T" Then
                                ev.Graphics.DrawLine(Pens.Black, drec.Left, drec.Top + drec.Height, drec.Left + drec.Width, drec.Top + drec.Height)
                            End If
                        End If
                    End If


                    If mdx.xl = "B" Then
                        Dim almArr() As String = splitgs(mdx.alm)
                        If (mdx.cl > 0 And mdx.cl < Grid1.Cols) Then
                            scol = Grid1.Cell(dyrow, mdx.cl).Text

                            If Val(mdx.nyr) > 0 And Val(mdx.nyr) < 8 Then

                                scol = spnyr(scol, mdx.nyr)
                            End If

                            If almArr(0) = " " Or almArr(0) = "　" Then scol = andspace(scol, almArr(0))

                            If Val(almArr(4)) > 0 Then
                                For i3 As Double = 1 To Val(almArr(4))
                                    scol = ("　" + scol)
                                Next
                            End If
                        End If
                        If scol <> "" Then
                            Dim almsthl As Integer = Val(almArr(3))
                            Dim mHoriS As Single
                            mHoriS = Val(almArr(5))
                            If mHoriS = 0 Then
                                If almsthl < 0 Or almsthl > 8 Then almsthl = 0
                                If almsthl = 0 Then
                                    ev.Graphics.DrawString(scol, mdx.fot, dbrush00, drec)
                                Else
                                    Dim dfmt As New StringFormat(StringFormatFlags.NoClip)
                                    dfmt.LineAlignment = fdr(almsthl).la
                                    dfmt.Alignment = fdr(almsthl).a
                                    ev.Graphics.DrawString(scol, mdx.fot, dbrush00, drec, dfmt)
                                End If
                            Else
                                Dim numRec As Integer = 0


                                Dim dfmt As New StringFormat()
                                Dim stringRec As Size = New Size(drec.Width, drec.Height * 20)
                                Dim stringRec2 As Size = New Size(drec.Width, mdx.fot.Height)
                                Dim srecline As Integer
                                Dim srecwidth As Integer
                                Dim sreclinetail As Integer

                                dfmt.Trimming = StringTrimming.Word
                                ev.Graphics.MeasureString(scol, mdx.fot, stringRec, dfmt, srecline, sreclinetail)
                                ev.Graphics.MeasureString(scol, mdx.fot, stringRec2, dfmt, srecwidth, srecline)
                                If sreclinetail < 2 Then
                                    ev.Graphics.DrawString(scol, mdx.fot, dbrush00, drec)
                                Else
                                    For i12 As Integer = 1 To sreclinetail
                                        If numRec < scol.Length Then
                                            Dim spS As Integer
                                            If srecwidth * i12 > scol.Length() Then
                                                spS = scol.Length - srecwidth * (i12 - 1)
                                            Else
                                                spS = srecwidth
                                            End If

                                            Dim sst = scol.Substring((i12 - 1) * srecwidth, spS)
                                            Dim strecss As Rectangle = New Rectangle(drec.Left, drec.Top + mdx.fot.Height * (mHoriS + 1) * (i12 - 1), drec.Width * 1.5, mdx.fot.Height + 2)
                                            ev.Graphics.DrawString(sst, mdx.fot, dbrush00, strecss)
                                            numRec = numRec + spS
                                        End If
                                    Next
                                End If
                            End If
                            If almArr(2) = "T" Then
                                ev.Graphics.DrawRectangle(Pens.Black, drec)
                            End If
                            If almArr(1) = "T" Then
                                ev.Graphics.DrawLine(Pens.Black, drec.Left, drec.Top + drec.Height, drec.Left + drec.Width, drec.Top + drec.Height)
                            End If
                        End If
                    End If

                    ' On page 2, C images get no notexbk frame.
                    If mdx.xl = "C" Then
                        If System.IO.File.Exists(mdx.imeph) Then

                            Dim myimage As Image = Image.FromFile(mdx.imeph)
                            ev.Graphics.DrawImage(myimage, drec)
                            myimage.Dispose()
                        End If
                    End If
                    ' On page 2, D images are always stretched to drec, zpblsf is not read, and no
                    ' frame is drawn.
                    If mdx.xl = "D" Then
                            Dim pathzp = mdx.alm
                            If pathzp.Last <> "\" Then
                                pathzp += "/"
                            End If


                            Dim filezp As String = Grid1.Cell(dyrow, mdx.cl).Text
                            Dim strphlm As String = pathzp + filezp + mdx.nyr

                            If System.IO.File.Exists(strphlm) Then
                                Dim myimage As Image = Image.FromFile(strphlm)

                                ev.Graphics.DrawImage(myimage, drec)
                                myimage.Dispose()

                            End If
                        End If


                        ' On page 2, every drawn E character is boxed regardless of Cheyb.
                        If mdx.xl = "E" Then
                            scol = Grid1.Cell(dyrow, mdx.cl).Text


                            Dim mystr As String = ""
                            For idrc As Integer = 1 To 6
                                If idrc <= scol.Length Then

                                    mystr = scol.Substring(idrc - 1, 1)
                                    Dim drRec As Rectangle = New Rectangle(drec.Left + (ybw + ybjg) * (idrc - 1), drec.Top, ybw, ybh)
                                    If z.Contains(mystr) Then
                                        ev.Graphics.DrawString(mystr, mdx.fot, dbrush00, drRec)
                                        ev.Graphics.DrawRectangle(Pens.Black, drRec)

                                    End If
                                End If
                            Next

                        End If

                        ' On page 2, F and G items draw no notexbk frame.
                        If mdx.xl = "F" Then
                            scol = Grid1.Cell(dyrow, mdx.cl).Text
                            If scol <> "" Then
                                Dim recBit As Bitmap = getsm(mdx.imeph, scol, drec)
                                If Not (IsNothing(recBit)) Then
                                    ev.Graphics.DrawImage(recBit, drec)
                            End If

                        End If
                    End If

                        If mdx.xl = "G" Then
                            scol = Grid1.Cell(dyrow, mdx.cl).Text
                            Dim rimg2 As Image = getewm(scol)
                            If Not (IsNothing(rimg2)) Then

                                ev.Graphics.DrawImage(rimg2, drec)
                            End If

                        End If
                    Next
                    ' With page 3 enabled, the call hands off and exits before the row advance.
                    ' Otherwise the flags return to page 1, and the code falls through to the page
                    ' 3 check, which is skipped because pm3 is now False, and then to the row
                    ' advance.
                    If Chemb3.Checked = True Then
                        pm1 = False
                        pm2 = False
                        pm3 = True
                        ev.HasMorePages = True
                        Exit Sub
                    Else
                        pm1 = True
                        pm2 = False
                        pm3 = False
                    End If
                End If


            End If

            ' Page 3 uses dxr2, Panemb2 and Chebjpm3, with the same reduced item handling as page
            ' 2: no frames on C, D, F and G, D always stretched, and E always boxed.
            If Chemb3.Checked = True Then
                If pm3 = True Then
                    If Chebjpm3.Checked Then

                        If Panemb2.BackgroundImage IsNot Nothing Then
                            If System.IO.File.Exists(Panemb2.Tag) Then

                                Dim myimage As Image = Image.FromFile(Panemb2.Tag)
                                ev.Graphics.DrawImage(myimage, bjrec)
                                myimage.Dispose()
                            End If
                        End If
                    End If

                    For Each mdx As mydx In dxr2

                        scol = ""

                        ' Each item gets a fresh rectangle and brush from its own stored position,
                        ' size and colour.
                        Dim drec As Rectangle = New Rectangle(mdx.lef, mdx.top, mdx.siz.Width, mdx.siz.Height)
                        Dim dbrush00 As New SolidBrush(mdx.cor)
                        If mdx.xl = "A" Then
                            Dim almArr() As String = splitgs(mdx.alm)
                            Dim tex As String = mdx.tex.Trim()
                            If almArr(0) = " " Or almArr(0) = "　" Then tex = andspace(tex, almArr(0))
                            If tex <> "" Then
                                Dim almsthl As Integer = Val(almArr(3))
                                If almsthl < 0 Or almsthl > 8 Then almsthl = 0
                                If almsthl = 0 Then
                                    ev.Graphics.DrawString(tex, mdx.fot, dbrush00, drec)
                                Else
                                    Dim dfmt As New StringFormat(StringFormatFlags.NoClip)
                                    dfmt.LineAlignment = fdr(almsthl).la
                                    dfmt.Alignment = fdr(almsthl).a
                                    ev.Graphics.DrawString(tex, mdx.fot, dbrush00, drec, dfmt)
                                End If

                                If almArr(2) = "T" Then
                                    ev.Graphics.DrawRectangle(Pens.Black, drec)
                                End If
                                If almArr(1) = "T" Then
                                    ev.Graphics.DrawLine(Pens.Black, drec.Left, drec.Top + drec.Height, drec.Left + drec.Width, drec.Top + drec.Height)
                                End If
                            End If
                        End If
                        If mdx.xl = "B" Then
                            Dim almArr() As String = splitgs(mdx.alm)
                            If (mdx.cl > 0 And mdx.cl < Grid1.Cols) Then
                                scol = Grid1.Cell(dyrow, mdx.cl).Text


                                If Val(mdx.nyr) > 0 And Val(mdx.nyr) < 8 Then

                                    scol = spnyr(scol, mdx.nyr)
                                End If

                                If almArr(0) = " " Or almArr(0) = "　" Then scol = andspace(scol, almArr(0))

                                If Val(almArr(4)) > 0 Then
                                    For i3 As Double = 1 To Val(almArr(4))
                                        scol = ("　" + scol)
                                    Next
                                End If

                            End If

                            If scol <> "" Then

                                Dim almsthl As Integer = Val(almArr(3))
                                Dim mHoriS As Single
                                mHoriS = Val(almArr(5))
                                If mHoriS = 0 Then
                                    If almsthl < 0 Or almsthl > 8 Then almsthl = 0
                                    If almsthl = 0 Then
                                        ev.Graphics.DrawString(scol, mdx.fot, dbrush00, drec)
                                    Else
                                        Dim dfmt As New StringFormat(StringFormatFlags.NoClip)
                                        dfmt.LineAlignment = fdr(almsthl).la
                                        dfmt.Alignment = fdr(almsthl).a
                                        ev.Graphics.DrawString(scol, mdx.fot, dbrush00, drec, dfmt)
                                    End If
                                Else
                                    Dim numRec As Integer = 0

                                    Dim dfmt As New StringFormat()
                                    Dim stringRec As Size = New Size(drec.Width, drec.Height * 20)
                                    Dim stringRec2 As Size = New Size(drec.Width, mdx.fot.Height)
                                    Dim srecline As Integer
                                    Dim srecwidth As Integer
                                    Dim sreclinetail As Integer

                                    dfmt.Trimming = StringTrimming.Word
                                    ev.Graphics.MeasureString(scol, mdx.fot, stringRec, dfmt, srecline, sreclinetail)
                                    ev.Graphics.MeasureString(scol, mdx.fot, stringRec2, dfmt, srecwidth, srecline)
                                    If sreclinetail < 2 Then
                                        ev.Graphics.DrawString(scol, mdx.fot, dbrush00, drec)
                                    Else
                                        For i12 As Integer = 1 To sreclinetail
                                            If numRec < scol.Length Then
                                                Dim spS As Integer
                                                If srecwidth * i12 > scol.Length() Then
                                                    spS = scol.Length - srecwidth * (i12 - 1)
                                                Else
                                                    spS = srecwidth
                                                End If
                                                Dim sst = scol.Substring((i12 - 1) * srecwidth, spS)
                                                Dim strecss As Rectangle = New Rectangle(drec.Left, drec.Top + mdx.fot.Height * (mHoriS + 1) * (i12 - 1), drec.Width * 1.5, mdx.fot.Height + 2)
                                                ev.Graphics.DrawString(sst, mdx.fot, dbrush00, strecss)
                                                numRec = numRec + spS
                                            End If
                                        Next
                                    End If
                                End If
                                If almArr(2) = "T" Then
                                    ev.Graphics.DrawRectangle(Pens.Black, drec)
                                End If
                                If almArr(1) = "T" Then
                                    ev.Graphics.DrawLine(Pens.Black, drec.Left, drec.Top + drec.Height, drec.Left + drec.Width, drec.Top + drec.Height)
                                End If
                            End If
                        End If

                        If mdx.xl = "C" Then
                            If System.IO.File.Exists(mdx.imeph) Then

                                Dim myimage As Image = Image.FromFile(mdx.imeph)
                                ev.Graphics.DrawImage(myimage, drec)
                                myimage.Dispose()
                            End If
                        End If
                        If mdx.xl = "D" Then
                            Dim pathzp = mdx.alm
                            If pathzp.Last <> "\" Then
                                pathzp += "/"
                            End If


                            Dim filezp As String = Grid1.Cell(dyrow, mdx.cl).Text

                            Dim strphlm As String = pathzp + filezp + mdx.nyr
                            If System.IO.File.Exists(strphlm) Then
                                Dim myimage As Image = Image.FromFile(strphlm)

                                ev.Graphics.DrawImage(myimage, drec)
                                myimage.Dispose()
                            End If
                        End If


                        If mdx.xl = "E" Then
                            scol = Grid1.Cell(dyrow, mdx.cl).Text


                            Dim mystr As String = ""
                            For idrc As Integer = 1 To 6
                                If idrc <= scol.Length Then

                                    mystr = scol.Substring(idrc - 1, 1)
                                    Dim drRec As Rectangle = New Rectangle(drec.Left + (ybw + ybjg) * (idrc - 1), drec.Top, ybw, ybh)
                                    If z.Contains(mystr) Then
                                        ev.Graphics.DrawString(mystr, mdx.fot, dbrush00, drRec)
                                        ev.Graphics.DrawRectangle(Pens.Black, drRec)

                                    End If
                                End If
                            Next

                        End If

                        If mdx.xl = "F" Then
                            scol = Grid1.Cell(dyrow, mdx.cl).Text
                            If scol <> "" Then
                                Dim recBit As Bitmap = getsm(mdx.imeph, scol, drec)
                                If Not (IsNothing(recBit)) Then
                                    ev.Graphics.DrawImage(recBit, drec)
                            End If

                        End If
                    End If
                        If mdx.xl = "G" Then
                            scol = Grid1.Cell(dyrow, mdx.cl).Text
                            Dim rimg2 As Image = getewm(scol)
                            If Not (IsNothing(rimg2)) Then

                                ev.Graphics.DrawImage(rimg2, drec)
                            End If
                        End If
                    Next
                    ' Resetting to page 1 after page 3 makes the next record's set start at page
                    ' 1. The code then falls through to the row advance.
                    pm1 = True
                    pm2 = False
                    pm3 = False
                End If
            End If
                ' Reached only on the call that finishes a record's pages. dyrow runs from frow
                ' to lrow inclusive. With frow 2 and lrow 4, rows 2, 3 and 4 print, then dyrow
                ' becomes 5. Printing then stops and dyrow is reset to 2 for the next job.
                dyrow = dyrow + 1
                If dyrow < lrow + 1 Then
                    ev.HasMorePages = True
                Else
                    ev.HasMorePages = False
                    dyrow = frow
                End If
            ' This is the only place csrjstr1 appears on page 2 or page 3, because it is drawn on
            ' the last page of each record's set.
            If Not zsms1 Then ev.Graphics.DrawString(csrjstr1, fontt, dbrush, zcrec1)


        Catch x As Exception

            ' Any exception shows its message and ends this call. dyrow and the page flags keep
            ' their values, so the failing row is not advanced past.
            MsgBox(x.Message)

        End Try
    End Sub


End Class
