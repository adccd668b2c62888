' Event handlers and helpers for the main form's printing and layout work. setpaper reads the size
' and zoom fields, resizes the three layout panels and builds a custom PaperSize. It then calls
' rulerh, rulerh1 and rulerh2, which read those panel sizes back to draw a pair of rulers for each
' panel. pinset can then replace the paper with A4 and compute the aleft or atop offset, until the
' next setpaper resets both offsets. The remaining handlers route menu commands to preview, page
' setup, clipboard, help and dialog forms, and copy a database file.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Preview depends on the active tab: tab 0 goes through printzs with "v", and any other tab
    ''' previews Grid1. Errors show as a message box instead of propagating out of the click.
    ''' </summary>
    Private Sub PrvMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrvMenuItem.Click
        Try


            If Me.TabControl1.SelectedIndex = 0 Then
                printzs("v")
            Else
                Grid1.PrintPreview()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)

        End Try

    End Sub

    Private Sub StMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StMenuItem1.Click
        Try
            ' Any exception from the grid's page setup dialog is reported to the user instead of
            ' ending the handler.
            Grid1.ShowPageSetupDialog()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub TtMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TtMenuItem.Click
        Me.Grid1.Selection.CutData()


    End Sub

    Private Sub PtMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PtMenuItem.Click
        Me.Grid1.Selection.PasteData()
    End Sub

    Private Sub TositeMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TositeMenu.Click
        shellopen("http://www.certprint-site.example")
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the form is closed, so the menu click does not return before then.
    ''' </summary>
    Private Sub ZcMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZcMenu.Click
        ZhuceForm.ShowDialog()

    End Sub

    Private Sub HelpMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpMenu.Click
        Dim sp As String
        sp = Application.StartupPath
        ' The separator is only added when it is missing, so a path that already ends in one
        ' does not get a doubled one.
        If sp.Last <> "/" Then sp = sp & "/"
        ' The help file is looked up beside the executable, so it must ship in the startup folder.
        shellopen(sp & "zsdyhelp.chm")
    End Sub

    Private Sub ATMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ATMenu.Click
        Aboutform.ShowDialog()

    End Sub

    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim result As DialogResult = Fd.ShowDialog()

    End Sub

    ''' <summary>
    ''' Copies bmzxdb.MDB from the startup folder to mybmdb.MDB in a folder the user picks. It then
    ''' opens the copy through the Jet OLE DB provider and drops its setable and bmtb tables.
    ''' </summary>
    Private Sub dbcopy()

        Dim oc As OleDb.OleDbConnection
        Dim ock As OleDb.OleDbCommand


        Dim execount As Integer
        Dim zyfile As String = ""
        Dim mygfile As String = ""
        Dim sqlg As String = ""
        Dim scy As String
        scy = Application.StartupPath
        If scy.Last <> "\" Then scy = scy & "\"
        zyfile = scy & "bmzxdb.MDB"
        dailog.ShowDialog()
        ' If no folder is chosen, mygfile stays empty and File.Copy throws. The empty Catch then
        ' absorbs this, so nothing is opened or dropped.
        If dailog.SelectedPath <> "" Then
            mygfile = dailog.SelectedPath
            If mygfile.Last <> "\" Then mygfile = mygfile & "\"
            mygfile = mygfile & "mybmdb.MDB"
        End If
        Try
            ' File.Copy without an overwrite flag throws when mybmdb.MDB already exists in the
            ' chosen folder, so an earlier copy is never replaced.
            System.IO.File.Copy(zyfile, mygfile)

            Dim connStr As String
            connStr = ""
            connStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mygfile

            oc = New OleDb.OleDbConnection(connStr)
            oc.Open()

            sqlg = "Drop table setable"

            ock = New OleDb.OleDbCommand(sqlg, oc)
            ' Each DROP runs on the same open connection in order. If the first fails, the Catch
            ' is entered and the second is not attempted.
            execount = ock.ExecuteNonQuery()
            sqlg = "Drop table bmtb"

            ock = New OleDb.OleDbCommand(sqlg, oc)
            execount = ock.ExecuteNonQuery()

            oc.Close()
            ock.Dispose()

        Catch ex As Exception
        Finally
            ' The Finally repeats the close and dispose so the connection and command are released
            ' even when a step above throws.
            If oc IsNot Nothing AndAlso oc.State = ConnectionState.Open Then
                oc.Close()
            End If
            If ock IsNot Nothing Then
                ock.Dispose()
            End If

        End Try



    End Sub


    ''' <summary>
    ''' Draws the horizontal and vertical rulers for Panemb, ticked once per size unit. Because
    ''' setpaper makes the panel 4 * bmzoom pixels per unit, w1 and h1 come out to that same scale.
    ''' For example, Texw 90 at zoom 1.5 gives a 540-pixel panel, so w1 = 540 / 90 = 6 pixels per
    ''' tick.
    ''' </summary>
    Private Sub rulerh()

        Dim jw, jh As Double

        ' The ruler strips are stretched to match the panel first, because the tick spacing and
        ' bitmap size are taken from them.
        Me.picRulerW.Width = Me.Panemb.Width

        Me.picRulerH.Height = Me.Panemb.Height
        Dim pbm, pbmh As Bitmap
        Dim pg, pgh As Graphics
        Dim x As Single
        Dim y As Single
        Dim pnw As Pen
        Dim l As Font
        Dim sb As SolidBrush

        Dim w1 As Single
        Dim h1 As Single
        Dim i3 As Single
        Dim i5 As Single
        Dim i0 As Single
        Dim i3t As Single
        Dim i3b As Single
        Dim ih As Single
        Dim i5t As Single
        Dim i5b As Single
        Dim hbm As Single
        Dim wbm As Single
        wbm = Val(Me.Texw.Text)
        hbm = Val(Me.Texh.Text)
        If Me.Radhx.Checked = True Then
            wbm = Val(Me.Texw.Text)
            hbm = Val(Me.Texh.Text)
        Else
            wbm = Val(Me.Texw.Text)
            hbm = Val(Me.Texh.Text)
        End If
        w1 = Me.picRulerW.Width / Val(wbm)
        h1 = Me.Panemb.Height / Val(hbm)
        pnw = New Pen(Color.Blue)
        l = New Font("Arial", 7)
        sb = New SolidBrush(Color.Black)
        ' The picTemp boxes take the ruler sizes so their height and width can set the tick
        ' proportions used below.
        Me.picTempw.Size = Me.picRulerW.Size()
        Me.picTemph.Size = Me.picRulerH.Size()
        pbm = New Bitmap(Me.picRulerW.Width, Me.picRulerW.Height)
        pbmh = New Bitmap(Me.picRulerH.Width, Me.picRulerH.Height)
        pg = Graphics.FromImage(pbm)
        pgh = Graphics.FromImage(pbmh)

        ' Ticks are drawn inward from both edges, leaving the middle free for labels. Every fifth
        ' tick reaches a third of the strip from each side, and the others a fifth. For a 30-pixel
        ' strip, long ticks run 0 to 10 and 20 to 30, and short ones 0 to 6 and 24 to 30.
        i3 = Me.picTempw.Height / 3
        i5 = Me.picTempw.Height / 5
        i0 = 0
        i3t = i3
        i3b = i3 * 2
        ih = Me.picTempw.Height
        i5t = i5
        i5b = i5 * 4
        y = 0
        ' The loop runs from 0 to the entered width inclusive, so 90 units draws 91 ticks, the
        ' last at the panel's right edge.
        For jw = 0 To Val(wbm)
            y = jw * w1
            If jw Mod 5 = 0 Then
                pg.DrawLine(pnw, y, i0, y, i3t)
                pg.DrawLine(pnw, y, i3b, y, ih)
            Else
                pg.DrawLine(pnw, y, i0, y, i5t)
                pg.DrawLine(pnw, y, i5b, y, ih)
            End If
            ' Every tenth tick is labelled with its count divided by ten, e.g. tick 20 shows "2".
            ' The label is measured so it can be centred on the tick.
            If jw Mod 10 = 0 Then
                Dim s As SizeF = pg.MeasureString((jw / 10), l)
                ' The zero label starts at the tick instead of centring on it, so half of it is
                ' not cut off at the left edge of the bitmap.
                If jw = 0 Then
                    Dim r1 As New RectangleF(y, (Me.picTempw.Height - l.Height) / 2, s.Width, s.Height)
                    pg.DrawString(jw / 10, l, sb, r1)
                Else
                    Dim r As New RectangleF(y - (s.Width / 2), (Me.picTempw.Height - l.Height) / 2, s.Width, s.Height)
                    pg.DrawString(jw / 10, l, sb, r)
                End If
            End If

        Next
        ' The finished bitmap is kept in teigw as well as shown in the ruler control.
        Me.teigw = pbm
        picRulerW.Image = Me.teigw
        Dim i3w As Single
        Dim i5w As Single
        Dim i0w As Single
        Dim i3tw As Single
        Dim i3bw As Single
        Dim iw As Single
        Dim i5tw As Single
        Dim i5bw As Single

        ' The vertical ruler uses the same one-third and one-fifth proportions, measured across
        ' the width of picTemph instead of a height.
        i3w = Me.picTemph.Width / 3
        i5w = Me.picTemph.Width / 5
        i0w = 0
        i3tw = i3w
        i3bw = i3w * 2
        iw = Me.picTemph.Width
        i5tw = i5w
        i5bw = i5w * 4

        x = 0
        For jh = 0 To Val(hbm)
            x = jh * h1
            If jh Mod 5 = 0 Then
                pgh.DrawLine(pnw, i0w, x, i3tw, x)
                pgh.DrawLine(pnw, i3bw, x, iw, x)
            Else
                pgh.DrawLine(pnw, i0w, x, i5tw, x)
                pgh.DrawLine(pnw, i5bw, x, iw, x)
            End If
            If jh Mod 10 = 0 Then
                Dim s1 As SizeF = pgh.MeasureString((jh / 10), l)

                ' The zero label's top is placed at the tick instead of centring on it, so it
                ' stays inside the top edge.
                If jh = 0 Then
                    Dim r1 As New RectangleF((Me.picTemph.Width - l.Height) / 2, x, s1.Width, s1.Height)
                    pgh.DrawString(jh / 10, l, sb, r1)
                Else
                    Dim r As New RectangleF((Me.picTemph.Width - s1.Width) / 2, x - (s1.Height / 2), s1.Width, s1.Height)
                    pgh.DrawString(jh / 10, l, sb, r)
                End If
            End If
        Next

        ' The vertical bitmap is kept in teigh, mirroring teigw for the horizontal ruler.
        Me.teigh = pbmh
        Me.picRulerH.Image = Me.teigh

    End Sub
    ''' <summary>
    ''' Same ruler drawing as rulerh, but sized from Panemb1 and written to the picRulerW1,
    ''' picRulerH1, teigw1 and teigh1 members. The unit count still comes from the shared Texw and
    ''' Texh fields, so all three panels get the same scale.
    ''' </summary>
    Private Sub rulerh1()

        Dim jw, jh As Double

        Me.picRulerW1.Width = Me.Panemb1.Width

        Me.picRulerH1.Height = Me.Panemb1.Height
        Dim pbm, pbmh As Bitmap
        Dim pg, pgh As Graphics
        Dim x As Single
        Dim y As Single
        Dim pnw As Pen
        Dim l As Font
        Dim sb As SolidBrush

        Dim w1 As Single
        Dim h1 As Single
        Dim i3 As Single
        Dim i5 As Single
        Dim i0 As Single
        Dim i3t As Single
        Dim i3b As Single
        Dim ih As Single
        Dim i5t As Single
        Dim i5b As Single
        Dim hbm As Single
        Dim wbm As Single
        wbm = Val(Me.Texw.Text)
        hbm = Val(Me.Texh.Text)
        If Me.Radhx.Checked = True Then
            wbm = Val(Me.Texw.Text)
            hbm = Val(Me.Texh.Text)
        Else
            wbm = Val(Me.Texw.Text)
            hbm = Val(Me.Texh.Text)
        End If
        ' With the panel at 4 * bmzoom pixels per unit, this gives the same spacing as rulerh when
        ' the zoom is unchanged.
        w1 = Me.picRulerW1.Width / Val(wbm)
        h1 = Me.Panemb1.Height / Val(hbm)
        pnw = New Pen(Color.Blue)
        l = New Font("Arial", 7)
        sb = New SolidBrush(Color.Black)
        Me.picTempw1.Size = Me.picRulerW1.Size()
        Me.picTemph1.Size = Me.picRulerH1.Size()
        pbm = New Bitmap(Me.picRulerW1.Width, Me.picRulerW1.Height)
        pbmh = New Bitmap(Me.picRulerH1.Width, Me.picRulerH1.Height)
        pg = Graphics.FromImage(pbm)
        pgh = Graphics.FromImage(pbmh)

        i3 = Me.picTempw1.Height / 3
        i5 = Me.picTempw1.Height / 5
        i0 = 0
        i3t = i3
        i3b = i3 * 2
        ih = Me.picTempw1.Height
        i5t = i5
        i5b = i5 * 4
        y = 0
        For jw = 0 To Val(wbm)
            y = jw * w1
            If jw Mod 5 = 0 Then
                pg.DrawLine(pnw, y, i0, y, i3t)
                pg.DrawLine(pnw, y, i3b, y, ih)
            Else
                pg.DrawLine(pnw, y, i0, y, i5t)
                pg.DrawLine(pnw, y, i5b, y, ih)
            End If
            If jw Mod 10 = 0 Then
                Dim s As SizeF = pg.MeasureString((jw / 10), l)
                If jw = 0 Then
                    Dim r1 As New RectangleF(y, (Me.picTempw1.Height - l.Height) / 2, s.Width, s.Height)
                    pg.DrawString(jw / 10, l, sb, r1)
                Else
                    Dim r As New RectangleF(y - (s.Width / 2), (Me.picTempw1.Height - l.Height) / 2, s.Width, s.Height)
                    pg.DrawString(jw / 10, l, sb, r)
                End If
            End If

        Next
        ' Stored separately from teigw so each panel keeps its own ruler images.
        Me.teigw1 = pbm
        picRulerW1.Image = Me.teigw1
        Dim i3w As Single
        Dim i5w As Single
        Dim i0w As Single
        Dim i3tw As Single
        Dim i3bw As Single
        Dim iw As Single
        Dim i5tw As Single
        Dim i5bw As Single

        i3w = Me.picTemph1.Width / 3
        i5w = Me.picTemph1.Width / 5
        i0w = 0
        i3tw = i3w
        i3bw = i3w * 2
        iw = Me.picTemph1.Width
        i5tw = i5w
        i5bw = i5w * 4

        x = 0
        For jh = 0 To Val(hbm)
            x = jh * h1
            If jh Mod 5 = 0 Then
                pgh.DrawLine(pnw, i0w, x, i3tw, x)
                pgh.DrawLine(pnw, i3bw, x, iw, x)
            Else
                pgh.DrawLine(pnw, i0w, x, i5tw, x)
                pgh.DrawLine(pnw, i5bw, x, iw, x)
            End If
            If jh Mod 10 = 0 Then
                Dim s1 As SizeF = pgh.MeasureString((jh / 10), l)

                If jh = 0 Then
                    Dim r1 As New RectangleF((Me.picTemph1.Width - l.Height) / 2, x, s1.Width, s1.Height)
                    pgh.DrawString(jh / 10, l, sb, r1)
                Else
                    Dim r As New RectangleF((Me.picTemph1.Width - s1.Width) / 2, x - (s1.Height / 2), s1.Width, s1.Height)
                    pgh.DrawString(jh / 10, l, sb, r)
                End If
            End If
        Next

        Me.teigh1 = pbmh
        Me.picRulerH1.Image = Me.teigh1

    End Sub
    ''' <summary>
    ''' Third copy of the ruler drawing, driven by Panemb2 and storing into teigw2 and teigh2. A
    ''' change to the tick rules has to be made in all three routines to keep the rulers consistent.
    ''' </summary>
    Private Sub rulerh2()

        Dim jw, jh As Double

        Me.picRulerW2.Width = Me.Panemb2.Width

        Me.picRulerH2.Height = Me.Panemb2.Height
        Dim pbm, pbmh As Bitmap
        Dim pg, pgh As Graphics
        Dim x As Single
        Dim y As Single
        Dim pnw As Pen
        Dim l As Font
        Dim sb As SolidBrush

        Dim w1 As Single
        Dim h1 As Single
        Dim i3 As Single
        Dim i5 As Single
        Dim i0 As Single
        Dim i3t As Single
        Dim i3b As Single
        Dim ih As Single
        Dim i5t As Single
        Dim i5b As Single
        Dim hbm As Single
        Dim wbm As Single
        wbm = Val(Me.Texw.Text)
        hbm = Val(Me.Texh.Text)
        If Me.Radhx.Checked = True Then
            wbm = Val(Me.Texw.Text)
            hbm = Val(Me.Texh.Text)
        Else
            wbm = Val(Me.Texw.Text)
            hbm = Val(Me.Texh.Text)
        End If
        ' The divisor is the same entered width used by the other two routines, so only the
        ' panel's pixel size can differ here.
        w1 = Me.picRulerW2.Width / Val(wbm)
        h1 = Me.Panemb2.Height / Val(hbm)
        pnw = New Pen(Color.Blue)
        l = New Font("Arial", 7)
        sb = New SolidBrush(Color.Black)
        Me.picTempw2.Size = Me.picRulerW2.Size()
        Me.picTemph2.Size = Me.picRulerH2.Size()
        pbm = New Bitmap(Me.picRulerW2.Width, Me.picRulerW2.Height)
        pbmh = New Bitmap(Me.picRulerH2.Width, Me.picRulerH2.Height)
        pg = Graphics.FromImage(pbm)
        pgh = Graphics.FromImage(pbmh)

        i3 = Me.picTempw2.Height / 3
        i5 = Me.picTempw2.Height / 5
        i0 = 0
        i3t = i3
        i3b = i3 * 2
        ih = Me.picTempw2.Height
        i5t = i5
        i5b = i5 * 4
        y = 0
        For jw = 0 To Val(wbm)
            y = jw * w1
            If jw Mod 5 = 0 Then
                pg.DrawLine(pnw, y, i0, y, i3t)
                pg.DrawLine(pnw, y, i3b, y, ih)
            Else
                pg.DrawLine(pnw, y, i0, y, i5t)
                pg.DrawLine(pnw, y, i5b, y, ih)
            End If
            If jw Mod 10 = 0 Then
                Dim s As SizeF = pg.MeasureString((jw / 10), l)
                If jw = 0 Then
                    Dim r1 As New RectangleF(y, (Me.picTempw2.Height - l.Height) / 2, s.Width, s.Height)
                    pg.DrawString(jw / 10, l, sb, r1)
                Else
                    Dim r As New RectangleF(y - (s.Width / 2), (Me.picTempw2.Height - l.Height) / 2, s.Width, s.Height)
                    pg.DrawString(jw / 10, l, sb, r)
                End If
            End If

        Next
        Me.teigw2 = pbm
        picRulerW2.Image = Me.teigw2
        Dim i3w As Single
        Dim i5w As Single
        Dim i0w As Single
        Dim i3tw As Single
        Dim i3bw As Single
        Dim iw As Single
        Dim i5tw As Single
        Dim i5bw As Single

        i3w = Me.picTemph2.Width / 3
        i5w = Me.picTemph2.Width / 5
        i0w = 0
        i3tw = i3w
        i3bw = i3w * 2
        iw = Me.picTemph2.Width
        i5tw = i5w
        i5bw = i5w * 4

        x = 0
        For jh = 0 To Val(hbm)
            x = jh * h1
            If jh Mod 5 = 0 Then
                pgh.DrawLine(pnw, i0w, x, i3tw, x)
                pgh.DrawLine(pnw, i3bw, x, iw, x)
            Else
                pgh.DrawLine(pnw, i0w, x, i5tw, x)
                pgh.DrawLine(pnw, i5bw, x, iw, x)
            End If
            If jh Mod 10 = 0 Then
                Dim s1 As SizeF = pgh.MeasureString((jh / 10), l)

                If jh = 0 Then
                    Dim r1 As New RectangleF((Me.picTemph2.Width - l.Height) / 2, x, s1.Width, s1.Height)
                    pgh.DrawString(jh / 10, l, sb, r1)
                Else
                    Dim r As New RectangleF((Me.picTemph2.Width - s1.Width) / 2, x - (s1.Height / 2), s1.Width, s1.Height)
                    pgh.DrawString(jh / 10, l, sb, r)
                End If
            End If
        Next

        Me.teigh2 = pbmh
        Me.picRulerH2.Image = Me.teigh2

    End Sub

    ''' <summary>
    ''' Switches printing to A4 paper and asks how the printer holds the card. From the answer it
    ''' computes one edge offset for placing the custom-size content on the A4 sheet. Nothing
    ''' changes when no printer is installed or the printer settings are not valid.
    ''' </summary>
    Private Sub pinset()
        LabA4.Text = ""
        If System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count > 0 Then

            If ps.PrinterSettings.IsValid Then
                ' Uses the first size the printer reports as A4, by kind or, where the printer
                ' system gives no kind, by name.
                For Each paperSize As System.Drawing.Printing.PaperSize In ps.PrinterSettings.PaperSizes
                    If paperSize.Kind = System.Drawing.Printing.PaperKind.A4 Or paperSize.PaperName = "A4" Then
                        myPaperSize = paperSize
                        Exit For

                    End If
                Next


                ' The prompt asks for the feed style: 1 for centred, 2 for one side and 3 for the
                ' other, with 2 as the default answer.
                Dim result As String
                Dim sshow As String = "A4模拟打印" & hcf & hcf & _
                "这是在纸张设置及打印机进纸方式正确的情况下，打印仍位置出现大的偏差（2cm以上）而采取的一种方式" & hcf & hcf & _
                "请输入你的打印机夹卡纸形式" & hcf & _
                 "1--两边向中间卡纸  2--从右向左  3 --从左向右"
                result = InputBox(sshow, "A4模拟打印", 2)


                ' Cancelling the input box returns an empty string, which leaves the paper and
                ' offsets untouched.
                If result = "" Then
                    Exit Sub
                End If
                perp = result
                If perp > 3 Or perp < 1 Then
                    MsgBox("请输入1--3的数字")
                    Exit Sub

                End If
                ' If no A4 entry was found above, myPaperSize still holds its earlier value,
                ' normally the custom size from setpaper.
                ps.PaperSize = myPaperSize
                ps.Landscape = Me.Radhx.Checked
                ' Landscape layouts get a top offset and portrait layouts a left offset. mmti is
                ' the same factor setpaper uses to turn the entered sizes into PaperSize units, so
                ' both sides of the subtraction share units. With perp 1 the content is centred:
                ' A4 width 827 and content 340 give (827 - 340) / 2 = 243.5.
                If Me.Radhx.Checked = True Then

                    If perp = 1 Then
                        atop = (myPaperSize.Width - (ph * mmti)) / 2
                    End If
                    If perp = 2 Then
                        atop = 0
                    End If
                    ' Feed style 3 pushes the content to the far edge, leaving the whole
                    ' difference before it, e.g. 827 - 340 = 487.
                    If perp = 3 Then
                        atop = myPaperSize.Width - (ph * mmti)
                    End If


                End If
                If Me.Radhx.Checked = False Then

                    If perp = 1 Then
                        aleft = (myPaperSize.Width - (pw * mmti)) / 2
                    End If
                    If perp = 2 Then
                        aleft = 0
                    End If
                    If perp = 3 Then
                        aleft = myPaperSize.Width - (pw * mmti)
                    End If


                End If
                ' The A4 label shows that the A4 mode is active. setpaper clears it again.
                Me.LabA4.Text = "A4"

            End If
        End If

    End Sub

    ''' <summary>
    ''' Refuses to preview when the system lists no printers, since the preview needs printer
    ''' settings to lay out pDocument.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count = 0 Then
            System.Windows.Forms.MessageBox.Show("没找到打印机")
            Exit Sub
        End If

        PrintPreviewDialog1.Document = pDocument
        PrintPreviewDialog1.ShowDialog()

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on the button being unchecked, so the picture is swapped only for
    ''' the one that becomes checked.
    ''' </summary>
    Private Sub Radzx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radzx.CheckedChanged
        If Me.Radzx.Checked = True Then
            Me.PictureBox1.BackgroundImage = My.Resources.zxpaper
        End If
    End Sub

    Private Sub Radhx_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radhx.CheckedChanged
        If Me.Radhx.Checked = True Then
            Me.PictureBox1.BackgroundImage = My.Resources.hxpaper
        End If
    End Sub

    Private Sub Bupaok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bupaok.Click
        Dim zo As Single
        ' CSng raises an exception on a zoom entry that is not a number, and this handler does not
        ' catch it.
        zo = CSng(Me.Comzoom.Text)
        setpaper(zo)
    End Sub
    ''' <summary>
    ''' Applies a size and zoom to the layout. The entered height and width, in units, become pixel
    ''' sizes at 4 pixels per unit times the zoom. For example, width 90 and height 54 at zoom 1.5
    ''' give a 540 by 324 panel.
    ''' </summary>
    Public Sub setpaper(ByVal zo As Single)
        bmzoom = zo
        h = Val(Me.Texh.Text) * 4 * bmzoom
        w = Val(Me.Texw.Text) * 4 * bmzoom
        ph = Val(Me.Texh.Text)
        pw = Val(Me.Texw.Text)
        Dim sw As Single
        Dim sh As Single
        Dim sis As New Size(w, h)
        ' All three panels get the same size in both orientations. Only the sw and sh pair used
        ' for the paper swaps with the orientation.
        If Me.Radhx.Checked = True Then
            Me.Panemb.Size = sis
            Me.Panemb1.Size = sis
            Me.Panemb2.Size = sis

            sw = pw
            sh = ph
        Else
            Me.Panemb.Size = sis
            Me.Panemb1.Size = sis
            Me.Panemb2.Size = sis
            sw = ph
            sh = pw
        End If
        ps.Landscape = Me.Radhx.Checked
        ' PaperSize takes width then height, so landscape yields paper ph wide and pw tall, and
        ' portrait yields pw wide and ph tall. Each value is scaled by mmti.
        myPaperSize = New System.Drawing.Printing.PaperSize("自定义", sh * mmti, sw * mmti)
        ps.PaperSize = myPaperSize


        ' Resetting the offsets and the A4 label undoes any earlier pinset, so A4 placement must
        ' be redone after every size change.
        aleft = 0
        atop = 0
        Me.LabA4.Text = ""
        ' The rulers are redrawn last because they read the panel sizes set above.
        rulerh()
        rulerh1()
        rulerh2()
    End Sub

    ''' <summary>
    ''' The chosen printer is applied to pDocument only when the dialog is confirmed with OK.
    ''' Cancelling keeps the previous settings.
    ''' </summary>
    Private Sub pvv_NButtonClick() Handles pvv.NButtonClick
        Dim dialog As New PrintDialog()
        Dim dr As DialogResult = dialog.ShowDialog()
        If dr = System.Windows.Forms.DialogResult.OK Then
            pDocument.PrinterSettings = dialog.PrinterSettings
        End If
    End Sub

End Class
