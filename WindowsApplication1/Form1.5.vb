' Prints one grid row per record onto pages laid out by up to three templates, and tracks the
' mouse on the template design panels. pd_PrintPage1 runs once per printed page: the flags pm1,
' pm2 and pm3 pick the current template's element list and background, then each element is drawn
' by its kind code. At the end of each page the handler moves the flags and dyrow to decide
' whether another page follows. Those flags and dyrow persist across calls, so each call resumes
' where the last one stopped. pd_endPrint moves the row range on by one after a real print, and
' the MouseMove handlers move ruler guides and size a selection rectangle while cour is set.
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub pd_PrintPage1(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Try
            Dim i1 As Int32 = 1
            Dim txt As String = ""

            Dim bbrush As New SolidBrush(Color.Blue)
            Dim font11 As New Font("宋体", 12)
            ev.Graphics.DrawString(csrjstr, font11, bbrush, zcrec)

            ' dx stays empty unless a template flag is set. Each later block assigns after the
            ' earlier ones, so if more than one flag were set, the last enabled template would
            ' win.
            Dim dx As New ArrayList

            If pm1 = True Then
                If Chebjpm1.Checked = True Then
                    If Panemb.BackgroundImage IsNot Nothing Then
                        ' The background path is kept in the panel's Tag. It is drawn only when
                        ' the panel has a background and the file exists, loaded fresh on each
                        ' page and disposed at once, and all three templates use bjrec.
                        If IO.File.Exists(Panemb.Tag) Then
                            Dim bjImage As Image
                            bjImage = Image.FromFile(Panemb.Tag)
                            ev.Graphics.DrawImage(bjImage, bjrec)
                            bjImage.Dispose()
                        End If
                    End If
                End If
                dx = dxr
            End If

            If Chemb2.Checked = True Then
                If pm2 = True Then
                    If Chebjpm2.Checked = True Then
                        If Panemb1.BackgroundImage IsNot Nothing Then
                            If IO.File.Exists(Panemb1.Tag) Then
                                Dim bjImage As Image
                                bjImage = Image.FromFile(Panemb1.Tag)
                                ev.Graphics.DrawImage(bjImage, bjrec)
                                bjImage.Dispose()
                            End If
                        End If
                    End If
                    dx = dxr1
                End If
            End If

            If Chemb3.Checked = True Then
                If pm3 = True Then
                    If Chebjpm3.Checked = True Then
                        If Panemb2.BackgroundImage IsNot Nothing Then
                            If IO.File.Exists(Panemb2.Tag) Then
                                Dim bjImage As Image
                                bjImage = Image.FromFile(Panemb2.Tag)
                                ev.Graphics.DrawImage(bjImage, bjrec)
                                bjImage.Dispose()
                            End If
                        End If
                    End If
                    dx = dxr2
                End If
            End If
            ' Each element's xl code selects how it is drawn. r1 comes from lef, top and siz, and
            ' every kind draws inside it.
            For Each dd As mydx In dx
                txt = ""
                Dim r1 As Rectangle = New Rectangle(dd.lef, dd.top, dd.siz.Width, dd.siz.Height)
                Dim bb1 As New SolidBrush(dd.cor)
                ' Kind A prints fixed text from tex. alm is split by splitgs into settings: zz(0)
                ' is a padding character, zz(1) "T" adds an underline, zz(2) "T" adds a border and
                ' zz(3) is an alignment index.
                If dd.xl = "A" Then
                    Dim zz() As String = splitgs(dd.alm)
                    Dim zz0 As String = dd.tex.Trim
                    ' andspace is applied only when the padding setting is an ASCII space or a
                    ' full-width space.
                    If zz(0) = " " Or zz(0) = "　" Then
                        zz0 = andspace(zz0, zz(0))
                    End If
                    If zz0 <> "" Then
                        ' Val returns 0 for non-numeric text. Any index outside 0 to 8 falls back
                        ' to 0, which means default layout, while 1 to 8 take vertical and
                        ' horizontal alignment from fdr; for example "3" uses fdr(3).
                        Dim fs As Int32 = Val(zz(3))
                        If fs < 0 Or fs > 8 Then
                            fs = 0
                        End If
                        If fs = 0 Then
                            ev.Graphics.DrawString(zz0, dd.fot, bb1, r1)
                        Else
                            ' NoClip lets aligned text run past r1 instead of being cut at its
                            ' edge.
                            Dim stf As New StringFormat(StringFormatFlags.NoClip)
                            stf.LineAlignment = fdr(fs).la
                            stf.Alignment = fdr(fs).a
                            ev.Graphics.DrawString(zz0, dd.fot, bb1, r1, stf)
                        End If
                        If zz(2) = "T" Then
                            ev.Graphics.DrawRectangle(Pens.Black, r1)
                        End If
                        If zz(1) = "T" Then
                            ' The underline runs along r1's bottom edge, from its left end to its
                            ' right end.
                            ev.Graphics.DrawLine(Pens.Black, r1.Left, r1.Top + r1.Height, r1.Left + r1.Width, r1.Top + r1.Height)
                        End If
                    End If
                End If
                ' Kind B prints the text of grid row dyrow, column cl. If cl is not between 1 and
                ' Cols-1, txt stays empty and nothing, not even the border, is drawn.
                If dd.xl = "B" Then
                    Dim zz() As String = splitgs(dd.alm)
                    If dd.cl > 0 And dd.cl < Grid1.Cols Then
                        txt = Grid1.Cell(dyrow, dd.cl).Text
                        ' Only nyr values from 1 to 7 pass the text through spnyr.
                        If Val(dd.nyr) > 0 And Val(dd.nyr) < 8 Then
                            txt = spnyr(txt, dd.nyr)
                        End If
                        If zz(0) = " " Or zz(0) = "　" Then
                            txt = andspace(txt, zz(0))
                        End If
                        ' zz(4) prepends that many full-width spaces. Because the loop counter is
                        ' a Double from 1, a value of "2.5" runs for 1 and 2, giving two spaces.
                        If Val(zz(4)) > 0 Then
                            For i As Double = 1 To Val(zz(4))
                                txt = "　" + txt
                            Next
                        End If
                    End If
                    If txt <> "" Then
                        Dim fs As Int32 = Val(zz(3))
                        ' zz(5) is a line spacing factor. When it is zero the text is drawn with
                        ' normal wrapping, and otherwise it is broken into lines by hand below.
                        Dim cj As Single = Val(zz(5))
                        If cj = 0 Then
                            If fs < 0 Or fs > 8 Then
                                fs = 0
                            End If
                            If fs = 0 Then
                                ev.Graphics.DrawString(txt, dd.fot, bb1, r1)
                            Else
                                Dim stf As New StringFormat(StringFormatFlags.NoClip)
                                stf.LineAlignment = fdr(fs).la
                                stf.Alignment = fdr(fs).a
                                ev.Graphics.DrawString(txt, dd.fot, bb1, r1, stf)
                            End If
                        Else
                            Dim ii1, ii2, ii3, ii4, i5, i6 As Int32
                            ii1 = 0
                            Dim sft As StringFormat = New StringFormat()
                            Dim zsize1 As Size = New Size(r1.Width, r1.Height * 20)
                            Dim zsize2 As Size = New Size(r1.Width, dd.fot.Height)

                            sft.Trimming = StringTrimming.Word

                            ' The first measurement, in a box twenty times r1's height, returns in
                            ' i6 how many lines the whole text wraps to. The second, in a
                            ' single-line box, returns in ii2 how many characters fit on one line.
                            ev.Graphics.MeasureString(txt, dd.fot, zsize1, sft, i5, i6)
                            ev.Graphics.MeasureString(txt, dd.fot, zsize2, sft, ii2, ii4)
                            ' Text that fits on one line is drawn in one call, and alignment is
                            ' not applied in this branch.
                            If i6 < 2 Then
                                ev.Graphics.DrawString(txt, dd.fot, bb1, r1)
                            Else
                                ' Each line takes the next ii2 characters, and the last line takes
                                ' the rest. For example, 25 characters with ii2 = 10 and i6 = 3
                                ' give slices 0–9, 10–19 and 20–24 (ii3 = 25 − 20 = 5).
                                For i1 = 1 To i6 Step 1
                                    ' ii1 counts the characters already drawn, so lines left over
                                    ' after the text is used up are skipped.
                                    If ii1 < txt.Length Then
                                        If ii2 * i1 > txt.Length Then
                                            ii3 = txt.Length - ii2 * (i1 - 1)
                                        Else
                                            ii3 = ii2
                                        End If
                                        Dim txt2 As String = txt.Substring((i1 - 1) * ii2, ii3)
                                        ' Each line sits fot.Height × (cj + 1) below the previous
                                        ' one, so height 16 with cj = 0.5 gives a 24-pixel pitch.
                                        ' The box is 1.5 times r1's width and one line high, so
                                        ' each slice stays on a single line.
                                        Dim r3 As Rectangle = New Rectangle(r1.Left, r1.Top + dd.fot.Height * (cj + 1) * (i1 - 1), r1.Width * 1.5, dd.fot.Height + 2)
                                        ev.Graphics.DrawString(txt2, dd.fot, bb1, r3)
                                        ii1 += ii3
                                    End If
                                Next
                            End If
                        End If
                        If zz(2) = "T" Then
                            ev.Graphics.DrawRectangle(Pens.Black, r1)
                        End If
                        If zz(1) = "T" Then
                            ev.Graphics.DrawLine(Pens.Black, r1.Left, r1.Top + r1.Height, r1.Left + r1.Width, r1.Top + r1.Height)
                        End If
                    End If
                End If
                ' Kind C draws the image file at imeph stretched to r1. When notexbk is set, a
                ' frame is drawn one pixel outside r1.
                If dd.xl = "C" Then
                    If IO.File.Exists(dd.imeph) Then
                        Dim tpp As Image
                        tpp = Image.FromFile(dd.imeph)
                        ev.Graphics.DrawImage(tpp, r1)
                        If dd.notexbk = True Then
                            Dim r2 As New Rectangle(r1.X - 1, r1.Y - 1, r1.Width + 1, r1.Height + 1)
                            ev.Graphics.DrawRectangle(Pens.Black, r2)
                        End If
                        tpp.Dispose()
                    End If
                End If
                ' Kind D builds the image path from the folder in alm, the cell text and the
                ' suffix in nyr; for example "pics", cell "A01" and ".jpg" give "pics\A01.jpg".
                If dd.xl = "D" Then
                    Dim cjpian As Int32 = dd.zpblsf
                    Dim zpfg As String = dd.alm
                    ' alm must be non-empty, since Last() needs a character. The backslash is
                    ' added only when it is missing, so a folder already ending in one is not
                    ' doubled.
                    If zpfg.Last() <> "\" Then
                        zpfg = zpfg + "\"
                    End If
                    Dim txt1 As String = Grid1.Cell(dyrow, dd.cl).Text
                    Dim txt2 As String = zpfg + txt1 + dd.nyr
                    If IO.File.Exists(txt2) Then
                        Dim im1 As Image
                        im1 = Image.FromFile(txt2)
                        If dd.notexbk = True Then
                            Dim r2 As New Rectangle(r1.X - 1, r1.Y - 1, r1.Width + 1, r1.Height + 1)
                            ev.Graphics.DrawRectangle(Pens.Black, r2)
                        End If
                        ' A zpblsf of 1 keeps the image's aspect ratio and centres it in r1, and
                        ' any other value stretches it to fill r1.
                        If cjpian = 1 Then
                            Dim kdk As Int32 = im1.Width
                            Dim khk As Int32 = im1.Height
                            Dim cwi As Int32 = 100
                            Dim chi As Int32 = 100

                            ' Compares height-to-width ratios. An image of 400×300 (0.75) in a
                            ' 200×100 box (0.5) is relatively taller, so its height becomes 100
                            ' and its width 100/300×400 ≈ 133, centred about 33 pixels in from the
                            ' left.
                            If khk / kdk >= r1.Height / r1.Width Then
                                chi = r1.Height
                                cwi = r1.Height / khk * kdk
                            Else
                                cwi = r1.Width
                                chi = r1.Width / kdk * khk
                            End If

                            Dim zr As New Rectangle(r1.X + (r1.Width - cwi) / 2, r1.Y + (r1.Height - chi) / 2, cwi, chi)
                            ev.Graphics.DrawImage(im1, zr)
                        Else
                            ev.Graphics.DrawImage(im1, r1)
                        End If
                        im1.Dispose()
                    End If
                End If
                ' Kind E spreads the first six characters of the cell, at most, over separate
                ' boxes of ybw by ybh, each ybw + ybjg further right. With ybw 20 and ybjg 5 the
                ' boxes start at offsets 0, 25, 50 and so on.
                If dd.xl = "E" Then
                    txt = Grid1.Cell(dyrow, dd.cl).Text
                    Dim txt1 As String = ""
                    For i1 = 1 To 6
                        If i1 <= txt.Length Then
                            txt1 = txt.Substring(i1 - 1, 1)
                            Dim rr As New Rectangle(r1.Left + (ybw + ybjg) * (i1 - 1), r1.Top, ybw, ybh)
                            ' Characters not contained in z leave their box empty, without even an
                            ' outline, but still keep their position.
                            If z.Contains(txt1) Then
                                ev.Graphics.DrawString(txt1, dd.fot, bb1, rr)
                                If Cheyb.Checked = True Then
                                    ev.Graphics.DrawRectangle(Pens.Black, rr)
                                End If
                            End If
                        End If
                    Next
                End If
                ' Kind F draws the bitmap getsm returns for imeph, the cell text and r1. Nothing
                ' is drawn for empty text or a Nothing result, but the frame is drawn either way.
                If dd.xl = "F" Then
                    txt = Grid1.Cell(dyrow, dd.cl).Text
                    If txt <> "" Then
                        Dim currbit As Bitmap = getsm(dd.imeph, txt, r1)
                        If Not IsNothing(currbit) Then
                            ev.Graphics.DrawImage(currbit, r1)
                            currbit.Dispose()
                        End If
                    End If
                    If dd.notexbk = True Then
                        Dim r2 As New Rectangle(r1.X - 1, r1.Y - 1, r1.Width + 1, r1.Height + 1)
                        ev.Graphics.DrawRectangle(Pens.Black, r2)
                    End If
                End If
                If dd.xl = "G" Then
                    txt = Grid1.Cell(dyrow, dd.cl).Text
                    ' Unlike kind F, the cell text is passed to getewm even when empty, and only a
                    ' Nothing result is skipped.
                    Dim zewm As Image = getewm(txt)
                    If Not IsNothing(zewm) Then
                        ev.Graphics.DrawImage(zewm, r1)
                        zewm.Dispose()
                    End If
                    If dd.notexbk = True Then
                        Dim r2 As New Rectangle(r1.X - 1, r1.Y - 1, r1.Width + 1, r1.Height + 1)
                        ev.Graphics.DrawRectangle(Pens.Black, r2)
                    End If
                End If
            Next

            ev.Graphics.DrawString(csrjstr1, font11, bbrush, zcrec1)

            ' A record can span up to three template pages. After page 1, when template 2 is
            ' enabled, the flags move to page 2 and the sub exits with HasMorePages set, before
            ' dyrow advances, so the same grid row prints again on the next template. After page
            ' 2, either page 3 follows or the cycle returns to page 1.
            If Chemb2.Checked = True Then
                If pm1 = True Then
                    pm1 = False
                    pm2 = True
                    pm3 = False
                    ev.HasMorePages = True
                    Exit Sub
                Else
                    If pm2 = True Then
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
            End If

            ' pm3 is set only in the branch above, which needs Chemb2, so template 3 prints only
            ' when template 2 is enabled too. After template 3 the cycle returns to template 1.
            If Chemb3.Checked = True Then
                If pm3 = True Then
                    pm1 = True
                    pm2 = False
                    pm3 = False
                End If
            End If

            ' The row advances only once all enabled templates of a record have printed. lrow is
            ' inclusive. After the last row, dyrow goes back to frow so a later print run starts
            ' from the first row again.
            dyrow = dyrow + 1
            ' For example, with frow 3 and lrow 5, rows 3, 4 and 5 print. After row 5, dyrow
            ' becomes 6, which is not below 6, so printing stops and dyrow is reset to 3.
            If dyrow < lrow + 1 Then
                ev.HasMorePages = True
            Else
                ev.HasMorePages = False
                dyrow = frow
            End If
            ev.Graphics.DrawString(csrjstr1, font11, bbrush, zcrec1)

        Catch ex As Exception
            ' Any error is only shown in a message box. If it happens before HasMorePages is set
            ' to True, the job ends after this page.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs only for a real print, not a preview, and only when FwTSpBut shows the same text as
    ''' oneMenuItem. It then sets both range boxes to the row after frtex, so the next run prints
    ''' exactly that row, as long as that row is below Grid1.Rows - 1. The range boxes are set
    ''' before getdycol, the grid selection and pv.Close.
    ''' </summary>
    Private Sub pd_endPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        Dim ii As Int32 = 2
        If FwTSpBut.Text = oneMenuItem.Text Then
            If pDocument.PrintController.IsPreview = False Then
                ii = Val(frtex.Text) + 1
                If ii < Grid1.Rows - 1 Then
                    frtex.Text = ii
                    lrtex.Text = ii
                    getdycol()
                    Grid1.Range(ii, 1, ii, Grid1.Cols - 1).SelectCells()
                    pv.Close()
                End If
            End If
        End If
    End Sub

    Private Sub pd_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        If pDocument.PrintController.IsPreview = False Then
        End If
    End Sub

    ''' <summary>
    ''' The guide labels follow the cursor offset by the ruler's size and move only once the cursor
    ''' is past the ruler. Lamous shows the position scaled by pw/w and ph/h, so with w = 500 and pw
    ''' = 210, e.X = 250 shows 105, and Int drops the fraction.
    ''' </summary>
    Private Sub Panemb_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panemb.MouseMove
        Dim w1 As New Point(e.X + picRulerH.Width, 0)
        Dim w2 As New Point(0, e.Y + picRulerW.Height)
        If e.X > picRulerH.Width Then
            Law.Location = w1
        End If
        If e.Y > picRulerW.Height Then
            Lah.Location = w2
        End If
        Lamous.Text = CStr(Int(e.X / w * pw)) & "," & CStr(Int(e.Y / h * ph))
        ' During a left-button drag with cour set, Rec keeps its top-left corner and its size
        ' follows the cursor. Dragging up or left of that corner gives a negative width or height.
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            If cour = True Then
                Rec.Height = e.Y - Rec.Top
                Rec.Width = e.X - Rec.Left
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as the first panel's handler, but with this panel's rulers and guides and the Recc
    ''' rectangle. It writes to the shared Lamous with the same w and h scale.
    ''' </summary>
    Private Sub Panemb1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panemb1.MouseMove
        Dim w1 As New Point(e.X + picRulerH1.Width, 0)
        Dim w2 As New Point(0, e.Y + picRulerW1.Height)
        If e.X > picRulerH1.Width Then
            Law1.Location = w1
        End If
        If e.Y > picRulerW1.Height Then
            Lah1.Location = w2
        End If
        Lamous.Text = CStr(Int(e.X / w * pw)) & "," & CStr(Int(e.Y / h * ph))
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            If cour = True Then
                Recc.Height = e.Y - Recc.Top
                Recc.Width = e.X - Recc.Left
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same again for the third panel, with its own rulers and guides and the Reccc rectangle.
    ''' </summary>
    Private Sub Panemb2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panemb2.MouseMove
        Dim w1 As New Point(e.X + picRulerH2.Width, 0)
        Dim w2 As New Point(0, e.Y + picRulerW2.Height)
        If e.X > picRulerH2.Width Then
            Law2.Location = w1
        End If
        If e.Y > picRulerW2.Height Then
            Lah2.Location = w2
        End If
        Lamous.Text = CStr(Int(e.X / w * pw)) & "," & CStr(Int(e.Y / h * ph))
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            If cour = True Then
                Reccc.Height = e.Y - Reccc.Top
                Reccc.Width = e.X - Reccc.Left
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores where the button was pressed in lx and ly.
    ''' </summary>
    Private Sub Button2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        lx = e.X
        ly = e.Y
    End Sub

    ''' <summary>
    ''' Puts the three design panels and the tab page into cross cursor mode. It sets cour so that
    ''' left-button drags in the MouseMove handlers resize the selection rectangle, and sets dxlx to
    ''' 1.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Panemb.Cursor = Cursors.Cross
        Panemb1.Cursor = Cursors.Cross
        Panemb2.Cursor = Cursors.Cross
        TabPage5.Cursor = Cursors.Cross
        cour = True
        dxlx = 1
    End Sub

    Private Sub Button3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

End Class
