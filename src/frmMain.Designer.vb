<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btnDictionary = New System.Windows.Forms.Button()
        Me.btnLesson = New System.Windows.Forms.Button()
        Me.btnLessonExport = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnDictionary
        '
        Me.btnDictionary.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnDictionary.Location = New System.Drawing.Point(24, 115)
        Me.btnDictionary.Name = "btnDictionary"
        Me.btnDictionary.Size = New System.Drawing.Size(121, 44)
        Me.btnDictionary.TabIndex = 0
        Me.btnDictionary.Text = "编单词"
        Me.btnDictionary.UseVisualStyleBackColor = True
        '
        'btnLesson
        '
        Me.btnLesson.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnLesson.Location = New System.Drawing.Point(159, 115)
        Me.btnLesson.Name = "btnLesson"
        Me.btnLesson.Size = New System.Drawing.Size(121, 44)
        Me.btnLesson.TabIndex = 1
        Me.btnLesson.Text = "编课文"
        Me.btnLesson.UseVisualStyleBackColor = True
        '
        'btnLessonExport
        '
        Me.btnLessonExport.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.btnLessonExport.Location = New System.Drawing.Point(294, 115)
        Me.btnLessonExport.Name = "btnLessonExport"
        Me.btnLessonExport.Size = New System.Drawing.Size(121, 44)
        Me.btnLessonExport.TabIndex = 2
        Me.btnLessonExport.Text = "课文导出"
        Me.btnLessonExport.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(439, 274)
        Me.Controls.Add(Me.btnLessonExport)
        Me.Controls.Add(Me.btnLesson)
        Me.Controls.Add(Me.btnDictionary)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "小学编辑器"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnDictionary As System.Windows.Forms.Button
    Friend WithEvents btnLesson As System.Windows.Forms.Button
    Friend WithEvents btnLessonExport As System.Windows.Forms.Button
End Class
