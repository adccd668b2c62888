Imports Xunit

Public Class ExcelTests
    ''' <summary>
    ''' Resolved against the test assembly's base directory, so people.xlsx has to be copied into
    ''' the build output beside the tests.
    ''' </summary>
    Public Shared ReadOnly Workbook As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "people.xlsx")

    ''' <summary>Opens the test workbook through the Excel menu and its dialog, as a user does.</summary>
    Public Shared Sub OpenPeople()
        ' The handler converts the form it gets to Formexcel, and that conversion throws for any
        ' other form; it types the workbook path, clicks the dialog's own OK button, then returns
        ' OK as the dialog result.
        Ui.Answer(Function(f)
                      Dim fx As Global.WindowsApplication1.Formexcel = f
                      fx.Texfile.Text = Workbook
                      fx.Butok.PerformClick()
                      Return DialogResult.OK
                  End Function)
        Ui.Main.ExcelMenu.PerformClick()
        Ui.Main.TabControl1.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' Reads column c from grid row 1 through row Rows - 2. With seven grid rows this gives five
    ''' texts (rows 1 to 5), leaving out row 0 and the last row; fewer than two rows makes the count
    ''' negative and Range throws.
    ''' </summary>
    Private Shared Function Column(ByVal c As Integer) As String()
        With Ui.Main.Grid1
            Return Enumerable.Range(1, .Rows - 2).Select(Function(r) .Cell(r, c).Text).ToArray()
        End With
    End Function

    <Fact>
    Public Sub OpeningASheetFillsTheGridHeaderRowFirstAndTheColumnLists()
        Ui.Run(Sub()
                   OpenPeople()
                   With Ui.Main
                       ' The header text comes back in grid row 1, ahead of the four data values,
                       ' rather than only as a column caption.
                       Assert.Equal({"姓名", "张三", "李四", "王五", "赵六"}, Column(1))
                       Assert.Equal(7, .Grid1.Cols)
                       Assert.Equal({"", "姓名", "性别", "出生日期", "编号", "邮编", "照片"}, .Comcol.Items.Cast(Of String)())
                       Assert.Equal(6, .Comxm1.Items.Count)
                       Assert.Equal("1.姓名", .ConMen.Items(0).Text)
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub TheSavedChoiceReopensTheSheetWithoutTheDialog()
        Ui.Run(Sub()
                   OpenPeople()
                   ' Emptying the grid first means the cell check can pass only if the toolbar
                   ' open loads the sheet again; Messages is cleared so the empty check covers
                   ' just the reopen.
                   Ui.Main.Grid1.SetDataBinding(New DataTable())
                   Ui.Messages.Clear()
                   Global.WindowsApplication1.readsz()
                   Ui.Main.TButopen.PerformClick()
                   Assert.Empty(Ui.Messages)
                   Assert.Equal("李四", Ui.Main.Grid1.Cell(3, 1).Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub FilterKeepsHeaderRowAndMatchingRowsThenShowAllRestores()
        Ui.Run(Sub()
                   OpenPeople()
                   ' A DBNull in one cell must add no entry to Comvu1 beyond the leading blank,
                   ' and it must not match the filter.
                   Global.WindowsApplication1.extable.Rows(1)(1) = DBNull.Value
                   With Ui.Main
                       .Comxm1.SelectedIndex = 1
                       Assert.Equal({"", "女", "男"}, .Comvu1.Items.Cast(Of String)())
                       .Comgx1.Text = "="
                       .Comvu1.Text = "女"
                       .Butsx.PerformClick()
                       Assert.Equal({"姓名", "李四", "赵六"}, Column(1))
                       Assert.Contains("[2]", .Grosx.Text)
                       .Butall.PerformClick()
                       Assert.Equal(5, Column(1).Length)
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub CountGivesOneRowPerValueWithItsCount()
        Ui.Run(Sub()
                   OpenPeople()
                   With Ui.Main
                       ' The result lists each distinct value in column 1 and its count in column
                       ' 2; the header is counted as one more value and sorts after the digit
                       ' strings, and 744300 occurs twice.
                       .Comtj.SelectedIndex = 4
                       .Buttj.PerformClick()
                       Assert.Equal({"100080", "200030", "744300", "邮编"}, Column(1))
                       Assert.Equal({"1", "1", "2", "1"}, Column(2))
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub AnIncompleteFilterSaysSoAndLeavesTheGrid()
        Ui.Run(Sub()
                   OpenPeople()
                   With Ui.Main
                       ' A field with its relation cleared by both index and text makes the
                       ' condition incomplete, so the click must report that and keep all five
                       ' rows.
                       .Comxm1.SelectedIndex = 0
                       .Comgx1.SelectedIndex = -1
                       .Comgx1.Text = ""
                       .Butsx.PerformClick()
                       Assert.Contains("筛选条件没有设置完整", String.Join("", Ui.Messages))
                       Assert.Equal(5, Column(1).Length)
                   End With
               End Sub)
    End Sub
End Class
