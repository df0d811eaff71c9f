<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain_lesson
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents btnAddAllLessons As System.Windows.Forms.Button
    Friend WithEvents btnDeleteLesson As System.Windows.Forms.Button
    Friend WithEvents btnOpenLessonEditer As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain_lesson))
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.btnOpenLessonEditer = New System.Windows.Forms.Button()
        Me.btnAddAllLessons = New System.Windows.Forms.Button()
        Me.btnAddLesson = New System.Windows.Forms.Button()
        Me.btnRemoveLesson = New System.Windows.Forms.Button()
        Me.btnRemoveAllLessons = New System.Windows.Forms.Button()
        Me.btnDeleteLesson = New System.Windows.Forms.Button()
        Me.btnMoveTop = New System.Windows.Forms.Button()
        Me.btnMoveUp = New System.Windows.Forms.Button()
        Me.btnMoveDown = New System.Windows.Forms.Button()
        Me.btnMoveBottom = New System.Windows.Forms.Button()
        Me.btnModifyLesson = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnZoom = New System.Windows.Forms.Button()
        Me.lblJump = New System.Windows.Forms.Button()
        Me.btnSortName = New System.Windows.Forms.Button()
        Me.Button_batImport = New System.Windows.Forms.Button()
        Me.Button_batDelete = New System.Windows.Forms.Button()
        Me.Button_changebk = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.Location = New System.Drawing.Point(8, 8)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(296, 497)
        Me.TreeView1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(360, 200)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(304, 248)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(360, 8)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox1.Size = New System.Drawing.Size(304, 147)
        Me.ListBox1.TabIndex = 3
        '
        'btnOpenLessonEditer
        '
        Me.btnOpenLessonEditer.Location = New System.Drawing.Point(360, 485)
        Me.btnOpenLessonEditer.Name = "btnOpenLessonEditer"
        Me.btnOpenLessonEditer.Size = New System.Drawing.Size(64, 23)
        Me.btnOpenLessonEditer.TabIndex = 5
        Me.btnOpenLessonEditer.Text = "新增课程"
        '
        'btnAddAllLessons
        '
        Me.btnAddAllLessons.Location = New System.Drawing.Point(312, 32)
        Me.btnAddAllLessons.Name = "btnAddAllLessons"
        Me.btnAddAllLessons.Size = New System.Drawing.Size(40, 23)
        Me.btnAddAllLessons.TabIndex = 6
        Me.btnAddAllLessons.Text = "<<"
        '
        'btnAddLesson
        '
        Me.btnAddLesson.Location = New System.Drawing.Point(312, 72)
        Me.btnAddLesson.Name = "btnAddLesson"
        Me.btnAddLesson.Size = New System.Drawing.Size(40, 23)
        Me.btnAddLesson.TabIndex = 7
        Me.btnAddLesson.Text = "<"
        '
        'btnRemoveLesson
        '
        Me.btnRemoveLesson.Location = New System.Drawing.Point(312, 112)
        Me.btnRemoveLesson.Name = "btnRemoveLesson"
        Me.btnRemoveLesson.Size = New System.Drawing.Size(40, 23)
        Me.btnRemoveLesson.TabIndex = 8
        Me.btnRemoveLesson.Text = ">"
        '
        'btnRemoveAllLessons
        '
        Me.btnRemoveAllLessons.Location = New System.Drawing.Point(312, 152)
        Me.btnRemoveAllLessons.Name = "btnRemoveAllLessons"
        Me.btnRemoveAllLessons.Size = New System.Drawing.Size(40, 23)
        Me.btnRemoveAllLessons.TabIndex = 9
        Me.btnRemoveAllLessons.Text = ">>"
        '
        'btnDeleteLesson
        '
        Me.btnDeleteLesson.Location = New System.Drawing.Point(520, 456)
        Me.btnDeleteLesson.Name = "btnDeleteLesson"
        Me.btnDeleteLesson.Size = New System.Drawing.Size(64, 23)
        Me.btnDeleteLesson.TabIndex = 10
        Me.btnDeleteLesson.Text = "删除课程"
        '
        'btnMoveTop
        '
        Me.btnMoveTop.Location = New System.Drawing.Point(312, 208)
        Me.btnMoveTop.Name = "btnMoveTop"
        Me.btnMoveTop.Size = New System.Drawing.Size(40, 23)
        Me.btnMoveTop.TabIndex = 11
        Me.btnMoveTop.Text = "↑↑"
        '
        'btnMoveUp
        '
        Me.btnMoveUp.Location = New System.Drawing.Point(312, 240)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(40, 23)
        Me.btnMoveUp.TabIndex = 12
        Me.btnMoveUp.Text = "↑"
        '
        'btnMoveDown
        '
        Me.btnMoveDown.Location = New System.Drawing.Point(312, 272)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(40, 23)
        Me.btnMoveDown.TabIndex = 13
        Me.btnMoveDown.Text = "↓"
        '
        'btnMoveBottom
        '
        Me.btnMoveBottom.Location = New System.Drawing.Point(312, 304)
        Me.btnMoveBottom.Name = "btnMoveBottom"
        Me.btnMoveBottom.Size = New System.Drawing.Size(40, 23)
        Me.btnMoveBottom.TabIndex = 14
        Me.btnMoveBottom.Text = "↓↓"
        '
        'btnModifyLesson
        '
        Me.btnModifyLesson.Location = New System.Drawing.Point(600, 456)
        Me.btnModifyLesson.Name = "btnModifyLesson"
        Me.btnModifyLesson.Size = New System.Drawing.Size(64, 23)
        Me.btnModifyLesson.TabIndex = 15
        Me.btnModifyLesson.Text = "修改课程"
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(584, 168)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnRefresh.TabIndex = 16
        Me.btnRefresh.Text = "刷新"
        '
        'btnZoom
        '
        Me.btnZoom.Location = New System.Drawing.Point(440, 456)
        Me.btnZoom.Name = "btnZoom"
        Me.btnZoom.Size = New System.Drawing.Size(64, 23)
        Me.btnZoom.TabIndex = 17
        Me.btnZoom.Text = "放大区域"
        '
        'lblJump
        '
        Me.lblJump.Location = New System.Drawing.Point(360, 456)
        Me.lblJump.Name = "lblJump"
        Me.lblJump.Size = New System.Drawing.Size(64, 23)
        Me.lblJump.TabIndex = 18
        Me.lblJump.Text = "快速跳转"
        '
        'btnSortName
        '
        Me.btnSortName.Location = New System.Drawing.Point(488, 168)
        Me.btnSortName.Name = "btnSortName"
        Me.btnSortName.Size = New System.Drawing.Size(75, 23)
        Me.btnSortName.TabIndex = 19
        Me.btnSortName.Text = "名称排列"
        '
        'Button_batImport
        '
        Me.Button_batImport.Location = New System.Drawing.Point(440, 485)
        Me.Button_batImport.Name = "Button_batImport"
        Me.Button_batImport.Size = New System.Drawing.Size(94, 23)
        Me.Button_batImport.TabIndex = 20
        Me.Button_batImport.Text = "批量新增课程"
        '
        'Button_batDelete
        '
        Me.Button_batDelete.Location = New System.Drawing.Point(540, 485)
        Me.Button_batDelete.Name = "Button_batDelete"
        Me.Button_batDelete.Size = New System.Drawing.Size(87, 23)
        Me.Button_batDelete.TabIndex = 21
        Me.Button_batDelete.Text = "批量删除课程"
        '
        'Button_changebk
        '
        Me.Button_changebk.Location = New System.Drawing.Point(377, 168)
        Me.Button_changebk.Name = "Button_changebk"
        Me.Button_changebk.Size = New System.Drawing.Size(75, 23)
        Me.Button_changebk.TabIndex = 22
        Me.Button_changebk.Text = "更换背景图"
        Me.Button_changebk.UseVisualStyleBackColor = True
        '
        'frmMain_lesson
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(672, 517)
        Me.Controls.Add(Me.Button_changebk)
        Me.Controls.Add(Me.Button_batDelete)
        Me.Controls.Add(Me.Button_batImport)
        Me.Controls.Add(Me.btnSortName)
        Me.Controls.Add(Me.lblJump)
        Me.Controls.Add(Me.btnZoom)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnModifyLesson)
        Me.Controls.Add(Me.btnMoveBottom)
        Me.Controls.Add(Me.btnMoveDown)
        Me.Controls.Add(Me.btnMoveUp)
        Me.Controls.Add(Me.btnMoveTop)
        Me.Controls.Add(Me.btnDeleteLesson)
        Me.Controls.Add(Me.btnRemoveAllLessons)
        Me.Controls.Add(Me.btnRemoveLesson)
        Me.Controls.Add(Me.btnAddLesson)
        Me.Controls.Add(Me.btnAddAllLessons)
        Me.Controls.Add(Me.btnOpenLessonEditer)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TreeView1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain_lesson"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "课程列表"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAddLesson As System.Windows.Forms.Button
    Friend WithEvents btnRemoveLesson As System.Windows.Forms.Button
    Friend WithEvents btnRemoveAllLessons As System.Windows.Forms.Button
    Friend WithEvents btnMoveTop As System.Windows.Forms.Button
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button
    Friend WithEvents btnMoveBottom As System.Windows.Forms.Button
    Friend WithEvents btnModifyLesson As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnZoom As System.Windows.Forms.Button
    Friend WithEvents lblJump As System.Windows.Forms.Button
    Friend WithEvents Button_batImport As System.Windows.Forms.Button
    Friend WithEvents Button_batDelete As System.Windows.Forms.Button
    Friend WithEvents Button_changebk As System.Windows.Forms.Button
    Friend WithEvents btnSortName As System.Windows.Forms.Button
End Class
