Option Compare Text

Partial Public Module mainModule

#Region " Receipts and printing "

    ''' <summary>
    ''' Prints a list of receipt lines on the default printer through clsPrintDirect, with the
    ''' receipt header lines of the settings (ReceiptHeaderTextLine1..6) above them when
    ''' bPrintHeader is set. A missing list prints nothing.
    ''' </summary>
    Public Sub g_PrintOrder(ByVal PrintLines As List(Of clsPrintLine), ByVal bPrintHeader As Boolean)
        If PrintLines Is Nothing Then Exit Sub

        Dim oPrint As New clsPrintDirect(PrintLines)
        oPrint._bPrintHeader = bPrintHeader
        Try
            oPrint.Print()
        Finally
            oPrint.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the USA receipt of a refund order (frmMoneyMove): the refund and the order it refunds,
    ''' its lines at their net price, subtotal, tax (per tax type when the setting
    ''' PrintReceiptDetailTax is on) and the refunded total. Returns Nothing when building fails.
    ''' </summary>
    Public Function g_GetOrderAsReceiptPrintLines_Official_Refund_USA(ByVal dtTime As Date, ByVal OrderID As Decimal, ByVal OrderNo As Decimal, ByVal sLinkedOrderNo As String) As List(Of clsPrintLine)
        Try
            Dim oPrintLineList As New List(Of clsPrintLine)
            Dim sBorderLine As String = g_Repeat("-"c, g_iCharactersPerPrintingLine)
            Dim dSubTotal As Decimal = 0
            Dim dTax As Decimal = 0
            Dim dRefundTotal As Decimal = 0
            Dim db As New BrabeLioDataContext(g_strConnectionString)

            oPrintLineList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            oPrintLineList.Add(New clsPrintLine("** REFUND **", 1, True, False, 14, 2, 0))
            oPrintLineList.Add(New clsPrintLine("Order No: " & OrderNo.ToString("####0"), 0, True, False, 12, 2, 0))
            If sLinkedOrderNo.Length > 0 Then
                oPrintLineList.Add(New clsPrintLine("Refund of Order No: " & sLinkedOrderNo, 0, False, False, 10, 2, 0))
            End If
            oPrintLineList.Add(New clsPrintLine("Time: " & dtTime.ToString("dd/MM/yyyy HH:mm"), 0, False, False, 10, 2, 0))
            oPrintLineList.Add(New clsPrintLine(sBorderLine, 0, False, False, 8, -4, 0))

            For Each oLine In (From t In db.tOrderLines Where t.OrderID = OrderID Order By t.iOrder
                               Select FoodDescr = t.tFood.Descr, t.dPrice, t.dVAT, t.dTotal)
                Dim dNet As Decimal = g_GetFieldDecimal(oLine.dPrice)
                dSubTotal += dNet
                dTax += g_GetFieldDecimal(oLine.dVAT)
                dRefundTotal += g_GetFieldDecimal(oLine.dTotal)
                oPrintLineList.Add(New clsPrintLine(g_GetFormatedDetailString(g_GetFieldText(oLine.FoodDescr, ""), dNet.ToString("0.00")), 0, False, False, 9, -2, 0))
            Next

            oPrintLineList.Add(New clsPrintLine(sBorderLine, 0, False, False, 8, 2, 0))
            oPrintLineList.Add(New clsPrintLine(g_GetFormatedDetailString("Subtotal", dSubTotal.ToString("#,###,##0.00")), 0, False, False, 9, -2, 0))
            oPrintLineList.Add(New clsPrintLine(g_GetFormatedDetailString("Tax", dTax.ToString("#,###,##0.00")), 0, False, False, 9, -2, 0))
            If g_bPrintReceiptDetailTax Then g_AddReceiptTaxDetailLines(oPrintLineList, OrderID)
            oPrintLineList.Add(New clsPrintLine(g_GetFormatedDetailString("REFUND TOTAL", dRefundTotal.ToString("#,###,##0.00"), 12), 0, True, False, 12, 2, 0))
            oPrintLineList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            oPrintLineList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            oPrintLineList.Add(New clsPrintLine(".", 0, False, False, 10, 2, 0))

            Return oPrintLineList
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' One line per tax type with the tax of the order's lines (tOLVAT), for the USA receipts.
    ''' </summary>
    Public Sub g_AddReceiptTaxDetailLines(ByVal oPrintLineList As List(Of clsPrintLine), ByVal OrderID As Decimal)
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        For Each oTax In (From t In db.tOLVATs Where t.tOrderLine.OrderID = OrderID
                          Group t By TaxDescr = t.tTaxType.Descr Into dVAT = Sum(t.dVAT)
                          Order By TaxDescr)
            oPrintLineList.Add(New clsPrintLine(g_GetFormatedDetailString("  " & g_GetFieldText(oTax.TaxDescr, ""), oTax.dVAT.ToString("#,###,##0.00")), 0, False, False, 9, -2, 0))
        Next
    End Sub

    ''' <summary>
    ''' Blank tip and total lines for the customer to fill in on a USA receipt.
    ''' </summary>
    Public Sub g_AddReceiptTipLines(ByVal oPrintLineList As List(Of clsPrintLine))
        oPrintLineList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
        oPrintLineList.Add(New clsPrintLine("Tip:   ______________", 0, False, False, 11, 8, 0))
        oPrintLineList.Add(New clsPrintLine("Total: ______________", 0, False, False, 11, 8, 0))
    End Sub

#End Region

End Module
