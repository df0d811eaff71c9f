' Wraps one OLE DB connection to a password-protected database file kept beside the executable,
' and offers helpers that run named stored procedures or ad-hoc SQL over it. ConnectDb must
' succeed before any query helper runs, because every command is built on the shared oConnection
' field; CloseDb closes and disposes it. Query helpers fill a throwaway DataSet through a data
' adapter and return the named table from it. Parameterized SQL goes through NewCommand, which
' binds the values in order.
Imports System.Data.OleDb

Public Class MainClass
    ''' <summary>
    ''' Every command in the class uses this one connection, and it stays Nothing until ConnectDb
    ''' runs.
    ''' </summary>
    Public oConnection As OleDbConnection
    Public FilePathRoot As String = String.Empty

    ' 获取当前应用程序的路径
    Public Function GetFilePathRoot() As String
        ' The result is recomputed and cached in FilePathRoot on each call, and the trailing
        ' backslash lets callers append a file name directly.
        FilePathRoot = Application.StartupPath + "\"
        Return FilePathRoot
    End Function

    ' 连接数据库
    Public Function ConnectDb() As Boolean
        ' The database file name is appended to the startup folder that GetFilePathRoot returns.
        Dim sConnection As String = "Provider=Microsoft.Jet.OleDb.4.0;Data Source=" & GetFilePathRoot() & "Data.db;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
        Try
            oConnection = New OleDbConnection(sConnection)
            oConnection.Open()
            Return True
        Catch ex As Exception
            ' Any failure while opening, such as a missing file or a wrong password, is reported
            ' only as False and the exception is discarded, so oConnection may still hold a
            ' connection that never opened.
            Return False
        End Try
    End Function

    '断开数据库连接
    Public Sub CloseDb()
        '关闭数据库连接
        oConnection.Close()
        ' ConnectDb must have run first, or oConnection is Nothing. After Dispose the field still
        ' points at the disposed object, so ConnectDb must run again before further queries.
        oConnection.Dispose()
    End Sub

    ' 利用存储过程，初始化所有单词
    Public Function dtWordList(ByVal strKeyword As String) As DataTable
        ' 创建命令对象
        Dim oCmd As OleDbCommand = New OleDbCommand("Proc_单词列表", oConnection)
        ' 设置命令类型为存储过程
        oCmd.CommandType = CommandType.StoredProcedure
        ' 指定参数
        oCmd.Parameters.Add(New OleDbParameter("strKeyword", OleDbType.VarChar))
        ' The name is only used to look the parameter up here, because the procedure receives its
        ' values by position.
        oCmd.Parameters("strKeyword").Value = strKeyword
        '  创建数据适配器
        Dim Adapter As OleDbDataAdapter = New OleDbDataAdapter(oCmd)
        Dim dsTables As DataSet = New DataSet
        Adapter.Fill(dsTables, "WordList")

        dtWordList = dsTables.Tables("WordList")
        oCmd.Dispose()
        Adapter.Dispose()
        dsTables.Dispose()

    End Function


    ' 利用存储过程，获取单词详细 
    Public Function dtWordDetail(ByVal intId As Integer) As DataTable
        ' 创建命令对象
        Dim oCmd As OleDbCommand = New OleDbCommand("Proc_单词信息", oConnection)
        ' 设置命令类型为存储过程
        oCmd.CommandType = CommandType.StoredProcedure
        ' 指定参数
        oCmd.Parameters.Add(New OleDbParameter("CurrentWord", OleDbType.VarChar))
        oCmd.Parameters("CurrentWord").Value = intId
        '  创建数据适配器
        Dim Adapter As OleDbDataAdapter = New OleDbDataAdapter(oCmd)
        Dim dsTables As DataSet = New DataSet
        Adapter.Fill(dsTables, "WordDetail")

        dtWordDetail = dsTables.Tables("WordDetail")
        oCmd.Dispose()
        Adapter.Dispose()
        dsTables.Dispose()
    End Function

    ' 利用存储过程，添加一个单词
    Public Function boolAddWord(ByVal strWord As String, ByVal strExplain As String, ByVal strSentence As String, ByVal strPicture As String, ByVal boolPhrase As Int32) As Boolean
        Dim oCmd As OleDbCommand = New OleDbCommand("Proc_添加单词", oConnection)
        oCmd.CommandType = CommandType.StoredProcedure
        oCmd.Parameters.Add(New OleDbParameter("strWord", OleDbType.VarChar))
        oCmd.Parameters("strWord").Value = strWord
        oCmd.Parameters.Add(New OleDbParameter("strExplain", OleDbType.VarChar))
        oCmd.Parameters("strExplain").Value = strExplain
        oCmd.Parameters.Add(New OleDbParameter("strSentence", OleDbType.VarChar))
        oCmd.Parameters("strSentence").Value = strSentence
        oCmd.Parameters.Add(New OleDbParameter("strPicture", OleDbType.VarChar))
        oCmd.Parameters("strPicture").Value = strPicture
        oCmd.Parameters.Add(New OleDbParameter("boolPhrase", OleDbType.Integer))
        ' Values reach the procedure in the order the parameters were added, so this sequence must
        ' match the procedure's parameter list.
        oCmd.Parameters("boolPhrase").Value = boolPhrase
        Try
            oCmd.ExecuteNonQuery()
            boolAddWord = True
        Catch ex As Exception
            ' Failure comes back as False with the exception dropped, and oCmd is disposed on both
            ' paths because the disposal follows the Try block.
            boolAddWord = False
        End Try
        oCmd.Dispose()
    End Function

    ' 通过OleDbCommand执行SQL语句
    Public Function boolExecuteSql(ByVal strSql As String, ByVal ParamArray values() As Object) As Boolean
        Dim oCmd As OleDbCommand = NewCommand(strSql, values)
        ' Unlike boolAddWord, any execution error propagates to the caller, so True only comes
        ' back when execution completes.
        oCmd.ExecuteNonQuery()
        Return True
    End Function

    ' 通过数据适配器和DataSet，完全获取数据源
    Public Function GetTableBySql(ByVal strSql As String, ByVal ParamArray values() As Object) As DataTable
        Dim oCmd As OleDbCommand = NewCommand(strSql, values)
        Dim Adapter As OleDbDataAdapter = New OleDbDataAdapter(oCmd)
        Dim dsTables As DataSet = New DataSet
        Adapter.Fill(dsTables, "List")
        GetTableBySql = dsTables.Tables("List")
        oCmd.Dispose()
        Adapter.Dispose()
        dsTables.Dispose()
    End Function

    ' 只是取dt中的唯一一个值
    Public Function GetSingleField(ByVal strSql As String) As String
        ' The result stays "" when the query returns no rows or when the first cell is DBNull.
        ' Otherwise only row 0, column 0 is converted to text, so a count of 42 yields "42" and
        ' any other rows or columns are ignored.
        GetSingleField = ""
        Dim oCmd As OleDbCommand = New OleDbCommand(strSql, oConnection)
        Dim Adapter As OleDbDataAdapter = New OleDbDataAdapter(oCmd)
        Dim dsTables As DataSet = New DataSet
        Adapter.Fill(dsTables, "Value")
        If dsTables.Tables("Value").Rows.Count > 0 Then
            If dsTables.Tables("Value").Rows(0)(0) IsNot DBNull.Value Then
                GetSingleField = Convert.ToString(dsTables.Tables("Value").Rows(0)(0))
            End If
        End If
        oCmd.Dispose()
        Adapter.Dispose()
        dsTables.Dispose()
    End Function

    ' values 按位置绑定到 SQL 中的 ?：OLE DB binds parameters by position, not by name.
    Private Function NewCommand(ByVal strSql As String, ByVal values() As Object) As OleDbCommand
        Dim oCmd As OleDbCommand = New OleDbCommand(strSql, oConnection)
        ' An empty values array gives a command with no parameters.
        For i As Integer = 0 To values.Length - 1
            ' Only Strings become VarChar, and every other value, including Nothing, is declared
            ' Integer. For example, values ("abc", 5) produce p0 as VarChar and p1 as Integer.
            If TypeOf values(i) Is String Then
                oCmd.Parameters.Add(New OleDbParameter("p" & i, OleDbType.VarChar))
            Else
                oCmd.Parameters.Add(New OleDbParameter("p" & i, OleDbType.Integer))
            End If
            oCmd.Parameters("p" & i).Value = values(i)
        Next
        Return oCmd
    End Function

    Public Function strRandomString() As String
        ' Builds a digit string from the current year down to the millisecond, each part at its
        ' natural width with no separators, so the length of the result varies with the time.
        strRandomString = String.Concat(New String() {   _
                            Now.Year.ToString(),  _
                            Now.Month.ToString(),  _
                            Now.Day.ToString(),  _
                            Now.Hour.ToString(),  _
                            Now.Minute.ToString(),  _
                            Now.Second.ToString(),  _
                            Now.Millisecond.ToString() _
                    })
        Return strRandomString
    End Function

End Class
