' Holds application-wide state plus two helpers, an error logger and a configuration lookup.
' g_LogErrorToFile echoes each message to the main window when one is set. In modem log mode it
' also appends the message as a UTF-8 line to a timestamped file under the log folder. The file is
' opened and closed on every call. g_GetKeyValueFromConfig returns a stored setting, adding and
' saving the default when the key is missing.
Imports System.Text.Encoding
Imports System.Data.SqlTypes
Module mainModule
    Public g_AppSettings As clsAppSettings
    Public g_DBParameter As clsParameter
    Public g_strConnectionString As String
    Public g_bModemLogMode As Boolean = False
    ''' <summary>
    ''' Empty means no file has been chosen yet. It is set by the first modem-mode write and cleared
    ''' when logging fails.
    ''' </summary>
    Dim g_sLogFileName As String = ""
    Dim g_LogFileLocation As String = "c:\tmp"
    Dim g_LogFile As System.IO.FileStream = Nothing
    Dim g_bLogRetryActive As Boolean = False
    Public g_MainWindow As frmMain = Nothing


    Public Sub g_LogErrorToFile(sError As String)
        Try
            If Not g_MainWindow Is Nothing Then
                g_MainWindow._Debug(sError)
            End If
            If g_bModemLogMode = True Then
                If g_sLogFileName.Length = 0 Then
                    ' The timestamp is taken once, so all later messages append to this same file
                    ' until the name is cleared.
                    g_sLogFileName = g_LogFileLocation & "\modem_" & Now.ToString("yyyyMMddHHmm-ss") & ".txt"
                End If
                If g_LogFile Is Nothing Then
                    If Not System.IO.Directory.Exists(g_LogFileLocation) Then
                        System.IO.Directory.CreateDirectory(g_LogFileLocation)
                    End If
                    If System.IO.File.Exists(g_sLogFileName) Then
                        ' Append mode keeps messages written by earlier calls.
                        g_LogFile = System.IO.File.Open(g_sLogFileName, IO.FileMode.Append)
                    Else
                        g_LogFile = System.IO.File.Create(g_sLogFileName)
                    End If
                End If
                If Not g_LogFile Is Nothing Then
                    Call g_AddText(g_LogFile, sError)
                    g_LogFile.Flush()
                    ' The file is closed after every message, so nothing stays open between calls.
                    ' g_CloseLog does not clear the reference, so the next line does.
                    g_CloseLog()
                    g_LogFile = Nothing
                End If
            End If

        Catch exx As Exception
            ' One retry only: when the log cannot be written at all, a retry that retried again
            ' would recurse until the stack overflows.
            If Not g_bLogRetryActive Then
                Try
                    g_bLogRetryActive = True
                    ' Clearing the name makes the retry build a new timestamped file name.
                    g_sLogFileName = ""
                    Call g_LogErrorToFile("----------------------------LOG CRASH-----------" & exx.ToString)
                    Call g_LogErrorToFile("----------------------------LOG CRASH-----------")
                    Call g_LogErrorToFile(sError)
                Catch ex As Exception

                Finally
                    g_bLogRetryActive = False
                End Try
            End If
        End Try
    End Sub
    Public Sub g_CloseLog()
        If Not g_LogFile Is Nothing Then
            g_LogFile.Flush()
            g_LogFile.Close()
            g_LogFile.Dispose()
            GC.SuppressFinalize(g_LogFile)
        End If

    End Sub
    Sub g_AddText(ByVal fs As System.IO.FileStream, ByVal value As String)

        ' A newline is added to each value, so every call writes one line. GetBytes emits no
        ' byte-order mark.
        Dim info As Byte() = New System.Text.UTF8Encoding(True).GetBytes(value & vbNewLine)
        fs.Write(info, 0, info.Length)

    End Sub
    Public Function g_GetKeyValueFromConfig(ByRef objAppSettings As clsAppSettings, ByVal strKeyName As String, ByVal strDefault As String) As String
        Dim sResult As String = strDefault
        Dim objAppSetting As clsAppSetting = objAppSettings.Item(strKeyName)

        ' Item must return Nothing for an unknown key for this branch to run.
        If objAppSetting Is Nothing Then
            'add a new setting with default value
            objAppSetting = New clsAppSetting(strKeyName, sResult)
            objAppSettings.Add(objAppSetting)
            ' Saving immediately persists the default, so later reads find the key.
            objAppSettings.Save()

        Else
            Try
                sResult = objAppSetting.Value

            Catch ex As Exception
                ' A failed read returns the caller's default and leaves the stored setting
                ' unchanged.
                sResult = strDefault
            End Try
        End If

        'return our result
        Return sResult

    End Function
End Module
