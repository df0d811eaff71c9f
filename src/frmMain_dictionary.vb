''' <summary>
''' Maintains the dictionary table through a Windows form with a filterable word list, edit boxes
''' with a sample picture, and a tree of material types, books, units and words read from the
''' database. Double-clicking a list entry loads that row into the edit boxes and stores its Id in
''' intCurrentWordId, which Modify and Delete then act on; Add and Delete reset it to 0. Add, Modify
''' and Delete each write through a new MainClass connection, reload the list with the current
''' filter text, then rebuild the tree with InitializeTree and reselect the previously selected node
''' by its tag through FindNode. Adding while a unit node is selected also links the new entry to
''' that unit.
''' </summary>
Public Class frmMain_dictionary

    ''' <summary>
    ''' Id of the dictionary row loaded into the edit boxes; 0 means nothing is loaded, and
    ''' btnModify and btnDelete treat 0 as no selection.
    ''' </summary>
    Public intCurrentWordId As Integer

    ''' <summary>
    ''' Rebuilds the whole tree from nested queries: one for the types, then one per type for its
    ''' books, one per book for its units, and one per unit for its words, each level ordered by 顺序
    ''' except words, which are ordered by Id.
    ''' </summary>
    Private Sub InitializeTree()
        Dim objDB As MainClass
        Dim intType As Integer
        Dim intBook As Integer
        Dim intUnit As Integer
        Dim intWord As Integer
        Dim dtType As DataTable
        Dim dtBook As DataTable
        Dim dtUnit As DataTable
        Dim dtWord As DataTable

        objDB = New MainClass
        objDB.ConnectDb()
        ' Clearing first keeps Nodes(intType) and the nested indexes equal to the row indexes
        ' used below.
        TreeView1.Nodes.Clear()
        dtType = objDB.GetTableBySql("Select * from 教材类型 Order by 顺序")
        For intType = 0 To dtType.Rows.Count - 1
            TreeView1.Nodes.Add(New TreeNode(dtType.Rows(intType).Item("名称")))
            ' Every node's Tag is a prefix plus the row key, for example "Unit:12"; AfterSelect,
            ' btnAdd and FindNode compare or strip these prefixes, so the format must stay the
            ' same at all four levels.
            TreeView1.Nodes(intType).Tag = "Type:" & dtType.Rows(intType).Item("Id")
            dtBook = objDB.GetTableBySql("Select * from 课本 where 教材类型=" & dtType.Rows(intType).Item("Id") & " Order by 顺序")
            For intBook = 0 To dtBook.Rows.Count - 1
                TreeView1.Nodes(intType).Nodes.Add(dtBook.Rows(intBook).Item("名称"))
                TreeView1.Nodes(intType).Nodes(intBook).Tag = "Book:" & dtBook.Rows(intBook).Item("Id")
                dtUnit = objDB.GetTableBySql("Select * from 单元 where 课本=" & dtBook.Rows(intBook).Item("Id") & " Order by 顺序")
                For intUnit = 0 To dtUnit.Rows.Count - 1
                    TreeView1.Nodes(intType).Nodes(intBook).Nodes.Add(dtUnit.Rows(intUnit).Item("名称"))
                    TreeView1.Nodes(intType).Nodes(intBook).Nodes(intUnit).Tag = "Unit:" & dtUnit.Rows(intUnit).Item("Id")
                    dtWord = objDB.GetTableBySql("Select * from View_单词 where 单元=" & dtUnit.Rows(intUnit).Item("Id") & " Order by Id")
                    For intWord = 0 To dtWord.Rows.Count - 1
                        TreeView1.Nodes(intType).Nodes(intBook).Nodes(intUnit).Nodes.Add(dtWord.Rows(intWord).Item("单词"))
                        ' Word nodes take their key from the 单词编号 column of the view, not from the
                        ' Id column used for ordering.
                        TreeView1.Nodes(intType).Nodes(intBook).Nodes(intUnit).Nodes(intWord).Tag = "Word:" & dtWord.Rows(intWord).Item("单词编号")
                    Next
                    dtWord.Dispose()
                Next
                dtUnit.Dispose()
            Next
            dtBook.Dispose()
        Next
        dtType.Dispose()
        TreeView1.Focus()

        objDB.CloseDb()
    End Sub

    ''' <summary>
    ''' Searches depth-first for the node whose Tag equals strTag, then checks it, selects it and
    ''' expands it. The parent itself is tested first, then each child. A child that does not match
    ''' is searched recursively. An empty tag or a Nothing parent returns at once.
    ''' </summary>
    Private Sub FindNode(ByVal oParent As TreeNode, ByVal strTag As String)
        Dim oNode As TreeNode

        If oParent Is Nothing Then
            Exit Sub
        End If

        If strTag = "" Then
            Exit Sub
        End If

        ' Tags hold both the prefix and the key, so "Unit:5" can only match a unit node and never
        ' a book with the same Id.
        If oParent.Tag = strTag Then
            oParent.Checked = True
            TreeView1.SelectedNode = oParent
            TreeView1.SelectedNode.Expand()
            Exit Sub
        End If

        For Each oNode In oParent.Nodes
            If oNode.Tag = strTag Then
                oNode.Checked = True
                TreeView1.SelectedNode = oNode
                TreeView1.SelectedNode.Expand()
                Exit Sub
            Else

                Call FindNode(oNode, strTag)
            End If
        Next

    End Sub

    ''' <summary>
    ''' The picture is only shown here; it is copied into PictureData as JPEG when Add or Modify
    ''' saves it.
    ''' </summary>
    Private Sub picSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picSample.Click
        If dlgSelectPicture.ShowDialog() = DialogResult.OK Then
            picSample.Image = Image.FromFile(dlgSelectPicture.FileName)
        End If
    End Sub


    Private Sub frmMain_dictionary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objDb As New MainClass
        objDb.ConnectDb()
        ' An empty filter is passed on load, so the list starts with whatever dtWordList returns
        ' for no filter text.
        listWordList.DataSource = objDb.dtWordList("")
        listWordList.ValueMember = "Id"
        listWordList.DisplayMember = "单词"
        objDb.CloseDb()

        btnDelete.Enabled = False
        btnModify.Enabled = False

        ' Starting at 0 keeps Modify and Delete from acting until a list entry has been
        ' double-clicked.
        intCurrentWordId = 0

        InitializeTree()
    End Sub

    ''' <summary>
    ''' Re-queries on every keystroke, opening and closing a connection each time.
    ''' </summary>
    Private Sub txtSelectWord_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelectWord.TextChanged
        Dim objDb As New MainClass
        objDb.ConnectDb()
        listWordList.DataSource = objDb.dtWordList(txtSelectWord.Text)
        listWordList.ValueMember = "Id"
        listWordList.DisplayMember = "单词"
        objDb.CloseDb()
    End Sub

    Private Sub listWordList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listWordList.DoubleClick
        Dim dtWord As DataTable
        Dim objDb As MainClass
        Dim strPicId As String

        If listWordList.SelectedIndex >= 0 Then
            objDb = New MainClass
            objDb.ConnectDb()

            ' The list's ValueMember is "Id", so SelectedValue is the dictionary row key that
            ' Modify and Delete later use in their where clauses.
            intCurrentWordId = Convert.ToInt32(listWordList.SelectedValue)
            dtWord = objDb.dtWordDetail(intCurrentWordId)
            ' If no row comes back, the edit boxes and picture keep their previous contents, but
            ' intCurrentWordId already holds the new Id.
            If dtWord.Rows.Count > 0 Then
                ' Each column is tested against DBNull so a missing value clears its box instead
                ' of failing on the conversion to text.
                If dtWord.Rows(0).Item("单词") IsNot DBNull.Value Then
                    txtWord.Text = dtWord.Rows(0).Item("单词")
                Else
                    txtWord.Text = ""
                End If
                If dtWord.Rows(0).Item("音标") IsNot DBNull.Value Then
                    txtSymbol.Text = dtWord.Rows(0).Item("音标")
                    lblSymbolDisplay.Text = dtWord.Rows(0).Item("音标")
                Else
                    txtSymbol.Text = ""
                    lblSymbolDisplay.Text = ""
                End If
                If dtWord.Rows(0).Item("释义") IsNot DBNull.Value Then
                    txtExplain.Text = dtWord.Rows(0).Item("释义")
                Else
                    txtExplain.Text = ""
                End If
                If dtWord.Rows(0).Item("例句") IsNot DBNull.Value Then
                    txtSentence.Text = dtWord.Rows(0).Item("例句")
                Else
                    txtSentence.Text = ""

                End If
                ' The previous image is disposed before a new one is assigned, which releases the
                ' file that Image.FromFile held open.
                If picSample.Image IsNot Nothing Then picSample.Image.Dispose()
                If dtWord.Rows(0).Item("图片") IsNot DBNull.Value Then
                    If CType(dtWord.Rows(0).Item("图片"), String).Trim <> "" Then
                        ' The path is trimmed after being built, so trailing spaces in the stored
                        ' name are dropped before the file checks.
                        strPicId = objDb.FilePathRoot & "\PictureData\" & dtWord.Rows(0).Item("图片")
                        strPicId = strPicId.Trim
                        ' When the stored file is missing, the last three characters are swapped
                        ' for other extensions in turn; for example ...\Dic42.bmp is tried as
                        ' Dic42.jpg, then Dic42.png, then Dic42.gif, and if none exists the path
                        ' becomes empty and the picture is cleared.
                        If Not IO.File.Exists(strPicId) Then
                            '可能是jpg格式，试试jpg格式
                            strPicId = strPicId.Substring(0, strPicId.Length - 3) & "jpg"
                            If Not IO.File.Exists(strPicId) Then
                                '可能是png格式，试试png格式
                                strPicId = strPicId.Substring(0, strPicId.Length - 3) & "png"
                                '可能是gif格式，试试gif格式
                                If Not IO.File.Exists(strPicId) Then
                                    strPicId = strPicId.Substring(0, strPicId.Length - 3) & "gif"
                                    If Not IO.File.Exists(strPicId) Then
                                        strPicId = ""
                                    End If
                                End If
                            End If
                        End If

                        If strPicId <> "" Then
                            picSample.Image = Image.FromFile(strPicId)
                        Else
                            picSample.Image = Nothing
                        End If
                    Else
                        picSample.Image = Nothing
                    End If
                Else
                    picSample.Image = Nothing
                End If
            End If
            dtWord.Dispose()
            objDb.CloseDb()

            ' Modify and Delete are enabled only here, after a row has been loaded.
            btnDelete.Enabled = True
            btnModify.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Inserts a new dictionary row from the edit boxes, links it to the selected unit if there is
    ''' one, saves the picture, then clears the form and rebuilds the tree.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim strWord As String = ""
        Dim strSymbol As String = ""
        Dim strExplain As String = ""
        Dim strSentence As String = ""
        Dim strPictureId As String = ""
        Dim intIsPhrase As Integer
        Dim objDb As MainClass
        Dim strCurrentNodeTag As String
        Dim oNode As TreeNode

        If txtWord.Text.Trim = "" Then
            MessageBox.Show("请填写要添加的单词。")
            txtWord.Focus()
            Exit Sub
        End If

        objDb = New MainClass
        objDb.ConnectDb()

        ' Single quotes are doubled because the values are concatenated into SQL string literals.
        strWord = txtWord.Text.Trim.Replace("'", "''")
        strSymbol = txtSymbol.Text.Trim.Replace("'", "''")
        strExplain = txtExplain.Text.Trim.Replace("'", "''")
        strSentence = txtSentence.Text.Trim.Replace("'", "''")
        If chkPhrase.Checked Then
            intIsPhrase = 1
        Else
            intIsPhrase = 0
        End If
        If picSample.Image Is Nothing Then
            strPictureId = ""
        Else
            ' Each save gets a fresh random file name with a .jpg extension, matching the JPEG
            ' format used when the image is written below.
            strPictureId = "Dic" & objDb.strRandomString & ".jpg"
        End If

        objDb.boolExecuteSql("INSERT INTO 词典 ( 单词, 音标, 释义, 例句, 图片, 短语 ) " & _
                             "VALUES ('" & strWord & "', '" & strSymbol & "', '" & strExplain & "', '" & _
                             strSentence & "', '" & strPictureId & " ', " & intIsPhrase & ")")

        If TreeView1.SelectedNode IsNot Nothing Then
            If Convert.ToString(TreeView1.SelectedNode.Tag).Substring(0, 4) = "Unit" Then
                ' The new entry's Id is taken as the highest Id in 词典, read right after the
                ' insert, and the unit Id comes from the selected node's tag with "Unit:" removed.
                objDb.boolExecuteSql("Insert into 单词(单元, 单词) Values(" & _
                                     Convert.ToString(TreeView1.SelectedNode.Tag).Replace("Unit:", "") & _
                                     ", " & objDb.GetSingleField("Select top 1 Id from 词典 Order by Id desc") & ")")
            End If
        End If

        If strPictureId <> "" Then
            ' The file is written only after the row naming it has been inserted, under
            ' FilePathRoot\PictureData, the same folder the double-click handler reads from.
            picSample.Image.Save(objDb.FilePathRoot & "\PictureData\" & strPictureId, Imaging.ImageFormat.Jpeg)
        End If

        listWordList.DataSource = objDb.dtWordList(txtSelectWord.Text)
        listWordList.ValueMember = "Id"
        listWordList.DisplayMember = "单词"

        objDb.CloseDb()

        MessageBox.Show("添加成功。")

        txtWord.Text = ""
        txtExplain.Text = ""
        txtSentence.Text = ""
        txtSymbol.Text = ""
        lblSymbolDisplay.Text = ""
        picSample.Image = Nothing
        btnModify.Enabled = False
        btnDelete.Enabled = False
        intCurrentWordId = 0
        ' The selected tag must be read before InitializeTree, because clearing the tree discards
        ' the selected node.
        If TreeView1.SelectedNode Is Nothing Then
            strCurrentNodeTag = ""
        Else
            strCurrentNodeTag = TreeView1.SelectedNode().Tag
        End If
        InitializeTree()

        If strCurrentNodeTag <> "" Then
            ' FindNode is started from every root node so a tag at any depth can be found again
            ' after the rebuild.
            For Each oNode In TreeView1.Nodes
                Call FindNode(oNode, strCurrentNodeTag)
            Next
        End If
    End Sub

    ''' <summary>
    ''' A space inside the trimmed text marks a phrase: "look up" gives IndexOf 4 and checks the
    ''' box, "apple" gives -1 and clears it; a leading space is trimmed away first, so it never
    ''' counts.
    ''' </summary>
    Private Sub txtWord_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWord.TextChanged
        If txtWord.Text.Trim.IndexOf(Space(1)) > 0 Then
            chkPhrase.Checked = True
        Else
            chkPhrase.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Deletes only the 词典 row for intCurrentWordId, then clears the form and resets the Id to 0.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim objDb As MainClass
        Dim strCurrentNodeTag As String
        Dim oNode As TreeNode

        If intCurrentWordId <> 0 Then
            objDb = New MainClass
            objDb.ConnectDb()
            objDb.boolExecuteSql("Delete from 词典 where Id=" & intCurrentWordId.ToString)

            listWordList.DataSource = objDb.dtWordList(txtSelectWord.Text)
            listWordList.ValueMember = "Id"
            listWordList.DisplayMember = "单词"
            objDb.CloseDb()

            txtWord.Text = ""
            txtExplain.Text = ""
            txtSentence.Text = ""
            txtSymbol.Text = ""
            lblSymbolDisplay.Text = ""
            picSample.Image = Nothing
            btnModify.Enabled = False
            btnDelete.Enabled = False
            intCurrentWordId = 0

            MessageBox.Show("删除成功。")
        Else
            MessageBox.Show("请选择要删除的单词。")
        End If

        ' The tree is rebuilt and reselected even when nothing was deleted.
        If TreeView1.SelectedNode Is Nothing Then
            strCurrentNodeTag = ""
        Else
            strCurrentNodeTag = TreeView1.SelectedNode().Tag
        End If
        InitializeTree()

        If strCurrentNodeTag <> "" Then
            For Each oNode In TreeView1.Nodes
                Call FindNode(oNode, strCurrentNodeTag)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rewrites every column of the loaded row from the edit boxes; intCurrentWordId stays set, so
    ''' the same row can be modified again.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        Dim objDb As MainClass
        Dim strWord As String = ""
        Dim strSymbol As String = ""
        Dim strExplain As String = ""
        Dim strSentence As String = ""
        Dim strPictureId As String = ""
        Dim strCurrentNodeTag As String
        Dim oNode As TreeNode
        Dim intIsPhrase As Integer

        If intCurrentWordId <> 0 Then
            objDb = New MainClass
            objDb.ConnectDb()

            strWord = txtWord.Text.Trim.Replace("'", "''")
            strSymbol = txtSymbol.Text.Trim.Replace("'", "''")
            strExplain = txtExplain.Text.Trim.Replace("'", "''")
            strSentence = txtSentence.Text.Trim.Replace("'", "''")
            If chkPhrase.Checked Then
                intIsPhrase = 1
            Else
                intIsPhrase = 0
            End If
            If picSample.Image Is Nothing Then
                strPictureId = ""
            Else
                ' A new random picture name is generated on every modify that has an image, even
                ' if the picture was not changed, and the row is pointed at the new file.
                strPictureId = "Dic" & objDb.strRandomString & ".jpg"
            End If

            objDb.boolExecuteSql("Update 词典 Set 单词='" & strWord & "', " & _
                                 "音标='" & strSymbol & "',  释义='" & strExplain & _
                                 "', 例句='" & strSentence & "', 图片='" & _
                                 strPictureId & " ', 短语=" & intIsPhrase & " where Id=" & intCurrentWordId.ToString)

            If strPictureId <> "" Then
                picSample.Image.Save(objDb.FilePathRoot & "\PictureData\" & strPictureId, Imaging.ImageFormat.Jpeg)
            End If

            listWordList.DataSource = objDb.dtWordList(txtSelectWord.Text)
            listWordList.ValueMember = "Id"
            listWordList.DisplayMember = "单词"

            objDb.CloseDb()

            MessageBox.Show("修改成功。")
        Else
            MessageBox.Show("请选择要修改的单词。")
        End If

        If TreeView1.SelectedNode Is Nothing Then
            strCurrentNodeTag = ""
        Else
            strCurrentNodeTag = TreeView1.SelectedNode().Tag
        End If
        InitializeTree()

        If strCurrentNodeTag <> "" Then
            For Each oNode In TreeView1.Nodes
                Call FindNode(oNode, strCurrentNodeTag)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Opens frmGroup without an owner, so this form stays usable while it is open.
    ''' </summary>
    Private Sub btnGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroup.Click
        Dim frmGroup As New frmGroup
        frmGroup.Show()
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim strType As String

        strType = e.Node.Tag
        ' Only unit nodes set the current-unit label, which shows the unit that btnAdd will link a
        ' new word to; any other node shows "无".
        If strType.Substring(0, 4) = "Unit" Then
            lblCurrentUnit.Text = e.Node.Text
        Else
            lblCurrentUnit.Text = "无"
        End If
    End Sub

    Private Sub txtSymbol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSymbol.TextChanged
        lblSymbolDisplay.Text = txtSymbol.Text
    End Sub

    ''' <summary>
    ''' When this form was shown with an owner, the owner is shown again as this form closes.
    ''' </summary>
    Private Sub frmMain_dictionary_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.Owner IsNot Nothing Then
            Me.Owner.Show()
        End If
    End Sub
End Class
