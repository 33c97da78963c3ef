' SQL Server stand-in: turns the T-SQL text a client sends into PostgreSQL statements.
' Lexes the batch, splits it into statements and rewrites each one token by token
' ([names], dbo., TOP, N'', CONVERT/CAST types, ISNULL, COUNT, date functions, LIKE, ...).
Imports System.Text

''' <summary>Kind of a lexed T-SQL token.</summary>
Friend Enum TokKind
    Word
    Quoted
    Str
    NStr
    Number
    Binary
    Var
    Op
    Raw
End Enum

''' <summary>One T-SQL token; Space tells whether white space stood before it.</summary>
Friend Class SqlToken
    Public Kind As TokKind
    Public Text As String
    Public Space As Boolean

    Public Sub New(ByVal _Kind As TokKind, ByVal _Text As String, ByVal _Space As Boolean)
        Kind = _Kind
        Text = _Text
        Space = _Space
    End Sub

    ''' <summary>Upper-case text of a word, else the text.</summary>
    Public ReadOnly Property Up As String
        Get
            Return Text.ToUpperInvariant()
        End Get
    End Property

    ''' <summary>True for a word (not a quoted name) equal to w, case-insensitively.</summary>
    Public Function IsWord(ByVal w As String) As Boolean
        Return Kind = TokKind.Word AndAlso String.Equals(Text, w, StringComparison.OrdinalIgnoreCase)
    End Function

    Public Function IsOp(ByVal o As String) As Boolean
        Return Kind = TokKind.Op AndAlso Text = o
    End Function

    ''' <summary>True for a plain or quoted name.</summary>
    Public ReadOnly Property IsName As Boolean
        Get
            Return Kind = TokKind.Word OrElse Kind = TokKind.Quoted
        End Get
    End Property
End Class

''' <summary>Lexer, statement splitter and T-SQL to PostgreSQL rewriter.</summary>
Friend Class SqlTranslator

    ''' <summary>Words that PostgreSQL will not take as a bare name (quoted, in lower case, where the statement uses them as names).</summary>
    Private Shared ReadOnly m_PgKeywords As New HashSet(Of String)(("all analyse analyze and any array as asc asymmetric authorization binary both case cast check collate collation " &
        "column concurrently constraint create cross current_catalog current_date current_role current_schema current_time current_timestamp " &
        "current_user default deferrable desc distinct do else end except false fetch filter for foreign freeze from full grant group having ilike in " &
        "initially inner intersect into is isnull join lateral leading left like limit localtime localtimestamp natural not notnull null offset on only " &
        "or order outer over overlaps placing primary references returning right select session_user similar some symmetric table tablesample then to " &
        "trailing true union unique user using variadic verbose when where window with within without day month year hour minute second char " &
        "character precision varying values time timestamp interval position").Split(" "c))

    ''' <summary>Words that start a new statement inside a batch.</summary>
    Private Shared ReadOnly m_StatementStarts As New HashSet(Of String)(("SELECT INSERT UPDATE DELETE SET DECLARE USE CREATE ALTER DROP DBCC BACKUP RESTORE " &
        "EXEC EXECUTE BEGIN COMMIT ROLLBACK SAVE TRUNCATE IF PRINT RETURN GRANT MERGE").Split(" "c))

    ''' <summary>T-SQL functions that the prelude provides as tsql.name.</summary>
    Private Shared ReadOnly m_PreludeFunctions As New HashSet(Of String)("SUM ISNULL LEN DATALENGTH CHARINDEX ISNUMERIC REPLICATE SPACE YEAR MONTH DAY".Split(" "c))

    Private Shared ReadOnly m_TableHints As New HashSet(Of String)("NOLOCK ROWLOCK UPDLOCK HOLDLOCK READPAST TABLOCK TABLOCKX XLOCK READUNCOMMITTED READCOMMITTED PAGLOCK NOWAIT SERIALIZABLE REPEATABLEREAD".Split(" "c))

    ''' <summary>Identity columns met in a CREATE TABLE: (table, column, seed).</summary>
    Private m_Identities As New List(Of String())
    Private m_Table As String = ""

    ' ------------------------------------------------------------------ lexer

    ''' <summary>Splits T-SQL text into tokens (comments dropped).</summary>
    Public Shared Function Lex(ByVal sql As String) As List(Of SqlToken)
        Dim l_Tokens As New List(Of SqlToken)
        Dim i As Integer = 0
        Dim n As Integer = sql.Length
        Dim l_Space As Boolean = False
        While i < n
            Dim c As Char = sql(i)
            If Char.IsWhiteSpace(c) Then
                l_Space = True
                i += 1
                Continue While
            End If
            If c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                While i < n AndAlso sql(i) <> ControlChars.Lf
                    i += 1
                End While
                l_Space = True
                Continue While
            End If
            If c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                Dim l_Depth As Integer = 0
                Do
                    If i + 1 < n AndAlso sql(i) = "/"c AndAlso sql(i + 1) = "*"c Then
                        l_Depth += 1 : i += 2
                    ElseIf i + 1 < n AndAlso sql(i) = "*"c AndAlso sql(i + 1) = "/"c Then
                        l_Depth -= 1 : i += 2
                    Else
                        i += 1
                    End If
                Loop While l_Depth > 0 AndAlso i < n
                l_Space = True
                Continue While
            End If
            Dim l_Start As Integer = i
            If c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                Dim l_Kind As TokKind = TokKind.Str
                If c <> "'"c Then
                    l_Kind = TokKind.NStr
                    i += 1
                    l_Start = i
                End If
                i += 1
                While i < n
                    If sql(i) = "'"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "'"c Then
                            i += 2
                            Continue While
                        End If
                        Exit While
                    End If
                    i += 1
                End While
                If i >= n Then Throw New TSqlException(105, "Unclosed quotation mark after the character string '" & sql.Substring(l_Start) & "'.")
                i += 1
                l_Tokens.Add(New SqlToken(l_Kind, sql.Substring(l_Start, i - l_Start), l_Space))
            ElseIf c = "["c Then
                Dim l_Name As New StringBuilder
                i += 1
                While i < n
                    If sql(i) = "]"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "]"c Then
                            l_Name.Append("]"c)
                            i += 2
                            Continue While
                        End If
                        Exit While
                    End If
                    l_Name.Append(sql(i))
                    i += 1
                End While
                i += 1
                l_Tokens.Add(New SqlToken(TokKind.Quoted, l_Name.ToString(), l_Space))
            ElseIf c = """"c Then
                Dim l_End As Integer = sql.IndexOf(""""c, i + 1)
                If l_End < 0 Then l_End = n
                l_Tokens.Add(New SqlToken(TokKind.Quoted, sql.Substring(i + 1, l_End - i - 1), l_Space))
                i = l_End + 1
            ElseIf c = "0"c AndAlso i + 1 < n AndAlso (sql(i + 1) = "x"c OrElse sql(i + 1) = "X"c) Then
                i += 2
                While i < n AndAlso Uri.IsHexDigit(sql(i))
                    i += 1
                End While
                l_Tokens.Add(New SqlToken(TokKind.Binary, sql.Substring(l_Start + 2, i - l_Start - 2), l_Space))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c)
                    i += 1
                End While
                If i < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) Then
                    i += 1
                    If i < n AndAlso (sql(i) = "+"c OrElse sql(i) = "-"c) Then i += 1
                    While i < n AndAlso Char.IsDigit(sql(i))
                        i += 1
                    End While
                End If
                l_Tokens.Add(New SqlToken(TokKind.Number, sql.Substring(l_Start, i - l_Start), l_Space))
            ElseIf c = "@"c Then
                i += 1
                While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "@"c OrElse sql(i) = "#"c OrElse sql(i) = "$"c)
                    i += 1
                End While
                l_Tokens.Add(New SqlToken(TokKind.Var, sql.Substring(l_Start, i - l_Start), l_Space))
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse sql(i) = "_"c OrElse sql(i) = "#"c OrElse sql(i) = "$"c OrElse sql(i) = "@"c)
                    i += 1
                End While
                l_Tokens.Add(New SqlToken(TokKind.Word, sql.Substring(l_Start, i - l_Start), l_Space))
            Else
                Dim l_Two As String = If(i + 1 < n, sql.Substring(i, 2), "")
                If l_Two = "<>" OrElse l_Two = "!=" OrElse l_Two = ">=" OrElse l_Two = "<=" OrElse l_Two = "!<" OrElse l_Two = "!>" OrElse
                   l_Two = "+=" OrElse l_Two = "-=" OrElse l_Two = "*=" OrElse l_Two = "/=" OrElse l_Two = "::" Then
                    l_Tokens.Add(New SqlToken(TokKind.Op, l_Two, l_Space))
                    i += 2
                Else
                    l_Tokens.Add(New SqlToken(TokKind.Op, c.ToString(), l_Space))
                    i += 1
                End If
            End If
            l_Space = False
        End While
        Return l_Tokens
    End Function

    ''' <summary>Splits a batch's tokens into statements.</summary>
    Public Shared Function SplitStatements(ByVal tokens As List(Of SqlToken)) As List(Of List(Of SqlToken))
        Dim l_List As New List(Of List(Of SqlToken))
        Dim l_Current As New List(Of SqlToken)
        Dim l_Depth As Integer = 0
        Dim l_SeenQuery As Boolean = False
        For l_Index As Integer = 0 To tokens.Count - 1
            Dim t As SqlToken = tokens(l_Index)
            If t.IsOp("(") Then l_Depth += 1
            If t.IsOp(")") Then l_Depth -= 1
            If l_Depth = 0 AndAlso t.IsOp(";") Then
                If l_Current.Count > 0 Then l_List.Add(l_Current)
                l_Current = New List(Of SqlToken)
                l_SeenQuery = False
                Continue For
            End If
            If l_Depth = 0 AndAlso t.Kind = TokKind.Word AndAlso l_Current.Count > 0 AndAlso m_StatementStarts.Contains(t.Up) Then
                Dim l_First As String = l_Current(0).Up
                Dim l_Prev As SqlToken = l_Current(l_Current.Count - 1)
                Dim l_Split As Boolean = True
                Select Case t.Up
                    Case "SELECT"
                        If l_Prev.IsWord("UNION") OrElse l_Prev.IsWord("ALL") OrElse l_Prev.IsWord("EXCEPT") OrElse l_Prev.IsWord("INTERSECT") OrElse l_Prev.IsOp("(") Then l_Split = False
                        If (l_First = "INSERT" OrElse l_First = "WITH") AndAlso Not l_SeenQuery Then l_Split = False
                        If l_First = "CREATE" OrElse l_First = "ALTER" Then l_Split = False
                    Case "SET"
                        If l_First = "UPDATE" AndAlso Not l_SeenQuery Then l_Split = False
                    Case "INSERT", "UPDATE", "DELETE"
                        If l_Prev.IsWord("ON") OrElse l_Prev.IsWord("FOR") OrElse l_Prev.IsWord("AFTER") OrElse l_Prev.IsOp(",") Then l_Split = False
                        If l_First = "WITH" AndAlso Not l_SeenQuery Then l_Split = False
                    Case "COMMIT", "ROLLBACK", "SAVE"
                        If l_First = "BEGIN" AndAlso l_Current.Count = 1 Then l_Split = False
                    Case "ALTER"
                        If l_First = "ALTER" AndAlso l_Index + 1 < tokens.Count AndAlso tokens(l_Index + 1).IsWord("COLUMN") Then l_Split = False
                End Select
                If l_Split Then
                    l_List.Add(l_Current)
                    l_Current = New List(Of SqlToken)
                    l_SeenQuery = False
                Else
                    l_SeenQuery = True
                End If
            ElseIf l_Depth = 0 AndAlso l_Current.Count > 0 AndAlso (t.IsWord("VALUES") OrElse t.IsWord("DEFAULT") AndAlso l_Current(0).IsWord("INSERT")) Then
                l_SeenQuery = True
            End If
            l_Current.Add(t)
        Next
        If l_Current.Count > 0 Then l_List.Add(l_Current)
        Return l_List
    End Function

    ' ------------------------------------------------------------------ helpers

    ''' <summary>Lower-cases the ASCII letters only, as PostgreSQL folds unquoted names.</summary>
    Public Shared Function AsciiLower(ByVal s As String) As String
        Dim l_Chars As Char() = s.ToCharArray()
        For i As Integer = 0 To l_Chars.Length - 1
            If l_Chars(i) >= "A"c AndAlso l_Chars(i) <= "Z"c Then l_Chars(i) = ChrW(AscW(l_Chars(i)) + 32)
        Next
        Return New String(l_Chars)
    End Function

    ''' <summary>A name as PostgreSQL must see it: lower case, quoted where it is a keyword or not a plain name.</summary>
    Public Shared Function PgName(ByVal name As String) As String
        Dim l_Lower As String = AsciiLower(name)
        Dim l_Plain As Boolean = l_Lower.Length > 0 AndAlso (Char.IsLetter(l_Lower(0)) OrElse l_Lower(0) = "_"c)
        For Each c As Char In l_Lower
            If Not (Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "$"c) OrElse (c >= "A"c AndAlso c <= "Z"c) Then l_Plain = False
        Next
        If l_Plain AndAlso Not m_PgKeywords.Contains(l_Lower) Then Return l_Lower
        Return """" & l_Lower.Replace("""", """""") & """"
    End Function

    ''' <summary>Index of the ")" that closes the "(" at openIndex.</summary>
    Public Shared Function FindClose(ByVal tokens As List(Of SqlToken), ByVal openIndex As Integer) As Integer
        Dim l_Depth As Integer = 0
        For i As Integer = openIndex To tokens.Count - 1
            If tokens(i).IsOp("(") Then l_Depth += 1
            If tokens(i).IsOp(")") Then
                l_Depth -= 1
                If l_Depth = 0 Then Return i
            End If
        Next
        Throw New TSqlException(102, "Incorrect syntax near '('.")
    End Function

    ''' <summary>The comma-separated argument ranges (start, end exclusive) between two parentheses.</summary>
    Private Shared Function SplitArgs(ByVal tokens As List(Of SqlToken), ByVal openIndex As Integer, ByVal closeIndex As Integer) As List(Of Integer())
        Dim l_Args As New List(Of Integer())
        Dim l_Depth As Integer = 0
        Dim l_Start As Integer = openIndex + 1
        For i As Integer = openIndex + 1 To closeIndex - 1
            If tokens(i).IsOp("(") Then l_Depth += 1
            If tokens(i).IsOp(")") Then l_Depth -= 1
            If l_Depth = 0 AndAlso tokens(i).IsOp(",") Then
                l_Args.Add(New Integer() {l_Start, i})
                l_Start = i + 1
            End If
        Next
        If closeIndex > l_Start OrElse l_Args.Count > 0 Then l_Args.Add(New Integer() {l_Start, closeIndex})
        Return l_Args
    End Function

    ''' <summary>PostgreSQL type for a T-SQL type name and its arguments.</summary>
    Public Shared Function MapType(ByVal name As String, ByVal args As String) As String
        Dim l_Args As String = args.Replace(" ", "")
        Dim l_Max As Boolean = l_Args.ToUpperInvariant() = "(MAX)"
        Select Case name.ToUpperInvariant()
            Case "BIT" : Return "boolean"
            ' TINYINT maps to smallint here, so the column accepts negative values and values
            ' above 255, unlike SQL Server's tinyint, which holds only 0 to 255.
            Case "TINYINT", "SMALLINT" : Return "smallint"
            Case "INT", "INTEGER" : Return "integer"
            Case "BIGINT" : Return "bigint"
            Case "DECIMAL", "NUMERIC", "DEC" : Return "numeric" & If(l_Args = "", "(18,0)", l_Args)
            Case "MONEY" : Return "numeric(19,4)"
            Case "SMALLMONEY" : Return "numeric(10,4)"
            Case "FLOAT"
                If l_Args <> "" AndAlso Val(l_Args.Trim("("c, ")"c)) <= 24 Then Return "real"
                Return "double precision"
            Case "REAL" : Return "real"
            ' All three types keep milliseconds here, unlike SQL Server, where smalldatetime
            ' rounds to the minute and datetime2 keeps up to seven fractional digits.
            Case "DATETIME", "SMALLDATETIME", "DATETIME2" : Return "timestamp(3)"
            Case "DATE" : Return "date"
            Case "TIME" : Return "time"
            Case "DATETIMEOFFSET" : Return "timestamptz"
            Case "CHAR", "NCHAR" : Return "char" & l_Args
            Case "VARCHAR", "NVARCHAR", "SYSNAME"
                ' A varchar or nvarchar written without a length becomes unbounded text here,
                ' unlike SQL Server, where a missing length means 1 in a column definition and 30
                ' in CAST or CONVERT.
                If l_Max OrElse l_Args = "" Then Return "text"
                Return "varchar" & l_Args
            Case "TEXT", "NTEXT", "XML", "SQL_VARIANT" : Return "text"
            ' ROWVERSION and TIMESTAMP become a plain bytea column, so no value is filled in on
            ' insert or update, unlike SQL Server, which sets a new row version on every change.
            Case "IMAGE", "VARBINARY", "BINARY", "ROWVERSION", "TIMESTAMP" : Return "bytea"
            Case "UNIQUEIDENTIFIER" : Return "uuid"
        End Select
        Return AsciiLower(name) & args
    End Function

    Private Shared ReadOnly m_TypeNames As New HashSet(Of String)(("BIT TINYINT SMALLINT INT INTEGER BIGINT DECIMAL NUMERIC MONEY SMALLMONEY FLOAT REAL DATETIME " &
        "SMALLDATETIME DATETIME2 DATE TIME DATETIMEOFFSET CHAR NCHAR VARCHAR NVARCHAR SYSNAME TEXT NTEXT XML IMAGE VARBINARY BINARY UNIQUEIDENTIFIER").Split(" "c))

    ''' <summary>Text of a token range as written (for type arguments).</summary>
    Private Shared Function RawText(ByVal tokens As List(Of SqlToken), ByVal fromIndex As Integer, ByVal toIndex As Integer) As String
        Dim sb As New StringBuilder
        For i As Integer = fromIndex To toIndex - 1
            sb.Append(tokens(i).Text)
        Next
        Return sb.ToString()
    End Function

    ''' <summary>Maps the type written in tokens(fromIndex..toIndex) (a name and its arguments).</summary>
    Private Shared Function MapTypeTokens(ByVal tokens As List(Of SqlToken), ByVal fromIndex As Integer, ByVal toIndex As Integer) As String
        If toIndex <= fromIndex Then Return ""
        Return MapType(tokens(fromIndex).Text, RawText(tokens, fromIndex + 1, toIndex))
    End Function

    ' ------------------------------------------------------------------ statement rewrite

    ''' <summary>Rewrites one statement (its tokens) as PostgreSQL text.</summary>
    Public Function Translate(ByVal tokens As List(Of SqlToken)) As String
        Dim l_Tokens As New List(Of SqlToken)(tokens)
        Dim l_First As String = l_Tokens(0).Up
        m_Identities.Clear()
        Dim l_Ddl As Boolean = (l_First = "CREATE" OrElse l_First = "ALTER")
        If l_First = "INSERT" AndAlso l_Tokens.Count > 1 AndAlso Not l_Tokens(1).IsWord("INTO") Then l_Tokens.Insert(1, New SqlToken(TokKind.Word, "INTO", True))
        If l_First = "DELETE" AndAlso l_Tokens.Count > 1 AndAlso Not l_Tokens(1).IsWord("FROM") Then l_Tokens.Insert(1, New SqlToken(TokKind.Word, "FROM", True))
        If l_First = "TRUNCATE" Then l_Tokens.Add(New SqlToken(TokKind.Raw, "RESTART IDENTITY", True))
        If l_First = "UPDATE" Then DropSetQualifiers(l_Tokens)
        If l_Ddl AndAlso l_Tokens.Count > 6 AndAlso l_Tokens(1).IsWord("TABLE") Then
            Dim l_Alter As Integer = l_Tokens.FindIndex(3, Function(x) x.IsWord("ALTER"))
            If l_Alter > 0 AndAlso l_Alter + 3 < l_Tokens.Count AndAlso l_Tokens(l_Alter + 1).IsWord("COLUMN") Then Return AlterColumn(l_Tokens, l_Alter)
        End If
        ' The hints are removed outright, so no locking effect from UPDLOCK, HOLDLOCK or TABLOCK
        ' happens, and NOLOCK gives no dirty reads, unlike in SQL Server.
        DropTableHints(l_Tokens)
        If l_Ddl AndAlso l_Tokens.Count > 2 AndAlso l_Tokens(1).IsWord("TABLE") Then
            Dim k As Integer = 2
            If l_Tokens.Count > k + 2 AndAlso l_Tokens(k + 1).IsOp(".") Then k += 2
            m_Table = AsciiLower(l_Tokens(k).Text)
        End If
        Dim l_Out As New StringBuilder
        Emit(l_Tokens, 0, l_Tokens.Count, l_Out, l_Ddl)
        Dim l_Text As String = l_Out.ToString()
        If m_Identities.Count > 0 Then
            Dim l_Pre As New StringBuilder
            Dim l_Post As New StringBuilder
            For Each l_Id As String() In m_Identities
                Dim l_Seq As String = l_Id(0) & "_" & l_Id(1) & "_seq"
                l_Pre.Append("CREATE SEQUENCE " & PgName(l_Seq) & " START " & l_Id(2) & " MINVALUE " & Math.Min(CLng(l_Id(2)), 1L) & "; ")
                l_Post.Append("; ALTER SEQUENCE " & PgName(l_Seq) & " OWNED BY " & PgName(l_Id(0)) & "." & PgName(l_Id(1)))
            Next
            l_Text = l_Pre.ToString() & l_Text & l_Post.ToString()
        End If
        Return l_Text
    End Function

    ''' <summary>ALTER TABLE t ALTER COLUMN c type [NULL | NOT NULL].</summary>
    Private Shared Function AlterColumn(ByVal tokens As List(Of SqlToken), ByVal index As Integer) As String
        Dim l_Table As New StringBuilder
        For k As Integer = 2 To index - 1
            If Not (tokens(k).IsName AndAlso String.Equals(tokens(k).Text, "dbo", StringComparison.OrdinalIgnoreCase)) AndAlso Not tokens(k).IsOp(".") Then l_Table.Append(PgName(tokens(k).Text))
        Next
        Dim l_Column As String = PgName(tokens(index + 2).Text)
        Dim l_TypeEnd As Integer = index + 4
        If l_TypeEnd < tokens.Count AndAlso tokens(l_TypeEnd).IsOp("(") Then l_TypeEnd = FindClose(tokens, l_TypeEnd) + 1
        Dim l_Sql As String = "ALTER TABLE " & l_Table.ToString() & " ALTER COLUMN " & l_Column & " TYPE " & MapTypeTokens(tokens, index + 3, l_TypeEnd)
        If l_TypeEnd < tokens.Count AndAlso tokens(l_TypeEnd).IsWord("NOT") Then
            l_Sql &= ", ALTER COLUMN " & l_Column & " SET NOT NULL"
        ElseIf l_TypeEnd < tokens.Count AndAlso tokens(l_TypeEnd).IsWord("NULL") Then
            l_Sql &= ", ALTER COLUMN " & l_Column & " DROP NOT NULL"
        End If
        Return l_Sql
    End Function

    ''' <summary>UPDATE t SET t.col = ...: PostgreSQL takes no table name before the target column.</summary>
    Private Shared Sub DropSetQualifiers(ByVal tokens As List(Of SqlToken))
        Dim l_Depth As Integer = 0
        Dim l_InSet As Boolean = False
        Dim l_AtTarget As Boolean = False
        Dim i As Integer = 0
        While i < tokens.Count
            Dim t As SqlToken = tokens(i)
            If t.IsOp("(") Then l_Depth += 1
            If t.IsOp(")") Then l_Depth -= 1
            If l_Depth = 0 Then
                If t.IsWord("SET") Then
                    l_InSet = True : l_AtTarget = True : i += 1 : Continue While
                ElseIf t.IsWord("FROM") OrElse t.IsWord("WHERE") OrElse t.IsWord("OUTPUT") Then
                    l_InSet = False
                ElseIf l_InSet AndAlso t.IsOp(",") Then
                    l_AtTarget = True : i += 1 : Continue While
                ElseIf l_InSet AndAlso l_AtTarget Then
                    If t.IsName AndAlso i + 3 < tokens.Count AndAlso tokens(i + 1).IsOp(".") AndAlso tokens(i + 2).IsName AndAlso tokens(i + 3).IsOp("=") Then
                        tokens(i + 2).Space = t.Space
                        tokens.RemoveRange(i, 2)
                    End If
                    l_AtTarget = False
                End If
            End If
            i += 1
        End While
    End Sub

    ''' <summary>Drops table hints: WITH (NOLOCK) and the old form (NOLOCK).</summary>
    Private Shared Sub DropTableHints(ByVal tokens As List(Of SqlToken))
        Dim i As Integer = 0
        While i < tokens.Count - 2
            If tokens(i).IsOp("(") AndAlso tokens(i + 1).Kind = TokKind.Word AndAlso m_TableHints.Contains(tokens(i + 1).Up) Then
                Dim l_Close As Integer = FindClose(tokens, i)
                Dim l_From As Integer = i
                If i > 0 AndAlso tokens(i - 1).IsWord("WITH") Then l_From = i - 1
                tokens.RemoveRange(l_From, l_Close - l_From + 1)
                i = l_From
            Else
                i += 1
            End If
        End While
    End Sub

    Private Shared Sub Put(ByVal sb As StringBuilder, ByVal space As Boolean, ByVal text As String)
        If space AndAlso sb.Length > 0 Then sb.Append(" "c)
        sb.Append(text)
    End Sub

    ''' <summary>Writes tokens(fromIndex..toIndex) as PostgreSQL text.</summary>
    Private Sub Emit(ByVal tokens As List(Of SqlToken), ByVal fromIndex As Integer, ByVal toIndex As Integer, ByVal sb As StringBuilder, ByVal ddl As Boolean)
        Dim i As Integer = fromIndex
        While i < toIndex
            Dim t As SqlToken = tokens(i)
            Dim l_Next As SqlToken = If(i + 1 < toIndex, tokens(i + 1), Nothing)
            Dim l_Call As Boolean = l_Next IsNot Nothing AndAlso l_Next.IsOp("(")

            ' database and schema prefixes: db.dbo.t, db..t, dbo.t
            If t.IsName AndAlso l_Next IsNot Nothing AndAlso l_Next.IsOp(".") AndAlso i + 2 < toIndex Then
                Dim l_After As SqlToken = tokens(i + 2)
                If String.Equals(t.Text, "dbo", StringComparison.OrdinalIgnoreCase) OrElse l_After.IsOp(".") OrElse
                   (String.Equals(l_After.Text, "dbo", StringComparison.OrdinalIgnoreCase) AndAlso i + 3 < toIndex AndAlso tokens(i + 3).IsOp(".")) Then
                    If i + 2 < toIndex Then tokens(i + 2).Space = tokens(i + 2).Space OrElse t.Space
                    i += 2
                    If i < toIndex AndAlso tokens(i).IsOp(".") Then i += 1
                    Continue While
                End If
            End If

            Select Case t.Kind
                Case TokKind.Word
                    Dim l_Up As String = t.Up
                    If l_Up = "SELECT" Then
                        i = EmitSelect(tokens, i, toIndex, sb, ddl)
                        Continue While
                    End If
                    If l_Up = "ORDER" AndAlso l_Next IsNot Nothing AndAlso l_Next.IsWord("BY") Then
                        i = EmitOrderBy(tokens, i, toIndex, sb, ddl)
                        Continue While
                    End If
                    ' In CREATE and ALTER, CLUSTERED, NONCLUSTERED and ASC are dropped, so no
                    ' clustered index is built, as SQL Server would build one.
                    If ddl AndAlso (l_Up = "CLUSTERED" OrElse l_Up = "NONCLUSTERED" OrElse l_Up = "ASC") Then
                        i += 1
                        Continue While
                    End If
                    ' A WITH (...) option list in a CREATE or ALTER is skipped whole, so index and
                    ' table options such as FILLFACTOR take no effect here, unlike SQL Server.
                    If ddl AndAlso l_Up = "WITH" AndAlso l_Call Then
                        i = FindClose(tokens, i + 1) + 1
                        Continue While
                    End If
                    If l_Call Then
                        Dim l_Close As Integer = FindClose(tokens, i + 1)
                        Select Case l_Up
                            Case "CONVERT", "TRY_CONVERT"
                                Dim l_Args As List(Of Integer()) = SplitArgs(tokens, i + 1, l_Close)
                                Dim l_Type As String = MapTypeTokens(tokens, l_Args(0)(0), l_Args(0)(1))
                                Dim l_Format As String = Nothing
                                If l_Args.Count > 2 AndAlso (l_Type.StartsWith("varchar") OrElse l_Type.StartsWith("char") OrElse l_Type = "text") Then
                                    l_Format = DateStyle(RawText(tokens, l_Args(2)(0), l_Args(2)(1)))
                                End If
                                Put(sb, t.Space, "CAST(")
                                If l_Format IsNot Nothing Then sb.Append("to_char(")
                                Emit(tokens, l_Args(1)(0), l_Args(1)(1), sb, ddl)
                                If l_Format IsNot Nothing Then sb.Append(", '" & l_Format & "')")
                                Put(sb, True, "AS " & l_Type & ")")
                                i = l_Close + 1
                                Continue While
                            Case "CAST", "TRY_CAST"
                                Dim l_As As Integer = -1
                                Dim l_Depth As Integer = 0
                                For k As Integer = i + 2 To l_Close - 1
                                    If tokens(k).IsOp("(") Then l_Depth += 1
                                    If tokens(k).IsOp(")") Then l_Depth -= 1
                                    If l_Depth = 0 AndAlso tokens(k).IsWord("AS") Then l_As = k
                                Next
                                If l_As > 0 Then
                                    Put(sb, t.Space, "CAST(")
                                    Emit(tokens, i + 2, l_As, sb, ddl)
                                    Put(sb, True, "AS " & MapTypeTokens(tokens, l_As + 1, l_Close) & ")")
                                    i = l_Close + 1
                                    Continue While
                                End If
                            Case "COUNT"
                                If Not (l_Close + 1 < toIndex AndAlso tokens(l_Close + 1).IsWord("OVER")) Then
                                    Put(sb, t.Space, "CAST(count(")
                                    Emit(tokens, i + 2, l_Close, sb, ddl)
                                    sb.Append(") AS integer)")
                                    i = l_Close + 1
                                    Continue While
                                End If
                            Case "COUNT_BIG"
                                Put(sb, t.Space, "count")
                                i += 1
                                Continue While
                            Case "DATEADD", "DATEDIFF", "DATEPART", "DATENAME"
                                Dim l_Args As List(Of Integer()) = SplitArgs(tokens, i + 1, l_Close)
                                Dim l_Unit As String = RawText(tokens, l_Args(0)(0), l_Args(0)(1)).Trim("'"c)
                                ' DATENAME is sent to the same tsql.datepart call as DATEPART,
                                ' with the same arguments, so the two cannot give different
                                ' results here, whereas SQL Server's DATENAME returns a character
                                ' string.
                                Put(sb, t.Space, "tsql." & If(l_Up = "DATENAME", "datepart", AsciiLower(l_Up)) & "('" & AsciiLower(l_Unit) & "'")
                                For a As Integer = 1 To l_Args.Count - 1
                                    sb.Append(",")
                                    Emit(tokens, l_Args(a)(0), l_Args(a)(1), sb, ddl)
                                Next
                                sb.Append(")")
                                i = l_Close + 1
                                Continue While
                            Case "GETDATE", "SYSDATETIME", "CURRENT_TIMESTAMP"
                                ' LOCALTIMESTAMP in PostgreSQL is fixed at the start of the
                                ' current transaction, so repeated GETDATE calls inside one
                                ' explicit transaction return the same time here. SQL Server
                                ' evaluates GETDATE per statement, and SYSDATETIME there has more
                                ' than millisecond precision.
                                Put(sb, t.Space, "LOCALTIMESTAMP(3)")
                                i = l_Close + 1
                                Continue While
                            Case "GETUTCDATE", "SYSUTCDATETIME"
                                Put(sb, t.Space, "(now() AT TIME ZONE 'UTC')::timestamp(3)")
                                i = l_Close + 1
                                Continue While
                            Case "SCOPE_IDENTITY"
                                Put(sb, t.Space, "tsql.scope_identity()")
                                i = l_Close + 1
                                Continue While
                            Case "NEWID"
                                Put(sb, t.Space, "gen_random_uuid()")
                                i = l_Close + 1
                                Continue While
                            Case "DB_NAME"
                                Put(sb, t.Space, "current_database()")
                                i = l_Close + 1
                                Continue While
                            Case "IDENTITY"
                                If ddl Then
                                    Dim l_Args As List(Of Integer()) = SplitArgs(tokens, i + 1, l_Close)
                                    AddIdentity(tokens, i, sb, If(l_Args.Count > 0, RawText(tokens, l_Args(0)(0), l_Args(0)(1)), "1"))
                                    i = l_Close + 1
                                    Continue While
                                End If
                        End Select
                        If m_PreludeFunctions.Contains(l_Up) Then
                            Put(sb, t.Space, "tsql." & AsciiLower(l_Up))
                        ElseIf l_Up = "CEILING" Then
                            Put(sb, t.Space, "ceiling")
                        ElseIf l_Up = "CHAR" AndAlso Not ddl Then
                            Put(sb, t.Space, "chr")
                        ElseIf ddl AndAlso m_TypeNames.Contains(l_Up) AndAlso IsColumnType(tokens, i) Then
                            Put(sb, t.Space, MapTypeTokens(tokens, i, l_Close + 1))
                            i = l_Close + 1
                            Continue While
                        Else
                            Put(sb, t.Space, t.Text)
                        End If
                        i += 1
                        Continue While
                    End If
                    If l_Up = "LIKE" Then
                        ' LIKE always becomes ILIKE, so matching is case-insensitive whatever the
                        ' column's collation, unlike SQL Server, where a case-sensitive collation
                        ' makes LIKE case-sensitive.
                        Put(sb, t.Space, "ILIKE")
                    ElseIf l_Up = "CURRENT_TIMESTAMP" Then
                        Put(sb, t.Space, "LOCALTIMESTAMP(3)")
                    ElseIf ddl AndAlso l_Up = "IDENTITY" Then
                        AddIdentity(tokens, i, sb, "1")
                    ElseIf ddl AndAlso (l_Up = "ON" OrElse l_Up = "TEXTIMAGE_ON") AndAlso l_Next IsNot Nothing AndAlso l_Next.IsName AndAlso String.Equals(l_Next.Text, "PRIMARY", StringComparison.OrdinalIgnoreCase) Then
                        ' The ON [PRIMARY] and TEXTIMAGE_ON [PRIMARY] filegroup clauses are
                        ' dropped. A filegroup named anything else is left in the output.
                        i += 2
                        Continue While
                    ElseIf ddl AndAlso l_Up = "WITH" AndAlso l_Next IsNot Nothing AndAlso (l_Next.IsWord("CHECK") OrElse l_Next.IsWord("NOCHECK")) Then
                        i += 2
                        Continue While
                    ElseIf ddl AndAlso m_TypeNames.Contains(l_Up) AndAlso IsColumnType(tokens, i) Then
                        Put(sb, t.Space, MapType(t.Text, ""))
                    ElseIf m_PgKeywords.Contains(AsciiLower(t.Text)) AndAlso Not IsTSqlKeyword(l_Up) Then
                        Put(sb, t.Space, PgName(t.Text))
                    Else
                        Put(sb, t.Space, t.Text)
                    End If
                Case TokKind.Quoted
                    If ddl AndAlso m_TypeNames.Contains(t.Up) AndAlso IsColumnType(tokens, i) Then
                        Dim l_TypeEnd As Integer = i + 1
                        If l_Call Then l_TypeEnd = FindClose(tokens, i + 1) + 1
                        Put(sb, t.Space, MapTypeTokens(tokens, i, l_TypeEnd))
                        i = l_TypeEnd
                        Continue While
                    End If
                    Put(sb, t.Space, PgName(t.Text))
                Case TokKind.NStr
                    Put(sb, t.Space, t.Text)
                Case TokKind.Binary
                    Put(sb, t.Space, "'\x" & t.Text & "'::bytea")
                Case TokKind.Var
                    Select Case t.Up
                        Case "@@IDENTITY" : Put(sb, t.Space, "tsql.scope_identity()")
                        ' @@VERSION is a fixed text here, not the version of any running server.
                        Case "@@VERSION" : Put(sb, t.Space, "'Microsoft SQL Server 2008 R2 (10.50.1600) - stand-in on PostgreSQL'")
                        ' @@SPID gives the PostgreSQL backend process id, which is not in the
                        ' range of SQL Server session ids.
                        Case "@@SPID" : Put(sb, t.Space, "pg_backend_pid()")
                        Case Else : Put(sb, t.Space, t.Text)
                    End Select
                Case TokKind.Op
                    If t.IsOp("(") Then
                        Dim l_Close As Integer = FindClose(tokens, i)
                        Put(sb, t.Space, "(")
                        Emit(tokens, i + 1, l_Close, sb, ddl)
                        Put(sb, tokens(l_Close).Space, ")")
                        i = l_Close + 1
                        Continue While
                    End If
                    Put(sb, t.Space AndAlso Not t.IsOp("."), t.Text)
                Case Else
                    Put(sb, t.Space, t.Text)
            End Select
            i += 1
        End While
    End Sub

    ''' <summary>to_char format of a CONVERT date style (Nothing for others).</summary>
    Private Shared Function DateStyle(ByVal style As String) As String
        Select Case style.Trim()
            Case "101" : Return "MM/DD/YYYY"
            Case "103" : Return "DD/MM/YYYY"
            Case "104" : Return "DD.MM.YYYY"
            Case "105" : Return "DD-MM-YYYY"
            Case "108" : Return "HH24:MI:SS"
            Case "112" : Return "YYYYMMDD"
            Case "23" : Return "YYYY-MM-DD"
            Case "120", "20" : Return "YYYY-MM-DD HH24:MI:SS"
            Case "121", "21" : Return "YYYY-MM-DD HH24:MI:SS.MS"
            Case "126" : Return "YYYY-MM-DD""T""HH24:MI:SS.MS"
        End Select
        ' Styles not listed above, such as 100 or 113, give Nothing. CONVERT then ignores the
        ' style and casts with PostgreSQL's default text form, unlike SQL Server, which formats
        ' every style it documents.
        Return Nothing
    End Function

    ''' <summary>T-SQL words that stay keywords here although PostgreSQL would quote them as names.</summary>
    Private Shared Function IsTSqlKeyword(ByVal up As String) As Boolean
        Select Case up
            Case "FILTER", "LIMIT", "OFFSET", "WINDOW", "RETURNING", "ANALYSE", "ANALYZE", "ARRAY", "BOTH", "LEADING", "TRAILING", "DO", "LATERAL",
                 "ONLY", "PLACING", "SYMMETRIC", "ASYMMETRIC", "VERBOSE", "FREEZE", "ILIKE", "SIMILAR", "NOTNULL", "ISNULL", "OVERLAPS", "LOCALTIME",
                 "LOCALTIMESTAMP", "CURRENT_CATALOG", "CURRENT_ROLE", "VARIADIC", "WITHIN", "WITHOUT", "DAY", "MONTH", "YEAR", "HOUR", "MINUTE",
                 "SECOND", "CHAR", "CHARACTER", "PRECISION", "VARYING", "TIME", "TIMESTAMP", "INTERVAL", "POSITION", "CONCURRENTLY", "TABLESAMPLE",
                 "COLLATION", "BINARY", "DEFERRABLE", "INITIALLY", "CURRENT_SCHEMA"
                Return False
        End Select
        Return True
    End Function

    ''' <summary>True where a type name follows a column name in a column definition.</summary>
    Private Shared Function IsColumnType(ByVal tokens As List(Of SqlToken), ByVal index As Integer) As Boolean
        If index < 2 Then Return False
        If Not tokens(index - 1).IsName Then Return False
        Dim l_Before As SqlToken = tokens(index - 2)
        Return l_Before.IsOp("(") OrElse l_Before.IsOp(",") OrElse l_Before.IsWord("ADD") OrElse l_Before.IsWord("COLUMN")
    End Function

    ''' <summary>IDENTITY(seed, step) in a column definition: a default drawn from an owned sequence.</summary>
    Private Sub AddIdentity(ByVal tokens As List(Of SqlToken), ByVal index As Integer, ByVal sb As StringBuilder, ByVal seed As String)
        Dim k As Integer = index - 1
        While k > 0 AndAlso Not (tokens(k).IsName AndAlso (tokens(k - 1).IsOp("(") OrElse tokens(k - 1).IsOp(",") OrElse tokens(k - 1).IsWord("ADD") OrElse tokens(k - 1).IsWord("COLUMN")))
            k -= 1
        End While
        Dim l_Column As String = AsciiLower(tokens(k).Text)
        ' Only the seed is kept. The sequence created in Translate has no INCREMENT, so it always
        ' steps by 1, unlike SQL Server's IDENTITY(seed, increment). For example, IDENTITY(100,
        ' 10) yields 100, 101, 102 here.
        m_Identities.Add(New String() {m_Table, l_Column, seed.Trim()})
        Put(sb, True, "DEFAULT nextval('" & PgName(m_Table & "_" & l_Column & "_seq").Replace("'", "''") & "')")
    End Sub

    ''' <summary>ORDER BY a [ASC|DESC], ...: NULL sorts first ascending, as in SQL Server.</summary>
    Private Function EmitOrderBy(ByVal tokens As List(Of SqlToken), ByVal index As Integer, ByVal toIndex As Integer, ByVal sb As StringBuilder, ByVal ddl As Boolean) As Integer
        Put(sb, tokens(index).Space, "ORDER BY")
        Dim l_End As Integer = index + 2
        Dim l_Depth As Integer = 0
        Dim l_ItemStart As Integer = l_End
        Dim l_First As Boolean = True
        Do
            Dim l_AtEnd As Boolean = l_End >= toIndex
            If Not l_AtEnd Then
                Dim t As SqlToken = tokens(l_End)
                If t.IsOp("(") Then l_Depth += 1
                If t.IsOp(")") Then
                    If l_Depth = 0 Then l_AtEnd = True Else l_Depth -= 1
                End If
                If l_Depth = 0 AndAlso (t.IsWord("FOR") OrElse t.IsWord("OPTION") OrElse t.IsWord("OFFSET") OrElse t.IsWord("UNION") OrElse t.IsWord("EXCEPT") OrElse t.IsWord("INTERSECT")) Then l_AtEnd = True
            End If
            If l_AtEnd OrElse (l_Depth = 0 AndAlso tokens(l_End).IsOp(",")) Then
                If l_End > l_ItemStart Then
                    If Not l_First Then sb.Append(","c)
                    Emit(tokens, l_ItemStart, l_End, sb, ddl)
                    Put(sb, True, If(tokens(l_End - 1).IsWord("DESC"), "NULLS LAST", "NULLS FIRST"))
                    l_First = False
                End If
                If l_AtEnd Then Exit Do
                l_ItemStart = l_End + 1
            End If
            l_End += 1
        Loop
        Return l_End
    End Function

    ''' <summary>SELECT [DISTINCT|ALL] [TOP n | TOP (n)] ...: TOP becomes a LIMIT at the end of this query.</summary>
    Private Function EmitSelect(ByVal tokens As List(Of SqlToken), ByVal index As Integer, ByVal toIndex As Integer, ByVal sb As StringBuilder, ByVal ddl As Boolean) As Integer
        Put(sb, tokens(index).Space, tokens(index).Text)
        Dim j As Integer = index + 1
        If j < toIndex AndAlso (tokens(j).IsWord("DISTINCT") OrElse tokens(j).IsWord("ALL")) Then
            Put(sb, True, tokens(j).Text)
            j += 1
        End If
        If Not (j < toIndex AndAlso tokens(j).IsWord("TOP")) Then Return j
        Dim l_LimitFrom As Integer = j + 1
        Dim l_LimitTo As Integer
        If tokens(l_LimitFrom).IsOp("(") Then
            l_LimitTo = FindClose(tokens, l_LimitFrom) + 1
        Else
            l_LimitTo = l_LimitFrom + 1
        End If
        Dim l_Rest As Integer = l_LimitTo
        ' TOP ... PERCENT is rejected with error 102 here, while SQL Server returns that share of
        ' the rows.
        If l_Rest < toIndex AndAlso tokens(l_Rest).IsWord("PERCENT") Then Throw New TSqlException(102, "TOP ... PERCENT is not supported by the stand-in.")
        ' WITH TIES is skipped and TOP becomes a plain LIMIT, so exactly n rows come back. SQL
        ' Server would also return the rows that tie with the last one on the ORDER BY values.
        If l_Rest + 1 < toIndex AndAlso tokens(l_Rest).IsWord("WITH") AndAlso tokens(l_Rest + 1).IsWord("TIES") Then l_Rest += 2
        ' the end of this query: the ")" that closes it, or the end of the range
        Dim l_End As Integer = l_Rest
        Dim l_Depth As Integer = 0
        While l_End < toIndex
            If tokens(l_End).IsOp("(") Then l_Depth += 1
            If tokens(l_End).IsOp(")") Then
                If l_Depth = 0 Then Exit While
                l_Depth -= 1
            End If
            If l_Depth = 0 AndAlso (tokens(l_End).IsWord("UNION") OrElse tokens(l_End).IsWord("EXCEPT") OrElse tokens(l_End).IsWord("INTERSECT")) Then Exit While
            l_End += 1
        End While
        If l_Rest < l_End Then tokens(l_Rest).Space = True
        Emit(tokens, l_Rest, l_End, sb, ddl)
        Put(sb, True, "LIMIT")
        Emit(tokens, l_LimitFrom, l_LimitTo, sb, ddl)
        Return l_End
    End Function
End Class

''' <summary>A T-SQL error with its SQL Server number, reported to the client as an ERROR token.</summary>
Friend Class TSqlException
    Inherits Exception
    Public ReadOnly Number As Integer

    Public Sub New(ByVal _Number As Integer, ByVal message As String)
        MyBase.New(message)
        Number = _Number
    End Sub
End Class
