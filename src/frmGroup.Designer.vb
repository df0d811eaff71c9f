<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGroup
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGroup))
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.ListBox3 = New System.Windows.Forms.ListBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.ListBox4 = New System.Windows.Forms.ListBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.ListBox5 = New System.Windows.Forms.ListBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Button19 = New System.Windows.Forms.Button
        Me.Button20 = New System.Windows.Forms.Button
        Me.Button21 = New System.Windows.Forms.Button
        Me.Button22 = New System.Windows.Forms.Button
        Me.Button23 = New System.Windows.Forms.Button
        Me.pbCover = New System.Windows.Forms.PictureBox
        Me.txtOrder = New System.Windows.Forms.TextBox
        Me.Button15 = New System.Windows.Forms.Button
        Me.dlgSelectPicture = New System.Windows.Forms.OpenFileDialog
        Me.btnAddConver = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCover, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "教材类型:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(16, 40)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(144, 21)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = "TextBox1"
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(16, 72)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(144, 121)
        Me.ListBox1.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(168, 40)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(40, 23)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "新增"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 216)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 23)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "课本:"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(16, 240)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(144, 21)
        Me.TextBox2.TabIndex = 5
        Me.TextBox2.Text = "TextBox2"
        '
        'ListBox2
        '
        Me.ListBox2.Location = New System.Drawing.Point(16, 272)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(144, 264)
        Me.ListBox2.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(272, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 23)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "单元:"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(272, 40)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(144, 21)
        Me.TextBox3.TabIndex = 8
        Me.TextBox3.Text = "TextBox3"
        '
        'ListBox3
        '
        Me.ListBox3.Location = New System.Drawing.Point(272, 72)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(144, 121)
        Me.ListBox3.TabIndex = 9
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(168, 104)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 23)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "上移到顶"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(168, 128)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 23)
        Me.Button3.TabIndex = 11
        Me.Button3.Text = "上移"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(168, 152)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 23)
        Me.Button4.TabIndex = 12
        Me.Button4.Text = "下移"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(168, 176)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(80, 23)
        Me.Button5.TabIndex = 13
        Me.Button5.Text = "下移到底"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(208, 40)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(40, 23)
        Me.Button6.TabIndex = 14
        Me.Button6.Text = "修改"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(168, 240)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(40, 23)
        Me.Button7.TabIndex = 15
        Me.Button7.Text = "新增"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(208, 240)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(40, 23)
        Me.Button8.TabIndex = 16
        Me.Button8.Text = "修改"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(168, 299)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(80, 23)
        Me.Button9.TabIndex = 17
        Me.Button9.Text = "上移到顶"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(168, 323)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(80, 23)
        Me.Button10.TabIndex = 18
        Me.Button10.Text = "上移"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(168, 347)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(80, 23)
        Me.Button11.TabIndex = 19
        Me.Button11.Text = "下移"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(168, 371)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(80, 23)
        Me.Button12.TabIndex = 20
        Me.Button12.Text = "下移到底"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(424, 40)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(40, 23)
        Me.Button13.TabIndex = 21
        Me.Button13.Text = "新增"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(464, 40)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(40, 23)
        Me.Button14.TabIndex = 22
        Me.Button14.Text = "修改"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(272, 216)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 23)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "单词:"
        '
        'ListBox4
        '
        Me.ListBox4.Location = New System.Drawing.Point(272, 240)
        Me.ListBox4.Name = "ListBox4"
        Me.ListBox4.Size = New System.Drawing.Size(200, 290)
        Me.ListBox4.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(528, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 23)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "选词:"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(528, 40)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(192, 21)
        Me.TextBox4.TabIndex = 30
        Me.TextBox4.Text = "TextBox4"
        '
        'ListBox5
        '
        Me.ListBox5.Location = New System.Drawing.Point(528, 72)
        Me.ListBox5.Name = "ListBox5"
        Me.ListBox5.Size = New System.Drawing.Size(192, 121)
        Me.ListBox5.TabIndex = 31
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(528, 216)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(192, 23)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "单词"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(528, 240)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(192, 72)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "释义"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(528, 320)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(192, 104)
        Me.Label8.TabIndex = 34
        Me.Label8.Text = "例句"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(528, 432)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(192, 112)
        Me.PictureBox1.TabIndex = 35
        Me.PictureBox1.TabStop = False
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(480, 344)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(32, 23)
        Me.Button19.TabIndex = 36
        Me.Button19.Text = "<<"
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(480, 384)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(32, 23)
        Me.Button20.TabIndex = 37
        Me.Button20.Text = ">>"
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(168, 64)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(80, 23)
        Me.Button21.TabIndex = 38
        Me.Button21.Text = "删除"
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(168, 264)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(80, 23)
        Me.Button22.TabIndex = 39
        Me.Button22.Text = "删除"
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(424, 64)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(80, 23)
        Me.Button23.TabIndex = 40
        Me.Button23.Text = "删除"
        '
        'pbCover
        '
        Me.pbCover.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbCover.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbCover.Location = New System.Drawing.Point(168, 405)
        Me.pbCover.Name = "pbCover"
        Me.pbCover.Size = New System.Drawing.Size(80, 104)
        Me.pbCover.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbCover.TabIndex = 41
        Me.pbCover.TabStop = False
        '
        'txtOrder
        '
        Me.txtOrder.Location = New System.Drawing.Point(424, 128)
        Me.txtOrder.Name = "txtOrder"
        Me.txtOrder.Size = New System.Drawing.Size(80, 21)
        Me.txtOrder.TabIndex = 42
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(424, 152)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(75, 23)
        Me.Button15.TabIndex = 43
        Me.Button15.Text = "设置序号"
        '
        'dlgSelectPicture
        '
        Me.dlgSelectPicture.DefaultExt = "jpg"
        Me.dlgSelectPicture.Filter = "图片文件|*.jpg;*.gif"
        Me.dlgSelectPicture.Title = "请选择单词对应的图片文件"
        '
        'btnAddConver
        '
        Me.btnAddConver.Location = New System.Drawing.Point(168, 513)
        Me.btnAddConver.Name = "btnAddConver"
        Me.btnAddConver.Size = New System.Drawing.Size(80, 23)
        Me.btnAddConver.TabIndex = 44
        Me.btnAddConver.Text = "添加封面"
        '
        'frmGroup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(736, 558)
        Me.Controls.Add(Me.btnAddConver)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.txtOrder)
        Me.Controls.Add(Me.pbCover)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.Button20)
        Me.Controls.Add(Me.Button19)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ListBox5)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ListBox4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.ListBox3)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmGroup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "设置单词分组"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCover, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox5 As System.Windows.Forms.ListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents pbCover As System.Windows.Forms.PictureBox
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents dlgSelectPicture As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnAddConver As System.Windows.Forms.Button
    Friend WithEvents txtOrder As System.Windows.Forms.TextBox
End Class
