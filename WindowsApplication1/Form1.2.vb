' Form setup, record editing, filtering, statistics and printing for the main window. Grid1 works
' as an entry sheet: from row 2 on, column 1 holds a field name and column 2 its value. coltype
' gives each field's kind, and savedate or editdate turn these into an INSERT or UPDATE on actable
' through ClassDB. The filter and statistics buttons get a DataTable from helpers that take fbt,
' ybt and a condition or column, then rebind Grid1. extable is the full table, and its row 0 is
' kept as a leading row in filter results.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Globalization

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only when the active panel holds more than one control; otherwise the
        ' form closes without asking.
        If acpmb.Controls.Count > 1 Then
            If MsgBox("如模板未保存，请保存后再关闭，是否关闭？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                e.Cancel = True
            End If

        End If


    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        gedueflr()
        ' Panemb gets a fixed 827 by 1169 size and becomes acpmb, the panel FormClosing checks for
        ' controls.
        Panemb.Width = 827
        Panemb.Height = 1169
        acpmb = Panemb
        setpaper(1.0F)
        addfront()
        readsz()
        Comkzm.Items.Clear()
        Comkzm.Items.Add(".jpg")
        Comkzm.Items.Add(".bmp")
        Comkzm.Items.Add(".png")
        Comkzm.SelectedIndex = 0
        Comzoom.Items.Clear()
        ' Zoom choices count down from 1 by 0.1 to about 0.3, so index 0, selected below, is full
        ' size.
        For i As Double = 1 To 0.3 Step -0.1
            Comzoom.Items.Add(i.ToString)
        Next
        Comzoom.SelectedIndex = 0
        Gropic.Enabled = False
        Gropho.Enabled = False

        savlcItem.Image = TButlsave.Image
        sxset()
        ' r takes the numeric box's value converted to Integer, which rounds any fraction.
        r = Convert.ToInt32(Numtcrow.Value)
        ' Selecting tab 1 and then tab 0 shows the second page once before the form appears, and
        ' leaves the first page selected.
        TabControl1.SelectedIndex = 0
        TabControl1.SelectedIndex = 1
        TabControl1.SelectedIndex = 0
        addbt()

    End Sub
#Region "基本增删改查，数据保存在Access里"

    ''' <summary>
    ''' Parses text with the current culture and writes an invariant-culture literal to lit: dates
    ''' as #yyyy-MM-dd HH:mm:ss# and numbers in round-trip form, so "1.234,5" in a comma-decimal
    ''' culture becomes 1234.5. It returns False and leaves lit unchanged when parsing fails or kind
    ''' is neither "DateTime" nor "Double".
    ''' </summary>
    Private Function sqlvalue(ByVal kind As String, ByVal text As String, ByRef lit As String) As Boolean
        If kind = "DateTime" Then
            Dim dt As DateTime
            If DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, dt) Then
                lit = "#" + dt.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + "#"
                Return True
            End If
        ElseIf kind = "Double" Then
            Dim d As Double
            If Double.TryParse(text, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, d) Then
                lit = d.ToString("R", CultureInfo.InvariantCulture)
                Return True
            End If
        End If
        Return False
    End Function

    Private Sub savedate()
        Dim colname As String = ""
        Dim colvalue As String = ""
        Dim Result As Integer
        Dim sql As String
        Dim lit As String = ""
        Dim badval As Boolean = False
        With Grid1

            ' Grid row r maps to coltype(r - 1), so row 2 uses coltype(1).
            For r As Integer = 2 To .Rows - 1

                If coltype(r - 1) = "String" Then
                    ' Single quotes are doubled so a value such as O'Neil stays inside its string
                    ' literal.
                    colvalue = colvalue + "'" + .Cell(r, 2).Text.Replace("'", "''") + "',"
                ElseIf coltype(r - 1) = "DateTime" Then
                    If sqlvalue("DateTime", .Cell(r, 2).Text, lit) Then
                        colvalue = colvalue + lit + ","
                    Else
                        badval = True
                    End If
                ElseIf coltype(r - 1) = "Double" Then
                    If sqlvalue("Double", .Cell(r, 2).Text, lit) Then
                        colvalue = colvalue + lit + ","
                    Else
                        badval = True
                    End If
                End If

                ' An empty value only warns. Empty strings are still saved as '', while an empty
                ' date or number fails to parse and stops the save.
                If .Cell(r, 2).Text = "" Then
                    MsgBox(.Cell(r, 1).Text + "没有输入，请输入！")
                End If

                ' Field names are wrapped in square brackets, so a name with "]" would end the
                ' bracket early; it marks the row bad instead.
                If .Cell(r, 1).Text.Contains("]") Then
                    badval = True
                End If
                colname = colname + "[" + .Cell(r, 1).Text + "],"
            Next
            ' Each item ends with a comma, so the final one is removed with delast before the
            ' lists are put in parentheses.
            colname = "(" + delast(colname, ",") + ")"
            colvalue = " VALUES (" + delast(colvalue, ",") + ")"
            sql = "INSERT INTO " + actable + colname + colvalue
            ' Any bad value skips the database call and gives the same failure message as a failed
            ' statement.
            If badval Then
                Result = -1
            Else
                Result = ClassDB.ExecuteNonQuery(sql)
            End If

            If Result < 0 Then
                MsgBox("保存失败！")
            Else
                sql = "select * from " + actable
            End If
            ' The display refresh runs after both success and failure.
            ClassDB.disp()

        End With
    End Sub

    ''' <summary>
    ''' Builds the same converted values as savedate, but as [name]=value pairs in one UPDATE
    ''' limited to the row whose ID equals id.
    ''' </summary>
    Private Sub editdate(ByVal id As Integer)
        Dim colname As String = ""
        Dim colvalue As String = ""
        Dim Result As Integer
        Dim sql As String
        Dim lit As String = ""
        Dim badval As Boolean = False
        With Grid1

            For r As Integer = 2 To .Rows - 1

                ' The "]" check comes first here, so a bad name is flagged even when its value
                ' would not be written.
                If .Cell(r, 1).Text.Contains("]") Then
                    badval = True
                End If

                If coltype(r - 1) = "String" Then
                    colvalue = colvalue + "[" + .Cell(r, 1).Text + "]='" + .Cell(r, 2).Text.Replace("'", "''") + "',"
                ElseIf coltype(r - 1) = "DateTime" Then
                    If sqlvalue("DateTime", .Cell(r, 2).Text, lit) Then
                        colvalue = colvalue + "[" + .Cell(r, 1).Text + "]=" + lit + ","
                    Else
                        badval = True
                    End If
                ElseIf coltype(r - 1) = "Double" Then
                    If sqlvalue("Double", .Cell(r, 2).Text, lit) Then
                        colvalue = colvalue + "[" + .Cell(r, 1).Text + "]=" + lit + ","
                    Else
                        badval = True
                    End If
                End If

                If .Cell(r, 2).Text = "" Then
                    MsgBox(.Cell(r, 1).Text + "没有输入，请输入！")
                End If
            Next
            colvalue = delast(colvalue, ",")
            sql = "UPDATE " + actable + " SET " + colvalue + " where ID=" + id.ToString
            If badval Then
                Result = -1
            Else
                Result = ClassDB.ExecuteNonQuery(sql)
            End If

            If Result < 0 Then
                MsgBox("保存失败！")
            Else
                sql = "select * from " + actable
            End If
            ClassDB.disp()

        End With
    End Sub

    Private Sub deldate()
        Dim ssql As String
        Dim s As Integer
        Dim rs As Integer
        ' The record ID comes from column 1 of the active row, and a negative ID is treated as no
        ' row being chosen.
        Dim idd As Integer = CType(Grid1.Cell(Grid1.ActiveCell.Row, 1).Text, Integer)
        rs = Grid1.ActiveCell.Row
        If idd < 0 Then
            MsgBox("请先在右表中选择行再编辑！")
        Else
            ssql = "确定要删除吗："

            ' The confirmation shows columns 2 through Cols - 2 of that row, each followed by "/".
            For i As Integer = 2 To Grid1.Cols - 2
                ssql = ssql + Grid1.Cell(rs, i).Text + "/"
            Next

            If MsgBox(ssql, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                ssql = "DELETE FROM " + actable + " where ID=" + idd.ToString
                s = ClassDB.ExecuteNonQuery(ssql)
                If s < 0 Then
                    MsgBox("删除失败！")
                Else
                    ssql = "select * from " + actable
                End If
                ClassDB.disp()

            End If

        End If
    End Sub

    Private Sub Butdel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        deldate()
    End Sub

#End Region

    Private Sub sxset()
        ' Comparison operators offered for the filter. Butsx places the chosen one between the
        ' column name and the quoted value.
        Dim testarr As Array = New String() {">", "<", "=", ">=", "<=", "<>"}
        Comgx1.Items.Clear()
        For x As Integer = 0 To testarr.GetUpperBound(0)
            Comgx1.Items.Add(testarr(x))
        Next

    End Sub

    Private Sub Comxm1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Comxm1.SelectedIndexChanged

        Try
            If Comxm1.Text <> "" Then
                Comvu1.Items.Clear()
                Dim v As Integer = extable.Rows.Count
                Dim sv As String = ""
                ' Row 0 is skipped because filter results reuse it as the leading row. Each
                ' distinct value of the chosen column is added once, and any error is silently
                ' ignored.
                For r As Integer = 1 To v - 1
                    sv = extable.Rows(r)(Comxm1.SelectedIndex).ToString()
                    If Not Comvu1.Items.Contains(sv) Then
                        Comvu1.Items.Add(sv)
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub Butsx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butsx.Click

        Try

            Dim sscol As String = ""
            If Comxm1.Text = "" Or Comgx1.Text = "" Or Comvu1.Text = "" Then
                MsgBox("筛选条件没有设置完整！")
                Return
            End If
            sscol = extable.Columns(Comxm1.SelectedIndex).ColumnName
            ' For example, column Age, operator ">=" and value 30 give Age>='30'. The value is
            ' always quoted and its quotes are doubled.
            Dim sxsql As String = sscol + Comgx1.Text + "'" & Comvu1.Text.Replace("'", "''") & "'"
            Dim xtable As DataTable = SxGetExcelToDataTableBySheet(fbt, ybt, sxsql)

            Dim xrow As DataRow

            ' A copy of extable's row 0 is put at the top of the result, so the row count shown
            ' below subtracts 1 for it.
            xrow = xtable.NewRow

            For n As Integer = 0 To extable.Columns.Count - 1
                xrow.Item(n) = extable.Rows(0)(n)
            Next
            xtable.Rows.InsertAt(xrow, 0)

            Grid1.SetDataBinding(xtable)
            Grosx.Text = "筛选结果 共[" & xtable.Rows.Count - 1 & "] 人"
            ' When the print-all option is active, the print range is reset to rows 2 through Rows
            ' - 2 of the new grid.
            If FwTSpBut.Text = allMenuItem.Text Then '全部打印还重新确定范围
                frtex.Text = 2
                lrtex.Text = Grid1.Rows - 2
            End If
            getdycol()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Butall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butall.Click
        Try

            Grid1.SetDataBinding(extable)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Buttj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttj.Click
        If Comtj.Text = "" Then
            MsgBox("请先设置统计分组，再统计！")
            Return
        End If
        Try
            Dim scol As String

            ' Comtj's index is taken as a column position in extable, so both must list columns in
            ' the same order.
            scol = extable.Columns(Comtj.SelectedIndex).ColumnName
            Dim xtable As DataTable = TjGetExcelToDataTableBySheet(fbt, ybt, scol)
            Grid1.SetDataBinding(xtable)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub fatgrid(ByVal ws As Integer)
        With Grid1
            .Column(1).Width = ws
            ' Every column from 1 to Cols - 1 is centred, but only column 1 gets the width ws;
            ' column 0 is left unchanged.
            For r As Integer = 1 To .Cols - 1
                .Column(r).Alignment = FlexCell.AlignmentEnum.CenterCenter
            Next
        End With

    End Sub

    Private Sub CtMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtMenuItem.Click
        Grid1.Selection.CopyData()
    End Sub


    Private Sub PrMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrMenuItem.Click

        Try
            ' The first tab prints through printzs with "p", and any other tab prints the grid
            ' itself.
            If TabControl1.SelectedIndex = 0 Then
                printzs("p")
            Else
                Grid1.Print()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)

        End Try

    End Sub

End Class
