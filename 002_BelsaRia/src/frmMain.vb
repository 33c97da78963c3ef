' Bridges caller-ID modems on up to four serial ports to another desktop process. Load reads the
' port numbers and modem init commands from the config file and the database, then InitPorts opens
' each port and queues its init commands. Each DataReceived event starts a worker thread that
' reads the port, extracts the number that follows the NMBR tag and queues it. Three UI timers
' then take over: one calls each port's _ProcessNextCommandFromStack, one shows raw reads and
' resets stuck or failed ports, and one forwards queued numbers with WM_COPYDATA. Flags on each
' clsSerialPortItem tie the read threads, the timers and the close/reopen path together.
Imports System.Runtime.InteropServices
Imports System.Threading
Public Class frmMain
    ''' <summary>
    ''' The lParam is declared ByRef so that the CopyData structure is passed by address, which is
    ''' how WM_COPYDATA expects it.
    ''' </summary>
    Private Declare Auto Function SendMessage Lib "user32" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByRef lParam As CopyData) As Boolean
    Private Declare Auto Function FindWindow Lib "user32" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    Private Const WM_COPYDATA As Integer = &H4A
    ''' <summary>
    ''' Filled once during Load, from at most four database parameters. Every handler and timer
    ''' finds ports by walking this list.
    ''' </summary>
    Private Shared s_SerialPortItemArray As New List(Of clsSerialPortItem)
    ''' <summary>
    ''' Worker threads in ProccessPort add each raw read here, and tmrPortCleaner removes one entry
    ''' per tick to show it in TextBox1.
    ''' </summary>
    Private Shared s_ReadBuffer As New Queue(Of String)

    ''' <summary>
    ''' Holds the numbers ProccessPort accepted after the duplicate check. tmrPhoneCleaner empties
    ''' it on the UI thread.
    ''' </summary>
    Private Shared s_PhoneBuffer As New Queue(Of String)
    ''' <summary>
    ''' These built-in commands are replaced during Load by the Modem_InitCommand parameters.
    ''' Command 1 is always queued, while commands 2 and 3 are skipped when blank.
    ''' </summary>
    Public g_sModemInitCommand1 As String = "AT+GCI=B4"
    Public g_sModemInitCommand2 As String = "AT+FCLASS=8"
    Public g_sModemInitCommand3 As String = "AT+VCID=1"
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        g_MainWindow = Me
        Try
            Dim sValue As String = ""
            g_AppSettings = New clsAppSettings(Application.StartupPath & "\app.config", True)  ' APPLICATION CONFIG FILE DEFINITION
            g_strConnectionString = g_GetKeyValueFromConfig(g_AppSettings, "connection String", "Data Source=MY\SQL105040;Initial Catalog=BrabeLio;Integrated Security=True")
            g_DBParameter = New clsParameter(g_strConnectionString)

            'INIT PRINTERS COMMPORT
            sValue = g_GetKeyValueFromConfig(g_AppSettings, "Modem Log Mode", "0")
            ' This is a comparison, not a chained assignment, so log mode is on only when the
            ' setting is exactly "1".
            g_bModemLogMode = sValue = "1"

            ' sValue is passed by reference and receives each parameter in turn. A value such as
            ' "3" adds a port named "COM3", and "0" means that slot has no port.
            g_DBParameter.GetDBParameter("Printer1CommPortNo", sValue, "0")
            If sValue <> "0" Then s_SerialPortItemArray.Add(New clsSerialPortItem("COM" & sValue))
            g_DBParameter.GetDBParameter("Printer1CommPortNo2", sValue, "0")
            If sValue <> "0" Then s_SerialPortItemArray.Add(New clsSerialPortItem("COM" & sValue))
            g_DBParameter.GetDBParameter("Printer1CommPortNo3", sValue, "0")
            If sValue <> "0" Then s_SerialPortItemArray.Add(New clsSerialPortItem("COM" & sValue))
            g_DBParameter.GetDBParameter("Printer1CommPortNo4", sValue, "0")
            If sValue <> "0" Then s_SerialPortItemArray.Add(New clsSerialPortItem("COM" & sValue))

            g_DBParameter.GetDBParameter("Modem_InitCommand1", g_sModemInitCommand1, g_sModemInitCommand1)
            g_DBParameter.GetDBParameter("Modem_InitCommand2", g_sModemInitCommand2, g_sModemInitCommand2)
            g_DBParameter.GetDBParameter("Modem_InitCommand3", g_sModemInitCommand3, g_sModemInitCommand3)
            ' If any port fails to open, the exception skips the timer starts below and lands in
            ' the Catch, so the ports after it are never opened.
            InitPorts()

            tmrBufferCleaner.Interval = 50
            tmrBufferCleaner.Start()
            tmrPortCleaner.Start()
            tmrPhoneCleaner.Start()

            Me.MinimizeBox = True
        Catch ex As Exception
            ' Any failure during Load leaves the timers stopped. It is logged, then log mode is reset.
            g_LogErrorToFile(" frmMain_Load=" & ex.ToString)
            g_bModemLogMode = False
        End Try
    End Sub

    ''' <summary>
    ''' Every port is set to 9600 baud, 8 data bits, no parity, one stop bit and no handshake.
    ''' CloseAndOpenModemPort repeats the same settings when it reopens a port.
    ''' </summary>
    Private Sub InitPorts()
        For Each objPort In s_SerialPortItemArray
            objPort._objSerialPort = New IO.Ports.SerialPort(components)
            objPort._objSerialPort.PortName = objPort._sComPortName
            objPort._objSerialPort.ParityReplace = &H3B
            objPort._objSerialPort.BaudRate = 9600
            objPort._objSerialPort.Parity = IO.Ports.Parity.None
            objPort._objSerialPort.DataBits = 8
            objPort._objSerialPort.StopBits = IO.Ports.StopBits.One
            objPort._objSerialPort.Handshake = IO.Ports.Handshake.None
            objPort._objSerialPort.RtsEnable = False
            objPort._objSerialPort.ReceivedBytesThreshold = 1
            objPort._objSerialPort.NewLine = Microsoft.VisualBasic.vbCr
            objPort._objSerialPort.ReadTimeout = 30000
            objPort._objSerialPort.Open()
            ' The commands are only queued here, not written, so the tmrBufferCleaner ticks that
            ' call _ProcessNextCommandFromStack take them from this queue.
            objPort._ModemCommandStack.Enqueue(g_sModemInitCommand1 & vbCr)
            g_LogErrorToFile("_ModemCommandStack.Enqueue(" & g_sModemInitCommand1 & ")")
            If g_sModemInitCommand2.Trim.Length > 0 Then
                objPort._ModemCommandStack.Enqueue(g_sModemInitCommand2 & vbCr)
                g_LogErrorToFile("_ModemCommandStack.Enqueue(" & g_sModemInitCommand2 & ")")
            End If
            If g_sModemInitCommand3.Trim.Length > 0 Then
                objPort._ModemCommandStack.Enqueue(g_sModemInitCommand3 & vbCr)
                g_LogErrorToFile("_ModemCommandStack.Enqueue(" & g_sModemInitCommand3 & ")")
            End If
            ' The handler is attached only after Open succeeds, so a port that throws never gets
            ' one.
            AddHandler objPort._objSerialPort.DataReceived, AddressOf SerialPort_DataReceived
        Next
    End Sub

    ''' <summary>
    ''' Runs on the serial port's event thread. It looks up the port item by name and does nothing
    ''' for an unknown port.
    ''' </summary>
    Private Sub SerialPort_DataReceived(sender As Object, e As IO.Ports.SerialDataReceivedEventArgs)
        Dim objSerial As IO.Ports.SerialPort = CType(sender, IO.Ports.SerialPort)
        Dim objPortItem As clsSerialPortItem
        Dim TimeStart As Date = Now
        objPortItem = FindGetSerialPortItem(objSerial.PortName)
        _Debug("SerialPort_DataReceived")
        If objPortItem IsNot Nothing Then
            If objPortItem._bModemIsProcessing = False Then
                'Thread WAIT
                While objPortItem._objRunningProccess IsNot Nothing AndAlso Now.Subtract(TimeStart).TotalSeconds < 60
                    Application.DoEvents()
                End While
                If objPortItem._objRunningProccess Is Nothing Then
                    ' tmrPortCleaner resets a port whose read is still running after 20 seconds.
                    objPortItem._dtStartProccess = Now
                    objPortItem._bModemIsReading = True
                    objPortItem._objRunningProccess = New Thread(AddressOf ProccessPort)
                    objPortItem._objRunningProccess.IsBackground = True
                    objPortItem._objRunningProccess.Start(objPortItem)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on a background thread started by SerialPort_DataReceived, with the port item as its
    ''' argument.
    ''' </summary>
    Public Sub ProccessPort(objPortItem As clsSerialPortItem)
        Dim sReadText As String
        Try
            sReadText = objPortItem._objSerialPort.ReadExisting()
            ' Every read is queued for display, even blank ones, before any parsing happens.
            s_ReadBuffer.Enqueue(sReadText)
            If sReadText.Trim.Length > 0 Then
                ' The tag is matched without regard to case. The text from NMBR onward is parsed,
                ' so digits that come before the tag are ignored.
                If sReadText.ToUpper.IndexOf("NMBR") >= 0 Then
                    Dim iPos As Integer = sReadText.ToUpper.IndexOf("NMBR")
                    Dim sNumber As String = StripPhoneNumber(sReadText.Substring(iPos))
                    If Not WasPhoneSentRecently(sNumber) Then
                        objPortItem._sLastPhoneNumber = sNumber
                        objPortItem._dtSentPhoneAt = Now
                        s_PhoneBuffer.Enqueue(sNumber)
                    End If
                    ' Both buffers are cleared once a number tag is seen, even when the number was
                    ' a duplicate. This drops whatever else arrived in the same burst.
                    objPortItem._objSerialPort.DiscardInBuffer()
                    objPortItem._objSerialPort.DiscardOutBuffer()

                End If
            End If
        Catch ex1 As Exception
            g_LogErrorToFile(" SerialPort1_DataReceived->ex1=" & ex1.ToString)
            ' Marks the port so that tmrPortCleaner hangs it up and reopens it on its next tick.
            objPortItem._bForceOpenCloseModem = True
        Finally
            g_LogErrorToFile(" SerialPort1_DataReceived->       END")

            ' Runs on success and on failure alike, so the port always leaves the reading state
            ' and SerialPort_DataReceived can start the next reader.
            objPortItem._bModemIsReading = False
            objPortItem._ResetRunningProcess()
        End Try
    End Sub

    Private Function FindGetSerialPortItem(sPortName As String) As clsSerialPortItem
        For Each objPortItem In s_SerialPortItemArray
            If objPortItem._objSerialPort.PortName = sPortName Then
                Return objPortItem
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' A number counts as recent if any port, not just the reading one, sent the same number within
    ''' the last 20 seconds. A port that has never sent still holds the default date, so it never
    ''' matches.
    ''' </summary>
    Private Function WasPhoneSentRecently(sPhoneNumber As String) As Boolean
        For Each objPortItem In s_SerialPortItemArray
            If Now.Subtract(objPortItem._dtSentPhoneAt).TotalSeconds < 20 Then
                If objPortItem._sLastPhoneNumber = sPhoneNumber Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Keeps only digits, and puts a "+" in front when a "+" comes directly before any digit. For
    ''' example, "NMBR=+12" sets iPlusIndex to 5, the digit at 6 follows it, and the result is
    ''' "+12". "12+3" also gives "+123".
    ''' </summary>
    Public Function StripPhoneNumber(sLine As String) As String
        Dim sResultPhone As String = ""
        Dim sChars As String = "0123456789"
        Dim cThisChar As Char
        ' Starts at -2, not -1, so that a digit at index 0 (where i - 1 = -1) is never taken as
        ' following a "+".
        Dim iPlusIndex As Integer = -2
        Dim bAddPlusPresent As Boolean = False
        Dim iCounterEnd As Integer = sLine.Length - 1
        TextBox1.Text = "StripPhoneNumber-" & sLine & "-StripPhoneNumber" & vbCrLf & TextBox1.Text

        If sLine.ToUpper.IndexOf("NAME") >= 0 Then
            ' Stops the scan at the "A" of NAME, so digits in the caller name are not added to the
            ' number.
            iCounterEnd = sLine.ToUpper.IndexOf("NAME") + 1
        End If
        For i As Integer = 0 To iCounterEnd
            cThisChar = sLine.Chars(i)
            If cThisChar = "+" Then
                iPlusIndex = i
            Else
                If sChars.IndexOf(cThisChar) >= 0 Then
                    sResultPhone &= cThisChar
                    If Not bAddPlusPresent Then
                        If iPlusIndex = i - 1 Then
                            bAddPlusPresent = True
                        End If
                    End If
                End If
            End If
        Next
        ' The "+" is added only when at least one digit was found, so input with no digits gives
        ' an empty string.
        If sResultPhone.Trim.Length > 0 Then
            If bAddPlusPresent Then
                sResultPhone = "+" & sResultPhone
            End If
        End If
        Return sResultPhone
    End Function

    ''' <summary>
    ''' Shows at most one queued read per tick. It then checks ports that have been reading for more
    ''' than 20 seconds, or that a failed read has flagged.
    ''' </summary>
    Private Sub tmrPortCleaner_Tick(sender As Object, e As EventArgs) Handles tmrPortCleaner.Tick
        Dim sResult As String
        If s_ReadBuffer.Count > 0 Then
            sResult = s_ReadBuffer.Dequeue
            TextBox1.Text = sResult & vbCrLf & TextBox1.Text
        End If
        For Each objPortItem In s_SerialPortItemArray
            If objPortItem._objSerialPort IsNot Nothing AndAlso objPortItem._bModemIsReading = True Then
                If Now.Subtract(objPortItem._dtStartProccess).TotalSeconds > 20 OrElse objPortItem._bForceOpenCloseModem = True Then
                    Try
                        ' The hang-up is sent only when no hang-up is pending. Either way the port
                        ' is then closed and reopened, and CloseModemPort clears the hang-up and
                        ' force flags again.
                        If objPortItem._bTryToHangUp = False Then
                            objPortItem._bTryToHangUp = True
                            g_LogErrorToFile("ATH0")
                            ' WriteLine appends the port's NewLine, so a second carriage return
                            ' follows the one in the string.
                            objPortItem._objSerialPort.WriteLine("ATH0" & vbCr)
                            g_LogErrorToFile("ATH0-Sent")
                        Else
                            objPortItem._bTryToHangUp = False
                            objPortItem._bForceOpenCloseModem = False
                        End If
                    Catch ex As Exception
                    End Try
                    CloseAndOpenModemPort(objPortItem)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs every 50 ms and calls _ProcessNextCommandFromStack on every port in turn.
    ''' </summary>
    Private Sub tmrBufferCleaner_Tick(sender As Object, e As EventArgs) Handles tmrBufferCleaner.Tick
        For Each objPort In s_SerialPortItemArray
            objPort._ProcessNextCommandFromStack()
        Next
    End Sub


    Private Sub tmrPhoneCleaner_Tick(sender As Object, e As EventArgs) Handles tmrPhoneCleaner.Tick
        Dim sNumber As String
        ' Empties the whole queue on each tick, so several calls that arrive together are all
        ' forwarded in the same tick.
        While s_PhoneBuffer.Count > 0
            sNumber = s_PhoneBuffer.Dequeue
            SendNumberToMotherApp(sNumber)
        End While
    End Sub


    ''' <summary>
    ''' Shows a logged message at the top of the window's log, as StripPhoneNumber does.
    ''' The read and close threads log through it too: the lock keeps two threads from rewriting the
    ''' text at once (under Mono that crashed the program with a stack overflow).
    ''' </summary>
    Public Sub _Debug(ByVal sTmp As String)
        SyncLock TextBox1
            TextBox1.Text = sTmp & vbCrLf & TextBox1.Text
        End SyncLock
    End Sub

    ''' <summary>
    ''' Sends to the main window of the first process named BrabeLio, compared case-insensitively.
    ''' If there is no such window, or the number is empty, the number is dropped.
    ''' </summary>
    Private Sub SendNumberToMotherApp(sNumber As String)
        Dim hWnd As IntPtr
        ' Takes the first matching process and stops looking. A process that has no main window
        ' gives a zero handle, so nothing is sent.
        For Each p As Process In Process.GetProcesses()
            If UCase(p.ProcessName) = "BRABELIO" Then
                hWnd = p.MainWindowHandle
                Exit For
            End If
        Next
        If Not hWnd.Equals(IntPtr.Zero) AndAlso sNumber.Length > 0 Then
            Dim sToShow As String = sNumber
            Dim cdData As CopyData
            cdData.lpData = sToShow
            ' The byte count is the character count times the system character size, for example 6
            ' bytes for "+12" with 2-byte characters. No terminating null is counted.
            cdData.cbData = sToShow.Length * Marshal.SystemDefaultCharSize
            ' SendMessage does not return until the target window has handled the message, and its
            ' result is ignored.
            SendMessage(hWnd, WM_COPYDATA, Me.Handle, cdData)
        End If
    End Sub

    ''' <summary>
    ''' Strips the "COM" prefix to recover the number, so "COM7" gives 7. A name whose remainder is
    ''' not a number throws and is only logged, which leaves the port closed.
    ''' </summary>
    Private Sub CloseAndOpenModemPort(objPortItem As clsSerialPortItem)
        Try
            Dim sPortNumber As String = objPortItem._sComPortName.Substring(3)
            If Integer.Parse(sPortNumber) > 0 Then
                CloseModemPort(objPortItem)
                g_LogErrorToFile("  If Integer.Parse(sTmp) > 0 Then")

                ' The port object may be a fresh, unconfigured one made by CloseModemPort after a
                ' timed-out close, so every setting is applied again here.
                objPortItem._objSerialPort.PortName = "COM" & sPortNumber
                objPortItem._objSerialPort.ParityReplace = &H3B
                objPortItem._objSerialPort.BaudRate = 9600
                objPortItem._objSerialPort.Parity = IO.Ports.Parity.None
                objPortItem._objSerialPort.DataBits = 8
                objPortItem._objSerialPort.StopBits = IO.Ports.StopBits.One
                objPortItem._objSerialPort.Handshake = IO.Ports.Handshake.None
                objPortItem._objSerialPort.RtsEnable = False
                objPortItem._objSerialPort.ReceivedBytesThreshold = 1
                objPortItem._objSerialPort.NewLine = Microsoft.VisualBasic.vbCr
                objPortItem._objSerialPort.ReadTimeout = 30000
                objPortItem._objSerialPort.Open()
                If objPortItem._objSerialPort.IsOpen Then
                    g_LogErrorToFile("  If  SerialPort1.IsOpen Then")
                    objPortItem._ModemCommandStack.Enqueue(g_sModemInitCommand1 & vbCr)
                    g_LogErrorToFile("_ModemCommandStack.Enqueue(""AT+GCI=B4")
                    If g_sModemInitCommand2.Trim.Length > 0 Then
                        objPortItem._ModemCommandStack.Enqueue(g_sModemInitCommand2 & vbCr)
                        g_LogErrorToFile("_ModemCommandStack.Enqueue(""AT+FCLASS=8")
                    End If
                    If g_sModemInitCommand3.Trim.Length > 0 Then
                        objPortItem._ModemCommandStack.Enqueue(g_sModemInitCommand3 & vbCr)
                        g_LogErrorToFile("_ModemCommandStack.Enqueue(""AT+VCID=1")
                    End If
                    ' Unlike the init commands, the reset is written at once, ahead of the queued
                    ' commands that tmrBufferCleaner hands to the port later.
                    objPortItem._objSerialPort.WriteLine("ATZ" & vbCr)
                    g_LogErrorToFile(" SerialPort1.WriteLine(ATZ & vbCr)")
                End If
            End If
        Catch ex As Exception
            g_LogErrorToFile(" CloseAndOpenModemPort=" & ex.ToString)
        End Try
        g_LogErrorToFile(" CloseAndOpenModemPort END")
    End Sub



    ''' <summary>
    ''' Closes the port on a separate thread and polls its finished flag every 200 ms for up to 5
    ''' seconds, so a close that hangs cannot hold the timer tick any longer than that.
    ''' </summary>
    Private Sub CloseModemPort(objPortItem As clsSerialPortItem)
        Try
            Try
                g_LogErrorToFile("  +++++++ CloseAndOpenModemPort ")
                Try
                    Dim trd As New System.Threading.Thread(AddressOf CloseModemPortThread)
                    trd.IsBackground = True
                    g_LogErrorToFile("  +++++++ CloseAndOpenModemPort trd.Start()")
                    trd.Start(objPortItem)
                Catch ex As Exception
                    g_LogErrorToFile("  +++++++ Thread(AddressOf CloseModemPortThread) ex=" & ex.ToString)
                End Try
                g_LogErrorToFile("  +++++++ CloseAndOpenModemPort  While (Now.Subtract(TimeStart).TotalMilliseconds < 5000 AndAlso Not _bModemClose_Finished)")
                Dim TimeStart As DateTime = Now
                While Now.Subtract(TimeStart).TotalMilliseconds < 5000 AndAlso objPortItem._bModemClose_Finished = False
                    Thread.Sleep(200)
                    g_LogErrorToFile("  +++++++ CloseAndOpenModemPort        Thread.Sleep(200)")
                End While
                g_LogErrorToFile("  +++++++ Thread(AddressOf CloseModemPortThread) _bModemClose_Finished=" & objPortItem._bModemClose_Finished.ToString)
                If objPortItem._bModemClose_Finished = False Then
                    ' A timeout is turned into an exception so that the Catch below drops the old
                    ' port object and attaches a new one.
                    Throw New System.Exception("Close Modem timeout------")
                End If
            Catch ex As Exception
                g_LogErrorToFile("  +++++++ CloseAndOpenModemPort ex=" & ex.ToString)
                Try
                    objPortItem._objSerialPort.Dispose()
                    GC.Collect()
                    ' The new object has only default settings. CloseAndOpenModemPort sets it up
                    ' before opening it.
                    objPortItem._objSerialPort = New IO.Ports.SerialPort(components)
                    AddHandler objPortItem._objSerialPort.DataReceived, AddressOf SerialPort_DataReceived
                Catch exx As Exception
                    g_LogErrorToFile("  +++++++ CloseAndOpenModemPort ex2=" & exx.ToString)
                    Try
                        objPortItem._objSerialPort = New IO.Ports.SerialPort(components)
                        AddHandler objPortItem._objSerialPort.DataReceived, AddressOf SerialPort_DataReceived
                    Catch exxx As Exception
                        g_LogErrorToFile("  +++++++ CloseAndOpenModemPort ex3=" & exxx.ToString)
                    End Try
                End Try
            End Try
            ' All the state flags are reset whether the close worked or timed out, so the port
            ' starts its next read cycle clean.
            objPortItem._bModemIsReading = False
            objPortItem._bForceOpenCloseModem = False
            objPortItem._bModemClose_Finished = False
            objPortItem._bModemIsProcessing = False
            objPortItem._bTryToHangUp = False
        Catch e As Exception
            g_LogErrorToFile("ERROR  CloseModemPort=" & e.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shared, so it reaches the port only through its argument. Setting the flag in Finally lets
    ''' the waiter in CloseModemPort stop early even when closing throws.
    ''' </summary>
    Private Shared Sub CloseModemPortThread(objPortItem As clsSerialPortItem)
        Try
            objPortItem._bModemClose_Finished = False
            g_LogErrorToFile("  +++++++ CloseModemPortThread ")
            If objPortItem._objSerialPort IsNot Nothing AndAlso objPortItem._objSerialPort.IsOpen Then
                objPortItem._objSerialPort.DiscardInBuffer()
                objPortItem._objSerialPort.Close()
            End If
        Catch e As Exception
            g_LogErrorToFile("ERROR  CloseModemPortThread=" & e.ToString)
        Finally
            objPortItem._bModemClose_Finished = True
        End Try
    End Sub

    ''' <summary>
    ''' Manually sends whatever is typed in TextBox2, using the same path as a number the modem
    ''' detected.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        SendNumberToMotherApp(TextBox2.Text)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If TextBox1.SelectionLength > 0 Then
            TextBox2.Text = GetStripNumbers(TextBox1.SelectedText)
        End If
    End Sub

    ''' <summary>
    ''' Unlike StripPhoneNumber, it ignores "+" and the NAME tag and keeps every digit, so "NMBR=+12
    ''' 34" gives "1234".
    ''' </summary>
    Private Function GetStripNumbers(sText As String) As String
        Dim sChars As String = "0123456789"
        Dim cThisChar As Char
        Dim Result As String = ""
        For i As Integer = 0 To sText.Length - 1
            cThisChar = sText.Chars(i)
            If sChars.IndexOf(cThisChar) >= 0 Then
                Result &= cThisChar
            End If
        Next
        Return Result
    End Function
End Class
