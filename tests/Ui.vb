' The screens share one display and one database: tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers. Each test starts on a fresh Data.db beside the test program; a timer answers the
''' message boxes (recording their text) and the file dialogs; controls are clicked and pointed at
''' through their own On... methods, as a user's input reaches them.
''' </summary>
Friend Module Ui
    Friend Messages As New List(Of String)
    ''' <summary>The answer to a Yes/No question.</summary>
    Friend Answer As DialogResult
    ''' <summary>The file that the next file dialog picks.</summary>
    Friend FileToPick As String
    Private WithEvents tmrDialogs As Timer

    Friend Sub Start()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            f.Close()
        Next
        IO.File.Delete(IO.Path.Combine(Application.StartupPath, "Data.db"))
        Dim p As Process = Process.Start(New ProcessStartInfo("sqlite3", "Data.db "".read Data.sql""") With {.WorkingDirectory = Application.StartupPath, .UseShellExecute = False})
        p.WaitForExit()
        Messages.Clear()
        Answer = DialogResult.Yes
        FileToPick = ""
        ' Mono's file dialogs open in the folder its config last saved, which may be gone by now.
        GetType(Form).Assembly.GetType("System.Windows.Forms.MWFConfig").GetMethod("SetValue").Invoke(Nothing, New Object() {"FileDialog", "LastFolder", IO.Path.GetTempPath()})
        ' Mono aborts xunit's last work item as the program ends; if that item is what starts the
        ' first timer, Mono crashes. The timers' thread is started here instead.
        Threading.Tasks.Task.Delay(1).Wait()
        If tmrDialogs IsNot Nothing Then tmrDialogs.Dispose()
        tmrDialogs = New Timer With {.Interval = 50}
        tmrDialogs.Start()
    End Sub

    Private Sub tmrDialogs_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrDialogs.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.GetType.Name = "MessageBoxForm" Then
                Messages.Add(Field(f, "msgbox_text"))
                f.DialogResult = If(Field(f, "msgbox_buttons") = MessageBoxButtons.YesNo, Answer, DialogResult.OK)
            ElseIf f.GetType.Name = "DialogForm" Then
                ' Mono's file dialog makes thumbnails on a thread that deadlocks with a close while
                ' it waits for this one: it is told to stop, and the file is picked a tick later.
                Dim creator As Object = Field(f.Controls.Cast(Of Control).First(Function(c) c.GetType.Name = "MWFFileView"), "thumbCreator")
                If creator IsNot Nothing AndAlso Not Field(creator, "stopped") Then
                    creator.GetType.GetField("stopped", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(creator, True)
                    Continue For
                End If
                f.Controls.OfType(Of ComboBox).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = FileToPick
                Click(f.Controls.OfType(Of Button).First(Function(b) b.Text = "Save" OrElse b.Text = "Open"))
            End If
        Next
    End Sub

    Private Function Field(ByVal o As Object, ByVal name As String) As Object
        Return o.GetType.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(o)
    End Function

    Friend Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        c.GetType.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {e})
    End Sub

    Friend Sub Click(ByVal c As Control)
        Raise(c, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Selects a row of a list, then clicks it.</summary>
    Friend Sub Pick(ByVal list As ListBox, ByVal text As String)
        list.ClearSelected()
        list.SelectedIndex = list.FindStringExact(text)
        Click(list)
    End Sub

    ''' <summary>A drag with the left button on a picture, from one point to another.</summary>
    Friend Sub Drag(ByVal c As Control, ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        Raise(c, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x1, y1, 0))
        Raise(c, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x2, y2, 0))
    End Sub

    Friend Function Sql(ByVal strSql As String) As DataTable
        Dim db As New MainClass
        db.ConnectDb()
        Sql = db.GetTableBySql(strSql)
        db.CloseDb()
    End Function

    Friend Function Value(ByVal strSql As String) As String
        Dim db As New MainClass
        db.ConnectDb()
        Value = db.GetSingleField(strSql)
        db.CloseDb()
    End Function

    Friend Sub Exec(ByVal strSql As String)
        Dim db As New MainClass
        db.ConnectDb()
        db.boolExecuteSql(strSql)
        db.CloseDb()
    End Sub

    ''' <summary>
    ''' How many files this process holds open on Data.db: each open connection holds one. Leaked
    ''' connections close only when the collector finalizes them; collect runs it first.
    ''' </summary>
    Friend Function OpenConnections(Optional ByVal collect As Boolean = False) As Integer
        If collect Then GC.Collect() : GC.WaitForPendingFinalizers()
        Dim p As Process = Process.Start(New ProcessStartInfo("ls", "-l /proc/" & Process.GetCurrentProcess().Id & "/fd") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Return p.StandardOutput.ReadToEnd().Split(vbLf).Count(Function(l) l.EndsWith("/Data.db"))
    End Function

    ''' <summary>The values of a column, in the order of the query, joined by ",".</summary>
    Friend Function Column(ByVal strSql As String) As String
        Return String.Join(",", Sql(strSql).Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r(0))))
    End Function

    ''' <summary>Where the program keeps a picture or a sound of that name.</summary>
    Friend Function DataFile(ByVal folder As String, ByVal name As String) As String
        Return New MainClass().GetFilePathRoot() & "\" & folder & "\" & name.Trim
    End Function

    ''' <summary>Writes a small picture of one colour and returns its path.</summary>
    Friend Function NewPicture(ByVal name As String, ByVal colour As Color) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), name)
        Using b As New Bitmap(40, 30)
            Using g As Graphics = Graphics.FromImage(b)
                g.Clear(colour)
            End Using
            b.Save(path, Imaging.ImageFormat.Png)
        End Using
        Return path
    End Function

    ''' <summary>An open form of that type (the program opens most of them itself).</summary>
    Friend Function Opened(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).LastOrDefault()
    End Function

    ''' <summary>A type, a book and units in the database, as the group screen adds them.</summary>
    Friend Sub SeedUnits(ByVal ParamArray units() As String)
        Exec("Insert into 教材类型(名称, 顺序) Values('人教版', 1)")
        Exec("Insert into 课本(教材类型, 名称, 顺序) Values(1, '三年级上', 1)")
        For i As Integer = 0 To units.Length - 1
            Exec("Insert into 单元(课本, 名称, 顺序) Values(1, '" & units(i) & "', " & (i + 1) & ")")
        Next
    End Sub
End Module
