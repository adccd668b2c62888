' Form handlers for a template-printing form: they split date text into year, month or day as
' digits or Chinese numerals, check that photo files exist for a range of grid rows, build QR and
' other barcode images, and toggle flags on the selected object. ACrol is the selected object that
' the toolbar toggles act on. The opexce flag gates the hover warnings. The Chejo checkbox decides
' whether date parts keep their leading zeros. The photo check reads its row range from frtex and
' lrtex, and the Butphotest caption doubles as its mode, so a check must come before a clear.
Imports System.Windows.Forms

Imports System.IO
Imports QRMAKERLib
Imports Microsoft
Imports System.Drawing
Imports System.Text


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '将仍西1九年一月十二日转化成一九年十二月
    Private Function spnyr(ByVal dt As String, ByVal f As Single) As String
        Dim hzyr As String
        Dim hzyr1 As String
        Dim hzyr2 As String

        ' Each index equals the digit it spells, so a digit can be used directly as the index;
        ' index 10 holds the tens character used when building numbers from 10 to 31.
        Dim hzfh() As String = New String(10) {"〇", "一", "二", "三", "四", "五", "六", "七", "八", "九", "十"}
        ' A selector of 0 returns the text unchanged. Otherwise 1, 2 and 3 pick year, month and
        ' day as digits; 4 gives the year spelled digit by digit; 5 and 6 give the month and day
        ' spelled as Chinese numbers.
        If f = 0 Then
            spnyr = dt : Exit Function


        End If
        ' Text that does not convert to a Date is handled as a compact eight-digit form such as
        ' "20190112": the year is characters 0-3, the month 4-5 and the day 6-7.
        If isdade(dt) = False Then
            'isdade（中不会转化返回日期则判段是不是8位数，只有8位数才可能成为年月日
            If dt.Trim.Length = 8 And Val(dt) > 10000 Then
                dt = dt.Trim
                If f = "1" Then
                    spnyr = dt.Substring(0, 4)
                ElseIf f = "2" Then
                    ' Val drops the leading zero, and the number is converted back to String on
                    ' return, so "01" gives "1".
                    spnyr = Val(dt.Substring(4, 2))
                ElseIf f = "3" Then
                    spnyr = Val(dt.Substring(6, 2))
                ElseIf f = "4" Then
                    ' The year goes through Val and back to text, giving "2019" for "20190112".
                    hzyr = Val(dt.Substring(0, 4))
                    hzyr2 = ""
                    For ii = 0 To hzyr.Length - 1
                        ' Each year digit indexes the numeral table, so "2019" becomes "二〇一九".
                        hzyr2 = hzyr2 & hzfh(Val(hzyr.Substring(ii, 1)))

                    Next
                    spnyr = hzyr2

                ElseIf f = "5" Then
                    hzyr1 = Val(dt.Substring(4, 2))
                    hzyr2 = ""
                    ' After Val a single-digit month has length 1 and maps directly; for example
                    ' "03" becomes "3", which becomes "三".
                    If hzyr1.Length > 1 Then
                        If Val(hzyr1) >= 20 Then

                            spnyr = hzfh(Val(hzyr1.First)) + hzfh(10) + hzfh(Val(hzyr1.Substring(1, 1)))
                        ElseIf Val(hzyr1) = 10 Then
                            spnyr = hzfh(10)
                        Else
                            ' Months 11 and 12 become the tens character plus the units digit, so
                            ' 12 gives "十二".
                            spnyr = hzfh(10) & hzfh(Val(hzyr1.Substring(1, 1)))
                        End If
                    Else
                        spnyr = hzfh(Val(hzyr1))
                    End If
                ElseIf f = "6" Then
                    ' Substring(6) takes everything after the month, so in the compact form the
                    ' day is the last two characters.
                    hzyr1 = Val(dt.Substring(6))
                    hzyr2 = ""

                    If hzyr1.Length > 1 Then
                        ' For 20 and 30 the units zero is left out, giving "二十" and "三十" rather
                        ' than a trailing "〇".
                        If Val(hzyr1) = 20 Or Val(hzyr1) = 30 Then
                            spnyr = hzfh(Val(hzyr1.First)) + hzfh(10)
                        ElseIf Val(hzyr1) > 20 Then
                            ' Days 21 to 29 and 31 are spelled as tens digit, tens character and
                            ' units digit, so 25 gives "二十五".
                            spnyr = hzfh(Val(hzyr1.First)) + hzfh(10) + hzfh(Val(hzyr1.Substring(1, 1)))
                        ElseIf Val(hzyr1) = 10 Then
                            spnyr = hzfh(10)
                        Else
                            ' Days 11 to 19 take the tens character plus the units digit, so 17
                            ' gives "十七".
                            spnyr = hzfh(10) & hzfh(Val(hzyr1.Substring(1, 1)))
                        End If
                    Else
                        spnyr = hzfh(Val(hzyr1))
                    End If

                End If

            Else
                ' Text that neither converts to a Date nor is eight characters with a value above
                ' 10000 is returned as it stands.
                spnyr = dt : Exit Function
            End If
        Else
            ' Text that converts to a Date is split on its separator. bjw records up to ten
            ' separator positions.
            Dim bj() As String = {"-", "/", "\", "."}
            Dim bjw(9) As Integer
            Dim ij As Integer
            Dim wj As String
            wj = ""
            ' A time after the date ("2019-01-12 8:30:00") is not part of the day.
            dt = dt.Trim.Split(" "c)(0)
            For ij = bj.GetLowerBound(0) To bj.GetUpperBound(0)
                ' The loop does not stop at the first match, so if several of these characters
                ' occur, the one listed last in bj is used.
                If dt.Contains(bj(ij)) Then wj = bj(ij)
            Next
            '先定位错误符在dt中的位置
            Dim g As Integer
            g = 0
            Dim ii As Integer
            ' bjw(0) and bjw(1) end up as the first and second separator positions; for
            ' "2019-01-12" they are 4 and 7.
            For ii = 0 To dt.Length - 1
                If dt.Substring(ii, 1) = wj Then
                    bjw(g) = ii : g += 1
                End If
            Next


            If f = "1" Then
                ' The year is the text before the first separator, so "2019-01-12" gives "2019".
                spnyr = dt.Substring(0, bjw(0))
            ElseIf f = "2" Then
                ' When Chejo is checked, the month is the raw text between the separators and the
                ' day the raw tail, so "2019-01-12" yields "01" and "12". Unchecked, Val drops
                ' the leading zero and gives "1".
                If Chejo.Checked Then
                    spnyr = dt.Substring(bjw(0) + 1, bjw(1) - bjw(0) - 1)
                Else

                    spnyr = Val(dt.Substring(bjw(0) + 1, bjw(1) - bjw(0) - 1))
                End If
            ElseIf f = "3" Then
                If Chejo.Checked Then
                    ' The day is the raw tail after the second separator, so "12" stays "12" and
                    ' "05" stays "05".
                    spnyr = dt.Substring(bjw(1) + 1)
                Else
                    spnyr = Val(dt.Substring(bjw(1) + 1))
                End If
            ElseIf f = "4" Then
                hzyr = Val(dt.Substring(0, bjw(0)))
                hzyr2 = ""
                For ii = 0 To hzyr.Length - 1
                    hzyr2 = hzyr2 & hzfh(Val(hzyr.Substring(ii, 1)))

                Next
                spnyr = hzyr2

            ElseIf f = "5" Then
                ' The month is the text between the two separators, normalised by Val, so "01"
                ' becomes "1". It is then spelled with the same rules as the compact form.
                hzyr1 = Val(dt.Substring(bjw(0) + 1, bjw(1) - bjw(0) - 1))
                hzyr2 = ""
                If hzyr1.Length > 1 Then
                    If Val(hzyr1) >= 20 Then

                        spnyr = hzfh(Val(hzyr1.First)) + hzfh(10) + hzfh(Val(hzyr1.Substring(1, 1)))
                    ElseIf Val(hzyr1) = 10 Then
                        spnyr = hzfh(10)
                    Else
                        spnyr = hzfh(10) & hzfh(Val(hzyr1.Substring(1, 1)))
                    End If
                Else
                    spnyr = hzfh(Val(hzyr1))
                End If
            ElseIf f = "6" Then
                ' The day is the tail after the second separator, normalised by Val, so "05"
                ' becomes "5", which becomes "五".
                hzyr1 = Val(dt.Substring(bjw(1) + 1))
                hzyr2 = ""

                If hzyr1.Length > 1 Then
                    If Val(hzyr1) = 20 Or Val(hzyr1) = 30 Then
                        spnyr = hzfh(Val(hzyr1.First)) + hzfh(10)
                    ElseIf Val(hzyr1) > 20 Then
                        spnyr = hzfh(Val(hzyr1.First)) + hzfh(10) + hzfh(Val(hzyr1.Substring(1, 1)))
                    ElseIf Val(hzyr1) = 10 Then
                        spnyr = hzfh(10)
                    Else
                        spnyr = hzfh(10) & hzfh(Val(hzyr1.Substring(1, 1)))
                    End If
                Else
                    spnyr = hzfh(Val(hzyr1))
                End If

            End If
        End If

    End Function
    ''' <summary>
    ''' Reports whether the implicit String-to-Date conversion succeeds. That conversion follows the
    ''' current culture's date rules, and any exception it throws yields False.
    ''' </summary>
    Private Function isdade(ByVal t As String) As Boolean
        isdade = False
        Try
            Dim tt As Date
            tt = t
            isdade = True
        Catch ex As Exception
            isdade = False
        End Try
    End Function
    Private Sub Panemb_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panemb.Paint

    End Sub

    Private Sub Butphotest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butphotest.Click

        ' The button caption acts as a two-state switch: the check caption runs the scan and the
        ' clear caption resets the colours.
        If Butphotest.Text = "检测照片" Then
            If Texphdir.Text = "" Then MsgBox("没有设置存放照片的目录！", vbOKOnly, "照片检测") : Exit Sub
            ' Index 0 of the column list is rejected, so a real column must be chosen.
            If Comcol.SelectedIndex < 1 Then MsgBox("没有设置数据表中对应的照片文件名所在的列！") : Exit Sub
            If Comkzm.Text = "" Then MsgBox("没有设置照片文件名的扩展名!") : Exit Sub
            ' The first row must be at least 2 and no greater than the last row.
            If Val(frtex.Text) < 2 Or Val(frtex.Text) > Val(lrtex.Text) Then MsgBox("数据表中检测范围设置错误！请在数据表中用鼠标拖动选择你要检测的行" & hcf & "可为多行，注册观察工具栏中的打印范围中的显示", vbOKOnly, "照片检测") : Exit Sub
            Dim phdir As String
            phdir = Texphdir.Text
            ' A trailing backslash is added so that the directory, cell text and extension can be
            ' joined directly.
            If phdir.Last <> "\" Then phdir = phdir & "\"
            Dim t1 As String
            ' The confirmation shows the full path built for the first row, so the user can verify
            ' the directory, column and extension before the scan.
            t1 = "你想检测照片吗?" & hcf & "将在:" & phdir & "目录下" & hcf & _
                "查找数据表中[" & Comcol.Text & "]列中，从第[" & frtex.Text & "]行到第[" & lrtex.Text & "]行的照片。" & hcf & _
                    "查找到照片的将数据表中" & Comcol.Text & "列中标记为蓝色" & hcf & hcf & "第 " & frtex.Text & "行中照片路径为：" & phdir _
                     & Grid1.Cell(Val(frtex.Text), Comcol.SelectedIndex).Text & Comkzm.Text
            If MsgBox(t1, vbOKCancel) = vbOK Then

                Dim jcfn As String
                jcfn = "" : Dim hdc As Integer = 0 : Dim ldc As Integer = 0


                For j2 = Val(frtex.Text) To Val(lrtex.Text)
                    ' The extension is appended as typed, so it must include the dot, for example
                    ' ".jpg".
                    jcfn = phdir & Grid1.Cell(j2, Comcol.SelectedIndex).Text & Comkzm.Text
                    If System.IO.File.Exists(jcfn) Then
                        ' Found photos are marked in blue; missing ones keep their colour and are
                        ' only counted.
                        Grid1.Cell(j2, Comcol.SelectedIndex).ForeColor = Color.Blue
                        hdc += 1
                    Else
                        ldc += 1

                    End If
                Next
                MsgBox("检测完毕！找到照片[" & hdc & "}人，未找到照片[" & ldc & "]人" & hcf & "详细请切换到数据表中观察，标记为蓝色的是找到的。")
                ' Switching the caption makes the next click clear the marks.
                Butphotest.Text = "清除检测"
            End If
        ElseIf Butphotest.Text = "清除检测" Then
            ' Clearing uses the range and column selected at the time of clearing, so only those
            ' cells are reset to black.
            For j2 = Val(frtex.Text) To Val(lrtex.Text)
                Grid1.Cell(j2, Comcol.SelectedIndex).ForeColor = Color.Black

            Next
            Butphotest.Text = "检测照片"


        End If
    End Sub

    Private Sub GroupBox1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox1.MouseHover
        If opexce = False Then MsgBox("请先打开Excel数据表，点击工具栏上的第一个打开按钮。")

    End Sub

    Private Sub Grsize_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grsize.MouseHover
        If opexce = False Then MsgBox("请先打开Excel数据表，点击工具栏上的第一个打开按钮。")
    End Sub
    Private Sub Grogj_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grogj.MouseHover
        If opexce = False Then MsgBox("请先打开Excel数据表，点击工具栏上的第一个打开按钮。")
    End Sub
    Private Sub Numtcrow_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Numtcrow.ValueChanged
        ' r follows the spinner value on every change.
        r = Numtcrow.Value
    End Sub

    Private Sub TButnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButnew.Click

        ' A template counts as non-empty when acpmb holds more than one control. Only then is the
        ' user asked to confirm before it is cleared and the paper is reset with setpaper(1).
        If acpmb.Controls.Count > 1 Then
            If MsgBox("如未保存，请保存后再新建，是否新建模板？", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
            mbcelear(acpmb)
            setpaper(1)
        End If
    End Sub
    Private Sub Grsize_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grsize.Enter

    End Sub
    Private Sub TButprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButprint.Click

        Call printzs("p")
    End Sub
    Private Sub ConMen_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ConMen.Opening

    End Sub
    Private Sub TButLdq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButLdq.Click

    End Sub

    Private Sub TButCdq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButCdq.Click

    End Sub

    Private Sub TButhjj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButhjj.Click

    End Sub

    Private Sub Butbp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Butbp.MouseDown

        Exit Sub
    End Sub
    Private Sub Butew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butew.Click
        ' The design surfaces switch to a cross cursor, and cour and dxlx are set for the next
        ' placement.
        Panemb.Cursor = Cursors.Cross
        Panemb1.Cursor = Cursors.Cross
        TabPage5.Cursor = Cursors.Cross
        cour = True : dxlx = 7

    End Sub
    '生成二维码图片,QRmaker二维码
    Function getewm(ByVal cs As String) As Image
        ' Empty input, or any exception from the QR control, yields Nothing.
        getewm = Nothing
        If cs <> "" Then
            Try
                With AxQRmaker1

                    .ModelNo = 2
                    .CellPitch = 5
                    .CellUnit = 203
                    .QuietZone = 0
                    ' The text is passed as UTF-8 bytes, so Chinese characters are encoded as
                    ' multibyte sequences.
                    .InputDataB = StringAsUtf8Bytes(cs)
                    ' The control is refreshed before Picture is read, so the returned image
                    ' reflects the data just set.
                    .Refresh()
                    getewm = .Picture
                End With
            Catch ex As Exception
                getewm = Nothing
            End Try
        End If
    End Function

    '生成其他码的条形码
    Public Function getsm(ByVal infstr As String, ByVal tex As String, ByVal rec As System.Drawing.Rectangle) As System.Drawing.Image

        Dim myBmp As New Bitmap(rec.Width, rec.Height)
        If infstr <> "" Then
            Dim rulestr() As String = infstr.Split(New Char() {","c})

            'Format infstr=编码格式,显示字体.调用哪一个函数,编码内容.输出格式,质量,是否显示边缘, 旋转90度, 旋转180度, 旋转270度

            Dim codeType As Integer = 5

            Dim show As Integer = 0

            Dim iconStr As Integer = 1

            Dim restr As Integer = 1

            Dim sstr As String = ""


            If 0 < rulestr.Length Then codeType = Val(rulestr(0))
            If 1 < rulestr.Length Then show = Val(rulestr(1))
            If 2 < rulestr.Length Then iconStr = Val(rulestr(2))
            If 3 < rulestr.Length Then restr = Val(rulestr(3))
            ' The fifth field is used as raw text without Val.
            If 4 < rulestr.Length Then sstr = rulestr(4)


            Dim ms As New MemoryStream
            Dim fmts() As System.Drawing.Imaging.ImageFormat = {Imaging.ImageFormat.Gif, Imaging.ImageFormat.Png, Imaging.ImageFormat.Jpeg, Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Tiff}
            Dim fmtt = 1
            Dim qt = 60
            Try
                With BarcodeControl1
                    .Data = tex
                    .BarcodeType = getbarcodetype(codeType)
                    .ShowCode39StartStop = (iconStr = 1)
                    .StretchText = (restr = 1)
                    .TextPosition = Me.GetTextPosition(show)
                    .CopyRight = sstr
                    ' The image is written into the memory stream in PNG format (fmts(1)) and then
                    ' loaded back as an Image.
                    .MakeImage(fmts(1), fmtt, qt, True, False, Nothing, ms)
                    getsm = Image.FromStream(ms)
                End With
            Catch ex As Exception
                ' Errors are shown to the user and the result is Nothing. An empty infstr also
                ' returns Nothing, because getsm is never assigned.
                MsgBox(ex.Message)
                getsm = Nothing
            End Try
        End If
    End Function

    ''' <summary>
    ''' 0 hides the text, 1 puts it below, and any other value puts it above.
    ''' </summary>
    Private Function GetTextPosition(ByVal x As Integer) As Cobainsoft.Windows.Forms.BarcodeTextPosition
        Select Case x
            Case 0
                Return Cobainsoft.Windows.Forms.BarcodeTextPosition.None
            Case 1
                Return Cobainsoft.Windows.Forms.BarcodeTextPosition.Below
            Case 2
                Return Cobainsoft.Windows.Forms.BarcodeTextPosition.Above
            Case Else
                Return Cobainsoft.Windows.Forms.BarcodeTextPosition.Above
        End Select

    End Function

    Private Sub addbt()
        comType.Items.Clear()
        ' The combo lists types 0 to 32 in index order, so a selected index maps straight back
        ' through GetBarcodeType. Indexes 12, 15 and 27 repeat the names of 0, 1 and 2.
        For i As Integer = 0 To 32
            Dim s As String = getbarcodetype(i).ToString
            comType.Items.Add(s)
        Next i
    End Sub
    Private Function GetBarcodeType(ByVal x As Integer) As Cobainsoft.Windows.Forms.BarcodeType
        Select Case x
            Case 0
                Return Cobainsoft.Windows.Forms.BarcodeType.Code39
            Case 1
                Return Cobainsoft.Windows.Forms.BarcodeType.Code128
            Case 2
                Return Cobainsoft.Windows.Forms.BarcodeType.Code2of5
            Case 3
                Return Cobainsoft.Windows.Forms.BarcodeType.DataMatrix
            Case 4
                Return Cobainsoft.Windows.Forms.BarcodeType.QRCode
            Case 5
                Return Cobainsoft.Windows.Forms.BarcodeType.PDF417
            Case 6
                Return Cobainsoft.Windows.Forms.BarcodeType.CodabarMonarch
            Case 7
                Return Cobainsoft.Windows.Forms.BarcodeType.EAN8
            Case 8
                Return Cobainsoft.Windows.Forms.BarcodeType.IntelligentMail
            Case 9
                Return Cobainsoft.Windows.Forms.BarcodeType.ITF14
            Case 10
                Return Cobainsoft.Windows.Forms.BarcodeType.Maxicode
            Case 11
                Return Cobainsoft.Windows.Forms.BarcodeType.MicroPDF417
            Case 12
                Return Cobainsoft.Windows.Forms.BarcodeType.Code39
            Case 13
                Return Cobainsoft.Windows.Forms.BarcodeType.Code93
            Case 14
                Return Cobainsoft.Windows.Forms.BarcodeType.AustraliaPost
            Case 15
                Return Cobainsoft.Windows.Forms.BarcodeType.Code128
            Case 16
                Return Cobainsoft.Windows.Forms.BarcodeType.AusRedirect
            Case 17
                Return Cobainsoft.Windows.Forms.BarcodeType.GS1DataBarTruncated
            Case 18
                Return Cobainsoft.Windows.Forms.BarcodeType.CodeOne
            Case 19
                Return Cobainsoft.Windows.Forms.BarcodeType.OPC3of9
            Case 20
                Return Cobainsoft.Windows.Forms.BarcodeType.Code11
            Case 21
                Return Cobainsoft.Windows.Forms.BarcodeType.ITF2of5
            Case 22
                Return Cobainsoft.Windows.Forms.BarcodeType.ITFITF16
            Case 23
                Return Cobainsoft.Windows.Forms.BarcodeType.ITFITF6
            Case 24
                Return Cobainsoft.Windows.Forms.BarcodeType.Matrix2of5
            Case 25
                Return Cobainsoft.Windows.Forms.BarcodeType.CMACI2of5
            Case 26
                Return Cobainsoft.Windows.Forms.BarcodeType.LOGMARS3of9
            Case 27
                Return Cobainsoft.Windows.Forms.BarcodeType.Code2of5
            Case 28
                Return Cobainsoft.Windows.Forms.BarcodeType.EAN13
            Case 29
                Return Cobainsoft.Windows.Forms.BarcodeType.MSIMod10
            Case 30
                Return Cobainsoft.Windows.Forms.BarcodeType.OneCode
            Case 31
                Return Cobainsoft.Windows.Forms.BarcodeType.RM4SCC
            Case 32
                Return Cobainsoft.Windows.Forms.BarcodeType.GS1128
            ' Any index outside 0 to 32 falls back to DataMatrix.
            Case Else
                Return Cobainsoft.Windows.Forms.BarcodeType.DataMatrix
        End Select

    End Function

    Function StringAsUtf8Bytes(ByVal strData As String) As Byte()
        Return Encoding.UTF8.GetBytes(strData)
    End Function

    Private Sub bkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bkButton.Click
        ' Both toolbar toggles need a selected object in ACrol.
        If ACrol Is Nothing Then
            MsgBox("请先选择一个对象，再设置")
            Exit Sub

        End If
        Dim uss As String
        uss = whodx(ACrol.Tag)
        ' For objects whose whodx kind is "A" or "B", the flag is stored through getgsstr in field
        ' 2 of AccessibleDescription. For other objects, TabStop holds it.
        If uss = "A" Or uss = "B" Then
            ' The new value is taken from the button's checked state, not read from the object, so
            ' the button must match the selected object before toggling.
            If bkButton.Checked = True Then
                uss = getgsstr(ACrol.AccessibleDescription, "F", 2)
                ACrol.AccessibleDescription = uss
                bkButton.Checked = False

            Else
                uss = getgsstr(ACrol.AccessibleDescription, "T", 2)
                ACrol.AccessibleDescription = uss
                bkButton.Checked = True
            End If
        Else

            If bkButton.Checked = True Then
                ACrol.TabStop = False
                bkButton.Checked = False
            Else
                ACrol.TabStop = True
                bkButton.Checked = True
            End If
        End If

    End Sub
    Private Sub TButuline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButuline.Click
        If ACrol Is Nothing Then
            MsgBox("请先选择一个对象，再设置")
            Exit Sub

        End If
        ' The underline flag is written through getgsstr to field 1 of AccessibleDescription,
        ' whatever kind of object is selected.
        If TButuline.Checked = True Then
            ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, "F", 1)
            TButuline.Checked = False
        Else
            ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, "T", 1)
            TButuline.Checked = True
        End If

    End Sub

End Class
