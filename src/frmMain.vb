''' <summary>
''' Serves as a menu: the dictionary and lesson buttons open their forms, owned by this one, then
''' hide it; the export button opens its form beside this one, and any error is shown in a message
''' box.
''' </summary>
Public Class frmMain

    Private Sub btnDictionary_Click(sender As System.Object, e As System.EventArgs) Handles btnDictionary.Click
        Try
            Dim f As New frmMain_dictionary
            ' Setting Owner gives the child form a reference back to this form, which stays hidden
            ' afterwards.
            f.Owner = Me
            f.Show()
            Me.Hide()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnLesson_Click(sender As System.Object, e As System.EventArgs) Handles btnLesson.Click
        Try
            Dim f As New frmMain_lesson
            f.Owner = Me
            f.Show()
            Me.Hide()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnLessonExport_Click(sender As System.Object, e As System.EventArgs) Handles btnLessonExport.Click
        Try
            Dim f As New frmExport
            ' No Owner is set and this form stays visible.
            f.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
