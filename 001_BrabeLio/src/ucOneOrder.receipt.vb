Option Compare Text

Partial Public Class ucOneOrder
    Inherits UserControl

    ''' <summary>
    ''' Builds the customer receipt (not a fiscal one): header, the customer (delivery and take-away)
    ''' or the table (sitting-in), one priced line per item with its extras when the setting
    ''' ReceiptHasAllOrderDetails is on, the fee lines, the discount, the total and the paid state.
    ''' Returns Nothing when building fails, like _GetOrderWithDetailsPrintLines.
    ''' </summary>
    Public Function _GetOrderAsReceiptPrintLines_Unofficial(ByVal bWithCustomerDetails As Boolean) As List(Of clsPrintLine)
        Try
            Dim oPrintLineList As New List(Of clsPrintLine)
            Dim sBorderLine As String = g_Repeat("-"c, g_iCharactersPerPrintingLine)

            AddReceiptHeader(oPrintLineList, bWithCustomerDetails)
            oPrintLineList.Add(New clsPrintLine(sBorderLine, 0, False, False, 8, -4, 0))

            For Each oItemPurchased As ucItemPurchased In GetReceiptItems()
                oPrintLineList.Add(New clsPrintLine(g_GetFormatedDetailString(GetReceiptItemDescr(oItemPurchased), GetReceiptItemTotal(oItemPurchased, False).ToString("0.00")), 0, False, False, 9, -2, 0))
                If g_bReceiptHasAllOrderDetails Then AddReceiptItemDetails(oPrintLineList, oItemPurchased)
            Next

            oPrintLineList.Add(New clsPrintLine(sBorderLine, 0, False, False, 8, 2, 0))
            AddReceiptFeeLines(oPrintLineList)
            If _dDiscount > 0 Then
                oPrintLineList.Add(New clsPrintLine(g_GetFormatedDetailString(g_cLanguage._GetStringByControlID(m_LanguageFormID, 15, "Discount"), _dDiscount.ToString("##0") & "%"), 0, False, False, 9, -2, 0))
            End If
            oPrintLineList.Add(New clsPrintLine(g_GetFormatedDetailString(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "TOTAL"), _ItemPurchasedList._Total.ToString("#,###,##0.00"), 12), 0, True, False, 12, 2, 0))
            AddReceiptFooter(oPrintLineList)

            Return oPrintLineList
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds the USA receipt, where tax is added on top of the prices: the lines at their net
    ''' price, the subtotal, the tax (per tax type when the setting PrintReceiptDetailTax is on),
    ''' the grand total and, when the setting PrintReceiptTipLine is on, lines to write a tip and
    ''' the final total on. Returns Nothing when building fails.
    ''' </summary>
    Public Function _GetOrderAsReceiptPrintLines_Official_USA() As List(Of clsPrintLine)
        Try
            Dim oPrintLineList As New List(Of clsPrintLine)
            Dim sBorderLine As String = g_Repeat("-"c, g_iCharactersPerPrintingLine)
            Dim dSubTotal As Decimal = 0
            Dim dTax As Decimal = 0

            AddReceiptHeader(oPrintLineList, _OrderDestination <> enumOrderDestination.SittingIn)
            oPrintLineList.Add(New clsPrintLine(sBorderLine, 0, False, False, 8, -4, 0))

            For Each oItemPurchased As ucItemPurchased In GetReceiptItems()
                Dim dNet As Decimal = GetReceiptItemTotal(oItemPurchased, True)
                dSubTotal += dNet
                dTax += GetReceiptItemTotal(oItemPurchased, False) - dNet
                oPrintLineList.Add(New clsPrintLine(g_GetFormatedDetailString(GetReceiptItemDescr(oItemPurchased), dNet.ToString("0.00")), 0, False, False, 9, -2, 0))
                If g_bReceiptHasAllOrderDetails Then AddReceiptItemDetails(oPrintLineList, oItemPurchased)
            Next

            oPrintLineList.Add(New clsPrintLine(sBorderLine, 0, False, False, 8, 2, 0))
            oPrintLineList.Add(New clsPrintLine(g_GetFormatedDetailString("Subtotal", dSubTotal.ToString("#,###,##0.00")), 0, False, False, 9, -2, 0))
            AddReceiptFeeLines(oPrintLineList)
            oPrintLineList.Add(New clsPrintLine(g_GetFormatedDetailString("Tax", dTax.ToString("#,###,##0.00")), 0, False, False, 9, -2, 0))
            If g_bPrintReceiptDetailTax Then g_AddReceiptTaxDetailLines(oPrintLineList, _OrderID)
            oPrintLineList.Add(New clsPrintLine(g_GetFormatedDetailString(g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "GRAND TOTAL"), _ItemPurchasedList._Total.ToString("#,###,##0.00"), 12), 0, True, False, 12, 2, 0))
            If g_bPrintReceiptTipLine Then g_AddReceiptTipLines(oPrintLineList)
            AddReceiptFooter(oPrintLineList)

            Return oPrintLineList
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Order type, number and time, then the customer's name, address, phone, bell, floor and
    ''' comment, or the table; then the order comment. Empty values print no line.
    ''' </summary>
    Private Sub AddReceiptHeader(ByVal oPrintLineList As List(Of clsPrintLine), ByVal bWithCustomerDetails As Boolean)
        Dim ucCustomer As ucCustomerOrder = g_MessageProcessor._MainWindow.ucCustomerOrderControl
        Dim dtAcceptT As DateTime = If(_dtAcceptTime.HasValue, _dtAcceptTime.Value, Now)

        oPrintLineList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
        oPrintLineList.Add(New clsPrintLine("** " & _OrderTypeDescription & " **", 1, True, False, 14, 2, 0))
        oPrintLineList.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, "Order No") & ": " & _OrderNo.ToString("####0"), 0, True, False, 12, 2, 0))
        oPrintLineList.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 16, "Time") & ": " & dtAcceptT.ToString("dd/MM/yyyy HH:mm"), 0, False, False, 10, 2, 0))

        If bWithCustomerDetails Then
            AddReceiptTextLine(oPrintLineList, g_cLanguage._GetStringByControlID(m_LanguageFormID, 18, "Customer"), ucCustomer.txtFullName.Text)
            AddReceiptTextLine(oPrintLineList, g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "ADDRESS"), (ucCustomer.txtsHouseNumber.Text.Trim & " " & ucCustomer.txtStreetID.Text.Trim).Trim)
            AddReceiptTextLine(oPrintLineList, "", ucCustomer.txtsAddress2.Text)
            AddReceiptTextLine(oPrintLineList, "", ucCustomer.txtsApartment.Text)
            AddReceiptTextLine(oPrintLineList, "", (ucCustomer.txtPostCodeID.Text.Trim & " " & ucCustomer.txtAreaID.Text.Trim).Trim)
            AddReceiptTextLine(oPrintLineList, g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "Phone"), ucCustomer.txtsPhone.Text)
            AddReceiptTextLine(oPrintLineList, g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Door Bell"), ucCustomer.txtsBell.Text)
            AddReceiptTextLine(oPrintLineList, g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "Floor"), ucCustomer.cmbsFloor.Text)
            AddReceiptTextLine(oPrintLineList, g_cLanguage._GetStringByControlID(m_LanguageFormID, 10, "Comments"), ucCustomer.txtsComments.Text)
        ElseIf _TableID > 0 AndAlso _TableDescr.Length > 0 Then
            oPrintLineList.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 26, "TABLE ") & ": " & _TableDescr, 0, True, False, 12, 2, 0))
        End If
        AddReceiptTextLine(oPrintLineList, g_cLanguage._GetStringByControlID(m_LanguageFormID, 21, "Instruction"), ucCustomer.txtsCommentsOrder.Text)
    End Sub

    Private Sub AddReceiptTextLine(ByVal oPrintLineList As List(Of clsPrintLine), ByVal sLabel As String, ByVal sValue As String)
        If sValue.Trim.Length = 0 Then Exit Sub
        If sLabel.Length > 0 Then sLabel &= ": "
        oPrintLineList.Add(New clsPrintLine(sLabel & sValue.Trim, 0, False, False, 10, 2, 0))
    End Sub

    ''' <summary>
    ''' The items that print: all of them, or with automatic grouping on only those outside a group
    ''' (a group prints once, for all its items).
    ''' </summary>
    Private Function GetReceiptItems() As List(Of ucItemPurchased)
        Dim oItems As New List(Of ucItemPurchased)
        For Each oItemPurchased As ucItemPurchased In _ItemPurchasedList._Children
            If Not (g_bAutoGroupItemPurchased AndAlso _ItemPurchasedList._bSkipAutoGroup = False) OrElse oItemPurchased._DoesExistInAGroup = False Then
                If oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows.Count > 0 Then oItems.Add(oItemPurchased)
            End If
        Next
        Return oItems
    End Function

    ''' <summary>
    ''' "[X2] Pizza (Large)": the count of a group or the quantity of a multi-quantity line, the
    ''' food and the variation without its leading "1." style number.
    ''' </summary>
    Private Function GetReceiptItemDescr(ByVal oItemPurchased As ucItemPurchased) As String
        Dim sDescr As String = g_GetFieldText(oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodDescr"), "").Trim
        Dim sVariation As String = oItemPurchased._VariationDescr
        If sVariation.Length > 1 AndAlso IsNumeric(sVariation(0)) AndAlso sVariation(1) = "." Then sVariation = sVariation.Substring(2).Trim
        If sVariation.Length > 0 Then sDescr &= " (" & sVariation & ")"
        If oItemPurchased._IsGroup Then
            sDescr = "[X" & oItemPurchased._iGroupQuantity.ToString("0") & "] " & sDescr
        ElseIf oItemPurchased._IsMultiQty Then
            sDescr = "[X" & oItemPurchased._dQuantity.ToString("0.##") & "] " & sDescr
        End If
        Return sDescr
    End Function

    ''' <summary>
    ''' The total of an item with the items folded into its group, net of tax or with it.
    ''' </summary>
    Private Function GetReceiptItemTotal(ByVal oItemPurchased As ucItemPurchased, ByVal bNet As Boolean) As Decimal
        Dim dTotal As Decimal = If(bNet, oItemPurchased._dPrice, oItemPurchased._dTotal)
        For Each oDuplicate As ucItemPurchased In oItemPurchased._DuplicateItemList
            dTotal += If(bNet, oDuplicate._dPrice, oDuplicate._dTotal)
        Next
        Return dTotal
    End Function

    ''' <summary>
    ''' The removed, swapped and added ingredients and the note of an item, as on the kitchen ticket.
    ''' </summary>
    Private Sub AddReceiptItemDetails(ByVal oPrintLineList As List(Of clsPrintLine), ByVal oItemPurchased As ucItemPurchased)
        For Each oFoodLine As DataRow In oItemPurchased._Data._DataSet.Tables("tOLFoodLine").Rows
            If g_GetFieldBoolean(oFoodLine("bInclude")) = False Then
                oPrintLineList.Add(New clsPrintLine(" -- " & g_cLanguage._GetStringByControlID(m_LanguageFormID, 12, "WITHOUT") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, False, False, 9, -2, 0))
            ElseIf g_GetFieldDecimal(oFoodLine("OriginalMaterialID")) <> g_GetFieldDecimal(oFoodLine("MaterialID")) Then
                oPrintLineList.Add(New clsPrintLine(" -- " & g_cLanguage._GetStringByControlID(m_LanguageFormID, 12, "WITHOUT") & " " & g_GetFieldText(oFoodLine("OrigMaterialDescr")), 0, False, False, 9, -2, 0))
                oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(m_LanguageFormID, 13, "ADD") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, False, False, 9, -2, 0))
            End If
        Next
        For Each oTopping As DataRow In oItemPurchased._Data._DataSet.Tables("tOLTopping").Rows
            If oItemPurchased._iPartNo > 1 Then
                oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "Part") & g_GetFieldInteger(oTopping("iPart")) & " " & g_GetFieldText(oTopping("MaterialDescr")), 0, False, False, 9, -2, 0))
            Else
                oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(m_LanguageFormID, 13, "ADD") & " " & g_GetFieldText(oTopping("MaterialDescr")), 0, False, False, 9, -2, 0))
            End If
        Next
        If oItemPurchased._sNote.Trim.Length > 0 Then
            oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim & """", 0, False, False, 9, -2, 0))
        End If
    End Sub

    ''' <summary>
    ''' The delivery fee and credit card fee lines of the order.
    ''' </summary>
    Private Sub AddReceiptFeeLines(ByVal oPrintLineList As List(Of clsPrintLine))
        For Each row As DataRow In _ItemPurchasedList._Data._DataSet.Tables("tOrderLineSpecial").Rows
            oPrintLineList.Add(New clsPrintLine(g_GetFormatedDetailString(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Delivery Fee"), g_GetFieldDecimal(row("dTotal")).ToString("0.00")), 0, False, False, 9, -2, 0))
        Next
        For Each row As DataRow In _ItemPurchasedList._Data._DataSet.Tables("tOrderLineCreditCardFee").Rows
            oPrintLineList.Add(New clsPrintLine(g_GetFormatedDetailString(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Credit Card Fee"), g_GetFieldDecimal(row("dTotal")).ToString("0.00")), 0, False, False, 9, -2, 0))
        Next
    End Sub

    ''' <summary>
    ''' The paid state, then blank lines and a closing "." line, as on the kitchen ticket.
    ''' </summary>
    Private Sub AddReceiptFooter(ByVal oPrintLineList As List(Of clsPrintLine))
        If _IsPaid Then
            oPrintLineList.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "PAID"), 1, True, False, 12, 2, 0))
        Else
            oPrintLineList.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "NOT PAID"), 1, True, False, 12, 2, 0))
        End If
        oPrintLineList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
        oPrintLineList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
        oPrintLineList.Add(New clsPrintLine(".", 0, False, False, 10, 2, 0))
    End Sub

End Class
