''' <summary>
''' Checks that the dictionary and lesson buttons hide the main window until the screen they open is
''' closed, and that the export button opens its window while the main window stays visible.
''' </summary>
Public Class MainWindowTests
    <Fact>
    Public Sub EachButtonOpensItsScreenAndTheEditorsHandBack()
        Ui.Start()
        Dim main As New frmMain
        main.Show()

        Click(main.btnDictionary)
        Dim dictionary As frmMain_dictionary = Opened(Of frmMain_dictionary)()
        Assert.NotNull(dictionary)
        Assert.False(main.Visible)
        dictionary.Close()
        Assert.True(main.Visible)

        Click(main.btnLesson)
        Dim lessons As frmMain_lesson = Opened(Of frmMain_lesson)()
        Assert.NotNull(lessons)
        Assert.False(main.Visible)
        lessons.Close()
        Assert.True(main.Visible)

        Click(main.btnLessonExport)
        Assert.NotNull(Opened(Of frmExport)())
        Assert.True(main.Visible)
    End Sub
End Class
