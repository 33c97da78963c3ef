' Builds the printed day-close statistics report as a list of clsPrintLine objects.
' GetStatisticSummary reads the last-close start ID and the order date number, then runs two
' queries through one clsData object: per-food sales lines and a count of orders. It walks the
' food rows in group order, adding a header whenever the food group changes and keeping running
' totals for sales, cancellations and the two order types. It then appends the tax, sales,
' cancellation and payment sections from those totals. Option Compare Text makes the group-name
' comparison in the loop case-insensitive.
Option Compare Text

Partial Public Class frmDayClose
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the finished report lines, or Nothing after showing an error message if any step
    ''' outside the two inner Try blocks throws. Callers must therefore handle a Nothing result.
    ''' </summary>
    Private Function GetStatisticSummary() As List(Of clsPrintLine)
        Try
            Dim printLines As New List(Of clsPrintLine)
            Dim str As String
            Dim row As DataRow

            Dim SQL As String = ""

            ' These totals collect rows the query marks as voided. Only the quantity and net
            ' amount are printed, in the cancellation section.
            Dim TotalCanceledTax As Decimal = 0
            Dim TotalCanceledNet As Decimal = 0
            Dim TotalCanceledQTY As Decimal = 0

            ' These totals collect every non-voided row. They feed the Tax Totals line and the
            ' Total Paid line, so both lines show the same grand total.
            Dim FoodSaleTotalPiece As Decimal = 0
            Dim FoodSaleTotalPrice As Decimal = 0
            Dim FoodSaleTotalTax As Decimal = 0
            ' This holds the first order ID of the current period and defaults to "0". The main
            ' query uses it as a lower bound on tOrder.ID.
            Dim CloseLastFirstID As String = ""
            Dim strFoodGroup As String = ""

            ' These tables are keyed by the order type from each row, and only keys 0 and 1 are
            ' seeded with 0.0. Only those two keys are read later, as Delivery (0) and Pickup (1).
            Dim hDeliveryQuantity As New Hashtable()
            Dim hDeliveryPrices As New Hashtable()
            Dim DeliveryNo As Integer = 0
            hDeliveryPrices.Add(0, 0.0R)
            hDeliveryPrices.Add(1, 0.0R)

            hDeliveryQuantity.Add(0, 0.0R)
            hDeliveryQuantity.Add(1, 0.0R)

            ' Builds a dash rule as wide as the printer line, for example 32 dashes when
            ' g_iCharactersPerPrintingLine is 32. It is reused as the separator under headers and
            ' totals.
            str = ""
            For i = 1 To g_iCharactersPerPrintingLine
                str &= "-"
            Next

            g_DBParameter.GetDBParameter("FirstID_OfLastClose", CloseLastFirstID, "0", False, False)

            Dim sOrderDateNo As String = ""
            ' The form's m_sOrderDateNo wins when it is non-empty; otherwise the stored
            ' OrderDateNumber parameter is used, and "0" when that is empty too.
            g_DBParameter.GetDBParameter("OrderDateNumber", sOrderDateNo, "", False, False)
            If m_sOrderDateNo.Length > 0 Then
                sOrderDateNo = m_sOrderDateNo
            Else
                If sOrderDateNo.Length = 0 Then
                    sOrderDateNo = "0"
                End If
            End If
            ' Both values are forced to whole numbers before they are concatenated into SQL text.
            ' Val reads only the leading numeric part and CLng rounds it, so "12abc" becomes "12",
            ' "abc" becomes "0" and "12.7" becomes "13".
            sOrderDateNo = CLng(Val(sOrderDateNo)).ToString()
            CloseLastFirstID = CLng(Val(CloseLastFirstID)).ToString()

            ' The loop reads the first table of this object's DataSet, and the order-count section
            ' reads the table named tOrder. The order of the two _AddTable calls below therefore
            ' matters.
            Dim clsD As New clsData()

            ' The query returns food order lines (iType 0) for the day number and from
            ' CloseLastFirstID on, grouped by food, VAT, group, voided flag, order type and
            ' IsMultiQty. Statuses 8 and 18 fold into iStatus 8 and everything else into 0. dPiece
            ' counts lines when IsMultiQty is 1 and otherwise sums dPiece. StatPrice sums the
            ' line's non-free toppings, food lines and variations (Q4). Bundle lines instead take
            ' their share: Q5/Q6 × Q4; for example, a line share of 4 in a bundle total of 10 with
            ' Q4 of 6 gives 2.4. Ordering by group then tFood.iOrder keeps each group's rows
            ' together for the header logic.
            SQL = "    SELECT tFood.Descr, tFood.dVAT FoodVAT, tOrderLine.iType, tFoodGroup.Descr FoodGroupDescr,
          case when tOrderLine.IsMultiQty = 1 then COUNT(tOrderLine.dPiece) else 0.0 end + 
          case when tOrderLine.IsMultiQty = 0 then  SUM(tOrderLine.dPiece) else 0.0 end dPiece,
        SUM(tOrderLine.dPrice) dPrice,
        SUM(tOrderLine.dVAT ) dVAT ,
        SUM(tOrderLine.dTotal) dTotal,
        case when tOrder.iStatus = 8 OR tOrder.iStatus = 18  then 8 else 0 end iStatus,
        tOrder.iType OrderType, SUM(stat.StatPrice) StatPrice , 
          tOrderLine.IsMultiQty

          FROM   tOrderLine 
    left join tOrder on tOrder.ID = tOrderLine.OrderID
         left join tFood on tFood.ID = tOrderLine.FoodID
         left join tFoodGroup on tFood.FoodGroupID  = tFoodGroup.ID
      left join 
                                                                                          (
                                                                                                   SELECT  tOrderLine.ID,  
                                                                tOrderLine.FoodID, 
                                                                case when tOrderLine.BundleNo> 0 
                                                                   then (Q5.dPriceSum / Q6.dPriceSum) * Q4.dPriceSum
                                                                   else  Q4.dPriceSum
                                                                   end StatPrice
         FROM tOrderLine 
                                                                                  left join tFood on tFood.ID = tOrderLine.FoodID
                                                    left join tOrder on tOrder.ID = tOrderLine.OrderID 
                                                                                 left join 
                                                                                              (
                                                                                                      select Q1.OrderLineID  , sum(dPrice) dPriceSum from 
                                               (
                                                                                                      SELECT tOLTopping.OrderLineID  , sum(tOLTopping.dPrice) dPrice
                                    FROM tOLTopping 
                                                                                     left join tOrderLine on tOrderLine.ID = tOLTopping.OrderLineID
                                    WHERE tOrderLine.IsFreeToppings = 0
                                                                group by tOLTopping.OrderLineID
                        
                                                                                        union all
                                                                                          SELECT tOLFoodLine.OrderLineID  , sum(dPrice) dPrice
                                              FROM tOLFoodLine
                                                                                   group by tOLFoodLine.OrderLineID
                        
                                                                                           union all
                                                                                          SELECT tOLBundle.OrderLineID, sum( dPrice) dPrice
                                                  FROM tOLBundle
                                                                                     left join tFoodVariation on tOLBundle.FoodVariationID =tFoodVariation.ID
                           group by tOLBundle.OrderLineID                                           
                                                                 ) Q1 
                                     group by Q1.OrderLineID  
                                                                            ) Q2 on Q2.OrderLineID = tOrderLine.ID
                                                         
                                                     left join 
                                                                                              (
                                                                                                      select Q3.OrderLineID  , sum(dPrice) dPriceSum from 
                                               (
                                                                                                      SELECT tOLTopping.OrderLineID  , sum(tOLTopping.dPrice) dPrice
                                    FROM tOLTopping 
                                                                                     left join tOrderLine on tOrderLine.ID = tOLTopping.OrderLineID
                                    WHERE tOrderLine.IsFreeToppings = 0
                                                                group by tOLTopping.OrderLineID
                        
                                                                                        union all
                                                                                          SELECT tOLFoodLine.OrderLineID  , sum(dPrice) dPrice
                                              FROM tOLFoodLine
                                                                                   group by tOLFoodLine.OrderLineID
                        
                                                                                           union all
                                                                                          SELECT tOLVariation.OrderLineID, sum( dPrice) dPrice
                                                   FROM tOLVariation
                                                                                     left join tFoodVariation on tOLVariation.FoodVariationID =tFoodVariation.ID
                           group by tOLVariation.OrderLineID                                       
                                                                 ) Q3 
                                     group by Q3.OrderLineID  
                                                                            ) Q4 on Q4.OrderLineID = tOrderLine.ID
                                                            left join 
                                                      (
                                                                  SELECT  tOrderLine.ID, tOrderLine.OrderID,  tOrderLine.BundleNo, 
tFood.dVAT, Q2.dPriceSum
          FROM tOrderLine 
                                                                                  left join tFood on tFood.ID = tOrderLine.FoodID
                                                    left join tOrder on tOrder.ID = tOrderLine.OrderID 

                                                             
                                                                                 left join 
                                                                                              (
                                                                                                      select Q1.OrderLineID  , sum(dPrice) dPriceSum from 
                                               (
                                                                                                      SELECT tOLTopping.OrderLineID  , sum(tOLTopping.dPrice) dPrice
                                    FROM tOLTopping 
                                                                                     left join tOrderLine on tOrderLine.ID = tOLTopping.OrderLineID
                                    WHERE tOrderLine.IsFreeToppings = 0
                                                                group by tOLTopping.OrderLineID
                        
                                                                                        union all
                                                                                          SELECT tOLFoodLine.OrderLineID  , sum(dPrice) dPrice
                                              FROM tOLFoodLine
                                                                                   group by tOLFoodLine.OrderLineID
                        
                                                                                           union all
                                                                                          SELECT tOLBundle.OrderLineID, sum( dPrice) dPrice
                                                  FROM tOLBundle
                                left join tFoodVariation on tOLBundle.FoodVariationID =tFoodVariation.ID
                           group by tOLBundle.OrderLineID                                                  
                                                                 ) Q1 
                                     group by Q1.OrderLineID  
                                                                            ) Q2 on Q2.OrderLineID = tOrderLine.ID
                                                                WHERE     tOrder.iStatus <>8 and  tOrder.iStatus <> 18 and tOrderLine.iType = 0  and   Q2.dPriceSum > 0 and 
                          tOrderLine.BundleNo > 0                                                                    
                                                      ) Q5 on Q5.ID = tOrderLine.ID and Q5.OrderID = tOrderLine.OrderID and Q5.BundleNo =  tOrderLine.BundleNo 
                         left join 
                                                                                              (
                                       select Q3.OrderID,  Q3.BundleNo, sum(dPrice) dPriceSum from  
                    (
                                                                                                      SELECT tOrderLine.OrderID, tOrderLine.BundleNo  ,  sum(tOLTopping.dPrice) dPrice
                     FROM tOLTopping 
                                                                                     left join tOrderLine on tOrderLine.ID = tOLTopping.OrderLineID
                                    WHERE tOrderLine.IsFreeToppings = 0
                                                                group by tOrderLine.OrderID, tOrderLine.BundleNo

                                                                                        union all
                                                                                          SELECT tOrderLine.OrderID, tOrderLine.BundleNo    ,  sum(tOLFoodLine.dPrice) dPrice
                     FROM tOLFoodLine
                                                                                     left join tOrderLine on tOrderLine.ID = tOLFoodLine.OrderLineID
                   group by tOrderLine.OrderID, tOrderLine.BundleNo

                                                                                           union all
                                                                                          SELECT tOrderLine.OrderID, tOrderLine.BundleNo  ,  sum( tFoodVariation.dPrice) dPrice
                     FROM tOLVariation
                                                                                     left join tOrderLine on tOrderLine.ID = tOLVariation.OrderLineID
                                                 left join tFoodVariation on tOLVariation.FoodVariationID =tFoodVariation.ID
                           group by tOrderLine.OrderID, tOrderLine.BundleNo                                               
                                                                 ) Q3 
                                     group by Q3.OrderID, Q3.BundleNo 
                                                            ) Q6 on Q6.BundleNo = tOrderLine.BundleNo and Q6.OrderID = tOrderLine.OrderID 


                                                                WHERE     tOrder.iStatus <> 8 and tOrder.iStatus <> 18 and  tOrderLine.iType = 0          

                                                 ) Stat on Stat.ID =  tOrderLine.ID 
                                                                        WHERE tOrderLine.iType = 0   AND tOrder.OrderDateNo = " & sOrderDateNo & "  AND tOrder.ID>= " & CloseLastFirstID & "
                                        GROUP BY tFood.Descr, tFood.dVAT, tOrderLine.iType, tFoodGroup.Descr, case when tOrder.iStatus = 8 OR tOrder.iStatus = 18 then 8 else 0 end, tFood.iOrder, tOrder.iType, 
                                                        tOrderLine.IsMultiQty

                                                        ORDER BY tFoodGroup.Descr, tFood.iOrder                

