''' <summary>The windows that the lesson list and the main window open: zoom areas, quick jump,
''' batch import and export.</summary>
Public Class LessonToolTests
    ''' <summary>
    ''' The tests count on seeded lessons taking Ids 1, 2, 3 in the order they are seeded, since
    ''' they refer to lessons by those numbers.
    ''' </summary>
    Private Sub SeedLesson(ByVal name As String, ByVal popup As Boolean)
        Exec("Insert into 课程(名称, 背景, 语音, 有效, 显示热点, 区域) Values('" & name & "', 'none.jpg', '', 1, 0, " & popup & ")")
    End Sub

    <Fact>
    Public Sub ZoomAreasAreDrawnSavedWithTheirPopupAndDeleted()
        Ui.Start()
        SeedLesson("Main", False)
        SeedLesson("Popup A", True)
        SeedLesson("Popup B", True)
        Dim f As New frmZoom
        f.intLesson = 1
        f.Show()
        Click(f.btnSave)
        ' Saving before any area is drawn only warns.
        Assert.Equal("请先创建热点。", Messages.Last)

        ' A left drag from (20,20) to (80,60) on the background creates the one Label area that
        ' the next line fetches.
        Drag(f.picBackground, 20, 20, 80, 60)
        ' A drag that starts inside the area resizes nothing.
        Dim area As Label = f.picBackground.Controls.OfType(Of Label).Single()
        Raise(area, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 30, 20, 0))
        Drag(area, 30, 20, 40, 25)
        Assert.Equal("20,20", f.txtFromPoint.Text)
        ' Only "Popup B" contains "B", so the keyword selects it in the jump list.
        f.txtJumpKeyword.Text = "B"
        Assert.Equal("Popup B", f.comboJump.Text)
        Click(f.btnSave)
        Assert.Equal("保存成功。", Messages.Last)
        ' One row is saved: lesson 1, the default name "热点 0", the start point with a trailing
        ' space, the end point, and jump 3.
        Assert.Equal("1|热点 0|20,20 |80,60|3", Value("Select 课程 + '|' + 名称 + '|' + 起点坐标 + '|' + 终点坐标 + '|' + CStr(跳转) from 放大热点"))
        ' Saving a saved area again updates its record.
        Click(area)
        f.txtName.Text = "door"
        Click(f.btnSave)
        ' A single "door" shows that the save replaced the row instead of adding a second one.
        Assert.Equal("door", Column("Select 名称 from 放大热点"))

        f.listZoom.SelectedIndex = 0
        Click(f.btnDelete)
        Assert.Equal("0", Value("Select Count(Id) from 放大热点"))
        ' Deleting removes both the record and the area drawn on the picture.
        Assert.Empty(f.picBackground.Controls)
    End Sub

    <Fact>
    Public Sub QuickJumpFindsALessonByNameAndOpensIt()
        Ui.Start()
        SeedLesson("Apple lesson", False)
        SeedLesson("Banana", False)
        Dim f As New frmJump
        f.Show()
        Assert.Equal(2, f.listLesson.Items.Count)
        f.txtKeyword.Text = "nan"
        ' Only "Banana" contains "nan".
        Assert.Equal(1, f.listLesson.Items.Count)
        f.listLesson.ClearSelected()
        Click(f.btnOpen)
        Assert.Equal("请选择课程。", Messages.Last)
        f.listLesson.SelectedIndex = 0
        ' A double-click opens the editor on the selected lesson, and Banana was seeded second, so
        ' its Id is 2.
        Raise(f.listLesson, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal(2, Opened(Of frmEditer)().intLesson)
    End Sub

    <Fact>
    Public Sub BatchImportAddsALessonPerPicture()
        Ui.Start()
        Dim f As New frmBatImport
        f.Show()
        Click(f.btnImport)
        Assert.Equal("请选择图片。", Messages.Last)

        ' Both paths go into the dialog's file box in one line, each quoted and separated by a
        ' space.
        FileToPick = """" & NewPicture("Unit1 A.png", Color.Red) & """ """ & NewPicture("Unit1 B.png", Color.Blue) & """"
        Click(f.btnSelect)
        Assert.Equal(2, f.listFiles.Items.Count)
        Click(f.btnImport)
        Assert.Equal("成功添加 2 个课程。", Messages.Last)
        Dim rows As DataTable = Sql("Select * from 课程 Order by 名称")
        Assert.Equal("Unit1 A,Unit1 B", Column("Select 名称 from 课程 Order by 名称"))
        ' The two lessons keep separate copies of their pictures under different names.
        Assert.NotEqual(rows.Rows(0)("背景"), rows.Rows(1)("背景"))
        Assert.EndsWith(".png", Convert.ToString(rows.Rows(0)("背景")))
        ' Rows are ordered by name, so row 1 is Unit1 B, and its copied file must still be blue.
        Assert.Equal(Color.Blue.ToArgb, New Bitmap(DataFile("PictureData", rows.Rows(1)("背景"))).GetPixel(1, 1).ToArgb)
        Assert.Equal("1|0|0|", Value("Select CStr(有效) + '|' + CStr(显示热点) + '|' + CStr(区域) + '|' + 语音 from 课程"))
    End Sub

    <Fact>
    Public Sub ExportWritesTheLessonNameAndOneLinePerHotArea()
        Ui.Start()
        SeedLesson("Lesson A", False)
        Exec("Insert into 热点(课程, 名称, X, Y, 宽, 高, 内容, 说明, Memo, 语音, 跳转) Values(1, 'a', 0, 0, 20, 20, 'Hello', '你好', 'greeting', '', 0)")
        Exec("Insert into 热点(课程, 名称, X, Y, 宽, 高, 内容, 说明, Memo, 语音, 跳转) Values(1, 'b', 0, 0, 20, 20, 'Bye', '再见', '', '', 0)")
        Dim main As New frmMain
        main.Show()
        Click(main.btnLessonExport)
        Dim f As frmExport = Opened(Of frmExport)()
        f.listLesson.ClearSelected()
        Click(f.btnExport)
        Assert.Equal("请选择要导出的课程。", Messages.Last)

        f.listLesson.SelectedIndex = 0
        FileToPick = IO.Path.Combine(IO.Path.GetTempPath(), "lesson.txt")
        IO.File.Delete(FileToPick)
        Click(f.btnExport)
        Assert.Equal("导出成功。", Messages.Last)
        ' The first line is the lesson name, then one line per area with 内容, 说明 and Memo joined by
        ' tabs; the empty Memo leaves a trailing tab.
        Assert.Equal({"Lesson A", "Hello" & vbTab & "你好" & vbTab & "greeting", "Bye" & vbTab & "再见" & vbTab}, IO.File.ReadAllLines(FileToPick, System.Text.Encoding.UTF8))
    End Sub
End Class
