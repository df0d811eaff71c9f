''' <summary>
''' Finds a lesson by part of its name and opens it in the lesson editor.
''' </summary>
Public Class frmJump

    Private Sub frmJump_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtKeyword_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Lists the lessons whose 名称 contains the keyword, all of them when it is empty.
    ''' </summary>
    Private Sub txtKeyword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKeyword.TextChanged
        Dim cls As New MainClass
        cls.ConnectDb()
        listLesson.DataSource = cls.GetTableBySql("Select Id, 名称 from 课程 where 名称 like ? Order by 名称", "%" & txtKeyword.Text.Trim & "%")
        listLesson.DisplayMember = "名称"
        listLesson.ValueMember = "Id"
        cls.CloseDb()
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click, listLesson.DoubleClick
        If listLesson.SelectedIndex < 0 Then
            MessageBox.Show("请选择课程。")
            Exit Sub
        End If
        ' As 修改课程 does: the editor opens on an existing lesson when intLesson is set.
        Dim frmNew As New frmEditer
        frmNew.intLesson = listLesson.SelectedValue
        frmNew.Show()
    End Sub
End Class
