Imports System.Globalization

''' <summary>
''' Editor of one order line (ucItemPurchased): quantity, price, note, free toppings, its
''' ingredients (taken out, put back or swapped), its toppings (added, also on the other half, or
''' removed), its variation; the line can be duplicated, taken out of its bundle or removed from the
''' order. A read-only line (_IsEditable False) is only shown. Changes that rebuild the order's item
''' buttons (variation, topping removal, ingredient swap) reopen the editor on the new button.
''' </summary>
Public Class frmItemPurchased

    ''' <summary>
    ''' Must be set before the form is shown. Every query and write here looks the line up by this
    ''' ID, and after a rebuild the new button is found by it too. Each handler copies it to a local
    ''' variable before using it in a LINQ query.
    ''' </summary>
    Public _OrderLineID As Decimal = 0
    ''' <summary>
    ''' Needed only by the bundle handlers and by duplication, which select or copy lines within
    ''' this order.
    ''' </summary>
    Public _OrderID As Decimal = 0
    ''' <summary>
    ''' May stay Nothing. Kitchen queue updates and the in-memory refresh of the other bundle
    ''' buttons are then skipped.
    ''' </summary>
    Public _ParentControl As ucOneOrder = Nothing
    ''' <summary>
    ''' False disables every editing control in Load. It also skips the forced-topping question in
    ''' Shown, every write in FormClosing and the topping delete handler.
    ''' </summary>
    Public _IsEditable As Boolean = True
    ''' <summary>
    ''' True when the line's button was clicked. False when the editor opens right after the food
    ''' was added: then its force-question toppings are asked first and the close button reads DONE.
    ''' </summary>
    Public _DONE_ToExit As Boolean = False

    ''' <summary>
    ''' The line's button. Its loaded values fill the controls. After each successful database write
    ''' the matching field here is set too, so the two agree until the next _LoadData.
    ''' </summary>
    Private m_Item As ucItemPurchased = Nothing
    ''' <summary>
    ''' Looked up in Load from the form's type name. Every translated string here is fetched with
    ''' it, a control number and an English fallback.
    ''' </summary>
    Private m_LanguageFormID As Decimal = 0
    ''' <summary>
    ''' True while controls are being set from code. chkIsFreeToppings_CheckedChanged then ignores
    ''' the change, which otherwise would write the flag back and call RecomputeLine, which calls
    ''' FillControls again.
    ''' </summary>
    Private m_bInitControls As Boolean = False
    ''' <summary>
    ''' Set by every change written to the line; the order total and the kitchen are updated once,
    ''' when the editor closes.
    ''' </summary>
    Private m_bChanged As Boolean = False
    ''' <summary>
    ''' Set when the order was rebuilt, so nothing more is written through m_Item.
    ''' </summary>
    Private m_bReloaded As Boolean = False

    ''' <summary>
    ''' The flag is raised around InitializeComponent so that check events fired while the designer
    ''' sets initial values do nothing, because m_Item is not yet assigned.
    ''' </summary>
    Public Sub New(ByVal sDescr As String, ByVal uc As ucItemPurchased)
        m_bInitControls = True
        InitializeComponent()
        m_bInitControls = False
        Me.Text = sDescr
        m_Item = uc
    End Sub

