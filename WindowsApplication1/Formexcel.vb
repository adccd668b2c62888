''' <summary>
''' Chooses the Excel data: a workbook, the Jet or ACE provider and one of its sheets. OK keeps the
''' choice (readsz reads it at the next start) and loads the sheet into the main form's grid.
''' </summary>
Public Class Formexcel
    Inherits System.Windows.Forms.Form

    Friend WithEvents Texfile As New TextBox
    Friend WithEvents Butfile As New Button
    Friend WithEvents Radjet As New RadioButton
    Friend WithEvents Radace As New RadioButton
    Friend WithEvents Comsheet As New ComboBox
    Friend WithEvents Butok As New Button
    Friend WithEvents Butcancel As New Button
    ''' <summary>The connection string of the chosen workbook; strConn takes it only on OK.</summary>
    Private conn As String = ""

    Public Sub New()
        Text = "打开Excel数据表"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(460, 150)
        Dim labfile As New Label With {.Text = "Excel文件：", .Location = New Point(12, 15), .AutoSize = True}
        Texfile.SetBounds(90, 12, 270, 21)
        Butfile.SetBounds(370, 11, 75, 23)
        Butfile.Text = "浏览..."
        Radjet.SetBounds(90, 42, 160, 21)
        Radjet.Text = "Jet (Excel 97-2003)"
        Radace.SetBounds(260, 42, 140, 21)
        Radace.Text = "ACE (Excel 2007)"
        Dim labsheet As New Label With {.Text = "工作表：", .Location = New Point(12, 75), .AutoSize = True}
        Comsheet.SetBounds(90, 72, 270, 21)
        Comsheet.DropDownStyle = ComboBoxStyle.DropDownList
        Butok.SetBounds(280, 112, 75, 25)
        Butok.Text = "确定"
        Butcancel.SetBounds(370, 112, 75, 25)
        Butcancel.Text = "取消"
        Butcancel.DialogResult = DialogResult.Cancel
        CancelButton = Butcancel
        Controls.AddRange(New Control() {labfile, Texfile, Butfile, Radjet, Radace, labsheet, Comsheet, Butok, Butcancel})
    End Sub

    ''' <summary>
    ''' The provider is set before the file name on purpose: while Texfile is still empty, the
    ''' CheckedChanged call of listsheets stops at File.Exists. The TextChanged call then lists the
    ''' sheets with the saved provider, and only after that is the saved sheet selected.
    ''' </summary>
    Private Sub Formexcel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Radace.Checked = jetaec = "ace"
        Radjet.Checked = Not Radace.Checked
        Texfile.Text = fbt
        Comsheet.SelectedItem = ybt
    End Sub

    ''' <summary>
    ''' This also runs when Radace is checked, because checking one radio button on the form
    ''' unchecks the other and so raises Radjet.CheckedChanged.
    ''' </summary>
    Private Sub listsheets() Handles Texfile.TextChanged, Radjet.CheckedChanged
        Comsheet.Items.Clear()
        If Not IO.File.Exists(Texfile.Text) Then Exit Sub
        ' GetExcelSheetNames leaves its connection string in strConn. That string is copied into
        ' conn and strConn is put back, so browsing changes the main form's data source only when
        ' OK is clicked.
        Dim kept As String = strConn
        Dim sheets() As String = GetExcelSheetNames(Texfile.Text, Radjet.Checked)
        conn = strConn
        strConn = kept
        If sheets IsNot Nothing Then Comsheet.Items.AddRange(sheets)
        If Comsheet.Items.Count > 0 Then Comsheet.SelectedIndex = 0
    End Sub

    Private Sub Butfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Butfile.Click
        Dim fd As New OpenFileDialog
        fd.Filter = "Excel文件 (*.xls;*.xlsx)|*.xls;*.xlsx|所有文件 (*.*)|*.*"
        fd.RestoreDirectory = True
        If fd.ShowDialog() = DialogResult.OK Then
            ' Setting the text raises TextChanged, which lists the sheets of the new file.
            Texfile.Text = fd.FileName
        End If
    End Sub

    Private Sub Butok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Butok.Click
        ' Comsheet.Text is empty when the file has no sheets or none could be listed. Butok has no
        ' DialogResult of its own, so returning here keeps the dialog open.
        If Texfile.Text = "" Or Comsheet.Text = "" Then
            MsgBox("请选择Excel文件和工作表！")
            Exit Sub
        End If
        ' The globals and saved settings are all set before TButopen is clicked, so the reload
        ' reads the new workbook, provider and sheet.
        fbt = Texfile.Text
        ybt = Comsheet.Text
        jetaec = If(Radace.Checked, "ace", "jet")
        strConn = conn
        SaveSetting("zsdy", "jdtbale", "sheet", ybt)
        SaveSetting("zsdy", "jdtbale", "fname", fbt)
        SaveSetting("zsdy", "jetaec", "fname", jetaec)
        SaveSetting("zsdy", "jdtbale", "strcon", strConn)
        DialogResult = DialogResult.OK
        Close()
        Form1.TButopen.PerformClick()
    End Sub
End Class
