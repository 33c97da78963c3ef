Public Class clsSerialPortItem
    Public _sComPortName As String
    Public _objSerialPort As IO.Ports.SerialPort
    Public _objRunningProccess As Threading.Thread = Nothing
    Public _dtStartProccess As DateTime
    Public _bForceOpenCloseModem As Boolean = False
    Public _ModemCommandStack As New Queue(Of String)
    Public _bModemIsProcessing As Boolean = False
    Public _bModemClose_Finished As Boolean = False
    Public _bModemIsReading As Boolean = False
    Public _bTryToHangUp As Boolean = False 'if nedded to hang up or not because we are doing processing on can call in to change the buffer and we want it changed only on first call
    Public _bInit As Boolean = False
    Public _dtSentPhoneAt As DateTime = Now
    Public _sLastPhoneNumber As String

    ''' <summary>
    ''' Creates the port with default settings. It is not opened here.
    ''' </summary>
    Public Sub New(ByVal sPortName As String)
        _sComPortName = sPortName
        _objSerialPort = New IO.Ports.SerialPort(sPortName)
    End Sub
    Public Sub _ProcessNextCommandFromStack()
        Try
            ' Sends at most one queued command per call, oldest first. The flag skips the call
            ' while a write is still in progress.
            If _ModemCommandStack.Count > 0 AndAlso Not _bModemIsProcessing Then
                _bModemIsProcessing = True
                ' The command leaves the queue before the write, so a command whose write throws
                ' is not retried.
                Dim sCommand As String = _ModemCommandStack.Dequeue
                g_LogErrorToFile(" ***_ProcessNextCommandFromStack [" & _sComPortName & "]  -- ss=" & sCommand)
                g_LogErrorToFile(" ***_ProcessNextCommandFromStack [" & _sComPortName & "]  -- _ModemCommandStack.Count=" & _ModemCommandStack.Count.ToString)
                _objSerialPort.WriteLine(sCommand)
                g_LogErrorToFile(" ***_ProcessNextCommandFromStack [" & _sComPortName & "]  ***POST WriteLine")

            End If

        Catch ex As Exception


            g_LogErrorToFile(" ***_ProcessNextCommandFromStack [" & _sComPortName & "]  -- WriteLine failed: " & ex.ToString)
        Finally
            ' Cleared even when the write throws, so later calls can send again.
            _bModemIsProcessing = False
        End Try
    End Sub

    ''' <summary>
    ''' Errors from Abort are ignored. The reference is always cleared afterwards.
    ''' </summary>
    Public Sub _ResetRunningProcess()
        If Not _objRunningProccess Is Nothing Then
            Try
                _objRunningProccess.Abort()
            Catch ex As Exception

            Finally
                ' Cleared here too when the read thread aborts itself, as Abort then re-raises.
                _objRunningProccess = Nothing
            End Try
        End If
    End Sub
End Class
