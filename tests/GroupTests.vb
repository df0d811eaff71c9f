''' <summary>
''' Drives frmGroup, which keeps the textbook tree: 教材类型 in ListBox1, 课本 in ListBox2 and 单元 in
''' ListBox3. Words from 词典 are found in ListBox5 and linked to a unit through 单词, and ListBox4
''' shows a unit's words. Picking an item in one list fills the next, so each test picks its way
''' down before it acts. The other tests check that the move buttons and deletes keep 顺序 a gapless
''' 1..n sequence within each parent, and they check the unit order number and the book cover.
''' </summary>
Public Class GroupTests
    ''' <summary>
    ''' Joins the texts the list shows, which can differ from the stored 名称, as the unit order
    ''' suffix does.
    ''' </summary>
    Private Function Names(ByVal list As ListBox) As String
        Return String.Join(",", list.Items.Cast(Of Object).Select(Function(o) list.GetItemText(o)))
    End Function

    <Fact>
    Public Sub BuildTheTextbookTreeAndLinkWordsToAUnit()
        Ui.Start()
        Exec("Insert into 词典(单词, 释义, 例句, 图片, 短语) Values('bag', '书包', 'My bag.', '', 0)")
        Dim f As New frmGroup
        f.Show()

        f.TextBox1.Text = "人教版"
        Click(f.Button1)
        Pick(f.ListBox1, "人教版")
        f.TextBox2.Text = "三年级上"
        Click(f.Button7)
        Pick(f.ListBox2, "三年级上")
        f.TextBox3.Text = "Unit 1"
        Click(f.Button13)
        ' The new book went under type 1 and the unit under book 1, each being the item picked
        ' just before the add.
        Assert.Equal("1", Value("Select 教材类型 from 课本 where 名称='三年级上'"))
        Assert.Equal("1", Value("Select 课本 from 单元 where 名称='Unit 1'"))

        ' Clicking a type shows its books, and clicking a book its units with their order.
        Pick(f.ListBox1, "人教版")
        Assert.Equal("三年级上", Names(f.ListBox2))
        Pick(f.ListBox2, "三年级上")
        ' The unit's order follows a tab in its list text, so Names shows it too.
        Assert.Equal("Unit 1" & vbTab & "(顺序：1)", Names(f.ListBox3))

        f.ListBox3.SelectedIndex = 0
        Click(f.ListBox3)
        f.TextBox3.Text = "Unit One"
        Click(f.Button14)
        ' After Button14 renames the unit, its list text is just the new name, with no order
        ' suffix.
        Assert.Equal("Unit One", Names(f.ListBox3))

        ' A dictionary word: its meaning, example, then linked once only, then unlinked.
        f.TextBox4.Text = "ba"
        ' The count taken here is compared after the two picks, which must leave no extra
        ' connection open.
        Dim connections As Integer = OpenConnections(True)
        Pick(f.ListBox5, "bag")
        Pick(f.ListBox5, "bag")
        Assert.Equal("书包", f.Label7.Text)
        Assert.Equal("My bag.", f.Label8.Text)
        Assert.True(OpenConnections() <= connections)
        ' Button19 links the word to the unit selected in ListBox3, so a unit is selected first.
        f.ListBox3.SelectedIndex = 0
        Click(f.Button19)
        Assert.Equal("bag", Names(f.ListBox4))
        Click(f.Button19)
        Assert.Equal("您要添加的单词在这个单元里已经存在。", Messages.Last)
        ' The refused second link leaves one 单词 row.
        Assert.Equal("1", Value("Select Count(Id) from 单词"))
        Pick(f.ListBox4, "bag")
        Click(f.Button20)
        Assert.Equal("0", Value("Select Count(Id) from 单词"))
        ' Button20 removes only the link, and the word stays in 词典.
        Assert.Equal("1", Value("Select Count(Id) from 词典"))
    End Sub

    <Fact>
    Public Sub MovesKeepTheOrderAndDeletingClosesTheGap()
        Ui.Start()
        Dim f As New frmGroup
        f.Show()
        For Each name As String In {"A", "B", "C", "D"}
            f.TextBox1.Text = name
            Click(f.Button1)
        Next
        Pick(f.ListBox1, "D")
        ' Button2 moves the type to the top, Button3 up one, Button4 down one and Button5 to the
        ' bottom: A,B,C,D → D,A,B,C → D,B,A,C → B,D,A,C → B,A,C,D.
        Click(f.Button2)
        Assert.Equal("D,A,B,C", Column("Select 名称 from 教材类型 Order by 顺序"))
        Pick(f.ListBox1, "B")
        Click(f.Button3)
        Assert.Equal("D,B,A,C", Column("Select 名称 from 教材类型 Order by 顺序"))
        Pick(f.ListBox1, "D")
        Click(f.Button4)
        Assert.Equal("B,D,A,C", Column("Select 名称 from 教材类型 Order by 顺序"))
        Pick(f.ListBox1, "D")
        Click(f.Button5)
        Assert.Equal("B,A,C,D", Column("Select 名称 from 教材类型 Order by 顺序"))
        Pick(f.ListBox1, "A")
        f.TextBox1.Text = "AA"
        ' Button6 renames the selected type to AA, and Button21 then deletes that same type.
        Click(f.Button6)
        Click(f.Button21)
        Assert.Equal("B,C,D", Column("Select 名称 from 教材类型 Order by 顺序"))
        ' Deleting the second of four renumbers the rest 1,2,3 with no gap.
        Assert.Equal("1,2,3", Column("Select 顺序 from 教材类型 Order by 顺序"))

        ' A delete or an add leaves the last type selected, and a rename goes to it.
        f.TextBox1.Text = "DD"
        Click(f.Button6)
        f.TextBox1.Text = "E"
        Click(f.Button1)
        f.TextBox1.Text = "EE"
        Click(f.Button6)
        Assert.Equal("B,C,DD,EE", Column("Select 名称 from 教材类型 Order by 顺序"))
    End Sub

    <Fact>
    Public Sub BooksAreNumberedAndMovedWithinTheirType()
        Ui.Start()
        ' SeedUnits leaves type 1 with a book at 顺序 1, and the book added here takes 顺序 2. Both
        ' numbers are checked again at the end to show that moves in type 2 leave them alone.
        SeedUnits()
        Exec("Insert into 课本(教材类型, 名称, 顺序) Values(1, '三年级下', 2)")
        Exec("Insert into 教材类型(名称, 顺序) Values('外研版', 2)")
        Dim f As New frmGroup
        f.Show()
        Pick(f.ListBox1, "外研版")
        For Each name As String In {"一年级", "二年级", "三年级"}
            f.TextBox2.Text = name
            Click(f.Button7)
        Next
        ' New books are numbered 1, 2 and 3 within type 2, apart from type 1's books.
        Assert.Equal("1,2,3", Column("Select 顺序 from 课本 where 教材类型=2 Order by 顺序"))

        Pick(f.ListBox2, "三年级")
        ' For books, Button9 moves to the top, Button10 up one, Button11 down one and Button12 to
        ' the bottom: 一,二,三 → 一,三,二 → 三,二,一 → 一,三,二 → 三,一,二.
        Click(f.Button10)
        Assert.Equal("一年级,三年级,二年级", Names(f.ListBox2))
        Pick(f.ListBox2, "一年级")
        Click(f.Button12)
        Assert.Equal("三年级,二年级,一年级", Names(f.ListBox2))
        Pick(f.ListBox2, "一年级")
        Click(f.Button9)
        Assert.Equal("一年级,三年级,二年级", Names(f.ListBox2))
        Pick(f.ListBox2, "一年级")
        Click(f.Button11)
        Assert.Equal("三年级,一年级,二年级", Names(f.ListBox2))
        Pick(f.ListBox2, "三年级")
        Click(f.Button22)
        ' Button22 deleted 三年级, the first of three, and the two books left close up to 1,2.
        Assert.Equal("1,2", Column("Select 顺序 from 课本 where 教材类型=2 Order by 顺序"))
        ' The other type's book keeps its number.
        Assert.Equal("1,2", Column("Select 顺序 from 课本 where 教材类型=1 Order by 顺序"))
    End Sub

    <Fact>
    Public Sub UnitOrderNumberAndBookCover()
        Ui.Start()
        SeedUnits("Unit 1", "Unit 2")
        Dim f As New frmGroup
        f.Show()
        Pick(f.ListBox1, "人教版")
        Pick(f.ListBox2, "三年级上")
        ' A book without a cover offers 添加封面.
        Assert.Equal("添加封面", f.btnAddConver.Text)

        f.ListBox3.SelectedIndex = 0
        Click(f.ListBox3)
        ' Clicking the unit puts its 顺序 into txtOrder.
        Assert.Equal("1", f.txtOrder.Text)
        f.txtOrder.Text = "5"
        Click(f.Button15)
        ' 5 is larger than Unit 2's order, so after Button15 Unit 1 sorts last.
        Assert.Equal("Unit 2,Unit 1", Column("Select 名称 from 单元 Order by 顺序"))

        FileToPick = NewPicture("cover.png", Color.Blue)
        Click(f.pbCover)
        ' Clicking pbCover picks the file, and btnAddConver stores the copy's name in 封面.
        Click(f.btnAddConver)
        Assert.Equal("封面设置成功！", Messages.Last)
        Dim cover As String = DataFile("PictureData", Value("Select 封面 from 课本"))
        Assert.True(IO.File.Exists(cover))
        Pick(f.ListBox1, "人教版")
        Pick(f.ListBox2, "三年级上")
        ' Once the book is picked again, its stored cover turns the button into 更换封面.
        Assert.Equal("更换封面", f.btnAddConver.Text)
    End Sub
End Class
