' Binds the currently selected template control (ACrol) to data in row r of Grid1 and handles the
' photo, background, print-range, save and exit commands of this form. Each bound control carries
' a Tag string made of one type letter plus a three-digit column number; whodx, dxindex and
' intotag read and rewrite that tag, and the handlers branch on the letter. Photo controls (letter
' "D") build a file path from the directory box, the cell text in the chosen column and the
' extension box, then show that file or a default image. They also keep their directory, extension
' and a checkbox flag in their own accessibility properties.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.IO
Imports FlexCell
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Butpicdir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butpicdir.Click
        Dim dbphotodir As New FolderBrowserDialog
        dbphotodir.ShowDialog()
        If dbphotodir.SelectedPath <> "" Then
            Texphdir.Text = dbphotodir.SelectedPath
        End If

    End Sub
    ''' <summary>
    ''' Returns the type letter at the start of a tag. VB compares a Nothing string as equal to "",
    ''' so an unset Tag also gives "N".
    ''' </summary>
    Function whodx(ByVal s As String) As String
        If s <> "" Then
            Return s.Substring(0, 1)
        Else
            Return "N"
        End If
    End Function
    ''' <summary>
    ''' Reads the three characters after the type letter as the column number, e.g. "D012" gives 12;
    ''' tags shorter than four characters give 0.
    ''' </summary>
    Function dxindex(ByVal s As String) As Integer
        If s.Length < 4 Then
            Return 0
        End If
        Return CInt(Val(s.Substring(1, 3)))
    End Function
    ''' <summary>
    ''' Keeps the type letter of d and zero-pads s to three digits, e.g. intotag(7, "D003") gives
    ''' "D007". Values outside 0–999, such as -1 or 1500, fall back to "001".
    ''' </summary>
    Function intotag(ByVal s As Integer, ByVal d As String) As String
        Dim sq As String = whodx(d)
        Dim intotagxx As String = "001"
        If (s > -1 And s < 10) Then
            intotagxx = "00" & s
        End If
        If (s > 9 And s < 100) Then
            intotagxx = "0" & s
        End If
        If (s > 99 And s < 1000) Then
            intotagxx = CStr(s)
        End If
        Return sq & intotagxx
    End Function
    Private Sub Comcol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Comcol.SelectedIndexChanged
        If ACrol Is Nothing Then Return
        ' An empty selection (-1) is treated as column 0, so the tag always gets a valid
        ' three-digit number.
        Dim sdx As Integer = Comcol.SelectedIndex
        If sdx < 0 Then sdx = 0
        If whodx(ACrol.Tag) = "D" Then ACrol.Tag = intotag(sdx, ACrol.Tag)
        Labphopht.Text = getphopht()
    End Sub
    ''' <summary>
    ''' Returns either the full photo path or an error message for the label. As a side effect it
    ''' reloads the image of a selected "D" PictureBox. Without a selected control it returns
    ''' Nothing, so the label shows empty text.
    ''' </summary>
    Function getphopht() As String
        Dim ph As String = Texphdir.Text
        Dim phlj As String = ""
        Dim mbsn As String = ""
        Dim drForm As Integer = Comcol.SelectedIndex

        If ph = "" Then
            getphopht = "照片文件设置错误！没有设置照片存入的目录。"
            Exit Function
        End If
        ' A trailing separator is added only when missing, so both "C:\ph" and "C:\ph\" give the
        ' same path.
        If Not (ph.LastOrDefault() = "\") Then
            phlj = ph & "/"
        Else
            phlj = ph
        End If
        If drForm < 0 Then
            getphopht = "照片文件设置错误！没有设置照片文件名对应的列。"
            Exit Function
        End If
        ' The file name is the cell text in row r at the chosen column plus the extension text.
        ' For example, "1001" and ".jpg" give "1001.jpg".
        mbsn = Grid1.Cell(r, drForm).Text & Comkzm.Text
        If ACrol Is Nothing Then Exit Function
        If whodx(ACrol.Tag) = "D" Then
            If (IO.File.Exists(phlj & mbsn)) Then
                If TypeOf ACrol Is PictureBox Then
                    Dim phpic As PictureBox = ACrol
                    Dim old As Image = phpic.Image
                    ' The new image is assigned before the old one is disposed, so the box never
                    ' paints a disposed image. Disposing also releases the file that
                    ' Image.FromFile keeps open.
                    phpic.Image = Image.FromFile(phlj & mbsn)
                    If old IsNot Nothing Then old.Dispose()
                    phpic.SizeMode = PictureBoxSizeMode.StretchImage
                End If
            Else
                If TypeOf ACrol Is PictureBox Then
                    Dim phpic As PictureBox = ACrol
                    Dim old As Image = phpic.Image
                    ' When the computed file is missing, ph.jpg from the application folder is
                    ' shown as the placeholder.
                    phpic.Image = Image.FromFile(Application.StartupPath & "/ph.jpg")
                    If old IsNot Nothing Then old.Dispose()
                    phpic.SizeMode = PictureBoxSizeMode.StretchImage
                End If
            End If
        End If
        getphopht = phlj & mbsn
    End Function
    Private Sub Comkzm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Comkzm.SelectedIndexChanged
        Labphopht.Text = getphopht()
        If Not ACrol Is Nothing Then
            ' The extension is kept on the photo control itself in AccessibleName.
            If whodx(ACrol.Tag) = "D" Then ACrol.AccessibleName = Comkzm.Text

        End If
    End Sub

    Private Sub Texphdir_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Texphdir.TextChanged
        Labphopht.Text = getphopht()
        If Not ACrol Is Nothing Then
            ' The photo directory is kept on the control in AccessibleDescription.
            If whodx(ACrol.Tag) = "D" Then ACrol.AccessibleDescription = Texphdir.Text
        End If
    End Sub

    Private Sub Checphzdsf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Checphzdsf.CheckedChanged
        If Not ACrol Is Nothing Then
            If whodx(ACrol.Tag) = "D" Then
                If Checphzdsf.Checked = True Then
                    ' The checkbox state is stored as AccessibleRole TitleBar (checked) or None
                    ' (unchecked).
                    ACrol.AccessibleRole = AccessibleRole.TitleBar
                Else
                    ACrol.AccessibleRole = AccessibleRole.None
                End If
            End If
        End If
    End Sub

    Private Sub ConMen_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ConMen.ItemClicked
        ' Menu items are expected as "<column>.<caption>". The text before the last dot becomes
        ' the column number, e.g. "12.Name" gives column 12.
        Dim itm As String = e.ClickedItem.Text
        Dim dian As Integer = itm.LastIndexOf(".")
        Dim dianh As String = ""
        Dim yzm As Object
        ' Row r must exist in Grid1 before any cell is read; otherwise the user is told to lower
        ' the row setting.
        If r > Grid1.Rows - 1 Then
            MsgBox("填充项设置错误！，请在软件左下角，点击[设置]进入设置选项卡，在填充对象显示 中设置一个小于数据表中总行数的值。")
            Exit Sub
        End If
        ' Items with no dot, or with a dot as their first character, are ignored.
        If dian > 0 Then
            dianh = itm.Substring(0, dian)
            If ACrol Is Nothing Then
                MsgBox("没有选择对象，请选在对象右下角（鼠标为十字时）单击选择。")
                Exit Sub
            End If
            If whodx(ACrol.Tag) = "B" Then
                ' intotag keeps the type letter, so after the tag is rewritten only the branch
                ' matching the original letter runs. A non-numeric prefix gives Val 0.
                ACrol.Tag = intotag(Val(dianh), ACrol.Tag)
                If Val(dianh) >= 0 Then
                    ACrol.Text = Grid1.Cell(r, Val(dianh)).Text
                    zjjtsm.Text = "小"
                    zjjtsm1.Checked = True
                    zjjtsm2.Checked = False
                    zjjtsm3.Checked = False
                End If
            End If
            If whodx(ACrol.Tag) = "E" Then
                ACrol.Tag = intotag(Val(dianh), ACrol.Tag)
                yzm = CType(ACrol, yzbm)
                If Val(dianh) >= 0 Then
                    yzm.bm = Grid1.Cell(r, Val(dianh)).Text
                End If
            End If
            If whodx(ACrol.Tag) = "F" Then
                ACrol.Tag = intotag(Val(dianh), ACrol.Tag)
                Dim sourceRectangle = New Rectangle(0, 0, ACrol.Size.Width, ACrol.Height)
                Dim qrccl As Object = CType(ACrol, PictureBox)
                If Val(dianh) >= 0 Then
                    ' The combo list is offset by one from the grid column, e.g. column 12 selects
                    ' item 11.
                    Combsetdat.SelectedIndex = Val(dianh) - 1
                    ' The image is regenerated at the control's current size, using the cell text
                    ' and the setting held in AccessibleDescription.
                    qrccl.Image = getsm(ACrol.AccessibleDescription, Grid1.Cell(r, Val(dianh)).Text, sourceRectangle)
                End If
            End If
            If whodx(ACrol.Tag) = "G" Then
                ACrol.Tag = intotag(Val(dianh), ACrol.Tag)
                Dim qrccl As Object = CType(ACrol, PictureBox)
                If Val(dianh) >= 0 Then
                    qrccl.Image = getewm(Grid1.Cell(r, Val(dianh)).Text)
                End If
            End If
        End If
    End Sub
    Private Sub Buyzbm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buyzbm.Click

        ' The cross cursor on all three template panels signals a placement mode. It is set
        ' together with cour and dxlx = 5.
        Panemb.Cursor = System.Windows.Forms.Cursors.Cross
        Panemb1.Cursor = System.Windows.Forms.Cursors.Cross
        Panemb2.Cursor = System.Windows.Forms.Cursors.Cross
        cour = True
        dxlx = 5

    End Sub

    Private Sub Butrec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butrec.Click
        Dim pnel As Panel
        ' Tab 0 and 1 map to Panemb and Panemb1; any other tab uses Panemb2.
        If TabControl2.SelectedIndex = 0 Then
            pnel = Panemb
        ElseIf TabControl2.SelectedIndex = 1 Then
            pnel = Panemb1
        Else
            pnel = Panemb2
        End If

        ' 创建打开文件选择项
        If pnel.BackgroundImage IsNot Nothing Then
            Butrec.Text = "背景"
            pnel.BackgroundImage.Dispose()
            pnel.BackgroundImage = Nothing
            pnel.Tag = ""
        Else
            Dim file = New OpenFileDialog
            file.Filter = "图片文件 (*.jpg)|*.jpg|图片文件 (*.bmp)|*.bmp|所有文件 (*.*)|*.*"

            ' 客户区还原到原来的目录
            file.RestoreDirectory = True
            ' 缺省文件名
            file.FileName = ""
            If file.ShowDialog = System.Windows.Forms.DialogResult.OK Then

                Dim sfile = file.FileName
                If Not IO.File.Exists(sfile) Then
                    Exit Sub
                End If
                pnel.BackgroundImage = Image.FromFile(sfile)
                pnel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
                ' The panel Tag keeps the background file path alongside the image.
                pnel.Tag = sfile
                Butrec.Text = "清除"
            End If
        End If
    End Sub

    Private Sub Grogj_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grogj.Enter

    End Sub
    Private Sub TButbrowe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButbrowe.Click

        printzs("v")

    End Sub
    Private Sub Grid1_MouseUp(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Grid1.MouseUp

        ' In range mode the print range copies the grid selection. For example, rows 3 to 7 give 7
        ' - 3 + 1 = 5 rows.
        If FwTSpBut.Text = selMenuItem.Text Then
            frtex.Text = Grid1.Selection.FirstRow
            lrtex.Text = Grid1.Selection.LastRow
            TSLabrow.Text = "共[" & (Val(lrtex.Text) - Val(frtex.Text) + 1) & "]行"
            TSLaberow.Text = "打印范围：从 " & Val(frtex.Text) & " 到 " & Val(lrtex.Text) & "行 共[" & (Val(lrtex.Text) - Val(frtex.Text) + 1) & "]行"
        End If
        If FwTSpBut.Text = oneMenuItem.Text Then
            ' In single-row mode both bounds take the first selected row, so the count is always
            ' 1.
            frtex.Text = Grid1.Selection.FirstRow
            lrtex.Text = Grid1.Selection.FirstRow
            TSLabrow.Text = "共[" & (Val(lrtex.Text) - Val(frtex.Text) + 1) & "]行"
            TSLaberow.Text = "打印范围：从 " & Val(frtex.Text) & " 到 " & Val(lrtex.Text) & "行 共[" & (Val(lrtex.Text) - Val(frtex.Text) + 1) & "]行"
        End If

    End Sub
    Sub getdycol()

        ' Recomputes the count from the typed bounds. Val turns non-numeric text into 0.
        TSLabrow.Text = "共[" & (Val(lrtex.Text) - Val(frtex.Text) + 1) & "]行"
        TSLaberow.Text = "打印范围：从 " & Val(frtex.Text) & " 到 " & Val(lrtex.Text) & "行 共[" & (Val(lrtex.Text) - Val(frtex.Text) + 1) & "]行"
    End Sub
    Private Sub frtex_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles frtex.LostFocus
        getdycol()
    End Sub
    Private Sub lrtex_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lrtex.LostFocus
        getdycol()
    End Sub
    Private Sub TButlsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButlsave.Click

        savemb("o")


    End Sub

    Private Sub TButsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButsave.Click

        savemb("s")
    End Sub

    Private Sub 退出XToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出XToolStripMenuItem.Click


        ' 检查退出的时候是否弹出保存模板的框
        If acpmb.Controls.Count > 1 Then '有控件就询问
            If MsgBox("如模板未保存，请保存后再关闭，是否关闭？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If


        End

    End Sub
End Class
