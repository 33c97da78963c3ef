' Builds the command text that goes to a fiscal printer for the current order, in two layouts: DPS
' lines ("C/", "S/", "CR/") and DCR lines ("CL/", "HL/", "SL/", "CR/"). Both builders reload the
' order and then walk its purchased items into a list of clsReceiptLineItem. Items that share a
' bundle number are gathered under one header found through m_GetclsReceiptLineItemBundle. A
' second pass writes one line per plain item or bundle detail, and then a payment line. Every
' description goes through m_GetReiceiptString first, which decides which characters reach the
' printer. The file also holds a helper that removes an order line's kitchen queue rows.
Imports XTools
Imports System.Collections.Generic
Partial Public Class ucOneOrder
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub _AddFoodByNumberClick(ByVal FoodID As Decimal, ByVal iType As Integer)
    Public Delegate Sub _OrderClick(ByVal OrderLineID As Decimal)
    Public Sub _DeleteKitchenQueueItem(ByVal OrderLineID As Decimal)
        Try
            ' Deletes every tKitchenQueue row whose OrderLineID matches, using a filter string
            ' built from the decimal's text.
            Call g_DoDeleteRow(" OrderLineID = " + OrderLineID.ToString + " ", "tKitchenQueue")
        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so the caller goes on as if the
            ' delete had worked.
            g_ErrorMessage("updating kitchen", ex.Message, "Attention", False)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the DPS command text, or Nothing if any step throws, because the exception is
    ''' swallowed. The caller must check for Nothing before sending.
    ''' </summary>
    Public Function _GetOrderAsReceiptForGreece_Official_DPS(ByVal iType As enumPaymentType, ByVal CashTransaction As Decimal) As String
        Try

            Dim oMain As clsPrintLine
            Dim oMainList As New List(Of clsPrintLine)
            Dim oLine As clsPrintLine
            Dim ItemPurchased As ucItemPurchased

            Dim sReturnValue As String = ""

            Dim sLine As String
            Dim sFieldDescr As String
            Dim sFieldValue As String
            Dim dFieldTotal As Decimal = 0
            Dim dFoodTotal As Decimal = 0
            Dim dAddPrice As Decimal = 0
            Dim dDiscount As Decimal = 0
            Dim dTaxes As Decimal = 0
            Dim dOrderDiscount As Decimal = 0
            Dim sTableDescr As String = ""
            Dim sOrderTypeDescr As String = ""
            Dim LineItemList As New List(Of clsReceiptLineItem)
            Dim LineItem As clsReceiptLineItem
            Dim LineItemGood As clsReceiptLineItem
            Dim LineItemDetail As clsReceiptLineItem
            Dim sReceipt As String = ""
            ' Runs before _TableID, _TableDescr or the item list is read, so everything below
            ' comes from the reloaded order.
            Call _ReLoadOneOrder(True)
            ' A table header line is written only when there is a positive table id and a
            ' non-blank description.
            If _TableID > 0 AndAlso _TableDescr.Trim.Length > 0 Then
                sReceipt = sReceipt + "C/" + m_GetReiceiptString("ΤΡΑΠΕΖΙ " + _TableDescr) + "/" + vbNewLine
            End If
            ' An item adds a line only when it has at least one tOrderLine row, is not folded into
            ' an auto group (auto-grouping off, skipped for this list, or the item is in no
            ' group), and has a total above zero. Free and negative-priced items are dropped.
            For Each ItemPurchased In _ItemPurchasedList._Children
                'clear variables
                sLine = ""
                'Add Items Info
                If ItemPurchased._Data._DataSet.Tables("tOrderLine").Rows.Count > 0 Then
                    ' grouping issues
                    If g_bAutoGroupItemPurchased = False OrElse _ItemPurchasedList._bSkipAutoGroup = True OrElse ItemPurchased._DoesExistInAGroup = False Then
                        sFieldValue = ""
                        If ItemPurchased._dTotal > 0 Then
                            If ItemPurchased._BundleNo > 0 Then
                                ' The first item of a bundle creates its header at that point in
                                ' the list. Later items with the same number attach to it, so
                                ' bundle 3, a plain item, then bundle 3 again prints both bundle-3
                                ' details before the plain item.
                                LineItemGood = m_GetclsReceiptLineItemBundle(LineItemList, ItemPurchased._BundleNo)
                                ' create line item only if not existing already
                                If LineItemGood Is Nothing Then
                                    LineItemGood = New clsReceiptLineItem()
                                    LineItemList.Add(LineItemGood)
                                    ' The trailing space separates this prefix from each detail's
                                    ' text at print time, e.g. "B3 " + "COFFEE" gives "B3 COFFEE".
                                    LineItemGood._sString = "B" + ItemPurchased._BundleNo.ToString + " "
                                    LineItemGood._iBundleNo = ItemPurchased._BundleNo
                                End If
                                'create detail
                                LineItemDetail = New clsReceiptLineItem()
                                LineItemGood._Details.Add(LineItemDetail)
                                'Food Group Descr
                                sFieldValue = g_GetFieldText(ItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodGroupDescr"), "").Trim
                                ' Only the first tOrderLine row supplies the descriptions.
                                LineItemDetail._sString = sFieldValue
                                'Food Descr
                                sFieldValue = g_GetFieldText(ItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodDescr"), "").Trim
                                LineItemDetail._sString += " " + sFieldValue
                                ' Trim removes the leading space left when the food group
                                ' description is empty.
                                LineItemDetail._sString = LineItemDetail._sString.Trim
                                LineItemDetail._dBundleTotal = ItemPurchased._dVariationPrice
                                LineItemDetail._dTotal = ItemPurchased._dTotal
                                If ItemPurchased._IsGroup = True Then
                                    ' Quantity comes from the group count for grouped items, or
                                    ' from CInt of the quantity for multi-quantity items. CInt
                                    ' rounds half to even, so 2.5 gives 2 and 3.5 gives 4. Zero,
                                    ' for example from 0.4, becomes 1 on the next check.
                                    LineItemDetail._iQty = ItemPurchased._iGroupQuantity
                                ElseIf ItemPurchased._IsMultiQty = True Then
                                    LineItemDetail._iQty = CInt(ItemPurchased._dQuantity)
                                End If
                                If LineItemDetail._iQty = 0 Then LineItemDetail._iQty = 1
                                LineItemDetail._dVAT = ItemPurchased._dVATValue
                                LineItemDetail._sRegVAT = ItemPurchased._sRegisterMachineVATNo
                                'update total
                                LineItemGood._dBundleTotal += ItemPurchased._dVariationPrice
                                ' The header's running totals add up its details, but the print
                                ' pass takes each detail's own _dTotal. The header adds only its
                                ' prefix to the printed text.
                                LineItemGood._dTotal += ItemPurchased._dTotal

                            Else
                                LineItem = New clsReceiptLineItem()
                                LineItemList.Add(LineItem)
                                'Food Group Descr
                                sFieldValue = g_GetFieldText(ItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodGroupDescr"), "").Trim
                                LineItem._sString = sFieldValue
                                'Food Descr
                                sFieldValue = g_GetFieldText(ItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodDescr"), "").Trim
                                LineItem._sString += " " + sFieldValue
                                LineItem._sString = LineItem._sString.Trim
                                LineItem._dTotal = ItemPurchased._dTotal
                                If ItemPurchased._IsGroup = True Then
                                    LineItem._iQty = ItemPurchased._iGroupQuantity
                                ElseIf ItemPurchased._IsMultiQty = True Then
                                    ' Outside bundles, a multi-quantity item prints quantity 1,
                                    ' and its full _dTotal goes on that single line.
                                    LineItem._iQty = 1
                                End If
                                If LineItem._iQty = 0 Then LineItem._iQty = 1
                                LineItem._dVAT = ItemPurchased._dVATValue
                                LineItem._sRegVAT = ItemPurchased._sRegisterMachineVATNo

                            End If
                        End If
                    End If
                End If
            Next

            ' Second pass. Bundle headers expand into one line per detail in insertion order, and
            ' plain items print directly.
            For Each LineItem In LineItemList
                If LineItem._iBundleNo > 0 Then
                    Dim dTotalPrice As Decimal = 0
                    Dim dSuggestedTotal = LineItem._dTotal
                    Dim i As Integer
                    For i = 0 To LineItem._Details.Count - 1
                        LineItemDetail = LineItem._Details(i)
                        dTotalPrice = LineItemDetail._dTotal
                        ' The fields are description, quantity, total, VAT and register VAT
                        ' number, separated by "/". The Replace forces a comma decimal: a quantity
                        ' of 2 becomes "2,00", a total of 12.5 becomes "12,50", and VAT 6.5
                        ' becomes "6,5". VAT 24 prints as "24" because of the "#0.##" format.
                        sReceipt += "S/" + m_GetReiceiptString(LineItem._sString + LineItemDetail._sString) + "/" + LineItemDetail._iQty.ToString("#####0.00#").Replace(".", ",") + "/" + dTotalPrice.ToString("#####0.00").Replace(".", ",") + "/" + LineItemDetail._dVAT.ToString("#0.##").Replace(".", ",") + "/" + LineItemDetail._sRegVAT + "/" + vbNewLine
                    Next
                Else
                    sReceipt += "S/" + m_GetReiceiptString(LineItem._sString) + "/" + LineItem._iQty.ToString("#####0.00#").Replace(".", ",") + "/" + LineItem._dTotal.ToString("#####0.00").Replace(".", ",") + "/" + LineItem._dVAT.ToString("#0.##").Replace(".", ",") + "/" + LineItem._sRegVAT + "/" + vbNewLine
                End If
            Next
            Select Case iType
                Case enumPaymentType.Cash
                    ' For cash, the tendered CashTransaction amount is sent with code 1. Card
                    ' payments send 0,00 with code 2, and checks send code 3. Any other payment
                    ' type writes no payment line.
                    sReceipt += "CR/" + CashTransaction.ToString("#####0.00").Replace(".", ",") + "/1" + vbNewLine
                Case enumPaymentType.CreditCard, enumPaymentType.DebitCard
                    sReceipt += "CR/0,00/2" + vbNewLine
                Case enumPaymentType.Check
                    sReceipt += "CR/0,00/3" + vbNewLine
            End Select
            _GetOrderAsReceiptForGreece_Official_DPS = sReceipt
            Exit Function
        Catch ex As Exception
        End Try
        ' Reached only when the Try block threw, because the success path exits first.
        _GetOrderAsReceiptForGreece_Official_DPS = Nothing
    End Function
    ''' <summary>
    ''' Builds the same item list as the DPS builder but writes it in the DCR layout, with dot
    ''' decimals. Returns Nothing on any exception.
    ''' </summary>
    Public Function _GetOrderAsReceiptForGreece_Official_DCR(ByVal iType As enumPaymentType, ByVal CashTransaction As Decimal) As String
        Try

            Dim oMain As clsPrintLine
            Dim oMainList As New List(Of clsPrintLine)
            Dim oLine As clsPrintLine
            Dim ItemPurchased As ucItemPurchased

            Dim sReturnValue As String = ""

            Dim sLine As String
            Dim sFieldDescr As String
            Dim sFieldValue As String
            Dim dFieldTotal As Decimal = 0
            Dim dFoodTotal As Decimal = 0
            Dim dAddPrice As Decimal = 0
            Dim dDiscount As Decimal = 0
            Dim dTaxes As Decimal = 0
            Dim dOrderDiscount As Decimal = 0
            Dim sTableDescr As String = ""
            Dim sOrderTypeDescr As String = ""
            Dim LineItemList As New List(Of clsReceiptLineItem)
            Dim LineItem As clsReceiptLineItem
            Dim LineItemGood As clsReceiptLineItem
            Dim LineItemDetail As clsReceiptLineItem
            Dim sReceipt As String = ""
            Call _ReLoadOneOrder(True)
            ' The "CL/" line always starts the DCR text, before the optional "HL/" table line.
            sReceipt += "CL/" + vbNewLine
            If _TableID > 0 AndAlso _TableDescr.Trim.Length > 0 Then
                sReceipt += "HL/" & m_GetReiceiptString("ΤΡΑΠΕΖΙ " + _TableDescr) + "/" + vbNewLine
            End If
            For Each ItemPurchased In _ItemPurchasedList._Children
                'clear variables
                sLine = ""
                'Add Items Info
                If ItemPurchased._Data._DataSet.Tables("tOrderLine").Rows.Count > 0 Then
                    ' grouping issues
                    If g_bAutoGroupItemPurchased = False OrElse _ItemPurchasedList._bSkipAutoGroup = True OrElse ItemPurchased._DoesExistInAGroup = False Then
                        sFieldValue = ""
                        If ItemPurchased._dTotal > 0 Then
                            If ItemPurchased._BundleNo > 0 Then
                                LineItemGood = m_GetclsReceiptLineItemBundle(LineItemList, ItemPurchased._BundleNo)
                                ' create line item only if not existing already
                                If LineItemGood Is Nothing Then
                                    LineItemGood = New clsReceiptLineItem()
                                    LineItemList.Add(LineItemGood)
                                    LineItemGood._sString = "B" + ItemPurchased._BundleNo.ToString + " "
                                    LineItemGood._iBundleNo = ItemPurchased._BundleNo
                                End If
                                'create detail
                                LineItemDetail = New clsReceiptLineItem()
                                LineItemGood._Details.Add(LineItemDetail)
                                'Food Group Descr
                                sFieldValue = g_GetFieldText(ItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodGroupDescr"), "").Trim
                                LineItemDetail._sString = sFieldValue
                                'Food Descr
                                sFieldValue = g_GetFieldText(ItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodDescr"), "").Trim
                                LineItemDetail._sString += " " + sFieldValue
                                LineItemDetail._sString = LineItemDetail._sString.Trim
                                LineItemDetail._dBundleTotal = ItemPurchased._dVariationPrice
                                LineItemDetail._dTotal = ItemPurchased._dTotal
                                If ItemPurchased._IsGroup = True Then
                                    LineItemDetail._iQty = ItemPurchased._iGroupQuantity
                                ElseIf ItemPurchased._IsMultiQty = True Then
                                    LineItemDetail._iQty = CInt(ItemPurchased._dQuantity)
                                End If
                                If LineItemDetail._iQty = 0 Then LineItemDetail._iQty = 1
                                LineItemDetail._dVAT = ItemPurchased._dVATValue
                                LineItemDetail._sRegVAT = ItemPurchased._sRegisterMachineVATNo
                                'update total
                                LineItemGood._dBundleTotal += ItemPurchased._dVariationPrice
                                LineItemGood._dTotal += ItemPurchased._dTotal

                            Else
                                LineItem = New clsReceiptLineItem()
                                LineItemList.Add(LineItem)
                                'Food Group Descr
                                sFieldValue = g_GetFieldText(ItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodGroupDescr"), "").Trim
                                LineItem._sString = sFieldValue
                                'Food Descr
                                sFieldValue = g_GetFieldText(ItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodDescr"), "").Trim
                                LineItem._sString += " " + sFieldValue
                                LineItem._sString = LineItem._sString.Trim
                                LineItem._dTotal = ItemPurchased._dTotal
                                If ItemPurchased._IsGroup = True Then
                                    LineItem._iQty = ItemPurchased._iGroupQuantity
                                ElseIf ItemPurchased._IsMultiQty = True Then
                                    LineItem._iQty = 1
                                End If
                                If LineItem._iQty = 0 Then LineItem._iQty = 1
                                LineItem._dVAT = ItemPurchased._dVATValue
                                LineItem._sRegVAT = ItemPurchased._sRegisterMachineVATNo

                            End If
                        End If
                    End If
                End If
            Next

            For Each LineItem In LineItemList
                If LineItem._iBundleNo > 0 Then
                    Dim dTotalPrice As Decimal = 0
                    Dim dSuggestedTotal = LineItem._dTotal
                    Dim i As Integer
                    For i = 0 To LineItem._Details.Count - 1
                        LineItemDetail = LineItem._Details(i)
                        dTotalPrice = LineItemDetail._dTotal
                        ' DCR field order is description, an empty field, quantity with three
                        ' decimals, total, register VAT number and then VAT, with no trailing "/".
                        ' The Replace turns any comma decimal into a dot, so a quantity of 2
                        ' becomes "2.000" and a total of 12.5 becomes "12.50".
                        sReceipt += "SL/" + m_GetReiceiptString(LineItem._sString + LineItemDetail._sString) + "//" + LineItemDetail._iQty.ToString("#####0.000").Replace(",", ".") + "/" + dTotalPrice.ToString("#####0.00").Replace(",", ".") + "/" + LineItemDetail._sRegVAT + "/" + LineItemDetail._dVAT.ToString("#0.##").Replace(",", ".") + vbNewLine
                    Next
                Else
                    sReceipt += "SL/" + m_GetReiceiptString(LineItem._sString) + "//" + LineItem._iQty.ToString("#####0.000").Replace(",", ".") + "/" + LineItem._dTotal.ToString("#####0.00").Replace(",", ".") + "/" + LineItem._sRegVAT + "/" + LineItem._dVAT.ToString("#0.##").Replace(",", ".") + vbNewLine
                End If
            Next
            Select Case iType
                Case enumPaymentType.Cash
                    ' Here the payment code comes before the amount, and a text label follows.
                    ' Cash sends CashTransaction; card and check payments send 0.00.
                    sReceipt += "CR/1/" + CashTransaction.ToString("#####0.00").Replace(",", ".") + "/ΜΕΤΡΗΤΑ" + vbNewLine
                Case enumPaymentType.CreditCard, enumPaymentType.DebitCard
                    sReceipt += "CR/2/0.00/ΚΑΡΤΑ" + vbNewLine
                Case enumPaymentType.Check
                    sReceipt += "CR/3/0.00/ΕΠΙΤΑΓΗ" + vbNewLine
            End Select
            _GetOrderAsReceiptForGreece_Official_DCR = sReceipt
            Exit Function
        Catch ex As Exception
        End Try
        _GetOrderAsReceiptForGreece_Official_DCR = Nothing
    End Function
    ''' <summary>
    ''' Uppercases the text and keeps only the listed characters: Latin and unaccented Greek
    ''' capitals, space, digits and some punctuation. It stops after 38 kept characters, and dropped
    ''' characters do not count toward that limit. The "/" field separator is never kept, so
    ''' descriptions cannot break the line layout. For example, "Café-Latte/2" gives "CAF-LATTE2",
    ''' because É and "/" are dropped.
    ''' </summary>
    Private Function m_GetReiceiptString(ByVal sInStr As String) As String
        ' ToUpper uses the current culture. Lower-case accented Greek becomes an accented capital,
        ' which is outside the allowed set and is removed.
        Dim s As String = sInStr.ToUpper
        Dim sOutStr As String = ""
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim sLetter As String
        Dim sValidLetters As String = "QWERTYUIOPASDFGHJKLZXCVBNM " + "ΑΒΓΔΕΖΗΘΙΚΛΜΝΞΟΠΡΣΤΥΦΧΨΩ" + "-=+{}[],.?;()&1234567890"
        ' The loop ends when the input runs out or 38 characters have been kept, whichever comes
        ' first.
        While i < s.Length AndAlso j < 38
            sLetter = s(i)
            If sValidLetters.IndexOf(sLetter) >= 0 Then
                sOutStr += sLetter
                j = j + 1
            End If
            i = i + 1
        End While
        Return sOutStr
    End Function
    ''' <summary>
    ''' Linear search that returns the first item with the given bundle number, or Nothing. It is
    ''' only called with positive numbers, so plain items (bundle 0) never match.
    ''' </summary>
    Private Function m_GetclsReceiptLineItemBundle(ByVal cList As List(Of clsReceiptLineItem), ByVal iBundleNo As Integer) As clsReceiptLineItem
        For Each i As clsReceiptLineItem In cList
            If i._iBundleNo = iBundleNo Then
                Return i
            End If
        Next
        Return Nothing
    End Function

End Class
