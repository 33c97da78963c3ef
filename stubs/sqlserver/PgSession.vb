' SQL Server stand-in: the PostgreSQL side of one client connection. Runs the translated statements,
' keeps the session's database and transaction, and gives T-SQL's own statements (USE, CREATE/DROP DATABASE,
' BACKUP, RESTORE, DBCC CHECKIDENT, SET IDENTITY_INSERT, BEGIN/COMMIT/ROLLBACK) their meaning here.
Imports System.Data
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Npgsql

''' <summary>SQL Server type a result column is sent as.</summary>
Friend Enum ColKind
    Bit
    Int2
    Int4
    Int8
    Dec
    Flt4
    Flt8
    DateTime
    DateOnly
    Guid
    Str
    Bin
End Enum

Friend Class PgColumn
    Public Name As String
    Public Kind As ColKind
    Public Scale As Integer
    Public [Long] As Boolean
End Class

''' <summary>The outcome of one statement: a result set, a row count, an env change or an error.</summary>
Friend Class PgResult
    Public Columns As List(Of PgColumn)
    Public Rows As New List(Of Object())
    Public Count As Long = -1
    Public CurCmd As Integer = 0
    Public EnvChange As Integer = 0
    Public NewDatabase As String
    Public OldDatabase As String
    Public ErrorNumber As Integer = 0
    Public ErrorText As String

    Public Shared Function Failure(ByVal number As Integer, ByVal text As String) As PgResult
        Return New PgResult With {.ErrorNumber = number, .ErrorText = text}
    End Function
End Class

