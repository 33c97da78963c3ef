' Works on one order shown by the control: it matches purchased items against bundle deals, loads
' the order header, keeps the credit card fee line, moves stock quantities in and out of tFood,
' and fills or updates the kitchen queue. Each method opens its own BrabeLioDataContext or runs
' SQL through the g_ helpers, then reloads or recomputes totals so the control matches the
' database. The stock methods change tFood.dAvailableQty, set or clear the bQuantityComputed flag
' on the order lines, and send the new stock levels to the web server as a "foodID#qty!foodID#qty"
' string. Errors are caught inside each method and shown through g_ErrorMessage; they are never
' rethrown.
Imports XTools
Imports System.Web
Imports BrabeLio.KitchenWS
Imports System.Net.Mail
Imports System.Web.HttpUtility
Partial Public Class ucOneOrder
    Inherits UserControl

    ' grouped record

    Sub _CheckForBundleDeals(ByVal BundleList As List(Of clsBundleItem))
        ' Tries each bundle in list order and applies only the first bundle whose conditions can
        ' all be met by separate items that are not yet bundled; once one bundle is written, the
        ' method leaves the loop.
        Try
            ' With no purchased items nothing is checked, because the inner loop reads
            ' _Children(0) before it tests the count.
            If _ItemPurchasedList._Children.Count > 0 Then
                For Each cBundle As clsBundleItem In BundleList
                    ' criticial area: do not inform user
                    Dim bConditionFound As Boolean = False
                    ' Starts at -1 because the Do loop increments before it reads, so the first
                    ' pass reads condition 0.
                    Dim iCnd As Integer = -1
                    ' Clears the claim flags left from the previous bundle attempt, so items that
                    ' an unapplied bundle claimed can match again.
                    _ItemPurchasedList._ResetBundleConditionFoundFlag()
                    ' Walks the conditions and stops at the first one that no item meets;
                    ' bConditionFound stays True only if every condition found an item.
                    Do
                        iCnd = iCnd + 1
                        Dim Cnd As clsBundleConditionItem = cBundle._ConditionList(iCnd)
                        Dim iIt As Integer = -1
                        ' Scans the items in order and stops at the first one that meets this
                        ' condition or at the end of the list.
                        Do
                            iIt = iIt + 1
                            Dim cItem As ucItemPurchased = _ItemPurchasedList._Children(iIt)
                            ' An item qualifies only when it is in no bundle yet, has not been
                            ' claimed by an earlier condition of this bundle, and its food
                            ' variation is in the condition's detail list. Example: two conditions
                            ' both accept a drink and the order has one drink, so the first
                            ' condition claims it, the second finds nothing, and the bundle is not
                            ' applied.
                            bConditionFound = cItem._BundleNo = 0 AndAlso cItem._BundleConditionFound = False _
                            AndAlso Cnd._IsFoodVariationID_InDetailList(cItem._FoodVariationID, cItem._ID) = True
                            If bConditionFound Then
                                ' Claiming the item stops one item from meeting two conditions of
                                ' the same bundle.
                                cItem._BundleConditionFound = bConditionFound
                            End If
                            ' criticial area:
                        Loop Until bConditionFound = True OrElse iIt = _ItemPurchasedList._Children.Count - 1
                    Loop Until bConditionFound = False OrElse iCnd = cBundle._ConditionList.Count - 1

                    ' UPDATE
                    If bConditionFound = True Then
                        ' Only the first matched order line carries the bundle link; the flag
                        ' turns off after it, so every later line is set to zero.
                        Dim ApplyBundleDiscount As Boolean = True
                        ' Position inside the bundle, starting at 1; it grows once per condition,
                        ' even when no order line row is found.
                        Dim iOrder As Integer = 1

                        Dim dcKMAX As BrabeLioDataContext
                        ' All inserts and updates below stay queued in this context until the
                        ' single SubmitChanges after the loop.
                        dcKMAX = New BrabeLioDataContext(g_strConnectionString)
                        Dim iBundle As Integer
                        Dim cItem As ucItemPurchased
                        Dim drOrderLine As tOrderLine
                        '-----------------------------------
                        iBundle = _ItemPurchasedList._GetNextBundleNumber
                        '-----------------------------------

                        ' new order list
                        For Each Cnd As clsBundleConditionItem In cBundle._ConditionList

                            ' The item is looked up again here because its total is recomputed
                            ' after the database write.
                            cItem = _ItemPurchasedList._GetItemByID(Cnd._ItemPurchasedID)

                            ' criticial area: do not inform user
                            drOrderLine = (From t In dcKMAX.tOrderLines Where t.ID = Cnd._ItemPurchasedID).FirstOrDefault
                            ' A condition without a matching tOrderLine row changes nothing in the
                            ' database but still uses up an iOrder value.
                            If drOrderLine IsNot Nothing Then
                                Dim dTotalVAT As Decimal
                                Dim dTotalHT As Decimal
                                ' The bundle record is created only for the first line and ties
                                ' that line to the bundle's food variation.
                                Dim drBundleOrderLine As tOLBundle

                                ' attribute VAT, price 0
                                If ApplyBundleDiscount Then
                                    ' bundle price is VAT included
                                    dTotalVAT = Math.Round((1 - 1 / (1 + CDbl(cItem._FoodVAT))) * CDbl(cBundle._dPrice), 2)

                                    ' price
                                    ' we don't need to reduce the price from all items in the bundle 
                                    ' because all items are linked to the bundle item
                                    dTotalHT = cBundle._dPrice

                                    ' tOLBundle
                                    drBundleOrderLine = New tOLBundle()
                                    ' Links the bundle record to the first member line.
                                    drBundleOrderLine.OrderLineID = drOrderLine.ID
                                    drBundleOrderLine.FoodVariationID = cBundle._FoodVariationID
                                    ' Queued only; it is written together with the line updates at
                                    ' SubmitChanges.
                                    dcKMAX.tOLBundles.InsertOnSubmit(drBundleOrderLine)

                                    ' Turns off the flag so the remaining members go through the
                                    ' zero-price branch below.
                                    ApplyBundleDiscount = False
                                Else
                                    ' Lines after the first have VAT, price and total set to zero,
                                    ' so the bundle amount is not counted again for each member.
                                    drOrderLine.dVAT = 0
                                    drOrderLine.dPrice = 0
                                    drOrderLine.dTotal = 0
                                End If

                                '------------------------------------------------------
                                drOrderLine.BundleNo = iBundle
                                '------------------------------------------------------
                                drOrderLine.BundleID = cBundle._FoodID
                                ' Keeps the members in condition order within the bundle.
                                drOrderLine.iOrder = iOrder
                            End If

                            ' Grows even when the row was missing, so iOrder values can have gaps.
                            iOrder = iOrder + 1

                        Next
                        ' One submit writes the tOLBundle insert and every member line update
                        ' together.
                        dcKMAX.SubmitChanges()

                        ' update total
                        For Each Cnd In cBundle._ConditionList
                            ' The totals are recomputed only after the submit, so they work from
                            ' the saved bundle numbers and zeroed prices.
                            cItem = _ItemPurchasedList._GetItemByID(Cnd._ItemPurchasedID)
                            cItem._UpdateTotalInOrderLine(True)
                        Next
                        ' Reloads the order so the control shows the new bundle numbers and
                        ' prices.
                        _ReLoadOneOrder(True)

                        ' Later bundles are not tried in this call, even if items are still free.
                        Exit For
                    End If
                Next ' sweep bundles
            End If
        Catch ex As Exception
            ' The error is reported only; changes already submitted stay in place.
            g_ErrorMessage("checking for bundles", ex.Message, "Attention", False)
        End Try
    End Sub

        ' --------------------------------------------------------------------------------------------
    Private Sub FillOrderData()
        ' Reads the order header for _OrderID into the control's fields and then enables the
        ' controls; if no row is found, the fields keep their old values and the controls are not
        ' enabled.
        Try
            Dim strSelect As String
            Dim dsData As New clsData

            ' The joins are left joins, so an order with no type or table still comes back, with
            ' empty type and table columns.
            strSelect = "  SELECT tOrder.ID, tOrder.OrderTypeID, tOrder.sComments, tOrder.OrderNo, tOrderType.iOrderDestination, " & _
                        "         tOrder.dtAcceptTime, tOrder.dtTime, tOrder.OrderDateNo, tOrder.IsPaid, " & _
                        "        tOrder.iStatus, tOrder.dDiscount, tOrder.TableID, tTable.Descr TableDescr, iGRec " & _
                        "          FROM tOrder " & _
                        "   left join tOrderType on tOrderType.ID = tOrder.OrderTypeID " & _
                        "   left join tTable on tTable.ID = tOrder.TableID " & _
                        "    WHERE tOrder.ID = " & _OrderID.ToString() & "    "

            dsData._AddTable(strSelect, "tOrder", "ID")
            If dsData._DataSet.Tables("tOrder").Rows.Count > 0 Then
                _OrderTypeID = g_GetFieldDecimal(dsData._DataSet.Tables("tOrder").Rows(0).Item("OrderTypeID"))
                _OrderDestination = g_GetFieldInteger(dsData._DataSet.Tables("tOrder").Rows(0).Item("iOrderDestination"))
                _OrderNo = g_GetFieldDecimal(dsData._DataSet.Tables("tOrder").Rows(0).Item("OrderNo"))
                _dtAcceptTime = g_GetFieldDate(dsData._DataSet.Tables("tOrder").Rows(0).Item("dtAcceptTime"), Nothing)
                _dtTime = g_GetFieldDate(dsData._DataSet.Tables("tOrder").Rows(0).Item("dtTime"), Nothing)
                _OrderDateNo = g_GetFieldDecimal(dsData._DataSet.Tables("tOrder").Rows(0).Item("OrderDateNo"))
                _IsPaid = g_GetFieldBoolean(dsData._DataSet.Tables("tOrder").Rows(0).Item("IsPaid"))
                _OrderStatus = g_GetFieldInteger(dsData._DataSet.Tables("tOrder").Rows(0).Item("iStatus"))
                _dDiscount = g_GetFieldDecimal(dsData._DataSet.Tables("tOrder").Rows(0).Item("dDiscount"))
                _TableID = g_GetFieldDecimal(dsData._DataSet.Tables("tOrder").Rows(0).Item("TableID"))
                _TableDescr = g_GetFieldText(dsData._DataSet.Tables("tOrder").Rows(0).Item("TableDescr"), "")
                _iGRec = g_GetFieldInteger(dsData._DataSet.Tables("tOrder").Rows(0).Item("iGRec"))

                ' A negative _dForceDiscount means no forced discount. A value of zero or more
                ' replaces the loaded discount once and is then reset to -1.
                If _dForceDiscount >= 0 Then
                    _dDiscount = _dForceDiscount
                    ' reset force
                    _dForceDiscount = -1
                    ' update dDiscount
                    If g_GetFieldDecimal(dsData._DataSet.Tables("tOrder").Rows(0).Item("dDiscount")) <> _dDiscount Then
                        ' Written only when it differs from the stored value. The invariant
                        ' culture gives a dot separator in the SQL, for example 12.5 and never
                        ' 12,5.
                        g_DoUpdateRow("tOrder.ID = " & _OrderID.ToString(), "dDiscount=" & _dDiscount.ToString(System.Globalization.CultureInfo.InvariantCulture), "tOrder")
                    End If
                End If

                ' Runs only after every field has been loaded from the row.
                _EnableControls()
            End If
        Catch ex As Exception
            g_ErrorMessage("loading order", ex.Message, "Attention", False)
        End Try

    End Sub


    Private Sub UpdateCreditCardFee(ByVal Fees As Decimal)
        ' Keeps one credit card fee line for the order. A non-zero fee creates or updates the
        ' line, and zero deletes it. Example: a fee of 1.50 with no line inserts one with price
        ' and total 1.50, and a later fee of 0 removes it.
        Try

            Dim dcKMAX As New BrabeLioDataContext(g_strConnectionString)
            Dim drOrderLine As tOrderLine

            ' FirstOrDefault picks one fee line; if several exist, only that one is changed.
            drOrderLine = (From t In dcKMAX.tOrderLines Where t.OrderID = _OrderID And t.iType = enumOrderDetailType.CreditCardFee).FirstOrDefault

            If Fees <> 0 Then
                If drOrderLine Is Nothing Then
                    drOrderLine = New tOrderLine
                    drOrderLine.OrderID = _OrderID
                    drOrderLine.iType = enumOrderDetailType.CreditCardFee
                    drOrderLine.dPrice = Fees
                    drOrderLine.dTotal = Fees
                    dcKMAX.tOrderLines.InsertOnSubmit(drOrderLine)
                End If

                ' After the insert above, drOrderLine is set in both cases, so this updates new
                ' and existing lines alike.
                If drOrderLine IsNot Nothing Then
                    drOrderLine.dPrice = Fees
                    drOrderLine.dTotal = Fees
                End If
            Else
                If drOrderLine IsNot Nothing Then
                    dcKMAX.tOrderLines.DeleteOnSubmit(drOrderLine)
                End If
            End If
            ' Submitted before _UpdateTotalInDB so that the order total includes the fee change.
            dcKMAX.SubmitChanges()
            _UpdateTotalInDB()
        Catch ex As Exception
            g_ErrorMessage("creating credit card fees", ex.Message, "Attention", False)
        End Try
    End Sub

        Function _ComputeQuantities() As Boolean
            ' Takes the ordered items out of stock. The reload first brings the item list and its
            ' bQuantityComputed flags up to date.
            Try
                Dim encodedDetails As String = ""
                Dim iLines As Integer = 0
                _ReLoadOneOrder(True)
                Dim dcKMAX As New BrabeLioDataContext(g_strConnectionString)


                Dim drFood As tFood
                For Each itm As ucItemPurchased In _ItemPurchasedList._Children
                    ' Only items that track availability and are not yet counted are taken; with
                    ' the flags saved below, a second call takes nothing more.
                    If itm._hasQtyAvailability AndAlso itm._bQuantityComputed = False Then
                        drFood = (From t In dcKMAX.tFoods Where t.ID = itm._FoodID).FirstOrDefault

                        If drFood IsNot Nothing Then
                            ' Multi-quantity items subtract their quantity and other items one
                            ' unit per line. Example: stock 10 minus a line of 2.5 gives 7.5; a
                            ' single item gives 9.
                            If itm._IsMultiQty Then
                                drFood.dAvailableQty = drFood.dAvailableQty - itm._dQuantity
                            Else
                                drFood.dAvailableQty = drFood.dAvailableQty - 1
                            End If

                            ' Adds one "!foodID#newQty" segment per line. Two lines for foods 12
                            ' and 15 give "!12#7.5!15#9". The same food can appear more than once.
                            encodedDetails = encodedDetails & "!" & drFood.ID.ToString & "#" & drFood.dAvailableQty.ToString
                            iLines += 1
                        End If
                    End If
                Next
                ' All stock changes are saved together before the lines are flagged.
                dcKMAX.SubmitChanges()

                ' When no stock changed, nothing is flagged and nothing is sent.
                If iLines > 0 Then
                    ' Flags every line of the order as counted, including lines that do not track
                    ' availability.
                    g_DoUpdateRow(" OrderID = " & _ItemPurchasedList._OrderID.ToString, " bQuantityComputed = 1 ", "tOrderLine")


                    ' KM-Serveur Update Products Quantities
                    If encodedDetails.Length > 0 AndAlso _
                            (_OrderTypeID <> 0 AndAlso _
                             _OrderTypeID <> g_OrderTypeID_WebDelivery AndAlso _
                             _OrderTypeID <> g_OrderTypeID_WebPickup) Then
                        ' Do WEB
                        Dim WebServ_DO As KitchenWS.km_server = clsSynch._GetWebServer()
                        ' Reached only for order types that are non-zero and are not web delivery
                        ' or web pickup, so web orders are not sent back to the web server.
                        Dim Result As String = ""
                        ' Removes the leading "!", which the length check guarantees is there.
                        encodedDetails = encodedDetails.Substring(1)
                        ' Changes decimal commas from the current culture into dots, for example
                        ' "7,5" into "7.5".
                        encodedDetails = encodedDetails.Replace(",", ".")

                        Result = WebServ_DO.set_foodqty(encodedDetails, g_iCurrentApp_StoreNumber, clsSynch._GetVerificationString())

                        ' Counts as success only when the service returns a number equal to the
                        ' count of segments sent; otherwise a message is shown, but the local
                        ' stock is already saved and True is still returned.
                        If IsNumeric(Result) AndAlso CInt(Result) = iLines Then

                        Else
                            MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 23, "Fail to update the product quantities of the eShop"), "Attention")
                        End If
                    End If

                End If

                Return True

            Catch ex As Exception
                ' Any exception leads to the False return below, even if some changes were already
                ' submitted.
                g_ErrorMessage(g_cLanguage._GetStringByControlID(m_LanguageFormID, 22, "Fail to update the product quantities"), ex.Message, "Attention", False)
            End Try

            Return False
        End Function ' compute quantities

        Function _ComputeQuantities(ByVal OrderID As Decimal) As Boolean

            ' Same stock taking as the parameterless version, but the lines are read from the
            ' database for the given OrderID and not from the control's item list.
            Try
                Dim encodedDetails As String = ""
                Dim iLines As Integer = 0
                _ReLoadOneOrder(True)
                Dim dcKMAX As New BrabeLioDataContext(g_strConnectionString)
                ' dPiece serves as the quantity of a line, and the order type comes from the
                ' joined order.
                Dim strSelect As String = " SELECT tOrderLine.ID, tFood.hasQtyAvailability, tOrderLine.bQuantityComputed, tOrderLine.FoodID, tFood.iType, tOrderLine.dPiece, tOrder.OrderTypeID " & _
                        " FROM tOrderLine  " & _
                        "  LEFT JOIN tOrder ON tOrder.ID = tOrderLine.OrderID  " & _
                        "  LEFT JOIN tFood ON tFood.ID = tOrderLine.FoodID " & _
                        " WHERE tOrderLine.OrderID = " & OrderID.ToString & ""

                Dim dt As clsData = New clsData()
                dt._AddTable(strSelect, "tOrderLine", "ID")

                ' With no rows, nothing changes and True is still returned.
                If Not dt._DataSet Is Nothing AndAlso dt._DataSet.Tables.Count > 0 AndAlso dt._DataSet.Tables(0).Rows.Count > 0 Then

                    Dim OrderTypeID As Decimal
                    ' Every row belongs to the same order, so the first row's order type stands
                    ' for all of them.
                    OrderTypeID = dt._DataSet.Tables(0).Rows(0).Item("OrderTypeID")


                    For Each r As DataRow In dt._DataSet.Tables(0).Rows
                        If g_GetFieldBoolean(r.Item("hasQtyAvailability")) AndAlso g_GetFieldBoolean(r.Item("bQuantityComputed")) = False Then

                            Dim FoodID As Decimal = g_GetFieldDecimal(r.Item("FoodID"))

                            Dim drFood As tFood = (From t In dcKMAX.tFoods Where t.ID = FoodID).FirstOrDefault

                            If Not drFood Is Nothing Then
                                ' Multi-quantity is decided here by the food's own type, and not
                                ' by a flag on the purchased item.
                                If drFood.iType = ucItemFood.enumFoodType.MultiQty Then
                                    drFood.dAvailableQty = drFood.dAvailableQty - g_GetFieldDecimal(r.Item("dPiece"))
                                Else
                                    drFood.dAvailableQty = drFood.dAvailableQty - 1
                                End If

                                encodedDetails = encodedDetails & "!" & drFood.ID.ToString & "#" & drFood.dAvailableQty.ToString
                                iLines += 1
                            End If

                        End If

                    Next

                    dcKMAX.SubmitChanges()

                    If iLines > 0 Then
                        ' Flags every line of the given order, which may differ from the order
                        ' shown by the control.
                        g_DoUpdateRow(" OrderID = " & OrderID.ToString, " bQuantityComputed = 1 ", "tOrderLine")

                        ' KM-Serveur Update Products Quantities
                        If encodedDetails.Length > 0 AndAlso _
                                OrderTypeID <> g_OrderTypeID_WebDelivery AndAlso OrderTypeID <> g_OrderTypeID_WebPickup Then

                            ' Do WEB
                            Dim WebServ_DO As KitchenWS.km_server = clsSynch._GetWebServer()
                            ' Unlike the parameterless version, an order type of 0 is not excluded
                            ' before the web server is called.
                            Dim Result As String = ""
                            encodedDetails = encodedDetails.Substring(1)
                            encodedDetails = encodedDetails.Replace(",", ".")

                            Result = WebServ_DO.set_foodqty(encodedDetails, g_iCurrentApp_StoreNumber, clsSynch._GetVerificationString())

                            ' Same success test: the returned count must equal the number of
                            ' segments sent.
                            If IsNumeric(Result) AndAlso CInt(Result) = iLines Then

                            Else
                                MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 23, "Fail to update the product quantities of the eShop"), "Attention")
                            End If
                        End If

                    End If
                End If

                Return True

            Catch ex As Exception
                g_ErrorMessage(g_cLanguage._GetStringByControlID(m_LanguageFormID, 22, "Fail to update the product quantities"), ex.Message, "Attention", False)
            End Try

            Return False
        End Function ' compute quantities


        Function _ComputeQuantities_CancelOrder() As Boolean
            ' Undoes the stock taking: only lines already counted get their quantity back, and
            ' then all flags of the order are cleared.
            Try
                Dim encodedDetails As String = ""
                Dim iLines As Integer = 0

                _ReLoadOneOrder(True)
                Dim dcKMAX As New BrabeLioDataContext(g_strConnectionString)


                Dim drFood As tFood
                For Each itm As ucItemPurchased In _ItemPurchasedList._Children
                    ' Needs bQuantityComputed to be set, so items that were never taken are not
                    ' added back, and a second cancel adds nothing once the flags are cleared.
                    If itm._hasQtyAvailability AndAlso itm._bQuantityComputed Then
                        drFood = (From t In dcKMAX.tFoods Where t.ID = itm._FoodID).FirstOrDefault

                        If drFood IsNot Nothing Then

                            ' adds to stock
                            If itm._IsMultiQty Then
                                ' Example: stock 7.5 plus a line of 2.5 gives 10 again.
                                drFood.dAvailableQty = drFood.dAvailableQty + itm._dQuantity
                            Else
                                drFood.dAvailableQty = drFood.dAvailableQty + 1
                            End If

                            encodedDetails = encodedDetails & "!" & drFood.ID.ToString & "#" & drFood.dAvailableQty.ToString

                            iLines += 1
                        End If

                    End If
                Next
                ' Stock is saved before the flags are cleared.
                dcKMAX.SubmitChanges()

                ' Runs even when no stock changed, so every line of the order ends up flagged as
                ' not counted.
                g_DoUpdateRow(" OrderID = " & _ItemPurchasedList._OrderID.ToString, " bQuantityComputed = 0 ", "tOrderLine")

                ' KM-Serveur Update Products Quantities
                If encodedDetails.Length > 0 AndAlso _
                    (_OrderTypeID <> 0 AndAlso _
                    _OrderTypeID <> g_OrderTypeID_WebDelivery AndAlso _
                    _OrderTypeID <> g_OrderTypeID_WebPickup) Then

                    ' Do WEB
                    Dim WebServ_DO As KitchenWS.km_server = clsSynch._GetWebServer()
                    ' Sent only under the same order type rule as the parameterless
                    ' _ComputeQuantities.
                    Dim Result As String = ""
                    encodedDetails = encodedDetails.Substring(1)
                    encodedDetails = encodedDetails.Replace(",", ".")

                    Result = WebServ_DO.set_foodqty(encodedDetails, g_iCurrentApp_StoreNumber, clsSynch._GetVerificationString())

                    ' A count that does not match shows a message, but the local restock stays in
                    ' place.
                    If IsNumeric(Result) AndAlso CInt(Result) = iLines Then

                    Else
                        MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 23, "Fail to update the product quantities of the eShop"), "Attention")
                    End If
                End If

                Return True

            Catch ex As Exception
                g_ErrorMessage(g_cLanguage._GetStringByControlID(m_LanguageFormID, 22, "Fail to update the product quantities"), ex.Message, "Attention", False)
            End Try

            Return False
        End Function ' compute quantities
        ' --------------------------------------- KITCHEN QUEUE -------------------------------------------
        Sub _UpdateKitchenQueue(ByVal UserID As Decimal)
            ' Adds one kitchen queue row, stamped with UserID and the server time, for each normal
            ' line (iType 0) of the order that is not queued yet; calling it again adds only lines
            ' created since the last call.
            Try
                Dim strClauseInsert As String = "  INSERT INTO tKitchenQueue (OrderLineID, UserID, dtTimeIn)" & _
                                                " SELECT tOrderLine.ID, " & UserID.ToString & ", GETDATE() " & _
                                                "FROM tOrderLine " & _
                                                " WHERE OrderID = " & _OrderID.ToString & " AND iType = " & CInt(0).ToString & "  " & _
                                                " AND tOrderLine.ID NOT IN (SELECT OrderLineID FROM tKitchenQueue LEFT JOIn tOrderLine ON tKitchenQueue.OrderLineID = tOrderLine.ID " & _
                                                " WHERE OrderID = " & _OrderID.ToString & ")     "

                ' A failed insert is reported with a message and not retried.
                If g_ExecuteNonQuery(strClauseInsert) = False Then
                    g_ErrorMessage("updating kitchen" _
                                   , "Fail to ", "Attention", False)
                End If
            Catch ex As Exception
                g_ErrorMessage("updating kitchen" _
                               , ex.Message, "Attention", False)
            End Try
        End Sub

        Sub _ModifyKitchenQueueItem(ByVal OrderLineID As Decimal)
            ' Puts every queue row of this line back to status 1 and clears its start time.
            Try
                g_DoUpdateRow(" OrderLineID = " & OrderLineID.ToString, " iStatus = 1, dtStart = NULL ", "tKitchenQueue")
            Catch ex As Exception
                g_ErrorMessage("updating kitchen" _
                               , ex.Message, "Attention", False)
            End Try

        End Sub

        Sub _ModifyAllKitchenQueueToDone()
            ' Marks every queue row for this order's lines as status 2 and stamps the prepared
            ' time with the server clock.
            Try
                g_DoUpdateRow(" OrderLineID IN ( SELECT ID FROM tOrderLine WHERE OrderID = " & _OrderID.ToString & " ) ", " iStatus = 2, dtPrepared = GETDATE() ", "tKitchenQueue")
            Catch ex As Exception
                g_ErrorMessage("updating kitchen" _
                               , ex.Message, "Attention", False)
            End Try

        End Sub


    End Class
