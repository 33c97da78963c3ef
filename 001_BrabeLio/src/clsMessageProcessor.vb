''' <summary>
''' Routes UI notifications from child controls and forms to the kitchen-delivery main window, which
''' it holds from construction. `_PocessMessage` takes an `enumType` code plus up to four untyped
''' parameters, and each case reads those parameters in its own way. Most order-editing cases change
''' an item or the database first, then reload the one-order control so that totals and labels show
''' the change. Separate helpers reopen an item's edit form, swap a material in a purchased item and
''' recalculate its surcharge, and force the main window's panels to repaint.
''' </summary>
Public Class clsMessageProcessor
    ''' <summary>
    ''' The main window that every handler reads and drives; it is set by the constructor.
    ''' </summary>
    Public _MainWindow As frmKitchenDelivery
    Sub New(ByVal MainWindow As frmKitchenDelivery)
        _MainWindow = MainWindow
    End Sub


    ''' <summary>
    ''' Values are implicit after each explicit one: `Unknown` is 0 and the next three are 1 to 3,
    ''' value 4 is skipped, and `CurrentOrder_ReopenItemPurchasedForm` restarts at 5, so `Food`
    ''' comes out as 14. Inserting a member in the middle renumbers every later implicit member.
    ''' </summary>
    Public Enum enumType As Integer
        Unknown
        CurrentOrder_CreateItemFromCatalog
        CurrentOrder_RefreshForVariation
        OrderList_StatusChange
        CurrentOrder_ReopenItemPurchasedForm = 5
        CurrentOrder_RefreshForDeleteTopping
        CurrentOrder_SetDeliveryFee
        CurrentOrder_RefreshRecomputeTotal
        OrderList_Reload
        OrderList_ResetOneOrder
        CurrentOrder_RefreshForSwappingMaterial
        CurrentOrder_RefreshForCreditCardFee
        CurrentOrder_DuplicateOrderLine
        ''' <summary>
        ''' A food variation picked for a catalogue food (frmSelectVariation).
        ''' </summary>
        Food
        'warning Shift sequence for enumType!!!
        Focus_MainWindow = 100
    End Enum

    ''' <summary>
    ''' The meaning and required type of `param1` to `param4` depend on `MessageType`. A caller must
    ''' pass what the matching case casts to, otherwise the implicit conversions throw at run time.
    ''' </summary>
    Public Sub _PocessMessage(ByVal MessageType As enumType, Optional ByVal param1 As Object = Nothing, Optional ByVal param2 As Object = Nothing, Optional ByVal param3 As Object = Nothing, Optional ByVal param4 As Object = Nothing)
        Select Case MessageType
            Case enumType.CurrentOrder_CreateItemFromCatalog

            Case enumType.CurrentOrder_RefreshForVariation
                ' Here `param1` must be the purchased-item control and `param2` the new variation
                ' ID. The item is updated and reloaded before the whole order is reloaded, so the
                ' order view picks up the item's new data.
                Dim Item As ucItemPurchased = param1
                Dim VariationID As Decimal = CDec(param2)

                Item._VariationID = VariationID
                Item._LoadData()

                _MainWindow.ucOneOrderControl._ReLoadOneOrder(True)

            Case enumType.CurrentOrder_RefreshForSwappingMaterial

            Case enumType.CurrentOrder_RefreshForDeleteTopping
                ' Here `param1` is the item and `param2` the topping ID. The item's VAT is
                ' recomputed after the topping is removed and the item reloaded, and only then is
                ' the order view refreshed, so the displayed total includes the new VAT.
                Dim Item As ucItemPurchased = param1
                Dim ToppingID As Decimal = CDec(param2)
                Item._DeleteTopping(ToppingID)
                Item._LoadData()
                Item._ComputeVAT(True)

                _MainWindow.ucOneOrderControl._ReLoadOneOrder(True)

            Case enumType.OrderList_StatusChange
                ' Here `param1` is the order-status control and `param2` the new status code,
                ' which goes through `CInt` before it is handed to the main window. Focus then
                ' returns to the main window.
                Dim Item As ucItemOrderStatus = param1
                Dim iStatus As Decimal = CInt(param2)
                _MainWindow._ChangeOrderStatus(Item, iStatus)
                _MainWindow.Focus()

            Case enumType.CurrentOrder_ReopenItemPurchasedForm
                ' Here `param1` is the purchased item whose edit form is opened again.
                Dim Item As ucItemPurchased = param1
                Reload_frmItemPurchased(Item)

            Case enumType.CurrentOrder_SetDeliveryFee
                ' Here `param1` must convert implicitly to `Decimal`. The customer order is saved
                ' only when a customer contact is selected (ID > 0), so no save happens for an
                ' order with no contact.
                Dim dDeliveryFee As Decimal = param1
                _MainWindow.ucCustomerOrderControl._DeliveryFee = dDeliveryFee
                If _MainWindow.ucCustomerOrderControl._CurrentCustomerContactID > 0 Then
                    _MainWindow.ucCustomerOrderControl._Save(False, False)
                End If
                _MainWindow.ucOneOrderControl._ReLoadOneOrder(True)
                ' The lower label shows the text of whichever of the two order controls is not
                ' visible: the customer control's text while the one-order control is shown, and
                ' the one-order control's text otherwise.
                If _MainWindow.ucOneOrderControl.Visible Then
                    _MainWindow.lblOneOrderLowerDescr.Text = _MainWindow.ucCustomerOrderControl._Text
                Else
                    _MainWindow.lblOneOrderLowerDescr.Text = _MainWindow.ucOneOrderControl._Text
                End If

            Case enumType.CurrentOrder_RefreshForCreditCardFee
                _MainWindow.ucOneOrderControl._ReLoadOneOrder(True)
                If _MainWindow.ucOneOrderControl.Visible Then
                    _MainWindow.lblOneOrderLowerDescr.Text = _MainWindow.ucCustomerOrderControl._Text
                Else
                    _MainWindow.lblOneOrderLowerDescr.Text = _MainWindow.ucOneOrderControl._Text
                End If

            Case enumType.CurrentOrder_RefreshRecomputeTotal
                ' The total is written to the database before the reload, so the reload reads the
                ' updated figure.
                _MainWindow.ucOneOrderControl._UpdateTotalInDB()
                _MainWindow.ucOneOrderControl._ReLoadOneOrder(True)
                _MainWindow._RefreshLabelControl()

            Case enumType.CurrentOrder_DuplicateOrderLine
                ' Copies one order line and its child rows within an order. Here `param1` is the
                ' source line ID, `param2` the target order ID and `param3` an optional bundle
                ' number.
                Dim NewOrderLineID As Decimal = 0
                Dim NewID As Decimal = 0
                Dim OrderLineID As Decimal = param1
                Dim OrderID As Decimal = param2
                Dim sBundleColumnName As String

                ' With no `param3`, the SELECT copies the source's `BundleNo` column. Otherwise
                ' the number is placed in the SELECT as a literal, so `param3 = 7` gives the copy
                ' `BundleNo` 7.
                If param3 IsNot Nothing Then
                    sBundleColumnName = CInt(param3)
                Else
                    sBundleColumnName = "BundleNo"
                End If

                ' The copy's `iOrder` is one above the order's current maximum, placing it last:
                ' lines ordered 1, 2 and 3 give the copy 4. `NewOrderLineID` receives the new
                ' row's ID.
                If g_DoInsertRowWithSelect("tOrderLine",
                                        "OrderID, FoodID, dPiece, dPrice, dItemPrice, dVAT, dTotal, sNote, iType, iOrder, BundleNo, BundleID, IsFreeToppings, iPartNo, IsFixedPrice, IsMultiQty",
                                        " SELECT  " & CStr(OrderID) & ", FoodID, dPiece, dPrice, dItemPrice, dVAT, dTotal, sNote, iType,         (SELECT MAX(iOrder)+1 FROM tOrderLine WHERE OrderID = " & CStr(OrderID) & ") iOrder,         " & sBundleColumnName & ", BundleID, IsFreeToppings, iPartNo, IsFixedPrice, IsMultiQty " &
                                        " FROM tOrderLine WHERE ID = " & CStr(OrderLineID), NewOrderLineID) Then

                    ' The variation, topping, food-line and bundle rows are copied from the source
                    ' line ID to the new line ID in this nested order. Each copy runs only if the
                    ' previous one returned True, and `NewID` only collects unused IDs.
                    If NewOrderLineID > 0 Then
                        If g_DoInsertRowWithSelect("tOLVariation",
                                                "OrderLineID, FoodVariationID",
                                                " SELECT " & NewOrderLineID & ", FoodVariationID " &
                                                " FROM tOLVariation WHERE OrderLineID = " & CStr(OrderLineID), NewID) Then
                            If g_DoInsertRowWithSelect("tOLTopping",
                                                        "OrderLineID, ToppingID, dPrice, iPart",
                                                        " SELECT " & NewOrderLineID & ",  ToppingID, dPrice, iPart " &
                                                        " FROM tOLTopping WHERE OrderLineID = " & CStr(OrderLineID), NewID) Then
                                If g_DoInsertRowWithSelect("tOLFoodLine",
                                    "OrderLineID, MaterialID, iTimes, bInclude, dPrice, OriginalMaterialID",
                                    " SELECT " & NewOrderLineID & ", MaterialID, iTimes, bInclude, dPrice, OriginalMaterialID " &
                                                    " FROM tOLFoodLine WHERE OrderLineID = " & CStr(OrderLineID), NewID) Then

                                    If g_DoInsertRowWithSelect("tOLBundle",
            "OrderLineID, FoodVariationID ",
            " SELECT " & NewOrderLineID & ", FoodVariationID  " &
                                                    " FROM tOLBundle WHERE OrderLineID = " & CStr(OrderLineID), NewID) Then
                                        ' Saving and the total update run only after all four
                                        ' child copies report success.
                                        If _MainWindow.ucCustomerOrderControl._CurrentCustomerContactID > 0 Then
                                            _MainWindow.ucCustomerOrderControl._Save(False, False)
                                        End If

                                        _MainWindow.ucOneOrderControl._UpdateTotalInDB()
                                        _MainWindow.ucOneOrderControl._ReLoadOneOrder(True)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            Case enumType.OrderList_Reload
                Dim bFound As Boolean
                ' After the list is refreshed, and when `g_appfile` is set, the code checks
                ' whether the order open in the one-order control is still among the list's items.
                _MainWindow.ucAllOrderListControl._OrderList._RefreshList(True)
                If g_appfile Then
                    bFound = False
                    For Each Item As ucItemOrder In _MainWindow.ucAllOrderListControl._OrderList._Children
                        If Item._ID = _MainWindow.ucOneOrderControl._OrderID Then
                            bFound = True
                            Exit For
                        End If
                    Next

                    ' The open order is no longer listed, so both order controls are reset to
                    ' order 0, the customer and contact IDs are cleared, and the complete buttons
                    ' and both order controls are disabled until another order is chosen.
                    If Not bFound Then

                        _MainWindow.ucOneOrderControl._OrderID = 0
                        _MainWindow.ucOneOrderControl._LoadOneOrder(0)

                        _MainWindow.ucCustomerOrderControl._CustomerID = 0
                        _MainWindow.ucCustomerOrderControl._OrderID = 0
                        _MainWindow.ucCustomerOrderControl._CurrentCustomerContactID = 0

                        _MainWindow.ucAllOrderListControl._OrderList._sOrderDateNo = ""
                        _MainWindow.ucCustomerOrderControl._LoadOneOrder(0, 8)
                        _MainWindow.lblOneOrderLowerDescr.Text = ""
                        _MainWindow.btnComplete.Enabled = False
                        _MainWindow.btnComplete2.Enabled = False
                        _MainWindow.btnComplete3.Enabled = False
                        _MainWindow.ucOneOrderControl.Enabled = False
                        _MainWindow.ucCustomerOrderControl.Enabled = False


                    End If
                End If

            Case enumType.OrderList_ResetOneOrder
                ' Passing `Nothing` clears the one-order controls before the labels are refreshed.
                _MainWindow._SetOneOrderControls(Nothing, True)
                _MainWindow._RefreshLabelControl()
            Case enumType.Focus_MainWindow
                _MainWindow.Focus()

            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Opens a new, non-modal item form for an existing order line. It is bound to the item's line
    ''' ID, the currently open order ID and the one-order control as its parent.
    ''' </summary>
    Private Sub Reload_frmItemPurchased(ByVal Item As ucItemPurchased)
        Dim IPForm As New frmItemPurchased(Item._Descr, Item)
        IPForm._OrderLineID = Item._ID
        IPForm._OrderID = _MainWindow.ucOneOrderControl._OrderID
        IPForm._ParentControl = _MainWindow.ucOneOrderControl
        IPForm.Show()
    End Sub

    ''' <summary>
    ''' Replaces the material of one food line of a purchased item and sets that line's surcharge.
    ''' The row is found through the material control's `_ExtraID` and saved through a LINQ to SQL
    ''' context. Exceptions are caught and not rethrown, so the caller receives no failure signal.
    ''' </summary>
    Sub _SwapMaterialsInPurchasedItem(ByVal Item As ucItemPurchased, ByVal ucOLFoodLineItem As ucItemMaterial, ByVal NewMaterialItem As ucItemMaterial)
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim itemOLFoodLine As tOLFoodLine

            Dim PriceDiffNewMaterial As Decimal = 0
            Dim PriceDiffCurrentMaterial As Decimal = 0

            Dim oPriceData As New clsData
            Dim sSQL As String
            Dim row As DataRow

            ' No matching row means nothing is changed and nothing is submitted.
            itemOLFoodLine = (From t In db.tOLFoodLines Where t.ID = ucOLFoodLineItem._ExtraID).FirstOrDefault

            If itemOLFoodLine IsNot Nothing Then

                itemOLFoodLine.MaterialID = NewMaterialItem._ID

                ' Switching back to the line's original material removes any surcharge.
                If itemOLFoodLine.OriginalMaterialID = NewMaterialItem._ID Then
                    itemOLFoodLine.dPrice = 0

                Else

                    ' Returns the topping price for the original and the new material for this
                    ' food. A price defined for the item's variation is preferred over the
                    ' topping's base price.
                    sSQL = "  SELECT tMaterial.ID, CASE WHEN  tToppingVariation.dPrice IS NOT NULL THEN tToppingVariation.dPrice ELSE tTopping.dPrice END dPrice " &
                                     " FROM tTopping  " &
                                     " LEFT JOIN tMaterial on tMaterial.ID = tTopping.MaterialID  " &
                                     "  LEFT JOIN tToppingVariation on tToppingVariation.ToppingID = tTopping.ID and tToppingVariation.VariationID = " & Item._VariationID.ToString & " " &
                                     " LEFT JOIN (SELECT MAX(MetricID) MetricID, MaterialID " &
                                    " FROM tMaterialMetric WHERE IsDeleted = 0 GROUP BY MaterialID  " &
                                    " ) Q1             ON Q1.MaterialID =  tMaterial.ID     " &
                                    " WHERE tTopping.IsDeleted=0    " &
                                    " AND tTopping.FoodID = " & Item._FoodID.ToString &
                                    "   AND tTopping.MaterialID in ( " & itemOLFoodLine.OriginalMaterialID.ToString & ", " & NewMaterialItem._ID.ToString & ")    ORDER BY tMaterial.Descr  "



                    oPriceData._AddTable(sSQL, "tTopping", "ID")

                    If oPriceData._DataSet IsNot Nothing AndAlso oPriceData._DataSet.Tables.Count > 0 Then

                        ' A row whose ID matches the original material sets the current price, and
                        ' any other row sets the new price. A material without a row keeps a price
                        ' of 0.
                        For Each row In oPriceData._DataSet.Tables(0).Rows
                            If g_GetFieldDecimal(row.Item("ID")) = itemOLFoodLine.OriginalMaterialID Then
                                PriceDiffCurrentMaterial = g_GetFieldDecimal(row.Item("dPrice"))
                            Else
                                PriceDiffNewMaterial = g_GetFieldDecimal(row.Item("dPrice"))
                            End If
                        Next

                        ' Only an upgrade costs extra. If the original is 1.50 and the new
                        ' material 2.00, the surcharge is 0.50. If the new material costs 1.00,
                        ' the surcharge stays 0.
                        itemOLFoodLine.dPrice = 0
                        If PriceDiffCurrentMaterial < PriceDiffNewMaterial Then
                            itemOLFoodLine.dPrice = PriceDiffNewMaterial - PriceDiffCurrentMaterial
                        End If
                    End If


                End If

                ' The material change and the surcharge are written together in one submit.
                db.SubmitChanges()

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Marks the main window, the order panel and the tab control for repaint, so that their
    ''' backgrounds are drawn again on the next paint.
    ''' </summary>
    Sub _InvalidateBackrounds()
        _MainWindow.Invalidate()
        _MainWindow.pnlOrder.Invalidate()
        _MainWindow.TabControl1.Invalidate()
    End Sub

End Class
