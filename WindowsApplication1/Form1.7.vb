' Selects and edits one layout object on the template panels. A mouse-down on an object makes it
' the active control ACrol, puts a small marker above it and loads its position, size, font and
' kind-specific settings into the editor. The kind comes from whodx applied to the Tag, and the
' text format flags are packed into AccessibleDescription. Position and size edits from the text
' fields and the arrow buttons go through the pixel/millimetre helpers and are written back to
' ACrol. The insert buttons only set a cross cursor and leave the pending mode in cour and dxlx,
' while opening a spreadsheet binds it to Grid1 and fills the column pickers from its header row.
Imports System.Drawing.Printing
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    '当前控件按下拉起
#Region "设置边框"
    ''' <summary>
    ''' Shared mouse-down handler for placed objects. It stores the press offset in lx/ly and the
    ''' sender as ACrol, then fills the editor fields for any mouse button. Only a left press shows
    ''' a marker, and the marker used (Rec1, Recc1 or Reccc1) follows the selected tab of
    ''' TabControl2.
    ''' </summary>
    Public Sub downbut(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        lx = e.X
        ly = e.Y
        ' DirectCast throws if the sender is not a Control, so only controls should be wired to
        ' this handler.
        ACrol = DirectCast(sender, Control)
        If e.Button = MouseButtons.Left Then
            If TabControl2.SelectedIndex = 0 Then
                Rec1.Width = 6
                Rec1.Height = 6
                Rec1.Left = ACrol.Left
                ' Subtracting the marker height puts it directly above the top-left corner; a
                ' control at Top 50 gets a marker at Top 44.
                Rec1.Top = ACrol.Top - Rec1.Height
                Rec1.Visible = True
            ElseIf TabControl2.SelectedIndex = 1 Then
                Recc1.Width = 6
                Recc1.Height = 6
                Recc1.Left = ACrol.Left
                Recc1.Top = ACrol.Top - Recc1.Height
                Recc1.Visible = True
            Else
                Reccc1.Width = 6
                Reccc1.Height = 6
                Reccc1.Left = ACrol.Left
                Reccc1.Top = ACrol.Top - Reccc1.Height
                Reccc1.Visible = True
            End If
        End If
        ' Position and size are shown in millimetres. The X and Y helpers use the same formula, so
        ' both axes share one scale.
        Texleft.Text = xstommX(ACrol.Left)
        Textop.Text = xstommY(ACrol.Top)
        STexw.Text = xstommX(ACrol.Width)
        STexh.Text = xstommX(ACrol.Height)
        Slfsize.Text = ACrol.Font.Size
        Slfsay.Text = ACrol.Font.Name

        ' acdxscx/acdxscy keep the position the object had when it was pressed.
        acdxscx = ACrol.Left
        acdxscy = ACrol.Top
        TBshsj.ForeColor = ACrol.ForeColor
        Dim str As String = whodx(ACrol.Tag)
        ' Every kind-specific group is first disabled or cleared, so each branch below only turns
        ' on what its kind uses. bo ends up True only for kinds A and B.
        Gropic.Enabled = False
        Gropho.Enabled = False
        TButLdq.Checked = False
        TButCdq.Checked = False
        Grodatesp.Enabled = False
        TButuline.Checked = False
        Dim bo As Boolean = False
        If str = "A" Then
            Labdxxx.Text = "固定文本 " & ACrol.Tag
            bo = True
            ' AccessibleDescription is split into fields: 0 goes to diszjj1, 1 and 2 are "T" flags
            ' for underline and bkButton, and 3 is an alignment image index. Each field is read
            ' only if the list is long enough, so a short list leaves the remaining controls as
            ' reset above.
            Dim typ() As String = splitgs(ACrol.AccessibleDescription)
            If typ.GetLength(0) > 0 Then diszjj1(typ(0))
            If typ.GetLength(0) > 1 Then
                If typ(1) = "T" Then TButuline.Checked = True Else TButuline.Checked = False
            End If
            If typ.GetLength(0) > 2 Then
                If typ(2) = "T" Then bkButton.Checked = True Else bkButton.Checked = False
            End If

            If typ.GetLength(0) > 3 Then
                Dim idx As Integer = Val(typ(3))
                ' Val gives 0 for non-numeric text, and any index outside 0..8 falls back to 0;
                ' "12" selects the first dropdown image.
                If idx > 8 Or idx < 0 Then idx = 0
                DqButton.Image = DqButton.DropDownItems(idx).Image
            End If
        ElseIf str = "B" Then
            Grodatesp.Enabled = True
            Labdxxx.Text = "填充文本 " & ACrol.Tag
            bo = True
            ' AccessibleName holds the Comdasp index. The test is strictly greater than 0, so 0,
            ' negative or out-of-range values leave the current selection as it is.
            If Val(ACrol.AccessibleName) > 0 And Val(ACrol.AccessibleName) < Comdasp.Items.Count Then Comdasp.SelectedIndex = Val(ACrol.AccessibleName)
            Dim typ() As String = splitgs(ACrol.AccessibleDescription)
            If typ.GetLength(0) > 0 Then diszjj1(typ(0))
            If typ.GetLength(0) > 1 Then
                If typ(1) = "T" Then TButuline.Checked = True Else TButuline.Checked = False
            End If
            If typ.GetLength(0) > 2 Then
                If typ(2) = "T" Then bkButton.Checked = True Else bkButton.Checked = False
            End If

            If typ.GetLength(0) > 3 Then
                Dim idx As Integer = Val(typ(3))
                If idx > 8 Or idx < 0 Then idx = 0
                DqButton.Image = DqButton.DropDownItems(idx).Image
            End If
            ' Fields 4 and 5 are numbers. Zero, negative or non-numeric values clear the box
            ' instead of showing 0.
            If typ.GetLength(0) > 4 Then
                Dim ss As Single = Val(typ(4))
                If ss > 0 Then TBshsj.Text = ss Else TBshsj.Text = ""
            End If
            If typ.GetLength(0) > 5 Then
                Dim ss As Single = Val(typ(5))
                If ss > 0 Then TButhjj.Text = ss Else TButhjj.Text = ""
            End If
            TabControl4.SelectedIndex = 0
        ElseIf str = "C" Then
            Gropic.Enabled = True
            Labdxxx.Text = "图片 " & ACrol.Tag
            TabControl4.SelectedIndex = 2
            ' For pictures and photos, the control's TabStop holds the bkButton state and an
            ' AccessibleRole of TitleBar holds the Checphzdsf state.
            bkButton.Checked = ACrol.TabStop
            Checphzdsf.Checked = (ACrol.AccessibleRole = AccessibleRole.TitleBar)

        ElseIf str = "D" Then
            Gropho.Enabled = True
            Labdxxx.Text = "照片 " & ACrol.Tag
            ' The photo's AccessibleDescription and AccessibleName are shown unchanged in Texphdir
            ' and Comkzm.
            Texphdir.Text = ACrol.AccessibleDescription
            Comkzm.Text = ACrol.AccessibleName
            If ACrol.Tag <> "" Then
                ' Comcol starts with a blank entry, so its index equals the grid column number
                ' returned by dxindex. The value is applied only within the list bounds.
                If dxindex(ACrol.Tag) > -1 And dxindex(ACrol.Tag) < Comcol.Items.Count Then Comcol.SelectedIndex = dxindex(ACrol.Tag)
            End If

            TabControl4.SelectedIndex = 1
            bkButton.Checked = ACrol.TabStop
            Checphzdsf.Checked = (ACrol.AccessibleRole = AccessibleRole.TitleBar)
        ElseIf str = "E" Then
            Labdxxx.Text = "邮政编码 " & ACrol.Tag
        ElseIf str = "F" Then
            Labdxxx.Text = "条形码 " & ACrol.Tag
            TabControl4.SelectedIndex = 3
            ' donclik is held True only while the barcode settings are loaded into the controls,
            ' and cleared right after.
            donclik = True
            addtsm(ACrol.AccessibleDescription)
            If ACrol.Tag <> "" Then
                ' Combsetdat has no leading blank entry, hence the -1; dxindex 3 selects
                ' Combsetdat item 2, the same header as Comcol item 3. The bound is checked
                ' against Comcol's count.
                If dxindex(ACrol.Tag) > -1 And dxindex(ACrol.Tag) < Comcol.Items.Count Then Combsetdat.SelectedIndex = dxindex(ACrol.Tag) - 1
            End If
            bkButton.Checked = ACrol.TabStop
            donclik = False
        ElseIf str = "G" Then
            Labdxxx.Text = "二维码 " & ACrol.Tag
            TabControl4.SelectedIndex = 4

            ' Label20 shows the header text in row 1 of the grid column linked to this code
            ' object.
            Label20.Text = Grid1.Cell(1, Val(dxindex(ACrol.Tag))).Text
            bkButton.Checked = ACrol.TabStop
        Else
            Labdxxx.Text = "对象错误！"
        End If
        barfont(bo)
    End Sub
#End Region
    '字体组可用状态
    Sub barfont(ByVal f As Boolean)
        Slfont.Enabled = f
        TButI.Enabled = f
        TButuline.Enabled = f
        TButB.Enabled = f
        TBshsj.Enabled = f
        zjjtsm.Enabled = f
        DqButton.Enabled = f
        TButhjj.Enabled = f

    End Sub
    '取消边框
    Sub norecbut(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only the first marker is hidden; Recc1 and Reccc1 are left as they are.
        Rec1.Visible = False
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Rec1.Left = 300
        Rec1.Top = 300

    End Sub

    Private Sub Textop_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Textop.Leave
        topleft()
    End Sub

    Private Sub Texleft_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Texleft.Leave
        topleft()
    End Sub
#Region "像素和毫米转换"
    ''' <summary>
    ''' Converts pixels to millimetres as x / w * pw, truncated by Int. With w = 800 and pw = 200,
    ''' 100 px gives 25. Truncation means a pixel-to-mm-to-pixel round trip can lose up to one unit.
    ''' </summary>
    Private Function xstommX(ByVal x As Single)
        Return Int((x / w) * pw)
    End Function
    Private Function xstommY(ByVal y As Single)
        Return Int((y / w) * pw)
    End Function
    ''' <summary>
    ''' Inverse of xstommX with the same scale; 25 mm with w = 800 and pw = 200 gives 100 px.
    ''' </summary>
    Private Function mmtoxsX(ByVal mmx As Single)
        Return Int((mmx * w) / pw)
    End Function
    Private Function mmtoxsY(ByVal mmy As Single)
        Return Int((mmy * w) / pw)
    End Function
#End Region
    Private Sub Rec1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rec1.Click
        Rec1.Left = 0

        Rec1.Visible = False
    End Sub

    Private Sub Rec1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Rec1.MouseMove
 
    End Sub
    ''' <summary>
    ''' Applies the typed millimetre position only when both values are positive and below pw/ph.
    ''' Otherwise ACrol does not move and the fields keep what was typed.
    ''' </summary>
    Private Sub topleft()
        Dim xxx As Integer = Val(Texleft.Text)
        Dim yyy As Integer = Val(Textop.Text)
        If xxx <= 0 Then
 
        ElseIf yyy <= 0 Then

        ElseIf xxx < pw And yyy < ph Then
            ACrol.Left = mmtoxsX(xxx)
            ACrol.Top = mmtoxsY(yyy)
        End If
    End Sub
    ''' <summary>
    ''' Moves by x millimetres, converted to pixels. The move is accepted only if the new Left is
    ''' above 0 and the right edge stays below w. With w = 800 and pw = 200, x = -3 from Left 10
    ''' gives kd = -2, so it returns without refreshing the fields. Any error, such as ACrol being
    ''' Nothing, is swallowed.
    ''' </summary>
    Private Sub toleft(ByVal x As Single)
        Try
            Dim kd As Integer = (ACrol.Left + mmtoxsX(x))
            If kd < 0 Then
                Exit Sub
            ElseIf kd + ACrol.Width < w And kd > 0 Then
                ACrol.Left = kd
            End If
            Texleft.Text = xstommX(ACrol.Left)
            Textop.Text = xstommX(ACrol.Top)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Vertical counterpart of toleft, bounded by h. The step is converted with the X helper, which
    ''' uses the same scale.
    ''' </summary>
    Private Sub totop(ByVal y As Single)
        Try
            Dim kd As Integer = (ACrol.Top + mmtoxsX(y))
            If kd < 0 Then
                Exit Sub
            ElseIf kd + ACrol.Height < h And kd > 0 Then
                ACrol.Top = kd
            End If
            Texleft.Text = xstommX(ACrol.Left)
            Textop.Text = xstommX(ACrol.Top)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Changes width by x millimetres. The new width must stay above 5 px and Left + width must
    ''' stay below w, otherwise the width is unchanged but the fields are still refreshed.
    ''' </summary>
    Private Sub towith(ByVal x As Single)
        Try
            Dim kd As Integer = (ACrol.Width + mmtoxsX(x))
            If kd < 0 Then
                Exit Sub
            ElseIf ACrol.Left + kd < w And kd > 5 Then
                ACrol.Width = kd
            End If
            STexw.Text = xstommX(ACrol.Width)
            STexh.Text = xstommX(ACrol.Height)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Height counterpart of towith, bounded by h, with the same 5 px minimum.
    ''' </summary>
    Private Sub toheight(ByVal y As Single)
        Try
            Dim kd As Integer = (ACrol.Height + mmtoxsX(y))
            If kd < 0 Then
                Exit Sub
            ElseIf ACrol.Top + kd < h And kd > 5 Then
                ACrol.Height = kd
            End If
            STexw.Text = xstommX(ACrol.Width)
            STexh.Text = xstommX(ACrol.Height)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Applies typed millimetre sizes only when both are positive and below pw/ph, converting each
    ''' back to pixels.
    ''' </summary>
    Private Sub acsize()
        Dim hh As Integer = Val(STexh.Text)
        Dim ww As Integer = Val(STexw.Text)
        If hh <= 0 Then
 
        ElseIf ww <= 0 Then

        ElseIf ww < pw And hh < ph Then
            ACrol.Width = mmtoxsX(ww)
            ACrol.Height = mmtoxsY(hh)
        End If
    End Sub
    Private Sub STexh_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles STexh.Leave
        acsize()
    End Sub

    Private Sub STexw_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles STexw.Leave
        acsize()
    End Sub

    Private Sub addfront()

    End Sub


    Private Sub TButzt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ff As New Font("mvboil", 6, FontStyle.Bold)
    End Sub
    Private Sub setfont()
        Dim ff As New Font("mvboil", 6, FontStyle.Bold)
        ACrol.Font = ff
    End Sub

    Private Sub TButcolor_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim fc As New ColorDialog
        fc.AllowFullOpen = True

        fc.ShowDialog()

    End Sub

    ''' <summary>
    ''' The dialog's result is not checked. Because it is seeded with ACrol's current font and
    ''' colour, Cancel reapplies those values. The toolbar toggles and labels are then synced to the
    ''' chosen font.
    ''' </summary>
    Private Sub Slfont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Slfont.Click
        Try
            If ACrol Is Nothing Then
                MsgBox("请先选择一个对象，再设置")
                Exit Sub
            End If
            Dim ff As New FontDialog
            ff.ShowColor = True
 
            ff.Font = ACrol.Font
            ff.Color = ACrol.ForeColor

            ff.ShowDialog()
            ACrol.Font = ff.Font
            ACrol.ForeColor = ff.Color
            TBshsj.ForeColor = ff.Color
            TButB.Checked = ff.Font.Bold
            TButI.Checked = ff.Font.Italic
            TButuline.Checked = ff.Font.Underline
            Slfsize.Text = ff.Font.Size
            Slfsay.Text = ff.Font.Name
            Slfsize.ForeColor = ff.Color
            Slfsay.ForeColor = ff.Color

        Catch ex As Exception

        End Try
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Panemb.Cursor = Cursors.Cross
        Panemb1.Cursor = Cursors.Cross
        Panemb2.Cursor = Cursors.Cross
        Grodatesp.Cursor = Cursors.Cross

        cour = True
        dxlx = 2
    End Sub

    ''' <summary>
    ''' Removes the active control from acpmb, and any error is swallowed. ACrol still refers to the
    ''' removed control afterwards.
    ''' </summary>
    Private Sub TButcut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButcut.Click
        Try
            acpmb.Controls.Remove(ACrol)
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Butimg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Panemb.Cursor = Cursors.Cross
        Panemb1.Cursor = Cursors.Cross
        Panemb2.Cursor = Cursors.Cross

        cour = True
        dxlx = 3
    End Sub
    
    ''' <summary>
    ''' If either fbt or ybt is unset or empty, the source dialog is shown instead of loading.
    ''' Otherwise the sheet is read into extable, sxtable refers to the same table, and Grid1 is
    ''' bound to it. Every picker is rebuilt from the header texts in row 1, columns 1 to Cols-1.
    ''' Comcol gets a blank first entry and ConMen gets numbered items.
    ''' </summary>
    Private Sub TButopen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButopen.Click
        If IsNothing(fbt) Or IsNothing(ybt) Then
            Formexcel.ShowDialog()
            Exit Sub
        End If
        If fbt = "" Or ybt = "" Then
            Formexcel.ShowDialog()
        Else
            Try
                extable = GetExcelToDataTableBySheet(fbt, ybt)
                sxtable = extable
                Grid1.SetDataBinding(extable)
                Grogj.Enabled = True
                Comcol.Items.Clear()
                Comcol.Items.Add("")
                ConMen.Items.Clear()
                Comxm1.Items.Clear()
                Comtj.Items.Clear()
                Combsetdat.Items.Clear()
                For i As Integer = 1 To Grid1.Cols - 1
                    Comcol.Items.Add(Grid1.Cell(1, i).Text)
                    Comxm1.Items.Add(Grid1.Cell(1, i).Text)
                    Comtj.Items.Add(Grid1.Cell(1, i).Text)
                    Combsetdat.Items.Add(Grid1.Cell(1, i).Text)
                    ConMen.Items.Add(i & "." & Grid1.Cell(1, i).Text)
                Next
 
                Texbt.Text = fbt
                ' Default row range: more than 10 rows gives 2..6, and 6 to 10 rows gives 2..3;
                ' fewer rows leave the fields untouched. When FwTSpBut shows allMenuItem's text,
                ' the range becomes 2..Rows-2, so 20 rows gives 2..18.
                If Grid1.Rows > 10 Then
                    frtex.Text = 2
                    lrtex.Text = 6
                ElseIf Grid1.Rows > 5 Then
                    frtex.Text = 2
                    lrtex.Text = 3
                End If
                If FwTSpBut.Text = allMenuItem.Text Then
                    frtex.Text = 2
                    lrtex.Text = Grid1.Rows - 2
                End If
                getdycol()

                getdycol()
                ' opexce is set only if every step above succeeded. Any exception leaves it and
                ' the remaining controls as they were.
                opexce = True
            Catch ex As Exception

            End Try
        End If
      


    End Sub
    Sub menclick(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ExcelMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcelMenu.Click
        Formexcel.ShowDialog()
    End Sub

    ''' <summary>
    ''' The step comes from NDdw and is forced to 1 when outside 1..5. Raddx chooses resizing over
    ''' moving, so this widens the object or moves it right.
    ''' </summary>
    Private Sub Butright_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butright.Click
        Dim ss As Integer = Convert.ToInt32(NDdw.Value)
        If ss > 5 Or ss < 1 Then ss = 1
        If Raddx.Checked Then
            towith(ss)
        Else
            toleft(ss)
        End If
    End Sub

    Private Sub Butleft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butleft.Click
        Dim ss As Integer = Convert.ToInt32(NDdw.Value)
        If ss > 5 Or ss < 1 Then ss = 1
        If Raddx.Checked Then
            towith(-ss)
        Else
            toleft(-ss)
        End If
    End Sub

    ''' <summary>
    ''' With Raddx checked the up button grows the height; otherwise it moves the object up by
    ''' passing a negative step.
    ''' </summary>
    Private Sub Buttop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttop.Click
        Dim ss As Integer = Convert.ToInt32(NDdw.Value)
        If ss > 5 Or ss < 1 Then ss = 1
        If Raddx.Checked Then
            toheight(ss)
        Else
            totop(-ss)
        End If
    End Sub

    ''' <summary>
    ''' Mirror of Buttop: shrinks the height in size mode, otherwise moves the object down.
    ''' </summary>
    Private Sub Butboot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butboot.Click
        Dim ss As Integer = Convert.ToInt32(NDdw.Value)
        If ss > 5 Or ss < 1 Then ss = 1
        If Raddx.Checked Then
            toheight(-ss)
        Else
            totop(ss)
        End If
    End Sub
 
    Private Sub Butpho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
 
        Panemb.Cursor = Cursors.Cross
        Panemb1.Cursor = Cursors.Cross
        Panemb2.Cursor = Cursors.Cross
        Grodatesp.Cursor = Cursors.Cross
        cour = True
        dxlx = 4
    End Sub

    Private Sub Butgt_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Butgt.MouseMove

    End Sub



    ''' <summary>
    ''' Each insert button sets a cross cursor on the three panels and Grodatesp and raises cour.
    ''' The kind code goes into dxlx: 1 here, 2 for Butbt, 3 for Butgp, 4 for Butbp and 6 for Butts.
    ''' </summary>
    Private Sub Butgt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butgt.Click
        
        Panemb.Cursor = Cursors.Cross
        Panemb1.Cursor = Cursors.Cross
        Panemb2.Cursor = Cursors.Cross
        Grodatesp.Cursor = Cursors.Cross
        cour = True
        dxlx = 1
    End Sub

    Private Sub Butbt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butbt.Click
        Panemb.Cursor = Cursors.Cross
        Panemb1.Cursor = Cursors.Cross
        Panemb2.Cursor = Cursors.Cross
        Grodatesp.Cursor = Cursors.Cross
        cour = True
        dxlx = 2
    End Sub

    Private Sub Butgp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butgp.Click
        Panemb.Cursor = Cursors.Cross
        Panemb1.Cursor = Cursors.Cross
        Panemb2.Cursor = Cursors.Cross
        Grodatesp.Cursor = Cursors.Cross
        cour = True
        dxlx = 3
    End Sub

    Private Sub Butbp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butbp.Click
        Panemb.Cursor = Cursors.Cross
        Panemb1.Cursor = Cursors.Cross
        Panemb2.Cursor = Cursors.Cross
        Grodatesp.Cursor = Cursors.Cross
        cour = True
        dxlx = 4
    End Sub

    Private Sub Butts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butts.Click
        Panemb.Cursor = Cursors.Cross
        Panemb1.Cursor = Cursors.Cross
        Panemb2.Cursor = Cursors.Cross
        Grodatesp.Cursor = Cursors.Cross
        cour = True
        dxlx = 6
    End Sub

    ''' <summary>
    ''' The chosen file is loaded only into a PictureBox whose Tag maps to kind C. The previous
    ''' image is disposed after it is replaced, because Image.FromFile keeps its file open until
    ''' disposed.
    ''' </summary>
    Private Sub Butp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butp.Click
        Dim bmp5

        Dim fd As OpenFileDialog = New OpenFileDialog
        fd.Filter = "图片文件 (*.bmp)|*.bmp|图片文件 (*.jpg)|*.jpg|所有文件 (*.*)|*.*"
        fd.RestoreDirectory = True
        fd.FileName = ""
        If fd.ShowDialog() = DialogResult.OK Then
            Labph.Text = fd.FileName
            If Labph.Text = "" Then Exit Sub
            If Not IO.File.Exists(Labph.Text) Then Exit Sub
            If ACrol Is Nothing Then Exit Sub
            If whodx(ACrol.Tag) = "C" Then
                If TypeOf (ACrol) Is PictureBox Then
                    bmp5 = DirectCast(ACrol, PictureBox)
                    Dim old As Image = bmp5.Image
                    bmp5.Image = Image.FromFile(Labph.Text)
                    If old IsNot Nothing Then old.Dispose()
                    bmp5.SizeMode = PictureBoxSizeMode.StretchImage
                End If


            End If
            ' If a control is selected, its Tag becomes "C" followed by the chosen path, whatever
            ' kind it had before.
            ACrol.Tag = "C" + Labph.Text
        End If


    End Sub

 
 
End Class
