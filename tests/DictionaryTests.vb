''' <summary>
''' Drives the dictionary window through the main form's button and checks both the form and the
''' rows it leaves in 词典 and 单词. One test takes a word through add, filter, load, modify and delete,
''' and then adds another through MainClass.boolAddWord directly. The other tests check that a blank
''' word is refused and how a stored picture name with no matching file is replaced by a file of
''' another extension.
''' </summary>
Public Class DictionaryTests
    ''' <summary>
    ''' Reaches the dictionary form the way a user does, through the main form's button, and returns
    ''' the instance that click opened.
    ''' </summary>
    Private Function OpenDictionary() As frmMain_dictionary
        Dim main As New frmMain
        main.Show()
        Click(main.btnDictionary)
        Return Opened(Of frmMain_dictionary)()
    End Function

    <Fact>
    Public Sub AddFilterLoadModifyAndDeleteAWord()
        Ui.Start()
        SeedUnits("Unit 1")
        Dim f As frmMain_dictionary = OpenDictionary()
        Assert.Equal("Unit 1", f.TreeView1.Nodes(0).Nodes(0).Nodes(0).Text)

        ' A new word with a picture goes into the unit selected in the tree.
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0).Nodes(0).Nodes(0)
        Assert.Equal("Unit 1", f.lblCurrentUnit.Text)
        f.txtWord.Text = "look after"
        ' Setting the text alone leaves chkPhrase ticked for this two-word entry. The saved row
        ' then holds 短语 = 1, read back as a Long, hence 1L.
        Assert.True(f.chkPhrase.Checked)
        f.txtExplain.Text = "照顾"
        FileToPick = NewPicture("look.png", Color.Red)
        ' FileToPick is set before each click that picks a file, here and in the other tests.
        Click(f.picSample)
        Assert.NotNull(f.picSample.Image)
        Click(f.btnAdd)
        Assert.Equal("添加成功。", Messages.Last)
        Dim word As DataRow = Sql("Select * from 词典").Rows(0)
        Assert.Equal("照顾", word("释义"))
        Assert.Equal(1L, word("短语"))
        Assert.True(IO.File.Exists(DataFile("PictureData", word("图片"))))
        ' The link row in 单词 holds the new word's Id under unit 1, and it is compared as text.
        Assert.Equal(Convert.ToString(word("Id")), Value("Select 单词 from 单词 where 单元=1"))
        Assert.Equal("look after", f.TreeView1.Nodes(0).Nodes(0).Nodes(0).Nodes(0).Text)

        ' Typing filters the list; a double-click loads the word and its picture.
        Exec("Insert into 词典(单词, 图片, 短语) Values('apple', '', 0)")
        f.txtSelectWord.Text = "lo"
        ' Only "look after" contains "lo". Apple is there so that the filter has something to
        ' leave out.
        Assert.Equal(1, f.listWordList.Items.Count)
        f.listWordList.SelectedIndex = 0
        Raise(f.listWordList, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("look after", f.txtWord.Text)
        Assert.Equal("照顾", f.txtExplain.Text)
        ' Saved as JPEG, so red is only nearly red.
        Dim pixel As Color = New Bitmap(f.picSample.Image).GetPixel(5, 5)
        Assert.True(pixel.R > 240 And pixel.G < 16 And pixel.B < 16)

        f.txtExplain.Text = "照看"
        Click(f.btnModify)
        Assert.Equal("修改成功。", Messages.Last)
        Assert.Equal("照看", Value("Select 释义 from 词典 where 单词='look after'"))

        Click(f.btnDelete)
        Assert.Equal("删除成功。", Messages.Last)
        ' Delete removes the word loaded above, so only apple is left.
        Assert.Equal("apple", Column("Select 单词 from 词典"))

        Click(f.btnGroup)
        Assert.NotNull(Opened(Of frmGroup)())

        ' The stored add query adds a word as well.
        Dim db As New MainClass
        db.ConnectDb()
        ' It returns True, and the new row shows up beside apple in the sorted check below.
        Assert.True(db.boolAddWord("pear", "梨", "A pear.", "", 0))
        db.CloseDb()
        Assert.Equal("apple,pear", Column("Select 单词 from 词典 Order by 单词"))
    End Sub

    <Fact>
    Public Sub AnEmptyWordIsRefused()
        Ui.Start()
        Dim f As frmMain_dictionary = OpenDictionary()
        ' Whitespace alone counts as empty, so nothing is inserted.
        f.txtWord.Text = "  "
        Click(f.btnAdd)
        Assert.Equal("请填写要添加的单词。", Messages.Last)
        Assert.Equal("0", Value("Select Count(Id) from 词典"))
    End Sub

    <Fact>
    Public Sub AMissingPictureIsFoundAsJpgThenPngThenGif()
        Ui.Start()
        Dim f As frmMain_dictionary = OpenDictionary()
        IO.File.Copy(NewPicture("cat.png", Color.Blue), DataFile("PictureData", "cat.png"), True)
        IO.File.Copy(NewPicture("cat.gif", Color.Green), DataFile("PictureData", "cat.gif"), True)
        ' Both stored names end in ".bmp " with a trailing space, and no such file exists. Cat has
        ' .png and .gif copies in PictureData, and dog has none.
        Exec("Insert into 词典(单词, 图片, 短语) Values('cat', 'cat.bmp ', 0)")
        Exec("Insert into 词典(单词, 图片, 短语) Values('dog', 'dog.bmp ', 0)")
        f.txtSelectWord.Text = "c"
        f.listWordList.SelectedIndex = 0
        Raise(f.listWordList, "OnDoubleClick", EventArgs.Empty)
        ' Blue is the .png copy, so .png wins over .gif. PNG is lossless, so the exact colour can
        ' be compared, unlike the JPEG check above.
        Assert.Equal(Color.Blue.ToArgb, New Bitmap(f.picSample.Image).GetPixel(5, 5).ToArgb)
        f.txtSelectWord.Text = "d"
        f.listWordList.SelectedIndex = 0
        Raise(f.listWordList, "OnDoubleClick", EventArgs.Empty)
        ' With no file under any extension, the picture box stays empty.
        Assert.Null(f.picSample.Image)
    End Sub
End Class
