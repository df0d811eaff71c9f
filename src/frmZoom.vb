Imports System.IO
Public Class frmZoom
    ''' <summary>
    ''' Press point on picBackground, set by picBackground_MouseDown; intToX and intToY hold the
    ''' release point from picBackground_MouseUp, and the parameterless CreateHotArea reads all
    ''' four.
    ''' </summary>
    Dim intFromX As Integer
    Dim intFromY As Integer
    Dim intToX As Integer
    Dim intToY As Integer
    ''' <summary>
    ''' myHotAreas keeps every Label made by either CreateHotArea overload, so SetHotArea can clear
    ''' their highlight and btnDelete_Click can dispose them. intAreaIndex counts areas created,
    ''' loaded ones included. It supplies the default name and lets btnSave_Click tell whether any
    ''' area exists.
    ''' </summary>
    Dim myHotAreas As New ArrayList, intAreaIndex As Integer
    Dim intAreaId As Integer '记录被点击 Label 对应的热点 Id.
    Dim intOldX As Integer, intOldY As Integer '记录鼠标在放大热点中的坐标（相对于放大热点的坐标系统）。
    Dim Adjust As mPosition '鼠标所在放大热点的位置（四边）。
    Public intLesson As Integer = 0 '记录当前正在操作的课程。
    Dim Mc As New MainClass
    ''' <summary>
    ''' Edge of a hot area under the pointer. It is chosen in ChangeHotAreaSize_Step2 and applied in
    ''' Step3; none leaves the size unchanged.
    ''' </summary>
    Public Enum mPosition
        left = 0
        right = 1
        top = 2
        bottom = 3
        none = 4
    End Enum
    ''' <summary>
    ''' A Tag is "name|id" for an area that has a record and just "name" for a new one; the part
    ''' before the first bar is returned. For example, "热点 2|15" gives "热点 2". A tag that starts
    ''' with a bar has IndexOf = 0, so the whole tag comes back.
    ''' </summary>
    Private Function GetHotAreaName(ByVal strTag As String) As String
        If strTag.IndexOf("|") > 0 Then
            Dim sArray() As String = strTag.Split("|")
            GetHotAreaName = sArray(0)
        Else
            GetHotAreaName = strTag
        End If
    End Function
    ''' <summary>
    ''' Returns the record id after the bar, or 0 when there is none; 0 marks an area with no record
    ''' throughout the form. For example, "热点 2|15" gives 15. A non-numeric second part makes
    ''' Convert.ToInt32 throw.
    ''' </summary>
    Private Function GetHotAreaRecordId(ByVal strTag As String) As Integer
        If strTag.IndexOf("|") > 0 Then
            Dim sArray() As String = strTag.Split("|")
            GetHotAreaRecordId = Convert.ToInt32(sArray(1))
        Else
            GetHotAreaRecordId = 0
        End If
    End Function
    ''' <summary>
    ''' Paint handler for each hot area. It frames e.ClipRectangle, which is the whole label on a
    ''' full repaint, with a 3-pixel green pen. The -1 keeps the right and bottom strokes inside the
    ''' drawable area.
    ''' </summary>
    Private Sub DrawHotArea(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim Pen1 As Pen
        Pen1 = New Pen(Drawing.Color.Green, 3)
        e.Graphics.DrawRectangle(Pen1, e.ClipRectangle.X, e.ClipRectangle.Y, e.ClipRectangle.Width - 1, e.ClipRectangle.Height - 1)
        Pen1.Dispose()
    End Sub
    ''' <summary>
    ''' Click handler. It clears every highlight, marks the clicked label and fills the name and
    ''' corner boxes from its Tag and bounds. It also sets intAreaId, which btnSave_Click uses to
    ''' choose between update and insert. The end corner is inclusive: Left 10 and Width 50 give an
    ''' X of 59.
    ''' </summary>
    Private Sub SetHotArea(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim HotArea As Label
        For Each HotArea In myHotAreas
            HotArea.BackColor = Drawing.Color.Transparent
        Next
        HotArea = sender
        HotArea.BackColor = Drawing.Color.LightGreen
        Me.txtName.Text = GetHotAreaName(HotArea.Tag)
        intAreaId = GetHotAreaRecordId(HotArea.Tag)
        Me.txtFromPoint.Text = HotArea.Left & "," & HotArea.Top
        Me.txtToPoint.Text = HotArea.Left + HotArea.Width - 1 & "," & HotArea.Top + HotArea.Height - 1
        '读取历史设置。
        If GetHotAreaRecordId(HotArea.Tag) <> 0 Then
            ' For an area with a record, the stored name replaces the tag name. The first
            ' comboJump row whose Id matches 跳转 is selected; both sides are compared as strings.
            ' If no row matches, the selection stays as it was.
            Dim dt As DataTable
            dt = Mc.GetTableBySql("Select * from 放大热点 where Id=" & intAreaId)
            If dt.Rows.Count > 0 Then
                Me.txtName.Text = dt.Rows(0)("名称")
                Dim I As Integer
                For I = 0 To Me.comboJump.Items.Count - 1
                    Dim row As DataRowView = Me.comboJump.Items(I)
                    If CStr(row("Id")) = CStr(dt.Rows(0)("跳转")) Then
                        Me.comboJump.SelectedIndex = I
                        Exit For
                    End If
                Next
            End If
            dt.Dispose()
        End If
        'End of 读取历史设置。
    End Sub
    ''' <summary>
    ''' MouseDown on a hot area stores the press point in the label's own coordinates; Step3
    ''' measures the drag from it.
    ''' </summary>
    Private Sub ChangeHotAreaSize_Step1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        intOldX = e.X
        intOldY = e.Y
    End Sub
    ''' <summary>
    ''' MouseMove picks the edge from 2-pixel strips along each side, inset 2 pixels from the
    ''' corners, so corners pick nothing. For a label 40 wide, the right strip covers x 38–39. This
    ''' handler keeps running while a button is held, so crossing another strip mid-drag switches
    ''' Adjust. The size changes only on release.
    ''' </summary>
    Private Sub ChangeHotAreaSize_Step2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim HotArea As Label = sender
        Dim rectLeft As New Rectangle(0, 2, 2, HotArea.Height - 4)
        Dim rectRight As New Rectangle(HotArea.Width - 2, 2, 2, HotArea.Height - 4)
        Dim rectTop As New Rectangle(2, 0, HotArea.Width - 4, 2)
        Dim rectBottom As New Rectangle(2, HotArea.Height - 2, HotArea.Width - 4, 2)
        If rectLeft.Contains(e.X, e.Y) Then
            Adjust = mPosition.left
            HotArea.Cursor = Cursors.SizeWE
        ElseIf rectRight.Contains(e.X, e.Y) Then
            Adjust = mPosition.right
            HotArea.Cursor = Cursors.SizeWE
        ElseIf rectTop.Contains(e.X, e.Y) Then
            Adjust = mPosition.top
            HotArea.Cursor = Cursors.SizeNS
        ElseIf rectBottom.Contains(e.X, e.Y) Then
            Adjust = mPosition.bottom
            HotArea.Cursor = Cursors.SizeNS
        Else
            HotArea.Cursor = Cursors.Default
            ' Pointing inside with no button held forgets the edge: a press there resizes nothing.
            If e.Button = Windows.Forms.MouseButtons.None Then Adjust = mPosition.none
        End If
    End Sub
    ''' <summary>
    ''' MouseUp with the left button applies the whole drag at once to the edge in Adjust. On the
    ''' left and top edges, position and size move together, so the opposite edge stays fixed. For
    ''' example, pressing at x=1 and releasing at x=-9 gives Left -10 and Width +10.
    ''' </summary>
    Private Sub ChangeHotAreaSize_Step3(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim HotArea As Label = sender
            Dim intMovedX As Integer = e.X - intOldX
            Dim intMovedY As Integer = e.Y - intOldY
            Select Case Adjust
                Case mPosition.left
                    HotArea.Left = HotArea.Left + intMovedX
                    HotArea.Width = HotArea.Width - intMovedX
                Case mPosition.right
                    HotArea.Width = HotArea.Width + intMovedX
                Case mPosition.top
                    HotArea.Top = HotArea.Top + intMovedY
                    HotArea.Height = HotArea.Height - intMovedY
                Case mPosition.bottom
                    HotArea.Height = HotArea.Height + intMovedY
            End Select
            Me.txtFromPoint.Text = HotArea.Left & "," & HotArea.Top
            Me.txtToPoint.Text = HotArea.Left + HotArea.Width - 1 & "," & HotArea.Top + HotArea.Height - 1
        End If
    End Sub
    ''' <summary>
    ''' Builds an area from the rubber-band press and release on the picture. It is made only when
    ''' the release is more than 10 pixels right of and below the press, so upward, leftward or
    ''' small drags do nothing. From (20,30) to (31,41) this yields a 12×12 area. The tag has no id
    ''' and intAreaId is 0, so the next save inserts.
    ''' </summary>
    Private Sub CreateHotArea()
        Dim HotArea As Label
        If intToX <= intFromX + 10 Or intToY <= intFromY + 10 Then Exit Sub
        HotArea = New Label
        With HotArea
            .Left = intFromX
            .Top = intFromY
            .Width = intToX - intFromX + 1
            .Height = intToY - intFromY + 1
            .BorderStyle = BorderStyle.None
            .Parent = Me.picBackground
            .BackColor = Drawing.Color.Transparent
            .Tag = "热点 " & intAreaIndex.ToString
        End With
        Me.txtName.Text = "热点 " & intAreaIndex.ToString
        intAreaId = 0
        intAreaIndex += 1
        Me.txtFromPoint.Text = HotArea.Left & "," & HotArea.Top
        Me.txtToPoint.Text = HotArea.Left + HotArea.Width - 1 & "," & HotArea.Top + HotArea.Height - 1
        Me.picBackground.Controls.Add(HotArea)
        ' Keeps the newest area above the picture and above earlier areas, so it receives the
        ' mouse first.
        HotArea.BringToFront()
        ' With these handlers attached, a press on an area resizes or selects it instead of
        ' reaching picBackground and starting a new area.
        AddHandler HotArea.Paint, AddressOf DrawHotArea
        AddHandler HotArea.Click, AddressOf SetHotArea
        AddHandler HotArea.MouseDown, AddressOf ChangeHotAreaSize_Step1
        AddHandler HotArea.MouseMove, AddressOf ChangeHotAreaSize_Step2
        AddHandler HotArea.MouseUp, AddressOf ChangeHotAreaSize_Step3
        myHotAreas.Add(HotArea)
    End Sub
    ''' <summary>
    ''' Recreates a stored area with a "name|id" tag. It also sets intAreaId, so after a load the
    ''' last row's record is current even though no label is highlighted.
    ''' </summary>
    Private Sub CreateHotArea(ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intWidth As Integer, ByVal intHeight As Integer, ByVal strName As String, ByVal intId As Integer)
        Dim HotArea As Label
        HotArea = New Label
        With HotArea
            .Left = intLeft
            .Top = intTop
            .Width = intWidth
            .Height = intHeight
            .BorderStyle = BorderStyle.None
            .Parent = Me.picBackground
            .BackColor = Drawing.Color.Transparent
            .Tag = strName & "|" & intId
        End With
        Me.txtName.Text = strName
        intAreaId = intId
        intAreaIndex += 1
        Me.txtFromPoint.Text = HotArea.Left & "," & HotArea.Top
        Me.txtToPoint.Text = HotArea.Left + HotArea.Width - 1 & "," & HotArea.Top + HotArea.Height - 1
        Me.picBackground.Controls.Add(HotArea)
        HotArea.BringToFront()
        AddHandler HotArea.Paint, AddressOf DrawHotArea
        AddHandler HotArea.Click, AddressOf SetHotArea
        AddHandler HotArea.MouseDown, AddressOf ChangeHotAreaSize_Step1
        AddHandler HotArea.MouseMove, AddressOf ChangeHotAreaSize_Step2
        AddHandler HotArea.MouseUp, AddressOf ChangeHotAreaSize_Step3
        myHotAreas.Add(HotArea)
    End Sub

    ''' <summary>
    ''' The background file name comes from 课程.背景. When that file is missing, the last three
    ''' characters are swapped for jpg, then png, then gif, so a three-letter extension is assumed.
    ''' For example, a.bmp falls back to a.jpg, a.png and a.gif; if none exists, the name becomes ""
    ''' and no image is set.
    ''' </summary>
    Private Sub frmZoom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Mc.ConnectDb()
        Dim strPicture As String = Mc.FilePathRoot & "\PictureData\" & Mc.GetSingleField("Select 背景 from 课程 where Id=" & intLesson)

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
        If strPicture <> "" Then picBackground.Image = Image.FromFile(strPicture)
        ' Corners are stored as "x,y" text, with an inclusive end corner. "10,20" to "59,44" gives
        ' 50×25. The same table is then bound to listZoom.
        Dim dt As DataTable = Mc.GetTableBySql("Select *  from 放大热点 where 课程=" & intLesson)
        Dim I As Int16
        Dim intTop%, intLeft%, intWidth%, intHeight%
        For I = 0 To dt.Rows.Count - 1
            Dim sPoint1() As String = CStr(dt.Rows(I)("起点坐标")).Split(",")
            Dim sPoint2() As String = CStr(dt.Rows(I)("终点坐标")).Split(",")
            intLeft = sPoint1(0)
            intTop = sPoint1(1)
            intWidth = CInt(sPoint2(0)) - CInt(sPoint1(0)) + 1
            intHeight = CInt(sPoint2(1)) - CInt(sPoint1(1)) + 1
            CreateHotArea(intLeft, intTop, intWidth, intHeight, dt.Rows(I)("名称"), dt.Rows(I)("Id"))
        Next
        ' Items bound this way are DataRowView objects, which SetHotArea and
        ' txtJumpKeyword_TextChanged cast Items(I) to.
        With Me.comboJump
            .DataSource = Mc.GetTableBySql("Select Id, 名称 from 课程 where 区域=True Order by 名称")
            .DisplayMember = "名称"
            .ValueMember = "Id"
        End With
        With Me.listZoom
            .DataSource = dt
            .DisplayMember = "名称"
            .ValueMember = "Id"
        End With

    End Sub

    ''' <summary>
    ''' Coordinates here are relative to picBackground's client area, the same system the labels'
    ''' Left and Top use.
    ''' </summary>
    Private Sub picBackground_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picBackground.MouseDown
        intFromX = e.X
        intFromY = e.Y
    End Sub

    ''' <summary>
    ''' Creation happens on release; CreateHotArea discards drags that are too small or go the wrong
    ''' way.
    ''' </summary>
    Private Sub picBackground_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picBackground.MouseUp
        intToX = e.X
        intToY = e.Y
        CreateHotArea()
    End Sub

    ''' <summary>
    ''' intAreaIndex is 0 only when no area has been drawn or loaded since the form opened. The
    ''' insert builds its SQL text with single quotes doubled, while the update passes ? parameters
    ''' in the order the placeholders appear.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If intAreaIndex = 0 Then
            MessageBox.Show("请先创建热点。")
            Exit Sub
        End If
        If Me.txtName.Text.Trim = "" Then
            MessageBox.Show("请为热点输入名称。")
            Exit Sub
        End If
        If Me.comboJump.Items.Count = 0 Then
            MessageBox.Show("没有可以放大内容。")
            Exit Sub
        End If

        ' An area shown from its record (intAreaId) is updated; a new one is inserted.
        If intAreaId = 0 Then
            Mc.boolExecuteSql("Insert into 放大热点(课程, 名称, 起点坐标, 终点坐标, 跳转) " & _
                            "Values(" & intLesson & ", '" & Me.txtName.Text.Trim.Replace("'", "''") & "', '" & Me.txtFromPoint.Text.Replace("'", "''") & " ', '" & _
                            Me.txtToPoint.Text.Replace("'", "''") & "', " & Me.comboJump.SelectedValue & ")")
        Else
            Mc.boolExecuteSql("Update 放大热点 Set 名称=?, 起点坐标=?, 终点坐标=?, 跳转=? where Id=?", Me.txtName.Text.Trim, Me.txtFromPoint.Text, Me.txtToPoint.Text, Me.comboJump.SelectedValue, intAreaId)
        End If
        ' The list is reread after every save so new names and ids appear in listZoom.
        Dim dt As DataTable = Mc.GetTableBySql("Select *  from 放大热点 where 课程=" & intLesson)
        With Me.listZoom
            .DataSource = dt
            .DisplayMember = "名称"
            .ValueMember = "Id"
        End With
        ' The saved area is found by matching its Left and Top with txtFromPoint; the first label
        ' at that corner wins. If the boxes were edited so that no label matches, the record is
        ' still written, but no tag changes and no message appears.
        Dim From_() As String = Me.txtFromPoint.Text.Split(",")
        Dim To_() As String = Me.txtToPoint.Text.Split(",")
        Dim HotArea As Label
        For Each HotArea In myHotAreas
            If HotArea.Left.ToString = From_(0) And HotArea.Top.ToString = From_(1) Then
                ' A new record's id is taken as the highest Id in the table, so this must run right
                ' after the insert above. A saved area keeps its id.
                If intAreaId = 0 Then HotArea.Tag = GetHotAreaName(HotArea.Tag) & "|" & Mc.GetSingleField("Select top 1 Id from 放大热点 Order by Id desc")
                ' Keeping intAreaId set after a save makes a second save update the row instead of
                ' inserting it again.
                intAreaId = GetHotAreaRecordId(HotArea.Tag)
                MessageBox.Show("保存成功。")
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Deletes the record selected in listZoom, not necessarily the highlighted area. All labels
    ''' are then disposed and rebuilt from the stored rows, so unsaved areas disappear. intAreaId
    ''' ends as the last row's id, or 0 when no rows remain, and intAreaIndex keeps counting.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Me.listZoom.Items.Count > 0 Then
            Mc.boolExecuteSql("Delete from 放大热点 where Id=" & Me.listZoom.SelectedValue)
            Dim dt As DataTable = Mc.GetTableBySql("Select *  from 放大热点 where 课程=" & intLesson)
            With Me.listZoom
                .DataSource = dt
                .DisplayMember = "名称"
                .ValueMember = "Id"
            End With
            Dim HotArea As Label
            For Each HotArea In myHotAreas
                HotArea.Dispose()
            Next
            myHotAreas.Clear()
            intAreaId = 0
            Dim I As Int16
            Dim intTop%, intLeft%, intWidth%, intHeight%
            For I = 0 To dt.Rows.Count - 1
                Dim sPoint1() As String = CStr(dt.Rows(I)("起点坐标")).Split(",")
                Dim sPoint2() As String = CStr(dt.Rows(I)("终点坐标")).Split(",")
                intLeft = sPoint1(0)
                intTop = sPoint1(1)
                intWidth = CInt(sPoint2(0)) - CInt(sPoint1(0)) + 1
                intHeight = CInt(sPoint2(1)) - CInt(sPoint1(1)) + 1
                CreateHotArea(intLeft, intTop, intWidth, intHeight, dt.Rows(I)("名称"), dt.Rows(I)("Id"))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Selects the first comboJump item whose 名称 contains the trimmed keyword. An empty keyword
    ''' selects the first item, and a keyword with no match leaves the selection as it was.
    ''' </summary>
    Private Sub txtJumpKeyword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJumpKeyword.TextChanged
        Dim strKeyword As String = Me.txtJumpKeyword.Text.Trim
        If strKeyword = "" Then
            If Me.comboJump.Items.Count > 0 Then Me.comboJump.SelectedIndex = 0
            Exit Sub
        End If
        Dim I As Integer
        For I = 0 To Me.comboJump.Items.Count - 1
            Dim row As DataRowView = Me.comboJump.Items(I)
            If Convert.ToString(row("名称")).IndexOf(strKeyword) >= 0 Then
                Me.comboJump.SelectedIndex = I
                Exit For
            End If
        Next
    End Sub
End Class
