' Shows one customer's past orders as a tree and copies a chosen order, bundle or order line into
' the order open in the main window, as new rows in the database. Load and the Refresh All button
' call InitTable, which uses FillDataClass to load the order lines and their detail tables into
' m_Data and then builds order, bundle, line and detail nodes from them. Each order, bundle or
' line node carries a clsOrderHistoryItem in its Tag. btnReturnSelected reads that tag, checks
' again whether the main window's order may still be edited, and calls DuplicateOrderLine for each
' line to copy. DuplicateOrderLine reads the same m_Data tables and inserts through one shared
' data context. Option Compare Text makes the file's string comparisons case-insensitive.
Option Compare Text

Public Class frmOrderHistory
    ''' <summary>
    ''' Marks what a tree node's tag describes, which decides the branch btnReturnSelected takes
    ''' when copying.
    ''' </summary>
    Public Enum enumOrderHistoryItemType As Integer
        Order = 0
        Bundle = 1
        OrderLine = 2
    End Enum

    ''' <summary>
    ''' Tag object for order, bundle and line nodes. _ID holds the order ID for Order, the bundle
    ''' food's BundleID for Bundle, and the tOrderLine ID for OrderLine. _OrderID is filled only for
    ''' Bundle, because a BundleID alone does not tell which past order the bundle came from.
    ''' </summary>
    Public Class clsOrderHistoryItem
        Public _iType As enumOrderHistoryItemType
        Public _ID As Decimal
        Public _OrderID As Decimal

    End Class
    ''' <summary>
    ''' Holds the tables FillDataClass loads. InitTable, AddChildNodeDetails, DuplicateOrderLine and
    ''' the copy handler all read these rows, so they must have been loaded by InitTable before any
    ''' of them runs.
    ''' </summary>
    Public m_Data As New clsData
    Private m_LanguageFormID As Decimal = 0
    ''' <summary>
    ''' FillDataClass filters on this during Load, so the caller has to set it before the form is
    ''' shown; left at 0 it selects only contacts whose CustomerID is 0.
    ''' </summary>
    Public _CustomerID As Decimal = 0
    Public _bOK As Boolean = False
    ''' <summary>
    ''' Spliced right after SELECT in the main query. TOP 30 counts joined result rows, not orders,
    ''' so the oldest order shown can be cut off partway through its lines. btnRefreshAll clears
    ''' this to load everything.
    ''' </summary>
    Private m_sExtraFilter As String = " top 30 "

    ''' <summary>
    ''' Loads language texts, builds the tree, aligns the form's left edge with the main window and
    ''' disables the copy button when the current order may no longer be edited. The same edit rule
    ''' is worked out again on each copy click.
    ''' </summary>
    Private Sub frmOrderHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName())
        g_cLanguage._ProcessForm(Me)
        InitTable()

        Me.Left = g_MessageProcessor._MainWindow.Left
        Dim bOrderEditingAllowed As Boolean

        ' With the no-edit-after-accept setting, editing stays allowed only while the current
        ' order is Incomplete and is not a paid order in POS mode.
        If g_bAfterOrderAccept_NoEdit Then
            If g_MessageProcessor._MainWindow.ucOneOrderControl._OrderStatus <> enumOrderStatus.Incomplete OrElse (g_MessageProcessor._MainWindow.ucOneOrderControl._IsPaid AndAlso g_bPOSMode) Then
                bOrderEditingAllowed = False
            Else
                bOrderEditingAllowed = True
            End If
        Else
            ' AndAlso binds tighter than OrElse, so this reads (limit >= 0 and time set and
            ' elapsed > limit) or (paid and POS mode). Example: limit 30 and an order timed 45
            ' minutes ago gives 45 > 30, so editing is blocked. A negative limit turns off the
            ' time rule, and an order time equal to g_dtZeroDate is never too old.
            If g_ForbitOrderEditingMinutes >= 0 AndAlso g_MessageProcessor._MainWindow.ucOneOrderControl._dtTime <> g_dtZeroDate AndAlso
                    Now.Subtract(g_MessageProcessor._MainWindow.ucOneOrderControl._dtTime).TotalMinutes > g_ForbitOrderEditingMinutes OrElse
                    (g_MessageProcessor._MainWindow.ucOneOrderControl._IsPaid AndAlso g_bPOSMode) Then
                bOrderEditingAllowed = False
            Else
                bOrderEditingAllowed = True
            End If
        End If

        If bOrderEditingAllowed Then
            ' When the customer order view is showing, the main window's
            ' lblOneOrderLowerDescr_Click handler is invoked before the history is used.
            If g_MessageProcessor._MainWindow.ucCustomerOrderControl.Visible = True Then
                g_MessageProcessor._MainWindow.lblOneOrderLowerDescr_Click()
            End If
        Else
            Me.btnReturnSelected.Enabled = False
        End If
        g_SetIcon(Me)

    End Sub

    ''' <summary>
    ''' Copies the selected order, bundle or line into the main window's current order. The edit
    ''' rule is checked again here because the order's status, payment or age may have changed since
    ''' the form loaded.
    ''' </summary>
    Private Sub btnReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click
        Dim bOrderEditingAllowed As Boolean
        If g_bAfterOrderAccept_NoEdit Then
            If g_MessageProcessor._MainWindow.ucOneOrderControl._OrderStatus <> enumOrderStatus.Incomplete OrElse (g_MessageProcessor._MainWindow.ucOneOrderControl._IsPaid AndAlso g_bPOSMode) Then
                bOrderEditingAllowed = False
            Else
                bOrderEditingAllowed = True
            End If
        Else
            If g_ForbitOrderEditingMinutes >= 0 AndAlso g_MessageProcessor._MainWindow.ucOneOrderControl._dtTime <> g_dtZeroDate AndAlso
                    Now.Subtract(g_MessageProcessor._MainWindow.ucOneOrderControl._dtTime).TotalMinutes > g_ForbitOrderEditingMinutes OrElse
                    (g_MessageProcessor._MainWindow.ucOneOrderControl._IsPaid AndAlso g_bPOSMode) Then
                bOrderEditingAllowed = False
            Else
                bOrderEditingAllowed = True
            End If
        End If

        If bOrderEditingAllowed Then
            If g_MessageProcessor._MainWindow.ucCustomerOrderControl.Visible = True Then
                g_MessageProcessor._MainWindow.lblOneOrderLowerDescr_Click()
            End If

            Try
                ' Nothing is copied unless a node is selected and the main window's single-order
                ' control has an order ID above zero.
                If Not tvOrders.SelectedNode Is Nothing AndAlso g_MessageProcessor._MainWindow.ucOneOrderControl._OrderID > 0 Then
                    Dim OrderLine As tOrderLine = Nothing
                    Dim parentOrderLine As tOrderLine = Nothing
                    Dim lstDiscount As New List(Of Decimal)
                    Dim dc As New BrabeLioDataContext(g_strConnectionString)
                    ' The target order ID comes from the customer order control, while the guard
                    ' above tests the single-order control's ID.
                    Dim dOrderID As Decimal = g_MessageProcessor._MainWindow.ucCustomerOrderControl._OrderID

                    ' Note, ingredient and topping nodes carry no Tag. Selecting one leaves
                    ' orderHistoryItem as Nothing, the code ends in the Catch, which reports it,
                    ' and nothing is copied.
                    Dim orderHistoryItem As clsOrderHistoryItem = CType(tvOrders.SelectedNode.Tag, clsOrderHistoryItem)

                    Select Case orderHistoryItem._iType
                        Case enumOrderHistoryItemType.Order
                            Dim bundleNo As Integer = 0
                            Dim newBundleNo As Integer = 0
                            ' Rows of one order come bundle by bundle, because FillDataClass sorts
                            ' them by BundleNo. Each time BundleNo changes, the target order is
                            ' asked for a fresh number, and the first copied line of that group
                            ' gets the bundle price. A line joined to several variation or
                            ' bundle-link rows is copied once, from its first row.
                            Dim lstCopiedIDs As New List(Of Decimal)
                            For Each dr As DataRow In m_Data._DataSet.Tables("tOrderLine").Rows
                                If dr("OrderID") = orderHistoryItem._ID AndAlso Not lstCopiedIDs.Contains(CDec(dr("ID"))) Then
                                    lstCopiedIDs.Add(CDec(dr("ID")))

                                    ' BundleNo above zero marks a line that belonged to a bundle
                                    ' in the source order. Lines with 0 are copied as standalone
                                    ' items.
                                    If g_GetFieldInteger(dr("BundleNo")) > 0 Then
                                        If bundleNo <> g_GetFieldInteger(dr("BundleNo")) Then
                                            ' ISNULL(MAX(BundleNo),0)+1 gives the next free bundle
                                            ' number in the target order, and 1 when the order has
                                            ' no bundles. Example: target order has bundles up to
                                            ' 3 and the source has groups 1 and 2. Group 1 becomes
                                            ' 4, and because its lines are already submitted, the
                                            ' query for group 2 returns 5.
                                            Dim sSQL As String = "SELECT ISNULL(MAX(BundleNo),0)+1 cnt FROM tOrderLine WHERE OrderID = " & dOrderID

                                            Dim cData As New clsData

                                            bundleNo = g_GetFieldInteger(dr("BundleNo"))

                                            newBundleNo = 1
                                            parentOrderLine = Nothing

                                            cData._AddTable(sSQL, "tOrderLine", "cnt")
                                            If cData._DataSet.Tables.Count > 0 AndAlso cData._DataSet.Tables(0).Rows.Count > 0 Then
                                                newBundleNo = g_GetFieldInteger(cData._DataSet.Tables(0).Rows(0)("cnt"))
                                            End If
                                        End If

                                        ' parentOrderLine is Nothing only for the first line of a
                                        ' group, so only that line gets the bundle price; later
                                        ' lines of the group are inserted at price 0.
                                        OrderLine = DuplicateOrderLine(dc, dr("ID"), dOrderID, newBundleNo, parentOrderLine Is Nothing)

                                        ' When the current order has a discount, new line IDs are
                                        ' kept so the discount can be recomputed on them after the
                                        ' order is reloaded.
                                        If g_MessageProcessor._MainWindow.ucOneOrderControl._dDiscount > 0 Then
                                            lstDiscount.Add(OrderLine.ID)
                                        End If

                                        If parentOrderLine Is Nothing Then
                                            parentOrderLine = OrderLine
                                        End If
                                    Else
                                        ' Bundle number 0 with bFirstBundle False makes
                                        ' DuplicateOrderLine price the line from its own variation
                                        ' price.
                                        OrderLine = DuplicateOrderLine(dc, dr("ID"), dOrderID, 0, False)

                                        If g_MessageProcessor._MainWindow.ucOneOrderControl._dDiscount > 0 Then
                                            lstDiscount.Add(OrderLine.ID)
                                        End If
                                    End If
                                End If
                            Next

                        Case enumOrderHistoryItemType.OrderLine
                            ' A single line is always copied as a standalone item at its own
                            ' variation price, even when it sat inside a bundle in the past order.
                            OrderLine = DuplicateOrderLine(dc, orderHistoryItem._ID, dOrderID, 0, False)
                            If g_MessageProcessor._MainWindow.ucOneOrderControl._dDiscount > 0 Then
                                lstDiscount.Add(OrderLine.ID)
                            End If

                        Case enumOrderHistoryItemType.Bundle
                            ' The bundle gets one fresh bundle number in the target order, and the
                            ' first matching line carries the bundle price.
                            If orderHistoryItem._ID > 0 Then

                                Dim sSQL As String = "SELECT ISNULL(MAX(BundleNo),0)+1 cnt FROM tOrderLine WHERE OrderID = " & dOrderID

                                Dim cData As New clsData

                                Dim newBundleNo As Integer = 1
                                parentOrderLine = Nothing

                                cData._AddTable(sSQL, "tOrderLine", "cnt")
                                If cData._DataSet.Tables.Count > 0 AndAlso cData._DataSet.Tables(0).Rows.Count > 0 Then
                                    newBundleNo = g_GetFieldInteger(cData._DataSet.Tables(0).Rows(0)("cnt"))
                                End If

                                ' A line joined to several variation or bundle-link rows is
                                ' copied once, from its first row.
                                Dim lstCopiedIDs As New List(Of Decimal)
                                For Each dr As DataRow In m_Data._DataSet.Tables("tOrderLine").Rows
                                    ' Rows are matched by bundle food and source order, not by
                                    ' BundleNo. If the past order held that bundle twice, both
                                    ' groups land in the one new bundle number, and only the first
                                    ' line is priced.
                                    If (dr("BundleID") = orderHistoryItem._ID) AndAlso dr("OrderID") = orderHistoryItem._OrderID AndAlso Not lstCopiedIDs.Contains(CDec(dr("ID"))) Then
                                        lstCopiedIDs.Add(CDec(dr("ID")))

                                        OrderLine = DuplicateOrderLine(dc, dr("ID"), dOrderID, newBundleNo, parentOrderLine Is Nothing)
                                        If parentOrderLine Is Nothing Then
                                            parentOrderLine = OrderLine
                                        End If
                                        If g_MessageProcessor._MainWindow.ucOneOrderControl._dDiscount > 0 Then
                                            lstDiscount.Add(OrderLine.ID)
                                        End If
                                    End If
                                Next
                            End If

                    End Select

                    ' The order is reloaded first so the new lines exist in the control before
                    ' their discount is recomputed one by one. The purchased-items list is then
                    ' refreshed.
                    If lstDiscount.Count > 0 Then
                        g_MessageProcessor._MainWindow.ucOneOrderControl._ReLoadOneOrder(True)

                        For Each dID As Decimal In lstDiscount
                            g_MessageProcessor._MainWindow.ucOneOrderControl._RecomputeDiscountOnOrderItems(dID)
                        Next
                        g_MessageProcessor._MainWindow.ucOneOrderControl._ItemPurchasedList._RefreshList(g_MessageProcessor._MainWindow.ucOneOrderControl._ItemPurchasedList._OrderID, True)
                    End If


                    ' Totals are written back and the order is reloaded after every copy, whether
                    ' or not a discount applied.
                    g_MessageProcessor._MainWindow.ucOneOrderControl._UpdateTotalInDB()
                    g_MessageProcessor._MainWindow.ucOneOrderControl._ReLoadOneOrder(True)


                End If

            Catch ex As Exception
                ' Also catches a failed copy: DuplicateOrderLine returns Nothing on error, and
                ' reading OrderLine.ID on Nothing throws when a discount is active.
                g_ErrorMessage("copying order", ex.Message, "Attention", False)
            End Try
        End If


    End Sub

    Private Sub tvOrders_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tvOrders.DoubleClick

    End Sub

    Private Sub btnRefreshAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshAll.Click
        ' Clearing the filter removes the TOP limit, so the rebuilt tree covers all matching rows.
        m_sExtraFilter = ""
        InitTable()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        _bOK = False
        Me.Close()
    End Sub


    ''' <summary>
    ''' Rebuilds the whole tree from fresh data. Order nodes are top level. Bundle nodes sit under
    ''' their order, and line nodes sit under a bundle or directly under the order. Detail nodes
    ''' come from AddChildNodeDetails.
    ''' </summary>
    Private Sub InitTable()
        Dim sSQL As String = ""
        Dim sToppingSQL As String = ""
        Dim tnOrderTreeNode As TreeNode = Nothing
        Dim tnBundleTreeNode As TreeNode = Nothing
        Dim tnOrderLineTreeNode As TreeNode

        tvOrders.Nodes.Clear()

        ' The old clsData is disposed before replacement, so nothing may keep rows from it across
        ' a refresh.
        If Not m_Data Is Nothing Then m_Data.Dispose()

        m_Data = New clsData

        FillDataClass()

        Dim iLastOrderID As Decimal = 0
        Dim iLastBundleNo As Integer = 0

        Dim sName As String = ""
        Dim sExtraName As String = ""

        If m_Data._DataSet.Tables("tOrderLine").Rows.Count > 0 Then



            ' Each joined row adds a line node. A line with two variation rows therefore shows
            ' twice, once per variation, while the copy code copies it once.
            For Each dr1 As Object In m_Data._DataSet.Tables("tOrderLine").Rows
                ' A null delivery time falls back to the default passed here.
                Dim dtDeliveredTime As DateTime = g_GetFieldDate(dr1("dtDeliveredTime"), "01/01/1900")
                ' A new order node starts whenever OrderID differs from the previous row's. This
                ' relies on an order's rows being adjacent, which the sort on delivery time is
                ' there to give. The bundle counter resets so the first bundle of each order gets
                ' its own node.
                If iLastOrderID <> dr1("OrderID") Then
                    tnOrderTreeNode = New TreeNode(dtDeliveredTime.ToString("yyyy/MM/dd MMM ddd"))
                    Dim orderHistoryItem As New clsOrderHistoryItem
                    orderHistoryItem._ID = dr1("OrderID")
                    orderHistoryItem._iType = enumOrderHistoryItemType.Order

                    tnOrderTreeNode.Tag = orderHistoryItem

                    tnOrderTreeNode.ForeColor = Color.DarkBlue

                    tvOrders.Nodes.Add(tnOrderTreeNode)

                    iLastOrderID = dr1("OrderID")
                    iLastBundleNo = 0
                End If

                If Not tnOrderTreeNode Is Nothing Then
                    ' A change of BundleNo within the order opens a new bundle node labelled
                    ' "bundle food group\bundle food". Consecutive rows with the same number go
                    ' under that node.
                    If g_GetFieldInteger(dr1("BundleNo")) > 0 Then
                        If iLastBundleNo <> g_GetFieldInteger(dr1("BundleNo")) Then
                            iLastBundleNo = g_GetFieldInteger(dr1("BundleNo"))

                            sName = g_GetFieldText(dr1("FoodGroupBDescr"), "") & "\" & g_GetFieldText(dr1("BundleDescr"), "")
                            tnBundleTreeNode = New TreeNode(sName)
                            Dim orderHistoryItem As clsOrderHistoryItem = New clsOrderHistoryItem
                            ' BundleID and OrderID are both stored so the Bundle copy branch can
                            ' pick out this bundle's rows.
                            orderHistoryItem._ID = dr1("BundleID")
                            orderHistoryItem._OrderID = dr1("OrderID")
                            orderHistoryItem._iType = enumOrderHistoryItemType.Bundle

                            tnBundleTreeNode.Tag = orderHistoryItem

                            tnBundleTreeNode.NodeFont = New Font("Arial", 15, FontStyle.Bold)
                            tnOrderTreeNode.Nodes.Add(tnBundleTreeNode)

                        End If

                        sExtraName = g_GetFieldText(dr1("VariationDescr"), "")
                        If sExtraName.Length > 0 Then sExtraName = "[" + sExtraName + "]"
                        ' Label is "group\food [variation]". For group G, food F and variation V
                        ' this gives "G\F [V]". With no variation the brackets are dropped and a
                        ' trailing space remains.
                        sName = g_GetFieldText(dr1("FoodGroupDescr"), "") & "\" & g_GetFieldText(dr1("FoodDescr"), "") & " " & sExtraName

                        tnOrderLineTreeNode = New TreeNode(sName)

                        Dim orderLineHistoryItem As clsOrderHistoryItem = New clsOrderHistoryItem
                        orderLineHistoryItem._ID = dr1("ID")
                        orderLineHistoryItem._iType = enumOrderHistoryItemType.OrderLine
                        tnOrderLineTreeNode.Tag = orderLineHistoryItem
                        AddChildNodeDetails(tnOrderLineTreeNode, dr1("ID"), g_GetFieldText(dr1("sNote"), ""))

                        tnOrderLineTreeNode.NodeFont = New Font("Arial", 13, FontStyle.Bold Or FontStyle.Italic)

                        ' tnBundleTreeNode was set when this BundleNo first appeared in the
                        ' current order, since the BundleNo check above opens a node for each new
                        ' number.
                        tnBundleTreeNode.Nodes.Add(tnOrderLineTreeNode)
                    Else
                        sExtraName = g_GetFieldText(dr1("VariationDescr"), "")
                        If sExtraName.Length > 0 Then sExtraName = "[" + sExtraName + "]"
                        sName = g_GetFieldText(dr1("FoodGroupDescr"), "") & "\" & g_GetFieldText(dr1("FoodDescr"), "") & " " & sExtraName
                        tnOrderLineTreeNode = New TreeNode(sName)

                        ' Clearing the bundle state makes the next bundle row open a new bundle
                        ' node. It does not rely on its number differing from the last one seen.
                        tnBundleTreeNode = Nothing
                        iLastBundleNo = 0

                        tnOrderLineTreeNode = New TreeNode(sName)


                        Dim orderLineHistoryItem As clsOrderHistoryItem = New clsOrderHistoryItem
                        orderLineHistoryItem._ID = dr1("ID")
                        orderLineHistoryItem._iType = enumOrderHistoryItemType.OrderLine
                        tnOrderLineTreeNode.Tag = orderLineHistoryItem

                        AddChildNodeDetails(tnOrderLineTreeNode, dr1("ID"), g_GetFieldText(dr1("sNote"), ""))
                        tnOrderLineTreeNode.NodeFont = New Font("Arial", 13, FontStyle.Bold Or FontStyle.Italic)
                        ' Standalone lines hang directly under the order node.
                        tnOrderTreeNode.Nodes.Add(tnOrderLineTreeNode)
                    End If
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Adds untagged detail nodes under a line node: the note in quotes, ingredient swaps and
    ''' removals from tOLFoodLine, and toppings from tOLTopping. Labels use the language strings of
    ''' control 1 or 2 under "GeneralUI", with the English defaults as fallback.
    ''' </summary>
    Private Sub AddChildNodeDetails(ByVal OrderLineTreeNode As TreeNode, ByVal pOrderLineID As Decimal, ByVal sNote As String)
        Dim tnTreeNode As TreeNode
        Dim sDetailText As String = ""

        If sNote.Length > 0 Then
            tnTreeNode = New TreeNode("""" + sNote + """")
            tnTreeNode.NodeFont = New Font("Arial", 11, FontStyle.Bold Or FontStyle.Italic)
            tnTreeNode.Tag = Nothing
            tnTreeNode.ForeColor = Color.Green
            OrderLineTreeNode.Nodes.Add(tnTreeNode)
        End If

        For Each dr0 As DataRow In m_Data._DataSet.Tables("tOLFoodLine").Rows
            sDetailText = ""

            ' Every detail row is scanned for each line, so the work grows with lines times detail
            ' rows.
            If g_GetFieldDecimal(dr0("OrderLineID")) = pOrderLineID Then 'Include/Exclude FoodLine


                Dim sIncludeMat, sExcludeMat As String

                sIncludeMat = g_GetFieldText(dr0("MaterialDescr"), "")
                sExcludeMat = g_GetFieldText(dr0("OrigMaterialDescr"), "")

                Dim scolor As Color

                ' Changed material and included shows "Exclude old -> Include new" in blue.
                ' Changed and not included shows "Exclude old" in red. Same material and not
                ' included shows "Exclude old" in red. Same material and included produces no
                ' text, so no node is added. Under Option Compare Text, names that differ only in
                ' case count as the same.
                If sIncludeMat <> sExcludeMat Then
                    If g_GetFieldBoolean(dr0("bInclude")) Then
                        sDetailText = sDetailText & g_cLanguage._GetStringByControlID(clsLanguageItem.s_GetParentControlIDByName("GeneralUI"), 2D, "Exclude ")
                        sDetailText = sDetailText + " " + sExcludeMat
                        sDetailText = sDetailText & " -> "
                        sDetailText = sDetailText & g_cLanguage._GetStringByControlID(clsLanguageItem.s_GetParentControlIDByName("GeneralUI"), 1D, "Include ")
                        sDetailText = sDetailText + " " + sIncludeMat
                        scolor = Color.Blue
                    Else
                        sDetailText = sDetailText & g_cLanguage._GetStringByControlID(clsLanguageItem.s_GetParentControlIDByName("GeneralUI"), 2D, "Exclude ")
                        sDetailText = sDetailText + " " + sExcludeMat
                        scolor = Color.Red
                    End If
                Else
                    If g_GetFieldBoolean(dr0("bInclude")) Then
                    Else
                        sDetailText = sDetailText & g_cLanguage._GetStringByControlID(clsLanguageItem.s_GetParentControlIDByName("GeneralUI"), 2D, "Exclude ")
                        sDetailText = sDetailText + " " + sExcludeMat
                        scolor = Color.Red
                    End If
                End If

                ' Empty text means the ingredient was kept unchanged. Skipping here also avoids
                ' using scolor, which only the branches with text assign.
                If sDetailText.Length > 0 Then
                    tnTreeNode = New TreeNode(sDetailText)
                    tnTreeNode.NodeFont = New Font("Arial", 11)
                    tnTreeNode.Tag = Nothing
                    tnTreeNode.ForeColor = scolor
                    OrderLineTreeNode.Nodes.Add(tnTreeNode)
                End If


            End If
        Next

        ' Each topping on the line adds an "Include material" node in dark green. Rows follow the
        ' iPart order from the topping query.
        For Each dr0 As DataRow In m_Data._DataSet.Tables("tOLTopping").Rows
            sDetailText = ""
            If g_GetFieldDecimal(dr0("OrderLineID")) = pOrderLineID Then
                Dim sToppingMat As String = g_GetFieldText(dr0("MaterialDescr"), "")
                sDetailText = sDetailText & g_cLanguage._GetStringByControlID(clsLanguageItem.s_GetParentControlIDByName("GeneralUI"), 1D, "Include ")
                sDetailText = sDetailText + " " + sToppingMat

                tnTreeNode = New TreeNode(sDetailText)
                tnTreeNode.NodeFont = New Font("Arial", 11)
                tnTreeNode.ForeColor = Color.DarkGreen
                tnTreeNode.Tag = Nothing
                OrderLineTreeNode.Nodes.Add(tnTreeNode)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Inserts a copy of one past line into order pOrderID, along with its variations, toppings,
    ''' ingredient changes, VAT rows and, for bundles, its bundle links. It recomputes price and VAT
    ''' along the way. Returns the new tOrderLine, or Nothing when the source row is not in m_Data
    ''' or any step throws. dc is shared by all calls of one copy.
    ''' </summary>
    Private Function DuplicateOrderLine(ByVal dc As BrabeLioDataContext, ByVal OrderLineID As Decimal, ByVal pOrderID As Decimal, ByVal iBundleNo As Integer, ByVal bFirstBundle As Boolean) As tOrderLine
        Dim OrderLine As tOrderLine = Nothing

        Try
            Dim tOLVariation As tOLVariation = Nothing
            Dim tOLTopping As tOLTopping = Nothing
            Dim tOLFoodLine As tOLFoodLine = Nothing
            Dim tOLBundle As tOLBundle = Nothing
            Dim tOLVAT As tOLVAT = Nothing

            Dim iTaxTableID As Decimal = 0

            For Each dr0 As DataRow In m_Data._DataSet.Tables("tOrderLine").Rows
                ' Only the first joined row for this ID is used; Exit For ends the search.
                If dr0("ID") = OrderLineID Then
                    ' The new line is placed after the highest iOrder already in the target order,
                    ' so copies append in the order they are made.
                    Dim sSQL As String = " SELECT MAX(iOrder)+1 imax FROM tOrderLine WHERE OrderID = " & pOrderID

                    Dim cData As New clsData

                    Dim newIOrder As Integer = 1

                    cData._AddTable(sSQL, "tOrderLine", "imax")
                    If cData._DataSet.Tables.Count > 0 AndAlso cData._DataSet.Tables(0).Rows.Count > 0 Then
                        newIOrder = g_GetFieldInteger(cData._DataSet.Tables(0).Rows(0)("imax"))
                    End If
                    cData.Dispose()

                    OrderLine = New tOrderLine

                    OrderLine.bQuantityComputed = False
                    OrderLine.BundleID = g_GetFieldDecimal(dr0("BundleID"))
                    OrderLine.BundleNo = iBundleNo
                    OrderLine.dPiece = g_GetFieldDecimal(dr0("dPiece"))
                    ' Pricing per case. Bundle first line: dPriceB 12.50 and dPiece 2 give dPrice
                    ' 25 and dItemPrice 12.50. Other bundle lines get 0. Standalone: the variation
                    ' dPrice times dPiece. dTotal starts equal to dPrice and grows with toppings,
                    ' extras and, in USA mode, VAT.
                    If iBundleNo > 0 Then
                        If bFirstBundle Then
                            OrderLine.dPrice = g_GetFieldDecimal(dr0("dPriceB")) * OrderLine.dPiece
                            OrderLine.dItemPrice = g_GetFieldDecimal(dr0("dPriceB"))
                        Else
                            OrderLine.dPrice = 0
                            OrderLine.dItemPrice = 0
                        End If
                    Else
                        OrderLine.dPrice = g_GetFieldDecimal(dr0("dPrice")) * OrderLine.dPiece
                        OrderLine.dItemPrice = g_GetFieldDecimal(dr0("dPrice"))
                    End If
                    OrderLine.dTotal = OrderLine.dPrice
                    OrderLine.dVAT = 0
                    OrderLine.FoodID = g_GetFieldDecimal(dr0("FoodID"))
                    OrderLine.iOrder = newIOrder
                    OrderLine.iPartNo = g_GetFieldInteger(dr0("iPartNo"))
                    OrderLine.IsFixedPrice = False
                    OrderLine.IsFreeToppings = g_GetFieldBoolean(dr0("IsFreeToppings"))
                    OrderLine.IsMultiQty = g_GetFieldBoolean(dr0("IsMultiQty"))
                    OrderLine.iType = g_GetFieldInteger(dr0("iType"))
                    OrderLine.OrderID = pOrderID
                    OrderLine.sNote = g_GetFieldText(dr0("sNote"), "")
                    iTaxTableID = g_GetFieldDecimal(dr0("TaxTableID"))

                    ' Submitted at once so the new line's generated ID is available for the child
                    ' rows below.
                    dc.tOrderLines.InsertOnSubmit(OrderLine)
                    dc.SubmitChanges()
                    Exit For
                End If
            Next

            If Not OrderLine Is Nothing Then 'Insert all tOLVariation records

                For Each dr0 As DataRow In m_Data._DataSet.Tables("tOLVariation").Rows
                    If dr0("OrderLineID") = OrderLineID Then
                        tOLVariation = New tOLVariation

                        tOLVariation.FoodVariationID = dr0("FoodVariationID")
                        tOLVariation.OrderLineID = OrderLine.ID

                        dc.tOLVariations.InsertOnSubmit(tOLVariation)
                    End If
                Next

                ' Topping and ingredient extra prices are added on top of the base. Example: base
                ' 10, one topping 1.50 and one extra 0.50 give dPrice and dTotal 12. Bundle lines
                ' priced at 0 still carry their own extras.
                For Each dr0 As DataRow In m_Data._DataSet.Tables("tOLTopping").Rows
                    If dr0("OrderLineID") = OrderLineID Then
                        tOLTopping = New tOLTopping

                        tOLTopping.dPrice = dr0("dPrice")
                        tOLTopping.iPart = dr0("iPart")
                        tOLTopping.OrderLineID = OrderLine.ID
                        tOLTopping.ToppingID = dr0("ToppingID")

                        OrderLine.dPrice += tOLTopping.dPrice
                        OrderLine.dTotal += tOLTopping.dPrice

                        dc.tOLToppings.InsertOnSubmit(tOLTopping)
                    End If
                Next


                For Each dr0 As DataRow In m_Data._DataSet.Tables("tOLFoodLine").Rows
                    If dr0("OrderLineID") = OrderLineID Then
                        tOLFoodLine = New tOLFoodLine

                        tOLFoodLine.bInclude = dr0("bInclude")
                        tOLFoodLine.dPrice = dr0("ExtraMoney")
                        tOLFoodLine.iTimes = dr0("iTimes")
                        tOLFoodLine.MaterialID = dr0("MaterialID")
                        tOLFoodLine.OriginalMaterialID = dr0("OriginalMaterialID")
                        tOLFoodLine.OrderLineID = OrderLine.ID

                        OrderLine.dPrice += tOLFoodLine.dPrice
                        OrderLine.dTotal += tOLFoodLine.dPrice

                        dc.tOLFoodLines.InsertOnSubmit(tOLFoodLine)

                    End If
                Next

                ' VAT rows are built from the price reached so far. The line's VAT grows by each
                ' row's amount.
                If iTaxTableID > 0 Then
                    Dim newTOLVATList As List(Of tOLVAT) = g_TaxTable_Array._GetCreateVATRows(OrderLine.dPrice, OrderLine.dVAT, iTaxTableID)

                    If Not newTOLVATList Is Nothing Then
                        Try
                            For Each tov As tOLVAT In newTOLVATList
                                tov.OrderLineID = OrderLine.ID
                                dc.tOLVATs.InsertOnSubmit(tov)

                                OrderLine.dVAT += tov.dVAT
                                ' In USA mode VAT is added to the total and dPrice stays net.
                                ' Otherwise dPrice is reduced and the total is unchanged. Example:
                                ' dPrice 12 with VAT 2 gives total 14 in USA mode, and elsewhere
                                ' dPrice 10 with total 12.
                                If g_iPostCodeCountry = enumPostCodeCountry.USA Then
                                    OrderLine.dTotal += tov.dVAT
                                Else
                                    OrderLine.dPrice -= tov.dVAT
                                End If
                            Next

                            dc.SubmitChanges()

                        Catch ex As Exception
                            Dim dd As Integer = 0
                        End Try

                    End If

                End If

                ' Bundle link rows are copied only when the line goes into a bundle, so lines
                ' copied alone keep no link to their old bundle.
                If iBundleNo > 0 Then
                    For Each dr0 As DataRow In m_Data._DataSet.Tables("tOLBundle").Rows
                        If dr0("OrderLineID") = OrderLineID Then
                            tOLBundle = New tOLBundle

                            tOLBundle.FoodVariationID = dr0("FoodVariationID")
                            tOLBundle.OrderLineID = OrderLine.ID

                            dc.tOLBundles.InsertOnSubmit(tOLBundle)
                        End If
                    Next
                End If
                ' Writes the child rows and the price, total and VAT changes made to the already
                ' inserted line.
                dc.SubmitChanges()

            End If

        Catch ex As Exception
            ' The caller gets Nothing on any failure, even when the line itself was already
            ' inserted before the error.
            OrderLine = Nothing
        End Try

        Return OrderLine

    End Function
    ''' <summary>
    ''' Loads the customer's past order lines, newest delivery first and by BundleNo within an
    ''' order. It then loads detail tables limited to those line IDs. Only order lines with iType 0
    ''' and orders whose iStatus is in the listed set are taken, and deleted variations are skipped.
    ''' </summary>
    Private Sub FillDataClass()
        Dim sSQL As String
        Dim iOrderType As Integer = Integer.Parse(CInt(g_eRunningStyle))

        Dim sIDs As String = ""
        ' The ORDER BY sorts lines with no bundle (BundleNo 0) ahead of bundled ones, and bundles
        ' in number order. Both InitTable's node grouping and the copy handler's bundle numbering
        ' depend on this.
        sSQL = "   SELECT " & Me.m_sExtraFilter & " tOrderLine.ID, tOrderLine.FoodID, tOrderLine.dPiece, tOrderLine.sNote, " & _
                        "        tVariation.Descr  VariationDescr, tFood.Descr FoodDescr, " & _
                        "          isnull(tFoodGroup.Descr,'') FoodGroupDescr, tOLVariation.FoodVariationID, " & _
                        "          tFoodVariation.VariationID, tOrderLine.iPartNo, " & _
                        "        ISNULL(tOrderLine.BundleNo, 0 ) BundleNo, tFoodB.Descr BundleDescr,  " & _
                        "          isnull(tFoodGroupB.Descr,'') FoodGroupBDescr, tOrderLine.OrderID, " & _
                        "          tFoodVariation.dPrice, tFoodVariationB.dPrice dPriceB, " & _
                        "          tOrderLine.IsFreeToppings, tOrderLine.IsMultiQty, tOrderLine.iType, " & _
                        "        tOrder.dtDeliveredTime, ISNULL(tOrderLine.BundleID, 0 ) BundleID, " & _
                        "          tOrderLine.dItemPrice, tOrderLine.dVAT, tFood.TaxTableID  " & _
                        "    FROM tOrderLine" & _
                        "   left join tOrder on tOrderLine.OrderID = tOrder.ID" & _
                        "   left join tCustomerContact on tOrder.CustomerContactID = tCustomerContact.ID" & _
                        "   left join tFood on tOrderLine.FoodID = tFood.ID" & _
                        "   left join tOLVariation on tOLVariation.OrderLineID = tOrderLine.ID" & _
                        "   left join tFoodVariation on tOLVariation.FoodVariationID = tFoodVariation.ID" & _
                        "   left join tOLBundle on tOLBundle.OrderLineID = tOrderLine.ID" & _
                        "   left join tFood tFoodB on tOrderLine.BundleID = tFoodB.ID" & _
                        "   left join tFoodVariation tFoodVariationB on tOLBundle.FoodVariationID = tFoodVariationB.ID" & _
                        "   left join tVariation on tFoodVariation.VariationID = tVariation.ID" & _
                        "   left join tFoodGroup on tFoodGroup.ID = tFood.FoodGroupID" & _
                        "   left join tFoodGroup tFoodGroupB on tFoodGroupB.ID = tFoodB.FoodGroupID" & _
                        "   WHERE ISNULL(tFoodVariation.IsDeleted,0) = 0 AND ISNULL(tFoodVariationB.IsDeleted,0) = 0 AND " & _
                        " tOrderLine.iType = 0 AND tOrder.iStatus IN (5,9,10) AND tCustomerContact.CustomerID = " & Me._CustomerID.ToString & _
                        "   ORDER BY tOrder.dtDeliveredTime DESC, ISNULL(tOrderLine.BundleNo, 0 )    "
        m_Data._AddTable(sSQL, "tOrderLine", "ID")
        If m_Data._DataSet.Tables("tOrderLine").Rows.Count > 0 Then
            For Each dr As DataRow In m_Data._DataSet.Tables("tOrderLine").Rows
                ' IDs 5 and 7 build ",5,7", and removing the first character leaves "5,7" for the
                ' IN lists. IDs repeated by joins do not change an IN result.
                sIDs &= "," & dr("ID")
            Next
            If sIDs.Length > 0 Then sIDs = sIDs.Substring(1)  ' Remove first char,
            ' The child queries run only when order lines came back, so an empty list never
            ' reaches IN (). In that case the child tables are not created, and InitTable reads
            ' them only after its own row check.
            sSQL = "   SELECT tOLFoodLine.ID, tOLFoodLine.OrderLineID, tOLFoodLine.MaterialID, " & _
                         "         tOLFoodLine.iTimes, tOLFoodLine.bInclude, tOLFoodLine.OriginalMaterialID, " & _
                         "          tMaterial.Descr MaterialDescr, origMaterial.Descr OrigMaterialDescr, " & _
                         "           tOLFoodLine.dPrice ExtraMoney " & _
                         "                    FROM tOLFoodLine" & _
                         "   left join tMaterial on tOLFoodLine.MaterialID = tMaterial.ID" & _
                         "   left join tMaterial origMaterial on tOLFoodLine.OriginalMaterialID = origMaterial.ID" & _
                         "   left join tOrderLine on tOLFoodLine.OrderLineID = tOrderLine.ID" & _
                         "   left join tOrder on tOrderLine.OrderID = tOrder.ID" & _
                         "   left join tCustomerContact on tOrder.CustomerContactID = tCustomerContact.ID" & _
                         "     WHERE tOLFoodLine.OrderLineID IN (" + sIDs + ")" & _
                         "   "
            m_Data._AddTable(sSQL, "tOLFoodLine", "ID")

            sSQL = "   SELECT tOLTopping.ID, tOLTopping.OrderLineID, tOLTopping.ToppingID, " & _
                         "         tMaterial.Descr MaterialDescr, tOLTopping.dPrice, tTopping.dQty, " & _
                         "            tOLTopping.iPart " & _
                         "   FROM tOLTopping" & _
                         "   left join tTopping on tTopping.ID = tOLTopping.ToppingID" & _
                         "   left join tMaterial on tTopping.MaterialID = tMaterial.ID" & _
                         "     WHERE tOLTopping.OrderLineID IN (" + sIDs + ")" & _
                         "   ORDER BY iPart  "
            ' Toppings come back sorted by iPart, which sets the order of their detail nodes and
            ' copied rows.
            m_Data._AddTable(sSQL, "tOLTopping", "ID")

            sSQL = "   SELECT tOLVariation.ID, tOLVariation.OrderLineID, tOLVariation.FoodVariationID " & _
                 "    FROM tOLVariation" & _
                 "   WHERE tOLVariation.OrderLineID IN (" + sIDs + ")" & _
                 "   "
            m_Data._AddTable(sSQL, "tOLVariation", "ID")

            sSQL = "   SELECT tOLVAT.ID, tOLVAT.OrderLineID, tOLVAT.TaxTypeID, tOLVAT.dVAT " & _
                 "    FROM tOLVAT" & _
                 "   WHERE tOLVAT.OrderLineID IN (" + sIDs + ")" & _
                 "   "
            m_Data._AddTable(sSQL, "tOLVAT", "ID")

            sSQL = "   SELECT tOLBundle.ID, tOLBundle.OrderLineID, tOLBundle.FoodVariationID " & _
                 "    FROM tOLBundle" & _
                 "   WHERE tOLBundle.OrderLineID IN (" + sIDs + ")" & _
                 "   "
            ' tOLBundle rows give DuplicateOrderLine the bundle's chosen variations for each line.
            m_Data._AddTable(sSQL, "tOLBundle", "ID")
        End If
    End Sub
End Class
