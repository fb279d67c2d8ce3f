Imports System.Data.Common

Public MustInherit Class Abs_SQL

    ''' <summary>
    ''' 数据库发生完整转让时,用此调用
    ''' </summary>
    ''' <param name="StrSQL"></param>
    ''' <returns></returns>
    Default Public ReadOnly Property Query(StrSQL As String) As Object
        <DebuggerHidden()>
        Get
            Return Execute(StrSQL)
        End Get
    End Property

    ''' <summary>
    ''' 发生完整事物,用此调用
    ''' </summary>
    ''' <param name="StrSQL"></param>
    ''' <param name="Arg"></param>
    <DebuggerHidden()>
    Public Function Execute(StrSQL As String, ParamArray Arg() As Object) As Object
        Return Execute(String.Format(StrSQL, Arg))
    End Function

    ''' <summary>
    ''' 发生完整事物,用此调用
    ''' </summary>
    ''' <param name="StrSQL"></param>
    <DebuggerHidden()>
    Public MustOverride Function Execute(StrSQL As String) As Object

    ''' <summary>
    ''' 执行SQL,以参数传入字符串
    ''' </summary>
    ''' <param name="StrSQL">SQL</param>
    ''' <param name="Content">需要执行的字符串</param>
    <DebuggerHidden()>
    Public MustOverride Function ExecuteWithString(StrSQL As String, Content As String) As Object

    ''' <summary>
    ''' 执行查询操作
    ''' </summary>
    ''' <param name="StrSQL"></param>
    ''' <returns></returns>
    Public MustOverride Function DoSelect(StrSQL As String) As DbDataReader

    Private LastDbTransaction As DbTransaction

    ''' <summary>
    ''' 将作为一个执行的事物
    ''' </summary>
    Protected CreateDbTransaction As DbTransaction

    ''' <summary>
    ''' 执行SQL
    ''' </summary>
    ''' <param name="conn">连接</param>
    ''' <param name="StrSQL">SQL</param>
    ''' <returns></returns>
    <DebuggerHidden()>
    Protected Function Execute(conn As DbConnection, StrSQL As String) As Object
        SyncLock Me '本方法锁定此类只能同时执行一个方法
            Dim cmd As DbCommand = conn.CreateCommand
            cmd.CommandText = StrSQL
            cmd.Transaction = ActiveTransaction
            cmd.Prepare()
            Return Execute(cmd, StrSQL)
        End SyncLock
    End Function

    '创建事物
    Public MustOverride Function BeginTransaction() As DbTransaction

    ''' <summary>
    ''' The transaction that commands join: CreateDbTransaction, else the last one begun, while it
    ''' is open. One committed or rolled back through its own object has no connection left.
    ''' </summary>
    Private ReadOnly Property ActiveTransaction As DbTransaction
        Get
            Dim Tr = If(CreateDbTransaction, LastDbTransaction)
            Return If(Tr?.Connection Is Nothing, Nothing, Tr)
        End Get
    End Property

    ''' <summary>
    ''' 执行SQL
    ''' </summary>
    ''' <param name="cmd">命令哦亲,不是指令的指令</param>
    ''' <param name="StrSQL">SQL</param>
    ''' <returns></returns>
    <DebuggerHidden()>
    Protected Function Execute(cmd As DbCommand, StrSQL As String) As Object
        Try

            If IsQuery(StrSQL) Then
                Return cmd.ExecuteReader()
            Else
                Return cmd.ExecuteNonQuery
            End If
        Catch ex As Exception
            Throw ex
        Finally
            cmd.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' 检查SQL是否为查询
    ''' </summary>
    ''' <param name="SQL"></param>
    ''' <returns></returns>
    Private Function IsQuery(ByVal SQL As String) As Boolean
        Dim QuoteChar? As Char = Nothing
        Dim Flag As Boolean = True
        Dim Str As New Text.StringBuilder
        For Each Ch As Char In SQL
            If Not QuoteChar.HasValue Then

                If "'".Equals(Ch) OrElse """".Equals(Ch) OrElse "`".Equals(Ch) Then
                    QuoteChar = Ch
                    Flag = False
                End If
            Else
                If QuoteChar.Equals(Ch) Then Flag = Not Flag
            End If

            If Flag Then Str.Append(Ch)
        Next
        Return Str.ToString().ToUpper().Contains("SELECT ")
    End Function

    ''' <summary>
    ''' 获取一张表的数量
    ''' </summary>
    ''' <param name="TableName">表名</param>
    ''' <param name="Where">条件</param>
    ''' <returns></returns>
    <DebuggerHidden()>
    Public Function GetRecordCount(TableName As String, Optional Where As String = Nothing) As Integer
        Dim strWhere = If(Where Is Nothing, "", If(Where.TrimStart.StartsWith("WHERE ", StringComparison.OrdinalIgnoreCase), String.Format(" {0}", Where), String.Format(" WHERE {0}", Where)))
        Dim rd = CType(Execute(String.Format("select count (*) as num from {0}{1};", TableName, strWhere)), DbDataReader)
        rd.Read()
        Dim c = CInt(rd("num"))
        rd.Close()
        Return c
    End Function

    ''' <summary>
    ''' 执行SQL
    ''' </summary>
    ''' <param name="conn">连接</param>
    ''' <param name="p">参数</param>
    ''' <param name="StrSQL">SQL</param>
    ''' <param name="Content">需要执行的字符串</param>
    Public Function ExecuteWithString(conn As DbConnection, p As DbParameter, StrSQL As String, Content As String) As Object
        SyncLock Me
            Dim cmd As DbCommand = conn.CreateCommand
            cmd.CommandText = StrSQL
            cmd.Transaction = ActiveTransaction
            cmd.Prepare()
            p.DbType = DbType.String
            p.Value = Content
            cmd.Parameters.Add(p)
            Return Execute(cmd, StrSQL)
        End SyncLock

    End Function

    ''' <summary>
    ''' 开始事物
    ''' </summary>
    ''' <param name="conn"></param>
    ''' <returns></returns>
    Public Function BeginTransaction(conn As DbConnection) As DbTransaction
        Me.LastDbTransaction = conn.BeginTransaction
        Return Me.LastDbTransaction
    End Function

    ''' <summary>
    ''' 提交事物
    ''' </summary>
    Public Sub CommitLastTransaction()
        Me.LastDbTransaction?.Commit()
        Me.LastDbTransaction = Nothing
    End Sub

    ''' <summary>
    ''' 执行查询操作
    ''' </summary>
    ''' <param name="conn"></param>
    ''' <param name="StrSQL"></param>
    ''' <returns></returns>
    Public Function DoSelect(conn As DbConnection, StrSQL As String) As DbDataReader

        Dim cmd As DbCommand
        cmd = conn.CreateCommand
        cmd.CommandText = StrSQL
        cmd.Transaction = ActiveTransaction

        Try
            Return cmd.ExecuteReader
        Catch ex As Exception
            Throw ex
        Finally
            cmd.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' 进行查询
    ''' </summary>
    ''' <param name="Fields">字段</param>
    ''' <param name="Table">表</param>
    ''' <param name="Where">条件</param>
    ''' <returns></returns>
    Public Function DoSelect(Fields As String, Table As String, Optional Where As String = "") As DbDataReader
        Return DoSelect(String.Format("SELECT {0} FROM {1} {2}", Fields, Table, If(Where = "", "", String.Format(" WHERE {0}", Where))))
    End Function

    ''' <summary>
    ''' 进行查询
    ''' </summary>
    ''' <param name="Fields">字段数组</param>
    ''' <param name="Table">表</param>
    ''' <param name="Where">条件</param>
    ''' <returns></returns>
    Public Function DoSelect(Fields As String(), Table As String, Optional Where As String = "") As DbDataReader
        Dim Str As New Text.StringBuilder
        If Fields Is Nothing OrElse Fields.Length = 0 Then
            Str.Append("*")
        ElseIf Fields.Length = 1 Then
            Str.Append(Fields(0))
        Else
            For I As Int16 = 0 To Fields.Length - 2
                Str.Append(Fields(I) & ",")
            Next
            Str.Append(Fields(Fields.Length - 1))
        End If
        Return DoSelect(Str.ToString(), Table, Where)
    End Function

    ''' <summary>
    ''' 查询
    ''' </summary>
    ''' <param name="Fields">字段集合</param>
    ''' <param name="Table">表</param>
    ''' <param name="Where">条件</param>
    ''' <returns></returns>
    Public Function DoSelect(Fields As List(Of String), Table As String, Optional Where As String = "") As DbDataReader
        Dim Str As New Text.StringBuilder
        If Fields Is Nothing OrElse Fields.Count = 0 Then
            Str.Append("*")
        ElseIf Fields.Count = 1 Then
            Str.Append(Fields(0))
        Else
            For I As Int16 = 0 To Fields.Count - 2
                Str.Append(Fields(I) & ",")
            Next
            Str.Append(Fields(Fields.Count - 1))
        End If
        Return DoSelect(Str.ToString(), Table, Where)
    End Function

    ''' <summary>
    ''' 插入数据
    ''' </summary>
    ''' <param name="conn"></param>
    ''' <param name="StrSQL"></param>
    ''' <returns></returns>
    Public Function DoInsert(conn As DbConnection, StrSQL As String) As DbDataReader
        Return DoSelect(conn, StrSQL)
    End Function

    ''' <summary>
    ''' 删除数据
    ''' </summary>
    ''' <param name="conn"></param>
    ''' <param name="StrSQL"></param>
    ''' <returns></returns>
    Public Function DoDelete(conn As DbConnection, StrSQL As String) As DbDataReader
        Return DoSelect(conn, StrSQL)
    End Function

    ''' <summary>
    ''' 修改数据
    ''' </summary>
    ''' <param name="conn"></param>
    ''' <param name="StrSQL"></param>
    ''' <returns></returns>
    Public Function DoUpdate(conn As DbConnection, StrSQL As String) As DbDataReader
        Return DoSelect(conn, StrSQL)
    End Function

    ''' <summary>
    ''' 查询列数据
    ''' </summary>
    ''' <param name="Table">表名</param>
    ''' <param name="Field">字段名</param>
    ''' <param name="Where">条件</param>
    ''' <returns></returns>
    Public Function SelectColumn(Table As String, Field As String, Optional Where As String = "") As String()
        Dim Result As String()
        Dim rd = DoSelect(Field, Table, Where)
        If rd.Read() Then
            Dim tmpList As New List(Of String)
            Do
                ' A NULL reads as Nothing, as in GetDataReaderValue.
                Dim Value = rd(Field.Replace("[", "").Replace("]", ""))
                tmpList.Add(If(IsDBNull(Value), Nothing, CStr(Value)))
            Loop While rd.Read()
            Result = tmpList.ToArray()
        Else
            Result = {}
        End If
        rd.Close()
        Return Result
    End Function

    ''' <summary>
    ''' 查询每一行调用回调
    ''' </summary>
    ''' <param name="SelectSQL"></param>
    ''' <param name="AdapteRecord"></param>
    Public Sub Adapter(SelectSQL As String, AdapteRecord As AdapteRecord)
        Dim rd = DoSelect(SelectSQL)
        Try
            Adapter(rd, AdapteRecord)
        Finally
            rd.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 将数据集合包装为一个集合,下标从1开始
    ''' </summary>
    ''' <param name="reader"></param>
    ''' <param name="AdapteRecord"></param>
    Public Sub Adapter(reader As DbDataReader, AdapteRecord As AdapteRecord)
        Dim Index As Integer
        While reader.Read()
            Dim Fields = GetDataReaderValue(reader)
            Index += 1
            If AdapteRecord.Invoke(Index, Fields) = False Then Exit While
        End While
    End Sub

    ''' <summary>
    ''' 获取DataReader当前所在的值
    ''' </summary>
    ''' <param name="reader"></param>
    ''' <returns></returns>
    Public Shared Function GetDataReaderValue(reader As DbDataReader) As System.Collections.Specialized.NameValueCollection
        Dim n As Specialized.NameValueCollection
        Dim Nums As Integer = reader.VisibleFieldCount
        n = New Specialized.NameValueCollection(Nums)
        For I As Integer = 0 To Nums - 1
            Dim FieldName As String = reader.GetName(I)
            Dim FieldValue = reader.GetValue(I)
            Dim StrValue As String
            If Not IsDBNull(FieldValue) Then
                StrValue = FieldValue.ToString
            Else
                StrValue = Nothing
            End If
            n.Add(FieldName, StrValue)
        Next
        Return n
    End Function

    ''' <summary>
    ''' 将单引号变为两个引号,用于SQL语句中字符串中包含单引号，而需要保留时提供的服务
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <returns></returns>
    Public Function Replace(Value As String, Optional ByVal c As String = "'") As String
        Return Value.Replace(c, StrDup(2, c))
    End Function

    ''' <summary>
    ''' 查询结果遍历
    ''' </summary>
    ''' <param name="Index">下标,从1开始</param>
    ''' <param name="Reader">字段集合</param>
    ''' <returns>如需提前取消遍历,则返回False</returns>
    Public Delegate Function AdapteRecord(Index As Integer, Reader As Specialized.NameValueCollection) As Boolean

End Class
