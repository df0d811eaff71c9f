''' <summary>
''' Drives the lesson list window frmMain_lesson, opened from the main form. It covers the tree of
''' units and their lessons, the list of all lessons in ListBox1, and the buttons that link, order,
''' remove and delete lessons. SelectNode finds tree nodes by Tag, such as "Unit:1" or "Lesson:2".
''' The checks read 单元课程, where each row places a lesson (课程) in a unit (单元) at a position (顺序). The
''' tests expect 顺序 to stay a gapless 1..n sequence per unit after every move, removal or delete,
''' and the last test checks which form each button opens.
''' </summary>
Public Class LessonListTests
    ''' <summary>Lessons as the editor saves them, each with its picture in PictureData.</summary>
    Private Sub SeedLessons(ByVal ParamArray names() As String)
        For Each name As String In names
            ' Names go straight into the SQL, so they must hold no quote. The 背景 value is the
            ' lesson name plus ".png", the same name as the copied file.
            Exec("Insert into 课程(名称, 背景, 语音, 有效, 显示热点, 区域) Values('" & name & "', '" & name & ".png', '', 1, 0, False)")
            ' Overwrite is allowed, so a file already at that path does not fail the copy.
            IO.File.Copy(NewPicture(name & ".png", Color.Green), DataFile("PictureData", name & ".png"), True)
        Next
    End Sub

    Private Function OpenLessons() As frmMain_lesson
        Dim main As New frmMain
        main.Show()
        Click(main.btnLesson)
        Return Opened(Of frmMain_lesson)()
    End Function

    ''' <summary>
    ''' Walks the whole tree recursively and selects every node whose Tag matches. When a tag occurs
    ''' more than once, the last match in tree order stays selected. A tag with no match leaves the
    ''' selection unchanged.
    ''' </summary>
    Private Sub SelectNode(ByVal f As frmMain_lesson, ByVal tag As String, Optional ByVal nodes As TreeNodeCollection = Nothing)
        For Each node As TreeNode In If(nodes, f.TreeView1.Nodes)
            If node.Tag = tag Then f.TreeView1.SelectedNode = node
            SelectNode(f, tag, node.Nodes)
        Next
    End Sub

    Private Function UnitLessons() As String
        ' Gives unit 1's lesson Ids in 顺序 order, comma-joined, as "2,3,1" below shows.
        Return Column("Select 课程 from 单元课程 where 单元=1 Order by 顺序")
    End Function

    <Fact>
    Public Sub LinkMoveAndRemoveTheLessonsOfAUnit()
        Ui.Start()
        SeedUnits("Unit 1")
        SeedLessons("L1", "L2", "L3")
        ' The connections open now are counted so the check after the tree rebuilds can compare
        ' against them.
        Dim connections As Integer = OpenConnections(True)
        Dim f As frmMain_lesson = OpenLessons()
        SelectNode(f, "Unit:1")
        ' The list opens on its first lesson, so a unit can take lessons at once.
        Assert.True(f.btnAddAllLessons.Enabled)
        Pick(f.ListBox1, "L2")
        Click(f.btnAddLesson)
        ' Only L2, the picked lesson, is linked, and it takes 顺序 1.
        Assert.Equal("2", UnitLessons())

        ' << links every lesson of the list that the unit lacks, in list order (newest first).
        Click(f.btnAddAllLessons)
        ' The list runs 3,2,1. Lesson 2 is already linked, so 3 and then 1 are added after it.
        Assert.Equal("2,3,1", UnitLessons())
        Assert.Equal(3, f.TreeView1.Nodes(0).Nodes(0).Nodes(0).Nodes.Count)
        ' Each rebuild of the tree closes its connection.
        Assert.True(OpenConnections() <= connections)

        SelectNode(f, "Lesson:1")
        ' Moves trace 2,3,1 → top for 1 → 1,2,3 → down for 1 → 2,1,3 → up for 3 → 2,3,1 → bottom
        ' for 2 → 3,1,2.
        Click(f.btnMoveTop)
        Assert.Equal("1,2,3", UnitLessons())
        SelectNode(f, "Lesson:1")
        Click(f.btnMoveDown)
        Assert.Equal("2,1,3", UnitLessons())
        SelectNode(f, "Lesson:3")
        Click(f.btnMoveUp)
        Assert.Equal("2,3,1", UnitLessons())
        SelectNode(f, "Lesson:2")
        Click(f.btnMoveBottom)
        Assert.Equal("3,1,2", UnitLessons())

        ' Removing one closes the gap in the order; >> removes the rest, the lessons stay.
        SelectNode(f, "Lesson:1")
        Click(f.btnRemoveLesson)
        ' Removing lesson 1 from 3,1,2 leaves 3,2, renumbered to 1,2.
        Assert.Equal("3,2", UnitLessons())
        Assert.Equal("1,2", Column("Select 顺序 from 单元课程 Order by 顺序"))
        SelectNode(f, "Unit:1")
        ' The unit node, not a lesson node, is selected for >>.
        Click(f.btnRemoveAllLessons)
        Assert.Equal("", UnitLessons())
        Assert.Equal("3", Value("Select Count(Id) from 课程"))
    End Sub

    <Fact>
    Public Sub RemoveALessonFromOneOfTheTwoUnitsThatHoldIt()
        Ui.Start()
        SeedUnits("Unit 1", "Unit 2")
        SeedLessons("L1", "L2", "L3")
        Dim f As frmMain_lesson = OpenLessons()
        SelectNode(f, "Unit:1")
        Click(f.btnAddAllLessons)
        SelectNode(f, "Unit:2")
        Pick(f.ListBox1, "L1")
        Click(f.btnAddLesson)
        Click(f.btnAddAllLessons)
        ' Unit 2 gets L1 first, and >> then appends the others in list order, 3 and 2.
        Assert.Equal("1,3,2", Column("Select 课程 from 单元课程 where 单元=2 Order by 顺序"))

        ' The last match of a tag is Unit 2's node; Unit 1 keeps its own orders.
        SelectNode(f, "Lesson:1")
        Click(f.btnRemoveLesson)
        ' Only Unit 2's row for lesson 1 goes, and its remaining 3,2 are renumbered to 1,2.
        Assert.Equal("1,2", Column("Select 顺序 from 单元课程 where 单元=2 Order by 顺序"))
        Assert.Equal("3,2,1", UnitLessons())
        Assert.Equal("1,2,3", Column("Select 顺序 from 单元课程 where 单元=1 Order by 顺序"))
        SelectNode(f, "Lesson:3")
        Click(f.btnRemoveLesson)
        SelectNode(f, "Lesson:2")
        Click(f.btnRemoveLesson)
        ' Once Unit 2's last lessons are removed, the selection falls back to the unit node.
        Assert.Equal("Unit:2", f.TreeView1.SelectedNode.Tag)
    End Sub

    <Fact>
    Public Sub DeleteOneOrSeveralLessonsAfterAsking()
        Ui.Start()
        SeedUnits("Unit 1")
        SeedLessons("L1", "L2", "L3", "L4")
        Dim f As frmMain_lesson = OpenLessons()
        SelectNode(f, "Unit:1")
        Click(f.btnAddAllLessons)
        Pick(f.ListBox1, "L4")
        ' With the reply No, the confirmation is shown and nothing is deleted.
        Answer = DialogResult.No
        Click(f.btnDeleteLesson)
        Assert.Equal("确实要删除吗？", Messages.Last)
        Assert.Equal("4", Value("Select Count(Id) from 课程"))
        Answer = DialogResult.Yes
        Click(f.btnDeleteLesson)
        ' L4 is Id 4, the only lesson deleted once the reply is Yes.
        Assert.Equal("1,2,3", Column("Select Id from 课程 Order by Id"))
        ' Its place in the unit goes too, and the unit's orders close up.
        Assert.Equal("3,2,1", UnitLessons())
        Assert.Equal("1,2,3", Column("Select 顺序 from 单元课程 Order by 顺序"))

        f.ListBox1.ClearSelected()
        Click(f.Button_batDelete)
        ' With no lesson selected, the batch delete stops at this prompt.
        Assert.Equal("请选择要删除的课程。", Messages.Last)
        f.ListBox1.SetSelected(f.ListBox1.FindStringExact("L1"), True)
        f.ListBox1.SetSelected(f.ListBox1.FindStringExact("L3"), True)
        Click(f.Button_batDelete)
        ' L1 and L3 go together with their unit rows. L2 remains, and its 顺序 is renumbered to 1.
        Assert.Equal("2", Column("Select Id from 课程"))
        Assert.Equal("2", UnitLessons())
        Assert.Equal("1", Column("Select 顺序 from 单元课程"))
        Assert.Equal(1, f.ListBox1.Items.Count)
        ' After the batch delete the picture box is empty.
        Assert.Null(f.PictureBox1.Image)
        ' With no picture shown, 更换背景图 does nothing, after either delete.
        FileToPick = NewPicture("new.png", Color.Red)
        Click(f.Button_changebk)
        Pick(f.ListBox1, "L2")
        Click(f.btnDeleteLesson)
        ' Deleting the last linked lesson leaves 单元课程 with no rows.
        Assert.Equal("0", Value("Select Count(Id) from 单元课程"))
        Click(f.Button_changebk)
        Assert.Null(f.PictureBox1.Image)
    End Sub

    <Fact>
    Public Sub ListRefreshSortAndBackgroundPicture()
        Ui.Start()
        SeedLessons("b", "a")
        Dim f As frmMain_lesson = OpenLessons()
        ' The newest lesson's stored .png is shown on opening; 更换背景图 replaces that file.
        Assert.Equal(Color.Green.ToArgb, New Bitmap(f.PictureBox1.Image).GetPixel(5, 5).ToArgb)
        FileToPick = NewPicture("new.png", Color.Red)
        Click(f.Button_changebk)
        Assert.Equal(Color.Red.ToArgb, New Bitmap(f.PictureBox1.Image).GetPixel(5, 5).ToArgb)
        ' "a" was inserted second, so it is the newest lesson and is shown first. The picked file
        ' overwrites a.png in place, so 背景 keeps the same name.
        Assert.Equal(Color.Red.ToArgb, New Bitmap(DataFile("PictureData", "a.png")).GetPixel(5, 5).ToArgb)
        Assert.Equal("a.png", Value("Select 背景 from 课程 where 名称='a'"))

        Exec("Insert into 课程(名称, 背景, 有效) Values('c', 'c.jpg', 1)")
        Click(f.btnRefresh)
        ' The row inserted behind the form appears only after 刷新, and it comes first as the
        ' newest.
        Assert.Equal("c", f.ListBox1.GetItemText(f.ListBox1.Items(0)))
        ' 刷新 leaves the picture shown, so 更换背景图 still replaces it.
        FileToPick = NewPicture("blue.png", Color.Blue)
        Click(f.Button_changebk)
        Assert.Equal(Color.Blue.ToArgb, New Bitmap(f.PictureBox1.Image).GetPixel(5, 5).ToArgb)
        Assert.Equal(Color.Blue.ToArgb, New Bitmap(DataFile("PictureData", "a.png")).GetPixel(5, 5).ToArgb)
        Click(f.btnSortName)
        ' Sorting by name puts a ahead of b and c.
        Assert.Equal("a", f.ListBox1.GetItemText(f.ListBox1.Items(0)))
    End Sub

    <Fact>
    Public Sub ButtonsOpenTheEditorZoomJumpAndBatchImport()
        Ui.Start()
        SeedLessons("L1")
        Dim f As frmMain_lesson = OpenLessons()
        Pick(f.ListBox1, "L1")
        Click(f.btnModifyLesson)
        ' The editor and zoom forms receive the picked lesson's Id through intLesson.
        Assert.Equal(1, Opened(Of frmEditer)().intLesson)
        Click(f.btnZoom)
        Assert.Equal(1, Opened(Of frmZoom)().intLesson)
        Click(f.lblJump)
        Assert.NotNull(Opened(Of frmJump)())
        Click(f.Button_batImport)
        Assert.NotNull(Opened(Of frmBatImport)())
        Click(f.btnOpenLessonEditer)
        ' An editor opened from the list inserts its own lesson at once, here Id 2.
        Assert.Equal(2, Opened(Of frmEditer)().intLesson)
    End Sub
End Class
