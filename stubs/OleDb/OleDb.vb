' Stand-in for the Jet 4.0 OLE DB provider (System.Data.OleDb), which Mono does not implement.
' It holds only the members that the program calls and hands the SQL on to SQLite through
' Mono.Data.Sqlite. The classes stand in the global namespace, so MainClass's
' "Imports System.Data.OleDb" finds them first.

Public Enum OleDbType
    VarChar
    [Integer]
End Enum

Public Class OleDbParameter
    Public ReadOnly ParameterName As String
    Public Property Value As Object

    Public Sub New(ByVal name As String, ByVal dataType As OleDbType)
        ParameterName = name
    End Sub
End Class

Public Class OleDbParameterCollection
    Inherits List(Of OleDbParameter)

    Default Public Overloads ReadOnly Property Item(ByVal name As String) As OleDbParameter
        Get
            Return Find(Function(p) p.ParameterName = name)
        End Get
    End Property
End Class

Public Class OleDbConnection
    Implements IDisposable

    Friend ReadOnly Connection As SqliteConnection

    ''' <summary>
    ''' Only the Data Source of the Jet connection string is used, with "\" read as the path
    ''' separator. SQLite has no database password. A missing file fails to open, as with Jet.
    ''' </summary>
    Public Sub New(ByVal connectionString As String)
        Dim oJet As New Common.DbConnectionStringBuilder
        oJet.ConnectionString = connectionString
        Dim oSqlite As New SqliteConnectionStringBuilder
        oSqlite.DataSource = Convert.ToString(oJet("Data Source")).Replace("\", "/")
        oSqlite.FailIfMissing = True
        Connection = New SqliteConnection(oSqlite.ConnectionString)
    End Sub

    Public Sub Open()
        Connection.Open()
    End Sub

    Public Sub Close()
        Connection.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Connection.Dispose()
    End Sub
End Class

Public Class OleDbCommand
    Implements IDisposable

    Private ReadOnly strText As String
    Private ReadOnly oConnection As OleDbConnection
    Public Property CommandType As CommandType = CommandType.Text
    Public ReadOnly Property Parameters As New OleDbParameterCollection

    Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
        strText = cmdText
        oConnection = connection
    End Sub

    ''' <summary>
    ''' A stored procedure is a saved query, looked up by name in MSysQueries. Parameters are bound
    ''' by position to "?", as OLE DB does.
    ''' </summary>
    Friend Function CreateSqliteCommand() As SqliteCommand
        Dim strSql As String
        If CommandType = CommandType.StoredProcedure Then
            Using oFind As New SqliteCommand("Select SQL from MSysQueries where Name=?", oConnection.Connection)
                oFind.Parameters.Add(New SqliteParameter With {.Value = strText})
                strSql = Convert.ToString(oFind.ExecuteScalar())
            End Using
        Else
            strSql = JetToSqlite(strText)
        End If
        Dim oCmd As New SqliteCommand(strSql, oConnection.Connection)
        For Each p As OleDbParameter In Parameters
            oCmd.Parameters.Add(New SqliteParameter With {.Value = p.Value})
        Next
        Return oCmd
    End Function

    ''' <summary>
    ''' Rewrites, outside string literals only, the Jet SQL that SQLite reads differently:
    ''' "Select top N ..." becomes "... LIMIT N", a "+" next to a string literal joins text as "||",
    ''' and CStr(x) becomes CAST(x AS TEXT).
    ''' </summary>
    Friend Shared Function JetToSqlite(ByVal strSql As String) As String
        ' Even items are SQL, odd items the string literals between them.
        Dim parts As String() = Regex.Split(strSql, "('(?:[^']|'')*')")
        Dim strLimit As String = ""
        Dim m As Match = Regex.Match(parts(0), "^\s*Select\s+top\s+(\d+)\s+", RegexOptions.IgnoreCase)
        If m.Success Then
            strLimit = " LIMIT " & m.Groups(1).Value
            parts(0) = "Select " & parts(0).Substring(m.Length)
        End If
        For i As Integer = 0 To parts.Length - 1 Step 2
            parts(i) = Regex.Replace(parts(i), "\bCStr\(([^()]*)\)", "CAST($1 AS TEXT)", RegexOptions.IgnoreCase)
            If i > 0 Then parts(i) = Regex.Replace(parts(i), "^(\s*)\+", "$1||")
            If i < parts.Length - 1 Then parts(i) = Regex.Replace(parts(i), "\+(\s*)$", "||$1")
        Next
        Return String.Concat(parts) & strLimit
    End Function

    Public Function ExecuteNonQuery() As Integer
        Using oCmd As SqliteCommand = CreateSqliteCommand()
            Return oCmd.ExecuteNonQuery()
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class

Public Class OleDbDataAdapter
    Implements IDisposable

    Private ReadOnly oCommand As OleDbCommand

    Public Sub New(ByVal selectCommand As OleDbCommand)
        oCommand = selectCommand
    End Sub

    Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
        Using oCmd As SqliteCommand = oCommand.CreateSqliteCommand(), oAdapter As New SqliteDataAdapter(oCmd)
            Return oAdapter.Fill(dataSet, srcTable)
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
