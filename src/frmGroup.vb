' Lets the user maintain a four-level hierarchy in the database: 教材类型 rows, the 课本 rows under each
' of them, the 单元 rows under each 课本, and 单词 rows that link a 单元 to an entry of the 词典 table.
' Clicking an item in one list box loads the next level, so ListBox1 drives ListBox2, ListBox2
' drives ListBox3 and the cover picture, and ListBox3 drives ListBox4, while ListBox5 searches the
' dictionary. Every handler creates its own MainClass, calls ConnectDb, runs its SQL, rebinds the
' affected list and calls CloseDb. The 顺序 column keeps each level's display order as a run of
' numbers starting at 1: add, delete and move handlers shift neighbouring rows so that the run
' stays unbroken. The int fields remember the selected list positions so that a list can be
' reselected after it is rebound.
Imports System.Windows.Forms

Public Class frmGroup
    ''' <summary>
    ''' Position of the selected row in ListBox1, or -1 when none is selected. The move handlers
    ''' store it before rebinding, because rebinding resets SelectedIndex.
    ''' </summary>
    Dim intType As Integer
    ''' <summary>
    ''' Position of the selected row in ListBox2, or -1 when none is selected or the selected type
    ''' has no books.
    ''' </summary>
    Dim intBook As Integer
    ''' <summary>
    ''' Position of the selected row in ListBox3, or -1 when there is no unit to select.
    ''' </summary>
    Dim intUnit As Integer
    ''' <summary>
    ''' Starts at -1. ListBox3_Click sets it to 0 or -1 depending on whether the unit has words, and
    ''' ListBox5_Click stores the clicked dictionary entry's Id in it and passes that to
    ''' dtWordDetail.
    ''' </summary>
    Dim intWord As Integer

    ''' <summary>
    ''' Clears all four edit boxes and the word labels, and disables every action button until a
    ''' list click or a TextChanged handler enables it again. Only ListBox1 (all 教材类型 rows, by 顺序)
    ''' and ListBox5 (the whole 词典, by 单词) are filled here. The lower lists stay empty until the
    ''' user clicks a type.
    ''' </summary>
    Private Sub frmGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim db As New MainClass

        db.ConnectDb()

        ' -1 is the "nothing selected" marker that the other handlers test for.
        intType = -1
        intBook = -1
        intUnit = -1
        intWord = -1

        TextBox1.Text = ""
        Button6.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False

        TextBox2.Text = ""
        Button7.Enabled = False
        Button8.Enabled = False
        Button9.Enabled = False
        Button10.Enabled = False
        Button11.Enabled = False
        Button12.Enabled = False

        TextBox3.Text = ""
        Button13.Enabled = False
        Button14.Enabled = False
        Button15.Enabled = False
        Button19.Enabled = False
        Button20.Enabled = False

        TextBox4.Text = ""
        Button21.Enabled = False
        Button22.Enabled = False
        Button23.Enabled = False

        Label6.Text = ""
        Label7.Text = ""
        Label8.Text = ""

        ' ValueMember "Id" makes SelectedValue return the row's Id. Every later SQL statement
        ' builds its WHERE clause from that value.
        ListBox1.DataSource = db.GetTableBySql("Select * from 教材类型 Order by 顺序")
        ListBox1.DisplayMember = "名称"
        ListBox1.ValueMember = "Id"

        ' TextBox4_TextChanged later replaces this source with a filtered table but leaves
        ' DisplayMember and ValueMember as set here, so any table bound later needs 单词 and Id
        ' columns as well.
        ListBox5.DataSource = db.GetTableBySql("Select * from 词典 Order by 单词")
        ListBox5.DisplayMember = "单词"
        ListBox5.ValueMember = "Id"

        TextBox1.Focus()

        db.CloseDb()
    End Sub

    ''' <summary>
    ''' Only the add button follows the text box. The rename button (Button6) is switched on in
    ''' ListBox1_Click instead, and only when text is already present.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        If TextBox1.Text.Trim = "" Then
            Button1.Enabled = False      ' 新增
        Else
            Button1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Appends a new 教材类型 row after the current last one. For example, if the highest 顺序 is 4, the
    ''' new row gets 5. If the table is empty, GetSingleField's empty result starts the numbering at
    ''' 1.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim db As MainClass
        Dim SerialNumber As String
        Dim OrderId As Integer

        If TextBox1.Text.Trim <> "" Then
            SerialNumber = ""


            db = New MainClass

            db.ConnectDb()

            SerialNumber = db.GetSingleField("Select top 1 顺序 from 教材类型 Order by 顺序 desc")

            If SerialNumber = "" Then
                ' The Integer 1 is converted implicitly, so SerialNumber becomes the string "1",
                ' ready to be concatenated into the INSERT.
                SerialNumber = 1
            Else
                OrderId = Convert.ToInt32(SerialNumber) + 1
                SerialNumber = OrderId.ToString
            End If

            ' Doubling single quotes keeps a name such as O'Neil inside the SQL string literal as
            ' O''Neil.
            db.boolExecuteSql("Insert into 教材类型(名称, 顺序) Values('" + TextBox1.Text.Trim.Replace("'", "''") + "'," + SerialNumber + ")")

            ListBox1.DataSource = db.GetTableBySql("Select * from 教材类型 Order by 顺序")
            ListBox1.DisplayMember = "名称"
            ListBox1.ValueMember = "Id"

            ' The new row holds the highest 顺序, so after ordering by 顺序 it is the last item.
            ' Selecting it keeps intType pointing at the row just added.
            ListBox1.SelectedIndex = ListBox1.Items.Count - 1
            intType = ListBox1.SelectedIndex

            TextBox1.Text = ""

            Button1.Enabled = False
            ' Rename is disabled because the text box has just been cleared and there is nothing
            ' left to rename with.
            Button6.Enabled = False


            TextBox1.Focus()

            db.CloseDb()
        End If
    End Sub



    ''' <summary>
    ''' Renames the selected type, identified by its Id through SelectedValue. Rebinding resets the
    ''' list's selection, so intType is used to put it back on the same position. Position does not
    ''' change, because a rename leaves 顺序 untouched.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim db As MainClass
        Dim sql As String

        If TextBox1.Text <> "" And intType >= 0 Then
            db = New MainClass

            db.ConnectDb()

            sql = "Update 教材类型 Set 名称='" + TextBox1.Text.Trim.Replace("'", "''") + "' where Id=" & ListBox1.SelectedValue

            db.boolExecuteSql(sql)

            ListBox1.DataSource = db.GetTableBySql("Select * from 教材类型 Order by 顺序")
            ListBox1.DisplayMember = "名称"
            ListBox1.ValueMember = "Id"
            ListBox1.SelectedIndex = intType
            TextBox1.Focus()

            db.CloseDb()
        End If
    End Sub


    ''' <summary>
    ''' Deletes the selected type. The 顺序 value is read first, while the row still exists, and every
    ''' later row is moved down by one to close the gap. For example, with rows 1 to 5 and row 3
    ''' deleted, rows 4 and 5 become 3 and 4.
    ''' </summary>
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        Dim db As MainClass
        Dim SerialNumber As String

        If ListBox1.SelectedIndex >= 0 Then
            db = New MainClass

            db.ConnectDb()

            SerialNumber = db.GetSingleField("Select 顺序 from 教材类型 where Id=" & ListBox1.SelectedValue)
            db.boolExecuteSql("Update 教材类型 Set 顺序=顺序-1 where 顺序>" + SerialNumber)

            db.boolExecuteSql("Delete from 教材类型 where Id=" & ListBox1.SelectedValue)


            ListBox1.DataSource = db.GetTableBySql("Select * from 教材类型 Order by 顺序")
            ListBox1.DisplayMember = "名称"
            ListBox1.ValueMember = "Id"

            ' After a delete the selection moves to the last remaining row. If none are left,
            ' intType goes back to -1.
            If ListBox1.Items.Count > 0 Then
                ListBox1.SelectedIndex = ListBox1.Items.Count - 1
                intType = ListBox1.SelectedIndex
            Else
                intType = -1
            End If

            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected type to the top. Every row with a smaller 顺序 is shifted up by one before
    ''' the selected row is set to 1. For example, with the selected row at 3, rows 1 and 2 become 2
    ''' and 3 and the selected row becomes 1. Rows after it keep their numbers.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim db As MainClass
        Dim SerialNumber As String

        If ListBox1.SelectedIndex >= 0 Then
            db = New MainClass

            db.ConnectDb()

            SerialNumber = db.GetSingleField("Select 顺序 from 教材类型 where Id=" & ListBox1.SelectedValue)

            db.boolExecuteSql("Update 教材类型 Set 顺序=顺序+1 where 顺序<" + SerialNumber)
            db.boolExecuteSql("Update 教材类型 Set 顺序=1 where Id=" & ListBox1.SelectedValue)

            ListBox1.DataSource = db.GetTableBySql("Select * from 教材类型 Order by 顺序")
            ListBox1.DisplayMember = "名称"
            ListBox1.ValueMember = "Id"
            ListBox1.SelectedIndex = 0

            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected type up by one place by swapping 顺序 with the row numbered one lower. The
    ''' guard SelectedIndex &gt; 0 excludes the first item. For a selected row at 3, the row at 2
    ''' becomes 3, then the selected row becomes 2.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim db As MainClass
        Dim SerialNumber As String

        If ListBox1.SelectedIndex > 0 Then
            intType = ListBox1.SelectedIndex

            db = New MainClass

            db.ConnectDb()

            SerialNumber = db.GetSingleField("Select 顺序 from 教材类型 where Id=" & ListBox1.SelectedValue)

            ' The neighbour is updated first and found by value. Running the two updates the other
            ' way round would briefly give both rows the same number, and the by-value update
            ' would then catch both of them.
            db.boolExecuteSql("Update 教材类型 Set 顺序=顺序+1 where 顺序=" + (Convert.ToInt32(SerialNumber) - 1).ToString)
            db.boolExecuteSql("Update 教材类型 Set 顺序=顺序-1 where Id=" & ListBox1.SelectedValue)

            ListBox1.DataSource = db.GetTableBySql("Select * from 教材类型 Order by 顺序")
            ListBox1.DisplayMember = "名称"
            ListBox1.ValueMember = "Id"
            ' This relies on list positions matching the unbroken 顺序 run, so that the row now one
            ' place higher sits at intType - 1.
            ListBox1.SelectedIndex = intType - 1

            intType = intType - 1

            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected type down by one place. The guard excludes the last item. For a selected
    ''' row at 2, the row at 3 becomes 2 first, then the selected row becomes 3, mirroring
    ''' Button3_Click.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim db As MainClass
        Dim SerialNumber As String

        If ListBox1.SelectedIndex < ListBox1.Items.Count - 1 Then
            intType = ListBox1.SelectedIndex

            db = New MainClass

            db.ConnectDb()

            SerialNumber = db.GetSingleField("Select 顺序 from 教材类型 where Id=" & ListBox1.SelectedValue)

            db.boolExecuteSql("Update 教材类型 Set 顺序=顺序-1 where 顺序=" + (Convert.ToInt32(SerialNumber) + 1).ToString)
            db.boolExecuteSql("Update 教材类型 Set 顺序=顺序+1 where Id=" & ListBox1.SelectedValue)

            ListBox1.DataSource = db.GetTableBySql("Select * from 教材类型 Order by 顺序")
            ListBox1.DisplayMember = "名称"
            ListBox1.ValueMember = "Id"
            ListBox1.SelectedIndex = intType + 1

            intType = intType + 1

            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected type to the bottom. Later rows shift down by one, and the selected row
    ''' takes the item count as its 顺序. For example, with 5 rows and row 2 selected, rows 3 to 5
    ''' become 2 to 4 and the selected row becomes 5.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim db As MainClass
        Dim SerialNumber As String

        If ListBox1.SelectedIndex >= 0 Then
            db = New MainClass

            db.ConnectDb()

            SerialNumber = db.GetSingleField("Select 顺序 from 教材类型 where Id=" & ListBox1.SelectedValue)

            db.boolExecuteSql("Update 教材类型 Set 顺序=顺序-1 where 顺序>" + SerialNumber)
            db.boolExecuteSql("Update 教材类型 Set 顺序=" + ListBox1.Items.Count.ToString + " where Id=" & ListBox1.SelectedValue)

            ListBox1.DataSource = db.GetTableBySql("Select * from 教材类型 Order by 顺序")
            ListBox1.DisplayMember = "名称"
            ListBox1.ValueMember = "Id"
            ListBox1.SelectedIndex = ListBox1.Items.Count - 1
            intType = ListBox1.SelectedIndex

            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Enables the ordering, rename and delete buttons for the chosen type, then cascades downward.
    ''' It loads the type's books, selects the first book and loads its units, then selects the
    ''' first unit and loads its words from View_单词. At each level, an empty result sets the
    ''' matching index field to -1 and stops the cascade.
    ''' </summary>
    Private Sub ListBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.Click
        Dim db As MainClass
        Dim sql As String
        Dim GroupId, BookId, UnitId As String

        If ListBox1.SelectedIndex >= 0 Then

            intType = ListBox1.SelectedIndex

            GroupId = ""
            BookId = ""
            UnitId = ""

            Button2.Enabled = True         ' 上移到顶
            Button3.Enabled = True         ' 上移
            Button4.Enabled = True         ' 下移
            Button5.Enabled = True         ' 下移到底

            If TextBox1.Text <> "" Then
                Button6.Enabled = True         ' 修改分组
            End If

            Button21.Enabled = True


            If ListBox1.Items.Count > 0 Then

                ' Clearing all lower lists and the cover first means an empty level does not keep
                ' showing rows that belonged to the previously chosen type.
                ListBox2.DataSource = Nothing
                ListBox3.DataSource = Nothing
                ListBox4.DataSource = Nothing

                pbCover.Image = Nothing
                btnAddConver.Text = "添加封面"


                db = New MainClass

                db.ConnectDb()

                GroupId = CStr(ListBox1.SelectedValue)

                sql = "Select * from 课本 where 教材类型=" + GroupId + " Order by 顺序"
                ListBox2.DataSource = db.GetTableBySql(sql)
                ListBox2.DisplayMember = "名称"
                ListBox2.ValueMember = "Id"

                If ListBox2.Items.Count > 0 Then
                    ' Setting SelectedIndex in code does not raise the list's Click event.
                    ' ListBox2_Click therefore does not run here, so the cover and the book
                    ' buttons wait for a real click on ListBox2.
                    ListBox2.SelectedIndex = 0
                    intBook = ListBox2.SelectedIndex
                    BookId = CStr(ListBox2.SelectedValue)

                    sql = "Select * from 单元 where 课本=" + BookId + " Order by 顺序"
                    ListBox3.DataSource = db.GetTableBySql(sql)
                    ListBox3.DisplayMember = "名称"
                    ListBox3.ValueMember = "Id"


                    If ListBox3.Items.Count > 0 Then
                        ListBox3.SelectedIndex = 0
                        intUnit = ListBox3.SelectedIndex
                        UnitId = CStr(ListBox3.SelectedValue)

                        ListBox4.DataSource = db.GetTableBySql("Select * from View_单词 where 单元=" + UnitId + " Order by 单词")
                        ListBox4.DisplayMember = "单词"
                        ListBox4.ValueMember = "Id"

                    Else
                        intUnit = -1

                    End If
                Else
                    intBook = -1

                End If

                db.CloseDb()

            End If
        Else
            intType = -1

        End If
    End Sub

    ''' <summary>
    ''' Button7 is switched on here but never switched off. Button7_Click checks the text and the
    ''' type selection again before inserting.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        If TextBox2.Text.Trim <> "" And ListBox1.SelectedIndex >= 0 Then
            Button7.Enabled = True      ' 新增
        End If
    End Sub

    ''' <summary>
    ''' Adds a book under the selected type. The highest-顺序 query is limited to that type, so each
    ''' type numbers its books separately from 1.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim db As MainClass
        Dim sql, SerialNumber As String
        Dim OrderId As Integer

        If TextBox2.Text.Trim <> "" And ListBox1.SelectedIndex >= 0 Then
            db = New MainClass

            db.ConnectDb()

            ' The highest 顺序 among the selected type's books, plus one, becomes the new book's number.
            ' An empty result starts at 1.
            SerialNumber = db.GetSingleField("Select top 1 顺序 from 课本 where 教材类型=" & ListBox1.SelectedValue & " Order by 顺序 desc")

            If SerialNumber = "" Then
                SerialNumber = 1
            Else
                OrderId = Convert.ToInt32(SerialNumber) + 1
                SerialNumber = OrderId.ToString
            End If


            ' The type Id goes into the statement unquoted as a number. The book name is quoted,
            ' with its apostrophes doubled.
            db.boolExecuteSql("Insert into 课本(教材类型, 名称, 顺序) Values(" & ListBox1.SelectedValue & ", '" & TextBox2.Text.Trim.Replace("'", "''") & "', " & SerialNumber & ")")

            sql = "Select * from 课本 where 教材类型=" & ListBox1.SelectedValue & " Order by 顺序"
            ListBox2.DataSource = db.GetTableBySql(sql)
            ListBox2.DisplayMember = "名称"
            ListBox2.ValueMember = "Id"

            TextBox2.Text = ""

            TextBox2.Focus()

            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Renames the selected book by Id, then reloads only the books of the currently selected type.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim db As MainClass
        Dim sql As String

        If TextBox2.Text <> "" And ListBox1.SelectedIndex >= 0 And ListBox2.SelectedIndex >= 0 Then
            db = New MainClass

            db.ConnectDb()

            sql = "Update 课本 Set 名称='" + TextBox2.Text.Trim.Replace("'", "''") + "' where Id=" & ListBox2.SelectedValue

            db.boolExecuteSql(sql)

            sql = "Select * from 课本 where 教材类型=" & ListBox1.SelectedValue & " Order by 顺序"
            ListBox2.DataSource = db.GetTableBySql(sql)
            ListBox2.DisplayMember = "名称"
            ListBox2.ValueMember = "Id"
            TextBox2.Focus()

            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected book. One query reads both its 顺序 and its cover file name before the
    ''' row is removed. Later books of the same type are then moved down by one, the row is deleted,
    ''' and the cover file is removed from the PictureData folder.
    ''' </summary>
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        Dim db As MainClass
        Dim strSerialNumber, ConverName As String
        Dim dt As DataTable

        If ListBox2.SelectedIndex >= 0 And ListBox1.SelectedIndex >= 0 Then
            db = New MainClass

            db.ConnectDb()

            dt = db.GetTableBySql("Select 顺序,封面 from 课本 where Id=" & ListBox2.SelectedValue)
            strSerialNumber = dt.Rows(0)("顺序").ToString
            ConverName = dt.Rows(0)("封面").ToString

            ' The 教材类型 condition limits the renumbering to the books that share the deleted book's
            ' type.
            db.boolExecuteSql("Update 课本 Set 顺序=顺序-1 where 顺序>" + strSerialNumber + " and 教材类型=" & ListBox1.SelectedValue)
            db.boolExecuteSql("Delete from 课本 where Id=" & ListBox2.SelectedValue)

            Try
                If System.IO.File.Exists(db.GetFilePathRoot + "\PictureData\" & ConverName) Then
                    ' Image.FromFile keeps its file locked while the image is alive. The picture
                    ' box's image must therefore be disposed before File.Delete can remove the
                    ' cover.
                    If pbCover.Image IsNot Nothing Then
                        pbCover.Image.Dispose()
                        pbCover.Image = Nothing
                    End If
                    System.IO.File.Delete(db.GetFilePathRoot + "\PictureData\" & ConverName)
                End If
            Catch ex As Exception

            End Try

            pbCover.Image = Nothing
            btnAddConver.Text = "添加封面"

            ListBox2.DataSource = db.GetTableBySql("Select * from 课本 where 教材类型=" & ListBox1.SelectedValue & " Order by 顺序")
            ListBox2.DisplayMember = "名称"
            ListBox2.ValueMember = "Id"

            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected book to the top within its type. Books of the same type with a smaller 顺序
    ''' shift up by one, and the selected book becomes 1.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim db As MainClass
        Dim SerialNumber As String

        If ListBox2.SelectedIndex >= 0 And ListBox1.SelectedIndex >= 0 Then
            db = New MainClass

            db.ConnectDb()

            SerialNumber = db.GetSingleField("Select 顺序 from 课本 where Id=" & ListBox2.SelectedValue)
            db.boolExecuteSql("Update 课本 Set 顺序=顺序+1 where 顺序<" + SerialNumber + " and 教材类型=" & ListBox1.SelectedValue)
            db.boolExecuteSql("Update 课本 Set 顺序=1 where Id=" & ListBox2.SelectedValue)

            ListBox2.DataSource = db.GetTableBySql("Select * from 课本 where 教材类型=" & ListBox1.SelectedValue & " Order by 顺序")
            ListBox2.DisplayMember = "名称"
            ListBox2.ValueMember = "Id"
            ListBox2.SelectedIndex = 0

            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected book up one place by swapping 顺序 with the same-type book numbered one
    ''' lower. The neighbour is updated first, for the same reason as in Button3_Click.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim db As MainClass
        Dim SerialNumber As String

        If ListBox2.SelectedIndex > 0 Then
            intBook = ListBox2.SelectedIndex

            db = New MainClass

            db.ConnectDb()

            SerialNumber = db.GetSingleField("Select 顺序 from 课本 where Id=" & ListBox2.SelectedValue)

            db.boolExecuteSql("Update 课本 Set 顺序=顺序+1 where 顺序=" + (Convert.ToInt32(SerialNumber) - 1).ToString + " and 教材类型=" & ListBox1.SelectedValue)
            db.boolExecuteSql("Update 课本 Set 顺序=顺序-1 where Id=" & ListBox2.SelectedValue)

            ListBox2.DataSource = db.GetTableBySql("Select * from 课本 where 教材类型=" & ListBox1.SelectedValue & " Order by 顺序")
            ListBox2.DisplayMember = "名称"
            ListBox2.ValueMember = "Id"
            ListBox2.SelectedIndex = intBook - 1

            intBook = intBook - 1

            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected book down one place by swapping with the same-type book numbered one
    ''' higher. The guard keeps the last item from moving.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim db As MainClass
        Dim SerialNumber As String

        If ListBox2.SelectedIndex < ListBox2.Items.Count - 1 And ListBox1.SelectedIndex >= 0 Then
            intBook = ListBox2.SelectedIndex

            db = New MainClass

            db.ConnectDb()

            SerialNumber = db.GetSingleField("Select 顺序 from 课本 where Id=" & ListBox2.SelectedValue)

            db.boolExecuteSql("Update 课本 Set 顺序=顺序-1 where 顺序=" + (Convert.ToInt32(SerialNumber) + 1).ToString + " and 教材类型=" & ListBox1.SelectedValue)
            db.boolExecuteSql("Update 课本 Set 顺序=顺序+1 where Id=" & ListBox2.SelectedValue)

            ListBox2.DataSource = db.GetTableBySql("Select * from 课本 where 教材类型=" & ListBox1.SelectedValue & " Order by 顺序")
            ListBox2.DisplayMember = "名称"
            ListBox2.ValueMember = "Id"
            ListBox2.SelectedIndex = intBook + 1

            intBook = intBook + 1

            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Sends the selected book to the bottom of its type. Later same-type books shift down by one,
    ''' and the selected book takes the list's item count as its 顺序.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim db As MainClass
        Dim SerialNumber As String

        If ListBox1.SelectedIndex >= 0 And ListBox2.SelectedIndex >= 0 Then
            db = New MainClass

            db.ConnectDb()

            SerialNumber = db.GetSingleField("Select 顺序 from 课本 where Id=" & ListBox2.SelectedValue)

            db.boolExecuteSql("Update 课本 Set 顺序=顺序-1 where 顺序>" + SerialNumber + " and 教材类型=" & ListBox1.SelectedValue)
            db.boolExecuteSql("Update 课本 Set 顺序=" + ListBox2.Items.Count.ToString + " where Id=" & ListBox2.SelectedValue)

            ListBox2.DataSource = db.GetTableBySql("Select * from 课本 where 教材类型=" & ListBox1.SelectedValue & " Order by 顺序")
            ListBox2.DisplayMember = "名称"
            ListBox2.ValueMember = "Id"
            ListBox2.SelectedIndex = ListBox2.Items.Count - 1
            intBook = ListBox2.SelectedIndex

            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Enables the book buttons, shows the book's cover if its file exists, and loads its units,
    ''' each with its 顺序 appended to the name. It then selects the first unit and loads its words.
    ''' Button15 (apply typed 顺序) is enabled only when the book has units.
    ''' </summary>
    Private Sub ListBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox2.Click
        Dim db As MainClass
        Dim sql As String
        Dim BookId, UnitId As String
        Dim ConverName As String


        If ListBox2.SelectedIndex >= 0 Then
            BookId = ""
            UnitId = ""

            Button9.Enabled = True
            Button10.Enabled = True
            Button11.Enabled = True
            Button12.Enabled = True


            If TextBox2.Text <> "" Then
                Button8.Enabled = True
            End If

            Button22.Enabled = True

            db = New MainClass

            db.ConnectDb()

            ' pbCover
            If ListBox2.Items.Count > 0 Then
                intBook = ListBox2.SelectedIndex
                BookId = CStr(ListBox2.SelectedValue)

                ' The previous cover is disposed so that the lock Image.FromFile holds on its file
                ' is released before the picture is replaced.
                If pbCover.Image IsNot Nothing Then pbCover.Image.Dispose()
                pbCover.Image = Nothing
                btnAddConver.Text = "添加封面"

                ' A blank 封面 value means the book has no cover. The button then keeps the "add
                ' cover" caption set just above.
                ConverName = db.GetSingleField("select 封面 from 课本 where Id=" + BookId).Trim
                If ConverName <> "" Then
                    If System.IO.File.Exists(db.GetFilePathRoot + "\PictureData\" & ConverName) Then
                        pbCover.Image = Image.FromFile(db.GetFilePathRoot + "\PictureData\" & ConverName)
                        btnAddConver.Text = "更换封面"
                    End If
                End If

                ' The display text is the name, a tab, and the order in parentheses. For example,
                ' a unit named Lesson A with 顺序 3 shows as "Lesson A<tab>(顺序：3)", so the number
                ' can be checked before using txtOrder.
                sql = "Select *, 名称 + '" & vbTab & "' + '(顺序：' + CStr(顺序) + ')' as 显示名称 from 单元 where 课本=" + BookId + " Order by 顺序"
                ListBox3.DataSource = db.GetTableBySql(sql)
                ListBox3.DisplayMember = "显示名称"
                ListBox3.ValueMember = "Id"

                If ListBox3.Items.Count > 0 Then
                    ListBox3.SelectedIndex = 0
                    intUnit = ListBox3.SelectedIndex
                    UnitId = CStr(ListBox3.SelectedValue)

                    ListBox4.DataSource = db.GetTableBySql("Select * from View_单词 where 单元=" + UnitId + " Order by 单词")
                    ListBox4.DisplayMember = "单词"
                    ListBox4.ValueMember = "Id"

                    Button15.Enabled = True

                Else
                    intUnit = -1

                    Button15.Enabled = False

                End If
            Else
                intBook = -1

            End If

            db.CloseDb()

        End If
    End Sub

    ''' <summary>
    ''' Unlike the other text boxes, this handler also disables its add button again when the text
    ''' is cleared or no book is selected.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        If ListBox2.SelectedIndex >= 0 And TextBox3.Text.Trim <> "" Then
            Button13.Enabled = True         ' 新增
        Else
            Button13.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Inserts a unit under the selected book, one above the highest 顺序 the query returns (1 when
    ''' it returns nothing), then reloads the book's units and clears the text box.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim db As MainClass
        Dim SerialNumber As String
        Dim OrderId As Integer

        If TextBox3.Text.Trim <> "" And ListBox2.SelectedIndex >= 0 Then
            db = New MainClass

            db.ConnectDb()

            SerialNumber = db.GetSingleField("Select top 1 顺序 from 单元 Order by 顺序 desc")

            If SerialNumber = "" Then
                SerialNumber = 1
            Else
                OrderId = Convert.ToInt32(SerialNumber) + 1
                SerialNumber = OrderId.ToString
            End If

            ' The book Id is concatenated as a number. The name is quoted with apostrophes
            ' doubled.
            db.boolExecuteSql("Insert into 单元(课本, 名称, 顺序) Values(" & ListBox2.SelectedValue & ", '" & TextBox3.Text.Trim.Replace("'", "''") & "', " & SerialNumber & ")")


            ListBox3.DataSource = db.GetTableBySql("Select * from 单元 where 课本=" & ListBox2.SelectedValue & " Order by 顺序")
            ListBox3.DisplayMember = "名称"
            ListBox3.ValueMember = "Id"
            TextBox3.Text = ""
            TextBox3.Focus()

            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Renames the selected unit by Id, then reloads the units of the selected book.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Dim db As MainClass
        Dim sql As String

        If TextBox3.Text <> "" And ListBox2.SelectedIndex >= 0 And ListBox3.SelectedIndex >= 0 Then
            db = New MainClass

            db.ConnectDb()

            sql = "Update 单元 Set 名称='" + TextBox3.Text.Trim.Replace("'", "''") + "' where Id=" & ListBox3.SelectedValue

            db.boolExecuteSql(sql)

            ListBox3.DataSource = db.GetTableBySql("Select * from 单元 where 课本=" & ListBox2.SelectedValue & " Order by 顺序")
            ListBox3.DisplayMember = "名称"
            ListBox3.ValueMember = "Id"
            TextBox3.Focus()

            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected unit. Its 顺序 is read while the row still exists, rows with a higher 顺序
    ''' are moved down by one, and only then is the row deleted.
    ''' </summary>
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        Dim db As MainClass
        Dim SerialNumber As String

        If ListBox3.SelectedIndex >= 0 And ListBox2.SelectedIndex >= 0 Then
            db = New MainClass

            db.ConnectDb()

            SerialNumber = db.GetSingleField("Select 顺序 from 单元 where Id=" & ListBox3.SelectedValue)
            db.boolExecuteSql("Update 单元 Set 顺序=顺序-1 where 顺序>" + SerialNumber)
            db.boolExecuteSql("Delete from 单元 where Id=" & ListBox3.SelectedValue)

            ListBox3.DataSource = db.GetTableBySql("Select * from 单元 where 课本=" & ListBox2.SelectedValue & " Order by 顺序")
            ListBox3.DisplayMember = "名称"
            ListBox3.ValueMember = "Id"

            db.CloseDb()
        End If
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim db As MainClass
        Dim SerialNumber As String

        If ListBox3.SelectedIndex >= 0 And ListBox2.SelectedIndex >= 0 Then
            db = New MainClass

            db.ConnectDb()

            SerialNumber = db.GetSingleField("Select 顺序 from 单元 where Id=" & ListBox3.SelectedValue)
            db.boolExecuteSql("Update 单元 Set 顺序=顺序+1 where 顺序<" + SerialNumber)
            db.boolExecuteSql("Update 单元 Set 顺序=1 where Id=" & ListBox3.SelectedValue)

            ListBox3.DataSource = db.GetTableBySql("Select * from 单元 where 课本=" & ListBox2.SelectedValue & " Order by 顺序")
            ListBox3.DisplayMember = "名称"
            ListBox3.ValueMember = "Id"
            ListBox3.SelectedIndex = 0

            db.CloseDb()
        End If
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim db As MainClass
        Dim SerialNumber As String

        If ListBox3.SelectedIndex > 0 Then
            intUnit = ListBox3.SelectedIndex

            db = New MainClass

            db.ConnectDb()

            SerialNumber = db.GetSingleField("Select 顺序 from 单元 where Id=" & ListBox3.SelectedValue)

            db.boolExecuteSql("Update 单元 Set 顺序=顺序+1 where 顺序=" + (Convert.ToInt32(SerialNumber) - 1).ToString)
            db.boolExecuteSql("Update 单元 Set 顺序=顺序-1 where Id=" & ListBox3.SelectedValue)

            ListBox3.DataSource = db.GetTableBySql("Select * from 单元 where 课本=" & ListBox2.SelectedValue & " Order by 顺序")
            ListBox3.DisplayMember = "名称"
            ListBox3.ValueMember = "Id"
            ListBox3.SelectedIndex = intUnit - 1

            intUnit = intUnit - 1

            db.CloseDb()
        End If
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim db As MainClass
        Dim SerialNumber As String

        If ListBox3.SelectedIndex < ListBox3.Items.Count - 1 And ListBox2.SelectedIndex >= 1 Then
            intUnit = ListBox3.SelectedIndex

            db = New MainClass

            db.ConnectDb()

            SerialNumber = db.GetSingleField("Select 顺序 from 单元 where Id=" & ListBox3.SelectedValue)

            db.boolExecuteSql("Update 单元 Set 顺序=顺序-1 where 顺序=" + (Convert.ToInt32(SerialNumber) + 1).ToString)
            db.boolExecuteSql("Update 单元 Set 顺序=顺序+1 where Id=" & ListBox3.SelectedValue)

            ListBox3.DataSource = db.GetTableBySql("Select * from 单元 where 课本=" & ListBox2.SelectedValue & " Order by 顺序")
            ListBox3.DisplayMember = "名称"
            ListBox3.ValueMember = "Id"
            ListBox3.SelectedIndex = intUnit + 1

            intUnit = intUnit + 1

            db.CloseDb()
        End If
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim db As MainClass
        Dim SerialNumber As String

        If ListBox2.SelectedIndex >= 0 And ListBox3.SelectedIndex >= 0 Then
            db = New MainClass

            db.ConnectDb()

            SerialNumber = db.GetSingleField("Select 顺序 from 单元 where Id=" & ListBox3.SelectedValue)

            db.boolExecuteSql("Update 单元 Set 顺序=顺序-1 where 顺序>" + SerialNumber)
            db.boolExecuteSql("Update 单元 Set 顺序=" + ListBox3.Items.Count.ToString + " where Id=" & ListBox3.SelectedValue)

            ListBox3.DataSource = db.GetTableBySql("Select * from 单元 where 课本=" & ListBox2.SelectedValue & " Order by 顺序")
            ListBox3.DisplayMember = "名称"
            ListBox3.ValueMember = "Id"
            ListBox3.SelectedIndex = ListBox3.Items.Count - 1
            intUnit = ListBox3.SelectedIndex

            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Enables the unit buttons, copies the unit's current 顺序 into txtOrder for Button15_Click_1 to
    ''' edit, and loads the unit's words into ListBox4. The word delete button and intWord follow
    ''' whether any words came back.
    ''' </summary>
    Private Sub ListBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox3.Click
        Dim db As MainClass
        Dim UnitId As String

        If ListBox3.SelectedIndex >= 0 Then

            UnitId = ""


            db = New MainClass

            db.ConnectDb()

            Button15.Enabled = True

            txtOrder.Text = db.GetSingleField("Select 顺序 from 单元 where Id=" & ListBox3.SelectedValue)
            If TextBox3.Text <> "" Then
                Button14.Enabled = True
            End If
            Button23.Enabled = True

            If ListBox3.Items.Count > 0 Then
                intUnit = ListBox3.SelectedIndex
                UnitId = CStr(ListBox3.SelectedValue)

                ListBox4.DataSource = db.GetTableBySql("Select * from View_单词 where 单元=" + UnitId + " Order by 单词")
                ListBox4.DisplayMember = "单词"
                ListBox4.ValueMember = "Id"

                If ListBox4.Items.Count > 0 Then
                    intWord = 0
                    Button20.Enabled = True
                Else
                    intWord = -1
                    Button20.Enabled = False
                End If
            Else
                intUnit = -1
            End If

            db.CloseDb()

        End If
    End Sub

    ''' <summary>
    ''' Rebinds ListBox5 to the table dtWordList returns for the trimmed search text. A connection
    ''' is opened and closed on every keystroke.
    ''' </summary>
    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        Dim db As MainClass

        db = New MainClass

        db.ConnectDb()

        ListBox5.DataSource = db.dtWordList(TextBox4.Text.Trim)

        db.CloseDb()
    End Sub

    ''' <summary>
    ''' Shows the clicked dictionary entry: word, meaning and example from dtWordDetail, plus its
    ''' picture. NULL meaning or example fields become empty labels. The code reads Rows(0)
    ''' directly, so dtWordDetail has to return at least one row for the Id.
    ''' </summary>
    Private Sub ListBox5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox5.Click
        Dim db As MainClass
        Dim FName As String
        Dim dt As DataTable


        If ListBox5.SelectedIndex >= 0 Then
            intWord = ListBox5.SelectedValue

            Button19.Enabled = True

            db = New MainClass

            db.ConnectDb()

            FName = ""


            dt = db.dtWordDetail(intWord)

            Label6.Text = dt.Rows(0)("单词")

            If dt.Rows(0)("释义") Is DBNull.Value Then
                Label7.Text = ""
            Else
                Label7.Text = dt.Rows(0)("释义")
            End If


            If dt.Rows(0)("例句") Is DBNull.Value Then
                Label8.Text = ""
            Else
                Label8.Text = dt.Rows(0)("例句")
            End If


            ' The old picture is disposed first so that its file lock is released before a new
            ' image is loaded or the box is cleared.
            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
            If dt.Rows(0)("图片") Is DBNull.Value Then
                PictureBox1.Image = Nothing
            Else
                If Convert.ToString(dt.Rows(0)("图片")).Trim = "" Then
                    PictureBox1.Image = Nothing

                Else
                    FName = db.FilePathRoot + "\PictureData\" & dt.Rows(0)("图片")
                    FName = FName.Trim

                    ' If the stored file name is missing, the last three characters are swapped
                    ' for other extensions in turn. For example, a stored apple.bmp leads to tries
                    ' of apple.jpg, apple.png and apple.gif, and if none of these exists, no
                    ' picture is shown.
                    If Not System.IO.File.Exists(FName) Then
                        FName = FName.Substring(0, FName.Length - 3) + "jpg"
                        If Not System.IO.File.Exists(FName) Then
                            FName = FName.Substring(0, FName.Length - 3) + "png"
                            If Not System.IO.File.Exists(FName) Then
                                FName = FName.Substring(0, FName.Length - 3) + "gif"
                                If Not System.IO.File.Exists(FName) Then
                                    FName = ""
                                End If
                            End If
                        End If
                    End If

                    If FName <> "" Then
                        PictureBox1.Image = Image.FromFile(FName)
                    Else
                        PictureBox1.Image = Nothing
                    End If

                End If
            End If

            dt.Dispose()
            db.CloseDb()

        Else
            Button19.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Links the chosen dictionary entry to the selected unit. 单词 rows pair a unit Id with a
    ''' dictionary Id, and the lookup first checks whether that pair already exists, so the same
    ''' word is never added twice to one unit. The connection is opened before the selection check,
    ''' so CloseDb runs on every path.
    ''' </summary>
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        Dim db As MainClass

        db = New MainClass

        db.ConnectDb()


        If ListBox5.SelectedIndex >= 0 And ListBox3.SelectedIndex >= 0 Then
            If db.GetSingleField("Select Id from 单词 where 单元=" & ListBox3.SelectedValue & " and 单词=" & ListBox5.SelectedValue) = "" Then
                db.boolExecuteSql("Insert into 单词(单元, 单词) Values(" & ListBox3.SelectedValue & ", " & ListBox5.SelectedValue & ")")

                ListBox4.DataSource = db.GetTableBySql("Select * from View_单词 where 单元=" & ListBox3.SelectedValue & " Order by 单词")
                ListBox4.DisplayMember = "单词"
                ListBox4.ValueMember = "Id"
            Else
                MessageBox.Show("您要添加的单词在这个单元里已经存在。")
            End If
        End If

        db.CloseDb()
    End Sub

    ''' <summary>
    ''' The delete button follows whether a word in the unit's list is selected.
    ''' </summary>
    Private Sub ListBox4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox4.Click
        If ListBox4.SelectedIndex >= 0 Then
            Button20.Enabled = True
        Else
            Button20.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Deletes the 单词 row whose Id the selected ListBox4 item carries. This relies on View_单词
    ''' exposing that row's Id. The list is then reloaded, and the delete button follows whatever
    ''' selection the rebinding leaves.
    ''' </summary>
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        Dim db As MainClass

        If ListBox4.SelectedIndex >= 0 Then
            db = New MainClass

            db.ConnectDb()

            db.boolExecuteSql("Delete from 单词 where Id=" & ListBox4.SelectedValue)

            ListBox4.DataSource = db.GetTableBySql("Select * from View_单词 where 单元=" & ListBox3.SelectedValue & " Order by 单词")
            ListBox4.DisplayMember = "单词"
            ListBox4.ValueMember = "Id"

            If ListBox4.SelectedIndex >= 0 Then
                Button20.Enabled = True
            Else
                Button20.Enabled = False
            End If


            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Writes the number typed into txtOrder straight into the selected unit's 顺序. Only this row
    ''' changes; the other units are not shifted. The list is then reloaded with the 显示名称 text so
    ''' that the new number shows, and the old list position is selected again.
    ''' </summary>
    Private Sub Button15_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Dim intIndex As Integer
        Dim db As MainClass

        If ListBox3.Items.Count = 0 Then
            Exit Sub
        End If

        ' IsNumeric keeps non-numeric text out of the UPDATE, since txtOrder is concatenated into
        ' the statement unquoted.
        If ListBox3.SelectedIndex >= 0 And IsNumeric(txtOrder.Text) Then
            intIndex = ListBox3.SelectedIndex


            db = New MainClass
            db.ConnectDb()
            db.boolExecuteSql("Update 单元 Set 顺序=" + txtOrder.Text + " where Id=" & ListBox3.SelectedValue)

            If ListBox2.Items.Count > 0 Then
                ListBox3.DataSource = db.GetTableBySql("Select *, 名称 + '" & vbTab & "' + '(顺序：' + CStr(顺序) + ')' as 显示名称 from 单元 where 课本=" & ListBox2.SelectedValue & " Order by 顺序")
                ListBox3.DisplayMember = "显示名称"
                ListBox3.ValueMember = "Id"
                ListBox3.SelectedIndex = intIndex
            End If
            db.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Loads a picture chosen in the file dialog into pbCover for preview only. Nothing is stored
    ''' until btnAddConver is clicked. Loading errors are caught and ignored, so pbCover keeps its
    ''' previous image.
    ''' </summary>
    Private Sub pbCover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbCover.Click
        Try
            If dlgSelectPicture.ShowDialog = Windows.Forms.DialogResult.OK Then
                pbCover.Image = Image.FromFile(dlgSelectPicture.FileName)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Gives the previewed picture a new file name built from "Conver" and strRandomString, stores
    ''' that name in the selected book's 封面 column, and then writes the image into the PictureData
    ''' folder. Any exception in these steps is reported with the failure message box. The caption
    ''' then changes to "change cover" to match the label ListBox2_Click uses when a cover exists.
    ''' </summary>
    Private Sub btnAddConver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddConver.Click
        Dim ConverName As String
        Dim db As MainClass

        Try
            ' All three conditions must hold: a picture is present, a type is selected and a book
            ' is selected. Otherwise the message lists these three requirements.
            If pbCover.Image IsNot Nothing And ListBox1.SelectedIndex >= 0 And ListBox2.SelectedIndex >= 0 Then
                db = New MainClass
                ConverName = "Conver" + db.strRandomString & ".gif"
                db.ConnectDb()
                db.boolExecuteSql("update 课本 set 封面='" + ConverName + "' where Id=" & ListBox2.SelectedValue)
                db.CloseDb()

                If ConverName <> "" Then
                    pbCover.Image.Save(db.FilePathRoot + "\PictureData\" & ConverName, System.Drawing.Imaging.ImageFormat.Jpeg)
                End If

                MessageBox.Show("封面设置成功！")
                btnAddConver.Text = "更换封面"
            Else
                MessageBox.Show("无法设置封面，可能是：" + vbNewLine & "  1.没有添加图片；2.没有选择教材；3.没有选择课本")
            End If
        Catch ex As Exception
            MessageBox.Show("封面设置失败！")
        End Try
    End Sub
End Class
