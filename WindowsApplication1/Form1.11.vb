' Edits the layout settings of whichever control is currently selected as ACrol, and sets the
' print row range. For text items, alignment, letter spacing, first-line indent and line spacing
' go into a six-field comma string kept in ACrol.AccessibleDescription; getgsstr rewrites one
' field at a time and splitgs reads the string back. For picture items, settsm writes a different
' comma string from the type, image, checkbox and title controls; addtsm loads such a string back
' into those controls, and dipimg redraws the picture from it. The donclik flag gates the change
' handlers, so loading controls does not write back into the selected item.
Imports System.Windows
Imports System.Drawing.Printing
Imports System.Drawing.Text
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every field is set before InitializeComponent runs. donclik starts True, so the comType,
    ''' comDataShow, txtTitle, chexh and chedq change handlers do nothing until it is cleared.
    ''' </summary>
    Public Sub New()
        ps = New PageSettings()
        atop = 0.0F
        aleft = 0.0F
        perp = 0
        pv = New System.Windows.Forms.PrintPreviewDialog()
        pvv = New MyPrint_dlg()
        cour = False
        dyrow = 0
        dxlx = 0
        z = New String() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        mmti = 3.937008F
        ' Each size is a multiple of mmti: 8 × 3.937008 ≈ 31.50, 9 × 3.937008 ≈ 35.43, and 2 ×
        ' 3.937008 ≈ 7.87.
        ybw = 8.0F * mmti
        ybh = 9.0F * mmti
        ybjg = 2.0F * mmti
        acpmb = New System.Windows.Forms.Panel()
        bmpatst = ""
        bmpatst1 = ""
        bmpatst2 = ""
        bmpatst3 = ""
        pm1 = True
        pm2 = False
        pm3 = False
        r = 0
        zsms = False
        zsms1 = False
        acdxscx = 0
        acdxscy = 0
        donclik = True
        InitializeComponent()
        pvv.CreatButton()
    End Sub

    ''' <summary>
    ''' Every alignment handler writes one code into field 3 and shows the chosen button's image on
    ''' DqButton. For example, ",F,F,0,0,0" becomes ",F,F,L,0,0".
    ''' </summary>
    Private Sub dqleft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dqleft.Click
        ' With no selected control, a message asks the user to pick an object first, and nothing
        ' changes.
        If ACrol Is Nothing Then

            MsgBox("请先选择一个对象，再设置")
            Exit Sub
        End If

        ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, "L", 3)

        DqButton.Image = dqleft.Image
    End Sub

    Private Sub dqright_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dqright.Click
        If ACrol Is Nothing Then

            MsgBox("请先选择一个对象，再设置")
            Exit Sub
        End If

        ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, "R", 3)

        DqButton.Image = dqright.Image
    End Sub

    Private Sub dqcer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dqcer.Click
        If ACrol Is Nothing Then

            MsgBox("请先选择一个对象，再设置")
            Exit Sub
        End If

        ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, "C", 3)

        DqButton.Image = dqcer.Image
    End Sub

    ''' <summary>
    ''' Puts sp between each pair of adjacent characters of the trimmed string, but not after the
    ''' last one, so "abc" with " " gives "a b c".
    ''' </summary>
    Public Function andspace(ByVal st As String, ByVal sp As String)
        Dim stm As String
        Dim i As Integer
        st = Trim(st)
        ' Only an empty string, an ASCII space or a full-width space is kept as the separator;
        ' anything else becomes "", so the characters are joined with no gap.
        If sp = "" Or sp = " " Or sp = "　" Then
        Else
            sp = ""
        End If
        Dim x As String
        For i = 1 To Len(st)
            x = Mid(st, i, 1)
            If i = Len(st) Then
                stm = stm & x
            Else
                stm = stm & x & sp
            End If
        Next
        Return stm
    End Function
    Public Function delspace(ByVal st As String)

        Dim str As String
        Dim stm As String
        Dim i As Integer
        st = Trim(st)
        st.Replace(" ", "")
        st.Replace("　", "")
        For i = 1 To Len(st)
            str = Mid(st, i, 1)
            If str = " " Or str = "　" Then
            Else
                stm = stm & str
            End If
        Next
        Return stm
    End Function

    ''' <summary>
    ''' Small spacing: removes all spaces and rejoins the characters with no gap, stores "" in field
    ''' 0, and leaves only this menu item checked.
    ''' </summary>
    Private Sub zjjtsm1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles zjjtsm1.Click
        If ACrol Is Nothing Then

            MsgBox("请先选择一个对象，再设置")
            Exit Sub
        End If
        Dim stm As String

        ' Spaces are stripped before the new separator is added, so a gap that is already there is
        ' not doubled. For example, "a b" becomes "ab" and then "ab" again here.
        stm = andspace(delspace(ACrol.Text), "")
        ACrol.Text = stm
        ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, "", 0)
        zjjtsm1.Checked = True

        zjjtsm2.Checked = False
        zjjtsm3.Checked = False
        zjjtsm.Text = "小"

    End Sub

    Private Sub zjjtsm2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles zjjtsm2.Click
        If ACrol Is Nothing Then

            MsgBox("请先选择一个对象，再设置")
            Exit Sub
        End If
        zjjtsm.Text = "中"
        Dim stm As String
        stm = andspace(delspace(ACrol.Text), " ")
        ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, " ", 0)
        ACrol.Text = stm
        zjjtsm1.Checked = False

        zjjtsm3.Checked = False
        zjjtsm2.Checked = True
        zjjtsm.Text = "中"
    End Sub

    ''' <summary>
    ''' Large spacing: rebuilds the text with one full-width space between characters and stores
    ''' that space in field 0.
    ''' </summary>
    Private Sub zjjtsm3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles zjjtsm3.Click
        If ACrol Is Nothing Then

            MsgBox("请先选择一个对象，再设置")
            Exit Sub
        End If
        Dim stm As String

        stm = andspace(delspace(ACrol.Text), "　")
        ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, "　", 0)
        ACrol.Text = stm
        zjjtsm1.Checked = False

        zjjtsm2.Checked = False
        zjjtsm3.Checked = True
        zjjtsm.Text = "大"
    End Sub

    ''' <summary>
    ''' Sets the spacing menu from sample text by reading its second character, which is where
    ''' andspace puts the first separator. Text of one character or less leaves the menu as it is,
    ''' and an error such as a Nothing argument returns 0.
    ''' </summary>
    Public Function diszjj(ByVal st As String) As Integer
        Try
            If st.Length > 1 Then
                If st.Substring(1, 1) = " " Then
                    zjjtsm1.Checked = False
                    zjjtsm3.Checked = False
                    zjjtsm2.Checked = True
                    zjjtsm.Text = "中"
                ElseIf st.Substring(1, 1) = "　" Then
                    zjjtsm1.Checked = False
                    zjjtsm2.Checked = False
                    zjjtsm3.Checked = True
                    zjjtsm.Text = "大"
                Else
                    zjjtsm1.Checked = True
                    zjjtsm2.Checked = False
                    zjjtsm3.Checked = False
                    zjjtsm.Text = "小"
                End If

            End If
        Catch ex As Exception
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' Sets the spacing menu from the separator itself, such as field 0 of the format string. Any
    ''' value other than the two space kinds selects small.
    ''' </summary>
    Public Function diszjj1(ByVal st As String) As Integer
        Try
            If st = " " Then
                zjjtsm1.Checked = False
                zjjtsm3.Checked = False
                zjjtsm2.Checked = True
                zjjtsm.Text = "中"
            ElseIf st = "　" Then
                zjjtsm1.Checked = False
                zjjtsm2.Checked = False
                zjjtsm3.Checked = True
                zjjtsm.Text = "大"
            Else
                zjjtsm1.Checked = True
                zjjtsm2.Checked = False
                zjjtsm3.Checked = False
                zjjtsm.Text = "小"
            End If
        Catch ex As Exception
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' Returns the second character when it is an ASCII or full-width space, and "" when it is some
    ''' other character or on error.
    ''' </summary>
    Public Function spastr(ByVal st As String) As String

        Try
            If st.Length > 1 Then
                If st.Substring(1, 1) = " " Then
                    Return st.Substring(1, 1)
                ElseIf st.Substring(1, 1) = "　" Then
                    Return st.Substring(1, 1)

                Else
                    Return ""
                End If

            End If
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Splits a format string into its six fields. Any string that does not have exactly five
    ''' commas, or that raises an error, gives the default fields "", "F", "F", "0", "0", "0".
    ''' </summary>
    Public Function splitgs(ByVal st As String) As String()
        Dim cus As Integer
        Dim id As Integer
        id = 0
        cus = 6
        Try
            For i As Integer = 0 To st.Length - 1
                If st.Substring(i, 1) = "," Then id = id + 1
            Next
            If id <> cus - 1 Then
                Dim str As String = ",F,F,0,0,0"
                Return str.Split(",")
            End If
            Return st.Split(",")

        Catch ex As Exception
            Dim str As String = ",F,F,0,0,0"
            Return str.Split(",")
        End Try
    End Function

    ''' <summary>
    ''' Rewrites one field of a six-field comma-separated format string and returns the result.
    ''' Field 0 holds the letter spacing, field 3 the alignment, field 4 the first-line indent and
    ''' field 5 the line spacing. An empty st starts from the default ",F,F,0,0,0".
    ''' </summary>
    Public Function getgsstr(ByVal st As String, ByVal st1 As String, ByVal x As Integer) As String
        ' In Visual Basic, Nothing compares equal to "", so a control whose description is still
        ' unset also starts from the default.
        If st = "" Then
            st = ",F,F,0,0,0"
        End If
        Dim cus As Integer
        cus = 6
        Try
            Dim ss() As String
            ss = st.Split(",")
            Dim strm As String = ""
            ' When the split does not give exactly six fields, strm stays empty and "" is
            ' returned; the next call then resets that empty value to the default.
            If ss.Length = cus Then
                For i As Integer = 0 To ss.Length - 1
                    If i = x Then
                        strm = strm & st1
                    Else
                        strm = strm & ss(i)
                    End If
                    ' A comma follows each field except the sixth, so the result always has the
                    ' same six-field shape.
                    If i < cus - 1 Then strm = strm & ","
                Next
            Else
            End If
            Return strm

        Catch ex As Exception
            Return ",F,F,0,0,0"
        End Try
    End Function

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click

    End Sub

    Private Sub Grodatesp_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grodatesp.Enter

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub PictureBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.DoubleClick
        pinset()
    End Sub

    Private Sub Chemb2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chemb2.CheckedChanged
        ' Chemb3 can only be used while Chemb2 is checked.
        Chemb3.Enabled = Chemb2.Checked
    End Sub

    Private Sub Grombset_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grombset.Enter

    End Sub

    ''' <summary>
    ''' These nine handlers store the digit codes "0" to "8" in field 3, in the same field as the L,
    ''' R and C codes above.
    ''' </summary>
    Private Sub dqlt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dqlt.Click
        If ACrol Is Nothing Then

            MsgBox("请先选择一个对象，再设置")
            Exit Sub
        End If
        ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, "0", 3)
        DqButton.Image = dqlt.Image
    End Sub

    Private Sub dqct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dqct.Click
        If ACrol Is Nothing Then

            MsgBox("请先选择一个对象，再设置")
            Exit Sub
        End If
        ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, "1", 3)
        DqButton.Image = dqct.Image
    End Sub

    Private Sub dqrt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dqrt.Click
        If ACrol Is Nothing Then

            MsgBox("请先选择一个对象，再设置")
            Exit Sub
        End If
        ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, "2", 3)
        DqButton.Image = dqrt.Image
    End Sub

    Private Sub dqlc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dqlc.Click
        If ACrol Is Nothing Then

            MsgBox("请先选择一个对象，再设置")
            Exit Sub
        End If
        ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, "3", 3)
        DqButton.Image = dqlc.Image
    End Sub

    Private Sub dqcc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dqcc.Click
        If ACrol Is Nothing Then

            MsgBox("请先选择一个对象，再设置")
            Exit Sub
        End If
        ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, "4", 3)
        DqButton.Image = dqcc.Image
    End Sub

    Private Sub dqrc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dqrc.Click
        If ACrol Is Nothing Then

            MsgBox("请先选择一个对象，再设置")
            Exit Sub
        End If
        ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, "5", 3)
        DqButton.Image = dqrc.Image
    End Sub

    Private Sub dqlb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dqlb.Click
        If ACrol Is Nothing Then

            MsgBox("请先选择一个对象，再设置")
            Exit Sub
        End If
        ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, "6", 3)
        DqButton.Image = dqlb.Image
    End Sub

    Private Sub dqcb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dqcb.Click
        If ACrol Is Nothing Then

            MsgBox("请先选择一个对象，再设置")
            Exit Sub
        End If
        ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, "7", 3)
        DqButton.Image = dqcb.Image
    End Sub

    Private Sub dqrb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dqrb.Click
        If ACrol Is Nothing Then

            MsgBox("请先选择一个对象，再设置")
            Exit Sub
        End If
        ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, "8", 3)
        DqButton.Image = dqrb.Image
    End Sub
    ''' <summary>
    ''' Only runs when donclik is False. It overwrites ACrol's whole description with
    ''' "type,image,numbered flag,aligned flag,title", not the six-field format, and returns the
    ''' same string.
    ''' </summary>
    Private Function settsm() As String
        Try
            If donclik = False Then
                Dim st2 As String
                Dim jedq As String
                Dim xhinfo As Integer
                Dim xh As Integer
                Dim dqinfo As Integer
                Dim imgindex As Integer
                xh = comType.SelectedIndex
                imgindex = comDataShow.SelectedIndex
                xhinfo = IIf(chexh.Checked = True, 1, 0)
                dqinfo = IIf(chedq.Checked = True, 1, 0)
                jedq = txtTitle.Text
                ' SelectedIndex is -1 when nothing is selected, and that is stored as type 5. For
                ' example, type 2, image 1, both boxes checked and title "Name" give
                ' "2,1,1,1,Name".
                If xh = -1 Then xh = 5
                st2 = xh & "," & imgindex & "," & xhinfo & "," & dqinfo & "," & jedq
                ACrol.AccessibleDescription = st2
                Return st2
            End If

        Catch ex As Exception
            ' Any error, such as ACrol being Nothing, returns this default string without storing
            ' it.
            Return "5,0,1,1, "
        End Try
    End Function
    ''' <summary>
    ''' Redraws the selected picture from its description and the grid cell in row r under the
    ''' column that dxindex gives for ACrol.Tag. Any error, such as ACrol not being a PictureBox, is
    ''' ignored.
    ''' </summary>
    Private Sub dipimg()
        Try
            If donclik = False Then
                Dim c As Object
                Dim ind As Integer
                Dim m2 As Rectangle = New Rectangle(0, 0, ACrol.Size.Width, ACrol.Height)
                c = CType(ACrol, PictureBox)
                ind = dxindex(ACrol.Tag)
                If ind >= 0 Then
                    ' The combo list is one position behind the grid column, so column 3 selects
                    ' entry 2.
                    Combsetdat.SelectedIndex = ind - 1
                    c.Image = getsm(ACrol.AccessibleDescription, Grid1.Cell(r, ind).Text, m2)
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Loads a settsm string back into the controls, field by field, and skips fields that are
    ''' missing. A title that contained a comma comes back cut at that comma, because only ss(4) is
    ''' read. If donclik is False, each assignment fires the change handlers below.
    ''' </summary>
    Private Sub addtsm(ByVal s As String)
        Dim ss() As String
        ss = s.Split(",")
        ' Val gives 0 for empty or non-numeric text, so a blank first field selects entry 0.
        If ss.Length > 0 Then comType.SelectedIndex = Val(ss(0))
        If ss.Length > 1 Then comDataShow.SelectedIndex = Val(ss(1))
        If ss.Length > 2 Then chexh.Checked = (Val(ss(2)) = 1)
        If ss.Length > 3 Then chedq.Checked = (Val(ss(3)) = 1)
        If ss.Length > 4 Then txtTitle.Text = ss(4)


    End Sub


    Private Sub Menuid0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menuid0.Click

    End Sub

    ''' <summary>
    ''' This handler and the four that follow do the same thing: once donclik is cleared, any edit
    ''' is saved to the description at once and the picture is redrawn.
    ''' </summary>
    Private Sub comType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comType.SelectedIndexChanged
        If donclik = True Then Exit Sub
        settsm()
        dipimg()

    End Sub

    Private Sub comDataShow_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comDataShow.SelectedIndexChanged
        If donclik = True Then Exit Sub
        settsm()
        dipimg()
    End Sub

    Private Sub Combsetdat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combsetdat.SelectedIndexChanged

    End Sub

    Private Sub txtTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged
        If donclik = True Then Exit Sub
        settsm()
        dipimg()

    End Sub

    Private Sub chexh_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chexh.CheckedChanged
        If donclik = True Then Exit Sub
        settsm()
        dipimg()

    End Sub

    Private Sub chedq_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chedq.CheckedChanged
        If donclik = True Then Exit Sub
        settsm()
        dipimg()

    End Sub

    ''' <summary>
    ''' Copying the combo text into txtTitle fires txtTitle_TextChanged, which saves and redraws
    ''' when donclik is False.
    ''' </summary>
    Private Sub Cheastil_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cheastil.CheckedChanged
        If Cheastil.Checked = True Then
            If Combsetdat.Text <> "" Then txtTitle.Text = Combsetdat.Text
        Else
            txtTitle.Text = ""
        End If
    End Sub

    Private Sub DqButton_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DqButton.ButtonClick

    End Sub
    ''' <summary>
    ''' First-line indent: the clicked menu item's text is the count. It goes into field 4, and that
    ''' many full-width spaces are put before the grid cell's text, so "4" adds four spaces.
    ''' </summary>
    Sub shsj(ByVal sen As Object)
        Try
            If ACrol Is Nothing Then
                MsgBox("请先选择一个对象，再设置")
                Exit Sub
            End If
            Dim dd As String
            Dim ee As System.Windows.Forms.ToolStripMenuItem
            ee = sen
            dd = ee.Text
            Dim ind As Integer
            Dim anstr As String
            Dim ast As String
            ind = dxindex(ACrol.Tag)

            ' The grid cell, not ACrol.Text, is the base. This keeps repeated indents from adding
            ' up, but it also drops any spacing that andspace added.
            anstr = Grid1.Cell(r, ind).Text
            ast = anstr
            ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, dd, 4)
            TBshsj.Text = dd
            ' A count of zero or less clears the toolbar box and puts the plain cell text back.
            ' Any error, such as a sender that is not a menu item, is ignored.
            If Val(dd) <= 0 Then TBshsj.Text = ""
            If Val(dd) > 0 Then
                For i As Double = 1 To Val(dd)
                    anstr = "　" & anstr
                Next
                ACrol.Text = anstr
            Else
                ACrol.Text = ast
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Line spacing: stores the clicked menu item's text in field 5 and shows it in TButhjj. A
    ''' value of zero or less leaves that box blank but still stores the value.
    ''' </summary>
    Sub linehjj(ByVal sen As Object)
        Try
            If ACrol Is Nothing Then
                MsgBox("请先选择一个对象，再设置")
                Exit Sub
            End If
            Dim dd As String
            Dim ee As System.Windows.Forms.ToolStripMenuItem
            ee = sen
            dd = ee.Text
            ACrol.AccessibleDescription = getgsstr(ACrol.AccessibleDescription, dd, 5)
            TButhjj.Text = dd
            If Val(dd) <= 0 Then TButhjj.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each line-spacing item passes itself, because linehjj takes the value from the item's text.
    ''' </summary>
    Private Sub TMhj0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMhj0.Click
        linehjj(sender)
    End Sub

    Private Sub TMhj025_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMhj025.Click
        linehjj(sender)

    End Sub

    Private Sub TMhj5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMhj5.Click
        linehjj(sender)

    End Sub

    Private Sub TMhj075_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMhj075.Click
        linehjj(sender)

    End Sub


    Private Sub TMhj10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMhj10.Click
        linehjj(sender)

    End Sub

    Private Sub TMhj15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMhj15.Click
        linehjj(sender)

    End Sub

    Private Sub TMhj20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMhj20.Click
        linehjj(sender)

    End Sub

    Private Sub TMhj25_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMhj25.Click
        linehjj(sender)

    End Sub

    Private Sub TMhj30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMhj30.Click
        linehjj(sender)

    End Sub

    Private Sub TMhj35_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMhj35.Click
        linehjj(sender)

    End Sub

    Private Sub TMhj40_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMhj40.Click
        linehjj(sender)

    End Sub

    ''' <summary>
    ''' Each indent item passes itself, because shsj reads the indent count from the item's text.
    ''' </summary>
    Private Sub TMensj0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMensj0.Click
        shsj(sender)
    End Sub

    Private Sub TMensj2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMensj2.Click
        shsj(sender)

    End Sub

    Private Sub TMensj4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMensj4.Click
        shsj(sender)

    End Sub

    Private Sub TMensj6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMensj6.Click
        shsj(sender)

    End Sub

    Private Sub TMensj8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMensj8.Click
        shsj(sender)

    End Sub

    Private Sub TMensj10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMensj10.Click
        shsj(sender)

    End Sub

    Private Sub TMensj12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMensj12.Click
        shsj(sender)

    End Sub

    Private Sub TMensj14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMensj14.Click
        shsj(sender)

    End Sub

    Private Sub TMensj16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMensj16.Click
        shsj(sender)

    End Sub

    Private Sub TMensj18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMensj18.Click
        shsj(sender)

    End Sub

    Private Sub TMensj20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TMensj20.Click
        shsj(sender)

    End Sub

    ''' <summary>
    ''' Changes only the button caption; frtex and lrtex keep the range they already had.
    ''' </summary>
    Private Sub selMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles selMenuItem.Click
        FwTSpBut.Text = selMenuItem.Text
    End Sub

    ''' <summary>
    ''' Sets the range from row 2 to Rows - 2; with 10 grid rows, that is rows 2 to 8. getdycol runs
    ''' after both range boxes are filled.
    ''' </summary>
    Private Sub allMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles allMenuItem.Click
        FwTSpBut.Text = allMenuItem.Text
        frtex.Text = 2
        lrtex.Text = Grid1.Rows - 2

        getdycol()
    End Sub

    ''' <summary>
    ''' Prints only the active row, raised to at least 2, so an active row of 0 or 1 gives a range
    ''' of 2 to 2.
    ''' </summary>
    Private Sub oneMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles oneMenuItem.Click
        FwTSpBut.Text = oneMenuItem.Text
        Dim x As Integer
        x = Grid1.ActiveCell.Row
        If x < 2 Then x = 2
        frtex.Text = x
        lrtex.Text = x
        getdycol()
    End Sub

    Private Sub Grid1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Grid1.Load

    End Sub

End Class
