<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain_dictionary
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
    Friend WithEvents txtSelectWord As System.Windows.Forms.TextBox
    Friend WithEvents listWordList As System.Windows.Forms.ListBox
    Friend WithEvents txtWord As System.Windows.Forms.TextBox
    Friend WithEvents txtExplain As System.Windows.Forms.TextBox
    Friend WithEvents txtSentence As System.Windows.Forms.TextBox
    Friend WithEvents picSample As System.Windows.Forms.PictureBox
    Friend WithEvents dlgSelectPicture As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnGroup As System.Windows.Forms.Button
    Friend WithEvents btnModify As System.Windows.Forms.Button
    Friend WithEvents chkPhrase As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSymbol As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents lblCurrentUnit As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblSymbolDisplay As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain_dictionary))
        Me.txtSelectWord = New System.Windows.Forms.TextBox()
        Me.listWordList = New System.Windows.Forms.ListBox()
        Me.txtWord = New System.Windows.Forms.TextBox()
        Me.txtExplain = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSentence = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.picSample = New System.Windows.Forms.PictureBox()
        Me.chkPhrase = New System.Windows.Forms.CheckBox()
        Me.dlgSelectPicture = New System.Windows.Forms.OpenFileDialog()
        Me.btnGroup = New System.Windows.Forms.Button()
        Me.btnModify = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSymbol = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.lblCurrentUnit = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblSymbolDisplay = New System.Windows.Forms.Label()
        CType(Me.picSample, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtSelectWord
        '
        Me.txtSelectWord.Location = New System.Drawing.Point(8, 8)
        Me.txtSelectWord.Name = "txtSelectWord"
        Me.txtSelectWord.Size = New System.Drawing.Size(216, 21)
        Me.txtSelectWord.TabIndex = 0
        '
        'listWordList
        '
        Me.listWordList.Location = New System.Drawing.Point(8, 40)
        Me.listWordList.Name = "listWordList"
        Me.listWordList.Size = New System.Drawing.Size(216, 134)
        Me.listWordList.TabIndex = 1
        '
        'txtWord
        '
        Me.txtWord.Location = New System.Drawing.Point(288, 8)
        Me.txtWord.Name = "txtWord"
        Me.txtWord.Size = New System.Drawing.Size(376, 21)
        Me.txtWord.TabIndex = 2
        '
        'txtExplain
        '
        Me.txtExplain.Location = New System.Drawing.Point(288, 96)
        Me.txtExplain.Multiline = True
        Me.txtExplain.Name = "txtExplain"
        Me.txtExplain.Size = New System.Drawing.Size(440, 104)
        Me.txtExplain.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(240, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 23)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "单词:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(240, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 23)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "释义:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(240, 208)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 23)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "例句:"
        '
        'txtSentence
        '
        Me.txtSentence.Location = New System.Drawing.Point(288, 208)
        Me.txtSentence.Multiline = True
        Me.txtSentence.Name = "txtSentence"
        Me.txtSentence.Size = New System.Drawing.Size(440, 160)
        Me.txtSentence.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(240, 376)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 23)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "图片:"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(568, 528)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 11
        Me.btnDelete.Text = "删除"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(648, 528)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 12
        Me.btnAdd.Text = "添加"
        '
        'picSample
        '
        Me.picSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSample.Location = New System.Drawing.Point(288, 376)
        Me.picSample.Name = "picSample"
        Me.picSample.Size = New System.Drawing.Size(248, 136)
        Me.picSample.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picSample.TabIndex = 13
        Me.picSample.TabStop = False
        '
        'chkPhrase
        '
        Me.chkPhrase.Location = New System.Drawing.Point(672, 8)
        Me.chkPhrase.Name = "chkPhrase"
        Me.chkPhrase.Size = New System.Drawing.Size(56, 24)
        Me.chkPhrase.TabIndex = 14
        Me.chkPhrase.Text = "短语"
        '
        'dlgSelectPicture
        '
        Me.dlgSelectPicture.DefaultExt = "jpg"
        Me.dlgSelectPicture.Filter = "图片文件|*.jpg"
        Me.dlgSelectPicture.Title = "请选择单词对应的图片文件"
        '
        'btnGroup
        '
        Me.btnGroup.Location = New System.Drawing.Point(424, 528)
        Me.btnGroup.Name = "btnGroup"
        Me.btnGroup.Size = New System.Drawing.Size(72, 23)
        Me.btnGroup.TabIndex = 15
        Me.btnGroup.Text = "分组"
        '
        'btnModify
        '
        Me.btnModify.Location = New System.Drawing.Point(496, 528)
        Me.btnModify.Name = "btnModify"
        Me.btnModify.Size = New System.Drawing.Size(72, 23)
        Me.btnModify.TabIndex = 16
        Me.btnModify.Text = "修改"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(240, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 23)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "音标:"
        '
        'txtSymbol
        '
        Me.txtSymbol.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSymbol.Location = New System.Drawing.Point(288, 40)
        Me.txtSymbol.Name = "txtSymbol"
        Me.txtSymbol.Size = New System.Drawing.Size(184, 33)
        Me.txtSymbol.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 184)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 23)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "当前单元:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TreeView1
        '
        Me.TreeView1.Location = New System.Drawing.Point(8, 208)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(216, 344)
        Me.TreeView1.TabIndex = 20
        '
        'lblCurrentUnit
        '
        Me.lblCurrentUnit.Location = New System.Drawing.Point(72, 184)
        Me.lblCurrentUnit.Name = "lblCurrentUnit"
        Me.lblCurrentUnit.Size = New System.Drawing.Size(152, 23)
        Me.lblCurrentUnit.TabIndex = 21
        Me.lblCurrentUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(488, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 23)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "显示:"
        '
        'lblSymbolDisplay
        '
        Me.lblSymbolDisplay.Font = New System.Drawing.Font("DFPhonetic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSymbolDisplay.Location = New System.Drawing.Point(536, 40)
        Me.lblSymbolDisplay.Name = "lblSymbolDisplay"
        Me.lblSymbolDisplay.Size = New System.Drawing.Size(168, 40)
        Me.lblSymbolDisplay.TabIndex = 23
        '
        'frmMain_dictionary
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(736, 558)
        Me.Controls.Add(Me.lblSymbolDisplay)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblCurrentUnit)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtSymbol)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnModify)
        Me.Controls.Add(Me.btnGroup)
        Me.Controls.Add(Me.chkPhrase)
        Me.Controls.Add(Me.picSample)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtSentence)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtExplain)
        Me.Controls.Add(Me.txtWord)
        Me.Controls.Add(Me.listWordList)
        Me.Controls.Add(Me.txtSelectWord)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain_dictionary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "词典"
        CType(Me.picSample, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
