Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32
Imports BrabeLio

''' <summary>
''' One BrabeLio session for a test: a fresh shop database restored from the blank backup through the
''' SQL Server stand-in, the app.config the program reads naming it, and the main window started the
''' way the program starts it (the program folder as the current folder, frmKitchenDelivery shown),
''' past the licence dialog (Later) and logged on as the admin (code 000).
''' A lock on a file in /tmp serialises sessions across test processes, since they share the host's
''' app.config.
''' While the session lives, a timer inside the modal loops answers the dialogs queued with Answer
''' (by form type, in order) and message boxes (their texts are kept in Messages; the button is the
''' next of MessageAnswers, else the box's default). Dialogs opened inside an answer are answered too.
''' </summary>
Friend Class BrabeLioSession
    Implements IDisposable

    ''' <summary>
    ''' The install's own config: its applicationSettings are what the program reads as My.Settings.
    ''' </summary>
    Friend Shared ReadOnly s_sInstallConfig As String = Path.Combine(SmallDb.g_sBin, "BrabeLio.exe.config")
    Friend Const s_sAdminCode As String = "000"
    Private Const s_sRegistryKey As String = "SOFTWARE\BrabeLioD"

    Public ReadOnly DbName As String
    Public Main As frmKitchenDelivery
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly MessageAnswers As New Queue(Of DialogResult)
    ''' <summary>
    ''' Modal windows that no queued answer fitted for 15 seconds: each is closed, so a test that missed
    ''' a dialog goes on (and can fail) instead of holding the lock.
    ''' </summary>
    Public ReadOnly Unanswered As New List(Of String)
    Private ReadOnly m_Waiting As New Dictionary(Of Form, Date)
    Private ReadOnly m_Answers As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    ''' <summary>
    ''' The forms whose answer is running: the timers inside it leave them alone.
    ''' </summary>
    Private ReadOnly m_Answering As New List(Of Form)
    Private ReadOnly m_Lock As FileStream
    Private ReadOnly m_sSavedConfig As String
    Private ReadOnly m_sSavedFolder As String = Directory.GetCurrentDirectory()
    Private WithEvents m_Timer As New Timer With {.Interval = 200}

    ''' <summary>
    ''' bStart False leaves the start to the test: it queues its own answers and calls Start.
    ''' bRegistryKey False removes the key the start checks (the start then runs regset).
    ''' </summary>
    Public Sub New(Optional ByVal bStart As Boolean = True, Optional ByVal bRegistryKey As Boolean = True)
        ' Mono enforces FileShare only inside one process; a lock on the file's first byte (fcntl)
        ' holds across processes and ends with the process.
        Dim sw As Stopwatch = Stopwatch.StartNew()
        m_Lock = New FileStream(Path.Combine(Path.GetTempPath(), "BrabeLioSession.lock"), FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite)
        Do
            Try
                m_Lock.Lock(0, 1)
                Exit Do
            Catch ex As IOException When sw.Elapsed.TotalMinutes < 30
                Threading.Thread.Sleep(500)
            End Try
        Loop
        Try
            DbName = SmallDb.Restore()
            m_sSavedConfig = SmallDb.WriteStartupConfig(SmallDb.ConnectionString(DbName))
            If bRegistryKey Then
                Registry.LocalMachine.CreateSubKey(s_sRegistryKey).Close()
            Else
                Registry.LocalMachine.DeleteSubKeyTree(s_sRegistryKey, False)
            End If
            LoadInstallSettings()
            m_Timer.Enabled = True
            If bStart Then
                Answer(Of frmKeyGen)(Sub(frm) frm.btnLater.PerformClick())
                Answer(Of frmPasswordSelectUser)(Sub(frm) TypeCode(frm, s_sAdminCode))
                Start()
            End If
        Catch
            Dispose()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The program's start: the program folder becomes the current folder (My.Application's Startup),
    ''' then the main window is created and shown; its Load runs the licence check and the log-on.
    ''' </summary>
    Public Sub Start()
        Directory.SetCurrentDirectory(Application.StartupPath)
        ' A new process starts with no waiting calls or web orders.
        frmKitchenDelivery.s_PhoneNumberAndWebStack.Clear()
        Main = New frmKitchenDelivery
        If CStr(GetType(frmKitchenDelivery).GetMethod("GetReadFile", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Main, Nothing)) <> "" Then
            Throw New InvalidOperationException("A licence file is in the program folder " & Application.StartupPath)
        End If
        Try
            Main.Show()
        Catch ex As ObjectDisposedException When Main.IsDisposed
            ' The start disposed the window in its Load.
        End Try
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The web services' addresses: application-scoped values from the install's BrabeLio.exe.config,
    ''' set where the program reads them (inside a test host My.Settings gives only the defaults).
    ''' </summary>
    Private Shared Sub LoadInstallSettings()
        Dim objSettings As Configuration.ApplicationSettingsBase = CType(GetType(frmKitchenDelivery).Assembly.GetType("BrabeLio.My.MySettings").GetProperty("Default").GetValue(Nothing), Configuration.ApplicationSettingsBase)
        For Each x As XElement In XDocument.Load(s_sInstallConfig).Descendants("BrabeLio.My.MySettings").Elements("setting")
            objSettings(x.@name) = x.<value>.Value
        Next
    End Sub

    ''' <summary>
    ''' Queues an answer for the next open form of type T: the action runs once on it from the timer.
    ''' </summary>
    Public Sub Answer(Of T As Form)(ByVal action As Action(Of T))
        m_Answers.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(frm) action(CType(frm, T))))
    End Sub

    ''' <summary>
    ''' How many queued answers found no form yet.
    ''' </summary>
    Public ReadOnly Property PendingAnswers As Integer
        Get
            Return m_Answers.Count
        End Get
    End Property

    ''' <summary>
    ''' Types a code on the password pad's digit buttons.
    ''' </summary>
    Public Shared Sub TypeCode(ByVal frm As frmPasswordSelectUser, ByVal sCode As String)
        For Each c As Char In sCode
            CType(frm.Controls.Find("btn" & c, True)(0), Button).PerformClick()
        Next
    End Sub

    ''' <summary>
    ''' Runs the SQL on the session's database with @p0, @p1, ... as parameters; returns the first value.
    ''' </summary>
    Public Function Scalar(ByVal sSql As String, ByVal ParamArray aValues() As Object) As Object
        Using conn As New SqlConnection(SmallDb.ConnectionString(DbName)), cmd As New SqlCommand(sSql, conn)
            For i As Integer = 0 To aValues.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, aValues(i))
            Next
            conn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Runs the SQL as Scalar does; returns the rows it touched.
    ''' </summary>
    Public Function Execute(ByVal sSql As String, ByVal ParamArray aValues() As Object) As Integer
        Using conn As New SqlConnection(SmallDb.ConnectionString(DbName)), cmd As New SqlCommand(sSql, conn)
            For i As Integer = 0 To aValues.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, aValues(i))
            Next
            conn.Open()
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If frm.IsDisposed OrElse Not frm.Visible OrElse m_Answering.Contains(frm) Then Continue For
            Dim t As Type = frm.GetType()
            If t.Name = "MessageBoxForm" Then
                Messages.Add(CStr(t.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)))
                If MessageAnswers.Count > 0 Then
                    Dim r As DialogResult = MessageAnswers.Dequeue()
                    ' Mono's message box buttons carry no DialogResult: the button is found by its text.
                    frm.Controls.OfType(Of Button)().First(Function(b) b.DialogResult = r OrElse b.Text = r.ToString()).PerformClick()
                Else
                    frm.AcceptButton.PerformClick()
                End If
                Return
            End If
            Dim i As Integer = m_Answers.FindIndex(Function(a) a.Key Is t)
            If i >= 0 Then
                Dim action As Action(Of Form) = m_Answers(i).Value
                m_Answers.RemoveAt(i)
                m_Waiting.Remove(frm)
                ' A timer does not tick again while its Tick runs (Mono): the dialogs the answer
                ' opens are answered by a timer of its own.
                m_Answering.Add(frm)
                Using tmrNested As New Timer With {.Interval = m_Timer.Interval}
                    AddHandler tmrNested.Tick, AddressOf m_Timer_Tick
                    tmrNested.Start()
                    Try
                        action(frm)
                    Finally
                        m_Answering.Remove(frm)
                    End Try
                End Using
                Return
            End If
            If frm.Modal Then
                If Not m_Waiting.ContainsKey(frm) Then
                    m_Waiting(frm) = Date.Now
                ElseIf Date.Now.Subtract(m_Waiting(frm)).TotalSeconds > 15 Then
                    m_Waiting.Remove(frm)
                    Unanswered.Add(t.Name)
                    frm.Close()
                    Return
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Closes the windows, drops the database, puts app.config and the current folder back and frees
    ''' the lock.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' The forms a test left open go with it: the next session's answers find only its own.
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If frm IsNot Main Then frm.Dispose()
        Next
        If Main IsNot Nothing AndAlso Not Main.IsDisposed Then
            Main.Close()
            Main.Dispose()
        End If
        m_Timer.Dispose()
        Directory.SetCurrentDirectory(m_sSavedFolder)
        If DbName IsNot Nothing Then
            SqlConnection.ClearAllPools()
            SmallDb.PutBackStartupConfig(m_sSavedConfig)
            SmallDb.Drop(DbName)
        End If
        m_Lock?.Dispose()
    End Sub
End Class
