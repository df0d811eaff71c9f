<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBatImport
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

    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents listFiles As System.Windows.Forms.ListBox
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents dlgSelectPicture As System.Windows.Forms.OpenFileDialog
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSelect = New System.Windows.Forms.Button
        Me.listFiles = New System.Windows.Forms.ListBox
        Me.btnImport = New System.Windows.Forms.Button
        Me.dlgSelectPicture = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(8, 8)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(75, 23)
        Me.btnSelect.TabIndex = 0
        Me.btnSelect.Text = "选择图片"
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'listFiles
        '
        Me.listFiles.HorizontalScrollbar = True
        Me.listFiles.ItemHeight = 12
        Me.listFiles.Location = New System.Drawing.Point(8, 36)
        Me.listFiles.Name = "listFiles"
        Me.listFiles.Size = New System.Drawing.Size(376, 256)
        Me.listFiles.TabIndex = 1
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(309, 300)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 2
        Me.btnImport.Text = "导入"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'dlgSelectPicture
        '
        Me.dlgSelectPicture.Filter = "Jpeg或Png 格式图片文件|*.jpg;*png;*.gif"
        Me.dlgSelectPicture.Multiselect = True
        '
        'frmBatImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 332)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.listFiles)
        Me.Controls.Add(Me.btnSelect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmBatImport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "批量新增课程"
        Me.ResumeLayout(False)

    End Sub
End Class
