' Handles the item strip of one order: adding an item inserts its order line, the variation link
' and a copy of the food's recipe lines into the database, then puts a priced label on
' _ItemPurchasedList. Prices are either net with VAT from a tax table (USA) or VAT-inclusive with
' VAT taken out, and multi-quantity lines are scaled and may give free units. Clicking the total
' spreads a user-chosen new total over the lines as a discount, saves them, rebuilds the order
' header totals through _UpdateTotalInDB and reloads the order. Other handlers scroll the strip,
' open the bill and number-picker dialogs, and save the paid and grouping toggles; m_bInitControls
' stops those toggles from writing back while controls are being loaded. Option Compare Text makes
' the string comparisons in this file case-insensitive.
Option Compare Text

Partial Public Class ucOneOrder
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The line is submitted first so that its database ID exists; that ID then keys the variation
    ''' row and the copied food lines, which go in a second submit. Any exception is shown to the
    ''' user and Nothing is returned.
    ''' </summary>
    Public Function _Add_CreateItem(ByVal FoodID As Decimal, ByVal dFoodVAT As Decimal, ByVal uItemDescr As String, ByVal uItemParentGroupListDescr As String, ByVal VariationID As Decimal, ByVal VariationPrice As Decimal, ByVal VariationPiece As Decimal, ByVal VariationDescr As String, ByVal BundleNo As Integer, ByVal BundleID As Nullable(Of Decimal), ByVal pIsFreeToppings As Boolean, ByVal IsMultiQty As Boolean, ByVal dQuantity As Decimal, ByVal dFreeEvery As Decimal, ByVal dFreeQty As Decimal, ByVal hasQtyAvailability As Boolean, ByVal decTaxTableID As Decimal) As ucItemPurchased

        Dim oResultItemPurchased As ucItemPurchased = Nothing
        Try
            Dim strOrdered As String = ""

            Dim db As New BrabeLioDataContext(mainModule.g_strConnectionString)

            Dim oOrderLine As New tOrderLine
            Dim oOLVariation As New tOLVariation
            ' Passed to _AddItem unchanged as 0.
            Dim iLastItemAdded As Integer = 0

            oOrderLine.FoodID = FoodID
            oOrderLine.OrderID = _OrderID


            ' USA prices are net: dVAT starts at 0 and only the tax-table call, made when
            ' decTaxTableID is positive, can give it a value, so with no table dTotal equals the
            ' price.
            If mainModule.g_iPostCodeCountry = enumPostCodeCountry.USA Then
                oOrderLine.dVAT = 0

                If decTaxTableID > 0 Then
                    mainModule.g_TaxTable_Array._GetCreateVATRows(VariationPrice, oOrderLine.dVAT, decTaxTableID)
                End If

                oOrderLine.dItemPrice = VariationPrice
                oOrderLine.dPrice = VariationPrice
                oOrderLine.dTotal = VariationPrice + oOrderLine.dVAT

            Else
                ' The price is VAT-inclusive, so VAT is taken out of it rather than added. With a
                ' price of 12.00 and dFoodVAT 0.2, VAT is round(12.00 × (1 − 1/1.2), 2) = 2.00,
                ' the net price is 10.00 and dTotal stays 12.00. The item price stays 12.00, as the
                ' discount recompute takes it VAT included.
                oOrderLine.dVAT = Math.Round((1 - 1 / (1 + dFoodVAT)) * VariationPrice, 2)
                oOrderLine.dItemPrice = VariationPrice
                oOrderLine.dPrice = VariationPrice - oOrderLine.dVAT
                oOrderLine.dTotal = VariationPrice

            End If
            oOrderLine.dPiece = VariationPiece
            oOrderLine.iOrder = _ItemPurchasedList._Count + 1
            oOrderLine.BundleNo = BundleNo
            oOrderLine.BundleID = BundleID

            oOrderLine.IsFreeToppings = pIsFreeToppings
            oOrderLine.IsFixedPrice = False
            oOrderLine.bQuantityComputed = False

            ' Per-unit dPrice and dVAT are scaled by the quantity and dPiece becomes the quantity.
            ' dTotal charges only the non-free units: with quantity 7 and dFreeEvery 3, Floor(7/3)
            ' = 2 are free, so a 12.00 unit total becomes 12.00 × 5 = 60.00, while dPrice and dVAT
            ' still count all 7. A dFreeEvery below 1, including 0, turns the offer off and so
            ' never divides by zero.
            If IsMultiQty Then
                Dim decPrice As Decimal
                decPrice = CDec(oOrderLine.dPrice * dQuantity)

                oOrderLine.dPiece = dQuantity
                oOrderLine.dPrice = Math.Round(decPrice, 2)
                oOrderLine.dVAT = Math.Round(CDec(oOrderLine.dVAT * dQuantity), 2)

                oOrderLine.IsMultiQty = True
                If dFreeEvery < 1 Then
                    oOrderLine.dTotal = CDec(oOrderLine.dTotal * dQuantity)
                Else
                    oOrderLine.dTotal = CDec(oOrderLine.dTotal * (dQuantity - Math.Floor(dQuantity / dFreeEvery)))
                End If

                ' dTotal is nullable, hence GetValueOrDefault before rounding.
                oOrderLine.dTotal = Math.Round(oOrderLine.dTotal.GetValueOrDefault(), 2)
            End If

            ' This submit fills oOrderLine.ID, which the rows built below need as their foreign
            ' key.
            db.tOrderLines.InsertOnSubmit(oOrderLine)
            db.SubmitChanges()

            oOLVariation.FoodVariationID = VariationID
            oOLVariation.OrderLineID = oOrderLine.ID

            db.tOLVariations.InsertOnSubmit(oOLVariation)

            ' Each recipe line of the food not flagged as deleted becomes an included ingredient
            ' with one portion, the material being stored as both current and original.
            For Each oFLFoodLine In (From t In db.tFoodLines Where t.FoodID = FoodID And (t.IsDeleted = Nothing Or t.IsDeleted = False))

                Dim oOLFoodLine As New tOLFoodLine

                oOLFoodLine.OrderLineID = oOrderLine.ID
                oOLFoodLine.MaterialID = oFLFoodLine.MaterialID
                oOLFoodLine.OriginalMaterialID = oFLFoodLine.MaterialID
                oOLFoodLine.iTimes = 1
                oOLFoodLine.bInclude = True

                db.tOLFoodLines.InsertOnSubmit(oOLFoodLine)

            Next

            ' Stores the variation link and all copied food lines in one batch.
            db.SubmitChanges()

            ' A variation text such as "2.Large" (digit, dot, then more) loses its two-character
            ' prefix and shows as "Large"; "2." alone or any other text is kept whole, and with no
            ' variation the suffix stays empty.
            If VariationID > 0 Then
                If Not VariationDescr Is Nothing Then

                    Dim strCharacters As String = "0123456789"

                    If VariationDescr.Length > 2 AndAlso VariationDescr.Substring(1, 1) = "." AndAlso strCharacters.IndexOf(VariationDescr.Substring(0, 1)) >= 0 Then
                        strOrdered = VariationDescr.Substring(2)
                    Else
                        strOrdered = VariationDescr
                    End If

                End If
            End If


            ' Both pricing branches set dTotal, so .Value holds a number here; the label reads
            ' like "Pizza Large (12.00)".
            oResultItemPurchased = _ItemPurchasedList._AddItem(oOrderLine.ID, _
                                    uItemDescr & " " & strOrdered & " (" & oOrderLine.dTotal.Value.ToString("0.00") & ")", _
                                    uItemParentGroupListDescr, _
                                    oOrderLine.iOrder, _
                                    oOrderLine.BundleNo, _
                                    False, _
                                    oOrderLine.dPrice, _
                                    oOrderLine.dTotal, _
                                    IsMultiQty, dQuantity, dFreeEvery, dFreeQty, iLastItemAdded, False, hasQtyAvailability, decTaxTableID, oOrderLine.dItemPrice, 0, Me)

        Catch ex As Exception
            ' Not rethrown, so the caller only sees Nothing.
            g_ErrorMessage("adding an item", ex.Message, "Attention", False)
        End Try

        Return oResultItemPurchased
    End Function

    ''' <summary>
    ''' Lets other code raise _Item_Click on this control's behalf.
    ''' </summary>
    Public Sub _RaiseClickEvent(ByVal OrderID As Decimal)
        RaiseEvent _Item_Click(OrderID)
    End Sub

    ''' <summary>
    ''' The scroll buttons are enabled only while items lie outside the control: right when the last
    ''' child ends past the control's width, left when the first child starts before 0. With a
    ''' discount the total turns red and, only if the label is wider than 60, reads like "45.00
    ''' -10%"; otherwise the text is left as it was.
    ''' </summary>
    Public Sub _EnableControls()

        Dim iCount As Integer = 0
        If Not _ItemPurchasedList Is Nothing Then
            iCount = _ItemPurchasedList._Count
        End If

        btnRight.Enabled = iCount > 0 AndAlso _ItemPurchasedList._Children(iCount - 1).Right > Me.Width
        btnLeft.Enabled = iCount > 0 AndAlso _ItemPurchasedList._Children(0).Left < 0

        If _dDiscount > 0 Then
            lblTotal.ForeColor = Color.Red
            If lblTotal.Width > 60 Then
                lblTotal.Text = _ItemPurchasedList._Total.ToString("0.00") & " -" & _dDiscount.ToString("##0") & "%"
            End If

        Else
            lblTotal.Text = _ItemPurchasedList._Total.ToString("0.00")
            lblTotal.ForeColor = Nothing

        End If

    End Sub

    Public Sub _SortItems()
    End Sub

    ''' <summary>
    ''' Shifting the starting position right by half a child width brings earlier items into view,
    ''' then the list is laid out again and the buttons re-evaluated.
    ''' </summary>
    Private Sub btnLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        If Not _ItemPurchasedList Is Nothing Then
            _ItemPurchasedList._StartingPositionChildren.X += _ItemPurchasedList._StartingSizeCildren.Width / 2
            _ItemPurchasedList._RefreshList(Me._OrderID, False)
            _EnableControls()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the left button: shifting left by half a child width reveals later items.
    ''' </summary>
    Private Sub btnRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRight.Click
        If Not _ItemPurchasedList Is Nothing Then
            _ItemPurchasedList._StartingPositionChildren.X -= _ItemPurchasedList._StartingSizeCildren.Width / 2
            _ItemPurchasedList._RefreshList(Me._OrderID, False)
            _EnableControls()
        End If
    End Sub

    ''' <summary>
    ''' One UPDATE rebuilds the header from the order's lines: ex-VAT is the sum of dPrice, inc-VAT
    ''' the sum of dPrice + dVAT, dVAT their VAT, and dFinalTotal the sum of dTotal rounded to 2 per
    ''' line. Only dFinalTotal uses dTotal, so free units lower it but not the VAT figures. ISNULL
    ''' makes an order with no lines total 0. Returns g_DoUpdateRow's result, or False after showing
    ''' an error.
    ''' </summary>
    Public Function _UpdateTotalInDB() As Boolean

        Try
            Dim strFields As String = ""
            Dim strCriteria As String = ""

            strFields &= " dTotalExVAT = ISNULL((SELECT sum( isnull(dPrice, 0 ) ) from tOrderLine where OrderID = " & Me._OrderID.ToString() & " ) ,0),  "
            strFields &= " dTotalIncVAT = ISNULL((SELECT sum( isnull(dPrice, 0 )+isnull(dVAT, 0 ) ) from tOrderLine where OrderID = " & Me._OrderID.ToString() & " ) ,0),  "
            strFields &= " dVAT = ISNULL((SELECT sum(isnull(dVAT, 0 ) ) from tOrderLine where OrderID = " & Me._OrderID.ToString() & " ) ,0),  "
            strFields &= " dFinalTotal = ISNULL((SELECT sum(isnull(ROUND( dTotal, 2), 0 ) ) from tOrderLine where OrderID = " & Me._OrderID.ToString() & " ) ,0)  "


            strCriteria = " ID = " & Me._OrderID.ToString()

            Return g_DoUpdateRow(strCriteria, strFields, "tOrder")

        Catch ex As Exception
            g_ErrorMessage("updating order", ex.Message, "Attention", False)
        End Try

        Return False

    End Function

    Private Sub ucOneOrder_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Dim i As Integer = 0
    End Sub

    Private Sub btnCalculation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculation.Click
        Try
            ' The bill is not shown for an incomplete order when the no-edit-after-accept setting
            ' is on.
            If Not (g_bAfterOrderAccept_NoEdit AndAlso _OrderStatus = enumOrderStatus.Incomplete) Then

                Dim dlgBill As New frmCalculation

                If g_iPostCodeCountry = enumPostCodeCountry.USA Then
                    dlgBill._PrintReceiptLines = _GetOrderAsReceiptPrintLines_Official_USA()
                Else
                    ' The flag passed is true for delivery and takeaway orders.
                    dlgBill._PrintReceiptLines = _GetOrderAsReceiptPrintLines_Unofficial(_OrderDestination = enumOrderDestination.Delivery OrElse _OrderDestination = enumOrderDestination.TakeAway)
                End If

                dlgBill._PrintOrderLines = _GetOrderWithDetailsPrintLines()

                dlgBill.ShowDialog()
            End If
        Catch ex As Exception
            g_ErrorMessage("showing order", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Only a confirmed pick with a positive food ID raises _AddFoodByNumber_Click; adding the food
    ''' is left to that event's handler.
    ''' </summary>
    Private Sub btnSelectWithNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectWithNumber.Click

        Try
            Dim frmSelect As New frmSelectNumber(g_MessageProcessor._MainWindow._AllFoodCharacters)

            frmSelect.ShowDialog()

            If frmSelect._OK Then
                If frmSelect._FoodID > 0 Then
                    RaiseEvent _AddFoodByNumber_Click(frmSelect._FoodID, frmSelect._iType)
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("showing order", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' An unpaid order is editable while Incomplete or On hold, and also Preparing or Processed
    ''' unless the total-specific no-edit setting is on. Only without the no-edit setting does a
    ''' non-negative g_ForbitOrderEditingMinutes add a time limit on the main order's _dtTime: with
    ''' a limit of 30, an order timed 20 minutes ago can be edited and one timed 40 minutes ago
    ''' cannot, and a zero date always can. Non-USA only.
    ''' </summary>
    Private Sub lblTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTotal.Click

        Dim bCanEdit As Boolean
        If g_bAfterOrderAccept_NoEdit Then
            If g_bAfterOrderAccept_NoEdit_Total Then
                bCanEdit = (_OrderStatus = enumOrderStatus.Incomplete OrElse _OrderStatus = enumOrderStatus.On_hold) AndAlso Not _IsPaid
            Else
                bCanEdit = (_OrderStatus = enumOrderStatus.Incomplete OrElse _OrderStatus = enumOrderStatus.On_hold OrElse _OrderStatus = enumOrderStatus.Preparing OrElse _OrderStatus = enumOrderStatus.Processed) AndAlso Not _IsPaid
            End If

        Else
            bCanEdit = (_OrderStatus = enumOrderStatus.Incomplete OrElse _OrderStatus = enumOrderStatus.On_hold OrElse _OrderStatus = enumOrderStatus.Preparing OrElse _OrderStatus = enumOrderStatus.Processed) AndAlso Not _IsPaid

            If bCanEdit Then
                If g_ForbitOrderEditingMinutes >= 0 Then
                    bCanEdit = g_MessageProcessor._MainWindow.ucOneOrderControl._dtTime = g_dtZeroDate OrElse Now.Subtract(g_MessageProcessor._MainWindow.ucOneOrderControl._dtTime).TotalMinutes < g_ForbitOrderEditingMinutes
                End If
            End If
        End If

        If bCanEdit AndAlso g_iPostCodeCountry <> enumPostCodeCountry.USA Then

            Try
                Dim dlgChangeTotal As New frmChangeOrderPrice("Change Total")

                ' The minimum comes from the area or the postcode, whichever the delivery fee is
                ' linked to, and only when it is positive.
                If g_iMinimumOrderAction <> enumMinimumOrderActionType.DoNothing Then
                    If g_eLinkDeliveryFeeTo = enumLinkDeliveryFeeType.ToArea AndAlso g_MessageProcessor._MainWindow.ucCustomerOrderControl._AreadMinOrderTotal > 0 Then
                        dlgChangeTotal._MinTotalOrder = g_MessageProcessor._MainWindow.ucCustomerOrderControl._AreadMinOrderTotal
                    ElseIf g_eLinkDeliveryFeeTo = enumLinkDeliveryFeeType.ToPostCode AndAlso g_MessageProcessor._MainWindow.ucCustomerOrderControl._PostCodedMinOrderTotal > 0 Then
                        dlgChangeTotal._MinTotalOrder = g_MessageProcessor._MainWindow.ucCustomerOrderControl._PostCodedMinOrderTotal
                    End If
                End If

                dlgChangeTotal._Price = _ItemPurchasedList._Total_NoFees
                dlgChangeTotal._Discount = _dDiscount

                dlgChangeTotal.ShowDialog()

                ' The discount percent is worked out from the new price against the old total
                ' without fees. Every line but the last gets its dTotal reduced by that percent
                ' and rounded, and the last takes what is left, so the lines add up to the new
                ' total exactly. With three 10.00 lines cut to 25.00 the discount is 16.67%, the
                ' first two become 8.33 each and the last 25.00 − 16.66 = 8.34.
                If dlgChangeTotal._OK Then
                    Dim decDiscount As Decimal = dlgChangeTotal._Discount
                    Dim decNewTotal As Decimal = Math.Round(dlgChangeTotal._Price, 2)
                    Dim decTotalLeft As Decimal = decNewTotal
                    Dim decNewItemPrice As Decimal

                    Dim db As New BrabeLioDataContext(g_strConnectionString)

                    ' With a zero old total the dialog's own discount is kept, which avoids
                    ' dividing by zero.
                    If _ItemPurchasedList._Total_NoFees <> 0 Then
                        decDiscount = (1 - dlgChangeTotal._Price / _ItemPurchasedList._Total_NoFees) * 100
                    End If

                    Dim iCntChild As Integer
                    For iCntChild = 0 To _ItemPurchasedList._Children.Count - 1
                        Dim oItemPurchased As ucItemPurchased = _ItemPurchasedList._Children(iCntChild)

                        Dim oOrderLine As tOrderLine = (From t In db.tOrderLines Where t.ID = oItemPurchased._ID).FirstOrDefault

                        If Not oOrderLine Is Nothing Then
                            If iCntChild = _ItemPurchasedList._Children.Count - 1 Then
                                decNewItemPrice = decTotalLeft
                            Else
                                decNewItemPrice = Math.Round(g_GetFieldDecimal(oOrderLine.dTotal) * (1 - decDiscount / 100), 2)
                            End If

                            ' Bundle lines with no positive total are left unchanged and take
                            ' nothing from the remainder.
                            If oOrderLine.BundleNo = 0 OrElse oOrderLine.dTotal > 0 Then
                                ' VAT is taken out of the new inclusive price the same way as when
                                ' the item was added, using the item's own VAT rate.
                                Dim decVAT As Decimal = Math.Round((1 - 1 / (1 + oItemPurchased._FoodVAT)) * decNewItemPrice, 2)

                                oOrderLine.dVAT = decVAT
                                oOrderLine.dPrice = decNewItemPrice - decVAT
                                oOrderLine.dTotal = decNewItemPrice

                                decTotalLeft -= decNewItemPrice
                            End If
                        End If
                    Next

                    Dim oOrder As tOrder = (From t In db.tOrders Where t.ID = _OrderID).FirstOrDefault

                    If Not oOrder Is Nothing Then
                        ' The header keeps the discount as the dialog returned it, not the percent
                        ' recomputed above.
                        oOrder.dDiscount = dlgChangeTotal._Discount
                    End If

                    ' Lines must be submitted before _UpdateTotalInDB, whose SQL reads them from
                    ' the database; the reload then shows the new prices.
                    db.SubmitChanges()

                    _UpdateTotalInDB()

                    _LoadOneOrder(_OrderID)
                End If

            Catch ex As Exception
                g_ErrorMessage("changing price", ex.Message, "Attention", False)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Keeps the colour in step with the discount whenever the text changes.
    ''' </summary>
    Private Sub lblTotal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTotal.TextChanged
        If _dDiscount > 0 Then
            lblTotal.ForeColor = Color.Red
        Else
            lblTotal.ForeColor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Ticking asks for a payment type. OK applies its card fee, has the current order refreshed
    ''' and keeps the tick; cancelling unticks the box, which runs this handler again through the
    ''' unchecked branch, clearing the fee and saving unpaid before this call saves as well.
    ''' Unticking sets the fee to 0. The new state is saved to tOrder only for a saved order
    ''' (positive ID) and outside initialisation, but the caption is always refreshed at the end.
    ''' </summary>
    Private Sub chkPaid_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPaid.CheckedChanged
        If Not m_bInitControls Then
            If _OrderID > 0 Then
                If Me.chkPaid.Checked Then
                    Dim bPaid = False
                    If Not m_bInitControls Then
                        Dim oSelectPaymentTypeForm As New frmSelectPaymentType(System.Windows.Forms.Cursor.Position)
                        oSelectPaymentTypeForm.ShowDialog()
                        If oSelectPaymentTypeForm._OK Then
                            UpdateCreditCardFee(oSelectPaymentTypeForm._decFees)
                            g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_RefreshForCreditCardFee, Nothing, Nothing, Nothing, Nothing)
                            bPaid = True
                        End If
                    End If
                    If bPaid Then
                        Me.chkPaid.Text = "PAID"
                        Me.chkPaid.ForeColor = Color.Red
                    Else
                        Me.chkPaid.Checked = False
                    End If
                Else
                    If Not m_bInitControls Then
                        UpdateCreditCardFee(0)
                        g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_RefreshForCreditCardFee, Nothing, Nothing, Nothing, Nothing)
                    End If
                    Me.chkPaid.Text = "NOT PAID"
                    Me.chkPaid.ForeColor = Color.Blue
                End If

                If Not m_bInitControls Then

                    _IsPaid = Me.chkPaid.Checked

                    Try
                        Dim db As New BrabeLioDataContext(g_strConnectionString)
                        Dim oOrder As tOrder = (From t In db.tOrders Where t.ID = _OrderID).FirstOrDefault

                        If Not oOrder Is Nothing Then
                            oOrder.IsPaid = _IsPaid
                            db.SubmitChanges()
                        End If
                    Catch ex As Exception
                        g_ErrorMessage("changing paid status", ex.Message, "Attention", False)
                    End Try
                End If

            End If
        End If

        If Me.chkPaid.Checked Then
            Me.chkPaid.Text = "PAID"
            Me.chkPaid.ForeColor = Color.Red
        Else
            Me.chkPaid.Text = "NOT PAID"
            Me.chkPaid.ForeColor = Color.Blue
        End If

    End Sub

    ''' <summary>
    ''' Checked means auto-grouping is on, so the list is told not to skip grouping and is rebuilt;
    ''' the caption shows "U" when checked and "G" when not.
    ''' </summary>
    Private Sub chkGroupMode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGroupMode.CheckedChanged
        If Not m_bInitControls Then
            _ItemPurchasedList._bSkipAutoGroup = Not Me.chkGroupMode.Checked

            _ItemPurchasedList._RefreshList(_OrderID, True)
        End If

        If Me.chkGroupMode.Checked Then
            Me.chkGroupMode.Text = "U"
            Me.chkGroupMode.ForeColor = Color.Red
        Else
            Me.chkGroupMode.Text = "G"
            Me.chkGroupMode.ForeColor = Color.Blue
        End If

    End Sub


    ''' <summary>
    ''' Errors from the translation step are ignored so the control still shows.
    ''' </summary>
    Public Sub _InitLanguage()
        Try
            g_cLanguage._ProcessForm(Me)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Printing goes through the bill dialog, so the same no-edit guard applies.
    ''' </summary>
    Public Sub _PrintReceipt()
        btnCalculation_Click(Me, Nothing)
    End Sub

End Class
