' SQL Server stand-in: a small server that speaks SQL Server's wire protocol (TDS 7.4, as Mono's
' System.Data.SqlClient sends it) on 127.0.0.1 and hands every statement to PostgreSQL after translating T-SQL.
'
' Usage: mono sqlserver.exe [port] [--pghost h] [--pgport p] [--pguser u] [--pgbin dir] [--backupdir dir]
'                           [--drive X=/dir] [--password pw] [--log]
'   port         TCP port on 127.0.0.1 (default 1433)
'   --pg*        the PostgreSQL cluster doing the work (default 127.0.0.1:54329, user postgres, trust)
'   --pgbin      folder of pg_dump and psql, used by BACKUP and RESTORE (default /usr/lib/postgresql/15/bin)
'   --backupdir  folder for backup paths given without a folder (default /tmp/sqlserver-stub/backup)
'   --drive      maps a Windows drive letter in backup paths to a folder (may be given more than once)
'   --password   the only password a login may use (default: any)
'   --log        writes every statement and its translation to standard output
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program

    Public g_PgHost As String = "127.0.0.1"
    Public g_PgPort As Integer = 54329
    Public g_PgUser As String = "postgres"
    Public g_PgBin As String = "/usr/lib/postgresql/15/bin"
    Public g_BackupDir As String = "/tmp/sqlserver-stub/backup"
    Public g_Drives As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public g_Password As String = Nothing
    Public g_Log As Boolean = False

    Function Main(ByVal args As String()) As Integer
        Dim l_Port As Integer = 1433
        Dim i As Integer = 0
        While i < args.Length
            Select Case args(i)
                Case "--pghost" : i += 1 : g_PgHost = args(i)
                Case "--pgport" : i += 1 : g_PgPort = CInt(args(i))
                Case "--pguser" : i += 1 : g_PgUser = args(i)
                Case "--pgbin" : i += 1 : g_PgBin = args(i)
                Case "--backupdir" : i += 1 : g_BackupDir = args(i)
                Case "--password" : i += 1 : g_Password = args(i)
                Case "--log" : g_Log = True
                Case "--drive"
                    i += 1
                    Dim l_Pair As String() = args(i).Split(New Char() {"="c}, 2)
                    g_Drives(l_Pair(0).TrimEnd(":"c)) = l_Pair(1)
                Case Else
                    l_Port = CInt(args(i))
            End Select
            i += 1
        End While

        Try
            PgSession.InitCluster()
        Catch ex As Exception
            Console.Error.WriteLine("sqlserver: PostgreSQL at " & g_PgHost & ":" & g_PgPort & " is not usable: " & ex.Message)
            Return 1
        End Try

        Dim l_Listener As New TcpListener(IPAddress.Loopback, l_Port)
        For l_Try As Integer = 1 To 50
            Try
                l_Listener.Start()
                Exit For
            Catch ex As SocketException When l_Try < 50
                Thread.Sleep(200)
            End Try
        Next
        Console.WriteLine("sqlserver: listening on 127.0.0.1," & l_Port & " (PostgreSQL " & g_PgHost & ":" & g_PgPort & ")")
        Do
            Dim l_Client As TcpClient = l_Listener.AcceptTcpClient()
            Dim l_Thread As New Thread(AddressOf RunSession)
            l_Thread.IsBackground = True
            l_Thread.Start(l_Client)
        Loop
    End Function

    ''' <summary>Serves one client connection until it closes.</summary>
    Private Sub RunSession(ByVal state As Object)
        Dim l_Client As TcpClient = DirectCast(state, TcpClient)
        Dim l_Session As New TdsSession(l_Client)
        Try
            l_Session.Run()
        Catch ex As Exception
            If g_Log Then Console.WriteLine("session ended: " & ex.ToString())
        Finally
            l_Session.Close()
        End Try
    End Sub

    ''' <summary>Writes a line to the log when --log is set.</summary>
    Public Sub LogLine(ByVal text As String)
        If g_Log Then
            SyncLock g_Drives
                Console.WriteLine(text)
            End SyncLock
        End If
    End Sub
End Module
