' A lesson editor where hot areas are drawn on the picture in PictureBox1 and each area becomes a
' transparent Label with an orange border. Pressing and releasing on the picture stores the drag
' corners and CreateHotArea turns them into a label; dragging a label's edge resizes it. Clicking
' a label selects it, loads its 热点 record into the text boxes, and writes its geometry to Label3
' as "left,top; width,height". Button1 and Button3 parse that text to find the selected label
' again in myHotAreas, and each label's Tag tells whether it already has a record. A placeholder
' 课程 row with 有效=0 is inserted on load or Button4, Button2 sets 有效=1, and rows still at 0 are
' deleted when the form closes.
Imports System.IO
Public Class frmEditer
    ''' <summary>
    ''' The four drag corners are set by the picture's MouseDown and MouseUp handlers and read only
    ''' by the parameterless CreateHotArea, in coordinates relative to PictureBox1.
    ''' </summary>
    Dim intFromX As Integer
    Dim intFromY As Integer
    Dim intToX As Integer
    Dim intToY As Integer
    ''' <summary>
    ''' Every area label now on the picture; save and delete find the selected label here by
    ''' comparing geometry with Label3.
    ''' </summary>
    Dim myHotAreas As New ArrayList
    ''' <summary>
    ''' Only grows until load or Button4 resets it, so it counts areas created rather than labels
    ''' left; it also numbers default names and is the "any area exists" check in Button1 and
    ''' Button3.
    ''' </summary>
    Dim intAreaIndex As Integer
    Dim intAreaId As Integer

    ''' <summary>
    ''' Pointer position at mouse down, relative to the label being resized; Step3 subtracts it from
    ''' the release position.
    ''' </summary>
    Dim intOldX As Integer
    Dim intOldY As Integer
    ''' <summary>
    ''' Edge picked by ChangeHotAreaSize_Step2 and applied by ChangeHotAreaSize_Step3.
    ''' </summary>
    Dim Adjust As mPosition
    ''' <summary>
    ''' 0 makes the load handler create a new lesson row; any other value must be an existing 课程 Id
    ''' set before the form loads.
    ''' </summary>
    Public intLesson As Integer = 0

    Public Enum mPosition
        left = 0
        right = 1
        top = 2
        bottom = 3
        none = 4
    End Enum
    Private Function GetHotAreaName(ByVal strTag As String) As String
        ' Tags come in two forms: "热点 N" for an area not yet saved, and "name|id" once it has a
        ' record. Only the part before "|" is returned; a tag without "|" is returned whole.
        If strTag.IndexOf("|") > 0 Then
            Return strTag.Split("|")(0)
        Else
            Return strTag
        End If

    End Function

    ''' <summary>
    ''' Returns the Id after "|", or 0 for an unsaved tag: "Door|12" gives 12 and "热点 3" gives 0.
    ''' Convert.ToInt32 throws if the text after "|" is not a number.
    ''' </summary>
    Private Function GetHotAreaRecordId(ByVal strTag As String) As Integer
        If strTag.IndexOf("|") > 0 Then
            Return Convert.ToInt32(strTag.Split("|")(1))
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Draws the border around e.ClipRectangle, which is the whole label on a full repaint. One
    ''' pixel is taken off the width and height so the right and bottom lines fall inside the label.
    ''' </summary>
    Private Sub DrawHotArea(ByVal sender As Object, ByVal e As PaintEventArgs)
        Dim p As New Pen(Color.Orange, 3)
        e.Graphics.DrawRectangle(p, e.ClipRectangle.X, e.ClipRectangle.Y, e.ClipRectangle.Width - 1, e.ClipRectangle.Height - 1)
        p.Dispose()
    End Sub

    ''' <summary>
    ''' Click handler for every area label. It clears the highlight on all labels, marks the clicked
    ''' one yellow, and fills the fields from its 热点 record if the tag holds an Id, or clears them
    ''' otherwise. Label3 becomes the key that Button1 and Button3 use to find this label.
    ''' </summary>
    Private Sub SetHotArea(ByVal sender As Object, ByVal e As EventArgs)
        For Each myL As Label In myHotAreas
            myL.BackColor = Color.Transparent
        Next
        Dim l As Label = sender
        l.BackColor = Color.Yellow
        TextBox6.Text = GetHotAreaName(l.Tag)
        intAreaId = GetHotAreaRecordId(l.Tag)
        Label3.Text = l.Left & "," & l.Top & "; " & l.Width & "," & l.Height
        If GetHotAreaRecordId(l.Tag) <> 0 Then
            Dim cls As New MainClass
            cls.ConnectDb()
            intAreaId = GetHotAreaRecordId(l.Tag)
            ' dt.Rows(0) assumes the record still exists; an Id with no row throws here.
            Dim dt As DataTable = cls.GetTableBySql("Select * from 热点 where Id=" & GetHotAreaRecordId(l.Tag))
            TextBox6.Text = dt.Rows(0)("名称")
            ' The label's own geometry, which may differ from the record after a resize, is what
            ' Button1 and Button3 match.
            Label3.Text = l.Left & "," & l.Top & "; " & l.Width & "," & l.Height
            TextBox1.Text = dt.Rows(0)("内容")
            TextBox2.Text = dt.Rows(0)("说明")
            TextBox3.Text = dt.Rows(0)("Memo")
            TextBox4.Text = dt.Rows(0)("跳转")
            ' A null or blank 语音 both show as "", so a later Button1 writes 语音='' for this area.
            If dt.Rows(0)("语音") Is DBNull.Value Then
                TextBox7.Text = ""
            Else
                If Convert.ToString(dt.Rows(0)("语音")).Trim = "" Then
                    TextBox7.Text = ""
                Else
                    TextBox7.Text = dt.Rows(0)("语音")
                End If
            End If

            dt.Dispose()
            cls.CloseDb()
        Else
            ' Unsaved area: it has no record, so only its name and geometry are shown.
            TextBox6.Text = GetHotAreaName(l.Tag)
            Label3.Text = l.Left & "," & l.Top & "; " & l.Width & "," & l.Height
            TextBox1.Text = ""
            TextBox2.Text = ""
            TextBox3.Text = ""
            Label8.Text = "请选择..."
            TextBox7.Text = ""
            TextBox4.Text = ""
        End If


    End Sub



    ''' <summary>
    ''' MouseDown on an area label; coordinates are relative to the label.
    ''' </summary>
    Private Sub ChangeHotAreaSize_Step1(ByVal sender As Object, ByVal e As MouseEventArgs)
        intOldX = e.X
        intOldY = e.Y
    End Sub

    ''' <summary>
    ''' Each edge is a 2-pixel strip that stops 2 pixels short of the corners. Pointing at a strip
    ''' only sets the cursor and remembers the edge to resize; pointing inside, with no button
    ''' held, forgets it.
    ''' </summary>
    Private Sub ChangeHotAreaSize_Step2(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim l As Label = sender
        Dim rectLeft As New Rectangle(0, 2, 2, l.Height - 4)
        Dim rectRight As New Rectangle(l.Width - 2, 2, 2, l.Height - 4)
        Dim rectTop As New Rectangle(2, 0, l.Width - 4, 2)
        Dim rectBottom As New Rectangle(2, l.Height - 2, l.Width - 4, 2)
        If rectLeft.Contains(e.X, e.Y) Then
            Adjust = mPosition.left
            l.Cursor = Cursors.SizeWE
        ElseIf rectRight.Contains(e.X, e.Y) Then
            Adjust = mPosition.right
            l.Cursor = Cursors.SizeWE
        ElseIf rectTop.Contains(e.X, e.Y) Then
            Adjust = mPosition.top
            l.Cursor = Cursors.SizeNS
        ElseIf rectBottom.Contains(e.X, e.Y) Then
            Adjust = mPosition.bottom
            l.Cursor = Cursors.SizeNS
        Else
            l.Cursor = Cursors.Default
            If e.Button = Windows.Forms.MouseButtons.None Then Adjust = mPosition.none
        End If
    End Sub

    ''' <summary>
    ''' On a left-button release the whole drag distance is applied at once to the edge in Adjust.
    ''' For example, with Adjust=left, pressed at x=1 and released at x=-9, intMovedX is -10: Left
    ''' drops by 10 and Width grows by 10, so the right edge stays put.
    ''' </summary>
    Private Sub ChangeHotAreaSize_Step3(ByVal sender As Object, ByVal e As MouseEventArgs)

        ' Releases with any other button leave the label unchanged.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        Dim intMovedY As Integer
        Dim l As Label = sender
        Dim intMovedX As Integer
        intMovedX = e.X - intOldX
        intMovedY = e.Y - intOldY
        ' Adjust keeps the last edge the pointer passed over; pointing inside with no button held
        ' sets it to none, which moves nothing.
        Select Case Adjust
            Case mPosition.left
                l.Left = l.Left + intMovedX
                l.Width = l.Width - intMovedX
            Case mPosition.right
                l.Width = l.Width + intMovedX
            Case mPosition.top
                l.Top = l.Top + intMovedY
                l.Height = l.Height - intMovedY
            Case mPosition.bottom
                l.Height = l.Height + intMovedY
        End Select
        ' Label3 is refreshed even when nothing moved, so Button1 and Button3 match the label's
        ' current size.
        Label3.Text = l.Left & "," & l.Top & "; " & l.Width & "," & l.Height
    End Sub

    ''' <summary>
    ''' Builds an area from a drag on the picture. Drags of 10 pixels or less, and drags that go up
    ''' or left, are ignored. From (20,30) to (25,100) is rejected because 25 &lt;= 30; from (20,30)
    ''' to (80,90) gives a 61×61 label, because both end pixels are counted.
    ''' </summary>
    Private Sub CreateHotArea()
        If intToX <= intFromX + 10 Or intToY <= intFromY + 10 Then Exit Sub
        Dim HotArea As New Label
        With HotArea
            .Left = intFromX
            .Top = intFromY
            .Width = intToX - intFromX + 1
            .Height = intToY - intFromY + 1
            .BorderStyle = BorderStyle.None
            .Parent = PictureBox1
            .BackColor = Color.Transparent
            ' A tag without "|" marks the area as unsaved, so GetHotAreaRecordId returns 0 and
            ' Button1 inserts a record for it.
            .Tag = "热点 " & intAreaIndex.ToString
        End With
        TextBox6.Text = "热点 " & intAreaIndex.ToString

        ' The index is increased after the name is built, so the first area is "热点 0".
        intAreaIndex += 1
        Label3.Text = HotArea.Left & "," & HotArea.Top & "; " & HotArea.Width & "," & HotArea.Height
        With HotArea
            ' BringToFront puts the new label above earlier ones, so where areas overlap, the
            ' newest gets the clicks.
            PictureBox1.Controls.Add(HotArea)
            HotArea.BringToFront()
            ' The same five handlers are wired in both CreateHotArea overloads: paint the border,
            ' select on click, and resize on press, move and release.
            AddHandler HotArea.Paint, AddressOf DrawHotArea
            AddHandler HotArea.Click, AddressOf SetHotArea
            AddHandler HotArea.MouseDown, AddressOf ChangeHotAreaSize_Step1
            AddHandler HotArea.MouseMove, AddressOf ChangeHotAreaSize_Step2
            AddHandler HotArea.MouseUp, AddressOf ChangeHotAreaSize_Step3
            myHotAreas.Add(HotArea)
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds a saved area from its record, with no minimum-size check. The "name|Id" tag makes
    ''' later saves update that record. It also increases intAreaIndex, so Button1 and Button3
    ''' accept a loaded lesson's areas.
    ''' </summary>
    Private Sub CreateHotArea(ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intWidth As Integer, ByVal intHeight As Integer, ByVal strName As String, ByVal intId As Integer)
        Dim HotArea As New Label
        With HotArea
            .Left = intLeft
            .Top = intTop
            .Width = intWidth
            .Height = intHeight
            .BorderStyle = BorderStyle.None
            .Parent = PictureBox1
            .BackColor = Color.Transparent
            .Tag = strName & "|" & intId
        End With
        TextBox6.Text = strName

        intAreaIndex += 1
        Label3.Text = HotArea.Left & "," & HotArea.Top & "; " & HotArea.Width & "," & HotArea.Height
        With HotArea
            PictureBox1.Controls.Add(HotArea)
            HotArea.BringToFront()
            AddHandler HotArea.Paint, AddressOf DrawHotArea
            AddHandler HotArea.Click, AddressOf SetHotArea
            AddHandler HotArea.MouseDown, AddressOf ChangeHotAreaSize_Step1
            AddHandler HotArea.MouseMove, AddressOf ChangeHotAreaSize_Step2
            AddHandler HotArea.MouseUp, AddressOf ChangeHotAreaSize_Step3
            myHotAreas.Add(HotArea)
        End With

    End Sub

    ''' <summary>
    ''' Resets the fields, then creates or loads the lesson. With intLesson 0 it inserts a
    ''' placeholder 课程 row and takes the highest Id as the new lesson. Otherwise it loads the
    ''' lesson's settings and rebuilds its areas. The Button2 caption set here decides which branch
    ''' Button2_Click takes.
    ''' </summary>
    Private Sub frmEditer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label3.Text = ""
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        intAreaIndex = 0
        lblPictureFileName.Text = ""
        chkJump.Checked = False
        chkShowHotArea.Checked = False
        Dim cls As New MainClass
        cls.ConnectDb()
        If intLesson = 0 Then
            If Not cls.boolExecuteSql("Insert into 课程(有效) Values(0)") Then
                MessageBox.Show("创建新课程失败。")
                cls.CloseDb()
                Exit Sub
            End If
            ' The highest Id is taken to be the row just inserted.
            intLesson = Convert.ToInt32(cls.GetSingleField("Select top 1 Id from 课程 Order by Id desc"))
            ListBox1.DataSource = cls.GetTableBySql("Select Id, 名称 from 热点 where 课程=" & intLesson)
            ListBox1.DisplayMember = "名称"
            ListBox1.ValueMember = "Id"
            Button2.Text = "保存"
        Else
            Dim dtThisLesson As DataTable
            dtThisLesson = cls.GetTableBySql("Select * from 课程 where Id=" & intLesson)
            ' Rows(0) assumes the lesson Id exists.
            If dtThisLesson.Rows(0)("背景") IsNot DBNull.Value Then
                If Convert.ToString(dtThisLesson.Rows(0)("背景")).Trim <> "" Then
                    ' Tries the stored name first, then the same path with its last three
                    ' characters replaced by jpg, png and gif in turn. Each try edits the previous
                    ' candidate, which keeps the same length, so "a.bmp" goes to "a.jpg", then
                    ' "a.png", then "a.gif". If none exists, no image is shown but the stored name
                    ' still appears in lblPictureFileName.
                    Dim strFile As String = cls.FilePathRoot & "\PictureData\" & dtThisLesson.Rows(0)("背景")
                    If Not System.IO.File.Exists(strFile) Then
                        strFile = strFile.Substring(0, strFile.Length - 3) & "jpg"
                        If Not System.IO.File.Exists(strFile) Then
                            strFile = strFile.Substring(0, strFile.Length - 3) & "png"
                            If Not System.IO.File.Exists(strFile) Then
                                strFile = strFile.Substring(0, strFile.Length - 3) & "gif"
                                If Not System.IO.File.Exists(strFile) Then
                                    strFile = ""
                                End If
                            End If
                        End If
                    End If
                    If strFile <> "" Then
                        PictureBox1.Image = System.Drawing.Image.FromFile(strFile)
                    End If
                    lblPictureFileName.Text = dtThisLesson.Rows(0)("背景")
                End If
            End If
            If dtThisLesson.Rows(0)("名称") IsNot DBNull.Value Then TextBox5.Text = dtThisLesson.Rows(0)("名称")
            If dtThisLesson.Rows(0)("语音") IsNot DBNull.Value Then txtHotAreaList.Text = dtThisLesson.Rows(0)("语音")
            If dtThisLesson.Rows(0)("区域") IsNot DBNull.Value Then
                ' 区域 is read as a Boolean, while 显示热点 below is compared with the integer 1.
                If dtThisLesson.Rows(0)("区域") Then
                    chkJump.Checked = True
                Else
                    chkJump.Checked = False
                End If
            Else
                chkJump.Checked = False
            End If
            If dtThisLesson.Rows(0)("显示热点") IsNot DBNull.Value Then
                If CInt(dtThisLesson.Rows(0)("显示热点")) = 1 Then
                    chkShowHotArea.Checked = True
                Else
                    chkShowHotArea.Checked = False
                End If
            Else
                chkShowHotArea.Checked = False
            End If
            dtThisLesson.Dispose()

            Dim dt As DataTable
            dt = cls.GetTableBySql("Select * from 热点 where 课程=" & intLesson)
            ' Each 热点 row of the lesson becomes a label through the overload that takes a record;
            ' the column values are converted to the parameter types implicitly.
            For ii As Integer = 0 To dt.Rows.Count - 1
                CreateHotArea(dt.Rows(ii)("X"), dt.Rows(ii)("Y"), dt.Rows(ii)("宽"), dt.Rows(ii)("高"), dt.Rows(ii)("名称"), dt.Rows(ii)("Id"))
            Next
            ListBox1.DataSource = cls.GetTableBySql("Select Id, 名称 from 热点 where 课程=" & intLesson)
            ListBox1.DisplayMember = "名称"
            ListBox1.ValueMember = "Id"
            dt.Dispose()
            Button2.Text = "保存修改"
        End If
        cls.CloseDb()
    End Sub

    ''' <summary>
    ''' Label14 works as the picture chooser: its text holds the chosen full path, which Button2
    ''' copies, and "请选择..." means no picture has been chosen.
    ''' </summary>
    Private Sub Label14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label14.Click
        OpenFileDialog1.Filter = "Jpeg或Png 格式图片文件|*.jpg;*png;*.gif"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Label14.Text = OpenFileDialog1.FileName
            PictureBox1.Image = System.Drawing.Image.FromFile(OpenFileDialog1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Presses on an area label go to that label, not here, so drawing only starts on open picture
    ''' space.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        intFromX = e.X : intFromY = e.Y
    End Sub


    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        ' Release point in PictureBox1 coordinates; CreateHotArea checks the size and may ignore
        ' the drag.
        intToX = e.X : intToY = e.Y
        CreateHotArea()
    End Sub

    ''' <summary>
    ''' Saves the selected area. It checks the inputs, stores the sound file, then finds the label
    ''' whose geometry equals Label3 and inserts or updates its 热点 row. If no label matches, nothing
    ''' is saved and no message appears.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If intAreaIndex = 0 Then
            MessageBox.Show("请先创建热点。")
            Exit Sub
        End If
        If TextBox6.Text.Trim = "" Then
            MessageBox.Show("请为热点输入名称。")
            Exit Sub
        End If
        If TextBox1.Text.Trim = "" Then
            MessageBox.Show("请输入热点区域英文内容。")
            Exit Sub
        End If
        ' Label3 is empty after a delete or Button4, that is, when no area is selected.
        If Label3.Text = "" Then
            MessageBox.Show("请选择要保存的热点。")
            Exit Sub
        End If
        Dim cls As New MainClass
        Dim intJump As Integer = 0
        Dim strSoundFile As String


        Dim sql As String
        cls.ConnectDb()
        ' An existing file path is copied into SoundData under cls.strRandomString plus the path's
        ' last four characters (e.g. ".wav"). Text that is not an existing path, such as a stored
        ' name shown by SetHotArea, is kept as it is, so re-saving keeps the current sound.
        If TextBox7.Text = "" Then
            strSoundFile = ""
        Else
            If System.IO.File.Exists(TextBox7.Text) Then
                strSoundFile = cls.strRandomString & TextBox7.Text.Substring(TextBox7.Text.Length - 4, 4)
                System.IO.File.Copy(TextBox7.Text, cls.FilePathRoot & "\SoundData\" & strSoundFile)
            Else
                strSoundFile = TextBox7.Text.Replace("'", "''")
            End If

        End If

        ' "20,30; 61,61" splits on ";" into "20,30" and " 61,61"; trimming and splitting on ","
        ' gives xy = {"20","30"} and ht = {"61","61"}.
        Dim d As String() = Label3.Text.Split(";")
        Dim xy As String() = d(0).Trim.Split(",")
        Dim ht As String() = d(1).Trim.Split(",")
        ' A non-numeric 跳转 leaves intJump at 0.
        If IsNumeric(TextBox4.Text) Then intJump = Convert.ToInt32(TextBox4.Text.Trim)
        For Each lb As Label In myHotAreas
            ' Labels are compared as strings against Label3's text; if two labels have the same
            ' geometry, the one earlier in myHotAreas is saved.
            If lb.Left.ToString = xy(0) And lb.Top.ToString = xy(1) And lb.Width.ToString = ht(0) And lb.Height.ToString = ht(1) Then
                If GetHotAreaRecordId(lb.Tag) = 0 Then
                    sql = "Insert into 热点(课程, 名称, [X], [Y], 宽, 高, 内容, 说明, [Memo], 语音, 跳转) Values(" & intLesson & ", '" & TextBox6.Text.Trim.Replace("'", "''") & "', " & xy(0) & ", " & xy(1) & ", " & ht(0) & ", " & ht(1) & ", '" & TextBox1.Text.Trim.Replace("'", "''") & "', '" & TextBox2.Text.Trim.Replace("'", "''") & "', '" & TextBox3.Text.Trim.Replace("'", "''") & "' ,'" & strSoundFile & "', " & intJump.ToString & ")"
                    cls.boolExecuteSql(sql)
                    ' The new record's Id is taken as the highest 热点 Id and added to the tag, so
                    ' the next save updates this record. The name part comes from the old tag, not
                    ' from TextBox6.
                    lb.Tag = GetHotAreaName(lb.Tag) & "|" & cls.GetSingleField("Select top 1 Id from 热点 Order by Id desc")
                Else
                    ' The two UPDATE statements differ only in the value written to 语音.
                    If strSoundFile = "" Then
                        sql = "Update 热点 Set 课程=" & intLesson & ", 名称='" & TextBox6.Text.Trim.Replace("'", "''") & "', X=" & xy(0) & ", Y=" & xy(1) & ", 宽=" & ht(0) & ", 高=" & ht(1) & ", 内容='" & TextBox1.Text.Trim.Replace("'", "''") & "', 说明='" & TextBox2.Text.Trim.Replace("'", "''") & "', [Memo]='" & TextBox3.Text.Trim.Replace("'", "''") & "', 语音='', 跳转=" & intJump.ToString & " where Id=" & GetHotAreaRecordId(lb.Tag)
                    Else
                        sql = "Update 热点 Set 课程=" & intLesson & ", 名称='" & TextBox6.Text.Trim.Replace("'", "''") & "', X=" & xy(0) & ", Y=" & xy(1) & ", 宽=" & ht(0) & ", 高=" & ht(1) & ", 内容='" & TextBox1.Text.Trim.Replace("'", "''") & "', 说明='" & TextBox2.Text.Trim.Replace("'", "''") & "', [Memo]='" & TextBox3.Text.Trim.Replace("'", "''") & "', 语音='" & strSoundFile & "', 跳转=" & intJump.ToString & " where Id=" & GetHotAreaRecordId(lb.Tag)
                    End If

                    cls.boolExecuteSql(sql)

                End If
                MessageBox.Show("保存热点成功。")
                Exit For
            End If
        Next

        ' Rebinding the list shows the new or renamed area.
        ListBox1.DataSource = cls.GetTableBySql("Select Id, 名称 from 热点 where 课程=" & intLesson)
        ListBox1.DisplayMember = "名称"
        ListBox1.ValueMember = "Id"
        cls.CloseDb()
    End Sub

    ''' <summary>
    ''' Deletes the selected area. It finds the label by geometry, deletes its record if the label
    ''' has one, then removes the label and clears the fields.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If intAreaIndex = 0 Then
            MessageBox.Show("没有可供删除的热点。")
            Exit Sub
        End If
        If Label3.Text = "" Then
            MessageBox.Show("请选择要删除的热点。")
            Exit Sub
        End If
        Dim cls As New MainClass
        Dim strAreaId As String = ""
        cls.ConnectDb()
        Dim d As String() = Label3.Text.Split(";")
        Dim xy As String() = d(0).Trim.Split(",")
        Dim ht As String() = d(1).Trim.Split(",")
        For Each lb As Label In myHotAreas
            If lb.Left.ToString = xy(0) And lb.Top.ToString = xy(1) And lb.Width.ToString = ht(0) And lb.Height.ToString = ht(1) Then
                ' "0" means the area was never saved, so only the label is removed.
                strAreaId = GetHotAreaRecordId(lb.Tag)
                If strAreaId <> "" And strAreaId <> "0" Then
                    cls.boolExecuteSql("Delete from 热点 where Id=" & strAreaId)
                    intAreaId = 0
                End If
                PictureBox1.Controls.Remove(lb)
                myHotAreas.Remove(lb)
                ' The label is removed from myHotAreas inside the For Each, which works only
                ' because Exit For follows before the enumerator advances again.
                lb.Dispose()
                TextBox6.Text = ""
                Label3.Text = ""
                TextBox1.Text = ""
                TextBox2.Text = ""
                TextBox3.Text = ""
                TextBox4.Text = ""
                Label8.Text = "请选择..."
                TextBox7.Text = ""
                Exit For
            End If
        Next
        ListBox1.DataSource = cls.GetTableBySql("Select Id, 名称 from 热点 where 课程=" & intLesson)
        ListBox1.DisplayMember = "名称"
        ListBox1.ValueMember = "Id"
        cls.CloseDb()
    End Sub


    ''' <summary>
    ''' Saves the lesson row. The caption "保存" (set by Load or Button4 for a new lesson) writes
    ''' every field; any other caption builds an UPDATE that leaves the name and background alone
    ''' when they are not given.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim strLessonFile As String
        Dim sql As String
        Dim strSound As String
        If Button2.Text = "保存" Then
            If Label14.Text = "请选择..." Then
                MessageBox.Show("请选择课文图片。")
                Exit Sub
            End If
            If TextBox5.Text.Trim = "" Then
                MessageBox.Show("请输入章节名称。")
                Exit Sub
            End If
            Dim cls As New MainClass
            cls.ConnectDb()
            strSound = txtHotAreaList.Text.Trim.Replace("'", "''")
            If Label14.Text = "请选择..." Then
                strLessonFile = ""
            Else
                ' The picture is copied into PictureData under a random name plus the last four
                ' characters of the path; this stored name is what the load handler later looks
                ' up.
                strLessonFile = cls.strRandomString & Label14.Text.Substring(Label14.Text.Length - 4, 4)
                File.Copy(Label14.Text, cls.FilePathRoot & "\PictureData\" & strLessonFile)
            End If
            ' The four statements differ only in 显示热点 and 区域. Each sets 有效=1, which keeps the row
            ' from being deleted when the form closes.
            If chkJump.Checked Then
                If chkShowHotArea.Checked Then
                    sql = "Update 课程 Set 名称='" & TextBox5.Text.Trim.Replace("'", "''") & "', 语音='" & strSound & "', 背景='" & strLessonFile & "', 有效=1, 显示热点=1, 区域=True where Id=" & intLesson
                Else
                    sql = "Update 课程 Set 名称='" & TextBox5.Text.Trim.Replace("'", "''") & "', 语音='" & strSound & "', 背景='" & strLessonFile & "', 有效=1, 显示热点=0, 区域=True where Id=" & intLesson
                End If
            Else
                If chkShowHotArea.Checked Then
                    sql = "Update 课程 Set 名称='" & TextBox5.Text.Trim.Replace("'", "''") & "', 语音='" & strSound & "', 背景='" & strLessonFile & "', 有效=1, 显示热点=1, 区域=False where Id=" & intLesson
                Else
                    sql = "Update 课程 Set 名称='" & TextBox5.Text.Trim.Replace("'", "''") & "', 语音='" & strSound & "', 背景='" & strLessonFile & "', 有效=1, 显示热点=0, 区域=False where Id=" & intLesson
                End If
            End If
            If cls.boolExecuteSql(sql) Then
                MessageBox.Show("保存课程成功。")
            Else
                MessageBox.Show("保存课程失败。")
            End If
            cls.CloseDb()
        Else
            Dim cls As New MainClass

            cls.ConnectDb()
            sql = "Update 课程 Set 有效=1"
            ' A blank name leaves the stored 名称 unchanged.
            If TextBox5.Text.Trim <> "" Then
                sql &= ", 名称='" & TextBox5.Text.Trim.Replace("'", "''") & "'"
            End If
            strSound = txtHotAreaList.Text.Trim.Replace("'", "''")
            sql &= ", 语音='" & strSound & "'"
            ' A new picture is copied, and 背景 is changed only when Label14 holds a chosen path;
            ' otherwise the current background stays.
            If Label14.Text = "请选择..." Then
                strLessonFile = ""
            Else
                strLessonFile = cls.strRandomString & Label14.Text.Substring(Label14.Text.Length - 4, 4)
                File.Copy(Label14.Text, cls.FilePathRoot & "\PictureData\" & strLessonFile)
                sql &= ", 背景='" & strLessonFile & "'"
            End If
            If chkJump.Checked Then
                sql &= ", 区域=True"
            Else
                sql &= ", 区域=False"
            End If
            If chkShowHotArea.Checked Then
                sql &= ", 显示热点=1"
            Else
                sql &= ", 显示热点=0"
            End If
            sql &= " where Id=" & intLesson
            If cls.boolExecuteSql(sql) Then
                MessageBox.Show("保存课程成功。")
            Else
                MessageBox.Show("保存课程失败。")
            End If


            cls.CloseDb()
        End If
    End Sub

    ''' <summary>
    ''' Deletes every 课程 row whose 有效 is 0 or null, meaning every placeholder from Load or Button4
    ''' that Button2 never saved, not just this form's.
    ''' </summary>
    Private Sub frmEditer_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        Dim cls As New MainClass
        cls.ConnectDb()
        cls.boolExecuteSql("Delete from 课程 where 有效=0 or 有效 is null")
        cls.CloseDb()


    End Sub

    ''' <summary>
    ''' Starts a new lesson: clears the fields, disposes every area label, and inserts a new
    ''' placeholder 课程 row as the load handler does. Disposing a control also removes it from its
    ''' parent's Controls.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        intAreaIndex = 0
        intAreaId = 0
        Label3.Text = ""
        Label8.Text = "请选择..."
        TextBox7.Text = ""
        txtHotAreaList.Text = ""
        Label14.Text = "请选择..."
        Button2.Text = "保存"
        ' The list is cleared only after the loop, so it is not changed while being enumerated.
        For Each l As Label In myHotAreas
            l.Dispose()
        Next
        myHotAreas.Clear()
        Dim cls As New MainClass
        cls.ConnectDb()
        If Not cls.boolExecuteSql("Insert into 课程(有效) Values(0)") Then
            MessageBox.Show("创建课程失败。")
            cls.CloseDb()
            Exit Sub
        End If
        intLesson = Convert.ToInt32(cls.GetSingleField("Select top 1 Id from 课程 Order by Id desc"))

        ListBox1.DataSource = cls.GetTableBySql("Select Id, 名称 from 热点 where 课程=" & intLesson)
        ListBox1.DisplayMember = "名称"
        ListBox1.ValueMember = "Id"

        cls.CloseDb()
        Button2.Text = "保存"
    End Sub

    ''' <summary>
    ''' Label8 works as the sound chooser; the chosen path goes into TextBox7, which Button1 copies
    ''' into SoundData.
    ''' </summary>
    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click
        OpenFileDialog1.Filter = "Wav 声音文件|*.wav|Mp3 声音文件|*.mp3"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBox7.Text = OpenFileDialog1.FileName
        End If

    End Sub

    ''' <summary>
    ''' Opens frmSelectHotArea as a non-modal window owned by this form, passing the current lesson
    ''' Id.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim f As New frmSelectHotArea
        f.Owner = Me
        f.intLesson = intLesson
        f.Show()
    End Sub
End Class
