' Builds a printable order list for one order date, grouped by the hour of each order's time, with
' per-hour and overall totals. GetOrder_AveregePerHour reads the start ID and date number from
' g_DBParameter, loads the matching orders through clsData, and walks them in time order. When the
' hour changes it flushes the previous hour's summary and starts a new hour header. Voided orders
' are left out of every sum and count. The result is a list of clsPrintLine objects for the caller
' to print, or Nothing if anything throws.
Imports System.Drawing.Color
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Drawing.Printing

Partial Public Class frmDayClose
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Orders"
    ''' <summary>
    ''' Returns the print lines of the hourly order report. Paid and general totals are kept twice:
    ''' per hour, reset at each hour change, and for the whole day, never reset. The per-hour block
    ''' is written when the next hour starts, and once more after the loop for the final hour.
    ''' </summary>
    Private Function GetOrder_AveregePerHour() As List(Of clsPrintLine)
        Try
            Dim arrPrintLines As New List(Of clsPrintLine)

            Dim rwOrderRows As DataRow
            Dim sql As String = ""
            Dim sID As String = ""
            Dim sLine As String = ""

            Dim oData As clsData
            Dim dPaidAmount As Decimal = 0
            Dim dGeneralTotal As Decimal = 0
            Dim dPaidAmount_PerHour As Decimal = 0
            Dim dGeneralTotal_PerHour As Decimal = 0
            ' Starts at -1 so the first row always counts as an hour change, yet prints no summary
            ' for a preceding hour.
            Dim dLastHour As Integer = -1
            Dim dThisHour As Integer = 0
            Dim iCountPerHour As Integer = 0
            Dim iCountPaidPerHour As Integer = 0
            Dim iCountPaid As Integer = 0
            Dim iCountTotal As Integer = 0

            sLine = ""
            ' Separator made of g_iCharactersPerPrintingLine dashes. A value of zero or less
            ' leaves it empty.
            For i As Integer = 1 To g_iCharactersPerPrintingLine
                sLine += "-"
            Next

            Dim dtNo As DateTime

            oData = New clsData

            g_DBParameter.GetDBParameter("FirstID_OfLastClose", sID, "0", False, False)
            Dim dtOrderDateNo As String = ""

            g_DBParameter.GetDBParameter("OrderDateNumber", dtOrderDateNo, "", False, False)
            ' A date number already held in m_sOrderDateNo overrides the stored OrderDateNumber.
            ' If both are empty, "0" is used.
            If m_sOrderDateNo.Length > 0 Then
                dtOrderDateNo = m_sOrderDateNo
            ElseIf dtOrderDateNo.Length = 0 Then
                dtOrderDateNo = "0"
            End If

            Dim lID As Long = 0
            Dim lOrderDateNo As Long = 0
            ' A failed parse leaves the value at 0, so ID 0 selects from the first order on.
            ' Because both values are Longs, only digits reach the SQL text.
            Long.TryParse(sID, lID)
            Long.TryParse(dtOrderDateNo, lOrderDateNo)

            ' Sorting by dtTime keeps each hour's orders together, which the hour-change grouping
            ' below depends on. The LEFT JOINs keep orders that have no customer contact or
            ' street.
            sql = "    SELECT tOrder.OrderNo, tOrder.dtTime, tOrder.dFinalTotal, ISNULL(tCustomerContact.sLastName, '') + ' ' + ISNULL(tCustomerContact.sName, '') FullName, tOrder.IsPaid, " &
                  "         tOrder.iType, tOrder.iStatus, tStreet.Descr, tCustomerContact.sHouseNumber" &
                  "  FROM   tOrder " &
                  "    LEFT JOIN tCustomerContact on tOrder.CustomerContactID = tCustomerContact.ID " &
                  "    LEFT JOIN tStreet on tStreet.ID = tCustomerContact.StreetID " &
                  "  WHERE  tOrder.ID>= " & lID.ToString() &
                  "    AND tOrder.OrderDateNo = " & lOrderDateNo.ToString() & " " &
                  "  ORDER BY tOrder.dtTime, tOrder.OrderNo                "

            oData._AddTable(sql, "tOrder", "OrderNo")

            arrPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            arrPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            arrPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            arrPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 12, "ORDER LIST"), 1, True, False, 14, 2, 0))
            If m_sOrderDateNo.Length > 0 Then
                ' With an override the header shows m_dtOrderDateNo. Otherwise it shows today's
                ' date, even when the stored date number chose the rows.
                arrPrintLines.Add(New clsPrintLine(m_dtOrderDateNo.ToString("dd/MM/yyyy"), 1, True, False, 12, 2, 0))
            Else
                arrPrintLines.Add(New clsPrintLine(Now.ToString("dd/MM/yyyy"), 1, True, False, 12, 2, 0))
            End If
            arrPrintLines.Add(New clsPrintLine(sLine, 0, False, False, 10, 2, 0))

            For Each rwOrderRows In oData._DataSet.Tables(0).Rows

                ' A missing dtTime falls back to g_dtZeroDate, so such rows are grouped under that
                ' date's hour.
                dtNo = g_GetFieldDate(rwOrderRows("dtTime"), g_dtZeroDate).Value
                dThisHour = dtNo.Hour

                ' Hour change. For example, orders at 10:05, 10:40 and 11:15 print a 10:00 header.
                ' At the 11:15 row the hour 10 summary is flushed, the counters reset, and an
                ' 11:00 header follows.
                If dThisHour <> dLastHour Then
                    If dLastHour >= 0 Then
                        ' Paid form of the summary. Example: 2 paid orders worth 30.00 and 3
                        ' orders worth 50.00 in total print Pre Paid 30.00, Rest 20.00, Total
                        ' 50.00. The averages are Pre Paid 15.00 (count 2), Rest 20.00 (count 1)
                        ' and Total 16.67 (count 3).
                        If dPaidAmount_PerHour > 0 Then
                            arrPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 13, "  Pre Paid = ") & dPaidAmount_PerHour.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
                            arrPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "Rest") & " = " & (dGeneralTotal_PerHour - dPaidAmount_PerHour).ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
                            arrPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 14, "  Total = ") & dGeneralTotal_PerHour.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))

                            ' A positive paid amount can only come from at least one counted paid
                            ' order, so iCountPaidPerHour is at least 1 here.
                            arrPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 16, "Pre Paid") & "  AVG>" & (dPaidAmount_PerHour / iCountPaidPerHour).ToString("#,###,##0.00") & "  CNT>" & iCountPaidPerHour.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                            ' The Rest average is printed only if some orders in the hour were
                            ' unpaid, which avoids dividing by zero.
                            If iCountPerHour - iCountPaidPerHour > 0 Then
                                arrPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "Rest") & "  AVG>" & ((dGeneralTotal_PerHour - dPaidAmount_PerHour) / (iCountPerHour - iCountPaidPerHour)).ToString("#,###,##0.00") & "  CNT>" & (iCountPerHour - iCountPaidPerHour).ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                            End If
                            ' iCountPerHour is at least iCountPaidPerHour, so it is nonzero here
                            ' as well.
                            arrPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Total") & "  AVG>" & (dGeneralTotal_PerHour / iCountPerHour).ToString("#,###,##0.00") & "  CNT>" & iCountPerHour.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                        Else
                            ' No paid orders this hour. Since the paid amount is 0, the average
                            ' below equals the plain total divided by the count.
                            arrPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 14, "  Total = ") & dGeneralTotal_PerHour.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
                            ' An hour with only voided orders has a count of 0. It prints Total
                            ' 0.00 and no average line.
                            If iCountPerHour > 0 Then
                                arrPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Total") & "  AVG>" & ((dGeneralTotal_PerHour - dPaidAmount_PerHour) / iCountPerHour).ToString("#,###,##0.00") & "  CNT>" & iCountPerHour.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                            End If
                        End If

                        ' The per-hour counters reset only after the previous hour is printed. The
                        ' day totals carry on.
                        iCountPaidPerHour = 0
                        iCountPerHour = 0
                        dPaidAmount_PerHour = 0
                        dGeneralTotal_PerHour = 0

                        arrPrintLines.Add(New clsPrintLine(sLine, 0, True, False, 10, 2, 0))
                    End If
                    arrPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 21, "Hour") & "=" & dThisHour.ToString("00") & ":00", 1, True, False, 12, 2, 0))
                    arrPrintLines.Add(New clsPrintLine("--------------", 1, False, False, 12, 2, 0))
                    dLastHour = dThisHour
                End If

                ' Voided orders fall into the empty case. They still open an hour header above,
                ' but add nothing to any sum or count.
                Select Case g_GetFieldInteger(rwOrderRows("iStatus"))
                    Case enumOrderStatus.Voided
                    Case Else
                        ' Only IsPaid = 1 counts as paid. Any other value counts toward the rest.
                        If g_GetFieldInteger(rwOrderRows("IsPaid")) = 1 Then
                            dPaidAmount += g_GetFieldDecimal(rwOrderRows("dFinalTotal"))
                            dPaidAmount_PerHour += g_GetFieldDecimal(rwOrderRows("dFinalTotal"))
                            iCountPaidPerHour += 1
                            iCountPaid += 1
                        Else
                        End If
                        dGeneralTotal += g_GetFieldDecimal(rwOrderRows("dFinalTotal"))
                        dGeneralTotal_PerHour += g_GetFieldDecimal(rwOrderRows("dFinalTotal"))
                        iCountPerHour += 1
                        iCountTotal += 1
                End Select

            Next

            ' Flushes the last hour, which no later hour change reaches. If that hour's total is
            ' 0, for example when it has only voided orders, no summary is printed for it.
            If dGeneralTotal_PerHour > 0 Then
                If dThisHour >= 0 Then
                    If dPaidAmount_PerHour > 0 Then
                        ' Same layout and division rules as the in-loop summary above.
                        arrPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 13, "  Pre Paid = ") & dPaidAmount_PerHour.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
                        arrPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "Rest") & " = " & (dGeneralTotal_PerHour - dPaidAmount_PerHour).ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
                        arrPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 14, "  Total = ") & dGeneralTotal_PerHour.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))

                        arrPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 16, "Pre Paid") & "  AVG>" & (dPaidAmount_PerHour / iCountPaidPerHour).ToString("#,###,##0.00") & "  CNT>" & iCountPaidPerHour.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                        If iCountPerHour - iCountPaidPerHour > 0 Then
                            arrPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "Rest") & "  AVG>" & ((dGeneralTotal_PerHour - dPaidAmount_PerHour) / (iCountPerHour - iCountPaidPerHour)).ToString("#,###,##0.00") & "  CNT>" & (iCountPerHour - iCountPaidPerHour).ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                        End If
                        arrPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Total") & "  AVG>" & (dGeneralTotal_PerHour / iCountPerHour).ToString("#,###,##0.00") & "  CNT>" & iCountPerHour.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                    Else
                        arrPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 14, "  Total = ") & dGeneralTotal_PerHour.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
                        If iCountPerHour > 0 Then
                            arrPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Total") & "  AVG>" & ((dGeneralTotal_PerHour - dPaidAmount_PerHour) / iCountPerHour).ToString("#,###,##0.00") & "  CNT>" & iCountPerHour.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                        End If
                    End If

                End If
            End If

            ' Day totals follow under a double separator.
            arrPrintLines.Add(New clsPrintLine(sLine, 1, True, False, 12, 2, 0))
            arrPrintLines.Add(New clsPrintLine(sLine, 1, True, False, 12, 2, 0))

            ' Same paid and unpaid split as the hourly blocks, applied to the whole day.
            If dPaidAmount > 0 Then
                arrPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 13, "  Pre Paid = ") & dPaidAmount.ToString("#,###,##0.00"), 2, True, False, 12, 2, 0))
                arrPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "Rest") & " = " & (dGeneralTotal - dPaidAmount).ToString("#,###,##0.00"), 2, True, False, 12, 2, 0))
                arrPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, "  General Total = ") & dGeneralTotal.ToString("#,###,##0.00"), 2, True, False, 12, 2, 0))

                ' dPaidAmount > 0 means at least one paid order was counted, so iCountPaid is at
                ' least 1.
                arrPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 16, "Pre Paid") & "  AVG>" & (dPaidAmount / iCountPaid).ToString("#,###,##0.00") & "  CNT>" & iCountPaid.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                If iCountTotal - iCountPaid > 0 Then
                    arrPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "Rest") & "  AVG>" & ((dGeneralTotal - dPaidAmount) / (iCountTotal - iCountPaid)).ToString("#,###,##0.00") & "  CNT>" & (iCountTotal - iCountPaid).ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                End If
                arrPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Total") & "  AVG>" & (dGeneralTotal / iCountTotal).ToString("#,###,##0.00") & "  CNT>" & iCountTotal.ToString("#####0") & "))", 0, False, False, 9, 2, 0))

            Else
                ' Without paid orders, the general total is shown only if at least one order was
                ' not voided. An empty result prints no figures.
                If iCountTotal > 0 Then
                    arrPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, "  General Total = ") & dGeneralTotal.ToString("#,###,##0.00"), 2, True, False, 12, 2, 0))
                    arrPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Total") & "  AVG>" & ((dGeneralTotal - dPaidAmount) / iCountTotal).ToString("#,###,##0.00") & "  CNT>" & iCountTotal.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
                End If
            End If
            arrPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            arrPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            arrPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            arrPrintLines.Add(New clsPrintLine(".", 0, False, False, 10, 2, 0))


            ' Releases the loaded table once every line has been built.
            oData._DataSet.Dispose()

            Return arrPrintLines
        Catch exp As Exception
            ' Any failure is reported through g_ErrorMessage, and the function falls through to
            ' return Nothing, so callers must handle a Nothing result.
            g_ErrorMessage("creating delivery list", exp.Message, "Attention", False)
        End Try

        Return Nothing
    End Function
#End Region

End Class