''' <summary>A numeric value too large for a decimal, in a result set with these columns.</summary>
Friend Class NumericOverflow
    Inherits Exception
    Public Columns As List(Of PgColumn)
End Class

Friend Class PgSession
    Private Shared m_Prepared As New HashSet(Of String)
    Private Shared m_Prelude As String

    Private m_Conn As NpgsqlConnection
    Private m_Database As String
    Private m_InTran As Boolean
    Private m_IdentityInsert As New HashSet(Of String)
    Private m_Translator As New SqlTranslator

    ' ------------------------------------------------------------------ cluster

    Private Shared Function ConnString(ByVal pgDatabase As String) As String
        Dim l_Builder As New NpgsqlConnectionStringBuilder With {.Host = g_PgHost, .Port = g_PgPort, .Username = g_PgUser, .Database = pgDatabase,
            .Pooling = False, .Enlist = False, .SearchPath = "public,tsql,pg_catalog", .CommandTimeout = 0}
        Return l_Builder.ConnectionString
    End Function

    ''' <summary>PostgreSQL name of a SQL Server database (names are case-insensitive there).</summary>
    Private Shared Function PgDb(ByVal name As String) As String
        Return SqlTranslator.AsciiLower(name)
    End Function

    Private Shared Function Quote(ByVal name As String) As String
        Return """" & name.Replace("""", """""") & """"
    End Function

    Private Shared Function Scalar(ByVal conn As NpgsqlConnection, ByVal sql As String, ParamArray args As Object()) As Object
        Using cmd As New NpgsqlCommand(sql, conn)
            For i As Integer = 0 To args.Length - 1
                cmd.Parameters.AddWithValue("a" & i, args(i))
            Next
            Dim v As Object = cmd.ExecuteScalar()
            Return If(v Is DBNull.Value, Nothing, v)
        End Using
    End Function

    ''' <summary>Installs the prelude into template1 (so new databases carry it) and makes database master.</summary>
    Public Shared Sub InitCluster()
        Using l_Reader As New StreamReader(GetType(PgSession).Assembly.GetManifestResourceStream("SqlServerStub.prelude.sql"))
            m_Prelude = l_Reader.ReadToEnd()
        End Using
        EnsurePrelude("template1")
        Using c As New NpgsqlConnection(ConnString("postgres"))
            c.Open()
            If Scalar(c, "SELECT 1 FROM pg_database WHERE datname = 'master'") Is Nothing Then Scalar(c, "CREATE DATABASE master")
        End Using
        EnsurePrelude("master")
    End Sub

    ''' <summary>Installs the T-SQL prelude (schema tsql) into a database that lacks it.</summary>
    Private Shared Sub EnsurePrelude(ByVal pgDatabase As String)
        SyncLock m_Prepared
            If m_Prepared.Contains(pgDatabase) Then Return
            Using c As New NpgsqlConnection(ConnString(pgDatabase))
                c.Open()
                Dim l_Version As String = BitConverter.ToString(Security.Cryptography.MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(m_Prelude))).Replace("-", "")
                Dim l_Installed As Object = Scalar(c, "SELECT coalesce(obj_description(oid, 'pg_namespace'), '') FROM pg_namespace WHERE nspname = 'tsql'")
                If l_Installed Is Nothing OrElse CStr(l_Installed) <> l_Version Then
                    Using cmd As New NpgsqlCommand(If(l_Installed Is Nothing, "", "DROP SCHEMA tsql CASCADE; ") & m_Prelude & "; COMMENT ON SCHEMA tsql IS '" & l_Version & "'", c)
                        cmd.ExecuteNonQuery()
                    End Using
                End If
            End Using
            m_Prepared.Add(pgDatabase)
        End SyncLock
    End Sub

    Private Shared Sub Forget(ByVal pgDatabase As String)
        SyncLock m_Prepared
            m_Prepared.Remove(pgDatabase)
        End SyncLock
    End Sub

    ' ------------------------------------------------------------------ session

    ''' <summary>Connects to the SQL Server database name (fails when it does not exist).</summary>
    Public Sub Open(ByVal database As String)
        Dim l_Conn As New NpgsqlConnection(ConnString(PgDb(database)))
        Try
            l_Conn.Open()
        Catch ex As PostgresException When ex.SqlState = "3D000"
            l_Conn.Dispose()
            Throw New TSqlException(911, "Database '" & database & "' does not exist. Make sure that the name is entered correctly.")
        End Try
        EnsurePrelude(PgDb(database))
        If m_Conn IsNot Nothing Then m_Conn.Dispose()
        m_Conn = l_Conn
        m_Database = database
        m_InTran = False
    End Sub

    Public Sub Close()
        If m_Conn IsNot Nothing Then m_Conn.Dispose()
        m_Conn = Nothing
    End Sub

    ''' <summary>A pooled client connection starts again: no transaction, the login's database.</summary>
    Public Sub Reset(ByVal loginDatabase As String)
        m_IdentityInsert.Clear()
        If m_InTran Then
            Try
                RollbackTran()
            Catch
                m_InTran = False
            End Try
        End If
        If Not String.Equals(m_Database, loginDatabase, StringComparison.OrdinalIgnoreCase) OrElse m_Conn.FullState <> ConnectionState.Open Then Open(loginDatabase)
    End Sub

    Private Sub Run(ByVal sql As String)
        Using cmd As New NpgsqlCommand(sql, m_Conn)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub BeginTran()
        Run("BEGIN ISOLATION LEVEL READ COMMITTED")
        m_InTran = True
    End Sub

    Public Sub CommitTran()
        If Not m_InTran Then Throw New TSqlException(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        m_InTran = False
        Run("COMMIT")
    End Sub

    Public Sub RollbackTran()
        If Not m_InTran Then Throw New TSqlException(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.")
        m_InTran = False
        Run("ROLLBACK")
    End Sub

    Public Sub SaveTran(ByVal name As String)
        Run("SAVEPOINT " & Quote(name))
    End Sub

    Public Sub RollbackTo(ByVal name As String)
        Run("ROLLBACK TO SAVEPOINT " & Quote(name))
    End Sub

    ' ------------------------------------------------------------------ statements

    ''' <summary>Runs a T-SQL batch statement by statement; stops at the first error.</summary>
    Public Function Execute(ByVal sql As String, ByVal params As List(Of TdsParam)) As List(Of PgResult)
        Dim l_Results As New List(Of PgResult)
        LogLine("T-SQL: " & sql)
        Try
            If m_Conn Is Nothing OrElse m_Conn.FullState <> ConnectionState.Open Then Open(m_Database)
            For Each l_Statement As List(Of SqlToken) In SqlTranslator.SplitStatements(SqlTranslator.Lex(sql))
                Try
                    l_Results.Add(ExecuteStatement(l_Statement, params))
                Catch ex As Exception When Not m_InTran AndAlso IsLostConnection(ex)
                    ' the PostgreSQL session was ended under us (e.g. by a RESTORE of this database): once more on a new one
                    Open(m_Database)
                    l_Results.Add(ExecuteStatement(l_Statement, params))
                End Try
            Next
        Catch ex As Exception
            l_Results.Add(ToFailure(ex))
        End Try
        Return l_Results
    End Function

    Private Function IsLostConnection(ByVal ex As Exception) As Boolean
        If TypeOf ex Is PostgresException Then Return DirectCast(ex, PostgresException).SqlState = "57P01"
        Return TypeOf ex Is NpgsqlException OrElse m_Conn.FullState <> ConnectionState.Open
    End Function

    ''' <summary>A SQL Server error for an exception (PostgreSQL's text, SQL Server's number).</summary>
    Private Shared Function ToFailure(ByVal ex As Exception) As PgResult
        If TypeOf ex Is TSqlException Then Return PgResult.Failure(DirectCast(ex, TSqlException).Number, ex.Message)
        Dim pg As PostgresException = TryCast(ex, PostgresException)
        If pg Is Nothing Then
            LogLine(ex.ToString())
            Return PgResult.Failure(50000, ex.Message)
        End If
        Dim l_Number As Integer
        Select Case pg.SqlState
            Case "23505" : l_Number = 2627
            Case "23503" : l_Number = 547
            Case "23502" : l_Number = 515
            Case "42P01" : l_Number = 208
            Case "42703" : l_Number = 207
            Case "42601" : l_Number = 102
            Case "22001" : l_Number = 8152
            Case "22P02", "22007", "22008" : l_Number = 245
            Case "22003" : l_Number = 8115
            Case "22012" : l_Number = 8134
            Case "42P04" : l_Number = 1801
            Case "3D000" : l_Number = 911
            Case "40P01" : l_Number = 1205
            ' Every other PostgreSQL state becomes 50000, the number SQL Server gives a RAISERROR
            ' message that has no number of its own.
            Case Else : l_Number = 50000
        End Select
        Return PgResult.Failure(l_Number, pg.MessageText & If(pg.Detail IsNot Nothing, " (" & pg.Detail & ")", ""))
    End Function

    Private Function ExecuteStatement(ByVal tokens As List(Of SqlToken), ByVal params As List(Of TdsParam)) As PgResult
        Dim l_First As String = tokens(0).Up
        Dim l_Second As String = If(tokens.Count > 1, tokens(1).Up, "")
        Select Case l_First
            Case "SELECT", "INSERT", "UPDATE", "DELETE", "WITH", "TRUNCATE", "("
                Return Query(tokens, params)
            Case "CREATE", "ALTER", "DROP"
                If l_Second = "DATABASE" Then Return DatabaseStatement(l_First, tokens)
                Return Query(tokens, params)
            Case "USE"
                Dim l_Old As String = m_Database
                If m_InTran Then Throw New TSqlException(574, "The stand-in cannot change the database inside a transaction.")
                Open(tokens(1).Text)
                Return New PgResult With {.EnvChange = 1, .NewDatabase = tokens(1).Text, .OldDatabase = l_Old}
            Case "SET"
                If l_Second = "IDENTITY_INSERT" Then
                    Dim l_Table As String = TableName(tokens, 2)
                    If tokens(tokens.Count - 1).IsWord("ON") Then
                        ' Many tables can be ON at once here, while SQL Server allows
                        ' IDENTITY_INSERT ON for only one table per session and raises error 8107
                        ' for a second.
                        m_IdentityInsert.Add(l_Table)
                    Else
                        m_IdentityInsert.Remove(l_Table)
                        SyncIdentity(l_Table)
                    End If
                ElseIf tokens.Count > 1 AndAlso tokens(1).Kind = TokKind.Var Then
                    Throw New TSqlException(137, "Variables are not supported by the stand-in.")
                End If
                ' Any other SET option, such as SET NOCOUNT ON or SET DATEFORMAT, is accepted and
                ' has no effect here, while SQL Server applies it to the session.
                Return New PgResult
            Case "DBCC"
                ' Any DBCC command but CHECKIDENT succeeds and does nothing here, while SQL Server
                ' runs it (DBCC CHECKDB, for example, checks the database).
                If l_Second = "CHECKIDENT" Then CheckIdent(tokens)
                Return New PgResult
            Case "BACKUP"
                Return Backup(tokens, params)
            Case "RESTORE"
                Return Restore(tokens, params)
            Case "BEGIN"
                ' Nested BEGIN TRAN differs from SQL Server: PostgreSQL only warns that a
                ' transaction is already in progress, so the first COMMIT ends everything, where
                ' SQL Server counts the levels in @@TRANCOUNT and commits only at the outermost.
                ' BEGIN followed by any other word (BEGIN ... END, BEGIN TRY) falls through to
                ' error 156 below.
                If l_Second = "TRAN" OrElse l_Second = "TRANSACTION" OrElse l_Second = "" Then
                    BeginTran()
                    Return New PgResult With {.EnvChange = 8}
                End If
            Case "COMMIT"
                CommitTran()
                Return New PgResult With {.EnvChange = 9}
            Case "ROLLBACK"
                ' Any ROLLBACK with a name is taken as a savepoint here. In SQL Server, ROLLBACK
                ' TRANSACTION with the name given to BEGIN TRANSACTION rolls the whole transaction
                ' back, but here that name reaches PostgreSQL as an unknown savepoint and the
                ' statement fails.
                If tokens.Count > 2 Then
                    RollbackTo(tokens(2).Text)
                    Return New PgResult
                End If
                RollbackTran()
                Return New PgResult With {.EnvChange = 10}
            Case "SAVE"
                SaveTran(tokens(2).Text)
                Return New PgResult
            ' PRINT sends nothing back here, while SQL Server returns its text to the client as an
            ' informational message.
            Case "PRINT"
                Return New PgResult
        End Select
        Throw New TSqlException(156, "The stand-in does not support the statement '" & tokens(0).Text & " " & l_Second & "'.")
    End Function

    ''' <summary>The table name at tokens(index), without dbo.: lower case.</summary>
    Private Shared Function TableName(ByVal tokens As List(Of SqlToken), ByVal index As Integer) As String
        Dim l_Name As String = tokens(index).Text
        While index + 2 < tokens.Count AndAlso tokens(index + 1).IsOp(".") AndAlso tokens(index + 2).IsName
            index += 2
            l_Name = tokens(index).Text
        End While
        Return SqlTranslator.AsciiLower(l_Name)
    End Function

    ''' <summary>SELECT/INSERT/UPDATE/DELETE/DDL: translated and run on PostgreSQL, with typed results.</summary>
    Private Function Query(ByVal tokens As List(Of SqlToken), ByVal params As List(Of TdsParam)) As PgResult
        Dim l_Sql As String = m_Translator.Translate(tokens)
        LogLine("  pg: " & l_Sql)
        Dim l_Result As New PgResult
        Select Case tokens(0).Up
            Case "SELECT", "WITH" : l_Result.CurCmd = &HC1
            Case "INSERT" : l_Result.CurCmd = &HC3
            Case "DELETE" : l_Result.CurCmd = &HC4
            Case "UPDATE" : l_Result.CurCmd = &HC5
        End Select
        ' names as the statement wrote them
        ' (a column that is only a function's result has no name, as in SQL Server)
        Dim l_Names As New Dictionary(Of String, String)
        For Each l_Function As String In {"case", "coalesce", "localtimestamp", "int4", "numeric", "bool", "text", "varchar", "timestamp", "count", "chr"}
            l_Names(l_Function) = ""
        Next
        For k As Integer = 0 To tokens.Count - 1
            Dim t As SqlToken = tokens(k)
            If Not t.IsName OrElse t.IsWord("CASE") Then Continue For
            Dim l_Lower As String = SqlTranslator.AsciiLower(t.Text)
            If k + 1 < tokens.Count AndAlso tokens(k + 1).IsOp("(") AndAlso t.Kind = TokKind.Word Then
                If Not l_Names.ContainsKey(l_Lower) Then l_Names(l_Lower) = ""
            ElseIf Not l_Names.ContainsKey(l_Lower) OrElse l_Names(l_Lower) = "" Then
                l_Names(l_Lower) = t.Text
            End If
        Next
        Try
            RunQuery(l_Sql, params, l_Result, l_Names)
        Catch ex As NumericOverflow
            ' a value with more digits than a decimal holds (e.g. a product of two decimal(25,10)): the query once
            ' more with those columns rounded, as SQL Server keeps fewer decimals there
            Dim l_Cols As New List(Of String)
            Dim l_Outer As New List(Of String)
            For k As Integer = 0 To ex.Columns.Count - 1
                l_Cols.Add("c" & k)
                l_Outer.Add(If(ex.Columns(k).Kind = ColKind.Dec, "round(c" & k & ", 6) AS c" & k, "c" & k))
            Next
            l_Result.Columns = Nothing
            l_Result.Rows.Clear()
            RunQuery("SELECT " & String.Join(", ", l_Outer) & " FROM (" & l_Sql & ") tds_q(" & String.Join(", ", l_Cols) & ")", params, l_Result, l_Names)
            For k As Integer = 0 To ex.Columns.Count - 1
                l_Result.Columns(k).Name = ex.Columns(k).Name
            Next
        End Try
        If tokens(0).IsWord("INSERT") AndAlso m_IdentityInsert.Count > 0 Then
            Dim l_Table As String = TableName(tokens, If(tokens(1).IsWord("INTO"), 2, 1))
            If m_IdentityInsert.Contains(l_Table) Then SyncIdentity(l_Table)
        End If
        Return l_Result
    End Function

    ''' <summary>Runs one PostgreSQL statement (inside a savepoint in a transaction) and reads its rows or count.</summary>
    Private Sub RunQuery(ByVal text As String, ByVal params As List(Of TdsParam), ByVal result As PgResult, ByVal names As Dictionary(Of String, String))
        Dim l_Sql As String = text
        If m_InTran Then l_Sql = "SAVEPOINT tds_statement; " & l_Sql & "; RELEASE SAVEPOINT tds_statement"
        Try
            Using cmd As New NpgsqlCommand(l_Sql, m_Conn)
                For Each p As TdsParam In params
                    If Regex.IsMatch(l_Sql, Regex.Escape(p.Name) & "(?![\w@#$])", RegexOptions.IgnoreCase) Then
                        Dim l_Param As New NpgsqlParameter(p.Name, p.PgType)
                        l_Param.Value = If(p.Value, DBNull.Value)
                        cmd.Parameters.Add(l_Param)
                    End If
                Next
                Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                    Do
                        If rdr.FieldCount > 0 AndAlso result.Columns Is Nothing Then ReadRows(rdr, result, names)
                    Loop While rdr.NextResult()
                    If result.Columns Is Nothing Then
                        If result.CurCmd <> 0 Then result.Count = Math.Max(rdr.RecordsAffected, 0)
                    Else
                        result.Count = result.Rows.Count
                    End If
                End Using
            End Using
        Catch ex As Exception
            If m_InTran AndAlso m_Conn.FullState = ConnectionState.Open Then
                Try
                    Run("ROLLBACK TO SAVEPOINT tds_statement")
                Catch
                End Try
            End If
            Throw
        End Try
    End Sub

    ''' <summary>Reads a result set, typing each column as the SQL Server type of its PostgreSQL type.</summary>
    Private Shared Sub ReadRows(ByVal rdr As NpgsqlDataReader, ByVal result As PgResult, ByVal names As Dictionary(Of String, String))
        Dim n As Integer = rdr.FieldCount
        result.Columns = New List(Of PgColumn)
        For i As Integer = 0 To n - 1
            Dim c As New PgColumn
            c.Name = rdr.GetName(i)
            If c.Name = "?column?" Then c.Name = ""
            If names.ContainsKey(c.Name) Then c.Name = names(c.Name)
            Dim l_Type As Type = rdr.GetFieldType(i)
            If l_Type Is GetType(Boolean) Then
                c.Kind = ColKind.Bit
            ElseIf l_Type Is GetType(Short) Then
                c.Kind = ColKind.Int2
            ElseIf l_Type Is GetType(Integer) Then
                c.Kind = ColKind.Int4
            ElseIf l_Type Is GetType(Long) Then
                c.Kind = ColKind.Int8
            ElseIf l_Type Is GetType(Decimal) Then
                c.Kind = ColKind.Dec
            ElseIf l_Type Is GetType(Single) Then
                c.Kind = ColKind.Flt4
            ElseIf l_Type Is GetType(Double) Then
                c.Kind = ColKind.Flt8
            ElseIf l_Type Is GetType(DateTime) Then
                c.Kind = If(rdr.GetDataTypeName(i) = "date", ColKind.DateOnly, ColKind.DateTime)
            ElseIf l_Type Is GetType(Guid) Then
                c.Kind = ColKind.Guid
            ElseIf l_Type Is GetType(Byte()) Then
                c.Kind = ColKind.Bin
            Else
                c.Kind = ColKind.Str
            End If
            result.Columns.Add(c)
        Next
        While rdr.Read()
            Dim l_Row(n - 1) As Object
            For i As Integer = 0 To n - 1
                If rdr.IsDBNull(i) Then Continue For
                Dim c As PgColumn = result.Columns(i)
                Dim v As Object
                Try
                    v = rdr.GetValue(i)
                Catch ex As OverflowException When c.Kind = ColKind.Dec
                    Throw New NumericOverflow With {.Columns = result.Columns}
                End Try
                Select Case c.Kind
                    Case ColKind.Dec
                        c.Scale = Math.Max(c.Scale, (Decimal.GetBits(CDec(v))(3) >> 16) And &HFF)
                    Case ColKind.Str
                        If TypeOf v Is DateTime Then
                            v = CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff")
                        ElseIf TypeOf v Is IFormattable Then
                            v = DirectCast(v, IFormattable).ToString(Nothing, Globalization.CultureInfo.InvariantCulture)
                        Else
                            v = v.ToString()
                        End If
                        If CStr(v).Length > 4000 Then c.Long = True
                    Case ColKind.Bin
                        If DirectCast(v, Byte()).Length > 8000 Then c.Long = True
                End Select
                l_Row(i) = v
            Next
            result.Rows.Add(l_Row)
        End While
    End Sub

    ' ------------------------------------------------------------------ identity

    ''' <summary>The sequence behind a table's identity column (its DEFAULT nextval(...)), and the column.</summary>
    Private Function IdentityOf(ByVal table As String, ByRef column As String) As String
        Using cmd As New NpgsqlCommand("SELECT column_name, column_default FROM information_schema.columns " &
                                       "WHERE table_schema = 'public' AND table_name = @t AND column_default LIKE 'nextval(%'", m_Conn)
            cmd.Parameters.AddWithValue("t", table)
            Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                If Not rdr.Read() Then Throw New TSqlException(7997, "'" & table & "' does not contain an identity column.")
                column = rdr.GetString(0)
                Return Regex.Match(rdr.GetString(1), "nextval\('([^']+)'").Groups(1).Value
            End Using
        End Using
    End Function

    ''' <summary>After rows were inserted with their own IDs: the sequence goes on after the highest.</summary>
    Private Sub SyncIdentity(ByVal table As String)
        Dim l_Column As String = Nothing
        Dim l_Seq As String = IdentityOf(table, l_Column)
        Dim l_Max As Object = Scalar(m_Conn, "SELECT max(" & SqlTranslator.PgName(l_Column) & ") FROM " & SqlTranslator.PgName(table))
        If l_Max Is Nothing Then Return
        Dim l_Row As Object() = Row("SELECT last_value, is_called FROM " & l_Seq)
        Dim l_Next As Decimal = CDec(l_Row(0)) + If(CBool(l_Row(1)), 1D, 0D)
        If CDec(l_Max) >= l_Next Then Scalar(m_Conn, "SELECT setval('" & l_Seq.Replace("'", "''") & "', " & CDec(l_Max).ToString(Globalization.CultureInfo.InvariantCulture) & ")")
    End Sub

    Private Function Row(ByVal sql As String) As Object()
        Using cmd As New NpgsqlCommand(sql, m_Conn)
            Using rdr As NpgsqlDataReader = cmd.ExecuteReader()
                rdr.Read()
                Dim l_Row(rdr.FieldCount - 1) As Object
                rdr.GetValues(l_Row)
                Return l_Row
            End Using
        End Using
    End Function

    ''' <summary>DBCC CHECKIDENT(table [, RESEED [, n]]): the next ID becomes n + 1, or n on a table that never had a row.</summary>
    Private Sub CheckIdent(ByVal tokens As List(Of SqlToken))
        Dim l_Args As New List(Of String)
        Dim l_Current As New StringBuilder
        For i As Integer = tokens.FindIndex(Function(x) x.IsOp("(")) + 1 To tokens.Count - 1
            Dim t As SqlToken = tokens(i)
            If t.IsOp(")") Then Exit For
            If t.IsOp(",") Then
                l_Args.Add(l_Current.ToString())
                l_Current.Clear()
            ElseIf t.IsOp(".") Then
                l_Current.Clear()
            ElseIf t.Kind = TokKind.Str OrElse t.Kind = TokKind.NStr Then
                l_Current.Append(t.Text.Trim("'"c))
            Else
                l_Current.Append(t.Text)
            End If
        Next
        l_Args.Add(l_Current.ToString())
        Dim l_Table As String = SqlTranslator.AsciiLower(l_Args(0).Trim())
        If l_Table.StartsWith("dbo.") Then l_Table = l_Table.Substring(4)
        ' With NORESEED, or any second argument other than RESEED, nothing changes and nothing is
        ' reported here. SQL Server's DBCC CHECKIDENT reports the current identity value as an
        ' informational message.
        If l_Args.Count < 2 OrElse Not l_Args(1).Trim().Equals("RESEED", StringComparison.OrdinalIgnoreCase) Then
            If l_Args.Count < 2 Then SyncIdentity(l_Table)
            Return
        End If
        If l_Args.Count < 3 Then
            SyncIdentity(l_Table)
            Return
        End If
        Dim l_Column As String = Nothing
        Dim l_Seq As String = IdentityOf(l_Table, l_Column)
        Dim l_Value As Long = CLng(l_Args(2).Trim())
        Dim l_Used As Boolean = CBool(Row("SELECT is_called FROM " & l_Seq)(0))
        Dim l_Next As Long = If(l_Used, l_Value + 1, l_Value)
        Run("ALTER SEQUENCE " & l_Seq & " MINVALUE " & Math.Min(l_Next, 1L) & " RESTART WITH " & l_Next)
    End Sub

    ' ------------------------------------------------------------------ databases

    ''' <summary>CREATE DATABASE name / DROP DATABASE name / ALTER DATABASE (ignored).</summary>
    Private Function DatabaseStatement(ByVal verb As String, ByVal tokens As List(Of SqlToken)) As PgResult
        If verb = "ALTER" Then Return New PgResult
        Dim l_Name As String = tokens(2).Text
        Using c As New NpgsqlConnection(ConnString("postgres"))
            c.Open()
            If verb = "CREATE" Then
                Scalar(c, "CREATE DATABASE " & Quote(PgDb(l_Name)))
            Else
                If Scalar(c, "SELECT 1 FROM pg_database WHERE datname = @a0", PgDb(l_Name)) Is Nothing Then
                    Throw New TSqlException(3701, "Cannot drop the database '" & l_Name & "', because it does not exist or you do not have permission.")
                End If
                ' WITH (FORCE) ends the other sessions still connected to the database, while SQL
                ' Server refuses to drop a database in use with error 3702.
                Scalar(c, "DROP DATABASE " & Quote(PgDb(l_Name)) & " WITH (FORCE)")
                Forget(PgDb(l_Name))
            End If
        End Using
        Return New PgResult
    End Function

    ''' <summary>A name or a value in BACKUP/RESTORE: [name], name, 'text', N'text' or @variable.</summary>
    Private Shared Function ValueOf(ByVal t As SqlToken, ByVal params As List(Of TdsParam)) As String
        Select Case t.Kind
            Case TokKind.Str, TokKind.NStr
                Return t.Text.Substring(1, t.Text.Length - 2).Replace("''", "'")
            Case TokKind.Var
                Dim p As TdsParam = params.Find(Function(x) String.Equals(x.Name, t.Text, StringComparison.OrdinalIgnoreCase))
                If p Is Nothing Then Throw New TSqlException(137, "Must declare the scalar variable """ & t.Text & """.")
                Return CStr(p.Value)
        End Select
        Return t.Text
    End Function

    ''' <summary>A Windows path as a path here: backslashes become slashes, a drive letter maps by --drive.</summary>
    Private Shared Function MapPath(ByVal path As String) As String
        Dim l_Path As String = path.Replace("\"c, "/"c)
        Dim m As Match = Regex.Match(l_Path, "^([A-Za-z]):(/|$)")
        If m.Success Then
            If Not g_Drives.ContainsKey(m.Groups(1).Value) Then
                Throw New TSqlException(3201, "Cannot open backup device '" & path & "'. Operating system error 3(The system cannot find the path specified.).")
            End If
            l_Path = g_Drives(m.Groups(1).Value).TrimEnd("/"c) & "/" & l_Path.Substring(m.Length)
        ElseIf l_Path.StartsWith("//") Then
            Throw New TSqlException(3201, "Cannot open backup device '" & path & "'. Operating system error 53(The network path was not found.).")
        ElseIf Not l_Path.StartsWith("/") Then
            l_Path = IO.Path.Combine(g_BackupDir, l_Path)
        End If
        Return l_Path
    End Function

    ''' <summary>Finds "DISK = x" in a BACKUP/RESTORE statement and maps its path.</summary>
    Private Shared Function DiskPath(ByVal tokens As List(Of SqlToken), ByVal params As List(Of TdsParam), ByRef written As String) As String
        For i As Integer = 0 To tokens.Count - 3
            If tokens(i).IsWord("DISK") AndAlso tokens(i + 1).IsOp("=") Then
                written = ValueOf(tokens(i + 2), params)
                Return MapPath(written)
            End If
        Next
        Throw New TSqlException(102, "Incorrect syntax: the stand-in reads backups only FROM/TO DISK = '<file>'.")
    End Function

    Private Shared Function RunTool(ByVal tool As String, ByVal args As String, ByRef output As String) As Boolean
        Dim l_Info As New ProcessStartInfo(IO.Path.Combine(g_PgBin, tool), args)
        l_Info.UseShellExecute = False
        l_Info.RedirectStandardError = True
        l_Info.RedirectStandardOutput = True
        Using l_Process As Process = Process.Start(l_Info)
            Dim l_Out As Threading.Tasks.Task(Of String) = l_Process.StandardOutput.ReadToEndAsync()
            output = l_Process.StandardError.ReadToEnd()
            l_Out.Wait()
            l_Process.WaitForExit()
            Return l_Process.ExitCode = 0
        End Using
    End Function

    Private Shared Function Arg(ByVal s As String) As String
        Return """" & s.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

    Private Shared Function ConnArgs(ByVal pgDatabase As String) As String
        Return "-h " & Arg(g_PgHost) & " -p " & g_PgPort & " -U " & Arg(g_PgUser) & " -d " & Arg(pgDatabase)
    End Function

    ''' <summary>BACKUP DATABASE name TO DISK = path: a plain SQL script written by pg_dump (prelude left out).</summary>
    Private Function Backup(ByVal tokens As List(Of SqlToken), ByVal params As List(Of TdsParam)) As PgResult
        If Not tokens(1).IsWord("DATABASE") Then Throw New TSqlException(3032, "The stand-in backs up whole databases only (BACKUP DATABASE).")
        Dim l_Name As String = ValueOf(tokens(2), params)
        Dim l_Written As String = Nothing
        Dim l_Path As String = DiskPath(tokens, params, l_Written)
        Dim l_Output As String = Nothing
        ' The backup file is a plain SQL script, not SQL Server's backup format. So RESTORE below
        ' can only restore files written by this BACKUP; a .bak written by SQL Server fails in
        ' psql.
        If Not RunTool("pg_dump", "--no-owner --no-acl --exclude-schema=tsql -f " & Arg(l_Path) & " " & ConnArgs(PgDb(l_Name)), l_Output) Then
            If l_Output.Contains("does not exist") AndAlso l_Output.Contains("database") Then
                Throw New TSqlException(911, "Database '" & l_Name & "' does not exist. Make sure that the name is entered correctly.")
            End If
            Throw New TSqlException(3201, "Cannot open backup device '" & l_Written & "'. " & l_Output.Trim() & Environment.NewLine & "BACKUP DATABASE is terminating abnormally.")
        End If
        Return New PgResult
    End Function

    ''' <summary>RESTORE DATABASE name FROM DISK = path [WITH MOVE ...]: the database is made anew from the script (MOVE is ignored).</summary>
    Private Function Restore(ByVal tokens As List(Of SqlToken), ByVal params As List(Of TdsParam)) As PgResult
        If Not tokens(1).IsWord("DATABASE") Then Throw New TSqlException(3032, "The stand-in restores whole databases only (RESTORE DATABASE).")
        Dim l_Name As String = ValueOf(tokens(2), params)
        Dim l_Written As String = Nothing
        Dim l_Path As String = DiskPath(tokens, params, l_Written)
        If Not File.Exists(l_Path) Then
            Throw New TSqlException(3201, "Cannot open backup device '" & l_Written & "'. Operating system error 2(The system cannot find the file specified.)." &
                                    Environment.NewLine & "RESTORE DATABASE is terminating abnormally.")
        End If
        Dim l_Db As String = PgDb(l_Name)
        If String.Equals(l_Db, PgDb(m_Database), StringComparison.Ordinal) Then
            Throw New TSqlException(3102, "RESTORE cannot process database '" & l_Name & "' because it is in use by this session.")
        End If
        Using c As New NpgsqlConnection(ConnString("postgres"))
            c.Open()
            ' Other sessions on the database are ended by WITH (FORCE), where SQL Server's RESTORE
            ' fails without exclusive access to the database. Execute's retry on a lost connection
            ' lets those sessions, when outside a transaction, run their statement again on a new
            ' connection.
            Scalar(c, "DROP DATABASE IF EXISTS " & Quote(l_Db) & " WITH (FORCE)")
            Forget(l_Db)
            Scalar(c, "CREATE DATABASE " & Quote(l_Db))
        End Using
        Dim l_Output As String = Nothing
        If Not RunTool("psql", "-X -q -v ON_ERROR_STOP=1 " & ConnArgs(l_Db) & " -f " & Arg(l_Path), l_Output) Then
            Using c As New NpgsqlConnection(ConnString("postgres"))
                c.Open()
                Scalar(c, "DROP DATABASE IF EXISTS " & Quote(l_Db) & " WITH (FORCE)")
            End Using
            Throw New TSqlException(3013, "The backup '" & l_Written & "' could not be restored: " & l_Output.Trim() & Environment.NewLine & "RESTORE DATABASE is terminating abnormally.")
        End If
        EnsurePrelude(l_Db)
        Return New PgResult
    End Function
End Class
