' Shows the purchased lines of one order as a column layout of ucItemPurchased buttons inside the
' ucOneOrder held in _Parent, and keeps the order total in the parent's lblTotal. _InitList, or
' _RefreshList with reload, clears the buttons, runs GetAllItemPurchased to fill three tables in
' _Data, and builds one button per regular line through _AddItem. _AddItem positions each button
' and adds its amount to the totals. When auto grouping is on, it can also fold the button into an
' earlier duplicate. _RefreshList without reload reuses the existing buttons and cached rows to
' rebuild groups, layout and totals, and the click handler calls it after the edit dialog closes.
' _Parent must be set before any load, since nearly every method writes to its controls.
Option Compare Text

Public Class clsItemPurchasedList

    ''' <summary>
    ''' Holds every button in creation order, hidden grouped ones included, so its indexes match the
    ''' row order of tOrderLine; PositionItem and CheckForDuplicates index into it and depend on
    ''' that order.
    ''' </summary>
    Public _Children As List(Of ucItemPurchased)                'keep track of the list for the parent, to be able to iterate
    ''' <summary>
    ''' Receives the buttons as child controls, supplies _ControlDistance and btnLeft for layout,
    ''' and shows the total in lblTotal.
    ''' </summary>
    Public _Parent As ucOneOrder                                'Keeps track of the Control Created in the main app
    ''' <summary>
    ''' Base value for each new button's _TabIndex in _AddItem.
    ''' </summary>
    Public _ParentTabIndex As Integer = 1000                    'Keeps track of the Parent TabIndex offset needed to offset children
    ''' <summary>
    ''' X is the left edge that every column is offset from, and Y is the top of each column.
    ''' </summary>
    Public _StartingPositionChildren As New Point(0, 0)         'Keeps track of the StartingPosition for the first child of the list
    ''' <summary>
    ''' Width is used as the column width and Height as the size tested against btnLeft.Top when
    ''' deciding to start a new column.
    ''' </summary>
    Public _StartingSizeCildren As New Size(0, 0)               'Keeps track of the Size of the child controls list
    ''' <summary>
    ''' Only grows inside PositionItem, except that placing the first item resets Width to one
    ''' column.
    ''' </summary>
    Public _ListSize As Size                                    'Keeps track of the overall Size of the children list
    ''' <summary>
    ''' Set by _InitList and _RefreshList; used in every WHERE clause of GetAllItemPurchased and
    ''' passed to the edit form.
    ''' </summary>
    Public _OrderID As Decimal = 0D                             'Keeps track of the OrderID the control is placed for
    '-------------------------------------------------------------------------------------------------------------------------

    Public ReadOnly Property _Count() As Integer
        Get
            ' With no list, the count is 0.
            If _Children IsNot Nothing Then
                ' With auto grouping on, only buttons not folded into a group are counted; for
                ' example, 5 children with 2 absorbed into a group give 3.
                If g_bAutoGroupItemPurchased Then
                    Dim iCount As Integer = 0
                    For Each item As ucItemPurchased In _Children
                        If item._DoesExistInAGroup = False Then
                            iCount += 1
                        End If
                    Next
                    Return iCount
                Else
                    Return _Children.Count
                End If
            Else
                Return 0
            End If
        End Get
    End Property
    Public _ColumnNumber As Integer = 1
    ''' <summary>
    ''' Regular lines plus delivery fee, bag tax and credit card fee rows (plus VAT in USA mode);
    ''' this is the value written to lblTotal.
    ''' </summary>
    Public _Total As Decimal = 0D
    ''' <summary>
    ''' Regular lines only; the special and fee rows are never added here, and neither is the VAT
    ''' added in _AddItem.
    ''' </summary>
    Public _Total_NoFees As Decimal = 0D
    Public _TextAlign As ContentAlignment = ContentAlignment.MiddleCenter
    ''' <summary>
    ''' Holds the tables tOrderLine, tOrderLineSpecial and tOrderLineCreditCardFee, which
    ''' GetAllItemPurchased registers.
    ''' </summary>
    Public _Data As New clsData

    ''' <summary>
    ''' When True, _AddItem and _RefreshList skip CheckForDuplicates entirely.
    ''' </summary>
    Public _bSkipAutoGroup As Boolean = False  'used on the guest screen to run auto group once for all items

    Public Sub New()
        ' Created up front so _Count, _GetItemByID and the other loops work before the first load.
        _Children = New List(Of ucItemPurchased)
    End Sub

    ''' <summary>
    ''' Attached to every button in _AddItem. It tells the parent which line was clicked, opens
    ''' frmItemPurchased modally with editability decided from the order state, and then rebuilds
    ''' the layout and totals without re-querying.
    ''' </summary>
    Public Sub _ucItemPurchased_Click(sender As Object, e As EventArgs)

        Try

            ' Any sender that is not a ucItemPurchased throws here; the Catch below reports it.
            Dim uc As ucItemPurchased = CType(sender, ucItemPurchased)
            _Parent._RaiseClickEvent(uc._ID)

            Dim frmItem As New frmItemPurchased(uc._Descr, uc)
            frmItem._OrderLineID = uc._ID
            frmItem._OrderID = Me._OrderID
            frmItem._ParentControl = Me._Parent

            ' if the button is clicked directly then allow the "Done" button to actually close the window
            ' event is null in the guest screen
            If TypeOf e IsNot MouseEventArgs AndAlso e IsNot Nothing Then frmItem._DONE_ToExit = True

            ' These statuses make the line read-only whatever the settings.
            Select Case _Parent._OrderStatus
                Case enumOrderStatus.On_hold,
                     enumOrderStatus.Out_For_Delivery,
                     enumOrderStatus.Delivered,
                     enumOrderStatus.Voided,
                     enumOrderStatus.Closed,
                     enumOrderStatus.AfterEndOfDay
                    frmItem._IsEditable = False
                Case Else
                    ' In this mode, editing is allowed only while the order is still Open and is
                    ' not already paid in POS mode.
                    If g_bAfterOrderAccept_NoEdit Then

                        If _Parent._OrderStatus <> enumOrderStatus.Open OrElse (_Parent._IsPaid = True AndAlso g_bPOSMode) Then
                            frmItem._IsEditable = False
                        Else
                            frmItem._IsEditable = True
                        End If
                    Else
                        ' And binds tighter than OrElse, so this reads (limit >= 0 And time set
                        ' And elapsed > limit) OrElse (paid And POS mode). For example, a limit of
                        ' 10 with an order placed 15 minutes ago gives read-only, and a limit of
                        ' -1 turns the time check off.
                        If g_ForbitOrderEditingMinutes >= 0 AndAlso _Parent._dtTime <> g_dtZeroDate AndAlso Now.Subtract(_Parent._dtTime).TotalMinutes > g_ForbitOrderEditingMinutes OrElse
                        (_Parent._IsPaid = True AndAlso g_bPOSMode) Then
                            'order is not editable
                            frmItem._IsEditable = False
                        Else
                            frmItem._IsEditable = True
                        End If 'g_ForbitOrderEditingMinutes ...
                    End If
            End Select


            ' ShowDialog blocks, so the refresh below runs only after the form is closed.
            frmItem.ShowDialog(g_MessageProcessor._MainWindow)
            ' Reuses the cached rows and existing buttons to re-run grouping, positioning and
            ' totals.
            Me._RefreshList(Me._OrderID, False)
        Catch ex As Exception
            g_ErrorMessage("editing item", ex.Message, "Attention", False)
        End Try

    End Sub

    ''' <summary>
    ''' Loads an order from scratch: it resets the totals, removes old buttons, queries the three
    ''' tables and creates a button per regular line. _AddItem does the per-line summing, and the
    ''' special and fee rows are added here to _Total only.
    ''' </summary>
    Public Sub _InitList(ByVal OrderID As Decimal)

        Try
            ' Passed ByRef to _AddItem as the count of hidden grouped buttons, so each later
            ' duplicate search starts at the last existing child.
            Dim iSoFarItemes As Integer = 0
            Me._OrderID = OrderID
            Me._Total = 0D
            Me._Total_NoFees = 0D

            'we will code coast that the order lines created will be created from the existing order
            'so we will only check for the total in the next loop
            Me.RemoveAllItems()
            ' Runs after RemoveAllItems so that the buttons and rows from a previous order are
            ' gone before new ones are built.
            Me.GetAllItemPurchased()
            If Me._Data._DataSet.Tables.Count > 0 Then
                'the DB will store all the order Line Items unless for the bundle....
                If Me._Data._DataSet.Tables("tOrderLine").Rows.Count > 0 Then
                    For Each row As DataRow In Me._Data._DataSet.Tables("tOrderLine").Rows
                        Dim iBundleNo As Integer? = DirectCast(row("BundleNo"), Integer?)
                        Dim sVariationDescr As String = g_GetFieldText(row("VariationDescr"), "")
                        Dim dPiece As Decimal = g_GetFieldDecimal(row("dPiece"))
                        Dim sNumbers = "0123456789"
                        ' Strips a leading "digit." prefix from the variation text, so "2.Large"
                        ' becomes "Large"; the length must be over 2, so "2." alone is kept.
                        If sVariationDescr.Length > 2 AndAlso sVariationDescr.Substring(1, 1) = "." AndAlso sNumbers.IndexOf(sVariationDescr.Substring(0, 1)) >= 0 Then
                            sVariationDescr = sVariationDescr.Substring(2)
                        End If

                        Dim sDescr As String = g_GetFieldText(row("FoodDescr"), "") & " " & sVariationDescr & " (" & g_GetFieldDecimal(row("dTotal")).ToString("0.00") & ")"
                        ' dPiece is passed as the quantity; _AddItem adds this line to _Total and
                        ' _Total_NoFees.
                        Me._AddItem(g_GetFieldDecimal(row("ID")), sDescr.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " "), g_GetFieldText(row("FoodGroupDescr"), ""), g_GetFieldInteger(row("iOrder")), iBundleNo, g_GetFieldBoolean(row("IsFixedPrice")), g_GetFieldDecimal(row("dPrice")), g_GetFieldDecimal(row("dTotal")), g_GetFieldBoolean(row("IsMultiQty")), dPiece, g_GetFieldDecimal(row("dFreeEvery")), g_GetFieldDecimal(row("dFreeQty")), iSoFarItemes, g_GetFieldBoolean(row("bQuantityComputed")), g_GetFieldBoolean(row("hasQtyAvailability")), g_GetFieldDecimal(row("TaxTableID")), g_GetFieldDecimal(row("dItemPrice")), g_GetFieldDecimal(row("KitchenQueueID")), _Parent)
                    Next row
                    _Parent._EnableControls()
                End If


                'now let's populate the others
                'the special button
                If Me._Data._DataSet.Tables("tOrderLineSpecial").Rows.Count > 0 Then
                    ' Delivery fee and bag tax rows go into _Total only.
                    For Each row As DataRow In Me._Data._DataSet.Tables("tOrderLineSpecial").Rows
                        Me._Total += g_GetFieldDecimal(row("dTotal"))
                    Next row
                End If

                'credit card fee
                If Me._Data._DataSet.Tables("tOrderLineCreditCardFee").Rows.Count > 0 Then
                    ' Credit card fee rows likewise go into _Total only.
                    For Each row As DataRow In Me._Data._DataSet.Tables("tOrderLineCreditCardFee").Rows
                        Me._Total += g_GetFieldDecimal(row("dTotal"))
                    Next row
                End If
                Me._Parent.lblTotal.Text = Me._Total.ToString("0.00")

            End If

        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' With bReload True, this discards the buttons and dataset, re-queries, and recreates buttons
    ''' through _AddItem, where the totals are summed. With bReload False, it keeps the buttons,
    ''' clears their group state, then walks the rows in order to regroup, re-lay out and re-sum
    ''' from each row's dTotal.
    ''' </summary>
    Public Sub _RefreshList(ByVal OrderID As Decimal, ByVal bReload As Boolean)

        Try
            Dim sDescr As String = ""
            Dim iSoFarItemes As Integer = 0
            Dim iItem As Integer = 0
            Dim iNumberOfInvisibleItems As Integer = 0
            Dim uc As ucItemPurchased
            Me._OrderID = OrderID
            Me._Total = 0D
            Me._Total_NoFees = 0D

            If bReload = True Then
                'we will code coast that the order lines created will be created from the existing order
                'so we will only check for the total in the next loop
                Me.RemoveAllItems()
                If Me._Data._DataSet IsNot Nothing AndAlso Me._Data._DataSet.Tables.Count > 0 Then
                    ' The old DataSet is disposed and replaced, so GetAllItemPurchased fills a
                    ' fresh one.
                    Me._Data._DataSet.Dispose()
                    Me._Data._DataSet = Nothing
                    Me._Data._DataSet = New DataSet
                End If
                Me.GetAllItemPurchased()
            End If

            If Me._Data._DataSet.Tables.Count > 0 Then
                'the DB will store all the order Line Items unless for the bundle....
                If Me._Data._DataSet.Tables("tOrderLine").Rows.Count > 0 Then

                    ' This reset is needed because CheckForDuplicates skips buttons already in a
                    ' group; without it, old group membership would stay and groups could not be
                    ' rebuilt after an edit.
                    If g_bAutoGroupItemPurchased AndAlso bReload = False Then
                        For Each row As DataRow In Me._Data._DataSet.Tables("tOrderLine").Rows
                            ' Every row ID must have a button here; _GetItemByID returns Nothing
                            ' otherwise, and the next line would throw into the Catch.
                            uc = Me._GetItemByID(g_GetFieldDecimal(row("ID")))
                            uc._DoesExistInAGroup = False
                            uc._DuplicateItemList = New List(Of ucItemPurchased) 'clear the children because we will reload them
                            uc.ForeColor = SystemColors.ControlText
                            uc.Visible = True
                            uc._IsVisible = True ' to be used in the Add Item Pressed event
                        Next row
                    End If

                    ' Indexed loop so the row position lines up with _Children; in the non-reload
                    ' branch, iSoFarItemes plus iNumberOfInvisibleItems always equals iItem.
                    For iItem = 0 To Me._Data._DataSet.Tables("tOrderLine").Rows.Count - 1
                        Dim row As DataRow = Me._Data._DataSet.Tables("tOrderLine").Rows(iItem)
                        If bReload = True Then
                            Dim sVariationDescr As String = g_GetFieldText(row("VariationDescr"), "")
                            Dim sNumbers = "0123456789"
                            If sVariationDescr.Length > 2 AndAlso sVariationDescr.Substring(1, 1) = "." AndAlso sNumbers.IndexOf(sVariationDescr.Substring(0, 1)) >= 0 Then
                                sVariationDescr = sVariationDescr.Substring(2)
                            End If

                            sDescr = g_GetFieldText(row("FoodDescr"), "") & " " & sVariationDescr & " (" & g_GetFieldDecimal(row("dTotal")).ToString("0.00") & ")"
                            Dim dPiece As Decimal = g_GetFieldDecimal(row("dPiece"))
                            ' The hidden counter is passed ByRef, so _AddItem increments it when
                            ' it hides a grouped button.
                            uc = Me._AddItem(g_GetFieldDecimal(row("ID")), sDescr.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " "), g_GetFieldText(row("FoodGroupDescr"), ""), g_GetFieldInteger(row("iOrder")), DirectCast(row("BundleNo"), Integer?), g_GetFieldBoolean(row("IsFixedPrice")), g_GetFieldDecimal(row("dPrice")), g_GetFieldDecimal(row("dTotal")), g_GetFieldBoolean(row("IsMultiQty")), dPiece, g_GetFieldDecimal(row("dFreeEvery")), g_GetFieldDecimal(row("dFreeQty")), iNumberOfInvisibleItems, g_GetFieldBoolean(row("bQuantityComputed")), g_GetFieldBoolean(row("hasQtyAvailability")), g_GetFieldDecimal(row("TaxTableID")), g_GetFieldDecimal(row("dItemPrice")), g_GetFieldDecimal(row("KitchenQueueID")), _Parent)
                        Else
                            uc = Me._GetItemByID(g_GetFieldDecimal(row("ID")))
                            'now, move this item. If it is either a new item or a returning item due to setting the for the group flag to false
                            If g_bAutoGroupItemPurchased AndAlso Me._bSkipAutoGroup = False AndAlso uc._DoesExistInAGroup = False Then Me.CheckForDuplicates(uc, iSoFarItemes - 1 + iNumberOfInvisibleItems)

                            If g_bAutoGroupItemPurchased = False OrElse uc._DoesExistInAGroup = False Then
                                ' A non-negative count makes PositionItem find the previous shown
                                ' button by index instead of appending after the last child.
                                Me.PositionItem(uc, iSoFarItemes, iNumberOfInvisibleItems)
                                uc.Visible = True
                                uc._IsVisible = True ' to be used in the Add Item Pressed event
                                uc.Text = uc._SetItemDescription
                                iSoFarItemes += 1
                            Else
                                ' Grouped buttons stay in _Children and the parent's controls but
                                ' are hidden, so a later refresh can show them again.
                                uc.Visible = False
                                uc._IsVisible = False ' to be used in the Add Item Pressed event
                                iNumberOfInvisibleItems += 1
                            End If
                            If g_bOrderDetailButtonFontBold = True Then
                                uc.Font = New Font(g_sOrderDetailButtonFont, g_iOrderDetailButtonSize, FontStyle.Bold)
                            Else
                                uc.Font = New Font(g_sOrderDetailButtonFont, g_iOrderDetailButtonSize, FontStyle.Regular)
                            End If

                            ' Every row is summed, hidden grouped ones included, so the total
                            ' covers all lines; Math.Round uses banker's rounding, so 2.345
                            ' becomes 2.34.
                            uc._dTotal = g_GetFieldDecimal(row("dTotal"))
                            Me._Total += Math.Round(uc._dTotal, 2)
                            Me._Total_NoFees += Math.Round(uc._dTotal, 2)
                        End If
                    Next
                    _Parent._EnableControls()
                End If
            End If


            'now let's populate the others
            'the special button
            If Me._Data._DataSet.Tables.Count > 0 Then
                If Me._Data._DataSet.Tables("tOrderLineSpecial").Rows.Count > 0 Then
                    For Each row As DataRow In Me._Data._DataSet.Tables("tOrderLineSpecial").Rows
                        ' Fee rows again go to _Total only, after each is rounded to two decimals.
                        Me._Total += g_GetFieldDecimal(Math.Round(row("dTotal"), 2))
                    Next row
                End If
            End If

            'credit card fee
            If Me._Data._DataSet.Tables.Count > 0 Then
                If Me._Data._DataSet.Tables("tOrderLineCreditCardFee").Rows.Count > 0 Then
                    For Each row As DataRow In Me._Data._DataSet.Tables("tOrderLineCreditCardFee").Rows
                        Me._Total += g_GetFieldDecimal(Math.Round(row("dTotal"), 2))
                    Next row
                End If
            End If
            Me._Parent.lblTotal.Text = Me._Total.ToString("0.00")
            Me._Parent._EnableControls()
        Catch ex As Exception
            g_ErrorMessage("adding item", ex.Message, "Attention", True)
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Builds three queries filtered on _OrderID and registers each in _Data as a named table keyed
    ''' on ID; the table names must match the ones read by _InitList and _RefreshList.
    ''' </summary>
    Private Sub GetAllItemPurchased()

        'a Sub to get the items purchased
        Dim sSQL As String
        Dim sTableName As String
        Dim sPrimaryKey As String
        Dim sSortTableName As String = ""

        'this is to sort the print by the n order
        If g_bSortByFoodGroup = True Then
            ' When set, the food group print order sorts between BundleNo and iOrder.
            sSortTableName &= " tFoodGroup.dPrintOrder, "
        End If

        'order lines other
        sSQL = "   SELECT tOrderLine.ID, tOrderLine.FoodID, tOrderLine.dPiece, " & _
               "         tOrderLine.dPrice, tOrderLine.dTotal, tOrderLine.dVAT, " & _
               "         tVariation.Descr  VariationDescr, tFood.Descr FoodDescr, " & _
               "          isnull(tFoodGroup.Descr,'') FoodGroupDescr, tOrderLine.iType, " & _
               "          tOrderLine.BundleNo, tOrderLine.iOrder, tOrderLine.IsFixedPrice, " & _
               "          tOrderLine.IsMultiQty, tFood.dQuantity, tFood.dFreeEvery, tFood.dFreeQty, " & _
               "          tOrderLine.bQuantityComputed, tFood.hasQtyAvailability,  " & _
               "            CASE WHEN ISNULL( BundleFood.TaxTableID, 0) > 0 THEN BundleFood.TaxTableID ELSE  tFood.TaxTableID END TaxTableID,  " & _
               "            tOrderLine.dItemPrice, KitchenQueue.ID KitchenQueueID " & _
               "    FROM tOrderLine " & _
               "  left join tFood on tOrderLine.FoodID = tFood.ID " & _
               "  left join tOLVariation on tOLVariation.OrderLineID = tOrderLine.ID " & _
               "  left join tFoodVariation on tOLVariation.FoodVariationID = tFoodVariation.ID " & _
               "  left join tVariation on tFoodVariation.VariationID = tVariation.ID " & _
               "  left join tFoodGroup on tFoodGroup.ID = tFood.FoodGroupID " & _
               "  left join tFood BundleFood on tOrderLine.BundleID = BundleFood.ID  " & _
               "  left join (SELECT MAX(tKitchenQueue.ID) ID, tKitchenQueue.OrderLineID FROM tKitchenQueue GROUP BY tKitchenQueue.OrderLineID ) KitchenQueue " & _
                 "              on KitchenQueue.OrderLineID = tOrderLine.ID " & _
              "   WHERE tOrderLine.OrderID = " & _OrderID.ToString & _
                  "   AND tOrderLine.iType = 0" & _
                  "  Order By tOrderLine.BundleNo Desc, " & sSortTableName & " tOrderLine.iOrder  "
        ' Regular lines are iType 0. TaxTableID comes from the bundle's food when that is above 0,
        ' otherwise from the item. KitchenQueueID is the highest queue ID for the line. Lines are
        ' sorted by BundleNo descending, and that order fixes the order of _Children and of the
        ' layout.
        sTableName = "tOrderLine"
        sPrimaryKey = "ID"
        Me._Data._AddTable(sSQL, sTableName, sPrimaryKey)

        'order lines special
        sSQL = "   SELECT tOrderLine.ID, tOrderLine.FoodID, tOrderLine.dPiece, " & _
               "         tOrderLine.dPrice, tOrderLine.dTotal, tOrderLine.dVAT, " & _
               "         tVariation.Descr  VariationDescr, tFood.Descr FoodDescr, " & _
               "          isnull(tFoodGroup.Descr,'') FoodGroupDescr, tOrderLine.iType, " & _
               "          tOrderLine.dItemPrice  " & _
               "    FROM tOrderLine " & _
               "  left join tFood on tOrderLine.FoodID = tFood.ID " & _
               "  left join tOLVariation on tOLVariation.OrderLineID = tOrderLine.ID " & _
               "  left join tFoodVariation on tOLVariation.FoodVariationID = tFoodVariation.ID " & _
               "  left join tVariation on tFoodVariation.VariationID = tVariation.ID " & _
               "  left join tFoodGroup on tFoodGroup.ID = tFood.FoodGroupID  " & _
               "   WHERE tOrderLine.OrderID = " & _OrderID.ToString & _
                   "   AND (tOrderLine.iType = " & CInt(enumOrderDetailType.DeliveryFee).ToString & _
                   " OR         tOrderLine.iType = " & CInt(enumOrderDetailType.SpecialBagTax).ToString & ")  "
        ' Delivery fee and bag tax lines, selected by their enumOrderDetailType values.
        sTableName = "tOrderLineSpecial"
        sPrimaryKey = "ID"
        Me._Data._AddTable(sSQL, sTableName, sPrimaryKey)

        'order lines credit card fee
        sSQL = "   SELECT tOrderLineCreditCardFee.ID, tOrderLineCreditCardFee.FoodID, tOrderLineCreditCardFee.dPiece, " & _
               "         tOrderLineCreditCardFee.dPrice, tOrderLineCreditCardFee.dTotal, tOrderLineCreditCardFee.dVAT, " & _
               "         tVariation.Descr  VariationDescr, tFood.Descr FoodDescr, " & _
               "          isnull(tFoodGroup.Descr,'') FoodGroupDescr, tOrderLineCreditCardFee.iType " & _
               "     FROM tOrderLine tOrderLineCreditCardFee " & _
               "  left join tFood on tOrderLineCreditCardFee.FoodID = tFood.ID " & _
               "  left join tOLVariation on tOLVariation.OrderLineID = tOrderLineCreditCardFee.ID " & _
               "  left join tFoodVariation on tOLVariation.FoodVariationID = tFoodVariation.ID " & _
               "  left join tVariation on tFoodVariation.VariationID = tVariation.ID " & _
               "  left join tFoodGroup on tFoodGroup.ID = tFood.FoodGroupID  " & _
               "   WHERE tOrderLineCreditCardFee.OrderID = " & _OrderID.ToString & _
                   "   AND tOrderLineCreditCardFee.iType =  " & CInt(enumOrderDetailType.CreditCardFee).ToString & " "
        ' Credit card fee lines come from the same tOrderLine table under an alias, so they land
        ' in a separately named table.
        sTableName = "tOrderLineCreditCardFee"
        sPrimaryKey = "ID"
        Me._Data._AddTable(sSQL, sTableName, sPrimaryKey)

    End Sub
    ''' <summary>
    ''' Creates and configures one button, optionally folds it into an earlier duplicate, then
    ''' either positions and shows it or hides it. It registers the button with the list and the
    ''' parent, adds the line amount to the totals, and wires the click handler. On an exception the
    ''' error is reported and the partly built button, or Nothing, is returned.
    ''' </summary>
    Public Function _AddItem(ByVal ID As Decimal, ByVal sDescr As String, ByVal sFoodGroupDescr As String, ByVal iOrder As Integer, ByVal iBundleNo As Integer?, ByVal IsFixedPrice As Boolean, ByVal dPrice As Decimal, ByVal dTotal As Decimal, ByVal IsMultiQty As Boolean, ByVal dQuantity As Decimal, ByVal dFreeEvery As Decimal, ByVal dFreeQty As Decimal, ByRef iNumberOfInvisibleItems As Integer, ByVal bQuantityComputed As Boolean, ByVal hasQtyAvailability As Boolean, ByVal decTaxTableID As Decimal, ByVal dItemPrice As Decimal, KitchenQueueID As Decimal, ByVal ParentOrder As ucOneOrder) As ucItemPurchased

        Dim I As Integer
        Dim uc As ucItemPurchased = Nothing
        Try

            Dim dTempQuantity As Decimal = dQuantity

            uc = New ucItemPurchased
            uc._TabIndex = _ParentTabIndex + I + 1
            uc._ID = ID
            uc._Size = New Size(g_OrderItemPurchasedButtonWidth, g_OrderItemPurchasedButtonHeight)
            ' Back-reference so the button can reach this list.
            uc._ParentGroupList = Me
            ' Runs after _ID is set and before the remaining properties are copied in.
            uc._LoadData()
            uc._iOrder = iOrder
            uc._BundleNo = iBundleNo
            uc._IsFixedPrice = IsFixedPrice
            uc._IsMultiQty = IsMultiQty
            uc._dFreeEvery = dFreeEvery
            uc._dFreeQty = dFreeQty
            uc._bQuantityComputed = bQuantityComputed
            uc._hasQtyAvailability = hasQtyAvailability
            uc._TaxTableID = decTaxTableID
            uc._dQuantity = dQuantity
            ' True when the line has any kitchen queue record, since the query returns the highest
            ' queue ID.
            uc._hasKitchenQueueRecords = (KitchenQueueID > 0)
            uc._ParentOrder = ParentOrder

            'now, if the group print setting is turned on, then we will check for duplicates
            If g_bAutoGroupItemPurchased AndAlso Me._bSkipAutoGroup = False AndAlso Me._Children.Count > 0 Then Me.CheckForDuplicates(uc, Me._Count - 1 + iNumberOfInvisibleItems)

            'now, move this item. If it is either a new item or a returning item due to setting the for the group flag to false
            If g_bAutoGroupItemPurchased = False OrElse uc._DoesExistInAGroup = False Then
                ' -1 tells PositionItem to place the button after the last shown child.
                Me.PositionItem(uc, -1, 0)
                uc._InitControl()
                uc.Visible = True
            Else
                uc.Visible = False
                ' Updates the caller's ByRef counter so its next duplicate search start stays
                ' aligned with _Children.
                iNumberOfInvisibleItems += 1
            End If
            If g_bOrderDetailButtonFontBold = True Then
                uc.Font = New Font(g_sOrderDetailButtonFont, g_iOrderDetailButtonSize, FontStyle.Bold)
            Else
                uc.Font = New Font(g_sOrderDetailButtonFont, g_iOrderDetailButtonSize, FontStyle.Regular)
            End If

            uc.TextAlign = Me._TextAlign

            ' Added to both the list and the parent's controls even when hidden, so it can be
            ' shown again later.
            Me._Children.Add(uc)
            Me._Parent.Controls.Add(uc)

            If IsMultiQty = True Then
                If dFreeEvery < 1 Then
                    dTempQuantity = dQuantity
                Else
                    dTempQuantity = (dQuantity - Math.Floor(dQuantity / dFreeEvery))
                End If
            End If

            ' In USA mode, the price is summed and the VAT from _ComputeVAT is added to _Total
            ' only; elsewhere the line total is summed. Fixed-price lines use the dPrice argument,
            ' while other lines read the amount from the button.
            If g_iPostCodeCountry = enumPostCodeCountry.USA Then
                If IsFixedPrice = True Then
                    Me._Total += dPrice
                    Me._Total_NoFees += dPrice
                Else
                    Me._Total += Math.Round(uc._dPrice, 2)
                    Me._Total_NoFees += Math.Round(uc._dPrice, 2)
                End If

                uc._ComputeVAT(True)

                Me._Total += uc._dVAT
            Else
                If IsFixedPrice = True Then
                    Me._Total += dPrice
                    Me._Total_NoFees += dPrice
                Else
                    Me._Total += Math.Round(uc._dTotal, 2)
                    Me._Total_NoFees += Math.Round(uc._dTotal, 2)
                End If
            End If

            AddHandler uc.Click, AddressOf Me._ucItemPurchased_Click
        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        Finally
        End Try

        Return uc

    End Function

    ''' <summary>
    ''' Runs when the first table has rows or buttons exist. It removes each button from the parent,
    ''' disposes all of them, starts a new empty list, repaints, and finally empties every table in
    ''' the dataset.
    ''' </summary>
    Private Sub RemoveAllItems()
        Dim uc As ucItemPurchased

        Try
            'we need to crete a loop here to clean the children
            If Not (Me._Data._DataSet Is Nothing OrElse Me._Data._DataSet.Tables.Count <= 0 OrElse Me._Data._DataSet.Tables(0).Rows.Count <= 0) OrElse Me._Children.Count > 0 Then

                'need to clear the orders here
                For Each uc In Me._Children
                    ' Buttons are detached from the parent before being disposed in a separate
                    ' loop.
                    Me._Parent.Controls.Remove(uc)
                Next
                For Each uc In Me._Children
                    uc.Dispose()
                Next
                Me._Children.Clear()
                Me._Children = New List(Of ucItemPurchased)
                Me._Parent.Refresh()
            End If

            For Each oTable In Me._Data._DataSet.Tables
                oTable.Rows.Clear()
            Next
        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Linear search that returns the first button with a matching ID, or Nothing when none
    ''' matches.
    ''' </summary>
    Public Function _GetItemByID(ByVal OrderDetailID As Decimal) As ucItemPurchased
        Dim uc As ucItemPurchased

        For Each uc In Me._Children
            If uc._ID = OrderDetailID Then
                Return uc
            End If
        Next

        Return Nothing

    End Function

    Public Sub _ResetBundleConditionFoundFlag()

        ' Clears the flag on every button, hidden ones included.
        For Each uc In Me._Children
            uc._BundleConditionFound = False
        Next

    End Sub

    ''' <summary>
    ''' Returns the highest BundleNo plus 1, so bundles 2 and 5 give 6 and an empty list gives 1. A
    ''' button whose BundleNo is Nothing compares as Nothing, which If treats as False, so it is
    ''' skipped.
    ''' </summary>
    Public Function _GetNextBundleNumber() As Integer
        Dim iBundle As Integer = 0

        For Each item In Me._Children
            If item._BundleNo > iBundle _
            Then iBundle = item._BundleNo
        Next

        Return iBundle + 1

    End Function

    ''' <summary>
    ''' Places a button below the previous shown button in the same column, or at the top of the
    ''' next column when it would reach the parent's btnLeft. iSoFarItemes of -1 means append after
    ''' the last child; a non-negative value is the shown count used during a refresh.
    ''' </summary>
    Private Sub PositionItem(ByVal Item As ucItemPurchased, ByVal iSoFarItemes As Integer, ByVal iNumberOfInvisibleItems As Integer)
        Dim iTop As Integer = _StartingPositionChildren.Y
        Dim prevctrl As ucItemPurchased = Nothing
        Dim iColumn As Integer = 1
        Dim iTempCount As Integer
        ' In append mode, _Count is read before the new button is added to _Children, so it counts
        ' only the existing shown buttons.
        If iSoFarItemes >= 0 Then iTempCount = iSoFarItemes Else iTempCount = Me._Count

        'if the order list has already contents
        If iTempCount > 0 Then
            'let's look for the upper control
            If iSoFarItemes >= 0 Then
                If g_bAutoGroupItemPurchased Then
                    'when g_bAutoGroupItemPurchased is turned on, some of the items might be not shown
                    Dim iStartAt As Integer = iSoFarItemes + iNumberOfInvisibleItems - 1
                    ' Walks back over buttons folded into a group to find the last shown one.
                    Do While iStartAt >= 0 AndAlso Me._Children(iStartAt)._DoesExistInAGroup = True
                        iStartAt -= 1
                    Loop
                    prevctrl = Me._Children(iStartAt)
                Else
                    prevctrl = Me._Children(iSoFarItemes - 1)
                End If
            Else
                If g_bAutoGroupItemPurchased Then
                    Dim iStartAt As Integer = Me._Children.Count - 1
                    Do While iStartAt >= 0 AndAlso Me._Children(iStartAt)._DoesExistInAGroup = True
                        iStartAt -= 1
                    Loop
                    prevctrl = Me._Children(iStartAt)
                Else
                    prevctrl = Me._Children(Me._Children.Count - 1)
                End If
            End If
            iColumn = prevctrl._iColumn
            ' The new top is the previous button's bottom plus the gap, in that button's column.
            iTop = prevctrl.Bottom + Me._Parent._ControlDistance
        End If

        'let's check for extra placement
        If iTempCount > 0 AndAlso iTop + _StartingSizeCildren.Height > _Parent.btnLeft.Top Then
            iColumn += 1
            iTop = _StartingPositionChildren.Y
        End If

        'let's place the item
        Item._Location = New Point(_StartingPositionChildren.X + _Parent._ControlDistance * iColumn + _StartingSizeCildren.Width * (iColumn - 1), iTop)
        Item.Location = Item._Location

        'and let's update the over all list size
        If _ListSize.Height < Item.Bottom - _StartingPositionChildren.Y Then _ListSize.Height = Item.Bottom - _StartingPositionChildren.Y
        If _ListSize.Width < Item.Right - _StartingPositionChildren.X Then _ListSize.Width = Item.Right - _StartingPositionChildren.X

        If iTempCount = 0 Then _ListSize.Width = Me._Parent._ControlDistance + _StartingSizeCildren.Width
        ' The next call reads this through prevctrl._iColumn.
        Item._iColumn = iColumn 'let's save the column in case we need to reposition the item
    End Sub
    ''' <summary>
    ''' Scans _Children backwards from iStartingIndex to 0 and offers Item to each earlier shown,
    ''' ungrouped button that is not Item itself. Each button that reports Item as a duplicate gets
    ''' _AddGroupChild, because the loop does not stop at a match. A group item is never added as a
    ''' child. Callers then read Item._DoesExistInAGroup to decide whether to show it.
    ''' </summary>
    Private Sub CheckForDuplicates(ByVal Item As ucItemPurchased, ByVal iStartingIndex As Integer)

        Dim i As Integer = 0
        Dim MainItem As ucItemPurchased

        For i = iStartingIndex To 0 Step -1

            ' An iStartingIndex of -1 makes the loop run zero times.
            MainItem = Me._Children(i)
            'skip this if the item is in a hidden group
            If MainItem._IsVisible = False Then Continue For

            'item is the same
            If Item._ID = MainItem._ID Then Continue For

            'item already exists in a duplicate list
            If MainItem._DoesExistInAGroup = True Then Continue For

            'item is a group, it cannot be assigned as a child
            If Item._IsGroup = True Then Continue For

            If MainItem._IsItemDuplicate(Item) = True Then
                'ok, they are equal, so add it to the group
                MainItem._AddGroupChild(Item)
            End If
        Next
    End Sub
End Class
