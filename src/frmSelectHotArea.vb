''' <summary>
''' Chooses the hot areas of the lesson's 语音 list, the areas read in turn. The editor that opens
''' it is the Owner, and its txtHotAreaList holds the list as Ids joined by ",".
''' </summary>
Public Class frmSelectHotArea
    Public intLesson As Integer = 0

    Private Sub frmSelectHotArea_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cls As New MainClass
        cls.ConnectDb()
        listHotArea.DataSource = cls.GetTableBySql("Select Id, 名称 from 热点 where 课程=? Order by Id", intLesson)
        listHotArea.DisplayMember = "名称"
        listHotArea.ValueMember = "Id"
        cls.CloseDb()

        ' Areas already in the owner's list come up selected.
        Dim strIds() As String = CType(Me.Owner, frmEditer).txtHotAreaList.Text.Split(",")
        listHotArea.ClearSelected()
        For i As Integer = 0 To listHotArea.Items.Count - 1
            If Array.IndexOf(strIds, Convert.ToString(listHotArea.Items(i)("Id"))) >= 0 Then listHotArea.SetSelected(i, True)
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strIds As New List(Of String)
        For Each row As DataRowView In listHotArea.SelectedItems
            strIds.Add(Convert.ToString(row("Id")))
        Next
        ' Saving the lesson in the editor stores the list in 语音.
        CType(Me.Owner, frmEditer).txtHotAreaList.Text = String.Join(",", strIds)
        Me.Close()
    End Sub
End Class
