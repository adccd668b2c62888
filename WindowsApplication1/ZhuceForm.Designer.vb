<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZhuceForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ZhuceForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Butrereg = New System.Windows.Forms.Button()
        Me.Labcop1 = New System.Windows.Forms.Label()
        Me.Labcop = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Texjq = New System.Windows.Forms.TextBox()
        Me.Texzc = New System.Windows.Forms.TextBox()
        Me.Butex = New System.Windows.Forms.Button()
        Me.Butzc = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Butrereg)
        Me.GroupBox1.Controls.Add(Me.Labcop1)
        Me.GroupBox1.Controls.Add(Me.Labcop)
        Me.GroupBox1.Controls.Add(Me.LinkLabel1)
        Me.GroupBox1.Controls.Add(Me.Texjq)
        Me.GroupBox1.Controls.Add(Me.Texzc)
        Me.GroupBox1.Controls.Add(Me.Butex)
        Me.GroupBox1.Controls.Add(Me.Butzc)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 82)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(369, 149)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "注册"
        '
        'Butrereg
        '
        Me.Butrereg.Location = New System.Drawing.Point(32, 89)
        Me.Butrereg.Name = "Butrereg"
        Me.Butrereg.Size = New System.Drawing.Size(71, 21)
        Me.Butrereg.TabIndex = 11
        Me.Butrereg.Text = "重新注册"
        Me.Butrereg.UseVisualStyleBackColor = True
        Me.Butrereg.Visible = False
        '
        'Labcop1
        '
        Me.Labcop1.AutoSize = True
        Me.Labcop1.Location = New System.Drawing.Point(299, 62)
        Me.Labcop1.Name = "Labcop1"
        Me.Labcop1.Size = New System.Drawing.Size(41, 12)
        Me.Labcop1.TabIndex = 10
        Me.Labcop1.Text = "字符数"
        '
        'Labcop
        '
        Me.Labcop.AutoSize = True
        Me.Labcop.Location = New System.Drawing.Point(299, 22)
        Me.Labcop.Name = "Labcop"
        Me.Labcop.Size = New System.Drawing.Size(41, 12)
        Me.Labcop.TabIndex = 10
        Me.Labcop.Text = "可复制"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(6, 134)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(185, 12)
        Me.LinkLabel1.TabIndex = 9
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "网站：http://www.certprint.example"
        '
        'Texjq
        '
        Me.Texjq.Location = New System.Drawing.Point(53, 19)
        Me.Texjq.Name = "Texjq"
        Me.Texjq.ReadOnly = True
        Me.Texjq.Size = New System.Drawing.Size(240, 21)
        Me.Texjq.TabIndex = 8
        '
        'Texzc
        '
        Me.Texzc.Location = New System.Drawing.Point(53, 53)
        Me.Texzc.Name = "Texzc"
        Me.Texzc.Size = New System.Drawing.Size(240, 21)
        Me.Texzc.TabIndex = 6
        '
        'Butex
        '
        Me.Butex.Location = New System.Drawing.Point(109, 89)
        Me.Butex.Name = "Butex"
        Me.Butex.Size = New System.Drawing.Size(75, 23)
        Me.Butex.TabIndex = 4
        Me.Butex.Text = "取消"
        Me.Butex.UseVisualStyleBackColor = True
        '
        'Butzc
        '
        Me.Butzc.Location = New System.Drawing.Point(218, 89)
        Me.Butzc.Name = "Butzc"
        Me.Butzc.Size = New System.Drawing.Size(75, 23)
        Me.Butzc.TabIndex = 3
        Me.Butzc.Text = "注册"
        Me.Butzc.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "机器码："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "注册码："
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(369, 68)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "说明"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(257, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "注册联系：QQ 12345678  邮箱 register@certprint.example"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(281, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "亲爱的朋友，为使用软件的全部功能，请您注册！！"
        '
        'ZhuceForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(385, 243)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "ZhuceForm"
        Me.Text = "注册"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Texjq As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Texzc As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Butex As System.Windows.Forms.Button
    Friend WithEvents Butzc As System.Windows.Forms.Button
    Public WithEvents Labcop As System.Windows.Forms.Label
    Public WithEvents Labcop1 As System.Windows.Forms.Label
    Friend WithEvents Butrereg As System.Windows.Forms.Button
End Class
