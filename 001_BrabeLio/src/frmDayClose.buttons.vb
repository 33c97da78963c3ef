' Handles the day-close form's buttons and timers: printing summaries, closing the business day,
' cleaning the database and uploading a rotating backup over FTP. InitTable loads the order lines
' for the chosen order day, or for all open orders, into a grouped query that fills the grid, and
' most actions reload it afterward. The backup path lists the remote folder and picks a day- or
' month-named file to write, and possibly an old one to delete. It then compresses the local
' backup and hands the upload to a worker thread. The worker and Timer2 share the sh_ flags and
' the progress string, so Timer2 reports the result and re-enables the controls on the UI thread.
' With Option Compare Text, string comparisons such as the extension check in Compress ignore
' case.
Option Compare Text

Imports System.IO
Imports System.Globalization

Partial Public Class frmDayClose
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cleared when UploadFtpFile starts and set there if the upload throws. Timer2 shows it when
    ''' the upload ends, or shows "Finished" when it is empty.
    ''' </summary>
    Private m_sUploadError As String = ""

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Acts only once a held mouse button has been down longer than m_iLeftMouseDownTime
        ' seconds since m_TimerStart. Both flags are cleared first, so one long press opens the
        ' password dialog once.
        If (m_bLeftMouseDown OrElse m_bRightMouseDown) AndAlso Now.Subtract(m_TimerStart).TotalSeconds > m_iLeftMouseDownTime Then

            m_bLeftMouseDown = False
            m_bRightMouseDown = False

            Try
                Dim sPass As String = ""
                Dim frm As New frmPasswordSelectUser

                g_DBParameter.GetDBParameter("Pass", sPass, "", False, False)
                ' With no stored "Pass", the dialog asks for a new six-character password, which
                ' is stored encoded through g_CdSX_V4. Any other length is discarded, and the day
                ' is not changed on this press.
                If sPass.Length = 0 Then
                    frm._IsNewPassword = True
                    frm._NewPasswordSize = 6

                    frm.ShowDialog()
                    If frm._Password.Length = 6 Then
                        g_DBParameter.SetDBParameter("Pass", g_CdSX_V4(frm._Password, 1), False, False)
                    End If
                Else
                    ' The stored value is decoded with g_DCdSX_V4 and preselected, so the dialog
                    ' can check the entry against it.
                    frm._PreselectPassword = g_DCdSX_V4(sPass, 1)

                    frm.ShowDialog()

                    If frm._OK Then
                        ' After one successful check, later presses only need to last more than
                        ' one second.
                        m_iLeftMouseDownTime = 1
                        Dim frmChangeOrderDay As New frmSelectOrderDay
                        If m_sOrderDateNo.Length > 0 Then
                            ' m_sOrderDateNo holds digits in yyyyMMdd order. Mod 100 gives the
                            ' day, the next two digits give the month, and what remains after
                            ' removing both, divided by 10000, is the year. Each subtraction
                            ' leaves an exact multiple, so the divisions leave no remainder. A
                            ' non-numeric value throws, and the Catch below reports it.
                            Dim dTemp As Long = Long.Parse(m_sOrderDateNo)
                            Dim d As Integer = CType(dTemp Mod 100, Integer)
                            Dim m As Integer = CType(((dTemp - d) / 100) Mod 100, Integer)
                            Dim y As Integer = CType((dTemp - d - (m * 100)) / 10000, Integer)

                            frmChangeOrderDay._TheDay = DateTime.ParseExact(d.ToString("D2") & "/" & m.ToString("D2") & "/" & y.ToString("D4"), "dd/MM/yyyy", CultureInfo.InvariantCulture)
                        Else
                            frmChangeOrderDay._TheDay = Now
                        End If

                        frmChangeOrderDay.ShowDialog()

                        If frmChangeOrderDay._bOK Then
                            ' On confirmation the chosen day becomes the order-day filter and the
                            ' title shows it. The grid, labels and controls are then rebuilt for
                            ' that day.
                            m_sOrderDateNo = g_ConvertDateToOrderNumber(frmChangeOrderDay._TheDay).ToString
                            m_dtOrderDateNo = frmChangeOrderDay._TheDay
                            Me.Text = m_dtOrderDateNo.ToString("dd dddd / MM / yyyy")

                            InitTable()
                            SetLabelControl()
                            EnableControls()

                        End If

                    End If
                End If

            Catch ex As Exception
                g_ErrorMessage("change day", ex.Message, "Attention", False)
            End Try

        End If

    End Sub


    Private Sub btnPrintDelivery_Click(sender As Object, e As EventArgs) Handles btnPrintDelivery.Click
        Try
            ' Each print button builds its lines with a summary function and sends them to
            ' g_PrintOrder. Failures are shown as messages and are not passed on.
            Dim PrintLines As List(Of clsPrintLine) = GetDeliveryFeeSummary()
            g_PrintOrder(PrintLines, False)

        Catch ex As Exception
            g_ErrorMessage("printing", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnPrintOrder_Click(sender As Object, e As EventArgs) Handles btnPrintOrder.Click
        Try
            Dim PrintLines As List(Of clsPrintLine) = GetOrderSummary()
            g_PrintOrder(PrintLines, False)

        Catch ex As Exception
            g_ErrorMessage("printing", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnByOrderType_Click(sender As Object, e As EventArgs) Handles btnByOrderType.Click
        Try
            Dim PrintLines As List(Of clsPrintLine)
            ' In POS mode the by-order-type summary has its own builder. The result may be
            ' Nothing, and then nothing is printed.
            If g_bPOSMode Then
                PrintLines = GetOrderSummary_ByOrderType_POSMode()
            Else
                PrintLines = GetOrderSummary_ByOrderType()
            End If
            If PrintLines IsNot Nothing Then
                g_PrintOrder(PrintLines, False)
            End If
        Catch ex As Exception
            g_ErrorMessage("printing", ex.Message, "Attention", False)
        End Try
    End Sub


    Private Sub btnAveragePerHour_Click(sender As Object, e As EventArgs) Handles btnAveragePerHour.Click
        Try
            Dim PrintLines As List(Of clsPrintLine) = GetOrder_AveregePerHour()
            g_PrintOrder(PrintLines, False)

        Catch ex As Exception
            g_ErrorMessage("printing", ex.Message, "Attention", False)
        End Try

    End Sub

    Private Sub btnPrintClose_Click(sender As Object, e As EventArgs) Handles btnPrintClose.Click

        If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Are you sure you want to close the day?"), "Close the Day", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

            Try
                ' When the grid has no rows, only a close summary built with False is printed, and
                ' no statuses or counters change.
                If m_Data._DataSet.Tables(0).Rows.Count > 0 Then
                    'Update Last close information on all orders
                    SetFirstOfLastClose()

                    ' Sets every order not already in status 8, 10 or 18 to status 10. Only if
                    ' that update reports success is the close printed, the counters reset and the
                    ' grid reloaded. When no order day is selected, the reloaded grid leaves these
                    ' orders out, because InitTable then filters out status 10.
                    If g_DoUpdateRow("iStatus not in (8, 10, 18)", "iStatus = 10", "tOrder") Then

                        Dim PrintLines As List(Of clsPrintLine) = GetCloseSummary(True)
                        g_PrintOrder(PrintLines, True)

                        'Reset Order Day counter
                        g_DBParameter.SetDBParameter("OrderDayCurrentNo", CType(0, String), False, False)
                        ' The day counters go back to 0 and the stored order-date number is
                        ' emptied, the same as in btnCleanDB_Click.
                        g_DBParameter.SetDBParameter("OrderDateNumber", "", False, False)
                        'Reset Money Move counter
                        g_DBParameter.SetDBParameter("MoneyMoveDayCurrentNo", CType(0, String), False, False)

                        InitTable()
                    End If

                Else
                    Dim PrintLines As List(Of clsPrintLine) = GetCloseSummary(False)
                    g_PrintOrder(PrintLines, True)

                End If

            Catch ex As Exception
                g_ErrorMessage("printing", ex.Message, "Attention", False)
            End Try

        End If

        ' Runs whether the user confirmed, declined or an error occurred, so the buttons match the
        ' state the form is in.
        EnableControls()


    End Sub

    Private Sub btnPrintStat_Click(sender As Object, e As EventArgs) Handles btnPrintStat.Click
        Try
            Dim PrintLines As List(Of clsPrintLine) = GetStatisticSummary()
            g_PrintOrder(PrintLines, True)

        Catch ex As Exception
            g_ErrorMessage("printing", ex.Message, "Attention", False)
        End Try

    End Sub

    Private Sub btnCleanDB_Click(sender As Object, e As EventArgs) Handles btnCleanDB.Click
        Try
            ' The default user is looked up by g_iDefaultUserID. If it does not exist, the process
            ' is reported as failed and nothing is changed.
            Dim tsc As New BrabeLioDataContext(g_strConnectionString)
            Dim OneUser As tUser = (From t In tsc.tUsers
                                    Where t.ID = g_iDefaultUserID
                                    Select t).FirstOrDefault

            If OneUser IsNot Nothing Then
                Dim frm As New frmPasswordSelectUser

                ' The default user's stored password is preselected; with none stored yet, the fixed
                ' first-time code that frmUser shows is used.
                If g_GetFieldText(OneUser.sPassword, "").Length > 0 Then
                    frm._PreselectPassword = g_GetFieldText(OneUser.sPassword, "")
                Else
                    frm._PreselectPassword = "9559"
                End If

                frm.ShowDialog()

                If frm._OK Then
                    Dim UserList As New List(Of clsUser)

                    ' With historical data kept, orders are only marked status 10 and are not
                    ' removed by CleanDataBase. This covers status 5 or 9, and status-0 orders
                    ' with iOrderMode 1.
                    If g_bKeepHistoricalData Then
                        g_DoUpdateRow(" iStatus IN (5,9) ", " iStatus = 10 ", " tOrder ")

                        g_DoUpdateRow(" iStatus = 0 AND iOrderMode = 1 ", " iStatus = 10 ", " tOrder ")

                    Else
                        CleanDataBase()

                    End If

                    'Reset Order Day counter
                    g_DBParameter.SetDBParameter("OrderDayCurrentNo", CType(0, String), False, False)
                    g_DBParameter.SetDBParameter("OrderDateNumber", "", False, False)
                    'Reset Money Move counter
                    g_DBParameter.SetDBParameter("MoneyMoveDayCurrentNo", CType(0, String), False, False)

                    InitTable()

                    ' After the reset, the main window's order list and customer fields are
                    ' emptied, so they no longer refer to orders from the previous day.
                    g_MessageProcessor._MainWindow.ucAllOrderListControl._OrderList._RemoveAllOrders()
                    g_MessageProcessor._MainWindow.ucCustomerOrderControl._CurrentCustomerContactID = Nothing
                    g_MessageProcessor._MainWindow.ucCustomerOrderControl._CustomerID = Nothing
                    g_MessageProcessor._MainWindow.ucCustomerOrderControl.txtsPhone.Text = ""
                    g_MessageProcessor._MainWindow.ucAllOrderListControl._OrderList._sOrderDateNo = ""

                    ' Errors while making products available are swallowed, so the success message
                    ' and the backup prompt still follow. The change is pushed through clsSynch
                    ' only when the IsAvailable update reports success.
                    Try
                        If g_bWebPageOnOff Then
                            If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 15, "Would you like to make ALL products available?"), "Available", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                Dim Synch As New clsSynch
                                If g_DoUpdateRow(" IsAvailable = 0  ", " IsAvailable = 1  ", "tFood") Then
                                    Synch._SetAllFoodAvailable()
                                End If
                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Process finished successfully."), "Attention", MessageBoxButtons.OK)

                    If MessageBox.Show("BACKUP?", "", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                        Dim sOneFolder, NewFTPFolder, OldFTPFolder As String
                        sOneFolder = ""
                        NewFTPFolder = ""
                        OldFTPFolder = ""

                        Dim intFTPDay, intFTPDaysCount, intFTPNewestMonth, intFTPOldestMonth, countMonth As Integer
                        Dim intFTPOldestDay As Integer = 999999999
                        intFTPDay = 0
                        intFTPDaysCount = 0
                        intFTPNewestMonth = 0
                        intFTPOldestMonth = 0

                        Dim bBackupDay, bBackupMonth As Boolean
                        bBackupDay = False
                        bBackupMonth = False

                        Dim monthNo, intFTPOldestMonthPos, intFTPNewestMonthPos As Integer
                        intFTPOldestMonthPos = 100
                        monthNo = 0
                        intFTPNewestMonthPos = -1
                        Dim currentMonth As Integer = Now.Month
                        countMonth = 0
                        Dim sYearSequence As String = ""

                        ' Builds the month order starting at the current month; in month 5 it is
                        ' ",5,6,7,8,9,10,11,12,1,2,3,4,". The current month is at position 0.
                        ' Among the other months, a lower position means further back in time, and
                        ' the previous month has the highest position.
                        Dim actMonth As Integer = currentMonth
                        For index = 1 To 12
                            sYearSequence = sYearSequence & "," & actMonth.ToString()
                            actMonth = actMonth + 1
                            If actMonth > 12 Then
                                actMonth = 1
                            End If
                        Next

                        sYearSequence = sYearSequence & ","

                        Dim request As System.Net.WebRequest

                        Dim sMail As String = ""

                        ' The FTP host is "ftp." followed by the text after the first "@" in the
                        ' user name. The folder comes from "OneFolder". The defaults are those
                        ' frmWebFTP seeds and shows.
                        g_DBParameter.GetDBParameter("AnEmail", sh_sWebStore_FTPUserName, "user@mail.example", False, False)
                        g_DBParameter.GetDBParameter("OneFolder", sOneFolder, "station1", False, False)
                        ' If the user name holds no "@", IndexOf returns -1, so the whole name
                        ' follows "ftp.".
                        sMail = "ftp://ftp." & sh_sWebStore_FTPUserName.Substring(sh_sWebStore_FTPUserName.IndexOf("@") + 1) & "/" & sOneFolder & "/"

                        g_DBParameter.GetDBParameter("UserPwd", sh_sWebStore_FTPPassword, "", False, False)

                        request = System.Net.WebRequest.Create(sMail)
                        request.Credentials = New System.Net.NetworkCredential(sh_sWebStore_FTPUserName, sh_sWebStore_FTPPassword)
                        request.Method = System.Net.WebRequestMethods.Ftp.ListDirectory
                        ' Reads the folder listing line by line. Only entries starting with
                        ' "back_day_fl" or "back_month_fl" and followed by a number are counted;
                        ' anything else fails the parse and is skipped by the empty Catch blocks.
                        Using response As System.Net.FtpWebResponse = CType(request.GetResponse(), System.Net.FtpWebResponse)
                            Using responseStream As System.IO.Stream = response.GetResponseStream()
                                Using reader As System.IO.StreamReader = New System.IO.StreamReader(responseStream)
                                    While Not reader.EndOfStream
                                        Dim actualLine As String = reader.ReadLine()

                                        ' Day backups are counted, and the highest and lowest
                                        ' numbers after the 11-character prefix are kept. In this
                                        ' branch monthNoActual holds that day number.
                                        If (actualLine.Length > 11 AndAlso actualLine.IndexOf("back_day_fl") = 0) Then

                                            Dim monthNoActual As Integer = 0
                                            Try
                                                monthNoActual = Integer.Parse(actualLine.Substring(11))
                                                intFTPDaysCount = intFTPDaysCount + 1
                                                If (monthNoActual > intFTPDay) Then
                                                    intFTPDay = monthNoActual
                                                End If
                                                If (monthNoActual < intFTPOldestDay) Then
                                                    intFTPOldestDay = monthNoActual
                                                End If
                                            Catch ex As Exception

                                            End Try
                                        End If

                                        ' A month backup for the current month sets bBackupDay,
                                        ' meaning this month already has its month file. Each
                                        ' month is ranked by its position in sYearSequence to find
                                        ' the oldest and the newest.
                                        If (actualLine.Length > 12 AndAlso actualLine.IndexOf("back_month_fl") = 0) Then

                                            Dim monthNoActual As Integer = 0
                                            Try
                                                monthNoActual = Integer.Parse(actualLine.Substring(13))
                                                If (monthNoActual = currentMonth) Then
                                                    bBackupDay = True
                                                End If

                                                ' Example in month 5 with back_month_fl2, fl3 and
                                                ' fl4 present: their positions are 21, 23 and 25.
                                                ' Month 2 becomes the oldest and month 4 the newest.
                                                Dim monthRealIndex As Integer = sYearSequence.IndexOf("," & monthNoActual.ToString() & ",")

                                                If (monthRealIndex < intFTPOldestMonthPos) Then
                                                    intFTPOldestMonthPos = monthRealIndex
                                                    intFTPOldestMonth = monthNoActual
                                                End If

                                                If (monthRealIndex > intFTPNewestMonthPos) Then
                                                    intFTPNewestMonthPos = monthRealIndex
                                                    intFTPNewestMonth = monthNoActual
                                                End If

                                                countMonth = countMonth + 1

                                            Catch ex As Exception

                                            End Try

                                        End If
                                    End While
                                End Using
                            End Using
                        End Using


                        ' With three or more month backups, the oldest one is deleted when a new
                        ' month backup is written.
                        If countMonth >= 3 Then
                            bBackupMonth = True
                        Else
                            bBackupMonth = False
                        End If

                        ' With no day backups yet, the target is back_day_fl1. If this month
                        ' already has a month backup, the target is the next day number, and the
                        ' lowest-numbered day file is removed once there are three or more.
                        ' Otherwise the target is this month's month backup, and the oldest month
                        ' is removed when bBackupMonth is set. Example: day files 4, 5 and 6 plus
                        ' back_month_fl5 in month 5 give back_day_fl7 and delete back_day_fl4.
                        If intFTPDaysCount = 0 Then
                            NewFTPFolder = "back_day_fl1"
                        Else
                            If bBackupDay Then
                                intFTPDay = intFTPDay + 1
                                NewFTPFolder = "back_day_fl" & intFTPDay.ToString()
                                If intFTPDaysCount >= 3 Then
                                    OldFTPFolder = "back_day_fl" & intFTPOldestDay.ToString()
                                End If
                            Else


                                NewFTPFolder = "back_month_fl" & currentMonth.ToString()
                                If bBackupMonth Then
                                    OldFTPFolder = "back_month_fl" & intFTPOldestMonth.ToString()
                                End If
                            End If

                        End If


                        ' Deletion happens before the upload. DeleteFtpFile ignores errors, so a
                        ' failed delete does not stop the new backup.
                        If OldFTPFolder.Length > 0 Then
                            DeleteFtpFile(sMail & OldFTPFolder)
                        End If

                        If NewFTPFolder.Length > 0 Then
                            ' The file is compressed and uploaded only when BackupFile returns
                            ' True and a file named after the target exists in tmp\.
                            If BackupFile(NewFTPFolder) Then

                                Dim sTempfolder As String = System.Windows.Forms.Application.StartupPath & "\tmp\"

                                If File.Exists(sTempfolder & NewFTPFolder) Then
                                    sh_FileName = sTempfolder & NewFTPFolder
                                    ' The raw backup is renamed with a trailing "_" and gzipped
                                    ' back under the target name, so the upload keeps that name
                                    ' with no .gz extension. Any old "_" file is removed first so
                                    ' the rename does not collide.
                                    If File.Exists(sTempfolder & NewFTPFolder & "_") Then
                                        File.Delete(sTempfolder & NewFTPFolder & "_")
                                    End If
                                    My.Computer.FileSystem.RenameFile(sh_FileName, NewFTPFolder & "_")
                                    Compress(sTempfolder & NewFTPFolder & "_", sTempfolder & NewFTPFolder)
                                    File.Delete(sTempfolder & NewFTPFolder & "_")

                                    ' A non-empty indicator stops Timer2 from treating the form as
                                    ' idle before the worker writes its first progress.
                                    sh_LabelIndicatorString = "/"

                                    'Set source of file to be uploaded and initialize.
                                    sh_FTP_FileName = sMail & NewFTPFolder

                                    Timer2.Start()
                                    ' The upload runs on its own thread so the form stays
                                    ' responsive. The controls stay disabled and the wait cursor
                                    ' stays on until Timer2 sees the upload end.
                                    Dim thrProcess As New Threading.Thread(AddressOf UploadFtpFile)
                                    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                                    EnableControls(False)

                                    sh_bCancelProcess = False
                                    ' Marked before the thread starts: an upload that ends before
                                    ' Timer2's first tick is still seen, reported and the controls
                                    ' enabled again.
                                    sh_bUploading = True
                                    m_bUploadingStarted = True

                                    thrProcess.Start()

                                End If
                            End If
                        End If

                    End If


                    ' Every dish-of-the-day flag is cleared after a confirmed clean, whether or
                    ' not a backup was taken.
                    g_DoUpdateRow(" IsDishOfDay = 1  ", " IsDishOfDay = 0 ", " tFood ")


                End If


            Else
                MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Process Failed."), "Attention", MessageBoxButtons.OK)

            End If

        Catch ex As Exception
            g_ErrorMessage("backup", ex.Message, "Attention", False)
        End Try

    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Records that an upload has begun even if the flags were set elsewhere, so its end is
        ' still detected.
        If sh_bUploading AndAlso Not m_bUploadingStarted Then
            m_bUploadingStarted = True
        End If

        ' The end of an upload is handled once: resetting the started flag means the result
        ' message appears only once.
        If Not sh_bUploading AndAlso m_bUploadingStarted Then
            m_bUploadingStarted = False

            Me.Cursor = System.Windows.Forms.Cursors.Default
            lblStat.Text = ""
            If m_sUploadError.Length > 0 Then
                g_ErrorMessage("backup", m_sUploadError, "Attention", False)
            Else
                MessageBox.Show("Finished", "Info")
            End If


            EnableControls(True)
        End If


        ' Shows the worker's progress string. When the string is empty and btnClose is disabled,
        ' the controls, cursor and label are restored.
        If sh_LabelIndicatorString.Length > 0 Then
            lblStat.Text = sh_LabelIndicatorString
        Else
            If Not btnClose.Enabled Then
                EnableControls()
                Me.Cursor = System.Windows.Forms.Cursors.Default
                lblStat.Text = ""

            End If
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        ' During an upload, Close only asks the worker to stop and keeps the form open. Otherwise
        ' every file in tmp\ is deleted before the form closes.
        If sh_bUploading Then
            sh_bCancelProcess = True
        Else
            Dim dir As String = Windows.Forms.Application.StartupPath & "\tmp\"
            Dim di As New IO.DirectoryInfo(dir)

            ' The folder exists only once a backup has been taken.
            If di.Exists Then
                For Each fi As FileInfo In di.GetFiles
                    File.Delete(fi.FullName)
                Next
            End If

            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Gzips src into trg. A hidden source, or one with a .gz extension, produces no target file.
    ''' </summary>
    Public Sub Compress(src As String, trg As String)
        Dim fi As FileInfo = New FileInfo(src)
        Using inFile As FileStream = fi.OpenRead()
            If ((File.GetAttributes(fi.FullName) And FileAttributes.Hidden) <> FileAttributes.Hidden And fi.Extension <> ".gz") Then
                Using outFile As FileStream = File.Create(trg)
                    Using gzStream As Compression.GZipStream = New Compression.GZipStream(outFile, Compression.CompressionMode.Compress)
                        inFile.CopyTo(gzStream)
                    End Using
                End Using
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Uploads sh_FileName to sh_FTP_FileName with the shared FTP credentials, on the worker thread
    ''' started by btnCleanDB_Click.
    ''' </summary>
    Public Sub UploadFtpFile(sFullPathName As String)
        Try
            sh_bUploading = True
            m_sUploadError = ""

            Dim ftpRequest As System.Net.WebRequest = System.Net.WebRequest.Create(sh_FTP_FileName)
            ftpRequest.Credentials = New System.Net.NetworkCredential(sh_sWebStore_FTPUserName, sh_sWebStore_FTPPassword)
            ftpRequest.Method = System.Net.WebRequestMethods.Ftp.UploadFile

            Using fileStream As IO.Stream = IO.File.OpenRead(sh_FileName)
                Using ftpstream As IO.Stream = ftpRequest.GetRequestStream()
                    sh_LabelIndicatorString = "0 / " & fileStream.Length.ToString()

                    ' The buffer holds 100,000 bytes, since 99999 is its upper bound. Progress is
                    ' written in thousands of bytes: for a 250,000-byte file, after the first
                    ' chunk the string is "100 / 250".
                    Dim buff(99999) As Byte
                    Dim contentLen As Integer

                    Do
                        contentLen = fileStream.Read(buff, 0, buff.Length)
                        If (contentLen > 0) Then
                            ftpstream.Write(buff, 0, contentLen)
                            sh_LabelIndicatorString = Math.Floor(fileStream.Position / 1000).ToString() & " / " & Math.Floor(fileStream.Length / 1000).ToString()
                        End If

                        ' The cancel flag is checked after each chunk. Leaving the loop early
                        ' still closes the streams and deletes the local file, and no error is
                        ' recorded.
                        If sh_bCancelProcess Then
                            Exit Do
                        End If
                    Loop While contentLen > 0

                    fileStream.Flush()
                    fileStream.Close()
                    ftpstream.Close()
                End Using
            End Using

            ' The local compressed file is removed after the upload; a failed delete is ignored.
            If File.Exists(sh_FileName) Then
                Try
                    File.Delete(sh_FileName)
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception
            ' Errors are stored rather than shown, since this runs off the UI thread; Timer2
            ' displays them.
            m_sUploadError = ex.Message
        Finally
            ' Clearing the flag and the indicator in Finally is the signal Timer2 waits for,
            ' whether the upload succeeded or failed.
            sh_bUploading = False
            sh_LabelIndicatorString = ""
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one remote file. Any failure, such as a missing file, is ignored, and the progress
    ''' string is cleared either way.
    ''' </summary>
    Public Sub DeleteFtpFile(sFTPFullPathName As String)
        Try
            Dim request As System.Net.WebRequest
            request = System.Net.WebRequest.Create(sFTPFullPathName)
            request.Credentials = New System.Net.NetworkCredential(sh_sWebStore_FTPUserName, sh_sWebStore_FTPPassword)
            request.Method = System.Net.WebRequestMethods.Ftp.DeleteFile

            Dim response As System.Net.FtpWebResponse = CType(request.GetResponse(),
                                                        System.Net.FtpWebResponse)
            response.Close()

        Catch ex As Exception

        Finally
            sh_LabelIndicatorString = ""
        End Try
    End Sub

    Private Sub InitTable()
        Dim sSQL As String = ""
        Dim sWhere As String = ""

        ' The grid is unbound before the old clsData is disposed and replaced.
        grdDayClose.DataSource = Nothing
        If (Not m_Data Is Nothing) Then
            m_Data.Dispose()
        End If
        m_Data = New clsData

        ' With an order day selected, that day's orders are shown, including closed ones in status
        ' 10. Without one, only orders not yet closed are shown. Lines with a zero total are left
        ' out in both cases. An order day that does not parse leaves lOrderDateNo at 0.
        If m_sOrderDateNo.Length > 0 Then
            Dim lOrderDateNo As Long = 0
            Long.TryParse(m_sOrderDateNo, lOrderDateNo)
            sWhere = "  iStatus not in (8, 18) AND dTotal <> 0 AND tOrder.OrderDateNo = " & lOrderDateNo.ToString()
        Else
            sWhere = "  iStatus not in (8,10,18) AND dTotal <> 0 "
        End If

        ' Groups lines per food. Line types 1 and 2 are labelled as delivery and credit-card fees
        ' instead of the food group. The quantity counts one per line for foods of iType 2 and
        ' sums dPiece for the rest. Rows are sorted by line type, then by group.
        sSQL = "    SELECT tFood.Descr, tFood.dVAT FoodVAT, tOrderLine.iType,         " &
               "CASE ISNULL(tOrderLine.iType,0) WHEN 1 THEN 'Delivery Fees' WHEN 2 THEN 'Credit Card Fees' ELSE tFoodGroup.Descr END FoodGroupDescr,           " &
               "SUM(CASE WHEN tFood.iType = 2 THEN 1.0 ELSE tOrderLine.dPiece END) dPiece, SUM(tOrderLine.dPrice) dPrice,         " &
               "SUM(tOrderLine.dVAT ) dVAT , SUM(tOrderLine.dTotal) dTotal, tFood.iType FoodiType           " &
               "FROM   tOrderLine     " &
               "left join tOrder on tOrder.ID = tOrderLine.OrderID          " &
               "left join tFood on tFood.ID = tOrderLine.FoodID          " &
               "left join tFoodGroup on tFood.FoodGroupID  = tFoodGroup.ID       " &
               "WHERE  " & sWhere &
               " GROUP BY tFood.Descr, tFood.dVAT, tOrderLine.iType, tFoodGroup.Descr, tFood.iType       " &
               "ORDER BY tOrderLine.iType, tFoodGroup.Descr                "

        m_Data._AddTable(sSQL, "tOrderLine", "Descr")

        ' PrepareDataset wraps the dataset in a new manager, whose column setup the grid then
        ' applies.
        PrepareDataset(m_Data._DataSet)

        grdDayClose.DataSource = m_clsDataManager.p_DataSet.Tables("tOrderLine")

        m_clsDataManager.SetGridVisuals(grdDayClose)
    End Sub

    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        Dim bRet As Boolean = False
        Dim sTbl As String = "tOrderLine"

        Try
            ' The previous manager is disposed and replaced on each load. If GetNewManager returns
            ' Nothing, no columns are set and False is returned.
            If Not m_clsDataManager Is Nothing Then m_clsDataManager.Dispose()

            m_clsDataManager = clsManageData.GetNewManager(sTbl)

            If Not m_clsDataManager Is Nothing Then
                m_clsDataManager.p_DataSet = ds

                ' Only Descr, dPiece and dTotal get the True flag and a width (350, 50 and 100);
                ' dPiece uses the N0 format.
                m_clsDataManager.AddColumn("Descr", 0, "Food", True, 350, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("FoodVAT", 1, "FoodVAT", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("iType", 4, "iType", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("FoodGroupDescr", 0, "FoodGroupDescr", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("dPiece", 1, "Qnty", True, 50, "N0", 1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("dPrice", 1, "Total exVAT", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("dVAT", 1, "VAT", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("dTotal", 1, "Total", True, 100, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("OrderID", 1, "OrderID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                bRet = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return bRet
    End Function

End Class
