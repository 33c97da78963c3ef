' Button, checkbox and mouse handlers for the kitchen delivery form. The mouse-up handler ends a
' drag of a food group button. It hit-tests the pointer against the column groups in m_ColumnList
' and rewrites each group's _iOrder. It moves the group to another column when needed, then
' redraws and saves. The other handlers open modal dialogs and react to their result flags, switch
' the order panel width, show or hide inactive orders, and create a new order or reuse an empty
' one of the same type.
Imports XTools

Partial Public Class frmKitchenDelivery
    Inherits System.Windows.Forms.Form

#Region "mouse up event "





#End Region



    ''' <summary>
    ''' Ends a press on a food item button. The button-down timers are always stopped, and the drag
    ''' flags are cleared at the end even when no drag happened. The sender must be a ucItemFood,
    ''' since CType throws for any other control.
    ''' </summary>
    Private Sub UcItem1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Any mouse-up drops a pending next-button question and restores the default cursor.
        If g_bNextButtonClickQuestion = True Then
            g_bNextButtonClickQuestion = False
            Cursor = Cursors.Default
        End If

        tmrButtonDown.Stop()
        tmrButtonDownFast.Stop()

        Dim uc As ucItemFood = CType(sender, ucItemFood)
        ' Reordering runs only when the press turned into a drag; a plain click goes straight to
        ' the resets at the end.
        If m_bMouseDown AndAlso bMoving Then
            m_bMouseDown = False
            Dim bGroupFound As Boolean = False
            Dim iGrCol As Integer = 0
            Dim iGrRow As Integer = 0
            Dim iGrRow2 As Integer = 0
            Dim iGrRow3 As Integer = 0
            Dim iGrRow4 As Integer = 0
            ' The pointer is converted to form client coordinates, the same space as the group
            ' starting positions.
            Dim ptCurr As System.Drawing.Point = Me.PointToClient(System.Windows.Forms.Control.MousePosition)

            Dim _ParentGroupOld As clsGroupList = Nothing
            Dim _ParentGroupNew As clsGroupList = Nothing
            Dim _ChildGroup As clsGroupChildList = Nothing
            ' Columns are scanned left to right until a drop target is found; later columns are
            ' not touched.
            While bGroupFound = False AndAlso iGrCol < Me.m_ColumnList.Count
                Dim _CurrGroup = m_ColumnList.Item(iGrCol)
                If _CurrGroup._Groups.Count > 0 Then  'search current colum groups
                    ' Before the hit, iGrRow equals the 1-based list position of the current
                    ' group, because every group, the dragged one included, advances it at the
                    ' loop end.
                    iGrRow = 1
                    For Each _GroupChild In _CurrGroup._Groups
                        If bGroupFound = False Then
                            ' The dragged item's own group is never tested as a target.
                            If uc._ID <> _GroupChild._ParentItem._ID Then
                                Dim bResBase As Boolean = False
                                ' The hit area depends on the layout: the whole child list in
                                ' Vertical2Columns, only the parent button in Standart. Any other
                                ' style leaves bResBase False, so no group can be hit.
                                If g_eRunningStyle = enumDisplayChildrenStyle.Vertical2Columns Then
                                    bResBase = PtInRect(ptCurr, New System.Drawing.Rectangle(_GroupChild._StartingPosition, _GroupChild._ListSize))
                                ElseIf g_eRunningStyle = enumDisplayChildrenStyle.Standart Then
                                    bResBase = PtInRect(ptCurr, New System.Drawing.Rectangle(_GroupChild._StartingPosition, New Size(_ParentButtonWidth, _ParentButtonHeight)))
                                End If
                                If bResBase Then
                                    bGroupFound = True
                                    ' The item was dropped into another column, so the column it
                                    ' leaves is renumbered 1..n without it and keeps a gapless
                                    ' order.
                                    If _CurrGroup._ID <> uc._ParentGroupList._ParentGroup._ID Then
                                        iGrRow2 = 1
                                        For Each _GroupChild2 In uc._ParentGroupList._ParentGroup._Groups
                                            If uc._ID <> _GroupChild2._ParentItem._ID Then
                                                _GroupChild2._iOrder = iGrRow2
                                                iGrRow2 += 1
                                            End If
                                        Next
                                        ' The ratio is the share of the target's height below the
                                        ' pointer. Above 0.7 means the pointer is in the top 30%,
                                        ' and the item goes before the target; otherwise it goes
                                        ' after. Example: height 100, top at Y 200, pointer at Y
                                        ' 220 gives 80/100 = 0.8, so before; pointer at Y 250
                                        ' gives 0.5, so after.
                                        If (_GroupChild._ListSize.Height - (ptCurr.Y - _GroupChild._StartingPosition.Y)) / _GroupChild._ListSize.Height > 0.7 Then
                                            uc._ParentGroupList._iOrder = iGrRow
                                            iGrRow = iGrRow + 1
                                            _GroupChild._iOrder = iGrRow
                                        Else
                                            iGrRow = iGrRow + 1
                                            uc._ParentGroupList._iOrder = iGrRow
                                        End If
                                        ' The list move is deferred until the scan ends, because
                                        ' the group collections are being iterated with For Each
                                        ' and cannot be changed inside it.
                                        _ChildGroup = uc._ParentGroupList
                                        _ParentGroupOld = uc._ParentGroupList._ParentGroup
                                        _ParentGroupNew = _CurrGroup
                                    Else
                                        ' In the same column only _iOrder values change; the list
                                        ' itself is not reordered here.
                                        If (_GroupChild._ListSize.Height - (ptCurr.Y - _GroupChild._StartingPosition.Y)) / _GroupChild._ListSize.Height > 0.7 Then
                                            ' The dragged item sits above the target, so the
                                            ' groups at list positions between them move up one
                                            ' and the item takes the slot just before the target.
                                            If uc._ParentGroupList._iOrder < iGrRow Then
                                                For iCurrRow As Integer = iGrRow - 1 To uc._ParentGroupList._iOrder + 1 Step -1
                                                    _CurrGroup._Groups.Item(iCurrRow - 1)._iOrder = iCurrRow - 1
                                                Next
                                                uc._ParentGroupList._iOrder = iGrRow - 1
                                            Else
                                                uc._ParentGroupList._iOrder = iGrRow
                                                iGrRow = iGrRow + 1
                                                _GroupChild._iOrder = iGrRow
                                            End If
                                        Else
                                            ' The dragged item sits above the target, so the
                                            ' groups from the target back to just after the item
                                            ' move up one. The item then takes the target's old
                                            ' row and lands right after it.
                                            If uc._ParentGroupList._iOrder < iGrRow Then
                                                For iCurrRow As Integer = iGrRow To uc._ParentGroupList._iOrder + 1 Step -1
                                                    _CurrGroup._Groups.Item(iCurrRow - 1)._iOrder = iCurrRow - 1
                                                Next
                                                uc._ParentGroupList._iOrder = iGrRow
                                            Else
                                                iGrRow = iGrRow + 1
                                                uc._ParentGroupList._iOrder = iGrRow
                                            End If
                                            For iCurrRow As Integer = iGrRow To uc._ParentGroupList._iOrder + 1 Step -1
                                                _CurrGroup._Groups.Item(iCurrRow - 1)._iOrder = iCurrRow - 1
                                            Next
                                            uc._ParentGroupList._iOrder = iGrRow
                                        End If
                                    End If
                                Else
                                    ' Groups passed before the hit keep their list position as
                                    ' their order.
                                    _GroupChild._iOrder = iGrRow
                                End If
                            End If
                        Else
                            ' After the hit, the remaining groups are numbered on consecutively.
                            ' The dragged item's own entry cancels its increment so it does not
                            ' use up a row.
                            If uc._ID <> _GroupChild._ParentItem._ID Then
                                _GroupChild._iOrder = iGrRow
                            Else
                                iGrRow = iGrRow - 1
                            End If

                        End If

                        iGrRow = iGrRow + 1
                    Next
                Else
                    ' An empty column is hit-tested by its own rectangle, and the dropped group
                    ' becomes its first entry.
                    If PtInRect(ptCurr, New System.Drawing.Rectangle(_CurrGroup._StartingPosition, _CurrGroup._Size)) Then
                        bGroupFound = True
                        uc._ParentGroupList._iOrder = 1
                        _ChildGroup = uc._ParentGroupList
                        _ParentGroupOld = uc._ParentGroupList._ParentGroup
                        _ParentGroupNew = _CurrGroup
                    End If
                End If
                iGrCol = iGrCol + 1
            End While
            ' _ChildGroup is set only for a drop into another or an empty column, so same-column
            ' drops skip the list move.
            If bGroupFound AndAlso _ChildGroup IsNot Nothing Then
                _ParentGroupOld._Groups.Remove(_ChildGroup)
                _ParentGroupNew._Groups.Add(_ChildGroup)
                _ChildGroup._ParentGroup = _ParentGroupNew
            End If
            ' Refresh and save run after every completed drag, even when no target was hit;
            ' background drawing is then re-enabled and invalidated.
            _RefreshAllColumns()
            SaveAllFoodGroup()
            bMoving = False
            g_MessageProcessor._MainWindow._SuspentBackroundDrawing = False
            g_MessageProcessor._InvalidateBackrounds()
        End If
        ' These resets always run, so no path leaves the button marked as moving.
        bMoving = False
        uc._ParentGroupList._bParentButtonMoving = False
        m_bMouseDown = False
    End Sub

    ''' <summary>
    ''' _bFirstTimeIn is passed as both the fail-after-three and allow-cancel options. A selected ID
    ''' above 0 means a user was chosen; without one during the first entry this form closes.
    ''' </summary>
    Private Sub btnSelectUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectUser.Click
        Dim f As New frmPasswordSelectUser()
        f._IsFailAfterThreeTimes = _bFirstTimeIn
        f._AllowCancel = _bFirstTimeIn
        f.ShowDialog()
        If f._SelectedUserID > 0 Then
            g_SelectedUserID = f._SelectedUserID
            g_SelectedUserName = f._SelectedUserName
            _SetUserDefaults()
            g_MessageProcessor._InvalidateBackrounds()
            ' The window title shows the user name between star markers.
            Me.Text = g_AppName & "  ****  " & f._SelectedUserName & "  ****"
            ucAllOrderListControl._StartTimer()
        Else
            If _bFirstTimeIn Then Me.Close()
        End If
    End Sub

    Private Sub btnUtil_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnUtil.Click
        _UtilForm.Show()
    End Sub

    Private Sub btnQuantities_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnQuantities.Click
        Dim f As New frmFoodAvailable()
        f.ShowDialog()
        ' Catalog data is reloaded only when the quantities dialog reports a change.
        If f._bRefresh_Catalog Then
            LoadTables()
        End If
    End Sub


    Private Sub btnDB_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim f As New frmDB()
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Toggles the order panel. ImageIndex 0 means it is narrow, so it is widened to nearly the
    ''' full form; otherwise it is placed just right of the last food column. The narrow layout
    ''' needs at least one column in m_ColumnList.
    ''' </summary>
    Private Sub btnResize_Click(sender As Object, e As EventArgs) Handles btnResize.Click
        If btnResize.ImageIndex = 0 Then
            pnlOrder.Left = 1
            pnlOrder.Width = Me.Width - 4
            btnResize.ImageIndex = 1
        Else
            If g_eRunningStyle = enumDisplayChildrenStyle.Standart Then
                ' The Standart layout leaves room for two child buttons with their spacing.
                ' Example: last column at X 600 with width 150, child width 80 and spacing 5 gives
                ' Left = 600 + 150 + 170 = 920.
                pnlOrder.Left = Me.m_ColumnList.Item(m_ColumnList.Count - 1)._StartingPosition.X + Me.m_ColumnList.Item(m_ColumnList.Count - 1)._Size.Width + ((_ChildButtonWidth + g_ControlDistance) * 2)
            ElseIf g_eRunningStyle = enumDisplayChildrenStyle.Vertical2Columns Then
                pnlOrder.Left = Me.m_ColumnList.Item(m_ColumnList.Count - 1)._StartingPosition.X + Me.m_ColumnList.Item(m_ColumnList.Count - 1)._Size.Width
            End If
            ' The width fills the rest of the form and keeps a 4-pixel margin on the right.
            pnlOrder.Width = Me.Width - (pnlOrder.Left + 4)
            btnResize.ImageIndex = 0
        End If
        ' Background drawing is held off while the list rebuilds, then one invalidate redraws
        ' everything.
        _SuspentBackroundDrawing = True
        ucAllOrderListControl._OrderList._RefreshList(True)
        _SuspentBackroundDrawing = False
        g_MessageProcessor._InvalidateBackrounds()
    End Sub

    Private Sub chkShowAllOrders_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowAllOrders.CheckedChanged
        ' The caption names what the next click does; the language lookup falls back to the given
        ' English text.
        If chkShowAllOrders.Checked Then
            chkShowAllOrders.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Hide Inactive")
        Else
            chkShowAllOrders.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Show Inactive")
        End If
        ucAllOrderListControl._bShowAll = chkShowAllOrders.Checked
        ucAllOrderListControl._OrderList._RefreshList(True)
        ' The scroll bar is recomputed because the number of listed orders changes.
        ucAllOrderListControl._ComputeScrollBar()
    End Sub

    ''' <summary>
    ''' Shared by both new-order buttons. It refuses while an unlinked order exists, then picks the
    ''' order type. For a type that preselects the general customer it reuses an empty order;
    ''' otherwise it inserts a new tOrder and selects it.
    ''' </summary>
    Private Sub btnNewOrder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNewOrder.Click, btnNewOrder2.Click
        Try
            If HasUnsavedOrders() Then
                MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 15, "There is already an order that is not linked to a customer."))
                Exit Sub
            End If
            Dim bGo As Boolean = True
            Dim bAutoCustomer As Boolean = False
            Dim dbX As BrabeLioDataContext = Nothing
            Dim tOrderTypes As IQueryable(Of tOrderType) = Nothing
            Dim sOrderType As String = ""
            Dim OrderTypeID As Decimal = 0
            Try
                dbX = New BrabeLioDataContext(g_strConnectionString)
                ' Web delivery and web pickup types are never offered. The query is deferred, so
                ' database errors show up in the loops below, each of which has its own handler.
                tOrderTypes = (From t In dbX.tOrderTypes Where Not t.IsDeleted AndAlso t.ID <> g_OrderTypeID_WebDelivery AndAlso t.ID <> g_OrderTypeID_WebPickup Select t)
            Catch ex As Exception 'if the DataContext object tOrderTypes can not be created for what ever reason an exception will be thrown
                g_ErrorMessage("New Order Click", ex.Message, "Attention", False)
            End Try
            ' Outside ask mode the stored default type is used. A missing parameter yields "0",
            ' which forces the selection dialog below.
            If g_bOnNewOrderAskForType = False Then
                g_DBParameter.GetDBParameter("DefaultOrderTypeID", sOrderType, "0", True, False)
                Try
                    OrderTypeID = Decimal.Parse(sOrderType)
                Catch ex As Exception
                    g_ErrorMessage("New Order Click", ex.Message, "Attention", False)
                End Try
            End If
            If g_bOnNewOrderAskForType OrElse OrderTypeID = 0 Then   'Ask for order type
                Dim f As New frmSelectOrderType(Windows.Forms.Cursor.Position, 0)
                f._Init()
                Try
                    For Each t In tOrderTypes
                        f._AddItem(t.ID, t.Descr, t.iOrderDestination, t.bPreselectGeneralCustomer, Nothing)
                    Next
                Catch ex As Exception
                    g_ErrorMessage("New Order Click", ex.Message, "Attention", False)
                End Try
                f.ShowDialog()
                If f._OK Then
                    OrderTypeID = f._OrderTypeID
                    bAutoCustomer = f._bPreselectGeneralCustomer
                    ' Not set to ask, the user was asked for want of a default: the type picked becomes it.
                    If Not g_bOnNewOrderAskForType Then
                        g_DBParameter.SetDBParameter("DefaultOrderTypeID", OrderTypeID.ToString, True, False)
                    End If
                Else
                    ' Cancelling the type dialog stops the whole creation.
                    bGo = False
                End If
            Else
                Try
                    ' With the default type in use, only its general-customer flag is looked up.
                    For Each t In tOrderTypes
                        If OrderTypeID = t.ID Then
                            bAutoCustomer = t.bPreselectGeneralCustomer
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                    g_ErrorMessage("New Order Click", ex.Message, "Attention", False)
                End Try
            End If

            ' An order of the same type with status NemRagzott, a zero total and no normal order
            ' lines is selected instead of creating another empty one.
            If bGo AndAlso bAutoCustomer Then
                For Each _OrderControl As ucItemOrder In ucAllOrderListControl._OrderList._Children
                    If _OrderControl._OrderTypeID = OrderTypeID AndAlso _OrderControl._iStatus = enumOrderStatus.NemRagzott Then
                        If _OrderControl._Total = 0 Then
                            Dim ds As New clsData
                            ' Only normal-type lines are counted, so an order holding only other
                            ' line types still counts as empty.
                            Dim sSql As String = " SELECT COUNT(*) cnt " & _
                                              " FROM tOrderLine " & _
                                              " WHERE tOrderLine.OrderID = " & _OrderControl._ID.ToString & _
                                              " AND tOrderLine.iType = " & Integer.Parse(ucItemOrderLine.enumOrderLineType.normal).ToString
                            If ds._AddTable(sSql, "tOrderLine", "cnt") Then
                                If ds._DataSet IsNot Nothing Then
                                    If ds._DataSet IsNot Nothing AndAlso ds._DataSet.Tables.Count > 0 AndAlso ds._DataSet.Tables(0).Rows.Count > 0 Then
                                        If g_GetFieldDecimal(ds._DataSet.Tables(0).Rows(0)("cnt")) = 0 Then
                                            bGo = False
                                            _SetOneOrderControls(_OrderControl, True)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End If
            If bGo Then
                Dim _Order As New tOrder
                _Order.sComments = ""
                _Order.dtTime = Now
                _Order.UserID = g_SelectedUserID
                _Order.OrderTypeID = OrderTypeID
                ' A date number not above 0 aborts with a message box, and nothing is inserted.
                _Order.OrderDateNo = g_GetTodaysOrderDateNo
                If bAutoCustomer Then
                    _Order.CustomerContactID = g_GeneralCustomerContactID
                End If
                ucCustomerOrder._ResetStatic()
                If _Order.OrderDateNo > 0 Then
                    ' The order number is drawn only once the date number is valid.
                    _Order.OrderNo = g_GetNextOrderNo()
                    dbX.tOrders.InsertOnSubmit(_Order)
                    ' SubmitChanges writes the row and fills _Order.ID, which is used below to
                    ' find the new entry.
                    dbX.SubmitChanges()
                    ' Switches to the second tab and opens the single-order view if it is hidden.
                    Me.TabControl1.SelectedIndex = 1
                    If Me.ucCustomerOrderControl.Visible = False Then
                        lblOneOrderLowerDescr_Click(Me, Nothing)
                    End If
                    ' The list is refreshed before the lookup so that the new order already has a
                    ' control.
                    Me.ucAllOrderListControl._OrderList._RefreshList(True)
                    Dim _NewOrder As ucItemOrder = Me.ucAllOrderListControl._OrderList._GetItemByID(_Order.ID)
                    _SetOneOrderControls(_NewOrder, True)
                Else
                    MessageBox.Show("ERROR", "Fail to create the new order")
                End If
            End If
        Catch ex As Exception
            Dim iii As Integer = 0
            g_ErrorMessage("New Order Click", ex.Message, "Attention", False)
        End Try
    End Sub
End Class
