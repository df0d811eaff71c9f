''' <summary>
''' Adds one lesson per chosen picture, named after the picture's file.
''' </summary>
Public Class frmBatImport

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        If dlgSelectPicture.ShowDialog() = Windows.Forms.DialogResult.OK Then
            listFiles.Items.Clear()
            listFiles.Items.AddRange(dlgSelectPicture.FileNames)
        End If
    End Sub

    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim strBackground As String
        If listFiles.Items.Count = 0 Then
            MessageBox.Show("请选择图片。")
            Exit Sub
        End If
        Dim cls As New MainClass
        cls.ConnectDb()
        For Each strFile As String In listFiles.Items
            ' As the lesson editor names a picture: a random name plus the file's last four
            ' characters. A name already taken, as by a picture of this import, is made again.
            Do
                strBackground = cls.strRandomString & strFile.Substring(strFile.Length - 4, 4)
            Loop While IO.File.Exists(cls.FilePathRoot & "\PictureData\" & strBackground)
            IO.File.Copy(strFile, cls.FilePathRoot & "\PictureData\" & strBackground)
            cls.boolExecuteSql("Insert into 课程(名称, 背景, 语音, 有效, 显示热点, 区域) Values(?, ?, '', 1, 0, False)", IO.Path.GetFileNameWithoutExtension(strFile), strBackground)
        Next
        cls.CloseDb()
        MessageBox.Show("成功添加 " & listFiles.Items.Count & " 个课程。")
        listFiles.Items.Clear()
    End Sub
End Class
