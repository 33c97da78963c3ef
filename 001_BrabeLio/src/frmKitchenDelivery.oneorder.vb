Option Compare Text

Partial Public Class frmKitchenDelivery
    Inherits System.Windows.Forms.Form

#Region "Catalogue"

    ''' <summary>
    ''' Switches the catalogue in or out of edit mode and rebuilds it, so edit mode also lists the
    ''' inactive groups and foods and the background shows the EDIT MODE text.
    ''' </summary>
    Public Sub _CatalogEditModeChange(ByVal bEditMode As Boolean)
        g_bEditCatalogMode = bEditMode
        LoadTables()
        _SetUserDefaults()
        _InitFoodNumberString()
    End Sub

    ''' <summary>
    ''' Collects every non-digit character used in the food numbers, each once, for the letter keys
    ''' of the number pad (frmSelectNumber).
    ''' </summary>
    Public Sub _InitFoodNumberString()
        Dim dt As clsData = Nothing
        Dim sNo As String

        _AllFoodCharacters = ""
        Try
            If GetAllFoodsWithCharactersInTheirNumber(dt) Then
                For Each dr As DataRow In dt._DataSet.Tables(0).Rows
                    sNo = g_GetFieldText(dr("sNo"), "").Trim
                    For Each c As Char In sNo
                        ' The number pad picks one key per distinct character, so a character is
                        ' added only once.
                        If Not Char.IsDigit(c) AndAlso _AllFoodCharacters.IndexOf(c) < 0 Then
                            _AllFoodCharacters &= c
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
            g_ErrorMessage("reading food numbers", ex.Message, "Attention", False)
        End Try
        If dt IsNot Nothing Then dt.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the catalogue button of a food, or Nothing when the food is not in the catalogue.
    ''' </summary>
    Public Function _GetFoodControl(ByVal FoodID As Decimal) As ucItemFood
        For Each clsColumn As clsGroupList In m_ColumnList
            For Each clsGroup As clsGroupChildList In clsColumn._Groups
                For Each uc As ucItemFood In clsGroup._Children
                    If uc._ID = FoodID Then Return uc
                Next
            Next
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads the catalogue button sizes. A missing or unreadable value falls back to its default.
    ''' </summary>
    Private Sub _SetButtonSizes()
        _ParentButtonWidth = GetButtonSizeParameter("ParentButtonWidth", 100)
        _ParentButtonHeight = GetButtonSizeParameter("ParentButtonHeight", 50)
        _ChildButtonWidth = GetButtonSizeParameter("ChildButtonWidth", 100)
        _ChildButtonHeight = GetButtonSizeParameter("ChildButtonHeight", 50)
    End Sub

    Private Function GetButtonSizeParameter(ByVal sName As String, ByVal iDefault As Integer) As Integer
        Dim sValue As String = ""
        g_DBParameter.GetDBParameter(sName, sValue, iDefault.ToString, False, False)
        Try
            Return Integer.Parse(sValue)
        Catch ex As Exception
            Return iDefault
        End Try
    End Function

    ''' <summary>
    ''' Applies the selected user's catalogue layout for the running style (tFoodGroupUser): the
    ''' column, the order inside the column and the colour of every group. Groups without a stored
    ''' row stay where LoadTables put them.
    ''' </summary>
    Public Sub _SetUserDefaults()
        Try
            Dim iCatalogStyle As Integer = CInt(g_eRunningStyle)
            Dim dc As New BrabeLioDataContext(g_strConnectionString)
            Dim lGroups As New List(Of clsGroupChildList)

            For Each clsColumn As clsGroupList In m_ColumnList
                lGroups.AddRange(clsColumn._Groups)
            Next

            For Each clsGroup As clsGroupChildList In lGroups
                Dim FoodGroupID As Decimal = clsGroup._ParentItem._ID
                Dim tFGU As tFoodGroupUser = (From t In dc.tFoodGroupUsers Where t.UserID = g_SelectedUserID AndAlso t.FoodGroupID = FoodGroupID AndAlso t.iCatalogStyle = iCatalogStyle Select t).FirstOrDefault
                If tFGU IsNot Nothing Then
                    ' A stored colour of 0 means none was chosen, so the button keeps its colour.
                    If tFGU.iColor <> 0 Then clsGroup._Color = Color.FromArgb(Convert.ToInt32(tFGU.iColor))
                    clsGroup._iOrder = tFGU.iOrder
                    ' iColumn 1 is the first column. A column that does not exist in this style
                    ' leaves the group where it is.
                    If tFGU.iColumn >= 1 AndAlso tFGU.iColumn <= m_ColumnList.Count Then
                        Dim clsNewColumn As clsGroupList = m_ColumnList(tFGU.iColumn - 1)
                        If clsNewColumn IsNot clsGroup._ParentGroup Then
                            clsGroup._ParentGroup._Groups.Remove(clsGroup)
                            clsNewColumn._Groups.Add(clsGroup)
                            clsGroup._ParentGroup = clsNewColumn
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            g_ErrorMessage("loading user catalogue", ex.Message, "Attention", False)
        End Try

        _SuspentBackroundDrawing = True
        _RefreshAllColumns()
        _SuspentBackroundDrawing = False
        g_MessageProcessor._InvalidateBackrounds()
    End Sub

    ''' <summary>
    ''' Lays out every catalogue column again: groups sorted by _iOrder, current button sizes, and in
    ''' the standard style only the group last clicked stays open.
    ''' </summary>
    Public Sub _RefreshAllColumns()
        For Each clsColumn As clsGroupList In m_ColumnList
            clsColumn._Groups.Sort(New clsGroupListComparer)
            clsColumn._Parent = Me
            clsColumn._ParentButtonSize = New Size(_ParentButtonWidth, _ParentButtonHeight)
            clsColumn._ButtonSize = New Size(_ChildButtonWidth, _ChildButtonHeight)
            If clsColumn._DisplayStyle = enumDisplayChildrenStyle.Standart AndAlso clsColumn._ID <> _ClickedColumn Then
                clsColumn._iOpenIndex = -1
            End If
            clsColumn._Refresh()
            ' An empty column still takes a drop, so it keeps the width of one column and the full
            ' height of the form.
            If clsColumn._Groups.Count = 0 Then clsColumn._Size.Width = _ParentButtonWidth + _ChildButtonWidth
            clsColumn._Size.Height = Me.ClientSize.Height
        Next
    End Sub

    ''' <summary>
    ''' Drags a group while it is being moved in edit mode: the group button and its item buttons
    ''' follow the pointer. UcItem1_MouseUp drops it and redraws the background.
    ''' </summary>
    Private Sub MoveChildList(ByVal Button As ucItemFood)
        If Button Is Nothing OrElse Button._ParentGroupList Is Nothing Then Exit Sub

        _SuspentBackroundDrawing = True
        Button._ParentGroupList._bParentButtonMoving = True

        Dim ptCurr As Point = Me.PointToClient(Control.MousePosition)
        Dim dX As Integer = ptCurr.X - Button.Width \ 2 - Button.Left
        Dim dY As Integer = ptCurr.Y - Button.Height \ 2 - Button.Top

        Button.Location = New Point(Button.Left + dX, Button.Top + dY)
        Button.BringToFront()
        For Each uc As ucItemFood In Button._ParentGroupList._Children
            uc.Location = New Point(uc.Left + dX, uc.Top + dY)
            uc.BringToFront()
        Next
    End Sub

    ''' <summary>
    ''' Loads the bundle deals of the catalogue: every active bundle food with its price (its first
    ''' variation) and one condition per part, listing the food variations that fill the part.
    ''' </summary>
    Private Sub LoadBundleList()
        _BundleList = New List(Of clsBundleItem)
        Try
            Dim dc As New BrabeLioDataContext(g_strConnectionString)
            Dim iBundleType As Integer = CInt(ucItemFood.enumFoodType.Bundle)

            For Each oFood As tFood In (From t In dc.tFoods Where t.iType = iBundleType AndAlso Not t.IsDeleted AndAlso t.bActive Select t).ToList
                Dim FoodID As Decimal = oFood.ID
                Dim oVariation As tFoodVariation = (From t In dc.tFoodVariations Where t.FoodID = FoodID AndAlso Not t.IsDeleted Order By t.ID Select t).FirstOrDefault
                If oVariation IsNot Nothing Then
                    Dim oBundle As New clsBundleItem(FoodID, oVariation.ID, g_GetFieldDecimal(oVariation.dPrice))
                    For Each oPart As tFoodBundle In (From t In dc.tFoodBundles Where t.FoodID = FoodID AndAlso Not t.IsDeleted Order By t.ID Select t).ToList
                        Dim PartID As Decimal = oPart.ID
                        Dim oCondition As New clsBundleConditionItem
                        For Each oDetail As tFoodBundleDetail In (From t In dc.tFoodBundleDetails Where t.FoodBundleID = PartID AndAlso Not t.IsDeleted Select t)
                            oCondition._DetailList.Add(g_GetFieldDecimal(oDetail.FoodVariationID))
                        Next
                        oBundle._ConditionList.Add(oCondition)
                    Next
                    ' _CheckForBundleDeals reads the first condition of every bundle, so a bundle
                    ' without parts is left out.
                    If oBundle._ConditionList.Count > 0 Then _BundleList.Add(oBundle)
                End If
            Next
        Catch ex As Exception
            g_ErrorMessage("loading bundles", ex.Message, "Attention", False)
        End Try
    End Sub

#End Region

#Region "Current order"

    ''' <summary>
    ''' Creates the order panel and puts both order panels on the current order tab. No order is
    ''' loaded yet, so both start disabled.
    ''' </summary>
    Private Sub LoadOneOrder_Init()
        ucOneOrderControl = New ucOneOrder
        ucOneOrderControl.Location = New Point(0, 0)
        ucOneOrderControl.Visible = False
        ucCustomerOrderControl.Visible = True
        tpCurrentOrder.Controls.Add(ucOneOrderControl)
        tpCurrentOrder.Controls.Add(ucCustomerOrderControl)
        ucOneOrderControl._LoadOneOrder(0)
        _SetOneOrderControls(Nothing, True)
        tpCurrentOrder_Resize(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Loads an order of the list into the customer and order panels and sets the three status
    ''' buttons for its destination and status. Nothing (no order, or one no longer listed) locks
    ''' both panels and the status buttons.
    ''' </summary>
    Public Sub _SetOneOrderControls(ByVal OrderItem As ucItemOrder, ByVal bReload As Boolean)
        If OrderItem Is Nothing Then
            ' The panels keep the order they hold (a status change still finishes its stock and
            ' kitchen steps on it); they are only locked until another order is chosen.
            _CurrentOrderItem = Nothing
            lblOneOrderLowerDescr.Text = ""
            btnComplete.Enabled = False
            btnComplete2.Enabled = False
            btnComplete3.Enabled = False
            ucOneOrderControl.Enabled = False
            ucCustomerOrderControl.Enabled = False
            Exit Sub
        End If

        If bReload OrElse ucOneOrderControl._OrderID <> OrderItem._ID Then
            ' The customer panel saves the order shown before; if that fails the old order stays.
            If Not ucCustomerOrderControl._LoadOneOrder(OrderItem._ID, OrderItem._iStatus) Then Exit Sub
            ucOneOrderControl._LoadOneOrder(OrderItem._ID)
        End If
        _CurrentOrderItem = OrderItem
        ucCustomerOrderControl.Enabled = True

        SetStatusButton(btnComplete, enumExecuteButtonCommand.Button1, OrderItem)
        SetStatusButton(btnComplete2, enumExecuteButtonCommand.Button2, OrderItem)
        SetStatusButton(btnComplete3, enumExecuteButtonCommand.Button3, OrderItem)

        _RefreshLabelControl()
        _EnableOrderControls()
    End Sub

    ''' <summary>
    ''' A status button is enabled only when ExecuteButtonCommand would act on it, and its caption
    ''' names the status it leads to (language texts 3 to 7, 16 and 18 of this form).
    ''' </summary>
    Private Sub SetStatusButton(ByVal btn As Button, ByVal iMode As enumExecuteButtonCommand, ByVal OrderItem As ucItemOrder)
        Dim OldStatus As enumOrderStatus = CType(OrderItem._iStatus, enumOrderStatus)
        Dim NewStatus As enumOrderStatus = GetNewOrderStatusPerButton(iMode, OldStatus, OrderItem._iOrderDestination)
        Dim bSittingInOrTakeAway As Boolean = (OrderItem._iOrderDestination = enumOrderDestination.SittingIn OrElse OrderItem._iOrderDestination = enumOrderDestination.TakeAway)

        btn.Enabled = True
        Select Case NewStatus
            Case enumOrderStatus.Preparing
                btn.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Start Preparing")
            Case enumOrderStatus.On_hold
                btn.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Put On Hold")
            Case enumOrderStatus.Voided
                btn.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Void")
            Case enumOrderStatus.Out_For_Delivery
                btn.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Out For Delivery")
            Case enumOrderStatus.Delivered
                If bSittingInOrTakeAway Then
                    btn.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 18, "Completed")
                Else
                    btn.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "Delivered")
                End If
            Case Else
                ' Button1 on a new sitting-in or take-away order sends it to the kitchen and keeps
                ' its status (see ExecuteButtonCommand).
                If bSittingInOrTakeAway AndAlso iMode = enumExecuteButtonCommand.Button1 AndAlso OldStatus = enumOrderStatus.NewOrder Then
                    btn.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 16, "Update Kitchen")
                Else
                    btn.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Closed")
                    btn.Enabled = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The description strip under the current order shows the panel that is hidden: the order
    ''' lines while the customer panel is shown, the customer while the order panel is shown.
    ''' </summary>
    Public Sub _RefreshLabelControl()
        If ucOneOrderControl.Visible Then
            lblOneOrderLowerDescr.Text = ucCustomerOrderControl._Text
        Else
            lblOneOrderLowerDescr.Text = ucOneOrderControl._Text
        End If
    End Sub

    ''' <summary>
    ''' Toggles between the customer and the order panel, for callers outside this form.
    ''' </summary>
    Public Sub lblOneOrderLowerDescr_Click()
        lblOneOrderLowerDescr_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' A status picked from the order list (frmSelectOrderStatus) that the status buttons of the
    ''' order lead to, in one step or more, is made by those buttons in turn (ExecuteButtonCommand,
    ''' with their kitchen, stock, printing and web steps) on the order, then the order shown before
    ''' is shown again; a step refused stops there. Any other status is written to the order, the
    ''' list is refreshed and, when it is the order shown, the panels are reloaded.
    ''' </summary>
    Public Sub _ChangeOrderStatus(ByVal StatusItem As ucItemOrderStatus, ByVal iStatus As Decimal)
        Try
            Dim OrderItem As ucItemOrder = StatusItem._OrderButton
            Dim OrderID As Decimal = OrderItem._ID
            Dim lSteps As List(Of enumExecuteButtonCommand) = GetButtonSteps(CType(OrderItem._iStatus, enumOrderStatus), CType(iStatus, enumOrderStatus), OrderItem._iOrderDestination)
            If lSteps IsNot Nothing Then
                Dim ShownID As Decimal = If(_CurrentOrderItem Is Nothing, 0D, _CurrentOrderItem._ID)
                _SetOneOrderControls(OrderItem, True)
                For Each iMode As enumExecuteButtonCommand In lSteps
                    If _CurrentOrderItem Is Nothing OrElse _CurrentOrderItem._ID <> OrderID Then Exit For
                    Dim iBefore As Integer = _CurrentOrderItem._iStatus
                    ExecuteButtonCommand(iMode)
                    If _CurrentOrderItem IsNot Nothing AndAlso _CurrentOrderItem._iStatus = iBefore Then Exit For
                Next
                _SetOneOrderControls(ucAllOrderListControl._OrderList._GetItemByID(ShownID), True)
                Exit Sub
            End If
            ' The accept time is stamped when a new order moves on to a working status.
            Dim bAccept As Boolean = OrderItem._iStatus = enumOrderStatus.NewOrder AndAlso iStatus <> enumOrderStatus.NewOrder AndAlso iStatus <> enumOrderStatus.Voided

            g_ChangeOrderState(OrderID, CInt(iStatus), bAccept)
            ucAllOrderListControl._OrderList._RefreshList(True)
            If _CurrentOrderItem IsNot Nothing AndAlso _CurrentOrderItem._ID = OrderID Then
                _SetOneOrderControls(ucAllOrderListControl._OrderList._GetItemByID(OrderID), True)
            End If
        Catch ex As Exception
            g_ErrorMessage("changing order status", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' The status buttons to press in turn to take an order of this destination from one status
    ''' to another, the fewest (GetNewOrderStatusPerButton step by step, breadth first); Nothing
    ''' when no buttons lead there.
    ''' </summary>
    Private Function GetButtonSteps(ByVal FromStatus As enumOrderStatus, ByVal ToStatus As enumOrderStatus, ByVal iOrderDestination As enumOrderDestination) As List(Of enumExecuteButtonCommand)
        Dim Steps As New Dictionary(Of enumOrderStatus, List(Of enumExecuteButtonCommand)) From {{FromStatus, New List(Of enumExecuteButtonCommand)}}
        Dim NextStatuses As New Queue(Of enumOrderStatus)({FromStatus})
        While NextStatuses.Count > 0
            Dim Status As enumOrderStatus = NextStatuses.Dequeue()
            For Each iMode As enumExecuteButtonCommand In {enumExecuteButtonCommand.Button1, enumExecuteButtonCommand.Button2, enumExecuteButtonCommand.Button3}
                Dim NewStatus As enumOrderStatus = GetNewOrderStatusPerButton(iMode, Status, iOrderDestination)
                If NewStatus = enumOrderStatus.Unknown OrElse Steps.ContainsKey(NewStatus) Then Continue For
                Steps(NewStatus) = New List(Of enumExecuteButtonCommand)(Steps(Status)) From {iMode}
                If NewStatus = ToStatus Then Return Steps(NewStatus)
                NextStatuses.Enqueue(NewStatus)
            Next
        End While
        Return Nothing
    End Function

    ''' <summary>
    ''' An order clicked in the order list becomes the current order.
    ''' </summary>
    Private Sub ucAllOrderListControl__Order_Click(ByVal OrderItem As ucItemOrder)
        TabControl1.SelectedIndex = 1
        _SetOneOrderControls(OrderItem, True)
    End Sub

    ''' <summary>
    ''' Adds a bundle: one food is picked for every part of the bundle (frmSelectFood). The first
    ''' line carries the bundle price and the bundle row, the others are added at no price, all
    ''' under one bundle number. Cancelling a part stops the bundle there.
    ''' </summary>
    Private Sub AddBundleProcess(ByVal Button As ucItemFood)
        Try
            Dim Variation As clsFoodVariation = SelectFoodVariation(Button)
            If Variation Is Nothing Then Exit Sub

            Dim dc As New BrabeLioDataContext(g_strConnectionString)
            Dim iBundleNo As Integer = ucOneOrderControl._ItemPurchasedList._GetNextBundleNumber()
            Dim FirstItem As ucItemPurchased = Nothing
            Dim BundleFoodID As Decimal = Button._ID

            For Each oPart As tFoodBundle In (From t In dc.tFoodBundles Where t.FoodID = BundleFoodID AndAlso Not t.IsDeleted Order By t.ID Select t).ToList
                Dim frm As New frmSelectFood(oPart.ID)
                frm.ShowDialog()
                If Not frm._OK Then Exit For

                Dim Item As ucItemPurchased = ucOneOrderControl._Add_CreateItem(frm._FoodID, frm._FoodVAT, frm._FoodDescr, frm._FoodGroupDescr, frm._FoodVariationID,
                                                                                If(FirstItem Is Nothing, Variation._dPrice, 0D), 1, frm._FoodVariationDescr,
                                                                                iBundleNo, BundleFoodID, oPart.bFreeToppings, False, 1, 0, 0, frm._hasQtyAvailability, frm._TaxTableID)
                If Item Is Nothing Then Exit For
                If FirstItem Is Nothing Then
                    FirstItem = Item
                    Dim oOLBundle As New tOLBundle
                    oOLBundle.OrderLineID = Item._ID
                    oOLBundle.FoodVariationID = Variation._ID
                    dc.tOLBundles.InsertOnSubmit(oOLBundle)
                    dc.SubmitChanges()
                End If
            Next
            If FirstItem IsNot Nothing AndAlso ucOneOrderControl._dDiscount > 0 Then ucOneOrderControl._RecomputeDiscountOnOrderItems(FirstItem._ID)

            ucOneOrderControl._ReLoadOneOrder(True)
            _RefreshLabelControl()
        Catch ex As Exception
            g_ErrorMessage("adding bundle", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a food to the current order with the variation picked (frmSelectVariation when the food
    ''' has several) and, for a food sold by quantity, the quantity asked. The line editor opens unless the setting OnAddingFood_DoNotEditItem is on, or
    ''' always when the food has toppings that must be asked. Bundle deals are then checked when
    ''' the setting asks for it.
    ''' </summary>
    Private Sub AddFoodProcess(ByVal Button As ucItemFood, ByVal dQuantityAvailable As Decimal)
        Try
            Dim Variation As clsFoodVariation = SelectFoodVariation(Button)
            If Button._HasVariations AndAlso Variation Is Nothing Then Exit Sub

            Dim Item As ucItemPurchased
            If Button._iType = ucItemFood.enumFoodType.MultiQty Then
                ' A food sold by quantity asks how much, starting from its usual quantity, and the
                ' stock left (dQuantityAvailable) limits it when quantities are restricted.
                Dim frmQty As New frmSelectPriceExtra(g_cLanguage._GetStringByControlID(m_LanguageFormID, 10, "Quantity"))
                frmQty._PriceDescr = g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, "Quantity?")
                frmQty._ExtraLabel = Button._MetricDescr
                frmQty._Price = Button._dQuantity
                frmQty.ShowDialog()
                If Not frmQty._OK OrElse frmQty._Price <= 0 Then Exit Sub
                If g_bRestrictQtyAvailableProducts AndAlso Button._hasQtyAvailability AndAlso frmQty._Price > dQuantityAvailable Then
                    MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 14, "There is no availability of that item."), "Attention", MessageBoxButtons.OK)
                    Exit Sub
                End If
                If Variation IsNot Nothing Then
                    Item = ucOneOrderControl._Add_CreateItem(Button._ID, Button._dVAT, Button._Descr, Button._ParentGroupList._Descr, Variation._ID, Variation._dPrice, Variation._iPiece, Variation._VariationDescr,
                                                             0, Nothing, False, True, frmQty._Price, Button._dFreeEvery, Button._dFreeQty, Button._hasQtyAvailability, Button._TaxTableID)
                Else
                    Item = ucOneOrderControl._Add_CreateItem(Button._ID, Button._dVAT, Button._Descr, Button._ParentGroupList._Descr, 0, 0, 0, "",
                                                             0, Nothing, False, True, frmQty._Price, Button._dFreeEvery, Button._dFreeQty, Button._hasQtyAvailability, Button._TaxTableID)
                End If
            Else
                Item = ucOneOrderControl._Add_CreateItem(Button, Variation)
            End If
            If Item Is Nothing Then Exit Sub
            ' The order's standing discount is taken off the new line, as frmOrderHistory does.
            If ucOneOrderControl._dDiscount > 0 Then ucOneOrderControl._RecomputeDiscountOnOrderItems(Item._ID)

            If Not g_bOnAddingFood_DoNotEditItem OrElse Button._HasForceQuestionedToppings Then
                ucOneOrderControl._ItemPurchasedList._ucItemPurchased_Click(Item, Nothing)
            End If

            If g_bOnAddingFood_CheckForBundleDeals AndAlso _BundleList IsNot Nothing Then
                ucOneOrderControl._CheckForBundleDeals(_BundleList)
            End If

            ucOneOrderControl._ReLoadOneOrder(True)
            _RefreshLabelControl()
        Catch ex As Exception
            g_ErrorMessage("adding food", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' The variation of a catalogue food: asked with frmSelectVariation when there are several,
    ''' the only one otherwise. Nothing when the choice is cancelled or the food has none.
    ''' </summary>
    Private Function SelectFoodVariation(ByVal Button As ucItemFood) As clsFoodVariation
        If Button._FoodVariationList Is Nothing OrElse Button._FoodVariationList.Count = 0 Then Return Nothing
        If Not Button._HasVariations Then Return Button._FoodVariationList(0)

        Dim frm As New frmSelectVariation(clsMessageProcessor.enumType.Food, Cursor.Position, Button._FoodVariationList)
        frm._ParentButton = Button
        frm._ChildButtonWidth = _ChildButtonWidth
        frm._ChildButtonHeight = _ChildButtonHeight
        frm.ShowDialog()
        If Not frm._OK Then Return Nothing
        Return CType(Button._GetVariationItem(frm._VariationID), clsFoodVariation)
    End Function

#End Region

#Region "Layout and kitchen queue"

    ''' <summary>
    ''' Fits the window to the working area of the screen and the order panel to the window height,
    ''' with the user, quantities and setup buttons along the bottom edge.
    ''' </summary>
    Private Sub FixSize()
        Me.Location = Screen.PrimaryScreen.WorkingArea.Location
        Me.Size = Screen.PrimaryScreen.WorkingArea.Size

        pnlOrder.Top = 5
        pnlOrder.Height = Me.ClientSize.Height - 10
        ' ImageIndex 0 means the panel is docked right of the catalogue; otherwise it is widened.
        If btnResize.ImageIndex = 0 Then
            pnlOrder.Width = Me.Width - (pnlOrder.Left + 4)
        Else
            pnlOrder.Left = 1
            pnlOrder.Width = Me.Width - 4
        End If

        btnSelectUser.Top = Me.ClientSize.Height - (btnSelectUser.Height + 10)
        btnQuantities.Top = Me.ClientSize.Height - (btnQuantities.Height + 10)
        btnSetup.Top = Me.ClientSize.Height - (btnSetup.Height + 10)
    End Sub

    ''' <summary>
    ''' Shows or hides the finished dishes in the kitchen queue. The grid is reloaded at once while
    ''' the kitchen queue tab is shown; otherwise its timer loads it when the tab is opened.
    ''' </summary>
    Private Sub chkShowAllKitchenQueue_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkShowAllKitchenQueue.CheckedChanged
        If chkShowAllKitchenQueue.Checked Then
            chkShowAllKitchenQueue.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Hide Inactive")
        Else
            chkShowAllKitchenQueue.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Show Inactive")
        End If
        If _bKitchenQueueActive Then _InitKitchenQueueTable(True)
    End Sub

#End Region

End Class