#Region "init"

    ''' <summary>
    ''' Order matters: translation first, then layout, then _LoadData before FillControls so the
    ''' controls show fresh database values, and only then are the controls enabled or disabled.
    ''' </summary>
    Private Sub frmItemPurchased_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        btnCutInHalf.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Cut it in Half")
        btnAddToppingOtherHalf.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Add Topping to Other Half")
        btnBreakBundle.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Break Bundle")
        ' Opened right after the food was added, the close button reads DONE. Otherwise it keeps
        ' its designer text.
        If Not _DONE_ToExit Then btnClose.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "DONE")

        ' Material rows leave room for the list's scroll button plus 4 pixels. For example, a list
        ' 300 wide with a 30-wide btnDown gives rows 266 wide.
        ucMaterials._StartingSizeCildren.Width = ucMaterials.Width - (ucMaterials.btnDown.Width + 4)
        ucMaterials._StartingSizeCildren.Height = 35
        ucMaterials._TextAlign = ContentAlignment.MiddleLeft
        ucToppings._StartingSizeCildren.Height = 35
        ucToppings._TextAlign = ContentAlignment.MiddleLeft

        ' FillControls reads m_Item's fields and its _Data dataset, so the data is reloaded first.
        m_Item._LoadData()
        FillControls()

        ' Every editing control follows _IsEditable; only the close button is always there.
        For Each ctrl As Control In New Control() {btnChangeQty, btnTotal, btnAutoCompute, txtNote, chkIsFreeToppings, ucMaterials, ucToppings,
                                                   btnAddTopping, btnAddToppingOtherHalf, btnVariation, btnCutInHalf, btnDuplicate, btnDuplicateByX,
                                                   btnBreakBundle, btnRemoveFromOrder, btnRemoveBundle}
            ctrl.Enabled = _IsEditable
        Next
        ' Both bundle buttons appear only for a line that belongs to a bundle, that is with a
        ' BundleNo above 0.
        btnBreakBundle.Visible = m_Item._BundleNo > 0
        btnRemoveBundle.Visible = m_Item._BundleNo > 0
        ' Shown only when the food has at least two non-deleted variations. A failed lookup
        ' returns an empty list and so hides the button.
        btnVariation.Visible = GetFoodVariationList().Count > 1

        g_SetIcon(Me)
    End Sub

    ''' <summary>
    ''' Opened right after the food was added, the toppings that must be asked are asked at once.
    ''' </summary>
    Private Sub frmItemPurchased_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Only an editor opened right after the food was added, and editable, asks the question.
        If _DONE_ToExit OrElse Not _IsEditable Then Exit Sub
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim FoodID As Decimal = m_Item._FoodID
            Dim OrderLineID As Decimal = _OrderLineID
            ' Asked only when the food has a non-deleted force-question topping and the line has
            ' no topping yet, so a line already carrying any topping is not asked again.
            If (From t In db.tToppings Where t.FoodID = FoodID AndAlso Not t.IsDeleted AndAlso t.bForceQuestion).Any() AndAlso
               Not (From t In db.tOLToppings Where t.OrderLineID = OrderLineID).Any() Then
                ' Forced toppings go on part 1.
                AddToppings(1, True)
            End If
        Catch ex As Exception
            g_ErrorMessage("editing item", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the line as m_Item holds it after _LoadData.
    ''' </summary>
    Private Sub FillControls()
        ' The Finally clears the flag even after an error, so the checkbox handler is not left
        ' muted.
        m_bInitControls = True
        Try
            lblDescr.Text = m_Item._Descr
            ' "0.##" prints 2 as "2", 1.5 as "1.5" and 0.333 as "0.33".
            lblQtyValue.Text = m_Item._dQuantity.ToString("0.##")
            btnTotal.Text = GetLinePrice().ToString("0.00")
            txtNote.Text = m_Item._sNote

            Dim dt As DataTable = m_Item._Data._DataSet.Tables("tOrderLine")
            ' When the tOrderLine table is missing or empty, the checkbox keeps its previous
            ' state.
            If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                chkIsFreeToppings.Checked = g_GetFieldBoolean(dt.Rows(0)("IsFreeToppings"))
            End If
            ' Exactly one of the two buttons shows. A line with iPartNo above 1 can take toppings
            ' on its other half, and a line with 0 or 1 parts can be cut.
            btnAddToppingOtherHalf.Visible = m_Item._iPartNo > 1
            btnCutInHalf.Visible = m_Item._iPartNo <= 1

            ' The invariant culture keeps any decimal separator a point, whatever the machine's
            ' culture, since the ID goes into filter text.
            Dim sOrderLineID As String = _OrderLineID.ToString(CultureInfo.InvariantCulture)
            ucMaterials._sQueryFilter = sOrderLineID
            ucMaterials._RefreshList(True)
            ' Set before _LoadToppings so the list is loaded with the free state already applied.
            ucToppings._bZeroPrices = chkIsFreeToppings.Checked
            ucToppings._LoadToppings(sOrderLineID, m_Item._VariationID)
        Catch ex As Exception
            g_ErrorMessage("editing item", ex.Message, "Attention", False)
        Finally
            m_bInitControls = False
        End Try
    End Sub

    ''' <summary>
    ''' The price the user edits: the net price in the USA (tax is added on top), the total elsewhere.
    ''' </summary>
    Private Function GetLinePrice() As Decimal
        ' For example, in the USA the dialog and the button show _dPrice; elsewhere they show
        ' _dTotal. btnTotal_Click writes the typed value back to the same field.
        If g_iPostCodeCountry = enumPostCodeCountry.USA Then Return m_Item._dPrice
        Return m_Item._dTotal
    End Function

    ''' <summary>
    ''' Non-deleted variations of the food, ordered by ID. A variation without a linked tVariation
    ''' gets an empty variation text. On error the message is shown and the list holds whatever was
    ''' read before the error.
    ''' </summary>
    Private Function GetFoodVariationList() As List(Of clsFoodVariation)
        Dim lst As New List(Of clsFoodVariation)
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim FoodID As Decimal = m_Item._FoodID
            For Each oFV As tFoodVariation In (From t In db.tFoodVariations Where t.FoodID = FoodID AndAlso Not t.IsDeleted Order By t.ID Select t)
                Dim sVariationDescr As String = ""
                If oFV.tVariation IsNot Nothing Then sVariationDescr = g_GetFieldText(oFV.tVariation.Descr, "")
                lst.Add(New clsFoodVariation(oFV.ID, g_GetFieldText(oFV.Descr, ""), g_GetFieldDecimal(oFV.VariationID), sVariationDescr,
                                             oFV.dPrice, oFV.iPiece, oFV.dQty, g_GetFieldText(oFV.sNo, "")))
            Next
        Catch ex As Exception
            g_ErrorMessage("editing item", ex.Message, "Attention", False)
        End Try
        Return lst
    End Function

