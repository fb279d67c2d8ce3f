Imports System.Collections.Specialized

Public Class AbsSQLTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with a fresh in-memory table
    ''' t that has no rows.
    ''' </summary>
    Private ReadOnly Db As New SqliteSQL()

    ''' <summary>
    ''' Adds three rows, which SQLite numbers 1, 2 and 3. Row b has a NULL note. The first insert
    ''' goes through the formatting overload.
    ''' </summary>
    Private Sub Fill()
        Db.Execute("insert into t (name, note) values ('{0}', '{1}')", "a", "x")
        Db.Execute("insert into t (name, note) values ('b', NULL)")
        Db.Execute("insert into t (name, note) values ('c', 'z')")
    End Sub

    ''' <summary>
    ''' Collects one field from every row as a string, then closes the reader before returning it.
    ''' </summary>
    Private Shared Function ReadAll(rd As DbDataReader, Field As String) As String()
        Dim L As New List(Of String)
        While rd.Read()
            L.Add(CStr(rd(Field)))
        End While
        rd.Close()
        Return L.ToArray()
    End Function

    <Fact>
    Public Sub Query_ReturnsCountForNonQueryAndReaderForQuery()
        Fill()
        ' The update text contains "select" inside a quoted value, yet the default member still
        ' returns the affected-row count. Rows 2 and 3 match id > 1, so the count is 2.
        Assert.Equal(2, Db("update t set note = 'select x' where id > 1"))
        ' A select comes back as a reader. TryCast gives Nothing if it is not one.
        Dim rd = TryCast(Db("select name from t order by id"), DbDataReader)
        Assert.Equal({"a", "b", "c"}, ReadAll(rd, "name"))
        Assert.Equal({"select x", "select x"}, ReadAll(Db.DoSelect("select note from t where id > 1"), "note"))
    End Sub

    <Fact>
    Public Sub Execute_FormatsArgumentsFirst()
        ' The arguments are formatted in before the SQL runs: '{0}{1}' with "n" and 7 becomes
        ' 'n7', one row.
        Assert.Equal(1, Db.Execute("insert into t (name) values ('{0}{1}')", "n", 7))
        Assert.Equal({"n7"}, Db.Names())
    End Sub

    <Fact>
    Public Sub ExecuteWithString_KeepsQuotesAsTheyAre()
        ' A single quote, double quotes, a comment marker and a semicolon. Bound as @content, the
        ' text is stored exactly as given.
        Dim Text = "it's ""quoted"" -- ; select 1"
        Assert.Equal(1, Db.ExecuteWithString("insert into t (name) values (@content)", Text))
        Assert.Equal({Text}, Db.Names())
    End Sub

    <Fact>
    Public Sub Transaction_StatementsRunInsideAndCommitKeepsRows()
        Dim Tr = Db.BeginTransaction()
        Db.Execute("insert into t (name) values ('in')")
        Db.Execute("insert into t (name) values ('tx')")
        ' Commits the transaction from BeginTransaction without needing Tr itself. The test then
        ' expects Tr to have no Connection left.
        Db.CommitLastTransaction()
        Assert.Equal({"in", "tx"}, Db.Names())
        Assert.Null(Tr.Connection)
    End Sub

    <Fact>
    Public Sub Transaction_RolledBackLeavesNoRows()
        Dim Tr = Db.BeginTransaction()
        Db.Execute("insert into t (name) values ('gone')")
        ' Rolling back through the returned object discards the insert. Later statements run
        ' outside any transaction.
        Tr.Rollback()
        Assert.Empty(Db.Names())
        Db.Execute("insert into t (name) values ('after')")
        Assert.Equal({"after"}, Db.Names())
    End Sub

    <Fact>
    Public Sub DoSelect_ByFieldStringArrayAndList()
        Fill()
        Assert.Equal({"b"}, ReadAll(Db.DoSelect("name", "t", "id = 2"), "name"))
        Assert.Equal({"a", "b", "c"}, ReadAll(Db.DoSelect("name", "t"), "name"))
        Assert.Equal({"c"}, ReadAll(Db.DoSelect(New String() {"id", "name"}, "t", "note = 'z'"), "name"))
        ' A Nothing or empty field array still returns the name column.
        Assert.Equal({"a", "b", "c"}, ReadAll(Db.DoSelect(CType(Nothing, String()), "t"), "name"))
        Assert.Equal({"a"}, ReadAll(Db.DoSelect(New String() {}, "t", "id = 1"), "name"))
        Assert.Equal({"a"}, ReadAll(Db.DoSelect(New List(Of String) From {"name", "note", "id"}, "t", "note = 'x'"), "name"))
        ' An empty list behaves like an empty array. Only row b has a NULL note.
        Assert.Equal({"b"}, ReadAll(Db.DoSelect(New List(Of String), "t", "note is null"), "name"))
    End Sub

    <Fact>
    Public Sub GetRecordCount_WithoutWhereBareConditionAndWhereClause()
        Fill()
        Assert.Equal(3, Db.GetRecordCount("t"))
        Assert.Equal(2, Db.GetRecordCount("t", "id > 1"))
        ' A condition that already starts with "where", even after leading spaces, is accepted
        ' like the bare form.
        Assert.Equal(1, Db.GetRecordCount("t", "  where name = 'a'"))
    End Sub

    <Fact>
    Public Sub SelectColumn_ReadsBracketedFieldAndGivesEmptyArrayForNoRows()
        Fill()
        ' A bracketed field name is read the same as a plain one. Rows a and c have notes.
        Assert.Equal({"a", "c"}, Db.SelectColumn("t", "[name]", "note is not null"))
        ' No matching rows gives an empty array, not Nothing.
        Assert.Empty(Db.SelectColumn("t", "name", "id = 99"))
        ' A NULL value comes back as Nothing in its slot.
        Assert.Equal({"x", Nothing, "z"}, Db.SelectColumn("t", "note"))
    End Sub

    <Fact>
    Public Sub Adapter_CallsBackPerRowFromOneAndStopsOnFalse()
        Fill()
        Dim Seen As New List(Of String)
        ' Rows are numbered from 1. Index 1 returns True and continues; index 2 returns False, so
        ' row c is never passed.
        Db.Adapter("select name, note from t order by id",
                   Function(Index As Integer, Row As NameValueCollection)
                       ' A NULL note reaches the callback as Nothing, hence the If fallback.
                       Seen.Add(Index & ":" & Row("name") & ":" & If(Row("note"), "<null>"))
                       Return Index < 2
                   End Function)
        Assert.Equal({"1:a:x", "2:b:<null>"}, Seen)
    End Sub

    <Fact>
    Public Sub Replace_DoublesTheQuoteOrTheGivenCharacter()
        ' By default the single quote is doubled. With a character given, that character is
        ' doubled instead.
        Assert.Equal("it''s", Db.Replace("it's"))
        Assert.Equal("a%%b", Db.Replace("a%b", "%"))
        ' The doubled quote lets the value sit inside a literal, and it reads back with one quote.
        Db.Execute("insert into t (name) values ('" & Db.Replace("o'neil") & "')")
        Assert.Equal({"o'neil"}, Db.Names())
    End Sub

    <Fact>
    Public Sub DoInsertDeleteUpdate_RunTheSqlOnTheConnection()
        ' Each helper returns a reader whose RecordsAffected reports the change. The table holds
        ' one row throughout, so each count is 1.
        Dim rd = Db.DoInsert(Db.Conn, "insert into t (name) values ('new')")
        Assert.Equal(1, rd.RecordsAffected)
        rd.Close()
        rd = Db.DoUpdate(Db.Conn, "update t set name = 'upd'")
        Assert.Equal(1, rd.RecordsAffected)
        rd.Close()
        Assert.Equal({"upd"}, Db.Names())
        rd = Db.DoDelete(Db.Conn, "delete from t")
        Assert.Equal(1, rd.RecordsAffected)
        rd.Close()
        Assert.Empty(Db.Names())
    End Sub
End Class
