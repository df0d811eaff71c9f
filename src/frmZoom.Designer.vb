<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZoom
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents listZoom As System.Windows.Forms.ListBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtFromPoint As System.Windows.Forms.TextBox
    Friend WithEvents txtToPoint As System.Windows.Forms.TextBox
    Friend WithEvents comboJump As System.Windows.Forms.ComboBox
    Friend WithEvents picBackground As System.Windows.Forms.PictureBox
    Friend WithEvents txtJumpKeyword As System.Windows.Forms.TextBox
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZoom))
        Me.picBackground = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.listZoom = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtFromPoint = New System.Windows.Forms.TextBox
        Me.txtToPoint = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.comboJump = New System.Windows.Forms.ComboBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.txtJumpKeyword = New System.Windows.Forms.TextBox
        CType(Me.picBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picBackground
        '
        Me.picBackground.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBackground.Location = New System.Drawing.Point(8, 8)
        Me.picBackground.Name = "picBackground"
        Me.picBackground.Size = New System.Drawing.Size(840, 560)
        Me.picBackground.TabIndex = 1
        Me.picBackground.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(856, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "区域列表："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'listZoom
        '
        Me.listZoom.ItemHeight = 12
        Me.listZoom.Location = New System.Drawing.Point(856, 24)
        Me.listZoom.Name = "listZoom"
        Me.listZoom.Size = New System.Drawing.Size(136, 508)
        Me.listZoom.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 576)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "名称："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(48, 576)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(136, 21)
        Me.txtName.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(192, 576)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "起点坐标："
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFromPoint
        '
        Me.txtFromPoint.Location = New System.Drawing.Point(256, 576)
        Me.txtFromPoint.Name = "txtFromPoint"
        Me.txtFromPoint.Size = New System.Drawing.Size(136, 21)
        Me.txtFromPoint.TabIndex = 7
        '
        'txtToPoint
        '
        Me.txtToPoint.Location = New System.Drawing.Point(464, 576)
        Me.txtToPoint.Name = "txtToPoint"
        Me.txtToPoint.Size = New System.Drawing.Size(136, 21)
        Me.txtToPoint.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(400, 576)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "终点坐标："
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(608, 576)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "跳转："
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'comboJump
        '
        Me.comboJump.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboJump.Location = New System.Drawing.Point(752, 576)
        Me.comboJump.Name = "comboJump"
        Me.comboJump.Size = New System.Drawing.Size(160, 20)
        Me.comboJump.TabIndex = 11
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(920, 576)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "保存"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(856, 544)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 13
        Me.btnDelete.Text = "删除"
        '
        'txtJumpKeyword
        '
        Me.txtJumpKeyword.Location = New System.Drawing.Point(648, 576)
        Me.txtJumpKeyword.Name = "txtJumpKeyword"
        Me.txtJumpKeyword.Size = New System.Drawing.Size(100, 21)
        Me.txtJumpKeyword.TabIndex = 14
        '
        'frmZoom
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(998, 604)
        Me.Controls.Add(Me.txtJumpKeyword)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.comboJump)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtToPoint)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtFromPoint)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.listZoom)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.picBackground)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmZoom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "设置点击放大区域"
        CType(Me.picBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