#End Region

#Region "line values"

    Private Sub btnChangeQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeQty.Click
        ' Cancel leaves the line unchanged. A zero is refused with a message, and any other value
        ' the dialog returns is written as the line's dPiece.
        Dim frm As New frmSelectPricePOS(g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Select Value"))
        frm._PriceDescr = g_cLanguage._GetStringByControlID(m_LanguageFormID, 10, "Quanity")
        frm._Digits = 2
        frm._Price = m_Item._dQuantity
        frm.ShowDialog()
        If Not frm._OK Then Exit Sub
        If frm._Price = 0 Then
            MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, "Quantity cannot be zero."), "Attention", MessageBoxButtons.OK)
            Exit Sub
        End If

        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim OrderLineID As Decimal = _OrderLineID
            Dim oLine As tOrderLine = (From t In db.tOrderLines Where t.ID = OrderLineID Select t).FirstOrDefault
            ' If the line's row is gone, nothing is written and the editor keeps its old values.
            If oLine Is Nothing Then Exit Sub
            oLine.dPiece = frm._Price
            db.SubmitChanges()
            ' m_Item is set only after SubmitChanges succeeds, so a failed save leaves both the
            ' row and m_Item unchanged.
            m_Item._dQuantity = frm._Price
            RecomputeLine()
        Catch ex As Exception
            g_ErrorMessage("changing quantity", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' A price typed here fixes the line's price; Auto Compute lets it follow its parts again.
    ''' </summary>
    Private Sub btnTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTotal.Click
        Dim frm As New frmSelectPricePOS(g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Select Value"))
        frm._PriceDescr = g_cLanguage._GetStringByControlID(m_LanguageFormID, 12, "Price")
        frm._Digits = 2
        frm._Price = GetLinePrice()
        frm.ShowDialog()
        If Not frm._OK Then Exit Sub

        ' The fixed-price flag is written first. The typed value is put on m_Item and the line
        ' recomputed only when that write succeeded.
        If SetFixedPrice(True) Then
            If g_iPostCodeCountry = enumPostCodeCountry.USA Then
                m_Item._dPrice = frm._Price
            Else
                m_Item._dTotal = frm._Price
            End If
            RecomputeLine()
        End If
    End Sub

    Private Sub btnAutoCompute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoCompute.Click
        ' Clears the fixed-price flag so the line's price follows its parts again, then
        ' recomputes.
        If SetFixedPrice(False) Then RecomputeLine()
    End Sub

    ''' <summary>
    ''' Returns True only when the row was found and saved. m_Item._IsFixedPrice is set only then,
    ''' and callers skip the recompute on False.
    ''' </summary>
    Private Function SetFixedPrice(ByVal bFixed As Boolean) As Boolean
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim OrderLineID As Decimal = _OrderLineID
            Dim oLine As tOrderLine = (From t In db.tOrderLines Where t.ID = OrderLineID Select t).FirstOrDefault
            If oLine Is Nothing Then Return False
            oLine.IsFixedPrice = bFixed
            db.SubmitChanges()
            m_Item._IsFixedPrice = bFixed
            Return True
        Catch ex As Exception
            g_ErrorMessage("changing price", ex.Message, "Attention", False)
        End Try
        Return False
    End Function

    Private Sub chkIsFreeToppings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIsFreeToppings.CheckedChanged
        ' Changes made by FillControls are ignored. A user change is written, and RecomputeLine's
        ' FillControls then hands the new state to ucToppings._bZeroPrices.
        If m_bInitControls Then Exit Sub
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim OrderLineID As Decimal = _OrderLineID
            Dim oLine As tOrderLine = (From t In db.tOrderLines Where t.ID = OrderLineID Select t).FirstOrDefault
            If oLine Is Nothing Then Exit Sub
            oLine.IsFreeToppings = chkIsFreeToppings.Checked
            db.SubmitChanges()
            RecomputeLine()
        Catch ex As Exception
            g_ErrorMessage("changing toppings", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the line's total again from its parts and shows the line anew, the note typed kept.
    ''' </summary>
    Private Sub RecomputeLine()
        ' FillControls rewrites txtNote from m_Item._sNote, so a typed note not saved first would
        ' be lost.
        SaveNoteNow()
        ' The bundle state of the line is passed as BundleNo above 0.
        m_Item._UpdateTotalInOrderLine(m_Item._BundleNo > 0)
        ' Reloaded so FillControls shows what was just written.
        m_Item._LoadData()
        m_bChanged = True
        FillControls()
    End Sub

    ''' <summary>
    ''' The note is written when the editor closes; the order total and the kitchen queue are updated
    ''' then when the line changed.
    ''' </summary>
    Private Sub frmItemPurchased_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' After a rebuild m_Item may no longer be the order's current button, so nothing is
        ' written. A read-only editor never writes.
        If m_bReloaded OrElse Not _IsEditable Then Exit Sub
        Try
            ' The note is written only when it differs from the last saved note.
            If txtNote.Text <> m_Item._sNote Then
                Dim db As New BrabeLioDataContext(g_strConnectionString)
                Dim OrderLineID As Decimal = _OrderLineID
                Dim oLine As tOrderLine = (From t In db.tOrderLines Where t.ID = OrderLineID Select t).FirstOrDefault
                If oLine IsNot Nothing Then
                    oLine.sNote = txtNote.Text
                    db.SubmitChanges()
                    m_Item._sNote = txtNote.Text
                    m_bChanged = True
                End If
            End If
            If m_bChanged Then
                ' The kitchen queue is touched only when the line already has queue records and
                ' the parent control is known.
                If m_Item._hasKitchenQueueRecords AndAlso _ParentControl IsNot Nothing Then _ParentControl._ModifyKitchenQueueItem(_OrderLineID)
                ' One refresh for all changes made while the editor was open, rather than one per
                ' change.
                g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_RefreshRecomputeTotal)
            End If
        Catch ex As Exception
            g_ErrorMessage("editing item", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closing goes through FormClosing, which saves the note and sends the refresh.
        Me.Close()
    End Sub

#End Region

#Region "ingredients and toppings"

    ''' <summary>
    ''' A click takes the ingredient out of the food or puts it back.
    ''' </summary>
    Private Sub ucMaterials__Item_Click(ByVal ucItem As ucItemMaterial) Handles ucMaterials._Item_Click
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            ' _ExtraID of a material item holds the tOLFoodLine ID. bInclude follows the item's
            ' selected state. Only that flag is written here, and m_bChanged marks the line for
            ' the refresh when the editor closes.
            Dim OLFoodLineID As Decimal = ucItem._ExtraID
            Dim oFoodLine As tOLFoodLine = (From t In db.tOLFoodLines Where t.ID = OLFoodLineID Select t).FirstOrDefault
            If oFoodLine Is Nothing Then Exit Sub
            oFoodLine.bInclude = ucItem._IsSelected
            db.SubmitChanges()
            m_bChanged = True
        Catch ex As Exception
            g_ErrorMessage("changing ingredients", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the ingredient for another material (a dearer one costs the difference).
    ''' </summary>
    Private Sub ucMaterials__Item_Swap_Click(ByVal ucItem As ucItemMaterial) Handles ucMaterials._Item_Swap_Click
        Dim NewMaterial As ucItemMaterial = Nothing
        ' The picker is chosen by the global multi-column setting. Both are given the food, single
        ' selection, swap mode, the old ingredient and the line's button.
        If g_bWhenSelectMaterialToppings_UseMultiColumn Then
            Dim frm As New frmSelectMaterialMultiColumn(m_Item._FoodID)
            frm._SelectOnlyOne = True
            frm._SwapMaterial = True
            frm._SwapMaterialOldItem = ucItem
            frm._ParentItemPurchaseButton = m_Item
            frm.ShowDialog()
            If frm._OK Then NewMaterial = frm._SelectedItemMaterial
        Else
            Dim frm As New frmSelectMaterial(m_Item._FoodID)
            frm._SelectOnlyOne = True
            frm._SwapMaterial = True
            frm._SwapMaterialOldItem = ucItem
            frm._ParentItemPurchaseButton = m_Item
            frm.ShowDialog()
            If frm._OK Then NewMaterial = frm._SelectedItemMaterial
        End If
        ' Cancel, or no material chosen, leaves the line unchanged.
        If NewMaterial Is Nothing Then Exit Sub

        ' Here m_Item is reloaded before the total is written, the reverse of the order in
        ' RecomputeLine.
        g_MessageProcessor._SwapMaterialsInPurchasedItem(m_Item, ucItem, NewMaterial)
        m_Item._LoadData()
        m_Item._UpdateTotalInOrderLine(m_Item._BundleNo > 0)
        m_bChanged = True
        FillControls()
    End Sub

    Private Sub btnAddTopping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddTopping.Click
        ' Part 1 is the whole food, or its first half once it is cut.
        AddToppings(1, False)
    End Sub

    Private Sub btnAddToppingOtherHalf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddToppingOtherHalf.Click
        ' Part 2 is the other half. The button shows only when the line has more than one part.
        AddToppings(2, False)
    End Sub

    ''' <summary>
    ''' Asks toppings of the food (only the force-question ones with bOnlyForced) and adds them to
    ''' half iPart of the line at the prices shown (0 with free toppings).
    ''' </summary>
    Private Sub AddToppings(ByVal iPart As Integer, ByVal bOnlyForced As Boolean)
        ' Stays Nothing on cancel, and then nothing is written.
        Dim Selected As List(Of ucItemMaterial) = Nothing
        If g_bWhenSelectMaterialToppings_UseMultiColumn Then
            Dim frm As New frmSelectToppingMultiColumn(m_Item._FoodID, m_Item._VariationID)
            frm._ParentButton = m_Item
            frm._OnlyForceedQuestion = bOnlyForced
            ' With free toppings the picker is told all are free, and the prices it returns are
            ' stored as they are.
            frm._bAllAreFree = chkIsFreeToppings.Checked
            frm._OpenItemPurchaceFormOnCancel = False
            frm.ShowDialog()
            If frm._OK Then Selected = frm._SelectedMaterialList
        Else
            Dim frm As New frmSelectTopping(m_Item._FoodID, m_Item._VariationID)
            frm._ParentButton = m_Item
            frm._OnlyForceedQuestion = bOnlyForced
            frm._bAllAreFree = chkIsFreeToppings.Checked
            frm._OpenItemPurchaceFormOnCancel = False
            frm.ShowDialog()
            If frm._OK Then Selected = frm._SelectedMaterialList
        End If
        If Selected Is Nothing OrElse Selected.Count = 0 Then Exit Sub

        ' All chosen toppings are inserted in one context and saved by one SubmitChanges, which
        ' LINQ to SQL runs in one transaction, so they are stored together or not at all.
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            For Each ucMaterial As ucItemMaterial In Selected
                Dim oTopping As New tOLTopping
                oTopping.OrderLineID = _OrderLineID
                ' _ExtraID of a topping item holds the topping's ID. For example, two toppings at
                ' 1.50 and 0.75 added to the other half give two tOLTopping rows with iPart 2 and
                ' those prices.
                oTopping.ToppingID = ucMaterial._ExtraID
                oTopping.dPrice = ucMaterial._dPrice
                oTopping.iPart = iPart
                db.tOLToppings.InsertOnSubmit(oTopping)
            Next
            db.SubmitChanges()
            RecomputeLine()
        Catch ex As Exception
            g_ErrorMessage("adding toppings", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub ucToppings__Item_Delete_Click(ByVal ucItem As ucItemTopping) Handles ucToppings._Item_Delete_Click
        ' Repeats the read-only guard for the delete event of the topping list.
        If Not _IsEditable Then Exit Sub
        m_bChanged = True
        ' The topping is identified to the message processor by its _OLToppingID, together with
        ' the line's button.
        g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_RefreshForDeleteTopping, m_Item, ucItem._OLToppingID)
        ReopenOnNewItem()
    End Sub

    ''' <summary>
    ''' The pizza gets two halves: toppings can then go on the other half too.
    ''' </summary>
    Private Sub btnCutInHalf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCutInHalf.Click
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim OrderLineID As Decimal = _OrderLineID
            Dim oLine As tOrderLine = (From t In db.tOrderLines Where t.ID = OrderLineID Select t).FirstOrDefault
            If oLine Is Nothing Then Exit Sub
            ' Only the part count changes and no recompute is done here. FillControls then hides
            ' Cut and shows Add Topping to Other Half.
            oLine.iPartNo = 2
            db.SubmitChanges()
            m_Item._iPartNo = 2
            m_bChanged = True
            FillControls()
        Catch ex As Exception
            g_ErrorMessage("editing item", ex.Message, "Attention", False)
        End Try
    End Sub

#End Region

#Region "variation, duplicate, bundle, remove"

    ''' <summary>
    ''' Another variation of the food (size and so on); the line's price follows it.
    ''' </summary>
    Private Sub btnVariation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVariation.Click
        ' The picker opens at the cursor with the food's variations and the current one marked.
        ' Its buttons take the main window's child button size.
        Dim frm As New frmSelectVariation(clsMessageProcessor.enumType.CurrentOrder_RefreshForVariation, Cursor.Position, GetFoodVariationList())
        frm._ParentButton = m_Item
        frm._VariationID = m_Item._VariationID
        frm._ChildButtonWidth = g_MessageProcessor._MainWindow._ChildButtonWidth
        frm._ChildButtonHeight = g_MessageProcessor._MainWindow._ChildButtonHeight
        frm.ShowDialog()
        If Not frm._OK Then Exit Sub

        Try
            ' frmSelectVariation returns the picked food variation's ID.
            Dim FoodVariationID As Decimal = frm._VariationID
            Dim OrderLineID As Decimal = _OrderLineID
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            ' A line keeps one tOLVariation row: an existing one gets the new food variation,
            ' otherwise one is inserted.
            Dim oOLVariation As tOLVariation = (From t In db.tOLVariations Where t.OrderLineID = OrderLineID Select t).FirstOrDefault
            If oOLVariation Is Nothing Then
                oOLVariation = New tOLVariation
                oOLVariation.OrderLineID = OrderLineID
                db.tOLVariations.InsertOnSubmit(oOLVariation)
            End If
            oOLVariation.FoodVariationID = FoodVariationID
            db.SubmitChanges()

            ' Reload, then the total write, then the variation message with the new ID. The
            ' buttons are rebuilt, so the editor reopens on the new one.
            m_Item._LoadData()
            m_Item._UpdateTotalInOrderLine(m_Item._BundleNo > 0)
            m_bChanged = True
            g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_RefreshForVariation, m_Item, m_Item._VariationID)
            ReopenOnNewItem()
        Catch ex As Exception
            g_ErrorMessage("changing variation", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicate.Click
        ' Anything but Yes cancels the copy.
        If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "Are you sure you want to duplicate this food?"), "Duplicate", MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        DuplicateLine(1)
    End Sub

    Private Sub btnDuplicateByX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicateByX.Click
        Dim frm As New frmSelectPricePOS(g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Select Value"))
        frm._PriceDescr = g_cLanguage._GetStringByControlID(m_LanguageFormID, 10, "Quanity")
        ' Whole numbers, starting at 1. Values below 1 do nothing, and any fraction is floored, so
        ' 3.7 makes 3 copies.
        frm._Digits = 0
        frm._Price = 1
        frm.ShowDialog()
        If frm._OK AndAlso frm._Price >= 1 Then DuplicateLine(CInt(Math.Floor(frm._Price)))
    End Sub

    ''' <summary>
    ''' Adds iTimes copies of the line (with its variation, toppings and ingredients) outside any
    ''' bundle; the order is rebuilt, so the editor closes.
    ''' </summary>
    Private Sub DuplicateLine(ByVal iTimes As Integer)
        ' The note is written first, since m_bReloaded makes FormClosing skip its own write.
        SaveNoteNow()
        For i As Integer = 1 To iTimes
            ' One message per copy: iTimes 3 sends it three times.
            g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_DuplicateOrderLine, _OrderLineID, _OrderID, 0)
        Next
        ' Set before Close so FormClosing writes nothing through m_Item.
        m_bReloaded = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' The lines of the bundle become single foods, each at its own price.
    ''' </summary>
    Private Sub btnBreakBundle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBreakBundle.Click
        If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Are you sure you want to break the bundle?"), "Bundle", MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Try
            SaveNoteNow()
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim OrderID As Decimal = _OrderID
            Dim BundleNo As Integer = m_Item._BundleNo
            ' Every line of this order with the same bundle number, this one included. Their IDs
            ' drive both the tOLBundles delete and the button matching below.
            Dim lines As List(Of tOrderLine) = (From t In db.tOrderLines Where t.OrderID = OrderID AndAlso t.BundleNo = BundleNo Select t).ToList()
            Dim LineIDs As List(Of Decimal) = lines.Select(Function(l) l.ID).ToList()
            ' GetValueOrDefault makes a null OrderLineID compare as 0.
            db.tOLBundles.DeleteAllOnSubmit(From t In db.tOLBundles Where LineIDs.Contains(t.OrderLineID.GetValueOrDefault()) Select t)
            For Each oLine As tOrderLine In lines
                ' Each line leaves the bundle: number 0, no bundle ID, and price no longer fixed,
                ' so it can follow its own parts.
                oLine.BundleNo = 0
                oLine.BundleID = Nothing
                oLine.IsFixedPrice = False
            Next
            ' The deletes and the updates are saved by one SubmitChanges.
            db.SubmitChanges()

            If _ParentControl IsNot Nothing Then
                ' The buttons of those lines are changed in memory as well, and each total is
                ' written again with the bundle flag False, before the order is refreshed.
                For Each uc As ucItemPurchased In _ParentControl._ItemPurchasedList._Children
                    If LineIDs.Contains(uc._ID) Then
                        uc._BundleNo = 0
                        uc._IsFixedPrice = False
                        uc._UpdateTotalInOrderLine(False)
                    End If
                Next
            End If
            CloseWithReload()
        Catch ex As Exception
            g_ErrorMessage("breaking bundle", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnRemoveFromOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveFromOrder.Click
        If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "Are you sure you want to remove this food?"), "Delete", MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        ' A single line goes through the same path as a bundle.
        DeleteLines(New List(Of Decimal) From {_OrderLineID})
    End Sub

    Private Sub btnRemoveBundle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveBundle.Click
        If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Are you sure you want to remove this bundle?"), "Delete", MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim OrderID As Decimal = _OrderID
            Dim BundleNo As Integer = m_Item._BundleNo
            ' All lines of the order with this bundle number are removed, this one included.
            DeleteLines((From t In db.tOrderLines Where t.OrderID = OrderID AndAlso t.BundleNo = BundleNo Select t.ID).ToList())
        Catch ex As Exception
            g_ErrorMessage("deleting bundle", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the lines with everything hanging on them (variation, toppings, ingredients, bundle,
    ''' tax rows and kitchen queue), then rebuilds the order.
    ''' </summary>
    Private Sub DeleteLines(ByVal LineIDs As List(Of Decimal))
        Try
            ' Kitchen queue entries are removed first, and only when the parent control is known.
            If _ParentControl IsNot Nothing Then
                For Each LineID As Decimal In LineIDs
                    _ParentControl._DeleteKitchenQueueItem(LineID)
                Next
            End If
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            ' The rows hanging on the lines are deleted and saved first. The lines themselves go
            ' in a second SubmitChanges, so no saved row still points at a removed line.
            db.tOLVariations.DeleteAllOnSubmit(From t In db.tOLVariations Where LineIDs.Contains(t.OrderLineID.GetValueOrDefault()) Select t)
            db.tOLToppings.DeleteAllOnSubmit(From t In db.tOLToppings Where LineIDs.Contains(t.OrderLineID.GetValueOrDefault()) Select t)
            db.tOLFoodLines.DeleteAllOnSubmit(From t In db.tOLFoodLines Where LineIDs.Contains(t.OrderLineID.GetValueOrDefault()) Select t)
            db.tOLBundles.DeleteAllOnSubmit(From t In db.tOLBundles Where LineIDs.Contains(t.OrderLineID.GetValueOrDefault()) Select t)
            db.tOLVATs.DeleteAllOnSubmit(From t In db.tOLVATs Where LineIDs.Contains(t.OrderLineID.GetValueOrDefault()) Select t)
            db.SubmitChanges()
            db.tOrderLines.DeleteAllOnSubmit(From t In db.tOrderLines Where LineIDs.Contains(t.ID) Select t)
            db.SubmitChanges()
            CloseWithReload()
        Catch ex As Exception
            g_ErrorMessage("deleting item", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the note at once, before the order is rebuilt from the database.
    ''' </summary>
    Private Sub SaveNoteNow()
        ' Nothing is written when the note is unchanged.
        If txtNote.Text = m_Item._sNote Then Exit Sub
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim OrderLineID As Decimal = _OrderLineID
        Dim oLine As tOrderLine = (From t In db.tOrderLines Where t.ID = OrderLineID Select t).FirstOrDefault
        ' When the row is gone, m_Item keeps its old note.
        If oLine IsNot Nothing Then
            oLine.sNote = txtNote.Text
            db.SubmitChanges()
            m_Item._sNote = txtNote.Text
        End If
    End Sub

    ''' <summary>
    ''' The order total is written and the order rebuilt; the editor closes.
    ''' </summary>
    Private Sub CloseWithReload()
        ' Set before Close so the FormClosing it raises skips writing and refreshing again.
        m_bReloaded = True
        g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_RefreshRecomputeTotal)
        Me.Close()
    End Sub

    ''' <summary>
    ''' After a change that rebuilt the order's buttons, the editor closes and opens again on the
    ''' new button of the same line.
    ''' </summary>
    Private Sub ReopenOnNewItem()
        ' Saved here because FormClosing will skip its write once m_bReloaded is set.
        SaveNoteNow()
        If m_Item._hasKitchenQueueRecords AndAlso _ParentControl IsNot Nothing Then _ParentControl._ModifyKitchenQueueItem(_OrderLineID)
        g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_RefreshRecomputeTotal)
        m_bReloaded = True
        Me.Close()
        ' After Close the new button is looked up by the same line ID in the main window's current
        ' order. If it is not found, no editor is reopened.
        Dim NewItem As ucItemPurchased = g_MessageProcessor._MainWindow.ucOneOrderControl._ItemPurchasedList._GetItemByID(_OrderLineID)
        If NewItem IsNot Nothing Then
            g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_ReopenItemPurchasedForm, NewItem)
        End If
    End Sub

#End Region

End Class
