Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports System.Reflection.Emit
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' 003_regset, run as BrabeLio runs it: its own process in the install folder. Mono keeps the registry
''' in files, which this process reads back.
''' </summary>
Public Class RegsetTests

    <Fact>
    Public Sub Run_WritesInstallPathAndBrowserEmulation()
        Dim sEmulation As String = If(Environment.Is64BitOperatingSystem, "SOFTWARE\Wow6432Node", "SOFTWARE") & "\Microsoft\Internet Explorer\MAIN\FeatureControl\FEATURE_BROWSER_EMULATION"
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\BrabeLioD", False)
        Registry.LocalMachine.DeleteSubKeyTree(sEmulation, False)

        Dim psi As New ProcessStartInfo("mono", "regset.exe") With {.WorkingDirectory = SmallDb.g_sBin, .UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(psi)
            Assert.True(p.WaitForExit(60000))
            Assert.Equal("", p.StandardOutput.ReadToEnd() & p.StandardError.ReadToEnd())
            Assert.Equal(0, p.ExitCode)
        End Using

        Assert.Equal(SmallDb.g_sBin & Path.DirectorySeparatorChar, Registry.LocalMachine.OpenSubKey("SOFTWARE\BrabeLioD").GetValue("Path"))
        ' The IE mode follows the OS version: 9000 on 6.1, 10000 on 6.2, 8000 on 5.1, none on any other.
        Dim v As Version = Environment.OSVersion.Version
        Dim oExpected As Object = If(v.Major = 6 AndAlso v.Minor = 1, 9000, If(v.Major = 6 AndAlso v.Minor = 2, 10000, If(v.Major = 5 AndAlso v.Minor = 1, CObj(8000), Nothing)))
        Assert.Equal(oExpected, Registry.LocalMachine.OpenSubKey(sEmulation).GetValue("BrabeLio.exe"))
    End Sub

End Class

''' <summary>
''' 002_BelsaRia: the caller's number taken from the modem's caller-ID report, and the modem parameters
''' its start reads from the shop database.
''' </summary>
<Collection("Forms")>
Public Class BelsaRiaTests

    ''' <summary>
    ''' The report is passed from "NMBR" on, as ProccessPort passes it.
    ''' </summary>
    <Fact>
    Public Sub StripPhoneNumber_TakesTheNumberUpToName()
        Using frm As New BelsaRia.frmMain
            Assert.Equal("+15551234", frm.StripPhoneNumber("NMBR = +15551234" & vbCrLf & "NAME = JOHN 2ND" & vbCrLf))
            Assert.Equal("0612345", frm.StripPhoneNumber("NMBR = 06 12 345" & vbCrLf & "NAME = +1" & vbCrLf))
            Assert.Equal("", frm.StripPhoneNumber("NMBR = P" & vbCrLf & "NAME = PRIVATE 1" & vbCrLf))
        End Using
    End Sub

    <Fact>
    Public Sub Load_ReadsStoredParametersAndWritesMissingOnes()
        Dim sDb As String = SmallDb.Restore()
        Dim sSaved As String = SmallDb.WriteStartupConfig(SmallDb.ConnectionString(sDb))
        Try
            SmallDb.Scalar(sDb, "INSERT INTO tParameter (ParamName, ParamValue, ValueType) VALUES ('Modem_InitCommand2', 'ATE0', 2)")
            Using frm As New BelsaRia.frmMain
                frm.Show()
                Application.DoEvents()
                Assert.Equal("ATE0", frm.g_sModemInitCommand2)
                Assert.Equal("AT+GCI=B4", frm.g_sModemInitCommand1)
            End Using
            Assert.Equal("AT+GCI=B4", SmallDb.Scalar(sDb, "SELECT ParamValue FROM tParameter WHERE ParamName = 'Modem_InitCommand1'"))
            Assert.Equal("0", SmallDb.Scalar(sDb, "SELECT ParamValue FROM tParameter WHERE ParamName = 'Printer1CommPortNo4'"))
        Finally
            SmallDb.PutBackStartupConfig(sSaved)
            SmallDb.Drop(sDb)
        End Try
    End Sub

    ''' <summary>
    ''' One name kept per user (UserID) and per Windows user (WinUser): each kind of call reads, adds
    ''' and updates its own row.
    ''' </summary>
    <Fact>
    Public Sub Parameter_UserAndWindowsUserRowsStayApart()
        Dim sDb As String = SmallDb.Restore()
        Try
            Dim objParameter As New BelsaRia.clsParameter(SmallDb.ConnectionString(sDb), 1)
            Dim oValue As Object = Nothing
            Assert.True(objParameter.GetDBParameter("Modem_Test", oValue, "user", True, False))
            Assert.True(objParameter.GetDBParameter("Modem_Test", oValue, "windows", False, True))
            Assert.Equal("windows", oValue)
            Assert.True(objParameter.SetDBParameter("Modem_Test", "user 2", True, False))
            objParameter.GetDBParameter("Modem_Test", oValue, "-", True, False)
            Assert.Equal("user 2", oValue)
            objParameter.GetDBParameter("Modem_Test", oValue, "-", False, True)
            Assert.Equal("windows", oValue)
            Assert.Equal(2, CInt(SmallDb.Scalar(sDb, "SELECT COUNT(*) FROM tParameter WHERE ParamName = 'Modem_Test'")))
        Finally
            SmallDb.Drop(sDb)
        End Try
    End Sub

    ''' <summary>
    ''' The modem on the port the shop's settings name sends a ring, a caller's report, the same
    ''' report again within 20 seconds and a report with no number. Each arrival runs as the program
    ''' joins it (DataReceived starts a read thread running ProccessPort); the timers' ticks then show
    ''' the reads and hand the numbers on. A read still running after 20 seconds gets the line hung up.
    ''' </summary>
    <Fact>
    Public Sub ModemReports_HandEachCallerOnOnce()
        Dim sDb As String = SmallDb.Restore()
        Dim sSaved As String = SmallDb.WriteStartupConfig(SmallDb.ConnectionString(sDb))
        Dim t As Type = GetType(BelsaRia.frmMain)
        Dim lstPorts As List(Of BelsaRia.clsSerialPortItem) = t.GetField("s_SerialPortItemArray", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Try
            SmallDb.Scalar(sDb, "INSERT INTO tParameter (ParamName, ParamValue, ValueType) VALUES ('Printer1CommPortNo', '7', 2)")
            Using frm As New BelsaRia.frmMain
                Dim Run As Action(Of String, Object) = Sub(sName, oSender) t.GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {oSender, Nothing})
                frm.Show()
                Application.DoEvents()
                Dim objItem As BelsaRia.clsSerialPortItem = lstPorts.Single()
                Assert.Equal("COM7", objItem._objSerialPort.PortName)
                ' Under Mono, InitPorts stops at ParityReplace (not implemented), so no port opens and no
                ' timer runs; the window shows why, with no dialog, and the modem is put on the port itself.
                Assert.Contains(" frmMain_Load=System.NotImplementedException", frm.Controls("TextBox1").Text)
                Assert.Same(frm, Application.OpenForms.Cast(Of Form)().Single())
                Dim objModem As New SmallModem(objItem._objSerialPort)
                Dim sCall As String = vbCrLf & "DATE = 0321" & vbCrLf & "TIME = 1405" & vbCrLf & "NMBR = +15551234" & vbCrLf & "NAME = JOHN" & vbCrLf
                Dim aReads() As String = {vbCrLf & "RING" & vbCrLf, sCall, vbCrLf & "RING" & vbCrLf & sCall, vbCrLf & "DATE = 0321" & vbCrLf & "TIME = 1406" & vbCrLf & "NMBR = P" & vbCrLf & "NAME = P" & vbCrLf}
                For Each sRead As String In aReads
                    objModem.Send(sRead)
                    Run("SerialPort_DataReceived", objItem._objSerialPort)
                    WaitForRead(objItem)
                Next
                ' The withheld number is queued empty; the hand-off drops an empty number.
                Dim objPhones As Queue(Of String) = t.GetField("s_PhoneBuffer", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
                Assert.Equal({"+15551234", ""}, objPhones.ToArray())
                Run("tmrPhoneCleaner_Tick", Nothing)
                Assert.Empty(objPhones)

                For Each sRead As String In aReads
                    Run("tmrPortCleaner_Tick", Nothing)
                Next
                Dim sLog As String = frm.Controls("TextBox1").Text
                Assert.StartsWith(String.Join(vbCrLf, aReads.Reverse()) & vbCrLf, sLog)
                Assert.Contains("SerialPort1_DataReceived->       END", sLog)

                ' A read that hangs, seen by the port timer 21 seconds after it started.
                objModem.Hold.Reset()
                Run("SerialPort_DataReceived", objItem._objSerialPort)
                Assert.True(objItem._bModemIsReading)
                objItem._dtStartProccess = objItem._dtStartProccess.AddSeconds(-21)
                Run("tmrPortCleaner_Tick", Nothing)
                objModem.Hold.Set()
                WaitForRead(objItem)
                Assert.StartsWith("ATH0" & vbCr, objModem.Written.ToString())
            End Using
        Finally
            lstPorts.Clear()
            SmallDb.PutBackStartupConfig(sSaved)
            SmallDb.Drop(sDb)
        End Try
    End Sub

    ''' <summary>
    ''' The read thread clears itself from the port when it ends.
    ''' </summary>
    Private Shared Sub WaitForRead(ByVal objItem As BelsaRia.clsSerialPortItem)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While objItem._objRunningProccess IsNot Nothing AndAlso sw.ElapsedMilliseconds < 5000
            Threading.Thread.Sleep(20)
        End While
        Assert.Null(objItem._objRunningProccess)
    End Sub

End Class

''' <summary>
''' 004_restoredb: the connection string built from the form's fields as a user fills them in, and Restore
''' and Test against the SQL Server stand-in.
''' </summary>
<Collection("Forms")>
Public Class RestoreDbTests

    <Fact>
    Public Sub ConnectionString_FollowsServerNameAndLogin()
        Dim sSaved As String = SmallDb.WriteStartupConfig("Data Source=127.0.0.1,1433;Initial Catalog=Old;User ID=sa;Password=x")
        Try
            Using frm As New restore_db.frmMain
                Dim c As Func(Of String, Control) = Function(sName) frm.Controls.Find(sName, True)(0)
                frm.Show()
                Application.DoEvents()
                Assert.Equal("Data Source=127.0.0.1,1433;Initial Catalog=Old;User ID=sa;Password=x", c("txtConnectionString").Text)

                c("cmbServer").Text = "127.0.0.1,1433"
                c("txtDBName").Text = "Shop"
                CType(c("chkSQLAuth"), CheckBox).Checked = True
                c("txtUserName").Text = "pos"
                c("txtPassword").Text = "secret"
                Assert.True(c("GroupBox1").Enabled)
                Assert.Equal("data source=127.0.0.1,1433;persist security info=False;initial catalog=Shop;User ID=pos;Password=secret", c("txtConnectionString").Text)

                CType(c("chkSQLAuth"), CheckBox).Checked = False
                Assert.False(c("GroupBox1").Enabled)
                Assert.Equal("Data Source=127.0.0.1,1433;Initial Catalog=Shop;Integrated Security=True", c("txtConnectionString").Text)
            End Using
        Finally
            SmallDb.PutBackStartupConfig(sSaved)
        End Try
    End Sub

    <Fact>
    Public Sub RestoreThenTest_CreateTheDatabaseAndStoreItsConnectionString()
        RestoreThenTest("Restore" & Guid.NewGuid().ToString("N"))
    End Sub

    ''' <summary>
    ''' The name goes into the RESTORE statement in brackets and into the file names in quotes.
    ''' </summary>
    <Fact>
    Public Sub RestoreThenTest_TakeANameHoldingBracketAndQuote()
        RestoreThenTest("Shop]'" & Guid.NewGuid().ToString("N"))
    End Sub

    Private Shared Sub RestoreThenTest(ByVal sDb As String)
        Dim sSaved As String = SmallDb.WriteStartupConfig(Nothing)
        Try
            Using frm As New restore_db.frmMain, objAnswers As New SmallModalAnswers With {.FileName = Path.Combine(SmallDb.g_sBin, "blankdb.bak")}
                Dim c As Func(Of String, Control) = Function(sName) frm.Controls.Find(sName, True)(0)
                frm.Show()
                Application.DoEvents()
                c("cmbServer").Text = SmallDb.g_sServer
                c("txtDBName").Text = sDb
                CType(c("chkSQLAuth"), CheckBox).Checked = True
                c("txtUserName").Text = SmallDb.g_sUser
                c("txtPassword").Text = SmallDb.g_sPassword
                CType(c("btnOpenFile"), Button).PerformClick()
                CType(c("btnRestore"), Button).PerformClick()
                Assert.Equal({"Database restored OK."}, objAnswers.Messages)
                Assert.Equal(SmallDb.ConnectionString(sDb), New XTools.clsAppSettings(SmallDb.g_sStartupConfig, True).Item("connection String").Value)

                CType(c("btnTest"), Button).PerformClick()
                Assert.Equal({"Database restored OK.", "Database is working."}, objAnswers.Messages)
            End Using
        Finally
            SmallDb.PutBackStartupConfig(sSaved)
            SmallDb.Drop(sDb)
        End Try
    End Sub

    ''' <summary>
    ''' The default backup file (beside the program) is missing here; then the server is the program's
    ''' own default, which is not there. Each restore ends with the error and "Restore failed.", and the
    ''' stored connection string stays as it was.
    ''' </summary>
    <Fact>
    Public Sub Restore_MissingBackupOrWrongServer_Fails()
        Dim sSaved As String = SmallDb.WriteStartupConfig("Data Source=127.0.0.1,1433;Initial Catalog=Old;User ID=sa;Password=x")
        Try
            Using frm As New restore_db.frmMain, objAnswers As New SmallModalAnswers
                Dim c As Func(Of String, Control) = Function(sName) frm.Controls.Find(sName, True)(0)
                frm.Show()
                Application.DoEvents()
                c("txtDBName").Text = "Restore" & Guid.NewGuid().ToString("N")
                CType(c("chkSQLAuth"), CheckBox).Checked = True
                c("txtUserName").Text = SmallDb.g_sUser
                c("txtPassword").Text = SmallDb.g_sPassword
                For Each sServer As String In {SmallDb.g_sServer, "MY\SQLEXPRESS"}
                    c("cmbServer").Text = sServer
                    objAnswers.Messages.Clear()
                    CType(c("btnRestore"), Button).PerformClick()
                    Assert.Equal(2, objAnswers.Messages.Count)
                    Assert.StartsWith("Error executing command Database Due to: " & vbCrLf, objAnswers.Messages(0))
                    Assert.Equal("Restore failed.", objAnswers.Messages(1))
                Next
            End Using
            Assert.Equal("Data Source=127.0.0.1,1433;Initial Catalog=Old;User ID=sa;Password=x", New XTools.clsAppSettings(SmallDb.g_sStartupConfig, True).Item("connection String").Value)
        Finally
            SmallDb.PutBackStartupConfig(sSaved)
        End Try
    End Sub

End Class

''' <summary>
''' 005_UpgradeBrabeLio: the package folder (the program's own folder) holds a newer BrabeLio.exe and the
''' DB_Upgrade scripts; the user points it at an older install whose app.config names the shop database.
''' </summary>
<Collection("Forms")>
Public Class UpgradeBrabeLioTests

    <Fact>
    Public Sub UpgradeThenRevert_CopiesTheNewBuildRunsTheScriptsAndPutsTheOldFilesBack()
        Upgrade({"CREATE TABLE tUpgradeCheck (Id int) GO INSERT INTO tUpgradeCheck (Id) VALUES (1)", "INSERT INTO tUpgradeCheck (Id) VALUES (2)"},
            Sub(frm, objAnswers, sInstall, sDb)
                Assert.Equal({"Upgrade was successful in path =" & sInstall}, objAnswers.Messages)
                Assert.Equal("1.0.1.0", FileVersionInfo.GetVersionInfo(Path.Combine(sInstall, "BrabeLio.exe")).FileVersion)
                Assert.Equal(2, CInt(SmallDb.Scalar(sDb, "SELECT COUNT(*) FROM tUpgradeCheck")))
                Assert.Equal("2", SmallDb.Scalar(sDb, "SELECT ParamValue FROM tParameter WHERE ParamName = 'DBVersionNumber'"))

                Dim btnRevert As Button = frm.Controls.Find("btnRevert", True)(0)
                Assert.True(btnRevert.Enabled)
                btnRevert.PerformClick()
                Assert.Equal("1.0.0.0", FileVersionInfo.GetVersionInfo(Path.Combine(sInstall, "BrabeLio.exe")).FileVersion)
            End Sub)
    End Sub

    ''' <summary>
    ''' The second script fails: its error is shown with the failing batch, the third script does not
    ''' run and the stored version stays at the first.
    ''' </summary>
    <Fact>
    Public Sub Upgrade_FailingScriptStopsTheRun()
        Upgrade({"CREATE TABLE tUpgradeCheck (Id int) GO INSERT INTO tUpgradeCheck (Id) VALUES (1)", "INSERT INTO tNoSuchTable (Id) VALUES (2)", "INSERT INTO tUpgradeCheck (Id) VALUES (3)"},
            Sub(frm, objAnswers, sInstall, sDb)
                Assert.Equal(2, objAnswers.Messages.Count)
                Assert.EndsWith(vbCrLf & vbCrLf & "INSERT INTO tNoSuchTable (Id) VALUES (2)", objAnswers.Messages(0))
                Assert.Equal("Upgrade failed in path =" & sInstall, objAnswers.Messages(1))
                Assert.Equal(1, CInt(SmallDb.Scalar(sDb, "SELECT COUNT(*) FROM tUpgradeCheck")))
                Assert.Equal("1", SmallDb.Scalar(sDb, "SELECT ParamValue FROM tParameter WHERE ParamName = 'DBVersionNumber'"))
            End Sub)
    End Sub

    ''' <summary>
    ''' A script written the usual way: GO on a line of its own (any case, with spaces, last too).
    ''' </summary>
    <Fact>
    Public Sub Upgrade_GoOnItsOwnLineSplitsTheBatches()
        Upgrade({"CREATE TABLE tUpgradeCheck (Id int)" & vbCrLf & "GO" & vbCrLf & "INSERT INTO tUpgradeCheck (Id) VALUES (1)" & vbLf & " go " & vbLf & "INSERT INTO tUpgradeCheck (Id) VALUES (2)" & vbCrLf & "GO" & vbCrLf},
            Sub(frm, objAnswers, sInstall, sDb)
                Assert.Equal({"Upgrade was successful in path =" & sInstall}, objAnswers.Messages)
                Assert.Equal(2, CInt(SmallDb.Scalar(sDb, "SELECT COUNT(*) FROM tUpgradeCheck")))
                Assert.Equal("1", SmallDb.Scalar(sDb, "SELECT ParamValue FROM tParameter WHERE ParamName = 'DBVersionNumber'"))
            End Sub)
    End Sub

    ''' <summary>
    ''' Puts an install (build 1.0.0.0, its app.config naming a fresh shop database) in a folder and the
    ''' package (build 1.0.1.0 and the scripts as DB_Upgrade1.sql, 2, ...) in the program's own folder,
    ''' has the user click Upgrade and pick the install, then hands the form, the answered messages, the
    ''' install folder and the database to the check.
    ''' </summary>
    Private Shared Sub Upgrade(ByVal aScripts() As String, ByVal Check As Action(Of UpgradeBrabeLio.Form1, SmallModalAnswers, String, String))
        Dim sDb As String = SmallDb.Restore()
        Dim sPackage As String = Application.StartupPath
        Dim sInstall As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sInstall)
        ' An app.config in the package would be copied over the install's own before the scripts run.
        Dim sSaved As String = If(File.Exists(SmallDb.g_sStartupConfig), File.ReadAllText(SmallDb.g_sStartupConfig), Nothing)
        File.Delete(SmallDb.g_sStartupConfig)
        Try
            WriteBuild(sInstall, "1.0.0.0")
            WriteBuild(sPackage, "1.0.1.0")
            Dim objSettings As New XTools.clsAppSettings(Path.Combine(sInstall, "app.config"), False)
            objSettings.Add(New XTools.clsAppSetting("connection String", SmallDb.ConnectionString(sDb)))
            objSettings.Save()
            For i As Integer = 1 To aScripts.Length
                File.WriteAllText(Path.Combine(sPackage, "DB_Upgrade" & i & ".sql"), aScripts(i - 1))
            Next

            Using frm As New UpgradeBrabeLio.Form1, objAnswers As New SmallModalAnswers With {.Folder = sInstall}
                frm.Show()
                Application.DoEvents()
                CType(frm.Controls.Find("Button1", True)(0), Button).PerformClick()
                Check(frm, objAnswers, sInstall, sDb)
            End Using
        Finally
            File.Delete(Path.Combine(sPackage, "BrabeLio.exe"))
            For i As Integer = 1 To aScripts.Length
                File.Delete(Path.Combine(sPackage, "DB_Upgrade" & i & ".sql"))
            Next
            If Directory.Exists(Path.Combine(sPackage, "back")) Then Directory.Delete(Path.Combine(sPackage, "back"), True)
            Directory.Delete(sInstall, True)
            If sSaved IsNot Nothing Then File.WriteAllText(SmallDb.g_sStartupConfig, sSaved)
            SmallDb.Drop(sDb)
        End Try
    End Sub

    ''' <summary>
    ''' An empty BrabeLio.exe carrying the given file version, as a build of that version would.
    ''' </summary>
    Private Shared Sub WriteBuild(ByVal sFolder As String, ByVal sVersion As String)
        Dim ab As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("UpgradeTestBuild"), AssemblyBuilderAccess.Save, sFolder)
        ab.SetCustomAttribute(New CustomAttributeBuilder(GetType(AssemblyFileVersionAttribute).GetConstructor({GetType(String)}), {sVersion}))
        ab.DefineDynamicModule("BrabeLio.exe", "BrabeLio.exe")
        ab.DefineVersionInfoResource()
        ab.Save("BrabeLio.exe")
    End Sub

End Class

''' <summary>
''' Shop databases for these tests on the SQL Server stand-in (stubs/sqlserver), each restored from the
''' blank backup in the install folder, and the app.config the programs read from their own folder (in
''' the test host, the host's folder).
''' </summary>
Friend Module SmallDb
    Friend Const g_sServer As String = "127.0.0.1,1433"
    Friend Const g_sUser As String = "sa"
    Friend Const g_sPassword As String = "sa"
    Friend ReadOnly g_sBin As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "bin"))
    Friend ReadOnly g_sStartupConfig As String = Path.Combine(Application.StartupPath, "app.config")

    ''' <summary>
    ''' The string 004_restoredb builds for SQL Server authentication.
    ''' </summary>
    Friend Function ConnectionString(ByVal sDb As String) As String
        Return "data source=" & g_sServer & ";persist security info=False;initial catalog=" & sDb & ";User ID=" & g_sUser & ";Password=" & g_sPassword
    End Function

    Friend Function Restore() As String
        Dim sDb As String = "Small" & Guid.NewGuid().ToString("N")
        Scalar("master", "RESTORE DATABASE [" & sDb & "] FROM DISK = '" & Path.Combine(g_sBin, "blankdb.bak") & "'")
        Return sDb
    End Function

    ''' <summary>
    ''' Drops the database; one that a failed test never made is left alone.
    ''' </summary>
    Friend Sub Drop(ByVal sDb As String)
        Try
            Scalar("master", "DROP DATABASE [" & sDb.Replace("]", "]]") & "]")
        Catch ex As SqlException
        End Try
    End Sub

    Friend Function Scalar(ByVal sDb As String, ByVal sSql As String) As Object
        Using conn As New SqlConnection(ConnectionString(sDb)), cmd As New SqlCommand(sSql, conn)
            conn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Writes the startup app.config holding this connection string (no keys for Nothing) and returns
    ''' the text it replaced, Nothing when there was none.
    ''' </summary>
    Friend Function WriteStartupConfig(ByVal sConnection As String) As String
        Dim sSaved As String = If(File.Exists(g_sStartupConfig), File.ReadAllText(g_sStartupConfig), Nothing)
        Dim objSettings As New XTools.clsAppSettings(g_sStartupConfig, False)
        If sConnection IsNot Nothing Then objSettings.Add(New XTools.clsAppSetting("connection String", sConnection))
        objSettings.Save()
        Return sSaved
    End Function

    Friend Sub PutBackStartupConfig(ByVal sSaved As String)
        If sSaved Is Nothing Then File.Delete(g_sStartupConfig) Else File.WriteAllText(g_sStartupConfig, sSaved)
    End Sub
End Module

''' <summary>
''' A caller-ID modem on the far side of a SerialPort. It takes the place of the port's device stream
''' (Mono's internal ISerialStream), so ReadExisting returns what the modem sent and what the program
''' writes is kept. While Hold is reset, a read waits as on a stuck line.
''' </summary>
Friend Class SmallModem
    Inherits RealProxy

    Public ReadOnly Written As New Text.StringBuilder
    Public ReadOnly Hold As New Threading.ManualResetEvent(True)
    Private m_sPending As String = ""

    Public Sub New(ByVal objPort As IO.Ports.SerialPort)
        MyBase.New(GetType(IO.Ports.SerialPort).Assembly.GetType("System.IO.Ports.ISerialStream"))
        GetType(IO.Ports.SerialPort).GetField("stream", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(objPort, GetTransparentProxy())
        GetType(IO.Ports.SerialPort).GetField("is_open", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(objPort, True)
    End Sub

    Public Sub Send(ByVal sText As String)
        m_sPending &= sText
    End Sub

    Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
        Dim objCall As IMethodCallMessage = CType(msg, IMethodCallMessage)
        Dim oResult As Object = Nothing
        Select Case objCall.MethodName
            Case "get_BytesToRead"
                Hold.WaitOne()
                oResult = m_sPending.Length
            Case "Read"
                Dim iCount As Integer = Math.Min(CInt(objCall.Args(2)), m_sPending.Length)
                Text.Encoding.ASCII.GetBytes(m_sPending, 0, iCount, CType(objCall.Args(0), Byte()), CInt(objCall.Args(1)))
                m_sPending = m_sPending.Substring(iCount)
                oResult = iCount
            Case "Write"
                Written.Append(Text.Encoding.ASCII.GetString(CType(objCall.Args(0), Byte()), CInt(objCall.Args(1)), CInt(objCall.Args(2))))
            Case "DiscardInBuffer"
                m_sPending = ""
        End Select
        Return New ReturnMessage(oResult, Nothing, 0, objCall.LogicalCallContext, objCall)
    End Function
End Class

''' <summary>
''' Answers the modal windows a job opens, from a timer that runs inside their modal loops: a message box
''' is confirmed and its text kept, a file dialog gets FileName, a folder dialog gets Folder.
''' </summary>
Friend Class SmallModalAnswers
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public FileName As String
    Public Folder As String
    Private WithEvents m_Timer As New Timer With {.Interval = 200, .Enabled = True}

    Private Sub m_Timer_Tick(sender As Object, e As EventArgs) Handles m_Timer.Tick
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim t As Type = frm.GetType()
            If t.Name = "MessageBoxForm" Then
                Messages.Add(CStr(t.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)))
            ElseIf t.Name = "DialogForm" Then
                Dim dlg As Object = t.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
                If TypeOf dlg Is FolderBrowserDialog Then
                    CType(dlg, FolderBrowserDialog).SelectedPath = Folder
                Else
                    frm.Controls.OfType(Of ComboBox)().First(Function(cb) cb.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
                End If
            Else
                Continue For
            End If
            frm.AcceptButton.PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Timer.Dispose()
    End Sub
End Class
