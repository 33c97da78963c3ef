' Moves the order shown on the form through its status workflow when one of three command buttons
' is pressed. GetNewOrderStatusPerButton maps button, current status and order destination to a
' target status. ExecuteButtonCommand uses that target to decide whether to validate and save the
' order, apply the new state, report it to the web server through HandleWebOrderStatus, reload the
' order, print kitchen or receipt copies and update kitchen quantities and queue. A voided order
' with no customer whose number can be rolled back is deleted from the database instead of being
' saved. DoUpdate and DoesPhoneNumberlreadyCalled read the shared s_PhoneNumberAndWebStack, and
' GetFoodGroup searches the column layout for a group.
Option Compare Text
Option Explicit On

Imports XTools

Partial Public Class frmKitchenDelivery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the first child group, in column order and then group order within a column, whose
    ''' parent item has the given ID. If no column holds a match, or m_ColumnList is empty, the
    ''' result is Nothing, so callers must check for it.
    ''' </summary>
    Private Function GetFoodGroup(ByVal ID As Decimal) As clsGroupChildList
        Dim i As Integer = 0
        Dim l As clsGroupList
        Dim GC As clsGroupChildList

        ' Columns are read by index from 0 to Count - 1; the search stops at the first hit, so if
        ' two columns share a parent ID, the lower column index wins.
        While i < m_ColumnList.Count
            l = m_ColumnList.Item(i)
            For Each GC In l._Groups
                If GC._ParentItem._ID = ID Then
                    Return GC
                End If
            Next
            i += 1
        End While

        Return Nothing
    End Function
    ''' <summary>
    ''' Runs one button press against the current order, held in _CurrentOrderItem and shown in
    ''' ucOneOrderControl and ucCustomerOrderControl. The target status comes from
    ''' GetNewOrderStatusPerButton, and the per-destination Select blocks below must stay in step
    ''' with that mapping: a button that maps to Unknown never reaches them, except when a SittingIn
    ''' or TakeAway order is started. Printing and kitchen updates are only flagged during the state
    ''' change and carried out after the order has been reloaded.
    ''' </summary>
    Private Sub ExecuteButtonCommand(ByVal iMode As enumExecuteButtonCommand)
        Dim processes() As Process

        ' With no loaded order nothing is changed, but the control enabling, main window focus and
        ' process activation at the end of the method still run.
        If ucOneOrderControl._OrderID > 0 Then
            Dim bLastIsPreparing As Boolean = False
            Dim bLastIsOutForDelivery As Boolean = False
            Dim bIsOnHold As Boolean = False
            Dim bIsOutForDelivery As Boolean = False
            Dim bIsDelivered As Boolean = False
            ' Read once before any save or state change, because the same old status drives both
            ' the mapping and the action branch, and the reload later replaces _CurrentOrderItem.
            Dim OldStatus As enumOrderStatus = CType(_CurrentOrderItem._iStatus, enumOrderStatus)
            ' True only for the first button on a new order; it is passed to _Save and, if still
            ' set at the end, triggers _UpdateKitchenQueue. Branches that start preparation set it
            ' again explicitly.
            Dim bActivatState As Boolean = OldStatus = enumOrderStatus.NewOrder AndAlso iMode = enumExecuteButtonCommand.Button1
            Dim bEnableOrderList As Boolean = True
            Dim bEnableCustomerOrder As Boolean = False
            ' For SittingIn and TakeAway, Button1 on a NewOrder maps to Unknown, so this flag is
            ' what lets that press through. It also skips all of the validation below.
            Dim bIsStartOfSittingInOrTakeAway As Boolean = (_CurrentOrderItem._iOrderDestination = enumOrderDestination.SittingIn OrElse _CurrentOrderItem._iOrderDestination = enumOrderDestination.TakeAway) AndAlso iMode = enumExecuteButtonCommand.Button1 AndAlso OldStatus = enumOrderStatus.NewOrder

            Dim NewStatus As enumOrderStatus = GetNewOrderStatusPerButton(iMode, OldStatus, _CurrentOrderItem._iOrderDestination)
            ' Example: a Delivery order in Out_For_Delivery with Button2 maps to Unknown, so the
            ' method falls straight through to the final UI steps.
            If NewStatus <> enumOrderStatus.Unknown OrElse bIsStartOfSittingInOrTakeAway Then
                If Not bIsStartOfSittingInOrTakeAway Then
                    ' The time-based check only applies when the order has an accept time;
                    ' otherwise bEnableOrderList stays True and only the later checks can block
                    ' the action.
                    If ucOneOrderControl._dtAcceptTime.HasValue Then
                        bEnableOrderList = g_IsOrderStatusEnabled(ucOneOrderControl._dtAcceptTime.Value, OldStatus, NewStatus, ucOneOrderControl._IsPaid, False)
                    End If
                    If bEnableOrderList Then
                        ' Leaving NewOrder for any status except Voided requires valid customer
                        ' fields. If they fail while the customer panel is hidden,
                        ' lblOneOrderLowerDescr_Click is called, and the action is blocked.
                        If OldStatus = enumOrderStatus.NewOrder Then
                            If NewStatus <> enumOrderStatus.Voided Then
                                If Not ucCustomerOrderControl._ValidateFields() Then
                                    If Not ucCustomerOrderControl.Visible Then
                                        lblOneOrderLowerDescr_Click(Me, Nothing)
                                    End If
                                    bEnableOrderList = False
                                End If
                            End If
                        End If
                        ' In POS mode a paid order can no longer be put on hold or voided; every
                        ' other transition is left to the checks above.
                        If g_bPOSMode AndAlso ucOneOrderControl._IsPaid Then
                            If NewStatus = enumOrderStatus.On_hold OrElse NewStatus = enumOrderStatus.Voided Then
                                bEnableOrderList = False
                            End If
                        End If
                    End If
                End If
                If bEnableOrderList Then
                    ' The And conditions are evaluated left to right and short-circuit, so
                    ' g_RollBackOrderNo is only called for a void of an order with no customer.
                    ' When it returns True, the order is removed from the database rather than
                    ' marked Voided.
                    If NewStatus = enumOrderStatus.Voided AndAlso ucCustomerOrderControl._CustomerID = 0 AndAlso g_RollBackOrderNo(ucCustomerOrderControl._OrderNo) Then
                        Try
                            ' The five order-line child tables are emptied first, because their
                            ' rows are found through a subquery on tOrderLine. If tOrderLine were
                            ' deleted earlier, that subquery would match nothing and the child
                            ' rows would remain. tOrder is deleted last.
                            g_DoDeleteRow(" OrderLineID IN (SELECT ID from tOrderLine where OrderID = " & ucCustomerOrderControl._OrderID.ToString & " )  ", "tOLBundle")
                            g_DoDeleteRow(" OrderLineID IN (SELECT ID from tOrderLine where OrderID = " & ucCustomerOrderControl._OrderID.ToString & " )  ", "tOLFoodLine")
                            g_DoDeleteRow(" OrderLineID IN (SELECT ID from tOrderLine where OrderID = " & ucCustomerOrderControl._OrderID.ToString & " )  ", "tOLTopping")
                            g_DoDeleteRow(" OrderLineID IN (SELECT ID from tOrderLine where OrderID = " & ucCustomerOrderControl._OrderID.ToString & " )  ", "tOLVariation")
                            g_DoDeleteRow(" OrderLineID IN (SELECT ID from tOrderLine where OrderID = " & ucCustomerOrderControl._OrderID.ToString & " )  ", "tOLVat")
                            g_DoDeleteRow(" OrderID = " & ucCustomerOrderControl._OrderID.ToString & " ", "tOrderLine")
                            g_DoDeleteRow(" ID = " & ucCustomerOrderControl._OrderID.ToString & " ", "tOrder")
                            ' After deletion, both controls drop their order IDs and the phone
                            ' field is cleared, so nothing points at the removed rows. The list is
                            ' refreshed and both panels are disabled until another order is
                            ' loaded.
                            ucCustomerOrderControl._CurrentCustomerContactID = 0
                            ucCustomerOrderControl._OrderID = 0
                            ucOneOrderControl._OrderID = 0
                            ucCustomerOrderControl.txtsPhone.Text = ""
                            ucAllOrderListControl._OrderList._RefreshList(True)
                            ucCustomerOrderControl.Enabled = False
                            ucOneOrderControl.Enabled = False
                        Catch ex As Exception
                            g_ErrorMessage("creating order", ex.Message, "Attention", False)
                        End Try
                    Else
                        ' The state change goes ahead if the save succeeds, or, without a
                        ' successful save, for a void or the start of a SittingIn or TakeAway
                        ' order.
                        If ucCustomerOrderControl._Save(True, bActivatState) OrElse NewStatus = enumOrderStatus.Voided OrElse bIsStartOfSittingInOrTakeAway Then 'bSave is not True if order is Closed
                            If _CurrentOrderItem._iOrderDestination = enumOrderDestination.Delivery Then
                                Select Case OldStatus
                                    Case enumOrderStatus.NewOrder
                                        Select Case iMode
                                            Case enumExecuteButtonCommand.Button1
                                                ' Starting preparation is the only Delivery
                                                ' transition here, besides On_hold back to
                                                ' Preparing, that passes True as the third argument
                                                ' of g_ChangeOrderState.
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.Preparing), True)
                                                Dim sPrintAfterStartPreparing As String = "1"
                                                Dim sPrintReceiptAfterStartPreparing As String = "0"
                                                ' Both print settings are read with defaults: a
                                                ' kitchen copy is printed unless
                                                ' PrintAfterStartPreparing is stored as something
                                                ' other than "1", and no receipt is printed unless
                                                ' PrintReceiptAfterStartPreparing is "1".
                                                g_DBParameter.GetDBParameter("PrintAfterStartPreparing", sPrintAfterStartPreparing, "1", False, False)
                                                g_DBParameter.GetDBParameter("PrintReceiptAfterStartPreparing", sPrintReceiptAfterStartPreparing, "0", False, False)
                                                bLastIsPreparing = (sPrintAfterStartPreparing = "1")
                                                bIsOutForDelivery = True
                                                bActivatState = True
                                                ' Despite its name, bIsOnHold here only requests a
                                                ' receipt print, with copies from
                                                ' PrintAfterOutForDeliveryCopiesOnStart; it does not
                                                ' put the order on hold.
                                                bIsOnHold = (sPrintReceiptAfterStartPreparing = "1")
                                                ' Switches to the first tab when
                                                ' g_bOnStartPreparingJumpToOrderList is set; voiding
                                                ' and delivering always switch to it.
                                                If g_bOnStartPreparingJumpToOrderList Then TabControl1.SelectedIndex = 0
                                            Case enumExecuteButtonCommand.Button2
                                                ' The web server is not notified for On_hold; only
                                                ' statuses "7", "8", "9" and "10" are sent from this
                                                ' method.
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.On_hold), False)
                                            Case enumExecuteButtonCommand.Button3
                                                ' Every void path follows the same steps: set
                                                ' Voided, send web status "8", flag bIsDelivered so
                                                ' _ComputeQuantities_CancelOrder runs later, and
                                                ' return to the first tab.
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.Voided), False)
                                                HandleWebOrderStatus("8", "0")
                                                bIsDelivered = True
                                                TabControl1.SelectedIndex = 0
                                        End Select
                                    Case enumOrderStatus.Preparing
                                        Select Case iMode
                                            Case enumExecuteButtonCommand.Button1
                                                ' The receipt print flag comes from
                                                ' PrintAfterOutForDelivery, default "1".
                                                ' bIsOutForDelivery also makes _ComputeQuantities
                                                ' run after the reload.
                                                Dim sPrintAfterOutForDelivery As String = "1"
                                                g_DBParameter.GetDBParameter("PrintAfterOutForDelivery", sPrintAfterOutForDelivery, "1", False, False)
                                                bIsOutForDelivery = True
                                                bLastIsOutForDelivery = sPrintAfterOutForDelivery = "1"
                                                ' The local state is changed before the web call, so
                                                ' a failing web server leaves the local status
                                                ' changed and only shows an error message.
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.Out_For_Delivery), False)
                                                HandleWebOrderStatus("7", "0")
                                            Case enumExecuteButtonCommand.Button2
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.On_hold), False)
                                            Case enumExecuteButtonCommand.Button3
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.Voided), False)
                                                HandleWebOrderStatus("8", "0")
                                                bIsDelivered = True
                                                TabControl1.SelectedIndex = 0
                                        End Select
                                    Case enumOrderStatus.On_hold
                                        Select Case iMode
                                            Case enumExecuteButtonCommand.Button1
                                                ' Resuming a held order goes back to Preparing, but
                                                ' sets no print or quantity flags, so nothing is
                                                ' printed again.
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.Preparing), True)
                                            Case enumExecuteButtonCommand.Button2

                                            Case enumExecuteButtonCommand.Button3
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.Voided), False)
                                                HandleWebOrderStatus("8", "0")
                                                bIsDelivered = True
                                                TabControl1.SelectedIndex = 0
                                        End Select
                                    Case enumOrderStatus.Processed
                                        Select Case iMode
                                            Case enumExecuteButtonCommand.Button1
                                                ' Same as Preparing to Out_For_Delivery, except that
                                                ' bIsOutForDelivery is not set, so
                                                ' _ComputeQuantities is not called for an order
                                                ' coming from Processed.
                                                Dim sPrintAfterOutForDelivery As String = "1"
                                                g_DBParameter.GetDBParameter("PrintAfterOutForDelivery", sPrintAfterOutForDelivery, "1", False, False)
                                                bLastIsOutForDelivery = sPrintAfterOutForDelivery = "1"
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.Out_For_Delivery), False)
                                                HandleWebOrderStatus("7", "0")
                                            Case enumExecuteButtonCommand.Button2

                                            Case enumExecuteButtonCommand.Button3
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.Voided), False)
                                                HandleWebOrderStatus("8", "0")
                                                bIsDelivered = True
                                                TabControl1.SelectedIndex = 0
                                        End Select
                                    Case enumOrderStatus.Out_For_Delivery
                                        Select Case iMode
                                            Case enumExecuteButtonCommand.Button1
                                                ' Delivery completes with web status "9". The lower
                                                ' description handler is called while the order
                                                ' panel is visible, and the list tab is shown.
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.Delivered), False)
                                                If ucOneOrderControl.Visible Then
                                                    lblOneOrderLowerDescr_Click(Me, Nothing)
                                                End If
                                                HandleWebOrderStatus("9", "0")
                                                TabControl1.SelectedIndex = 0
                                                ' Marks every kitchen queue entry of the order done
                                                ' after the reload, through
                                                ' _ModifyAllKitchenQueueToDone.
                                                bEnableCustomerOrder = True
                                            Case enumExecuteButtonCommand.Button2

                                            Case enumExecuteButtonCommand.Button3
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.Voided), False)
                                                HandleWebOrderStatus("8", "0")
                                                bIsDelivered = True
                                                TabControl1.SelectedIndex = 0
                                        End Select
                                    Case enumOrderStatus.Delivered
                                        Select Case iMode
                                            Case enumExecuteButtonCommand.Button1

                                            Case enumExecuteButtonCommand.Button2

                                            Case enumExecuteButtonCommand.Button3
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.Voided), False)
                                                HandleWebOrderStatus("8", "0")
                                                bIsDelivered = True
                                                TabControl1.SelectedIndex = 0
                                        End Select
                                    Case enumOrderStatus.Closed
                                        Select Case iMode
                                            Case enumExecuteButtonCommand.Button1

                                            Case enumExecuteButtonCommand.Button2

                                            Case enumExecuteButtonCommand.Button3
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.Voided), False)
                                                HandleWebOrderStatus("8", "0")
                                                bIsDelivered = True
                                                TabControl1.SelectedIndex = 0
                                        End Select

                                    ' Voided and AfterEndOfDay orders never reach here, because
                                    ' the mapping returns Unknown for them.
                                    Case enumOrderStatus.Voided
                                    Case enumOrderStatus.AfterEndOfDay
                                End Select

                            ElseIf _CurrentOrderItem._iOrderDestination = enumOrderDestination.SittingIn Then 'SittingIn-------------
                                Select Case OldStatus
                                    Case enumOrderStatus.NewOrder
                                        Select Case iMode
                                            ' Starting a SittingIn order makes no
                                            ' g_ChangeOrderState call here; it only flags a
                                            ' kitchen print, quantity computation and the kitchen
                                            ' queue update.
                                            Case enumExecuteButtonCommand.Button1
                                                Dim sPrintAfterStartPreparing As String = "1"
                                                Dim sPrintReceiptAfterStartPreparing As String = "0"
                                                g_DBParameter.GetDBParameter("PrintAfterStartPreparing", sPrintAfterStartPreparing, "1", False, False)
                                                g_DBParameter.GetDBParameter("PrintReceiptAfterStartPreparing", sPrintReceiptAfterStartPreparing, "0", False, False)
                                                bLastIsPreparing = (sPrintAfterStartPreparing = "1")
                                                ' A SittingIn order never prints a receipt on start,
                                                ' unlike TakeAway, which reads
                                                ' PrintReceiptAfterStartPreparing.
                                                bIsOnHold = False
                                                bIsOutForDelivery = True
                                                bActivatState = True
                                            Case enumExecuteButtonCommand.Button2
                                                Dim sPrintReceiptAfterStartPreparing As String = "0"
                                                g_DBParameter.GetDBParameter("PrintReceiptAfterStartPreparing", sPrintReceiptAfterStartPreparing, "0", False, False)
                                                bIsOnHold = (sPrintReceiptAfterStartPreparing = "1")
                                                ' The second button finishes a SittingIn order
                                                ' directly to Delivered. A receipt is printed here
                                                ' only when PrintReceiptAfterStartPreparing is "1",
                                                ' and all kitchen entries are marked done.
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.Delivered), True)
                                                bEnableCustomerOrder = True
                                            Case enumExecuteButtonCommand.Button3
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.Voided), False)
                                                HandleWebOrderStatus("8", "0")
                                                bIsDelivered = True
                                                TabControl1.SelectedIndex = 0
                                        End Select
                                    ' Only NewOrder has actions for SittingIn; a press in any
                                    ' other status only saves and reloads the order.
                                    Case enumOrderStatus.On_hold
                                    Case enumOrderStatus.Processed
                                    Case enumOrderStatus.Out_For_Delivery
                                    Case enumOrderStatus.Delivered
                                    Case enumOrderStatus.Closed
                                    Case enumOrderStatus.Voided
                                    Case enumOrderStatus.AfterEndOfDay
                                End Select

                            ElseIf _CurrentOrderItem._iOrderDestination = enumOrderDestination.TakeAway Then
                                Select Case OldStatus
                                    Case enumOrderStatus.NewOrder
                                        Select Case iMode
                                            Case enumExecuteButtonCommand.Button1
                                                Dim sPrintAfterStartPreparing As String = "1"
                                                Dim sPrintReceiptAfterStartPreparing As String = "0"
                                                g_DBParameter.GetDBParameter("PrintAfterStartPreparing", sPrintAfterStartPreparing, "1", False, False)
                                                g_DBParameter.GetDBParameter("PrintReceiptAfterStartPreparing", sPrintReceiptAfterStartPreparing, "0", False, False)
                                                bLastIsPreparing = (sPrintAfterStartPreparing = "1")
                                                bIsOnHold = (sPrintReceiptAfterStartPreparing = "1")
                                                bIsOutForDelivery = True
                                                bActivatState = True
                                            Case enumExecuteButtonCommand.Button2
                                                ' The second button finishes a TakeAway order
                                                ' directly as Delivered, unlike SittingIn, without
                                                ' the start-receipt flag.
                                                Dim sOrderTypeID_WebPickup As String = ""
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.Delivered), True)
                                                Try
                                                    ' If the stored order type matches
                                                    ' OrderTypeID_WebPickup, the web server gets status
                                                    ' "10". A setting that cannot be parsed as a decimal
                                                    ' is silently ignored, and no web status is sent.
                                                    g_DBParameter.GetDBParameter("OrderTypeID_WebPickup", sOrderTypeID_WebPickup, "0", False, False)
                                                    Dim OrderTypeID_WebPickup As Decimal = Decimal.Parse(sOrderTypeID_WebPickup)
                                                    If ucOneOrderControl._OrderTypeID = OrderTypeID_WebPickup Then
                                                        HandleWebOrderStatus("10", "0") 'Ready for pick up
                                                    End If
                                                Catch ex As Exception

                                                End Try

                                                bEnableCustomerOrder = True
                                            Case enumExecuteButtonCommand.Button3
                                                g_ChangeOrderState(_CurrentOrderItem._ID, CInt(enumOrderStatus.Voided), False)
                                                HandleWebOrderStatus("8", "0")
                                                bIsDelivered = True
                                                TabControl1.SelectedIndex = 0
                                        End Select
                                    Case enumOrderStatus.On_hold
                                    Case enumOrderStatus.Processed
                                    Case enumOrderStatus.Out_For_Delivery
                                    Case enumOrderStatus.Delivered
                                    Case enumOrderStatus.Closed
                                    Case enumOrderStatus.Voided
                                    Case enumOrderStatus.AfterEndOfDay
                                End Select
                            End If

                            ' The destination is copied before the reload, because
                            ' _CurrentOrderItem is replaced with the refreshed list entry below.
                            Dim iOrderDestination As Integer = CInt(_CurrentOrderItem._iOrderDestination)

                            Dim ID As Decimal = _CurrentOrderItem._ID
                            ' The ID is saved first because _RefreshList rebuilds the items. The
                            ' order is then found again and the controls are refilled, so the
                            ' print lines below reflect the new status.
                            ucAllOrderListControl._OrderList._RefreshList(True)
                            _CurrentOrderItem = ucAllOrderListControl._OrderList._GetItemByID(ID)
                            _SetOneOrderControls(_CurrentOrderItem, True)
                            ' Kitchen copies: the count comes from PrintAfterStartPreparingCopies.
                            ' If it cannot be parsed, an error is shown and one copy is printed; a
                            ' count of 0 or less prints nothing, because the loop runs from 1 to
                            ' n. Example: "3" prints three copies.
                            If bLastIsPreparing Then
                                Dim nNumberOfPreparingCopies As Integer = 1
                                Dim sNumberOfPreparingCopies As String = ""
                                Try
                                    g_DBParameter.GetDBParameter("PrintAfterStartPreparingCopies", sNumberOfPreparingCopies, "1", False, False)
                                    nNumberOfPreparingCopies = Integer.Parse(sNumberOfPreparingCopies)
                                Catch ex As Exception
                                    g_ErrorMessage("getting number of copies", ex.Message, "Attention", False)
                                End Try
                                Try
                                    ' The print lines are built once and sent once per copy, so
                                    ' every copy has the same content.
                                    Dim pl As List(Of clsPrintLine) = ucOneOrderControl._GetOrderWithDetailsPrintLines()
                                    Dim i As Integer
                                    For i = 1 To nNumberOfPreparingCopies
                                        g_PrintOrder(pl, g_bPrintReceiptHeader)
                                    Next
                                Catch ex As Exception
                                    g_ErrorMessage("printing", ex.Message, "Attention", False)
                                End Try


                            End If
                            ' bLastIsOutForDelivery is set only in the Preparing and Processed
                            ' branches, and bIsOnHold only in NewOrder branches, so one press
                            ' chooses at most one of the two copy-count settings.
                            If bLastIsOutForDelivery OrElse bIsOnHold Then
                                Dim nNumberOfOutForDeliveryCopies As Integer = 1
                                ' The initial "0" is always overwritten by GetDBParameter, whose
                                ' default is "1". A parse failure keeps the count at 1.
                                Dim sNumberOfOutForDeliveryCopies As String = "0"
                                Try
                                    If bLastIsOutForDelivery Then
                                        g_DBParameter.GetDBParameter("PrintAfterOutForDeliveryCopies", sNumberOfOutForDeliveryCopies, "1", False, False)
                                    ElseIf bIsOnHold Then
                                        g_DBParameter.GetDBParameter("PrintAfterOutForDeliveryCopiesOnStart", sNumberOfOutForDeliveryCopies, "1", False, False)
                                    End If
                                    nNumberOfOutForDeliveryCopies = Integer.Parse(sNumberOfOutForDeliveryCopies)
                                Catch ex As Exception
                                    g_ErrorMessage("getting number of copies", ex.Message, "Attention", False)
                                End Try
                                Try
                                    ' The unofficial receipt is built with True for Delivery and
                                    ' TakeAway and with False for SittingIn.
                                    Dim pl As List(Of clsPrintLine) = ucOneOrderControl._GetOrderAsReceiptPrintLines_Unofficial(iOrderDestination = enumOrderDestination.Delivery OrElse iOrderDestination = enumOrderDestination.TakeAway)
                                    Dim i As Integer
                                    For i = 1 To nNumberOfOutForDeliveryCopies
                                        g_PrintOrder(pl, g_bPrintReceiptHeader)
                                    Next
                                Catch ex As Exception
                                    g_ErrorMessage("printing", ex.Message, "Attention", False)
                                End Try

                            End If
                            ' These kitchen updates run last and independently, so one press can
                            ' both compute quantities and update the kitchen queue, as starting
                            ' preparation does.
                            If bIsOutForDelivery Then ucOneOrderControl._ComputeQuantities()
                            If bIsDelivered Then ucOneOrderControl._ComputeQuantities_CancelOrder()
                            If bActivatState Then ucOneOrderControl._UpdateKitchenQueue(g_SelectedUserID)
                            If bEnableCustomerOrder Then ucOneOrderControl._ModifyAllKitchenQueueToDone() 'When there is prducts to be prepared we set them to done that which are done. this should normally be a spetial process - like the Hot Desk.,
                        End If ''bSave is not True if order is Closed
                    End If
                End If
            End If
        End If
        ' Runs on every path, including blocked actions, deletions and presses with no order
        ' loaded, so control states always match what the form now holds.
        ucCustomerOrderControl._EnableControls()
        g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.Focus_MainWindow, Nothing, Nothing, Nothing, Nothing)
        ' This lists every process on the local machine. The first one named BRABELIO, in any
        ' letter case, is brought to the front.
        processes = Process.GetProcesses

        For Each pProcess In processes
            ' A process that ended since the list was taken has no name any more (Mono reads it
            ' only now); it is skipped.
            Try
                If UCase(pProcess.ProcessName) = "BRABELIO" Then
                    ' AppActivate is given the process ID, and Exit For stops after the first
                    ' matching process even if several are running.
                    AppActivate(pProcess.Id)
                    Exit For
                End If
            Catch ex As InvalidOperationException
            End Try
        Next

    End Sub
    ''' <summary>
    ''' Pure lookup with no side effects: it returns the status that the button should produce for
    ''' this status and destination, or Unknown when the button has no action. Unknown is also
    ''' returned for any destination other than Delivery, SittingIn or TakeAway.
    ''' ExecuteButtonCommand relies on Unknown to skip the action entirely.
    ''' </summary>
    Private Function GetNewOrderStatusPerButton(ByVal iMode As enumExecuteButtonCommand, ByVal OrderSatus As enumOrderStatus, ByVal iOrderDestination As enumOrderDestination) As enumOrderStatus
        Dim newStatus As enumOrderStatus = enumOrderStatus.Unknown
        ' Delivery orders follow the full workflow NewOrder, Preparing, Out_For_Delivery,
        ' Delivered, with Button2 holding and Button3 voiding.
        If iOrderDestination = enumOrderDestination.Delivery Then
            Select Case OrderSatus
                Case enumOrderStatus.NewOrder
                    Select Case iMode
                        Case enumExecuteButtonCommand.Button1
                            newStatus = enumOrderStatus.Preparing
                        Case enumExecuteButtonCommand.Button2
                            newStatus = enumOrderStatus.On_hold
                        Case enumExecuteButtonCommand.Button3
                            newStatus = enumOrderStatus.Voided
                    End Select
                Case enumOrderStatus.Preparing
                    Select Case iMode
                        Case enumExecuteButtonCommand.Button1
                            newStatus = enumOrderStatus.Out_For_Delivery
                        Case enumExecuteButtonCommand.Button2
                            newStatus = enumOrderStatus.On_hold
                        Case enumExecuteButtonCommand.Button3
                            newStatus = enumOrderStatus.Voided
                    End Select
                ' Button2 maps to On_hold only from NewOrder and Preparing; for a held order it
                ' gives Unknown, so a second hold is ignored.
                Case enumOrderStatus.On_hold
                    Select Case iMode
                        Case enumExecuteButtonCommand.Button1
                            newStatus = enumOrderStatus.Preparing
                        Case enumExecuteButtonCommand.Button3
                            newStatus = enumOrderStatus.Voided
                    End Select
                Case enumOrderStatus.Processed
                    Select Case iMode
                        Case enumExecuteButtonCommand.Button1
                            newStatus = enumOrderStatus.Out_For_Delivery
                        Case enumExecuteButtonCommand.Button3
                            newStatus = enumOrderStatus.Voided
                    End Select
                Case enumOrderStatus.Out_For_Delivery
                    Select Case iMode
                        Case enumExecuteButtonCommand.Button1
                            newStatus = enumOrderStatus.Delivered
                        Case enumExecuteButtonCommand.Button3
                            newStatus = enumOrderStatus.Voided
                    End Select
                ' From Delivered and Closed only voiding is possible; Button1 and Button2 leave
                ' the result Unknown.
                Case enumOrderStatus.Delivered
                    Select Case iMode
                        Case enumExecuteButtonCommand.Button1

                        Case enumExecuteButtonCommand.Button2

                        Case enumExecuteButtonCommand.Button3
                            newStatus = enumOrderStatus.Voided
                    End Select
                Case enumOrderStatus.Closed
                    Select Case iMode
                        Case enumExecuteButtonCommand.Button1

                        Case enumExecuteButtonCommand.Button2

                        Case enumExecuteButtonCommand.Button3
                            newStatus = enumOrderStatus.Voided
                    End Select
                Case enumOrderStatus.Voided
                Case enumOrderStatus.AfterEndOfDay
            End Select
        ElseIf iOrderDestination = enumOrderDestination.SittingIn Then
            ' SittingIn and TakeAway orders have no Preparing or Out_For_Delivery steps: from
            ' NewOrder they are either delivered directly or voided.
            Select Case OrderSatus
                Case enumOrderStatus.NewOrder
                    Select Case iMode
                        ' Button1 stays Unknown here on purpose: ExecuteButtonCommand detects this
                        ' press through bIsStartOfSittingInOrTakeAway instead.
                        Case enumExecuteButtonCommand.Button1

                        Case enumExecuteButtonCommand.Button2
                            newStatus = enumOrderStatus.Delivered
                        Case enumExecuteButtonCommand.Button3
                            newStatus = enumOrderStatus.Voided
                    End Select
                Case enumOrderStatus.On_hold
                Case enumOrderStatus.Processed
                Case enumOrderStatus.Out_For_Delivery
                ' For SittingIn and TakeAway, Delivered can be mapped to Voided, but
                ' ExecuteButtonCommand's action blocks for these destinations only handle
                ' NewOrder.
                Case enumOrderStatus.Delivered
                    Select Case iMode
                        Case enumExecuteButtonCommand.Button1

                        Case enumExecuteButtonCommand.Button2

                        Case enumExecuteButtonCommand.Button3
                            newStatus = enumOrderStatus.Voided
                    End Select
                Case enumOrderStatus.Closed
                Case enumOrderStatus.Voided
                Case enumOrderStatus.AfterEndOfDay
            End Select
        ElseIf iOrderDestination = enumOrderDestination.TakeAway Then
            Select Case OrderSatus
                Case enumOrderStatus.NewOrder
                    Select Case iMode
                        Case enumExecuteButtonCommand.Button1

                        Case enumExecuteButtonCommand.Button2
                            newStatus = enumOrderStatus.Delivered
                        Case enumExecuteButtonCommand.Button3
                            newStatus = enumOrderStatus.Voided
                    End Select
                Case enumOrderStatus.On_hold
                Case enumOrderStatus.Processed
                Case enumOrderStatus.Out_For_Delivery
                Case enumOrderStatus.Delivered
                    Select Case iMode
                        Case enumExecuteButtonCommand.Button1

                        Case enumExecuteButtonCommand.Button2

                        Case enumExecuteButtonCommand.Button3
                            newStatus = enumOrderStatus.Voided
                    End Select
                Case enumOrderStatus.Closed
                Case enumOrderStatus.Voided
                Case enumOrderStatus.AfterEndOfDay
            End Select
        End If

        ' Example: TakeAway, NewOrder, Button2 returns Delivered; TakeAway, Preparing, any button
        ' returns Unknown.
        Return newStatus
    End Function
    ''' <summary>
    ''' Event handler: when the stack holds an entry, both new-order buttons are enabled and show
    ''' "New Order" with the first entry's description on the next line. An empty stack changes
    ''' nothing, so the buttons keep their last state and text.
    ''' </summary>
    Public Sub DoUpdate(sender As Object, e As EventArgs)
        g_LogErrorToFile(" ))))DoUpdate Start")
        If s_PhoneNumberAndWebStack.Count > 0 Then
            btnNewModemOrder.Enabled = True
            ' The second button copies state and text from the first, so the two always show the
            ' same caller.
            btnNewModemOrder1.Enabled = btnNewModemOrder.Enabled
            btnNewModemOrder.Text = "New Order" & vbCrLf & s_PhoneNumberAndWebStack.First()._Descr
            btnNewModemOrder1.Text = btnNewModemOrder.Text
        End If
        g_LogErrorToFile(" ))))DoUpdate END")
    End Sub
    ''' <summary>
    ''' Linear search of s_PhoneNumberAndWebStack for an entry whose description equals sNumber;
    ''' returns False for an empty stack. Each comparison is written to the log file.
    ''' </summary>
    Private Function DoesPhoneNumberlreadyCalled(sNumber As String) As Boolean
        g_LogErrorToFile(" DoesPhoneNumberlreadyCalled   _PhoneNumberStack.Count=" & s_PhoneNumberAndWebStack.Count.ToString)
        For Each PNW In s_PhoneNumberAndWebStack
            Dim sCurrentPhone As String = PNW._Descr
            g_LogErrorToFile(" DoesPhoneNumberlreadyCalled   sCurrentPhone=" & sCurrentPhone & "      sNumber=" & sNumber)
            ' Option Compare Text makes this comparison textual and case-insensitive, and the
            ' number must match exactly otherwise: spaces or a different prefix count as a
            ' different number.
            If sCurrentPhone = sNumber Then Return True
        Next
        Return False

    End Function
    ''' <summary>
    ''' Reports a status code to the web server for the current order; the codes used here are "7",
    ''' "8", "9" and "10", always with minutes "0". Nothing is sent unless the current order has a
    ''' positive web ID.
    ''' </summary>
    Private Sub HandleWebOrderStatus(sStatus As String, sMinutes As String)
        Try
            ' AndAlso ensures _wID is not read when there is no current order; a zero or negative
            ' web ID marks an order that the web server is not told about.
            If _CurrentOrderItem IsNot Nothing AndAlso g_GetFieldDecimal(_CurrentOrderItem._wID) > 0 Then
                Dim Server As KitchenWS.km_server = clsSynch._GetWebServer

                ' Sends the web ID as text, a fixed "0", the status, the minutes and a
                ' verification string from clsSynch to flag_order_log.
                Call Server.flag_order_log(_CurrentOrderItem._wID.ToString, "0", sStatus, sMinutes, clsSynch._GetVerificationString())

            End If
        Catch ex As Exception
            ' Any failure, including an unreachable server, is only shown as a message; the local
            ' status change already made by the caller stays in place.
            g_ErrorMessage("Handling Web Order Status", ex.Message, "Attention", False)
        End Try

    End Sub
End Class
