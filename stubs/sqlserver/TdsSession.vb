' SQL Server stand-in: one client connection speaking TDS 7.4 (PRELOGIN, LOGIN7, SQL batches, RPC sp_executesql,
' transaction manager requests, attention), answered with the tokens SQL Server sends.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports NpgsqlTypes

''' <summary>A parameter of an RPC call, decoded from its TDS type.</summary>
Friend Class TdsParam
    Public Name As String
    Public Value As Object
    Public PgType As NpgsqlDbType
End Class

''' <summary>Protocol side of one client connection.</summary>
Friend Class TdsSession
    Private Const m_ServerName As String = "SQLSTUB"
    Private Shared ReadOnly m_Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Private m_Client As TcpClient
    Private m_Stream As NetworkStream
    Private m_PacketSize As Integer = 4096
    Private m_Out As New MemoryStream
    Private m_Pg As PgSession
    Private m_LoginDatabase As String
    Private m_TranId As Long = 0

    Public Sub New(ByVal _Client As TcpClient)
        m_Client = _Client
        m_Client.NoDelay = True
        m_Stream = m_Client.GetStream()
    End Sub

    Public Sub Close()
        Try
            If m_Pg IsNot Nothing Then m_Pg.Close()
        Catch
        End Try
        m_Client.Close()
    End Sub

    ' ------------------------------------------------------------------ packets

    ''' <summary>Reads one whole message; returns False when the client has gone.</summary>
    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte, ByRef payload As Byte()) As Boolean
        Dim l_Body As New MemoryStream
        Dim l_First As Boolean = True
        Dim l_Header(7) As Byte
        Do
            If Not ReadExact(l_Header, 8) Then Return False
            If l_First Then
                type = l_Header(0)
                status = l_Header(1)
                l_First = False
            End If
            Dim l_Len As Integer = (CInt(l_Header(2)) << 8) Or l_Header(3)
            Dim l_Data(l_Len - 9) As Byte
            If l_Len > 8 AndAlso Not ReadExact(l_Data, l_Len - 8) Then Return False
            l_Body.Write(l_Data, 0, l_Len - 8)
            If (l_Header(1) And 1) <> 0 Then Exit Do
        Loop
        payload = l_Body.ToArray()
        Return True
    End Function

    Private Function ReadExact(ByVal buffer As Byte(), ByVal count As Integer) As Boolean
        Dim l_Done As Integer = 0
        While l_Done < count
            Dim n As Integer = m_Stream.Read(buffer, l_Done, count - l_Done)
            If n <= 0 Then Return False
            l_Done += n
        End While
        Return True
    End Function

    ''' <summary>Sends what was written to m_Out as one message of packets.</summary>
    Private Sub Flush(Optional ByVal type As Byte = 4)
        Dim l_Data As Byte() = m_Out.ToArray()
        m_Out.SetLength(0)
        Dim l_Max As Integer = m_PacketSize - 8
        Dim l_Pos As Integer = 0
        Dim l_Id As Integer = 1
        Do
            Dim l_Len As Integer = Math.Min(l_Max, l_Data.Length - l_Pos)
            Dim l_Last As Boolean = l_Pos + l_Len >= l_Data.Length
            Dim l_Packet(l_Len + 7) As Byte
            l_Packet(0) = type
            l_Packet(1) = If(l_Last, CByte(1), CByte(0))
            l_Packet(2) = CByte((l_Len + 8) >> 8)
            l_Packet(3) = CByte((l_Len + 8) And &HFF)
            ' Bytes 4 and 5 of each header, the server process id, stay zero in this stub, while
            ' SQL Server fills them with the session's SPID.
            l_Packet(6) = CByte(l_Id And &HFF)
            Buffer.BlockCopy(l_Data, l_Pos, l_Packet, 8, l_Len)
            m_Stream.Write(l_Packet, 0, l_Packet.Length)
            l_Pos += l_Len
            l_Id += 1
            If l_Last Then Exit Do
        Loop
    End Sub

    ' ------------------------------------------------------------------ writing tokens

    Private Sub W(ByVal b As Byte)
        m_Out.WriteByte(b)
    End Sub
    Private Sub W(ByVal bytes As Byte())
        m_Out.Write(bytes, 0, bytes.Length)
    End Sub
    Private Sub W16(ByVal v As Integer)
        W(CByte(v And &HFF)) : W(CByte((v >> 8) And &HFF))
    End Sub
    Private Sub W32(ByVal v As Integer)
        W(BitConverter.GetBytes(v))
    End Sub
    Private Sub W64(ByVal v As Long)
        W(BitConverter.GetBytes(v))
    End Sub
    ''' <summary>B_VARCHAR: 1-byte length in characters, UTF-16.</summary>
    Private Sub WB(ByVal s As String)
        If s.Length > 255 Then s = s.Substring(0, 255)
        W(CByte(s.Length)) : W(Encoding.Unicode.GetBytes(s))
    End Sub
    ''' <summary>US_VARCHAR: 2-byte length in characters, UTF-16.</summary>
    Private Sub WUs(ByVal s As String)
        W16(s.Length) : W(Encoding.Unicode.GetBytes(s))
    End Sub

    Private Sub WriteDone(ByVal token As Byte, ByVal status As Integer, ByVal curCmd As Integer, ByVal count As Long)
        W(token) : W16(status) : W16(curCmd) : W64(count)
    End Sub

    Private Sub WriteEnvChange(ByVal type As Byte, ByVal newValue As String, ByVal oldValue As String)
        Dim l_Len As Integer = 1 + 1 + newValue.Length * 2 + 1 + oldValue.Length * 2
        W(&HE3) : W16(l_Len) : W(type) : WB(newValue) : WB(oldValue)
    End Sub

    Private Sub WriteEnvChangeBytes(ByVal type As Byte, ByVal newValue As Byte(), ByVal oldValue As Byte())
        W(&HE3) : W16(3 + newValue.Length + oldValue.Length) : W(type)
        W(CByte(newValue.Length)) : W(newValue) : W(CByte(oldValue.Length)) : W(oldValue)
    End Sub

    Private Sub WriteMessage(ByVal token As Byte, ByVal number As Integer, ByVal severity As Byte, ByVal text As String)
        If text.Length > 4000 Then text = text.Substring(0, 4000)
        Dim l_Len As Integer = 4 + 1 + 1 + 2 + text.Length * 2 + 1 + m_ServerName.Length * 2 + 1 + 4
        ' Every message carries state 1, an empty procedure name and line number 1 in this stub,
        ' whereas SQL Server sends the real state, procedure and batch line where the error arose.
        W(token) : W16(l_Len) : W32(number) : W(1) : W(severity) : WUs(text) : WB(m_ServerName) : WB("") : W32(1)
    End Sub

    Private Sub WriteError(ByVal number As Integer, ByVal text As String)
        LogLine("  error " & number & ": " & text)
        WriteMessage(&HAA, number, 16, text)
    End Sub

    ' ------------------------------------------------------------------ session

    ''' <summary>Serves the connection: prelogin, login, then requests until the client closes.</summary>
    Public Sub Run()
        Dim l_Type As Byte, l_Status As Byte, l_Data As Byte() = Nothing
        If Not ReadMessage(l_Type, l_Status, l_Data) Then Return
        If l_Type = &H12 Then
            AnswerPrelogin()
            If Not ReadMessage(l_Type, l_Status, l_Data) Then Return
        End If
        If l_Type <> &H10 Then Return
        If Not Login(l_Data) Then Return
        Do
            If Not ReadMessage(l_Type, l_Status, l_Data) Then Return
            If (l_Status And &H18) <> 0 Then m_Pg.Reset(m_LoginDatabase)
            Select Case l_Type
                Case 1 : DoBatch(l_Data)
                Case 3 : DoRpc(l_Data)
                Case 14 : DoTransaction(l_Data)
                Case 6
                    ' Requests are read only after the previous one has been fully answered, so an
                    ' attention here cancels nothing and only gets its acknowledging DONE; SQL
                    ' Server stops the request that is still running.
                    WriteDone(&HFD, &H20, 0, 0)
                    Flush()
            End Select
        Loop
    End Sub

    ''' <summary>PRELOGIN answer: version 10.50.1600, encryption not supported (the login then comes in clear text).</summary>
    Private Sub AnswerPrelogin()
        ' options: VERSION(6) ENCRYPTION(1) INSTOPT(1) THREADID(0) MARS(1) TERMINATOR
        Dim l_Header As Integer = 5 * 5 + 1
        Dim l_Off As Integer = l_Header
        W(0) : W(CByte(0)) : W(CByte(l_Off)) : W(0) : W(6) : l_Off += 6
        W(1) : W(0) : W(CByte(l_Off)) : W(0) : W(1) : l_Off += 1
        W(2) : W(0) : W(CByte(l_Off)) : W(0) : W(1) : l_Off += 1
        W(3) : W(0) : W(CByte(l_Off)) : W(0) : W(0)
        W(4) : W(0) : W(CByte(l_Off)) : W(0) : W(1) : l_Off += 1
        W(&HFF)
        W(10) : W(50) : W(CByte(&H6)) : W(CByte(&H40)) : W(0) : W(0)
        W(2)
        W(0)
        W(0)
        Flush()
    End Sub

    Private Shared Function LoginString(ByVal data As Byte(), ByVal at As Integer) As String
        Dim l_Off As Integer = BitConverter.ToUInt16(data, at)
        Dim l_Len As Integer = BitConverter.ToUInt16(data, at + 2)
        If l_Len = 0 Then Return ""
        Return Encoding.Unicode.GetString(data, l_Off, l_Len * 2)
    End Function

    ''' <summary>LOGIN7: any user (and any password unless --password is set); opens the login's database.</summary>
    Private Function Login(ByVal data As Byte()) As Boolean
        Dim l_PacketSize As Integer = BitConverter.ToInt32(data, 8)
        Dim l_Flags3 As Byte = data(27)
        Dim l_User As String = LoginString(data, 40)
        Dim l_Database As String = LoginString(data, 68)
        If l_Database = "" Then l_Database = "master"
        If g_Password IsNot Nothing Then
            Dim l_Off As Integer = BitConverter.ToUInt16(data, 44)
            Dim l_Len As Integer = BitConverter.ToUInt16(data, 46) * 2
            Dim l_Pwd(l_Len - 1) As Byte
            For i As Integer = 0 To l_Len - 1
                Dim b As Byte = CByte(data(l_Off + i) Xor &HA5)
                l_Pwd(i) = CByte(((b And &HF) << 4) Or (b >> 4))
            Next
            If Encoding.Unicode.GetString(l_Pwd) <> g_Password Then
                WriteError(18456, "Login failed for user '" & l_User & "'.")
                WriteDone(&HFD, 2, 0, 0)
                Flush()
                Return False
            End If
        End If
        m_Pg = New PgSession()
        Try
            m_Pg.Open(l_Database)
        Catch ex As Exception
            WriteError(4060, "Cannot open database """ & l_Database & """ requested by the login. The login failed.")
            WriteError(18456, "Login failed for user '" & l_User & "'.")
            WriteDone(&HFD, 2, 0, 0)
            Flush()
            Return False
        End Try
        m_LoginDatabase = l_Database
        If l_PacketSize >= 512 AndAlso l_PacketSize <= 32767 Then m_PacketSize = l_PacketSize
        WriteEnvChange(1, l_Database, "master")
        WriteEnvChangeBytes(7, m_Collation, New Byte() {})
        WriteEnvChange(2, "us_english", "")
        ' LOGINACK: SQL_TSQL, TDS 7.4, "Microsoft SQL Server" 10.50.1600
        Dim l_Prog As String = "Microsoft SQL Server"
        W(&HAD) : W16(1 + 4 + 1 + l_Prog.Length * 2 + 4) : W(1)
        W(&H74) : W(0) : W(0) : W(4)
        WB(l_Prog)
        W(10) : W(50) : W(&H6) : W(&H40)
        WriteEnvChange(4, m_PacketSize.ToString(), "4096")
        If (l_Flags3 And &H10) <> 0 Then
            ' The feature extension acknowledgement holds only its terminator, so every feature
            ' the client asked for in the LOGIN7 extension block goes unacknowledged, unlike SQL
            ' Server, which acknowledges the features it supports.
            W(&HAE) : W(&HFF)
        End If
        WriteDone(&HFD, 0, 0, 0)
        Dim l_Size As Integer = m_PacketSize
        m_PacketSize = 4096
        Flush()
        m_PacketSize = l_Size
        Return True
    End Function

    ''' <summary>Skips ALL_HEADERS; returns the offset after them.</summary>
    Private Shared Function SkipHeaders(ByVal data As Byte()) As Integer
        If data.Length < 4 Then Return 0
        Return BitConverter.ToInt32(data, 0)
    End Function

    ''' <summary>SQL batch: the text runs statement by statement.</summary>
    Private Sub DoBatch(ByVal data As Byte())
        Dim l_Start As Integer = SkipHeaders(data)
        Dim l_Sql As String = Encoding.Unicode.GetString(data, l_Start, data.Length - l_Start)
        Dim l_Results As List(Of PgResult) = m_Pg.Execute(l_Sql, New List(Of TdsParam))
        WriteResults(l_Results, &HFD, True)
        Flush()
    End Sub

    ''' <summary>RPC: sp_executesql (by id 10 or by name) with its typed parameters.</summary>
    Private Sub DoRpc(ByVal data As Byte())
        Dim r As New TdsReader(data, SkipHeaders(data))
        While r.Pos < data.Length
            Dim l_NameLen As Integer = r.U16()
            Dim l_Proc As String
            If l_NameLen = &HFFFF Then
                ' Only procedure id 10 is recognised: every other id, such as the ones SQL Server
                ' uses for sp_prepare, sp_execute or the cursor procedures, becomes "proc" and
                ' gets error 2812, as does any procedure name other than sp_executesql.
                l_Proc = If(r.U16() = 10, "sp_executesql", "proc")
            Else
                l_Proc = r.Unicode(l_NameLen)
            End If
            r.U16()
            Dim l_Params As New List(Of TdsParam)
            Dim l_Failed As String = Nothing
            Try
                While r.Pos < data.Length AndAlso data(r.Pos) <> &HFF AndAlso data(r.Pos) <> &H80
                    l_Params.Add(r.Param())
                End While
            Catch ex As Exception
                l_Failed = ex.Message
                r.Pos = data.Length
            End Try
            Dim l_Results As List(Of PgResult)
            If l_Failed IsNot Nothing Then
                l_Results = New List(Of PgResult) From {PgResult.Failure(8016, "The stand-in cannot read a parameter of this RPC call: " & l_Failed)}
            ElseIf Not String.Equals(l_Proc, "sp_executesql", StringComparison.OrdinalIgnoreCase) OrElse l_Params.Count = 0 Then
                l_Results = New List(Of PgResult) From {PgResult.Failure(2812, "Could not find stored procedure '" & l_Proc & "'.")}
            Else
                Dim l_Sql As String = CStr(l_Params(0).Value)
                l_Params.RemoveAt(0)
                ' The second parameter, the declaration list, is dropped unread; each parameter's
                ' type comes from its TDS type alone, where SQL Server binds the values against
                ' that declaration.
                If l_Params.Count > 0 Then l_Params.RemoveAt(0)
                l_Results = m_Pg.Execute(l_Sql, l_Params)
            End If
            WriteResults(l_Results, &HFF, False)
            W(&H79) : W32(0)
            Dim l_Error As Boolean = l_Results.Exists(Function(x) x.ErrorNumber <> 0)
            If r.Pos < data.Length Then
                r.Pos += 1
                WriteDone(&HFE, If(l_Error, 2, 0) Or 1, &HE0, 0)
            Else
                WriteDone(&HFE, If(l_Error, 2, 0), &HE0, 0)
            End If
        End While
        Flush()
    End Sub

    ''' <summary>Transaction manager request: begin, commit, rollback, save.</summary>
    Private Sub DoTransaction(ByVal data As Byte())
        Dim r As New TdsReader(data, SkipHeaders(data))
        Dim l_Request As Integer = r.U16()
        Try
            Select Case l_Request
                Case 5
                    ' The isolation-level byte of a begin request is skipped and the transaction
                    ' name after it is never read, so the session's isolation level is left
                    ' unchanged; SQL Server applies a nonzero requested level.
                    r.Pos += 1
                    m_Pg.BeginTran()
                    WriteTranBegin()
                Case 7, 8
                    Dim l_Name As String = ""
                    If r.Pos < data.Length Then l_Name = r.Unicode(r.U8())
                    If l_Request = 8 AndAlso l_Name <> "" Then
                        m_Pg.RollbackTo(l_Name)
                    Else
                        If l_Request = 7 Then m_Pg.CommitTran() Else m_Pg.RollbackTran()
                        WriteTranEnd(If(l_Request = 7, CByte(9), CByte(10)))
                        Dim l_Begin As Boolean = r.Pos < data.Length AndAlso (data(r.Pos) And 1) <> 0
                        If l_Begin Then
                            m_Pg.BeginTran()
                            WriteTranBegin()
                        End If
                    End If
                Case 9
                    m_Pg.SaveTran(r.Unicode(r.U8()))
                Case Else
                    ' Other transaction manager requests, among them the DTC and promote requests
                    ' that SQL Server handles, fail here with error 40000.
                    Throw New TSqlException(40000, "Transaction request " & l_Request & " is not supported by the stand-in.")
            End Select
            WriteDone(&HFD, 0, 0, 0)
        Catch ex As Exception
            Dim l_Number As Integer = If(TypeOf ex Is TSqlException, DirectCast(ex, TSqlException).Number, 3902)
            WriteError(l_Number, ex.Message)
            WriteDone(&HFD, 2, 0, 0)
        End Try
        Flush()
    End Sub

    Private Function TranDescriptor() As Byte()
        Return BitConverter.GetBytes(m_TranId)
    End Function

    Private Sub WriteTranBegin()
        m_TranId += 1
        WriteEnvChangeBytes(8, TranDescriptor(), New Byte() {})
    End Sub

    Private Sub WriteTranEnd(ByVal type As Byte)
        WriteEnvChangeBytes(type, New Byte() {}, TranDescriptor())
    End Sub

    ''' <summary>Writes each statement's outcome: env changes, result set, error, DONE (DONEINPROC in an RPC).</summary>
    Private Sub WriteResults(ByVal results As List(Of PgResult), ByVal doneToken As Byte, ByVal lastEnds As Boolean)
        For i As Integer = 0 To results.Count - 1
            Dim x As PgResult = results(i)
            Select Case x.EnvChange
                Case 1 : WriteEnvChange(1, x.NewDatabase, x.OldDatabase)
                Case 8 : WriteTranBegin()
                Case 9, 10 : WriteTranEnd(CByte(x.EnvChange))
            End Select
            If x.Columns IsNot Nothing Then WriteResultSet(x)
            Dim l_Status As Integer = 0
            If Not (lastEnds AndAlso i = results.Count - 1) Then l_Status = l_Status Or 1
            If x.ErrorNumber <> 0 Then
                WriteError(x.ErrorNumber, x.ErrorText)
                l_Status = l_Status Or 2
            End If
            If x.Count >= 0 Then l_Status = l_Status Or &H10
            WriteDone(doneToken, l_Status, x.CurCmd, Math.Max(x.Count, 0))
        Next
        If results.Count = 0 AndAlso lastEnds Then WriteDone(doneToken, 0, 0, 0)
    End Sub

    ''' <summary>COLMETADATA and the ROW tokens of one result set, typed as SQL Server types.</summary>
    Private Sub WriteResultSet(ByVal x As PgResult)
        Dim l_Cols As List(Of PgColumn) = x.Columns
        If l_Cols.Count = 0 Then Return
        W(&H81) : W16(l_Cols.Count)
        For Each c As PgColumn In l_Cols
            W32(0) : W16(1)
            Select Case c.Kind
                Case ColKind.Bit : W(&H68) : W(1)
                Case ColKind.Int2 : W(&H26) : W(2)
                Case ColKind.Int4 : W(&H26) : W(4)
                Case ColKind.Int8 : W(&H26) : W(8)
                Case ColKind.Dec : W(&H6A) : W(17) : W(38) : W(CByte(c.Scale))
                Case ColKind.Flt4 : W(&H6D) : W(4)
                Case ColKind.Flt8 : W(&H6D) : W(8)
                Case ColKind.DateTime : W(&H6F) : W(8)
                Case ColKind.DateOnly : W(&H28)
                Case ColKind.Guid : W(&H24) : W(16)
                Case ColKind.Str : W(&HE7) : W16(If(c.Long, &HFFFF, 8000)) : W(m_Collation)
                Case ColKind.Bin : W(&HA5) : W16(If(c.Long, &HFFFF, 8000))
            End Select
            WB(If(c.Name.Length > 128, c.Name.Substring(0, 128), c.Name))
        Next
        For Each l_Row As Object() In x.Rows
            W(&HD1)
            For k As Integer = 0 To l_Cols.Count - 1
                WriteValue(l_Cols(k), l_Row(k))
            Next
        Next
    End Sub

    Private Shared ReadOnly m_Day0 As New DateTime(1900, 1, 1)

    Private Sub WriteValue(ByVal c As PgColumn, ByVal v As Object)
        Select Case c.Kind
            Case ColKind.Bit
                If v Is Nothing Then W(0) Else W(1) : W(If(CBool(v), CByte(1), CByte(0)))
            Case ColKind.Int2
                If v Is Nothing Then W(0) Else W(2) : W(BitConverter.GetBytes(CShort(v)))
            Case ColKind.Int4
                If v Is Nothing Then W(0) Else W(4) : W32(CInt(v))
            Case ColKind.Int8
                If v Is Nothing Then W(0) Else W(8) : W64(CLng(v))
            Case ColKind.Flt4
                If v Is Nothing Then W(0) Else W(4) : W(BitConverter.GetBytes(CSng(v)))
            Case ColKind.Flt8
                If v Is Nothing Then W(0) Else W(8) : W(BitConverter.GetBytes(CDbl(v)))
            Case ColKind.Dec
                If v Is Nothing Then
                    W(0)
                Else
                    Dim d As Decimal = CDec(v)
                    Dim l_Bits As Integer() = Decimal.GetBits(d)
                    Dim l_Scale As Integer = (l_Bits(3) >> 16) And &HFF
                    Dim l_Raw(12) As Byte
                    For k As Integer = 0 To 2
                        Buffer.BlockCopy(BitConverter.GetBytes(l_Bits(k)), 0, l_Raw, k * 4, 4)
                    Next
                    Dim l_Mag As New System.Numerics.BigInteger(l_Raw)
                    If c.Scale > l_Scale Then l_Mag *= System.Numerics.BigInteger.Pow(10, c.Scale - l_Scale)
                    If c.Scale < l_Scale Then l_Mag /= System.Numerics.BigInteger.Pow(10, l_Scale - c.Scale)
                    Dim l_Bytes As Byte() = l_Mag.ToByteArray()
                    Dim l_Out(15) As Byte
                    Buffer.BlockCopy(l_Bytes, 0, l_Out, 0, Math.Min(16, l_Bytes.Length))
                    W(17) : W(If(d < 0, CByte(0), CByte(1))) : W(l_Out)
                End If
            Case ColKind.DateTime
                If v Is Nothing Then
                    W(0)
                Else
                    Dim d As DateTime = CDate(v)
                    Dim l_Days As Integer = CInt((d.Date - m_Day0).TotalDays)
                    Dim l_Ticks As Long = CLng(Math.Round(d.TimeOfDay.Ticks / 10000.0 * 0.3))
                    If l_Ticks >= 25920000 Then l_Days += 1 : l_Ticks = 0
                    W(8) : W32(l_Days) : W32(CInt(l_Ticks))
                End If
            Case ColKind.DateOnly
                If v Is Nothing Then
                    W(0)
                Else
                    Dim l_Days As Integer = CInt((CDate(v).Date - DateTime.MinValue).TotalDays)
                    W(3) : W(CByte(l_Days And &HFF)) : W(CByte((l_Days >> 8) And &HFF)) : W(CByte((l_Days >> 16) And &HFF))
                End If
            Case ColKind.Guid
                If v Is Nothing Then W(0) Else W(16) : W(DirectCast(v, Guid).ToByteArray())
            Case ColKind.Str, ColKind.Bin
                Dim l_Bytes As Byte() = Nothing
                If v IsNot Nothing Then l_Bytes = If(c.Kind = ColKind.Str, Encoding.Unicode.GetBytes(CStr(v)), DirectCast(v, Byte()))
                If c.Long Then
                    If l_Bytes Is Nothing Then
                        W64(-1)
                    Else
                        W64(l_Bytes.Length)
                        If l_Bytes.Length > 0 Then W32(l_Bytes.Length) : W(l_Bytes)
                        W32(0)
                    End If
                Else
                    If l_Bytes Is Nothing Then
                        W16(&HFFFF)
                    Else
                        W16(l_Bytes.Length) : W(l_Bytes)
                    End If
                End If
        End Select
    End Sub
End Class

''' <summary>Reads the fields of a TDS request.</summary>
Friend Class TdsReader
    Public Data As Byte()
    Public Pos As Integer

    Public Sub New(ByVal _Data As Byte(), ByVal _Pos As Integer)
        Data = _Data
        Pos = _Pos
    End Sub

    Public Function U8() As Integer
        Pos += 1
        Return Data(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2
        Return BitConverter.ToUInt16(Data, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4
        Return BitConverter.ToInt32(Data, Pos - 4)
    End Function
    Public Function Bytes(ByVal n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Buffer.BlockCopy(Data, Pos, b, 0, n)
        Pos += n
        Return b
    End Function
    Public Function Unicode(ByVal chars As Integer) As String
        Pos += chars * 2
        Return Encoding.Unicode.GetString(Data, Pos - chars * 2, chars * 2)
    End Function

    ''' <summary>Reads a PLP value (max types); Nothing for NULL.</summary>
    Private Function Plp() As Byte()
        Dim l_Total As ULong = BitConverter.ToUInt64(Data, Pos)
        Pos += 8
        If l_Total = ULong.MaxValue Then Return Nothing
        Dim l_Body As New MemoryStream
        Do
            Dim l_Chunk As Integer = I32()
            If l_Chunk = 0 Then Exit Do
            l_Body.Write(Data, Pos, l_Chunk)
            Pos += l_Chunk
        Loop
        Return l_Body.ToArray()
    End Function

    ''' <summary>Unsigned little-endian integer of n bytes as a BigInteger.</summary>
    Private Function Magnitude(ByVal n As Integer) As System.Numerics.BigInteger
        Dim b(n) As Byte
        Buffer.BlockCopy(Data, Pos, b, 0, n)
        Pos += n
        Return New System.Numerics.BigInteger(b)
    End Function

    ''' <summary>Time of day in 10^-scale seconds, as TIME/DATETIME2 store it.</summary>
    Private Function TimePart(ByVal scale As Integer, ByVal length As Integer) As TimeSpan
        Dim l_Value As Long = CLng(Magnitude(length))
        Return TimeSpan.FromTicks(l_Value * CLng(Math.Pow(10, 7 - scale)))
    End Function

    Private Function DatePart3() As DateTime
        Dim l_Days As Integer = Data(Pos) Or (CInt(Data(Pos + 1)) << 8) Or (CInt(Data(Pos + 2)) << 16)
        Pos += 3
        Return DateTime.MinValue.AddDays(l_Days)
    End Function

    ''' <summary>One RPC parameter: name, status, TYPE_INFO and value.</summary>
    Public Function Param() As TdsParam
        Dim p As New TdsParam
        p.Name = Unicode(U8())
        ' The status byte, which marks output parameters, is discarded, so no RETURNVALUE tokens
        ' are ever sent back, unlike SQL Server.
        U8()
        Dim l_Type As Integer = U8()
        Select Case l_Type
            Case &HE7, &HEF, &HA7, &HAF
                Dim l_Max As Integer = U16()
                Pos += 5
                Dim l_Bytes As Byte()
                If l_Max = &HFFFF Then
                    l_Bytes = Plp()
                Else
                    Dim l_Len As Integer = U16()
                    l_Bytes = If(l_Len = &HFFFF, Nothing, Bytes(l_Len))
                End If
                p.PgType = NpgsqlDbType.Text
                If l_Bytes IsNot Nothing Then
                    ' Single-byte character values are decoded as code page 1252 whatever
                    ' collation the client sent, since the five collation bytes were skipped; SQL
                    ' Server uses the code page of that collation.
                    p.Value = If(l_Type = &HE7 OrElse l_Type = &HEF, Encoding.Unicode.GetString(l_Bytes), Encoding.GetEncoding(1252).GetString(l_Bytes))
                End If
            Case &H63, &H23
                I32() : Pos += 5
                Dim l_Len As Integer = I32()
                p.PgType = NpgsqlDbType.Text
                If l_Len <> -1 Then
                    Dim l_Bytes As Byte() = Bytes(l_Len)
                    p.Value = If(l_Type = &H63, Encoding.Unicode.GetString(l_Bytes), Encoding.GetEncoding(1252).GetString(l_Bytes))
                End If
            Case &HA5, &HAD
                Dim l_Max As Integer = U16()
                p.PgType = NpgsqlDbType.Bytea
                If l_Max = &HFFFF Then
                    p.Value = Plp()
                Else
                    Dim l_Len As Integer = U16()
                    If l_Len <> &HFFFF Then p.Value = Bytes(l_Len)
                End If
            Case &H22
                I32()
                Dim l_Len As Integer = I32()
                p.PgType = NpgsqlDbType.Bytea
                If l_Len <> -1 Then p.Value = Bytes(l_Len)
            Case &H26, &H30, &H34, &H38, &H7F
                Dim l_Len As Integer
                If l_Type = &H26 Then
                    U8()
                    l_Len = U8()
                Else
                    l_Len = If(l_Type = &H30, 1, If(l_Type = &H34, 2, If(l_Type = &H38, 4, 8)))
                End If
                Select Case l_Len
                    Case 1 : p.PgType = NpgsqlDbType.Smallint : p.Value = CShort(U8())
                    Case 2 : p.PgType = NpgsqlDbType.Smallint : p.Value = BitConverter.ToInt16(Bytes(2), 0)
                    Case 4 : p.PgType = NpgsqlDbType.Integer : p.Value = I32()
                    Case 8 : p.PgType = NpgsqlDbType.Bigint : p.Value = BitConverter.ToInt64(Bytes(8), 0)
                    Case Else : p.PgType = NpgsqlDbType.Integer
                End Select
            Case &H68, &H32
                If l_Type = &H68 Then U8()
                Dim l_Len As Integer = If(l_Type = &H68, U8(), 1)
                p.PgType = NpgsqlDbType.Boolean
                If l_Len > 0 Then p.Value = U8() <> 0
            Case &H6D, &H3B, &H3E
                Dim l_Len As Integer
                If l_Type = &H6D Then
                    U8()
                    l_Len = U8()
                Else
                    l_Len = If(l_Type = &H3B, 4, 8)
                End If
                p.PgType = NpgsqlDbType.Double
                If l_Len = 4 Then p.Value = CDbl(BitConverter.ToSingle(Bytes(4), 0))
                If l_Len = 8 Then p.Value = BitConverter.ToDouble(Bytes(8), 0)
            Case &H6A, &H6C
                U8()
                U8()
                Dim l_Scale As Integer = U8()
                Dim l_Len As Integer = U8()
                p.PgType = NpgsqlDbType.Numeric
                If l_Len > 0 Then
                    Dim l_Positive As Boolean = U8() = 1
                    Dim l_Mag As System.Numerics.BigInteger = Magnitude(l_Len - 1)
                    Dim l_Bytes As Byte() = l_Mag.ToByteArray()
                    Dim l_Ints(2) As Integer
                    For k As Integer = 0 To Math.Min(l_Bytes.Length, 12) - 1
                        l_Ints(k \ 4) = l_Ints(k \ 4) Or (CInt(l_Bytes(k)) << (8 * (k Mod 4)))
                    Next
                    p.Value = New Decimal(l_Ints(0), l_Ints(1), l_Ints(2), Not l_Positive, CByte(l_Scale))
                End If
            Case &H6E, &H3C, &H7A
                Dim l_Len As Integer
                If l_Type = &H6E Then
                    U8()
                    l_Len = U8()
                Else
                    l_Len = If(l_Type = &H7A, 4, 8)
                End If
                p.PgType = NpgsqlDbType.Numeric
                If l_Len = 4 Then p.Value = CDec(I32()) / 10000D
                If l_Len = 8 Then
                    Dim l_High As Long = I32()
                    Dim l_Low As Long = CUInt(I32() And &HFFFFFFFFL)
                    p.Value = CDec((l_High << 32) Or l_Low) / 10000D
                End If
            Case &H6F, &H3D, &H3A
                Dim l_Len As Integer
                If l_Type = &H6F Then
                    U8()
                    l_Len = U8()
                Else
                    l_Len = If(l_Type = &H3A, 4, 8)
                End If
                p.PgType = NpgsqlDbType.Timestamp
                If l_Len = 8 Then
                    Dim l_Days As Integer = I32()
                    Dim l_Ticks As Long = CUInt(I32() And &HFFFFFFFFL)
                    p.Value = New DateTime(1900, 1, 1).AddDays(l_Days).AddMilliseconds(Math.Round(l_Ticks * 10 / 3.0))
                ElseIf l_Len = 4 Then
                    Dim l_Days As Integer = U16()
                    Dim l_Minutes As Integer = U16()
                    p.Value = New DateTime(1900, 1, 1).AddDays(l_Days).AddMinutes(l_Minutes)
                End If
            Case &H28
                p.PgType = NpgsqlDbType.Date
                If U8() = 3 Then p.Value = DatePart3()
            Case &H29, &H2A, &H2B
                Dim l_Scale As Integer = U8()
                Dim l_Len As Integer = U8()
                Dim l_TimeLen As Integer = If(l_Scale <= 2, 3, If(l_Scale <= 4, 4, 5))
                If l_Type = &H29 Then
                    p.PgType = NpgsqlDbType.Time
                    If l_Len > 0 Then p.Value = TimePart(l_Scale, l_TimeLen)
                Else
                    p.PgType = NpgsqlDbType.Timestamp
                    If l_Len > 0 Then
                        Dim l_Time As TimeSpan = TimePart(l_Scale, l_TimeLen)
                        p.Value = DatePart3().Add(l_Time)
                        If l_Type = &H2B Then Pos += 2
                    End If
                End If
            Case &H24
                U8()
                Dim l_Len As Integer = U8()
                p.PgType = NpgsqlDbType.Uuid
                If l_Len = 16 Then p.Value = New Guid(Bytes(16))
            Case Else
                ' Types outside these cases, such as xml, sql_variant, user-defined types and
                ' table-valued parameters, throw here, and the RPC handler turns that into error
                ' 8016, while SQL Server accepts them.
                Throw New NotSupportedException("TDS type 0x" & l_Type.ToString("X2"))
        End Select
        Return p
    End Function
End Class