"
            clsD._AddTable(SQL, "tOrderLine", "Descr")

            ' Counts the day's non-voided orders. Unlike the main query, this count is not limited
            ' by CloseLastFirstID.
            SQL = "SELECT COUNT(*) cnt FROM tOrder " &
                    "WHERE iStatus <> 8 AND  iStatus <> 18 AND tOrder.OrderDateNo = " & sOrderDateNo & " "
            clsD._AddTable(SQL, "tOrder", "cnt")

            printLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))

            ' Now is turned into text and parsed back before formatting. If that fails, only the
            ' time line and its blank line are skipped.
            Try
                ' In this format, "A" and "T" are not date specifiers, so "AT" is printed
                ' literally between the date and the time.
                printLines.Add(New clsPrintLine("   Time: " & DateTime.Parse(Now).ToString("dd/MM/yyyy AT HH:mm:ss"), 0, False, False, 10, 2, 0))
                printLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            Catch ex As System.Exception

            End Try

            printLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            printLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))

            ' A group header is added each time the group text changes. Because strFoodGroup
            ' starts as "", leading rows whose group text comes back empty get no header. Names
            ' that differ only in case share one header because of Option Compare Text.
            For Each row In clsD._DataSet.Tables(0).Rows
                If strFoodGroup <> g_GetFieldText(row("FoodGroupDescr"), "") Then
                    strFoodGroup = g_GetFieldText(row("FoodGroupDescr"), "")
                    printLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 8))
                    printLines.Add(New clsPrintLine(" **** " & strFoodGroup & " **** ", 1, True, False, 12, 2, 0))
                    ' The header uses the same column widths as the item lines: half the printer
                    ' line for the description, 6 characters for QTY and 10 for SALES. For
                    ' example, a 40-character line gives 20 + 6 + 10.
                    printLines.Add(New clsPrintLine(GetFormatedString("Descr", g_iCharactersPerPrintingLine * 0.5, False) & GetFormatedString("QTY", 6, True) & GetFormatedString("SALES", 10, True), 0, False, False, 9, -2, 0))
                    printLines.Add(New clsPrintLine(str, 0, False, False, 10, -2, 0))
                End If

                ' The query only ever reports iStatus as 8 or 0, so this branch catches voided and
                ' status-18 rows only when Voided matches 8. Those rows skip printing and the
                ' sales totals.
                If g_GetFieldInteger(row("iStatus")) = enumOrderStatus.Voided Then
                    TotalCanceledQTY += g_GetFieldDecimal(row("dPiece"))
                    TotalCanceledTax += g_GetFieldDecimal(row("dVAT"))
                    TotalCanceledNet += g_GetFieldDecimal(row("dTotal"))
                Else
                    ' This chooses the SALES figure. It starts from the query's StatPrice. If that
                    ' is 0 while dTotal is positive, it uses the unit price, for example dTotal 15
                    ' over dPiece 3 gives 5.00. Otherwise, multi-quantity rows with a positive
                    ' dTotal show dTotal. A zero dPiece in the first case throws on Decimal
                    ' division, which ends the method with Nothing.
                    Dim dStatPrice As Decimal = g_GetFieldDecimal(row("StatPrice"))
                    If dStatPrice = 0 AndAlso g_GetFieldDecimal(row("dTotal")) > 0 Then
                        dStatPrice = g_GetFieldDecimal(row("dTotal")) / g_GetFieldDecimal(row("dPiece"))
                    Else
                        If g_GetFieldInteger(row("IsMultiQty")) = 1 AndAlso g_GetFieldDecimal(row("dTotal")) > 0 Then
                            dStatPrice = g_GetFieldDecimal(row("dTotal"))
                        End If
                    End If

                    ' The printed SALES column can differ from the totals below, because it shows
                    ' dStatPrice while the totals always add dTotal.
                    printLines.Add(New clsPrintLine(GetFormatedString(g_GetFieldText(row("Descr"), ""), g_iCharactersPerPrintingLine * 0.5, False) &
                                                    GetFormatedString(g_GetFieldDecimal(row("dPiece")).ToString("####0"), 6, True) &
                                                    GetFormatedString(dStatPrice.ToString("#,###,##0.00"), 10, True), 0, False, False, 9, -2, 0))

                    FoodSaleTotalPiece += g_GetFieldDecimal(row("dPiece"))
                    FoodSaleTotalTax += g_GetFieldDecimal(row("dVAT"))
                    FoodSaleTotalPrice += g_GetFieldDecimal(row("dTotal"))


                    ' Quantity and amount are bucketed by the row's order type. Buckets other than
                    ' 0 and 1 are never printed.
                    hDeliveryQuantity(g_GetFieldInteger(row("OrderType"))) += g_GetFieldDecimal(row("dPiece"))
                    hDeliveryPrices(g_GetFieldInteger(row("OrderType"))) += g_GetFieldDecimal(row("dTotal"))

                End If
            Next row

            printLines.Add(New clsPrintLine(str, 0, False, False, 10, -2, 0))
            ' The net amount is total minus tax, so a total of 110 with tax of 10 prints as
            ' 100.00, 10.00 and 110.00. The label takes a quarter of the line and each figure 8
            ' characters.
            printLines.Add(New clsPrintLine(GetFormatedString("Tax Totals", g_iCharactersPerPrintingLine * 0.25, False) &
                            GetFormatedString((FoodSaleTotalPrice - FoodSaleTotalTax).ToString("#,###,##0.00"), 8, True) &
                            GetFormatedString(FoodSaleTotalTax.ToString("#,###,##0.00"), 8, True) &
                            GetFormatedString(FoodSaleTotalPrice.ToString("#,###,##0.00"), 8, True), 0, False, False, 9, -2, 0))

            printLines.Add(New clsPrintLine(str, 0, False, False, 10, 2, 0))

            printLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            printLines.Add(New clsPrintLine("  ****  SALES  ****", 1, True, False, 12, 2, 0))
            ' The blank label pads the header so QTY and TRN line up over the item columns below,
            ' which start at 40% of the line width.
            printLines.Add(New clsPrintLine(GetFormatedString("        ", g_iCharactersPerPrintingLine * 0.4, False) &
                                            GetFormatedString("QTY", 6, True) &
                                            GetFormatedString("TRN", 10, True), 0, False, False, 9, -2, 0))

            printLines.Add(New clsPrintLine(str, 0, False, False, 10, -2, 0))

            ' An error here is swallowed, so a failure drops the rest of the sales section but the
            ' cancellation and payment sections still print.
            Try

                ' The stored bucket objects are turned into text and parsed as Decimal before
                ' formatting. A value that fails to parse skips this line and every sales line
                ' after it.
                printLines.Add(New clsPrintLine(GetFormatedString("Delivery Items", g_iCharactersPerPrintingLine * 0.4, False) &
                                GetFormatedString(Decimal.Parse(hDeliveryQuantity(0)).ToString("####0"), 6, True) &
                                GetFormatedString(Decimal.Parse(hDeliveryPrices(0)).ToString("#,###,##0.00"), 10, True), 0, False, False, 9, -2, 0))

                printLines.Add(New clsPrintLine(GetFormatedString("Pickup Items", g_iCharactersPerPrintingLine * 0.4, False) &
                                GetFormatedString(Decimal.Parse(hDeliveryQuantity(1)).ToString("####0"), 6, True) &
                                GetFormatedString(Decimal.Parse(hDeliveryPrices(1)).ToString("#,###,##0.00"), 10, True), 0, False, False, 9, -2, 0))

                ' Each guard checks the step the next line depends on: that the count table
                ' exists, that it has a row, and that the count is positive. Only then is the
                ' OrderNo line added, with a fixed 0.00 amount.
                If clsD._DataSet.Tables.Count > 1 Then
                    If clsD._DataSet.Tables("tOrder").Rows.Count > 0 Then
                        If g_GetFieldInteger(clsD._DataSet.Tables("tOrder").Rows(0)("cnt")) > 0 Then


                            printLines.Add(New clsPrintLine(GetFormatedString("OrderNo", g_iCharactersPerPrintingLine * 0.4, False) &
                                      GetFormatedString(g_GetFieldInteger(clsD._DataSet.Tables("tOrder").Rows(0)("cnt")).ToString("####0"), 6, True) &
                                      GetFormatedString("0.00", 10, True), 0, False, False, 9, -2, 0))

                        End If
                    End If
                End If
            Catch ex As System.Exception
            End Try

            printLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))

            printLines.Add(New clsPrintLine("  ****  CANCELETIONS  ****", 1, True, False, 12, 2, 0))

            ' The cancelled amount printed here is the sum of dTotal from voided rows, so it
            ' includes their VAT.
            printLines.Add(New clsPrintLine(GetFormatedString("Canceled Items", g_iCharactersPerPrintingLine * 0.4, False) &
                                GetFormatedString(TotalCanceledQTY.ToString("####0"), 6, True) &
                                GetFormatedString(TotalCanceledNet.ToString("#,###,##0.00"), 10, True), 0, False, False, 9, -2, 0))

            printLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            printLines.Add(New clsPrintLine("  ****  PAYMENT  ****", 1, True, False, 12, 2, 0))

            ' Total Paid repeats the non-voided piece count and the dTotal sum, so it always
            ' equals the grand total on the Tax Totals line.
            printLines.Add(New clsPrintLine(GetFormatedString("Total Paid", g_iCharactersPerPrintingLine * 0.4, False) &
                                GetFormatedString(FoodSaleTotalPiece.ToString("####0"), 6, True) &
                                GetFormatedString(FoodSaleTotalPrice.ToString("#,###,##0.00"), 10, True), 0, False, False, 9, -2, 0))

            printLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            printLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            printLines.Add(New clsPrintLine(".", 0, False, False, 10, 2, 0))

            ' The DataSet is disposed only after its last read. If an exception jumps to the
            ' Catch, this line is not reached.
            clsD._DataSet.Dispose()

            Return printLines
        Catch ex As Exception
            ' Any failure shows this message and falls through to Return Nothing. Lines built
            ' before the failure are discarded.
            g_ErrorMessage("creating close list", ex.Message, "Attention", False)
        End Try

        Return Nothing
    End Function

End Class
