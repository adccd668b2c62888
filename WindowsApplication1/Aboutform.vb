''' <summary>
''' The About dialog: the program's name and version, and a button that closes it.
''' </summary>
Public Class Aboutform
    Inherits System.Windows.Forms.Form

    Friend WithEvents Labname As New Label
    Friend WithEvents Butok As New Button

    Public Sub New()
        Text = "关于"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(320, 130)
        Labname.Location = New Point(20, 20)
        Labname.Size = New Size(280, 50)
        Butok.Text = "确定"
        Butok.Location = New Point(120, 85)
        ' Pressing Enter clicks Butok, and its handler closes the form, so Enter dismisses the
        ' dialog just as the button does.
        AcceptButton = Butok
        Controls.Add(Labname)
        Controls.Add(Butok)
    End Sub

    Private Sub Aboutform_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The text is filled on Load rather than in New, so it is set just before the form first
        ' shows. Version.ToString gives all four parts, for example 1.0.0.0.
        Labname.Text = My.Application.Info.ProductName & hcf & "版本：" & My.Application.Info.Version.ToString()
    End Sub

    Private Sub Butok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Butok.Click
        Close()
    End Sub
End Class
