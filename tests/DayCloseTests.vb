Imports System.IO
Imports System.IO.Compression
Imports System.Reflection
Imports BrabeLio
Imports Xunit

''' <summary>
''' The day close (frmDayClose), from the screens a user opens in a BrabeLio session: its totals and
''' printed reports, the Z report, the end-of-day clean-up with its backup sent to the FTP stand-in,
''' and the review of a past day. Prints go to the CUPS PDF queue and are read back with pdftotext.
''' </summary>
<Collection("Forms")>
Public Class DayCloseTests

    ''' <summary>
    ''' The backup folder on the FTP stand-in that the settings below lead to.
    ''' </summary>
    Private Const s_sFtpFolder As String = "/tmp/ftp-stub/root/station1"
    ''' <summary>
    ''' Name/value pairs for the shop settings. The other tests append further pairs to them. The
    ''' "OneFolder" value matches the last segment of s_sFtpFolder.
    ''' </summary>
    Private Shared ReadOnly s_aFtpSettings() As String = {"AnEmail", "backup@brabelio.test", "UserPwd", "backup", "OneFolder", "station1"}

    <Fact>
    Public Sub CloseTheDay_FromSetup_ShowsTheTotals_PrintsTheReports_AndTheZReport()
        ' Each Answer below is registered before the Util and Setup clicks that open its form.
        ' PendingAnswers must be 0 afterwards, or at least one form never opened.
        Using s As BrabeLioSession = PaymentTests.StartShop()
            Dim OrderID As Decimal = PaymentTests.AddPaidOrder(s, "Moussaka", 12D)
            ' An iType 1 line of 2.50. The asserted totals show it as the delivery fee, outside
            ' the 12.00 of Total Sales.
            s.Execute("INSERT INTO tOrderLine (OrderID, iType, dPiece, dPrice, dVAT, dTotal, dItemPrice, iOrder, sNote) VALUES (@p0, 1, 1, 2.5, 0, 2.5, 2.5, 2, '')", OrderID)
            ' iRowsAfterZ starts at -1, so the later check for 0 fails if the day-close answer
            ' never ran.
            Dim sTitle As String = "", sTotals As String = "", iRowsAfterZ As Integer = -1
            ' Taken before anything prints. It marks the earliest prints Printed reads back.
            Dim dtStart As Date = Now

            s.Answer(Of frmSetup)(Sub(frm)
                                      frm.btnCloseTheDay.PerformClick()
                                      frm.Close()
                                  End Sub)
            ' A wrong admin password keeps the pad open.
            s.Answer(Of frmPasswordSelectUser)(Sub(frm)
                                                   ' A wrong code leaves the pad open and sets its
                                                   ' title, which is read before the right code is
                                                   ' typed.
                                                   BrabeLioSession.TypeCode(frm, "1111")
                                                   sTitle = frm.lblTitle.Text
                                                   BrabeLioSession.TypeCode(frm, "0000")
                                               End Sub)
            s.Answer(Of frmDayClose)(Sub(frm)
                                         ' Read before any print button is clicked, so the totals
                                         ' are those of the open day.
                                         sTotals = frm.lblStat.Text
                                         frm.btnPrintDelivery.PerformClick()
                                         frm.btnPrintOrder.PerformClick()
                                         frm.btnPrintStat.PerformClick()
                                         ' The designer hides "Print AND Close the Day".
                                         frm.btnPrintClose.Visible = True
                                         ' Prints the Z report and closes the day. Afterwards the
                                         ' grid is expected to be empty.
                                         frm.btnPrintClose.PerformClick()
                                         iRowsAfterZ = frm.grdDayClose.Rows.Count
                                         frm.btnClose.PerformClick()
                                     End Sub)
            s.Main.btnUtil.PerformClick()
            s.Main._UtilForm.btnSetup.PerformClick()

            Assert.Equal(0, s.PendingAnswers)
            Assert.Equal("Wrong Password, try again (1)", sTitle)
            Assert.Contains("Total Sales: 12.00", sTotals)
            Assert.Contains("Delivery Fee Total: 2.50", sTotals)
            Assert.Contains("CASH       :12.00", sTotals)
            ' Each Printed call waits for one PDF holding its marker, and Single fails if more
            ' than one matched.
            Assert.Matches("Order:1 \(\d\d:\d\d\) \.+2\.50", PaymentTests.Printed(dtStart, "DELIVERY FEE SUMMARY LIST", 1).Single())
            Assert.Matches("1 \(\d\d:\d\d\) \.+-12\.00-", PaymentTests.Printed(dtStart, "ORDER LIST", 1).Single())
            Assert.Matches("Total Paid +1 +12\.00", PaymentTests.Printed(dtStart, "Total Paid", 1).Single())
            Dim sZ As String = PaymentTests.Printed(dtStart, "Z REPORT", 1).Single()
            ' The first Z report of the shop is numbered 1.
            Assert.Matches("Z +1 +LEVEL +1", sZ)
            Assert.Matches("Tax Tota +12\.00 +0\.00 +12\.00", sZ)
            ' The day's orders are closed, the counters start again and the next Z report is 2.
            Assert.Equal(0, iRowsAfterZ)
            ' Status 10 is what the close gives the day's orders.
            Assert.Equal(10, s.Scalar("SELECT iStatus FROM tOrder WHERE ID = @p0", OrderID))
            Assert.Equal("2", s.Scalar("SELECT ParamValue FROM tParameter WHERE ParamName = 'Next_Z_Number'"))
            Assert.Equal("0", s.Scalar("SELECT ParamValue FROM tParameter WHERE ParamName = 'OrderDayCurrentNo'"))
        End Using
    End Sub

    <Fact>
    Public Sub CleanUp_ClearsTheOrders_MakesFoodsAvailable_AndBacksUpToTheFtpServer()
        ' Three day copies and this month's copy: the new backup is day copy 4, the oldest day copy goes.
        ClearFtpFolder()
        For Each sName As String In {"back_month_fl" & Now.Month, "back_day_fl1", "back_day_fl2", "back_day_fl3"}
            File.WriteAllText(Path.Combine(s_sFtpFolder, sName), "old")
        Next
        ' WebPageOnOff is switched on in addition to the FTP settings.
        Using s As BrabeLioSession = PaymentTests.StartShop(s_aFtpSettings.Concat({"WebPageOnOff", "1"}).ToArray())
            PaymentTests.AddPaidOrder(s, "Gyros", 9D)
            ' Every food is made unavailable and dish of the day, so the clean-up's reset shows in
            ' the checks on tFood.
            s.Execute("UPDATE tFood SET IsAvailable = 0, IsDishOfDay = 1")
            ' A stand-alone money move tied to the newest tMoneyMove row, so its deletion can be
            ' checked.
            s.Execute("INSERT INTO tMoneyMoveStandAlone (MoneyMoveID, OrderDateNo, iNumber) SELECT MAX(ID), 0, 1 FROM tMoneyMove")

            ' Answers the password pad with the admin code.
            s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, "0000"))
            Using frm As New frmDayClose
                frm.Show()
                frm.btnCleanDB.PerformClick()
                ' Polls for up to 60 s until printing is enabled again and the fourth day copy has
                ' reached the FTP folder.
                WaitFor(Function() frm.btnPrintOrder.Enabled AndAlso File.Exists(Path.Combine(s_sFtpFolder, "back_day_fl4")))
                frm.btnClose.PerformClick()
            End Using

            ' The message texts, in the order they were shown.
            Assert.Equal({"Would you like to make ALL products available?", "Process finished successfully.", "BACKUP?", "Finished"}, s.Messages)
            Assert.Equal(0, s.Scalar("SELECT COUNT(*) FROM tOrder"))
            Assert.Equal(0, s.Scalar("SELECT COUNT(*) FROM tOrderLine"))
            Assert.Equal(0, s.Scalar("SELECT COUNT(*) FROM tMoneyMove"))
            Assert.Equal(0, s.Scalar("SELECT COUNT(*) FROM tMoneyMoveStandAlone"))
            Assert.Equal("0", s.Scalar("SELECT ParamValue FROM tParameter WHERE ParamName = 'OrderDayCurrentNo'"))
            Assert.True(CBool(s.Scalar("SELECT IsAvailable FROM tFood")))
            Assert.False(CBool(s.Scalar("SELECT IsDishOfDay FROM tFood")))
            ' The ordinal sort puts "back_day_fl…" before "back_month_fl…", since 'd' sorts before
            ' 'm'. Copy 1 is gone, copy 4 is new, and the month copy stays.
            Assert.Equal({"back_day_fl2", "back_day_fl3", "back_day_fl4", "back_month_fl" & Now.Month}, Directory.GetFiles(s_sFtpFolder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
            ' The SQL Server stand-in's backup: a PostgreSQL script, gzipped.
            Using gz As New GZipStream(File.OpenRead(Path.Combine(s_sFtpFolder, "back_day_fl4")), CompressionMode.Decompress), r As New StreamReader(gz)
                ' The backup is read as a gzip stream and must hold table definitions.
                Assert.Contains("CREATE TABLE", r.ReadToEnd())
            End Using
        End Using
        ' Emptied again so the folder holds nothing when the next test starts.
        ClearFtpFolder()
    End Sub

    <Fact>
    Public Sub PastDay_KeptByTheCleanUp_IsReviewedAfterALongPressOnTheTotals()
        ClearFtpFolder()
        Dim dtYesterday As Date = Today.AddDays(-1)
        ' KeepHistoricalData keeps past days through the clean-up. "Pass" holds what g_CdSX_V4
        ' gives for "123456", the code typed later.
        Using s As BrabeLioSession = PaymentTests.StartShop(s_aFtpSettings.Concat({"KeepHistoricalData", "1", "Pass", g_CdSX_V4("123456", 1)}).ToArray())
            Dim OrderID As Decimal = PaymentTests.AddPaidOrder(s, "Pastitsio", 11D)
            ' Moves every order to yesterday's date number, so the clean-up treats it as a past
            ' day.
            s.Execute("UPDATE tOrder SET OrderDateNo = @p0", g_ConvertDateToOrderNumber(dtYesterday))

            s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, "0000"))
            Using frm As New frmDayClose
                frm.Show()
                frm.btnCleanDB.PerformClick()
                ' Any file in the FTP folder counts as the backup being done.
                WaitFor(Function() frm.btnPrintOrder.Enabled AndAlso Directory.GetFiles(s_sFtpFolder).Length > 0)
                ' The past order is kept with status 10 but no longer shows in the grid.
                Assert.Equal(10, s.Scalar("SELECT iStatus FROM tOrder WHERE ID = @p0", OrderID))
                Assert.Equal(0, frm.grdDayClose.Rows.Count)

                ' The day-close password (stored as "Pass"), then the day to review.
                s.Answer(Of frmPasswordSelectUser)(Sub(p) BrabeLioSession.TypeCode(p, "123456"))
                s.Answer(Of frmSelectOrderDay)(Sub(d)
                                                   d.DateTimePicker1.Value = dtYesterday
                                                   d.btnReturnSelected.PerformClick()
                                               End Sub)
                ' OnMouseDown is protected, so it is invoked through reflection on the totals
                ' label. This is the press that opens the past-day review.
                GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.lblStat, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
                ' Waits up to 15 s until both the password and the day picker have been answered.
                WaitFor(Function() s.PendingAnswers = 0, 15)

                Assert.Equal(1, frm.grdDayClose.Rows.Count)
                Assert.Contains("Total Sales: 11.00", frm.lblStat.Text)
                ' While a past day is shown, the clean-up button stays disabled.
                Assert.False(frm.btnCleanDB.Enabled)
                ' The caption shows the reviewed date in this exact format.
                Assert.Equal(dtYesterday.ToString("dd dddd / MM / yyyy"), frm.Text)
                frm.btnClose.PerformClick()
            End Using
        End Using
        ClearFtpFolder()
    End Sub

    ''' <summary>
    ''' A bundle of two priced lines counts each line once in the statistics: 24.00 in all.
    ''' </summary>
    <Fact>
    Public Sub Statistics_BundleOfTwoPricedLines_CountsEachLineOnce()
        Using s As BrabeLioSession = PaymentTests.StartShop()
            Dim OrderID As Decimal = PaymentTests.AddPaidOrder(s, "Souvlaki", 12D)
            ' The existing 12.00 line becomes part of bundle 1.
            s.Execute("UPDATE tOrderLine SET BundleNo = 1, IsMultiQty = 0 WHERE OrderID = @p0", OrderID)
            ' Copies that line as a second 12.00 line of the same food in the same bundle.
            s.Execute("INSERT INTO tOrderLine (OrderID, FoodID, dPiece, dPrice, dVAT, dTotal, dItemPrice, iOrder, sNote, BundleNo, IsMultiQty) SELECT OrderID, FoodID, 1, 12, 0, 12, 12, 2, '', 1, 0 FROM tOrderLine WHERE OrderID = @p0", OrderID)
            ' Adds one tOLFoodLine row at 6.00 under each line of the order. The expected 24.00 is
            ' the two line totals of 12.00 each.
            s.Execute("INSERT INTO tOLFoodLine (OrderLineID, bInclude, dPrice) SELECT ID, 1, 6 FROM tOrderLine WHERE OrderID = @p0", OrderID)
            Dim dtStart As Date = Now
            Using frm As New frmDayClose
                frm.Show()
                frm.btnPrintStat.PerformClick()
                frm.btnClose.PerformClick()
            End Using
            ' \S* lets the "Tax Tota" label run on into more characters.
            Assert.Matches("Tax Tota\S* +24\.00 +0\.00 +24\.00", PaymentTests.Printed(dtStart, "Pickup Items", 1).Single())
        End Using
    End Sub

    ''' <summary>
    ''' The POS report by order type ends with the day's payments by kind: the 12.00 in cash of an
    ''' order without a receipt shows under iCANCEL TOTAL.
    ''' </summary>
    <Fact>
    Public Sub ByOrderType_InPosMode_EndsWithTheDaysPaymentsByKind()
        Using s As BrabeLioSession = PaymentTests.StartShop()
            PaymentTests.AddPaidOrder(s, "Moussaka", 12D)
            Dim dtStart As Date = Now
            Using frm As New frmDayClose
                frm.Show()
                frm.btnByOrderType.PerformClick()
                frm.btnClose.PerformClick()
            End Using
            ' The order has no receipt, so its cash shows under iCANCEL TOTAL.
            Assert.Matches("iCANCEL TOTAL\s+Cash = 12\.00", PaymentTests.Printed(dtStart, "ORDER LIST", 1).Single())
        End Using
    End Sub

    ''' <summary>
    ''' Empties the backup folder on the FTP stand-in.
    ''' </summary>
    Private Shared Sub ClearFtpFolder()
        ' GetFiles lists files only, so subfolders are left in place. The folder must exist, or
        ' the call throws.
        For Each sFile As String In Directory.GetFiles(s_sFtpFolder)
            File.Delete(sFile)
        Next
    End Sub

    ''' <summary>
    ''' Pumps messages until the condition holds (at most dSeconds).
    ''' </summary>
    Private Shared Sub WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal dSeconds As Double = 60)
        ' Checks the condition before each pump, so a condition already true returns at once.
        Dim sw As Stopwatch = Stopwatch.StartNew()
        ' On timeout the loop just ends without failing; the assertions that follow report the
        ' failure.
        Do Until cond() OrElse sw.Elapsed.TotalSeconds > dSeconds
            ' DoEvents lets timers and queued callbacks on this thread run between checks.
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub

End Class
