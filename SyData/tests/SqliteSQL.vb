''' <summary>
''' A caller's Abs_SQL over an in-memory SQLite database: it overrides only what Abs_SQL leaves to
''' the caller, through Abs_SQL's own helpers that take a connection.
''' </summary>
Public Class SqliteSQL
    Inherits Abs_SQL
    Public ReadOnly Conn As New SqliteConnection("Data Source=:memory:")
    Public Sub New()
        Conn.Open()
        Execute("create table t (id integer primary key, name text, note text)")
    End Sub
    Public Overrides Function Execute(StrSQL As String) As Object
        Return Execute(Conn, StrSQL)
    End Function
    Public Overrides Function ExecuteWithString(StrSQL As String, Content As String) As Object
        Return ExecuteWithString(Conn, New SqliteParameter("@content"), StrSQL, Content)
    End Function
    Public Overrides Function DoSelect(StrSQL As String) As DbDataReader
        Return DoSelect(Conn, StrSQL)
    End Function
    Public Overrides Function BeginTransaction() As DbTransaction
        Return BeginTransaction(Conn)
    End Function
    Public Function Names(Optional Where As String = "") As String()
        Return SelectColumn("t", "name", Where)
    End Function
End Class
