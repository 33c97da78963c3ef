' Builds the day-close figures for a point-of-sale form: an on-screen summary of quantities,
' sales, fees and payment totals, plus printable delivery-fee and order lists. The on-screen
' summary reads order lines already loaded in m_Data and runs a grouped payment query through a
' new clsData. The two list builders query orders by an order-date number and by the first order
' ID stored at the last close. m_sOrderDateNo picks a specific day instead of the current one.
' Together with m_bAreOpenOrders it decides whether closing and database cleaning are allowed, so
' CheckForOpenOrders needs to run before EnableControls reads that flag.
Partial Public Class frmDayClose
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills lblStat in two passes. The first pass totals the loaded order lines by detail type.
    ''' The second pass appends one line per payment type, taken from the money-movement query.
    ''' </summary>
    Private Sub SetLabelControl()
        Dim dr As DataRow
        Dim dCach As Decimal = 0
        Dim dCredit As Decimal = 0
        Dim dtotalVAT As Decimal = 0
        Dim dtotalinclVAT As Decimal = 0
        Dim tQuantity As Decimal = 0
        Dim sSql As String = ""
        Dim strExtraSql As String = ""
        Dim cData As clsData
        Dim dTemp As Decimal = 0

        ' Only food, delivery-fee and credit-card-fee lines are counted; rows of any other iType
        ' are ignored.
        For Each dr In m_Data._DataSet.Tables("tOrderLine").Rows
            Select Case g_GetFieldDecimal(dr("iType"))
                Case enumOrderDetailType.Food
                    dtotalVAT = dtotalVAT + g_GetFieldDecimal(dr("dVAT"))
                    dtotalinclVAT = dtotalinclVAT + g_GetFieldDecimal(dr("dTotal"))
                    ' A non-food line counts as one unit whatever its dPiece. A food line adds its
                    ' dPiece, so lines with pieces 2.5 and 1 plus one non-food line give a
                    ' quantity of 4.50.
                    If g_GetFieldInteger(dr("FoodiType")) = 2 Then 'Not Food
                        tQuantity = tQuantity + 1
                    Else
                        tQuantity = tQuantity + g_GetFieldDecimal(dr("dPiece"))
                    End If
                Case enumOrderDetailType.DeliveryFee ' Delivery
                    ' dCach accumulates the delivery-fee line totals that are shown as "Delivery
                    ' Fee Total".
                    dCach = dCach + g_GetFieldDecimal(dr("dTotal"))
                Case enumOrderDetailType.CreditCardFee 'Credit
                    dCredit = dCredit + g_GetFieldDecimal(dr("dTotal"))
            End Select
        Next


        ' The label is rebuilt from empty each time, so repeated calls replace the text rather
        ' than append to it.
        lblStat.Text = ""
        If m_bAreOpenOrders Then
            lblStat.Text = lblStat.Text & g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "** THERE ARE PENDING ORDERS **") & vbNewLine
        End If

        lblStat.Text = lblStat.Text & g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Total Quantity: ") & tQuantity.ToString("#,###,##0.00") & vbNewLine
        lblStat.Text = lblStat.Text & g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Total Sales: ") & dtotalinclVAT.ToString("#,###,##0.00") & vbNewLine
        lblStat.Text = lblStat.Text & vbNewLine
        
        lblStat.Text = lblStat.Text & g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "Delivery Fee Total: ") & dCach.ToString("#,###,##0.00") & vbNewLine
        lblStat.Text = lblStat.Text & vbNewLine

        lblStat.Text = lblStat.Text & g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Credit Card Fee Total: ") & dCredit.ToString("#,###,##0.00") & vbNewLine

        cData = New clsData

        ' With a chosen day, the filter is that OrderDateNo and keeps status 10. Without one,
        ' there is no date filter and the status list is wider.
        If (m_sOrderDateNo.Length > 0) Then
            strExtraSql = "  iStatus not in (8, 18) " &
                " AND tOrder.OrderDateNo = " + m_sOrderDateNo
        Else
            strExtraSql = "  iStatus not in (8,10,18)  " ' not test and transfers to another cashier
        End If

        ' Each payment row contributes (dAmount - dChange) * dFactor. For example, 50 paid with 5
        ' change and a factor of 1 gives 45, and the same row with a factor of -1 gives -45. Rows
        ' are summed per tMoneyMoveDetail.iType.
        sSql = "     SELECT SUM( (dAmount - dChange) * dFactor ) thesum, tMoneyMoveDetail.iType " &
                "   FROM tMoneyMoveDetail " &
                "   LEFT JOIN tMoneyMove ON tMoneyMove.ID = tMoneyMoveDetail.MoneyMoveID " &
                "   LEFT JOIN tOrder ON tOrder.ID = tMoneyMove.OrderID " &
                "   WHERE " & strExtraSql & " " &
                " GROUP BY tMoneyMoveDetail.iType " &
                "   ORDER BY tMoneyMoveDetail.iType   " &
                "    "

        cData._AddTable(sSql, "tMoneyMoveDetail", "iType")

        ' Guards against the query producing no table or no rows, in which case no payment section
        ' or blank separator line is added.
        If cData._DataSet.Tables.Count > 0 AndAlso cData._DataSet.Tables(0).Rows.Count > 0 Then
            lblStat.Text = lblStat.Text & vbNewLine
            For Each dr In cData._DataSet.Tables(0).Rows
                dTemp = g_GetFieldDecimal(dr("thesum"))
                ' Payment types other than the five listed produce no line, although their sums
                ' are still part of the query result.
                Select Case g_GetFieldInteger(dr("iType"))
                    Case enumPaymentType.Cash
                        lblStat.Text = lblStat.Text & "CASH       :" & dTemp.ToString("#,###,##0.00") & vbNewLine
                    Case enumPaymentType.CreditCard
                        lblStat.Text = lblStat.Text & "CREDITCARD :" & dTemp.ToString("#,###,##0.00") & vbNewLine
                    Case enumPaymentType.DebitCard
                        lblStat.Text = lblStat.Text & "DEBITCARD  :" & dTemp.ToString("#,###,##0.00") & vbNewLine
                    Case enumPaymentType.Check
                        lblStat.Text = lblStat.Text & "CHECK      :" & dTemp.ToString("#,###,##0.00") & vbNewLine
                    Case enumPaymentType.GiftCard
                        lblStat.Text = lblStat.Text & "GIFTCARD   :" & dTemp.ToString("#,###,##0.00") & vbNewLine
                End Select
            Next
        End If

    End Sub


    ''' <summary>
    ''' Close and clean-database are offered only when no orders are open and no specific past day
    ''' is selected.
    ''' </summary>
    Private Sub EnableControls()
        btnPrintClose.Enabled = (Not m_bAreOpenOrders) AndAlso m_sOrderDateNo.Length = 0
        btnCleanDB.Enabled = (Not m_bAreOpenOrders) AndAlso m_sOrderDateNo.Length = 0
    End Sub

    ''' <summary>
    ''' bEnable switches all report buttons together. Close and clean-database also still need the
    ''' same no-open-orders, no-chosen-day conditions as the parameterless overload.
    ''' </summary>
    Private Sub EnableControls(ByVal bEnable As Boolean)
        btnPrintClose.Enabled = bEnable AndAlso (Not m_bAreOpenOrders) AndAlso m_sOrderDateNo.Length = 0
        btnCleanDB.Enabled = bEnable AndAlso (Not m_bAreOpenOrders) AndAlso m_sOrderDateNo.Length = 0
        btnPrintDelivery.Enabled = bEnable
        btnPrintOrder.Enabled = bEnable
        btnPrintStat.Enabled = bEnable

        btnAveragePerHour.Enabled = bEnable
        btnByOrderType.Enabled = bEnable
    End Sub

    ''' <summary>
    ''' An order is open if its iStatus is below g_PickStatus and its iOrderMode is 0. The method
    ''' only ever sets m_bAreOpenOrders to True and leaves it unchanged when no such order exists.
    ''' </summary>
    Private Sub CheckForOpenOrders()
        Try
            Dim kdc As New BrabeLioDataContext(g_strConnectionString)
            Dim iOrderStatus As Integer

            iOrderStatus = g_PickStatus
            Dim lst = From t In kdc.tOrders Where t.iStatus < iOrderStatus AndAlso t.iOrderMode = 0 Select t

            ' Any orders open?
            If lst IsNot Nothing AndAlso lst.Count > 0 Then
                m_bAreOpenOrders = True
            End If

        Catch ex As Exception
            ' A failed query is treated as if orders were open, which keeps the close and clean
            ' buttons disabled.
            m_bAreOpenOrders = True
        End Try

    End Sub

    ''' <summary>
    ''' Returns print lines for every delivery-fee order line of the selected day, one entry per
    ''' line with order number, time and amount, followed by a grand total. It returns Nothing after
    ''' showing an error message if anything throws, so callers must handle a missing list.
    ''' </summary>
    Private Function GetDeliveryFeeSummary() As List(Of clsPrintLine)
        Try
            Dim lstRet As New List(Of clsPrintLine)
            Dim dr As DataRow
            Dim sSql As String = ""
            Dim sFirstOrderID As String = ""
            Dim cData As clsData
            Dim dTotal As Decimal = 0
            Dim dTimePas As DateTime


            Dim sDelivery As String
            Dim sLine As String
            sLine = ""
            ' The separator is as wide as one printed line: g_iCharactersPerPrintingLine dashes.
            For i As Integer = 1 To g_iCharactersPerPrintingLine
                sLine = sLine & "-"
            Next

            cData = New clsData
            ' With the default "0", the ID >= filter admits every order when no close has been
            ' recorded.
            g_DBParameter.GetDBParameter("FirstID_OfLastClose", sFirstOrderID, "0", False, False)
            Dim sOrderDateNo As String = ""
            g_DBParameter.GetDBParameter("OrderDateNumber", sOrderDateNo, "", False, False)
            ' Precedence for the day: the chosen m_sOrderDateNo, otherwise the stored
            ' OrderDateNumber, otherwise "0" when both are empty.
            If m_sOrderDateNo.Length > 0 Then
                sOrderDateNo = m_sOrderDateNo
            ElseIf sOrderDateNo.Length = 0 Then
                sOrderDateNo = "0"
            End If

            sSql = "    SELECT tOrder.OrderNo, tOrder.dtTime, tOrderLine.dTotal " & _
                    "           FROM   tOrderLine  " & _
                    "   left join tOrder on tOrder.ID = tOrderLine.OrderID     " & _
                    "   WHERE tOrderLine.iType = " & Integer.Parse(CStr(1)).ToString() & " AND tOrder.OrderDateNo = " & sOrderDateNo & " AND tOrder.ID>= " & sFirstOrderID & _
                    "   AND not tOrder.iStatus = " & Integer.Parse(CStr(8)) & " ORDER BY tOrder.OrderNo           " & _
                    "     "

            cData._AddTable(sSql, "tOrderLine", "OrderNo")

            lstRet.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            lstRet.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            lstRet.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            lstRet.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "DELIVERY FEE SUMMARY LIST"), 1, True, False, 14, 2, 0))
            lstRet.Add(New clsPrintLine(sLine, 0, False, False, 10, 2, 0))

            For Each dr In cData._DataSet.Tables(0).Rows

                ' An order with no readable dtTime is printed with the current time instead.
                dTimePas = g_GetFieldDate(dr("dtTime"), Now()).Value

                sDelivery = g_cLanguage._GetStringByControlID(m_LanguageFormID, 10, "Order:") & g_GetFieldDecimal(dr("OrderNo")).ToString("####0") & " (" & dTimePas.ToString("HH:mm") & ") " &
                            "....." & g_GetFieldDecimal(dr("dTotal")).ToString("#,###,##0.00") & ""

                lstRet.Add(New clsPrintLine(sDelivery, 2, True, False, 9, 2, 0))
                ' The running total adds the same dTotal that was printed on the line, so the
                ' footer equals the sum of the listed amounts.
                dTotal = dTotal + g_GetFieldDecimal(dr("dTotal"))

            Next dr

            lstRet.Add(New clsPrintLine(sLine, 0, False, False, 10, 2, 0))
            lstRet.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, "  Total = ") & dTotal.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))

            lstRet.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            lstRet.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            lstRet.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))

            lstRet.Add(New clsPrintLine(".", 0, False, False, 10, 2, 0))
            ' The list is complete at this point, so the query's DataSet is released before
            ' returning.
            cData._DataSet.Dispose()

            Return lstRet

        Catch ex As Exception
            g_ErrorMessage("creating delivery list", ex.Message, "Attention", False)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns print lines listing each order of the selected day with its customer name, number,
    ''' time and final total, followed by a total section. Like the delivery list, it returns
    ''' Nothing after an error message if anything throws.
    ''' </summary>
    Private Function GetOrderSummary() As List(Of clsPrintLine)
        Try
            Dim lstRet As New List(Of clsPrintLine)
            Dim dr As DataRow
            Dim sSql As String = ""
            Dim sFirstOrderID As String = ""
            Dim cData As clsData
            Dim dTotalPrePaid As Decimal = 0
            Dim dTotal As Decimal = 0


            Dim dTimePas As DateTime
            Dim sDelivery As String
            Dim sLine As String
            sLine = ""
            For i As Integer = 1 To g_iCharactersPerPrintingLine
                sLine = sLine & "-"
            Next

            cData = New clsData
            g_DBParameter.GetDBParameter("FirstID_OfLastClose", sFirstOrderID, "0", False, False)


            Dim sOrderDateNo As String = ""
            g_DBParameter.GetDBParameter("OrderDateNumber", sOrderDateNo, "", False, False)
            ' The day is chosen with the same precedence as in GetDeliveryFeeSummary.
            If m_sOrderDateNo.Length > 0 Then
                sOrderDateNo = m_sOrderDateNo
            ElseIf sOrderDateNo.Length = 0 Then
                sOrderDateNo = "0"
            End If


            sSql = "    SELECT tOrder.OrderNo, tOrder.dtTime, tOrder.dFinalTotal, ISNULL(tCustomerContact.sLastName, '') + ' ' + ISNULL(tCustomerContact.sName, '') FullName, tOrder.IsPaid " & _
                 "          FROM   tOrder " & _
                    "    LEFT JOIN tCustomerContact on tOrder.CustomerContactID = tCustomerContact.ID  " & _
                    " WHERE  tOrder.ID>= " & sFirstOrderID & _
                    "    AND tOrder.OrderDateNo = " & sOrderDateNo & _
                    "  AND not tOrder.iStatus = " & Integer.Parse(CStr(8)) & " ORDER BY tOrder.OrderNo           " & _
                    "     "

            cData._AddTable(sSql, "tOrder", "OrderNo")

            lstRet.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            lstRet.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            lstRet.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            lstRet.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 12, "ORDER LIST"), 1, True, False, 14, 2, 0))

            ' The printed date is the current date, even when a past day was selected through
            ' m_sOrderDateNo.
            lstRet.Add(New clsPrintLine(Now.ToString("dd/MM/yyyy"), 1, True, False, 12, 2, 0))

            lstRet.Add(New clsPrintLine(sLine, 0, False, False, 10, 2, 0))

            For Each dr In cData._DataSet.Tables(0).Rows

                dTimePas = g_GetFieldDate(dr("dtTime"), Now()).Value

                ' Prepaid orders, where IsPaid is 1, show their amount between dashes, e.g.
                ' "...-20.00-". Unpaid orders use dots. Only prepaid amounts go into
                ' dTotalPrePaid.
                If g_GetFieldInteger(dr("IsPaid")) = 1 Then
                    sDelivery = g_GetFieldText(dr("FullName"), "") & g_GetFieldDecimal(dr("OrderNo")).ToString("####0") & " (" & dTimePas.ToString("HH:mm") & ") " &
                            "...-" & g_GetFieldDecimal(dr("dFinalTotal")).ToString("#,###,##0.00") & "-"

                    lstRet.Add(New clsPrintLine(sDelivery, 2, True, False, 9, 2, 0))
                    dTotalPrePaid = dTotalPrePaid + g_GetFieldDecimal(dr("dFinalTotal"))

                Else
                    sDelivery = g_GetFieldText(dr("FullName"), "") & g_GetFieldDecimal(dr("OrderNo")).ToString("####0") & " (" & dTimePas.ToString("HH:mm") & ") " &
                            "....." & g_GetFieldDecimal(dr("dFinalTotal")).ToString("#,###,##0.00") & ""

                    lstRet.Add(New clsPrintLine(sDelivery, 2, True, False, 9, 2, 0))

                End If

                ' dTotal includes every listed order, whether or not it is prepaid.
                dTotal = dTotal + g_GetFieldDecimal(dr("dFinalTotal"))
            Next dr

            lstRet.Add(New clsPrintLine(sLine, 0, False, False, 10, 2, 0))
            ' If anything was prepaid, three totals are printed. For orders of 30 and 20 with the
            ' 20 prepaid, this gives Pre Paid 20.00, Total 30.00 (still to collect) and General
            ' Total 50.00. With nothing prepaid, only one total is printed.
            If dTotalPrePaid > 0 Then
                lstRet.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 13, "  Pre Paid = ") & dTotalPrePaid.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
                lstRet.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 14, "  Total = ") & (dTotal - dTotalPrePaid).ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
                lstRet.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, "  General Total = ") & dTotal.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
            Else
                lstRet.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, "  Total = ") & dTotal.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
            End If


            lstRet.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            lstRet.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            lstRet.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))

            lstRet.Add(New clsPrintLine(".", 0, False, False, 10, 2, 0))
            cData._DataSet.Dispose()

            Return lstRet

        Catch ex As Exception
            g_ErrorMessage("creating delivery list", ex.Message, "Attention", False)
        End Try
        Return Nothing
    End Function
End Class
