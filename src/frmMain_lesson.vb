' Manages lessons (课程) and where they sit in units. A four-level TreeView is built from 教材类型, 课本,
' 单元 and View_单元课程, and a ListBox lists every 课程 row with a preview of its background picture.
' Buttons add list lessons to the selected unit, remove them, and reorder them by rewriting the 顺序
' column of 单元课程, which the code treats as a run 1..n within each unit. The add, remove and move
' handlers each open a MainClass connection, run their SQL, close it, rebuild the whole tree with
' InitializeTree, and then reselect a node by its Tag string through FindNode. strPicture holds
' the path of the background file currently shown, and the list, delete and change-background
' handlers share it.
Imports System.IO
Public Class frmMain_lesson

    ''' <summary>
    ''' Full path of the background file shown in PictureBox1, or "" when no file was found for any
    ''' tried extension. Button_changebk_Click overwrites this exact file, so it must follow
    ''' whichever lesson was loaded last.
    ''' </summary>
    Private strPicture As String = String.Empty
    ''' <summary>
    ''' Rebuilds the whole tree from scratch, so any selection is lost and callers restore it with
    ''' FindNode. Each node's Tag is a prefix ("Type:", "Book:", "Unit:", "Lesson:") plus a row Id.
    ''' The other handlers read the first four characters of that Tag and strip the prefix to get
    ''' the Id. Children are queried once per parent, each level ordered by 顺序, all over the one
    ''' connection opened here.
    ''' </summary>
    Private Sub InitializeTree()
        TreeView1.Nodes.Clear()
        Dim intType, intBook, intUnit, intLesson As Integer
        Dim dtType, dtBook, dtUnit, dtLesson As DataTable
        Dim cls As New MainClass
        cls.ConnectDb()
        dtType = cls.GetTableBySql("Select * from 教材类型 Order by 顺序")
        For intType = 0 To dtType.Rows.Count - 1
            ' Nodes are added in row order, so index intType of the collection matches row
            ' intType; the nested loops rely on this to reach the node they just added.
            TreeView1.Nodes.Add(New TreeNode(dtType.Rows(intType).Item("名称")))
            TreeView1.Nodes(intType).Tag = "Type:" & dtType.Rows(intType).Item("Id")
            dtBook = cls.GetTableBySql("Select * from 课本 where 教材类型=" & dtType.Rows(intType).Item("Id") & " Order by 顺序")
            For intBook = 0 To dtBook.Rows.Count - 1
                TreeView1.Nodes(intType).Nodes.Add(dtBook.Rows(intBook).Item("名称"))
                TreeView1.Nodes(intType).Nodes(intBook).Tag = "Book:" & dtBook.Rows(intBook).Item("Id")
                dtUnit = cls.GetTableBySql("Select * from 单元 where 课本=" & dtBook.Rows(intBook).Item("Id") & " Order by 顺序")
                For intUnit = 0 To dtUnit.Rows.Count - 1
                    TreeView1.Nodes(intType).Nodes(intBook).Nodes.Add(dtUnit.Rows(intUnit).Item("名称"))
                    TreeView1.Nodes(intType).Nodes(intBook).Nodes(intUnit).Tag = "Unit:" & dtUnit.Rows(intUnit).Item("Id")
                    dtLesson = cls.GetTableBySql("Select * from View_单元课程 where 单元编号=" & dtUnit.Rows(intUnit).Item("Id") & " Order by 顺序")
                    For intLesson = 0 To dtLesson.Rows.Count - 1
                        TreeView1.Nodes(intType).Nodes(intBook).Nodes(intUnit).Nodes.Add(dtLesson.Rows(intLesson).Item("课程"))
                        ' Lesson tags carry 课程编号, the lesson's own Id, not the 单元课程 row Id, so the
                        ' same lesson placed in two units gets two identical tags.
                        TreeView1.Nodes(intType).Nodes(intBook).Nodes(intUnit).Nodes(intLesson).Tag = "Lesson:" & dtLesson.Rows(intLesson).Item("课程编号")
                    Next
                    dtLesson.Dispose()
                Next
                dtUnit.Dispose()
            Next
            dtBook.Dispose()
        Next
        dtType.Dispose()
        TreeView1.ExpandAll()
        TreeView1.Focus()
        cls.CloseDb()
    End Sub

    ''' <summary>
    ''' Depth-first search below oParent for a node whose Tag equals strTag. A match is checked and
    ''' made the selected node, which raises AfterSelect and so resets the buttons. oParent itself
    ''' is never compared, so callers pass each root. Return only leaves the current level while
    ''' callers further up keep looping, so when a tag occurs more than once, the last match visited
    ''' stays selected.
    ''' </summary>
    Private Sub FindNode(ByVal oParent As TreeNode, ByVal strTag As String)

        Dim oNode As TreeNode

        If oParent Is Nothing Then Exit Sub

        If strTag = "" Then Exit Sub

        For Each oNode In oParent.Nodes
            If oNode.Tag = strTag Then
                oNode.Checked = True
                TreeView1.SelectedNode = oNode
                Return
            Else
                FindNode(oNode, strTag)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Starts with every editing button disabled; AfterSelect and the list handlers enable them
    ''' once a node or a lesson is selected.
    ''' </summary>
    Private Sub frmMain_lesson_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnAddAllLessons.Enabled = False
        btnAddLesson.Enabled = False
        btnRemoveAllLessons.Enabled = False
        btnRemoveLesson.Enabled = False
        btnMoveTop.Enabled = False
        btnMoveUp.Enabled = False
        btnMoveDown.Enabled = False
        btnMoveBottom.Enabled = False
        btnDeleteLesson.Enabled = False

        Call InitializeTree()
        Dim cls As New MainClass
        cls.ConnectDb()
        ' The first row of a non-empty table is selected (binding does not do it under Mono), so the
        ' check below fails only when 课程 is empty.
        ListBox1.DataSource = cls.GetTableBySql("Select * from 课程 Order by Id desc")
        ListBox1.DisplayMember = "名称"
        ListBox1.ValueMember = "Id"
        If ListBox1.Items.Count > 0 Then ListBox1.SelectedIndex = 0
        If ListBox1.SelectedIndex >= 0 Then
            ' The background file name comes from the 背景 column of the selected lesson and is
            ' looked up under FilePathRoot\PictureData\.
            strPicture = cls.FilePathRoot & "\PictureData\" & cls.GetSingleField("Select top 1 背景 from 课程 where Id=" & ListBox1.SelectedValue)
            ' If the stored name is not found, its last three characters are replaced by jpg, then
            ' png, then gif. A stored "b.bmp" is thus tried as b.bmp, b.jpg, b.png and b.gif in
            ' turn, and when none exists the path becomes "" and no image is loaded.
            If Not File.Exists(strPicture) Then
                strPicture = strPicture.Substring(0, strPicture.Length - 3) & "jpg"
                If Not File.Exists(strPicture) Then
                    strPicture = strPicture.Substring(0, strPicture.Length - 3) & "png"
                    If Not File.Exists(strPicture) Then
                        strPicture = strPicture.Substring(0, strPicture.Length - 3) & "gif"
                        If Not File.Exists(strPicture) Then strPicture = ""
                    End If
                End If
            End If
            If strPicture <> "" Then
                ' Image.FromFile keeps the file open until the image is disposed, which is why the
                ' later handlers dispose the previous image before loading or replacing one.
                PictureBox1.Image = Image.FromFile(strPicture)
            End If

            btnDeleteLesson.Enabled = True
        End If
        cls.CloseDb()
    End Sub

    ''' <summary>
    ''' Opens frmEditer modelessly without setting intLesson. The list is not reloaded when the
    ''' editor closes, so new rows appear only after the refresh or sort buttons are used.
    ''' </summary>
    Private Sub btnOpenLessonEditer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenLessonEditer.Click
        Dim frmNew As New frmEditer
        frmNew.Show()
    End Sub

    ''' <summary>
    ''' Enables buttons from the first four characters of the selected node's Tag. "Less" nodes get
    ''' the move buttons and single remove, and "Unit" nodes get remove-all. Both kinds get the add
    ''' buttons only while a list lesson is selected.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim strTempTag As String
        strTempTag = e.Node.Tag

        ' Every tag built by InitializeTree is longer than four characters, so Substring(0, 4)
        ' stays in range.
        If strTempTag.Substring(0, 4) = "Less" Or strTempTag.Substring(0, 4) = "Unit" Then
            If strTempTag.Substring(0, 4) = "Less" Then
                btnMoveTop.Enabled = True
                btnMoveUp.Enabled = True
                btnMoveDown.Enabled = True
                btnMoveBottom.Enabled = True
                btnRemoveLesson.Enabled = True
            Else
                btnMoveTop.Enabled = False
                btnMoveUp.Enabled = False
                btnMoveDown.Enabled = False
                btnMoveBottom.Enabled = False
                btnRemoveLesson.Enabled = False
            End If
            If strTempTag.Substring(0, 4) = "Unit" Then
                btnRemoveAllLessons.Enabled = True
            Else
                btnRemoveAllLessons.Enabled = False
            End If
            
            If ListBox1.SelectedIndex >= 0 Then
                btnAddLesson.Enabled = True
                btnAddAllLessons.Enabled = True
            Else
                btnAddLesson.Enabled = False
                btnAddAllLessons.Enabled = False
            End If
        Else
            btnMoveTop.Enabled = False
            btnMoveUp.Enabled = False
            btnMoveDown.Enabled = False
            btnMoveBottom.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Adds every lesson in the list, not only the selected one, to the target unit, skipping
    ''' lessons already placed there.
    ''' </summary>
    Private Sub btnAddAllLessons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAllLessons.Click
        Dim strTempTag, strNode, strUnitId As String
        strTempTag = TreeView1.SelectedNode.Tag
        ' The tag is saved so that the same node can be found again after the tree is rebuilt.
        strNode = TreeView1.SelectedNode.Tag
        If (strTempTag.Substring(0, 4) = "Less" Or strTempTag.Substring(0, 4) = "Unit") And (ListBox1.SelectedIndex >= 0) Then
            Dim cls As New MainClass
            cls.ConnectDb()
            Dim strOrder As String
            If strTempTag.Substring(0, 4) = "Less" Then
                ' A lesson tag holds only the lesson's Id, so for a lesson node the target unit
                ' comes from its parent's tag.
                strUnitId = Convert.ToString(TreeView1.SelectedNode.Parent.Tag).Replace("Unit:", "")
            Else
                strUnitId = strTempTag.Replace("Unit:", "")
            End If
            ' The unit's highest 顺序 is read again before each insert, so new rows take consecutive
            ' places: with places 1 to 3 taken, the first two missing lessons get 4 and 5. In an
            ' empty unit no value comes back, IsNumeric fails and the first insert gets 1.
            For i As Integer = 0 To ListBox1.Items.Count - 1
                If cls.GetSingleField("Select Id from 单元课程 where 单元=" & strUnitId & " and 课程=" & ListBox1.Items(i)("Id")) = "" Then
                    strOrder = cls.GetSingleField("Select top 1 顺序 from 单元课程 where 单元=" & strUnitId & " Order by 顺序 Desc")
                    If IsNumeric(strOrder) Then
                        strOrder = Convert.ToString(Convert.ToInt32(strOrder) + 1)
                    Else
                        strOrder = "1"
                    End If
                    cls.boolExecuteSql("Insert into 单元课程(单元, 课程, 顺序) Values(" & strUnitId & ", " & ListBox1.Items(i)("Id") & ", " & strOrder & ")")
                End If
            Next
            cls.CloseDb()
            ' Rebuilding clears the selection; FindNode then walks from every root to reselect, by
            ' its saved tag, the node that was selected before.
            InitializeTree()
            Dim oNode As TreeNode
            For Each oNode In TreeView1.Nodes
                Call FindNode(oNode, strNode)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Same steps as btnAddAllLessons_Click, for the single lesson selected in the list. A lesson
    ''' already in the unit keeps its place, but the tree is still rebuilt.
    ''' </summary>
    Private Sub btnAddLesson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddLesson.Click
        Dim strTempTag, strNode, strUnitId As String
        strTempTag = TreeView1.SelectedNode.Tag
        strNode = TreeView1.SelectedNode.Tag
        If (strTempTag.Substring(0, 4) = "Less" Or strTempTag.Substring(0, 4) = "Unit") And (ListBox1.SelectedIndex >= 0) Then
            Dim cls As New MainClass
            cls.ConnectDb()
            Dim strLesson As String = ListBox1.SelectedValue
            Dim strOrder As String
            If strTempTag.Substring(0, 4) = "Less" Then
                strUnitId = Convert.ToString(TreeView1.SelectedNode.Parent.Tag).Replace("Unit:", "")
            Else
                strUnitId = strTempTag.Replace("Unit:", "")
            End If
            If cls.GetSingleField("Select Id from 单元课程 where 单元=" & strUnitId & " and 课程=" & strLesson) = "" Then
                strOrder = cls.GetSingleField("Select top 1 顺序 from 单元课程 where 单元=" & strUnitId & " Order by 顺序 Desc")
                If IsNumeric(strOrder) Then
                    strOrder = Convert.ToString(Convert.ToInt32(strOrder) + 1)
                Else
                    strOrder = "1"
                End If
                cls.boolExecuteSql("Insert into 单元课程(单元, 课程, 顺序) Values(" & strUnitId & ", " & strLesson & ", " & strOrder & ")")
            End If
            cls.CloseDb()
            InitializeTree()
            Dim oNode As TreeNode
            For Each oNode In TreeView1.Nodes
                Call FindNode(oNode, strNode)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Removes one lesson from its parent unit and keeps that unit's 顺序 values contiguous. Before
    ''' changing anything, it picks the node to select afterwards: the lesson just before it, else
    ''' the one just after it, else the unit itself.
    ''' </summary>
    Private Sub btnRemoveLesson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveLesson.Click
        Dim strTempTag, strNode As String
        strTempTag = TreeView1.SelectedNode.Tag
        strNode = strTempTag
        If strTempTag.Substring(0, 4) = "Less" Then
            Dim cls As New MainClass
            cls.ConnectDb()
            Dim strLesson As String = strTempTag.Replace("Lesson:", "")
            Dim strUnitId As String = Convert.ToString(TreeView1.SelectedNode.Parent.Tag).Replace("Unit:", "")
            Dim strOrder As String = cls.GetSingleField("Select 顺序 from 单元课程 where 单元=" & strUnitId & " and 课程=" & strLesson)
            ' With A at 1, B at 2 and C at 3, removing B selects A. Removing A finds nothing
            ' before it and selects B, and removing a unit's only lesson selects the unit.
            Dim strNewSelect As String = cls.GetSingleField("Select top 1 课程 from 单元课程 where 单元=" & strUnitId & " and 顺序<" & strOrder & " Order by 顺序 desc")
            strNode = "Lesson:" & strNewSelect
            If strNewSelect = "" Then
                strNewSelect = cls.GetSingleField("Select top 1 课程 from 单元课程 where 单元=" & strUnitId & " and 顺序>" & strOrder & " Order by 顺序 asc")
                strNode = "Lesson:" & strNewSelect
                If strNewSelect = "" Then
                    strNewSelect = strUnitId
                    strNode = "Unit:" & strNewSelect
                End If
            End If
            ' Places above the removed one drop by one before the delete. The removed row's own
            ' place is not greater than itself, so it is untouched and then deleted, which leaves
            ' C from the example at place 2.
            cls.boolExecuteSql("Update 单元课程 Set 顺序=顺序-1 where 单元=" & strUnitId & " and 顺序>" & strOrder)
            cls.boolExecuteSql("Delete from 单元课程 where 单元=" & strUnitId & " and 课程=" & strLesson)
            cls.CloseDb()
            InitializeTree()
            Dim oNode As TreeNode
            For Each oNode In TreeView1.Nodes
                Call FindNode(oNode, strNode)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Deletes every 单元课程 row of the selected unit in one statement. No renumbering is needed since
    ''' the unit ends up empty, and the unit node is reselected.
    ''' </summary>
    Private Sub btnRemoveAllLessons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAllLessons.Click
        Dim strTempTag, strNode As String
        strTempTag = TreeView1.SelectedNode.Tag
        strNode = strTempTag
        If strTempTag.Substring(0, 4) = "Unit" Then
            Dim cls As New MainClass
            cls.ConnectDb()
            Dim strUnitId As String = strTempTag.Replace("Unit:", "")
            cls.boolExecuteSql("Delete from 单元课程 where 单元=" & strUnitId)
            cls.CloseDb()
            InitializeTree()
            Dim oNode As TreeNode
            For Each oNode In TreeView1.Nodes
                Call FindNode(oNode, strNode)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Moves the lesson to place 1 by shifting every lesson ahead of it back one place, then
    ''' setting its own place to 1: from A1 B2 C3, moving C gives C1 A2 B3. The lesson's own row is
    ''' not below its old place, so the first update leaves it alone, and a lesson already at 1
    ''' changes nothing.
    ''' </summary>
    Private Sub btnMoveTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveTop.Click
        Dim strTempTag, strNode As String
        strTempTag = TreeView1.SelectedNode.Tag
        strNode = strTempTag
        If strTempTag.Substring(0, 4) = "Less" Then
            Dim strLesson As String = strTempTag.Replace("Lesson:", "")
            Dim cls As New MainClass
            cls.ConnectDb()
            Dim strUnitId As String = Convert.ToString(TreeView1.SelectedNode.Parent.Tag).Replace("Unit:", "")
            Dim strOrder As String = cls.GetSingleField("Select 顺序 from 单元课程 where 单元=" & strUnitId & " and 课程=" & strLesson)
            cls.boolExecuteSql("Update 单元课程 Set 顺序=顺序+1 where 顺序<" & strOrder & " and 单元=" & strUnitId)
            cls.boolExecuteSql("Update 单元课程 Set 顺序=1 where 单元=" & strUnitId & " and 课程=" & strLesson)
            cls.CloseDb()
            InitializeTree()
            Dim oNode As TreeNode
            For Each oNode In TreeView1.Nodes
                Call FindNode(oNode, strNode)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Swaps places with the lesson one place higher: from A1 B2, moving B gives B1 A2. The
    ''' neighbour's row Id is fetched before either update, because after the first update two rows
    ''' would share one place and 顺序 could not tell them apart. A lesson at place 1 is left alone.
    ''' </summary>
    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Dim strTempTag, strNode As String
        strTempTag = TreeView1.SelectedNode.Tag
        strNode = strTempTag
        If strTempTag.Substring(0, 4) = "Less" Then
            Dim strLesson As String = strTempTag.Replace("Lesson:", "")
            Dim cls As New MainClass
            cls.ConnectDb()
            Dim strUnitId As String = Convert.ToString(TreeView1.SelectedNode.Parent.Tag).Replace("Unit:", "")
            Dim strOrder As String = cls.GetSingleField("Select 顺序 from 单元课程 where 单元=" & strUnitId & " and 课程=" & strLesson)
            If strOrder <> "1" Then
                Dim strSwapLessonKey As String = cls.GetSingleField("Select Id from 单元课程 where 单元=" & strUnitId & " and 顺序=" & Convert.ToString(Convert.ToInt32(strOrder) - 1))
                cls.boolExecuteSql("Update 单元课程 Set 顺序=顺序+1 where Id=" & strSwapLessonKey)
                cls.boolExecuteSql("Update 单元课程 Set 顺序=顺序-1 where 单元=" & strUnitId & " and 课程=" & strLesson)
            End If
            cls.CloseDb()
            InitializeTree()
            Dim oNode As TreeNode
            For Each oNode In TreeView1.Nodes
                Call FindNode(oNode, strNode)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirror of btnMoveUp_Click. The last lesson is recognised by comparing its place with the
    ''' unit's highest place; any other lesson swaps with the row at its place plus one, whose Id is
    ''' fetched first for the same reason.
    ''' </summary>
    Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        Dim strTempTag, strNode As String
        strTempTag = TreeView1.SelectedNode.Tag
        strNode = strTempTag
        If strTempTag.Substring(0, 4) = "Less" Then
            Dim strLesson As String = strTempTag.Replace("Lesson:", "")
            Dim cls As New MainClass
            cls.ConnectDb()
            Dim strUnitId As String = Convert.ToString(TreeView1.SelectedNode.Parent.Tag).Replace("Unit:", "")
            Dim strOrder As String = cls.GetSingleField("Select 顺序 from 单元课程 where 单元=" & strUnitId & " and 课程=" & strLesson)
            If strOrder <> cls.GetSingleField("Select top 1 顺序 from 单元课程 where 单元=" & strUnitId & " Order by 顺序 desc") Then
                Dim strSwapLessonKey As String = cls.GetSingleField("Select Id from 单元课程 where 单元=" & strUnitId & " and 顺序=" & Convert.ToString(Convert.ToInt32(strOrder) + 1))
                cls.boolExecuteSql("Update 单元课程 Set 顺序=顺序-1 where Id=" & strSwapLessonKey)
                cls.boolExecuteSql("Update 单元课程 Set 顺序=顺序+1 where 单元=" & strUnitId & " and 课程=" & strLesson)
            End If
            cls.CloseDb()
            InitializeTree()
            Dim oNode As TreeNode
            For Each oNode In TreeView1.Nodes
                Call FindNode(oNode, strNode)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Closes the gap behind the lesson, then gives it the unit's row count as its place: from A1
    ''' B2 C3, moving A gives B1 C2 A3. Using the count as the last place relies on the places
    ''' running 1 to n, as the insert and remove handlers keep them.
    ''' </summary>
    Private Sub btnMoveBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveBottom.Click
        Dim strTempTag, strNode As String
        strTempTag = TreeView1.SelectedNode.Tag
        strNode = strTempTag
        If strTempTag.Substring(0, 4) = "Less" Then
            Dim strLesson As String = strTempTag.Replace("Lesson:", "")
            Dim cls As New MainClass
            cls.ConnectDb()
            Dim strUnitId As String = Convert.ToString(TreeView1.SelectedNode.Parent.Tag).Replace("Unit:", "")
            Dim strOrder As String = cls.GetSingleField("Select 顺序 from 单元课程 where 单元=" & strUnitId & " and 课程=" & strLesson)
            cls.boolExecuteSql("Update 单元课程 Set 顺序=顺序-1 where 单元=" & strUnitId & " and 顺序>" & strOrder)
            ' The count is read while the statement text is built, before this update runs; the
            ' lesson itself is still counted because only its place changes.
            cls.boolExecuteSql("Update 单元课程 Set 顺序=" & cls.GetSingleField("Select Count(Id) from 单元课程 where 单元=" & strUnitId) & " where 单元=" & strUnitId & " and 课程=" & strLesson)
            cls.CloseDb()
            InitializeTree()
            Dim oNode As TreeNode
            For Each oNode In TreeView1.Nodes
                Call FindNode(oNode, strNode)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected lesson after confirmation, with the second button as the default. After
    ''' the reload the list is in Id order again, and the picture is reloaded for whatever entry is
    ''' selected, or cleared when none is.
    ''' </summary>
    Private Sub btnDeleteLesson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteLesson.Click
        If MessageBox.Show("确实要删除吗？", "警告", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        If ListBox1.SelectedIndex >= 0 Then
            Dim strId As String = ListBox1.SelectedValue
            Dim cls As New MainClass
            cls.ConnectDb()
            ' This deletes the 课程 row itself and its places in units. The list and tree are
            ' reloaded afterwards.
            Call RemoveFromUnits(cls, strId)
            cls.boolExecuteSql("Delete from 课程 where Id=" & strId)
            ListBox1.DataSource = cls.GetTableBySql("Select * from 课程 Order by Id desc")
            ListBox1.DisplayMember = "名称"
            ListBox1.ValueMember = "Id"
            If ListBox1.SelectedIndex >= 0 Then
                strPicture = cls.FilePathRoot & "\PictureData\" & cls.GetSingleField("Select top 1 背景 from 课程 where Id=" & ListBox1.SelectedValue)
                If Not File.Exists(strPicture) Then
                    strPicture = strPicture.Substring(0, strPicture.Length - 3) & "jpg"
                    If Not File.Exists(strPicture) Then
                        strPicture = strPicture.Substring(0, strPicture.Length - 3) & "png"
                        If Not File.Exists(strPicture) Then
                            strPicture = strPicture.Substring(0, strPicture.Length - 3) & "gif"
                            If Not File.Exists(strPicture) Then strPicture = ""
                        End If
                    End If
                End If
                If strPicture <> "" Then
                    ' The previous image is disposed before the next one loads, so that its file
                    ' is released.
                    If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
                    PictureBox1.Image = Image.FromFile(strPicture)
                End If

                btnDeleteLesson.Enabled = True
            Else
                PictureBox1.Image = Nothing
                strPicture = ""
            End If
            cls.CloseDb()
            Call InitializeTree()
        End If

    End Sub

    ''' <summary>
    ''' Opens the editor for the selected lesson by passing its Id in intLesson. The form is
    ''' modeless, so the list is not reloaded after editing.
    ''' </summary>
    Private Sub btnModifyLesson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifyLesson.Click
        If ListBox1.SelectedIndex >= 0 Then
            Dim frmNew As New frmEditer
            frmNew.intLesson = ListBox1.SelectedValue
            frmNew.Show()
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected lesson's background with the same extension fallback as the load handler,
    ''' then enables the delete button.
    ''' </summary>
    Private Sub ListBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.Click
        If ListBox1.SelectedIndex >= 0 Then
            Dim cls As New MainClass
            cls.ConnectDb()
            strPicture = cls.FilePathRoot & "\PictureData\" & cls.GetSingleField("Select top 1 背景 from 课程 where Id=" & ListBox1.SelectedValue)
            If Not File.Exists(strPicture) Then
                strPicture = strPicture.Substring(0, strPicture.Length - 3) & "jpg"
                If Not File.Exists(strPicture) Then
                    strPicture = strPicture.Substring(0, strPicture.Length - 3) & "png"
                    If Not File.Exists(strPicture) Then
                        strPicture = strPicture.Substring(0, strPicture.Length - 3) & "gif"
                        If Not File.Exists(strPicture) Then strPicture = ""
                    End If
                End If
            End If
            If strPicture <> "" Then
                If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
                PictureBox1.Image = Image.FromFile(strPicture)
            End If

            btnDeleteLesson.Enabled = True
            cls.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the list in descending Id order, undoing the name sort of btnSortName_Click; the
    ''' picture and the tree are left as they are.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Dim cls As New MainClass
        cls.ConnectDb()
        ListBox1.DataSource = cls.GetTableBySql("Select * from 课程 Order by Id desc")
        ListBox1.DisplayMember = "名称"
        ListBox1.ValueMember = "Id"
        cls.CloseDb()
    End Sub

    ''' <summary>
    ''' Shows frmZoom for the selected lesson, passing its Id in intLesson.
    ''' </summary>
    Private Sub btnZoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZoom.Click
        If ListBox1.SelectedIndex >= 0 Then
            Dim frmZoom As New frmZoom
            frmZoom.intLesson = ListBox1.SelectedValue
            frmZoom.Show()

        End If
    End Sub


    Private Sub lblJump_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblJump.Click
        Dim frmNew As New frmJump
        frmNew.Show()
    End Sub

    ''' <summary>
    ''' Rebinds the list sorted by 名称 ascending; btnRefresh_Click restores the Id order.
    ''' </summary>
    Private Sub btnSortName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSortName.Click
        Dim cls As New MainClass
        cls.ConnectDb()
        ListBox1.DataSource = cls.GetTableBySql("Select * from 课程 Order by 名称 asc")
        ListBox1.DisplayMember = "名称"
        ListBox1.ValueMember = "Id"
        cls.CloseDb()
    End Sub


    Private Sub Button_batImport_Click(sender As Object, e As EventArgs) Handles Button_batImport.Click
        Dim frmNew As New frmBatImport
        frmNew.Show()

    End Sub

    ''' <summary>
    ''' Deletes every lesson selected in the list, removing each one's unit places first through
    ''' RemoveFromUnits. The deletes go straight to the database and the bound table is replaced
    ''' only afterwards, so SelectedItems does not change while the loop walks it. Values here are
    ''' passed as arguments for the ? placeholders rather than joined into the SQL text.
    ''' </summary>
    Private Sub Button_batDelete_Click(sender As Object, e As EventArgs) Handles Button_batDelete.Click
        If ListBox1.SelectedIndices.Count = 0 Then
            MessageBox.Show("请选择要删除的课程。")
            Exit Sub
        End If
        If MessageBox.Show("确实要删除吗？", "警告", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Dim cls As New MainClass
        cls.ConnectDb()
        For Each row As DataRowView In ListBox1.SelectedItems
            Call RemoveFromUnits(cls, row("Id"))
            cls.boolExecuteSql("Delete from 课程 where Id=?", row("Id"))
        Next
        ListBox1.DataSource = cls.GetTableBySql("Select * from 课程 Order by Id desc")
        ListBox1.DisplayMember = "名称"
        ListBox1.ValueMember = "Id"
        cls.CloseDb()
        ' The picture is cleared in every case, since the deleted lessons may include the one on
        ' display.
        PictureBox1.Image = Nothing
        strPicture = ""
        Call InitializeTree()
    End Sub

    ''' <summary>
    ''' Removes the lesson's places in units, closing each unit's gap as btnRemoveLesson_Click does.
    ''' </summary>
    Private Sub RemoveFromUnits(ByVal cls As MainClass, ByVal intLesson As Integer)
        ' Each unit that holds the lesson is renumbered on its own: if the lesson sits at place 2
        ' of 4, the lessons at 3 and 4 move to 2 and 3.
        For Each row As DataRow In cls.GetTableBySql("Select 单元, 顺序 from 单元课程 where 课程=?", intLesson).Rows
            cls.boolExecuteSql("Update 单元课程 Set 顺序=顺序-1 where 单元=? and 顺序>?", row("单元"), row("顺序"))
        Next
        ' All of the lesson's 单元课程 rows go in one delete after the renumbering. The places used
        ' above were read before any change, and the lesson's own rows are never shifted because
        ' their place is not greater than itself.
        cls.boolExecuteSql("Delete from 单元课程 where 课程=?", intLesson)
    End Sub

    ''' <summary>
    ''' Replaces the shown background file with the bytes of the chosen image, keeping the old path.
    ''' The 背景 value stored for the lesson therefore stays valid even if the content and format
    ''' change. Nothing happens when no background file was found for the current lesson.
    ''' </summary>
    Private Sub Button_changebk_Click(sender As Object, e As EventArgs) Handles Button_changebk.Click
        Dim cls As MainClass
        cls = New MainClass
        cls.ConnectDb()
        Dim d As New OpenFileDialog
        Dim bytNew As Byte()
        d.Filter = "Jpeg或Png 格式图片文件|*.jpg;*png;*.gif"
        If d.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If strPicture <> "" Then
                ' The image must be disposed first, because Image.FromFile holds the file open and
                ' the delete below would otherwise fail on it.
                PictureBox1.Image.Dispose()
                PictureBox1.Image = Nothing
                Try
                    ' The new file is read before the old one is deleted, so a file that cannot be
                    ' read leaves the old picture file in place.
                    bytNew = System.IO.File.ReadAllBytes(d.FileName)
                    System.IO.File.Delete(strPicture)
                Catch ex As Exception
                    MessageBox.Show(ex.ToString())
                    cls.CloseDb()
                    Exit Sub
                End Try
                System.IO.File.WriteAllBytes(strPicture, bytNew)
                PictureBox1.Image = Image.FromFile(strPicture)
            End If
        End If


        cls.CloseDb()
    End Sub

    ''' <summary>
    ''' Shows the owning form again when this one closes, if an owner was set.
    ''' </summary>
    Private Sub frmMain_lesson_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.Owner IsNot Nothing Then
            Call Me.Owner.Show()
        End If
    End Sub
End Class
