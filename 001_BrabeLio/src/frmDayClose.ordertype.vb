' Builds the printable order list for the day close, grouped by order type, as a list of
' clsPrintLine objects. The single function reads two stored parameters, queries the orders of one
' order-date number from a starting order ID onward, and walks the rows in order-type order.
' Within each type it prints one line per order and keeps running sums that become a subtotal
' block whenever the type changes. It also keeps whole-report sums for the final block. On any
' exception it shows an error message and returns Nothing instead of a list.
Imports XTools.xTranslation
Imports System.Web.Services

Partial Public Class frmDayClose
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the finished line list, or Nothing when anything inside the Try throws, so callers
    ''' must handle Nothing.
    ''' </summary>
    Private Function GetOrderSummary_ByOrderType() As List(Of clsPrintLine)
        Try
            Dim cPrintLines As New List(Of clsPrintLine)
            Dim dRowOrder As DataRow
            Dim sSQL As String
            Dim cData As clsData
            ' Holds the lowest order ID to include; it is kept as text because it is concatenated
            ' straight into the SQL.
            Dim iFirstID_Last_Close As String = ""
            Dim sPrintLine As String, i As Integer
            ' dTotalCash and dFinalTotal run over the whole report, while dTotalPrepaid and
            ' dTotalToday are cleared at each order-type change and feed only the group subtotals.
            Dim dTotalCash As Decimal = 0, dTotalPrepaid As Decimal = 0,
                dTotalToday As Decimal = 0,
                dFinalTotal As Decimal
            ' Per-group counters that are cleared together with dTotalPrepaid and dTotalToday.
            Dim dTotalPrepaid_Cnt As Integer = 0,
                dTotalToday_Cnt As Integer = 0

            ' Whole-report counters: non-voided orders, and among them paid orders, used for the
            ' final averages.
            Dim dOrderTotal_InDeliveryList As Integer
            Dim iTotalOrderCount As Integer

            sPrintLine = ""
            ' Builds a dash rule exactly as wide as one printed line, used as the separator
            ' between sections.
            For i = 1 To g_iCharactersPerPrintingLine
                sPrintLine += "-"
            Next

            cData = New clsData

            ' Reads the stored parameter into iFirstID_Last_Close, passing "0" as the default
            ' value.
            g_DBParameter.GetDBParameter("FirstID_OfLastClose", iFirstID_Last_Close, "0", False, False)

            Dim iType, iTypeOld As Decimal
            iTypeOld = -1

            Dim sDateNo As String = ""
            g_DBParameter.GetDBParameter("OrderDateNumber", sDateNo, "", False, False)

            ' A date number already set on the form takes priority over the stored one; with
            ' neither, "0" is used.
            If m_sOrderDateNo.Length > 0 Then
                sDateNo = m_sOrderDateNo
            Else
                If sDateNo.Length = 0 Then
                    sDateNo = "0"
                End If
            End If

            Dim lNumberCheck As Long
            ' Any value that does not parse as a whole number becomes "0", so the concatenated
            ' WHERE clause only ever receives integer text.
            If Not Long.TryParse(iFirstID_Last_Close, lNumberCheck) Then iFirstID_Last_Close = "0"
            If Not Long.TryParse(sDateNo, lNumberCheck) Then sDateNo = "0"

            ' The ORDER BY on OrderTypeID is what the grouping loop depends on: all rows of one
            ' type must arrive together, or a type would get several headers and subtotals. The
            ' LEFT JOINs keep orders with no type, contact or street, whose columns then come back
            ' NULL.
            sSQL = "    SELECT tOrder.OrderNo, tOrder.dtTime, tOrder.dFinalTotal, ISNULL(tCustomerContact.sLastName, '') + ' ' + ISNULL(tCustomerContact.sName, '') FullName, " &
                   "        tOrder.IsPaid," &
                   "         tOrder.OrderTypeID iType, tOrder.iStatus, tStreet.Descr, tCustomerContact.sHouseNumber, tOrderType.Descr OrderTypeDescr " &
                   " FROM   tOrder  " &
                   "    LEFT JOIN tOrderType on tOrder.OrderTypeID = tOrderType.ID " &
                   "    LEFT JOIN tCustomerContact on tOrder.CustomerContactID = tCustomerContact.ID " &
                   "    LEFT JOIN tStreet on tStreet.ID = tCustomerContact.StreetID" &
                   "  WHERE  tOrder.ID>= " & iFirstID_Last_Close &
                   "   AND tOrder.OrderDateNo = " & sDateNo &
                   "  ORDER BY tOrder.OrderTypeID, tOrder.OrderNo               "

            ' The loop below reads this result back as Tables(0) of cData._DataSet.
            cData._AddTable(sSQL, "tOrder", "OrderNo")


            ' Three blank lines, then the title, then the report date.
            cPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            cPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            cPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            cPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 12, "ORDER LIST"), 1, True, False, 14, 2, 0))
            ' Shows the date of the chosen order-date number when one was set on the form,
            ' otherwise today's date.
            If m_sOrderDateNo.Length > 0 Then
                cPrintLines.Add(New clsPrintLine(m_dtOrderDateNo.ToString("dd/MM/yyyy"), 1, True, False, 12, 2, 0))
            Else
                cPrintLines.Add(New clsPrintLine(Now.ToString("dd/MM/yyyy"), 1, True, False, 12, 2, 0))
            End If
            cPrintLines.Add(New clsPrintLine(sPrintLine, 0, False, False, 10, 2, 0))

            For Each dRowOrder In cData._DataSet.Tables(0).Rows

                ' Passes Now as the default for the order time; only the HH:mm part is printed.
                Dim dtTime As Date = g_GetFieldDate(dRowOrder("dtTime"), Now)

                iType = g_GetFieldInteger(dRowOrder("iType"))
                ' iTypeOld starts at -1, so the first row always opens a header but has no earlier
                ' group to close.
                If iType <> iTypeOld Then
                    ' Closes the previous group before the new header is printed, because its
                    ' totals are only known once a row of another type appears.
                    If iTypeOld >= 0 Then
                        cPrintLines.Add(New clsPrintLine("--------------", 2, False, False, 11, 2, 0))
                        ' With paid orders in the group the block splits into paid, rest and
                        ' total. Example: paid 12.50 and unpaid 7.50 print Pre Paid 12.50, Rest
                        ' 7.50, Total 20.00, then averages 12.50 CNT 1, 7.50 CNT 1 and 10.00 CNT
                        ' 2.
                        If dTotalPrepaid > 0 Then
                            cPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 13, "  Pre Paid = ") & dTotalPrepaid.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
                            cPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "Rest") & " = " & (dTotalToday - dTotalPrepaid).ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
                            cPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 14, "  Total = ") & dTotalToday.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
                            ' Each average is guarded by its count so a group with no orders of
                            ' that kind prints AVG>0 instead of dividing by zero.
                            If dTotalPrepaid_Cnt <> 0 Then
                                cPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 16, "Pre Paid") & "  AVG>" & (dTotalPrepaid / dTotalPrepaid_Cnt).ToString("#,###,##0.00") & "  CNT>" & dTotalPrepaid_Cnt.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                            Else
                                cPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 16, "Pre Paid") & "  AVG>0  CNT>0))", 0, False, False, 9, 2, 0))
                            End If
                            If (dTotalToday_Cnt - dTotalPrepaid_Cnt) <> 0 Then
                                cPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "Rest") & "  AVG>" & ((dTotalToday - dTotalPrepaid) / (dTotalToday_Cnt - dTotalPrepaid_Cnt)).ToString("#,###,##0.00") & "  CNT>" & (dTotalToday_Cnt - dTotalPrepaid_Cnt).ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                            Else
                                cPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "Rest") & "  AVG>0  CNT>0))", 0, False, False, 9, 2, 0))
                            End If
                            If dTotalToday_Cnt > 0 Then
                                cPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Total") & "  AVG>" & (dTotalToday / dTotalToday_Cnt).ToString("#,###,##0.00") & "  CNT>" & dTotalToday_Cnt.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                            End If
                        Else
                            ' Groups without paid orders print only the total and its average.
                            cPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 14, "  Total = ") & dTotalToday.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
                            If dTotalToday_Cnt > 0 Then
                                cPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Total") & "  AVG>" & ((dTotalToday - dTotalPrepaid) / dTotalToday_Cnt).ToString("#,###,##0.00") & "  CNT>" & dTotalToday_Cnt.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                            End If
                        End If


                        ' Clears the per-group sums and counts so the next type starts from zero.
                        dTotalPrepaid_Cnt = 0

                        dTotalToday_Cnt = 0

                        dTotalPrepaid = 0
                        dTotalToday = 0
                        cPrintLines.Add(New clsPrintLine(sPrintLine, 0, False, False, 10, 2, 0))
                    End If
                    ' Header for the new group, taken from the order type description, or empty
                    ' when the type row is missing.
                    cPrintLines.Add(New clsPrintLine(g_GetFieldText(dRowOrder("OrderTypeDescr"), ""), 1, True, False, 12, 2, 0))
                    cPrintLines.Add(New clsPrintLine("--------------", 1, False, False, 12, 2, 0))
                    iTypeOld = iType
                End If

                ' Voided orders are printed with a CANCEL marker but are added to no sum or count.
                If g_GetFieldInteger(dRowOrder("iStatus")) = enumOrderStatus.Voided Then
                    '*** CANCEL ***
                    cPrintLines.Add(New clsPrintLine(g_GetFieldText(dRowOrder("Descr"), "") & " " &
                                                     g_GetFieldText(dRowOrder("sHouseNumber"), "") & "|" &
                                                     g_GetFieldDecimal(dRowOrder("OrderNo")).ToString("####0") &
                                                     " (" & dtTime.ToString("HH:mm") & ") ..-CANCEL-",
                                                     2, True, False, 8, 2, 0))
                Else
                    ' Paid orders show the amount between dashes, unpaid orders show it after
                    ' dots, so both can be told apart on paper.
                    If g_GetFieldInteger(dRowOrder("IsPaid")) = 1 Then
                        cPrintLines.Add(New clsPrintLine(g_GetFieldText(dRowOrder("Descr"), "") & " " &
                                                         g_GetFieldText(dRowOrder("sHouseNumber"), "") & "|" &
                                                         g_GetFieldDecimal(dRowOrder("OrderNo")).ToString("####0") &
                                                         " (" & dtTime.ToString("HH:mm") & ") ..." &
                                                         "-" & g_GetFieldDecimal(dRowOrder("dFinalTotal")).ToString("#,###,##0.00") & "-",
                                                         2, True, False, 8, 2, 0))
                        ' The same amount goes to the whole-report paid total and to the current
                        ' group's paid total.
                        dTotalCash += g_GetFieldDecimal(dRowOrder("dFinalTotal"))
                        dTotalPrepaid += g_GetFieldDecimal(dRowOrder("dFinalTotal"))
                        dTotalPrepaid_Cnt += 1
                        iTotalOrderCount += 1
                    Else
                        cPrintLines.Add(New clsPrintLine(g_GetFieldText(dRowOrder("Descr"), "") & " " &
                                                         g_GetFieldText(dRowOrder("sHouseNumber"), "") & "|" &
                                                         g_GetFieldDecimal(dRowOrder("OrderNo")).ToString("####0") &
                                                         " (" & dtTime.ToString("HH:mm") & ") ....." &
                                                         g_GetFieldDecimal(dRowOrder("dFinalTotal")).ToString("#,###,##0.00") & "",
                                                         2, True, False, 8, 2, 0))

                    End If
                    ' Every non-voided order, paid or not, counts toward both the group total and
                    ' the report total.
                    dFinalTotal += g_GetFieldDecimal(dRowOrder("dFinalTotal"))
                    dTotalToday += g_GetFieldDecimal(dRowOrder("dFinalTotal"))
                    dTotalToday_Cnt += 1
                    dOrderTotal_InDeliveryList += 1
                End If
            Next

            ' The final group is never closed inside the loop, so its subtotal is printed here.
            ' When no non-voided order is read, including an empty result, dTotalToday stays 0 and
            ' this block is skipped.
            If dTotalToday > 0 Then
                If iType >= 0 Then

                    cPrintLines.Add(New clsPrintLine("--------------", 2, False, False, 11, 2, 0))
                    If dTotalPrepaid > 0 Then
                        cPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 13, "  Pre Paid = ") & dTotalPrepaid.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
                        cPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "Rest") & " = " & (dTotalToday - dTotalPrepaid).ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
                        cPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 14, "  Total = ") & dTotalToday.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
                        If dTotalPrepaid_Cnt <> 0 Then
                            cPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 16, "Pre Paid") & "  AVG>" & (dTotalPrepaid / dTotalPrepaid_Cnt).ToString("#,###,##0.00") & "  CNT>" & dTotalPrepaid_Cnt.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                        Else
                            cPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 16, "Pre Paid") & "  AVG>0  CNT>0))", 0, False, False, 9, 2, 0))
                        End If
                        If (dTotalToday_Cnt - dTotalPrepaid_Cnt) <> 0 Then
                            cPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "Rest") & "  AVG>" & ((dTotalToday - dTotalPrepaid) / (dTotalToday_Cnt - dTotalPrepaid_Cnt)).ToString("#,###,##0.00") & "  CNT>" & (dTotalToday_Cnt - dTotalPrepaid_Cnt).ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                        Else
                            cPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "Rest") & "  AVG>0  CNT>0))", 0, False, False, 9, 2, 0))
                        End If
                        If dTotalToday_Cnt > 0 Then
                            cPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Total") & "  AVG>" & (dTotalToday / dTotalToday_Cnt).ToString("#,###,##0.00") & "  CNT>" & dTotalToday_Cnt.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                        End If
                    Else
                        cPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 14, "  Total = ") & dTotalToday.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
                        If dTotalToday_Cnt > 0 Then
                            cPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Total") & "  AVG>" & ((dTotalToday - dTotalPrepaid) / dTotalToday_Cnt).ToString("#,###,##0.00") & "  CNT>" & dTotalToday_Cnt.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                        End If
                    End If
                End If
            End If


            ' Two rules mark the start of the whole-report totals.
            cPrintLines.Add(New clsPrintLine(sPrintLine, 1, True, False, 12, 2, 0))
            cPrintLines.Add(New clsPrintLine(sPrintLine, 1, True, False, 12, 2, 0))
            ' dTotalCash above zero implies at least one paid order was read, so the paid count
            ' and the overall order count used as divisors below are not zero.
            If dTotalCash > 0 Then
                cPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 13, "  Pre Paid = ") & dTotalCash.ToString("#,###,##0.00"), 2, True, False, 12, 2, 0))
                cPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "Rest") & " = " & (dFinalTotal - dTotalCash).ToString("#,###,##0.00"), 2, True, False, 12, 2, 0))
                cPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, "  General Total = ") & dFinalTotal.ToString("#,###,##0.00"), 2, True, False, 12, 2, 0))
                ' Example: paid 10 and 20 with unpaid 30 give Pre Paid 30.00, Rest 30.00, General
                ' Total 60.00, then AVG 15.00 CNT 2, AVG 30.00 CNT 1 and AVG 20.00 CNT 3.
                cPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 16, "Pre Paid") & "  AVG>" & (dTotalCash / iTotalOrderCount).ToString("#,###,##0.00") & "  CNT>" & iTotalOrderCount.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                ' The rest average is printed only when at least one unpaid order exists.
                If dOrderTotal_InDeliveryList - iTotalOrderCount > 0 Then
                    cPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "Rest") & "  AVG>" & ((dFinalTotal - dTotalCash) / (dOrderTotal_InDeliveryList - iTotalOrderCount)).ToString("#,###,##0.00") & "  CNT>" & (dOrderTotal_InDeliveryList - iTotalOrderCount).ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                End If
                cPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Total") & "  AVG>" & (dFinalTotal / dOrderTotal_InDeliveryList).ToString("#,###,##0.00") & "  CNT>" & dOrderTotal_InDeliveryList.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
            Else
                ' Without paid orders only the general total and its average are printed, and only
                ' if there was at least one non-voided order.
                If dOrderTotal_InDeliveryList > 0 Then
                    cPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, "  General Total = ") & dFinalTotal.ToString("#,###,##0.00"), 2, True, False, 12, 2, 0))
                    cPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Total") & "  AVG>" & ((dFinalTotal - dTotalCash) / dOrderTotal_InDeliveryList).ToString("#,###,##0.00") & "  CNT>" & dOrderTotal_InDeliveryList.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                End If
            End If

            ' Trailing blank lines and a final dot line end the printout.
            cPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            cPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            cPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            cPrintLines.Add(New clsPrintLine(".", 0, False, False, 10, 2, 0))


            ' Releases the loaded data before the list is returned.
            cData._DataSet.Dispose()
            Return cPrintLines

        Catch ex As Exception
            ' The error is reported to the user here and execution falls through to return
            ' Nothing.
            g_ErrorMessage("creating delivery list", ex.Message, "Attention", False)
        End Try

        Return Nothing
    End Function


End Class
