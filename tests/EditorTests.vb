''' <summary>
''' Drives the lesson editor frmEditer through its buttons and mouse events, and checks the 课程 and
''' 热点 rows and the files copied into PictureData and SoundData. The first test creates a lesson
''' from the lesson list, draws and saves two hot areas, and picks the reading list through
''' frmSelectHotArea. It then deletes an area and checks that an unsaved second lesson is dropped on
''' close. The second test opens a seeded lesson by setting intLesson before Show and resizes its
''' one area by dragging an edge.
''' </summary>
Public Class EditorTests
    ''' <summary>
    ''' Hot areas are drawn as Label controls inside PictureBox1, so they are found among its child
    ''' controls.
    ''' </summary>
    Private Function HotAreas(ByVal f As frmEditer) As Label()
        Return f.PictureBox1.Controls.OfType(Of Label).ToArray()
    End Function

    <Fact>
    Public Sub ANewLessonWithHotAreasSoundAndReadingList()
        Ui.Start()
        Dim lessons As New frmMain_lesson
        lessons.Show()
        Click(lessons.btnOpenLessonEditer)
        Dim f As frmEditer = Opened(Of frmEditer)()
        ' Opening the editor already inserts a 课程 row, and it has 有效 = 0 until the first save.
        Assert.Equal("0", Value("Select 有效 from 课程 where Id=" & f.intLesson))

        f.TextBox5.Text = "Lesson A"
        Click(f.Button2)
        ' Save is refused before a picture is picked, even with a name filled in.
        Assert.Equal("请选择课文图片。", Messages.Last)
        FileToPick = NewPicture("lesson.png", Color.White)
        Click(f.Label14)
        f.chkJump.Checked = True
        Click(f.Button2)
        Assert.Equal("保存课程成功。", Messages.Last)
        Dim lesson As DataRow = Sql("Select * from 课程").Rows(0)
        Assert.Equal("Lesson A", lesson("名称"))
        Assert.Equal(1L, lesson("有效"))
        ' Ticking chkJump ends up as 区域 = true in the saved row.
        Assert.True(CBool(lesson("区域")))
        Assert.True(IO.File.Exists(DataFile("PictureData", lesson("背景"))))

        ' A drag on the picture draws a hot area; it is saved with its content and sound.
        Click(f.Button1)
        Assert.Equal("请先创建热点。", Messages.Last)
        Drag(f.PictureBox1, 10, 10, 60, 40)
        ' Label3 shows X,Y; width,height. The width is 60 − 10 + 1 = 51 and the height is 40 − 10
        ' + 1 = 31, so both end pixels count.
        Assert.Equal("10,10; 51,31", f.Label3.Text)
        Click(f.Button1)
        Assert.Equal("请输入热点区域英文内容。", Messages.Last)
        f.TextBox1.Text = "Hello"
        f.TextBox2.Text = "你好"
        f.TextBox3.Text = "greeting"
        f.TextBox4.Text = "2"
        FileToPick = IO.Path.Combine(IO.Path.GetTempPath(), "hello.wav")
        IO.File.WriteAllBytes(FileToPick, New Byte() {1, 2, 3})
        ' Label8 picks the sound file. The copy saved in SoundData is found through 语音.
        Click(f.Label8)
        Click(f.Button1)
        Assert.Equal("保存热点成功。", Messages.Last)
        Dim area As DataRow = Sql("Select * from 热点").Rows(0)
        ' The first area is named "热点 0", and X, Y, 宽 and 高 match Label3. TextBox1 to TextBox4 map
        ' to 内容, 说明, Memo and 跳转.
        Assert.Equal("热点 0|10|10|51|31|Hello|你好|greeting|2", String.Join("|", {area("名称"), area("X"), area("Y"), area("宽"), area("高"), area("内容"), area("说明"), area("Memo"), area("跳转")}))
        Assert.True(IO.File.Exists(DataFile("SoundData", area("语音"))))

        Drag(f.PictureBox1, 100, 100, 150, 150)
        f.TextBox1.Text = "Bye"
        f.TextBox7.Text = ""
        Click(f.Button1)
        ' Names count on from "热点 0" for each new area.
        Assert.Equal("热点 0,热点 1", String.Join(",", f.ListBox1.Items.Cast(Of Object).Select(Function(o) f.ListBox1.GetItemText(o))))

        ' 设置 picks the areas read in turn; saving the lesson stores them in 语音.
        Click(f.Button5)
        Dim chooser As frmSelectHotArea = Opened(Of frmSelectHotArea)()
        chooser.listHotArea.SetSelected(1, True)
        Click(chooser.btnOK)
        ' The second list item is the area with Id 2, and OK writes that Id back into the editor's
        ' txtHotAreaList.
        Assert.Equal("2", f.txtHotAreaList.Text)
        Click(f.Button2)
        Assert.Equal("2", Value("Select 语音 from 课程"))

        ' Clicking an area selects it; 删除热点 removes it.
        Click(HotAreas(f).First(Function(l) l.Left = 10))
        ' Clicking the label at Left = 10 loads the first area's fields back, which makes it the
        ' area that Button3 deletes.
        Assert.Equal("Hello", f.TextBox1.Text)
        Click(f.Button3)
        Assert.Equal("Bye", Column("Select 内容 from 热点"))
        ' With no area selected after the delete, saving asks for one.
        f.TextBox6.Text = "x"
        f.TextBox1.Text = "y"
        Click(f.Button1)
        Assert.Equal("请选择要保存的热点。", Messages.Last)
        ' The typed text reaches no area row.
        Assert.Equal("Bye", Column("Select 内容 from 热点"))

        ' 新建 starts another lesson; closing drops it while it is unsaved.
        Click(f.Button4)
        ' The new lesson's row exists before any save. Closing the editor then removes it while
        ' Lesson A stays.
        Assert.Equal("2", Value("Select Count(Id) from 课程"))
        f.Close()
        Assert.Equal("Lesson A", Column("Select 名称 from 课程"))
    End Sub

    <Fact>
    Public Sub AnExistingLessonLoadsItsAreasWhichCanBeResized()
        Ui.Start()
        ' 语音 "1" is the reading list of area Ids, and 显示热点 = 1 ticks chkShowHotArea. No none.jpg
        ' file is created, and loading still works.
        Exec("Insert into 课程(名称, 背景, 语音, 有效, 显示热点, 区域) Values('Lesson B', 'none.jpg', '1', 1, 1, False)")
        Exec("Insert into 热点(课程, 名称, X, Y, 宽, 高, 内容, 说明, Memo, 语音, 跳转) Values(1, 'door', 20, 20, 40, 30, 'door', '门', '', '', 0)")
        Dim f As New frmEditer
        f.intLesson = 1
        f.Show()
        Assert.Equal("Lesson B", f.TextBox5.Text)
        Assert.Equal("1", f.txtHotAreaList.Text)
        Assert.True(f.chkShowHotArea.Checked)
        ' An existing lesson turns the save button into 保存修改.
        Assert.Equal("保存修改", f.Button2.Text)

        ' The right edge is dragged 20 pixels to the right.
        Dim door As Label = HotAreas(f).Single()
        Click(door)
        Assert.Equal("门", f.TextBox2.Text)
        ' Coordinates are relative to the label. On the 40-wide area, x = 39 is the right edge, so
        ' the press starts an edge drag, and releasing at x = 59 widens the area by 20 to 60.
        Raise(door, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 39, 15, 0))
        Raise(door, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 1, 39, 15, 0))
        Raise(door, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 59, 15, 0))
        Assert.Equal("20,20; 60,30", f.Label3.Text)
        ' A drag that starts inside it resizes nothing; a right-click selects it again.
        Raise(door, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 30, 15, 0))
        Raise(door, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 30, 15, 0))
        Raise(door, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 20, 15, 0))
        Assert.Equal("20,20; 60,30", f.Label3.Text)
        Click(door)
        Click(f.Button1)
        ' The new width reaches 热点 only when the area is saved with Button1.
        Assert.Equal("60", Value("Select 宽 from 热点"))

        f.TextBox5.Text = "Lesson B2"
        Click(f.Button2)
        ' Saving an existing lesson stores its new name and keeps 背景 as none.jpg.
        Assert.Equal("Lesson B2|none.jpg", Value("Select 名称 + '|' + 背景 from 课程"))
    End Sub
End Class
