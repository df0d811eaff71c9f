''' <summary>
''' Writes a lesson's text to a file: its 名称, then a line per hot area with 内容, 说明 and Memo.
''' </summary>
Public Class frmExport

    ''' <summary>
    ''' Fills the list once on load with every lesson sorted by 名称. DisplayMember shows the name,
    ''' and ValueMember makes SelectedValue the Id that the export query below needs.
    ''' </summary>
    Private Sub frmExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cls As New MainClass
        cls.ConnectDb()
        listLesson.DataSource = cls.GetTableBySql("Select Id, 名称 from 课程 Order by 名称")
        listLesson.DisplayMember = "名称"
        listLesson.ValueMember = "Id"
        cls.CloseDb()
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        If listLesson.SelectedIndex < 0 Then
            MessageBox.Show("请选择要导出的课程。")
            Exit Sub
        End If
        If dlgSaveFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim cls As New MainClass
        cls.ConnectDb()
        ' The "?" takes the selected lesson's Id. Ordering by Id writes the hot areas in ascending
        ' Id order.
        Dim dt As DataTable = cls.GetTableBySql("Select 内容, 说明, [Memo] from 热点 where 课程=? Order by Id", listLesson.SelectedValue)
        Dim sb As New System.Text.StringBuilder
        sb.AppendLine(listLesson.Text)
        For Each row As DataRow In dt.Rows
            sb.AppendLine(row("内容") & vbTab & row("说明") & vbTab & row("Memo"))
        Next
        dt.Dispose()
        cls.CloseDb()
        ' UTF-8 keeps the Chinese names and texts readable. WriteAllText replaces any file already
        ' at the chosen path.
        IO.File.WriteAllText(dlgSaveFile.FileName, sb.ToString, System.Text.Encoding.UTF8)
        MessageBox.Show("导出成功。")
    End Sub
End Class
