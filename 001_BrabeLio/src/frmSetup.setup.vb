Option Compare Text

Imports System.Drawing.Printing

''' <summary>
''' Setup's load and the handlers of its General, General 2, Size Settings, Printing, Database and
''' Modem pages: each option stores its setting in tParameter and its global, each button opens the
''' form its caption names.
''' </summary>
Partial Public Class frmSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The background colour buttons of "Backround Colour", in the order of enumPaintMode: the eight
    ''' named colours, then NewColor1-6.
    ''' </summary>
    Private m_ColorButtons() As Button

    ''' <summary>
    ''' Fills every control from the setting it edits while m_InitControls is True, so the option
    ''' handlers only relabel their boxes, then ends the initialising state.
    ''' </summary>
    Private Sub frmSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' GetDBParameter writes the stored text into sValue, or the default given when the setting
        ' is missing, so one variable is reused for every read below and is read straight after
        ' each call.
        Dim sValue As String = ""

        ' Setting Checked, SelectedIndex or Value below raises the change handlers; with
        ' m_InitControls True they skip their database writes and only set captions, so loading
        ' never rewrites a setting.
        m_InitControls = True
        ' SaveSwitch and the edit-mode switch look up their Yes/No and Enter/Exit captions by this
        ' form ID (string IDs 8, 9, 14 and 15), falling back to the English text given.
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        g_SetIcon(Me)
        ' The lists are filled here, before SelectedIndex and SelectValue below pick their
        ' entries; a SelectedIndex past the last item would raise an exception.
        InitComboBoxes()
        FixPosition()

        'General
        g_DBParameter.GetDBParameter("AskVerificationToDeleteFood", sValue, "1", False, False)
        ' Only the text "1" checks the box; "0" or any other stored text unchecks it, and a
        ' missing setting reads as "1", so the box starts checked.
        chkAskVerificationToDeleteFood.Checked = (sValue = "1")
        chkOnAddingFood.Checked = g_bOnAddingFood_DoNotEditItem
        chkCheckForBundleDeals.Checked = g_bOnAddingFood_CheckForBundleDeals
        chkOnStartPreparingJumpToOrderList.Checked = g_bOnStartPreparingJumpToOrderList
        chkWhenSelectMaterialToppings.Checked = g_bWhenSelectMaterialToppings_UseMultiColumn
        chkGroupItems.Checked = g_bAutoGroupItemPurchased
        chkRestrictQtyAvailableProducts.Checked = g_bRestrictQtyAvailableProducts
        chkAutoCreateNewStreet.Checked = g_bAutoCreateNewStreet
        chkOnNewOrderAskForType.Checked = g_bOnNewOrderAskForType
        chkKeepHistoricalData.Checked = g_bKeepHistoricalData
        chkPOSMode.Checked = g_bPOSMode
        chkAcceptPayment_FinalizeOrder.Checked = g_bAcceptPayment_FinalizeOrder
        chkAfterOrderAccept_NoEdit.Checked = g_bAfterOrderAccept_NoEdit
        chkAfterOrderAccept_NoEdit_Total.Checked = g_bAfterOrderAccept_NoEdit_Total
        chkForFoodsWith0Value.Checked = g_ForFoodsWith0Value
        chkbSortByFoodGroup.Checked = g_bSortByFoodGroup
        chkOnTextBoxesPopKeyboard.Checked = g_OnTextBoxesPopKeyboard
        chkPreventDuplicatePhones.Checked = g_bPreventDuplicatePhones
        chkCatalogEditMode.Checked = g_bEditCatalogMode
        ' Each of these lists is indexed by the numeric value of its setting, so item 0 must stand
        ' for value 0, item 1 for value 1, and so on.
        cmbPostCodeCountry.SelectedIndex = CInt(g_iPostCodeCountry)
        cmbUCCustomerControlFirstFocus.SelectedIndex = CInt(g_UCCustomerControlFirstFocus)
        cmbMinimumOrder.SelectedIndex = CInt(g_iMinimumOrderAction)
        cmbLinkDeliveryFeeTo.SelectedIndex = CInt(g_eLinkDeliveryFeeTo)
        ' The POS number and the card fee are shown as stored text; nothing here checks that they
        ' are numbers.
        g_DBParameter.GetDBParameter("P.O.S.Number", sValue, "1", False, False)
        txtPOSNumber.Text = sValue
        g_DBParameter.GetDBParameter("CreditCardFee", sValue, "0", False, False)
        txtCreditCardFee.Text = sValue
        txtForbitOrderEditingMinutes.Value = g_ForbitOrderEditingMinutes

        'Size Settings
        txtParWidth.Value = m_Parent._ParentButtonWidth
        txtParHeight.Value = m_Parent._ParentButtonHeight
        txtChildWidth.Value = m_Parent._ChildButtonWidth
        txtChildHeight.Value = m_Parent._ChildButtonHeight
        ' Font sizes are matched as text, so a stored size of 12 selects the list entry "12".
        SelectValue(cmbParentButtonFont, g_sParentButtonFont)
        SelectValue(cmbChildButtonFont, g_sChildButtonFont)
        SelectValue(cmbParentButtonSize, g_iParentButtonSize.ToString)
        SelectValue(cmbChildButtonSize, g_iChildButtonSize.ToString)
        chkParentButtonFontBold.Checked = g_bParentButtonFontBold
        chkChildButtonFontBold.Checked = g_bChildButtonFontBold
        txtOrderButtonWidth.Value = g_OrderItemPurchasedButtonWidth
        txtOrderButtonHeight.Value = g_OrderItemPurchasedButtonHeight
        txtAllOrderButtonHeight.Value = g_AllOrderItemPurchasedButtonHeight
        txtAllOrderButtonWidthPercent.Value = g_AllOrderItemPurchasedButtonWeightPercent
        SelectValue(cmbAllOrderFont, g_sOrderButtonFont)
        SelectValue(cmbSelectedOrderFont, g_sOrderDetailButtonFont)
        SelectValue(cmbAllOrderFontSize, g_iOrderButtonSize.ToString)
        SelectValue(cmbSelectedOrderFontSize, g_iOrderDetailButtonSize.ToString)
        chkAllOrderFontBold.Checked = g_bOrderButtonFontBold
        chkSelectedOrderFontBold.Checked = g_bOrderDetailButtonFontBold
        ' Built only now, so ColorButton_Paint, which may run before Load finishes, skips painting
        ' until the array exists. Array.IndexOf on it gives each button its mode: Button1 to
        ' Button8 are 0 to 7, Button31 to Button36 are 8 to 13.
        m_ColorButtons = New Button() {Button1, Button2, Button3, Button4, Button5, Button6, Button7, Button8,
                                       Button31, Button32, Button33, Button34, Button35, Button36}

        'Printing
        chkReceiptHasAllOrderDetails.Checked = g_bReceiptHasAllOrderDetails
        chkPrintReceiptHeader.Checked = g_bPrintReceiptHeader
        chkQntyBeforeNameInReceipt.Checked = g_bQntyBeforeNameInReceipt
        chkReprintTheOldFood.Checked = g_bReprintTheOldFood
        chkPrintReceiptTipLine.Checked = g_bPrintReceiptTipLine
        chkPrintReceiptDetailTax.Checked = g_bPrintReceiptDetailTax
        ' Substring(3) drops the "chk" prefix, so chkPrintAfterOutForDelivery reads the setting
        ' "PrintAfterOutForDelivery"; chkPrintAfter_CheckedChanged writes under the same derived
        ' name.
        For Each chk As CheckBox In New CheckBox() {chkPrintAfterStartPreparing, chkPrintReceiptAfterStartPreparing, chkPrintAfterOutForDelivery}
            ' The defaults are the ones the main window reads them with.
            g_DBParameter.GetDBParameter(chk.Name.Substring(3), sValue, If(chk Is chkPrintReceiptAfterStartPreparing, "0", "1"), False, False)
            chk.Checked = (sValue = "1")
        Next
        g_DBParameter.GetDBParameter("PrintAfterStartPreparingCopies", sValue, "1", False, False)
        txtPrintOrderCopies.Text = sValue
        g_DBParameter.GetDBParameter("PrintAfterOutForDeliveryCopiesOnStart", sValue, "1", False, False)
        txtPrintReceiptCopiesOnStart.Text = sValue
        g_DBParameter.GetDBParameter("PrintAfterOutForDeliveryCopies", sValue, "1", False, False)
        txtPrintReceiptCopies.Text = sValue
        txtDefaultPrintLayout.Value = g_iPrintOutFormat
        ' The list holds the printers installed on this machine; a stored printer name that is not
        ' among them is handed to SelectValue like any other.
        For Each sPrinter As String In PrinterSettings.InstalledPrinters
            cmbPrinter.Items.Add(sPrinter)
        Next
        g_DBParameter.GetDBParameter("PrinterName", sValue, "", False, False)
        SelectValue(cmbPrinter, sValue)
        cmbCashRegisterBrand.Items.AddRange([Enum].GetNames(GetType(enumCashRegisterBrand)))
        ' The brand is stored as its position among enumCashRegisterBrand's names; a stored number
        ' at or above the count of names leaves the list unselected instead of raising an
        ' exception.
        If g_iCashRegisterBrand < cmbCashRegisterBrand.Items.Count Then cmbCashRegisterBrand.SelectedIndex = g_iCashRegisterBrand
        txtsRegisterMachinePrintingFolder.Text = g_sRegisterMachinePrintingFolder
        For i As Integer = 1 To 6
            g_DBParameter.GetDBParameter("ReceiptHeaderTextLine" & i.ToString, sValue, "", False, False)
            ' Controls(name) returns Nothing when no direct child of GroupBox2 has that name, so
            ' each of these controls must sit directly in that group box.
            GroupBox2.Controls("txtReceiptLine" & i.ToString).Text = sValue
            g_DBParameter.GetDBParameter("ReceiptHeaderFontSizeLine" & i.ToString, sValue, "10", False, False)
            SelectValue(CType(GroupBox2.Controls("cmbReceiptLine" & i.ToString), ComboBox), sValue)
            g_DBParameter.GetDBParameter("ReceiptHeaderFontBoldLine" & i.ToString, sValue, "1", False, False)
            CType(GroupBox2.Controls("chkReceiptLineBold" & i.ToString), CheckBox).Checked = (sValue = "1")
        Next

        'Database
        g_DBParameter.GetDBParameter("BackupPath", sValue, "", False, False)
        txtBackupPath.Text = sValue
        g_DBParameter.GetDBParameter("OrderTypeCustom01", sValue, "", False, False)
        txtOrderTypeCustom1.Text = sValue
        g_DBParameter.GetDBParameter("OrderTypeCustom02", sValue, "", False, False)
        txtOrderTypeCustom2.Text = sValue
        g_DBParameter.GetDBParameter("OrderTypeCustom03", sValue, "", False, False)
        txtOrderTypeCustom3.Text = sValue
        ' Users and their rights are the administrator's.
        btnUser.Visible = (g_SelectedUserID = g_AdminUserID)

        'Modem
        txtModemCommand1.Text = g_sModemInitCommand1
        txtModemCommand2.Text = g_sModemInitCommand2
        txtModemCommand3.Text = g_sModemInitCommand3
        ' The four comm port numbers are shown as stored text; "0" is the default for a port that
        ' was never set.
        g_DBParameter.GetDBParameter("Printer1CommPortNo", sValue, "0", False, False)
        txtPrinter1CommPort.Text = sValue
        g_DBParameter.GetDBParameter("Printer1CommPortNo2", sValue, "0", False, False)
        txtPrinter1CommPort2.Text = sValue
        g_DBParameter.GetDBParameter("Printer1CommPortNo3", sValue, "0", False, False)
        txtPrinter1CommPort3.Text = sValue
        g_DBParameter.GetDBParameter("Printer1CommPortNo4", sValue, "0", False, False)
        txtPrinter1CommPort4.Text = sValue

        ' Runs while m_InitControls is still True, so whatever it fills is guarded the same way as
        ' the controls above.
        frmSetup_LoadWeb(sender, e)
        EnableControls()
        ' ShowSwitchCaptions must come after every box has its stored state and before
        ' m_InitControls turns False, or its double toggle would write each switch back through
        ' its handler.
        ShowSwitchCaptions(Me)
        ' From here on, every change handler stores what the user picks.
        m_InitControls = False
    End Sub

    ''' <summary>
    ''' A switch set to the value it already had raises no CheckedChanged, so it would keep its
    ''' designer caption: each is switched over and back while m_InitControls is True, which only
    ''' gives it the caption of its state.
    ''' </summary>
    Private Sub ShowSwitchCaptions(ByVal parent As Control)
        For Each ctl As Control In parent.Controls
            If TypeOf ctl Is CheckBox Then
                With CType(ctl, CheckBox)
                    ' The two toggles leave Checked as it was, but each raises CheckedChanged, so
                    ' the handler sets the caption for the current state.
                    .Checked = Not .Checked
                    .Checked = Not .Checked
                End With
            End If
            ' Recursing into every child reaches boxes inside group boxes and tab pages, not only
            ' those placed directly on the form.
            ShowSwitchCaptions(ctl)
        Next
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#Region "General"

    ''' <summary>
    ''' Stores a switch as "1" or "0" under its setting name and in its global when the user changed
    ''' it (not while the form fills its controls), and gives the box its Yes/No caption.
    ''' </summary>
    Private Sub SaveSwitch(ByVal chk As CheckBox, ByVal sParamName As String, ByRef bValue As Boolean)
        ' bValue is ByRef, so the caller's global is updated along with the database; a caller
        ' that passes a local variable only gets the database write and the caption.
        If Not m_InitControls Then
            g_DBParameter.SetDBParameter(sParamName, If(chk.Checked, "1", "0"), False, False)
            bValue = chk.Checked
        End If
        ' The caption is set even while initialising, which is what ShowSwitchCaptions depends on.
        If chk.Checked Then
            chk.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Yes")
        Else
            chk.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "No")
        End If
    End Sub

    Private Sub chkPOSMode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPOSMode.CheckedChanged
        If Not m_InitControls Then
            ' POS mode stores under "POSMode" and has its own fixed captions instead of
            ' SaveSwitch's Yes/No.
            g_DBParameter.SetDBParameter("POSMode", If(chkPOSMode.Checked, "1", "0"), False, False)
            g_bPOSMode = chkPOSMode.Checked
        End If
        chkPOSMode.Text = If(chkPOSMode.Checked, "POS Mode Enabled", "POS Mode Disabled")
    End Sub

    ''' <summary>
    ''' Switches the main window's catalogue in or out of edit mode, where a long press on a group
    ''' or a click on a food opens its editor.
    ''' </summary>
    Private Sub chkCatalogEditMode_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCatalogEditMode.CheckedChanged
        ' Edit mode is handed to the main window instead of being stored here; while loading only
        ' the caption changes, so opening setup never switches the mode.
        If Not m_InitControls Then m_Parent._CatalogEditModeChange(chkCatalogEditMode.Checked)
        If chkCatalogEditMode.Checked Then
            chkCatalogEditMode.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 15, "Exit Edit Mode")
        Else
            chkCatalogEditMode.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 14, "Go in Edit Mode")
        End If
    End Sub

    Private Sub chkPreventDuplicatePhones_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPreventDuplicatePhones.CheckedChanged
        If Not m_InitControls Then
            ' Stored as "1" or "0" under "PreventDuplicatePhones", with a caption naming the
            ' behaviour in force.
            g_DBParameter.SetDBParameter("PreventDuplicatePhones", If(chkPreventDuplicatePhones.Checked, "1", "0"), False, False)
            g_bPreventDuplicatePhones = chkPreventDuplicatePhones.Checked
        End If
        chkPreventDuplicatePhones.Text = If(chkPreventDuplicatePhones.Checked, "Prevent Duplicate Phones", "Allow Duplicate Phones")
    End Sub

    Private Sub chkAcceptPayment_FinalizeOrder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAcceptPayment_FinalizeOrder.CheckedChanged
        ' The setting names keep their "b" prefix ("bAcceptPayment_FinalizeOrder"), which differs
        ' from the global's name; the stored name must stay as it is wherever the setting is read
        ' back.
        SaveSwitch(chkAcceptPayment_FinalizeOrder, "bAcceptPayment_FinalizeOrder", g_bAcceptPayment_FinalizeOrder)
    End Sub

    Private Sub chkAfterOrderAccept_NoEdit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAfterOrderAccept_NoEdit.CheckedChanged
        SaveSwitch(chkAfterOrderAccept_NoEdit, "bAfterOrderAccept_NoEdit", g_bAfterOrderAccept_NoEdit)
    End Sub

    Private Sub chkAfterOrderAccept_NoEdit_Total_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAfterOrderAccept_NoEdit_Total.CheckedChanged
        SaveSwitch(chkAfterOrderAccept_NoEdit_Total, "bAfterOrderAccept_NoEdit_Total", g_bAfterOrderAccept_NoEdit_Total)
    End Sub

    Private Sub chkForFoodsWith0Value_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkForFoodsWith0Value.CheckedChanged
        SaveSwitch(chkForFoodsWith0Value, "ForFoodsWith0Value", g_ForFoodsWith0Value)
    End Sub

    Private Sub chkbSortByFoodGroup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkbSortByFoodGroup.CheckedChanged
        SaveSwitch(chkbSortByFoodGroup, "bSortByFoodGroup", g_bSortByFoodGroup)
    End Sub

    Private Sub chkOnTextBoxesPopKeyboard_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOnTextBoxesPopKeyboard.CheckedChanged
        SaveSwitch(chkOnTextBoxesPopKeyboard, "OnTextBoxesPopKeyboard", g_OnTextBoxesPopKeyboard)
    End Sub

#End Region

#Region "Size Settings"

    ''' <summary>
    ''' The bold boxes of the Size Settings page are stored by their Apply buttons; here they only
    ''' get their Yes/No caption.
    ''' </summary>
    Private Sub chkFontBold_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkParentButtonFontBold.CheckedChanged, chkChildButtonFontBold.CheckedChanged,
                                                                                                     chkAllOrderFontBold.CheckedChanged, chkSelectedOrderFontBold.CheckedChanged
        ' Only four bold boxes share this handler; none writes anything, so an unapplied bold
        ' change is lost when setup closes.
        Dim chk As CheckBox = CType(sender, CheckBox)
        If chk.Checked Then
            chk.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Yes")
        Else
            chk.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "No")
        End If
    End Sub

    ''' <summary>
    ''' A font or size chosen is stored at once, as its Apply button stores it (as the main window
    ''' reads it); Apply stores the bold boxes too and rebuilds with them.
    ''' </summary>
    Private Sub cmbFont_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbParentButtonFont.SelectedIndexChanged, cmbChildButtonFont.SelectedIndexChanged,
                                                                                                      cmbParentButtonSize.SelectedIndexChanged, cmbChildButtonSize.SelectedIndexChanged,
                                                                                                      cmbAllOrderFont.SelectedIndexChanged, cmbSelectedOrderFont.SelectedIndexChanged,
                                                                                                      cmbAllOrderFontSize.SelectedIndexChanged, cmbSelectedOrderFontSize.SelectedIndexChanged
        ' A list filled during Load must not write back the value it was just given.
        If m_InitControls Then Exit Sub
        ' Any one of the four catalogue lists saves all four of its values, and any other list
        ' saves all four order lists; neither path rebuilds the screens, which is left to the
        ' Apply buttons.
        If sender Is cmbParentButtonFont OrElse sender Is cmbChildButtonFont OrElse sender Is cmbParentButtonSize OrElse sender Is cmbChildButtonSize Then
            SaveCatalogueFonts()
        Else
            SaveOrderFonts()
        End If
    End Sub

    ''' <summary>
    ''' Stores the catalogue button sizes, which the main window reads when it builds the catalogue,
    ''' and rebuilds it.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' ToString("0") writes the numeric value as a whole number with no decimals, for example a
        ' value of 120 is stored as "120".
        g_DBParameter.SetDBParameter("ParentButtonWidth", txtParWidth.Value.ToString("0"), False, False)
        g_DBParameter.SetDBParameter("ParentButtonHeight", txtParHeight.Value.ToString("0"), False, False)
        g_DBParameter.SetDBParameter("ChildButtonWidth", txtChildWidth.Value.ToString("0"), False, False)
        g_DBParameter.SetDBParameter("ChildButtonHeight", txtChildHeight.Value.ToString("0"), False, False)
        ' The tables are reloaded before the user defaults are applied, so the rebuilt catalogue
        ' picks up the sizes just stored.
        m_Parent._LoadTables()
        m_Parent._SetUserDefaults()
    End Sub

    ''' <summary>
    ''' Stores the catalogue fonts (a list left empty keeps its setting) and rebuilds the catalogue
    ''' with them.
    ''' </summary>
    Private Sub btnApplyFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyFont.Click
        SaveCatalogueFonts()
        ' The globals are set first and then stored, so the rebuild below reads the same bold
        ' flags as the database.
        g_bParentButtonFontBold = chkParentButtonFontBold.Checked
        g_bChildButtonFontBold = chkChildButtonFontBold.Checked
        g_DBParameter.SetDBParameter("ParentButtonFontBold", If(g_bParentButtonFontBold, "1", "0"), False, False)
        g_DBParameter.SetDBParameter("ChildButtonFontBold", If(g_bChildButtonFontBold, "1", "0"), False, False)
        m_Parent._LoadTables()
        m_Parent._SetUserDefaults()
    End Sub

    ''' <summary>
    ''' Stores the sizes of the order buttons (the open order's items and the order list) and lays
    ''' the order list out again.
    ''' </summary>
    Private Sub btnOrderButtonApplySize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOrderButtonApplySize.Click
        ' The globals take the new sizes before the order list reloads, since _Reload lays the
        ' buttons out from them; the database copy is for the next start.
        g_OrderItemPurchasedButtonWidth = txtOrderButtonWidth.Value
        g_OrderItemPurchasedButtonHeight = txtOrderButtonHeight.Value
        g_AllOrderItemPurchasedButtonHeight = txtAllOrderButtonHeight.Value
        g_AllOrderItemPurchasedButtonWeightPercent = txtAllOrderButtonWidthPercent.Value
        g_DBParameter.SetDBParameter("OrderItemPurchasedButtonWidth", txtOrderButtonWidth.Value.ToString("0"), False, False)
        g_DBParameter.SetDBParameter("OrderItemPurchasedButtonHeight", txtOrderButtonHeight.Value.ToString("0"), False, False)
        g_DBParameter.SetDBParameter("AllOrderItemPurchasedButtonHeight", txtAllOrderButtonHeight.Value.ToString("0"), False, False)
        g_DBParameter.SetDBParameter("AllOrderItemPurchasedButtonWeightPercent", txtAllOrderButtonWidthPercent.Value.ToString("0"), False, False)
        m_Parent.ucAllOrderListControl._Reload()
    End Sub

    ''' <summary>
    ''' Stores the order list and open-order fonts. The bold setting is one for both (g_Init reads
    ''' OrderButtonFontBold into both flags): the order list box stores it.
    ''' </summary>
    Private Sub btnApplyOrderFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyOrderFont.Click
        SaveOrderFonts()
        ' Both flags take their own box here, but only the order list's flag reaches the database.
        g_bOrderButtonFontBold = chkAllOrderFontBold.Checked
        g_bOrderDetailButtonFontBold = chkSelectedOrderFontBold.Checked
        g_DBParameter.SetDBParameter("OrderButtonFontBold", If(g_bOrderButtonFontBold, "1", "0"), False, False)
        m_Parent.ucAllOrderListControl._Reload()
    End Sub

    ''' <summary>
    ''' Stores the catalogue's fonts and sizes chosen (a list left empty keeps its setting).
    ''' </summary>
    Private Sub SaveCatalogueFonts()
        ' SelectedIndex is -1 when nothing is chosen; the global then keeps its old value, which
        ' is written back unchanged below.
        If cmbParentButtonFont.SelectedIndex >= 0 Then g_sParentButtonFont = cmbParentButtonFont.Text
        If cmbChildButtonFont.SelectedIndex >= 0 Then g_sChildButtonFont = cmbChildButtonFont.Text
        ' Integer.Parse requires every entry of the size lists to be a plain whole number; any
        ' other text would raise an exception here.
        If cmbParentButtonSize.SelectedIndex >= 0 Then g_iParentButtonSize = Integer.Parse(cmbParentButtonSize.Text)
        If cmbChildButtonSize.SelectedIndex >= 0 Then g_iChildButtonSize = Integer.Parse(cmbChildButtonSize.Text)
        g_DBParameter.SetDBParameter("ParentButtonFont", g_sParentButtonFont, False, False)
        g_DBParameter.SetDBParameter("ChildButtonFont", g_sChildButtonFont, False, False)
        g_DBParameter.SetDBParameter("ParentButtonFontSize", g_iParentButtonSize.ToString, False, False)
        g_DBParameter.SetDBParameter("ChildButtonFontSize", g_iChildButtonSize.ToString, False, False)
    End Sub

    ''' <summary>
    ''' Stores the order list's and open order's fonts and sizes chosen (a list left empty keeps its
    ''' setting).
    ''' </summary>
    Private Sub SaveOrderFonts()
        If cmbAllOrderFont.SelectedIndex >= 0 Then g_sOrderButtonFont = cmbAllOrderFont.Text
        If cmbSelectedOrderFont.SelectedIndex >= 0 Then g_sOrderDetailButtonFont = cmbSelectedOrderFont.Text
        ' The same rule holds for the order size lists: a chosen entry must parse as a whole
        ' number.
        If cmbAllOrderFontSize.SelectedIndex >= 0 Then g_iOrderButtonSize = Integer.Parse(cmbAllOrderFontSize.Text)
        If cmbSelectedOrderFontSize.SelectedIndex >= 0 Then g_iOrderDetailButtonSize = Integer.Parse(cmbSelectedOrderFontSize.Text)
        g_DBParameter.SetDBParameter("OrderButtonFont", g_sOrderButtonFont, False, False)
        g_DBParameter.SetDBParameter("OrdeDetailButtonFont", g_sOrderDetailButtonFont, False, False)
        g_DBParameter.SetDBParameter("OrderButtonFontSize", g_iOrderButtonSize.ToString, False, False)
        g_DBParameter.SetDBParameter("OrderDetailButtonFontSize", g_iOrderDetailButtonSize.ToString, False, False)
    End Sub

    ''' <summary>
    ''' Each colour button shows its background; the one in use gets a frame.
    ''' </summary>
    Private Sub ColorButton_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Button1.Paint, Button2.Paint, Button3.Paint, Button4.Paint,
                                                                                                                Button5.Paint, Button6.Paint, Button7.Paint, Button8.Paint,
                                                                                                                Button31.Paint, Button32.Paint, Button33.Paint, Button34.Paint,
                                                                                                                Button35.Paint, Button36.Paint
        If m_ColorButtons Is Nothing Then Exit Sub
        Dim btn As Button = CType(sender, Button)
        ' The mode in use is saved and restored around the drawing, so painting fourteen buttons
        ' leaves g_ColorMode as it was.
        Dim eInUse As enumPaintMode = g_ColorMode
        ' g_DrawBackground paints the mode of g_ColorMode: the button's mode is set around the call.
        g_ColorMode = CType(Array.IndexOf(m_ColorButtons, btn), enumPaintMode)
        g_DrawBackground(e.Graphics, btn.Width, btn.Height)
        ' Only the button whose index equals the saved mode is framed: with mode 9 in use,
        ' Button32 gets the frame.
        If g_ColorMode = eInUse Then e.Graphics.DrawRectangle(m_FramePen, 1, 1, btn.Width - 3, btn.Height - 3)
        g_ColorMode = eInUse
    End Sub

    ''' <summary>
    ''' Makes the button's colour the background of the current user (BackColorMode, per user) and
    ''' repaints the main window with it.
    ''' </summary>
    Private Sub ColorButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click, Button3.Click, Button4.Click,
                                                                                            Button5.Click, Button6.Click, Button7.Click, Button8.Click,
                                                                                            Button31.Click, Button32.Click, Button33.Click, Button34.Click,
                                                                                            Button35.Click, Button36.Click
        ' The button's position in m_ColorButtons becomes the mode: Button33 is index 10, stored
        ' as "10".
        g_ColorMode = CType(Array.IndexOf(m_ColorButtons, sender), enumPaintMode)
        g_DBParameter.SetDBParameter("BackColorMode", CInt(g_ColorMode).ToString, True, False)
        ' Repainting the colour group moves the frame to the newly chosen button;
        ' _InvalidateBackrounds then repaints the other windows drawn with g_DrawBackground.
        GroupBox1.Invalidate(True)
        g_MessageProcessor._InvalidateBackrounds()
    End Sub

#End Region

#Region "Printing"

    ''' <summary>
    ''' The print-after switches are stored under their own names (PrintAfterStartPreparing,
    ''' PrintReceiptAfterStartPreparing, PrintAfterOutForDelivery); the main window reads them when
    ''' an order changes status.
    ''' </summary>
    Private Sub chkPrintAfter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintAfterStartPreparing.CheckedChanged, chkPrintReceiptAfterStartPreparing.CheckedChanged,
                                                                                                      chkPrintAfterOutForDelivery.CheckedChanged
        ' While loading, the boxes only receive their stored values; writing them back would store
        ' nothing new.
        If Not m_InitControls Then
            Dim chk As CheckBox = CType(sender, CheckBox)
            ' Name minus "chk" is the setting name, matching how Load read it.
            g_DBParameter.SetDBParameter(chk.Name.Substring(3), If(chk.Checked, "1", "0"), False, False)
        End If
    End Sub

    Private Sub txtPrintOrderCopies_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrintOrderCopies.Validated
        ' The copy counts are stored as the text typed, with no check that they are numbers;
        ' Validated fires when focus leaves the box, not while Load fills it.
        g_DBParameter.SetDBParameter("PrintAfterStartPreparingCopies", txtPrintOrderCopies.Text, False, False)
    End Sub

    Private Sub txtPrintReceiptCopiesOnStart_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrintReceiptCopiesOnStart.Validated
        g_DBParameter.SetDBParameter("PrintAfterOutForDeliveryCopiesOnStart", txtPrintReceiptCopiesOnStart.Text, False, False)
    End Sub

    Private Sub txtPrintReceiptCopies_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrintReceiptCopies.Validated
        g_DBParameter.SetDBParameter("PrintAfterOutForDeliveryCopies", txtPrintReceiptCopies.Text, False, False)
    End Sub

    Private Sub txtDefaultPrintLayout_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefaultPrintLayout.Validated
        ' CInt rounds a fractional value to the nearest even integer, so 2.5 would become 2; the
        ' global and the stored setting always get the same number.
        g_iPrintOutFormat = CInt(txtDefaultPrintLayout.Value)
        g_DBParameter.SetDBParameter("DefaultPrintLayout", g_iPrintOutFormat.ToString, False, False)
    End Sub

    Private Sub cmbPrinter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPrinter.SelectedIndexChanged
        If Not m_InitControls Then
            g_DBParameter.SetDBParameter("PrinterName", cmbPrinter.Text, False, False)
        End If
    End Sub

    Private Sub cmbCashRegisterBrand_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCashRegisterBrand.SelectedIndexChanged
        If Not m_InitControls Then
            ' The position in the list is the brand's value, since the list holds the enum's names
            ' in declaration order.
            g_iCashRegisterBrand = cmbCashRegisterBrand.SelectedIndex
            g_DBParameter.SetDBParameter("CashRegisterBrand", g_iCashRegisterBrand.ToString, False, False)
        End If
    End Sub

    Private Sub txtsRegisterMachinePrintingFolder_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsRegisterMachinePrintingFolder.Validated
        ' Surrounding spaces are trimmed before the folder is stored, so the global and the
        ' setting hold the same path.
        g_sRegisterMachinePrintingFolder = txtsRegisterMachinePrintingFolder.Text.Trim
        g_DBParameter.SetDBParameter("sRegisterMachinePrintingFolder", g_sRegisterMachinePrintingFolder, False, False)
    End Sub

    ''' <summary>
    ''' The six receipt header lines: text, size and bold of line n are ReceiptHeaderTextLine n,
    ''' ReceiptHeaderFontSizeLine n and ReceiptHeaderFontBoldLine n, which the receipt printout reads.
    ''' </summary>
    Private Sub txtReceiptLine_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReceiptLine1.Validated, txtReceiptLine2.Validated, txtReceiptLine3.Validated,
                                                                                                  txtReceiptLine4.Validated, txtReceiptLine5.Validated, txtReceiptLine6.Validated
        Dim txt As TextBox = CType(sender, TextBox)
        ' The line number is the last character of the box's name: txtReceiptLine4 stores under
        ' "ReceiptHeaderTextLine4". This only works because line numbers stay single digits.
        g_DBParameter.SetDBParameter("ReceiptHeaderTextLine" & txt.Name.Substring(txt.Name.Length - 1), txt.Text, False, False)
    End Sub

    Private Sub cmbReceiptLine_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReceiptLine1.SelectedIndexChanged, cmbReceiptLine2.SelectedIndexChanged, cmbReceiptLine3.SelectedIndexChanged,
                                                                                                            cmbReceiptLine4.SelectedIndexChanged, cmbReceiptLine5.SelectedIndexChanged, cmbReceiptLine6.SelectedIndexChanged
        If Not m_InitControls Then
            Dim cmb As ComboBox = CType(sender, ComboBox)
            ' The size is stored as the chosen entry's text, under the line number taken from the
            ' last character of the list's name.
            g_DBParameter.SetDBParameter("ReceiptHeaderFontSizeLine" & cmb.Name.Substring(cmb.Name.Length - 1), cmb.Text, False, False)
        End If
    End Sub

    Private Sub chkReceiptLineBold_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReceiptLineBold1.CheckedChanged, chkReceiptLineBold2.CheckedChanged, chkReceiptLineBold3.CheckedChanged,
                                                                                                          chkReceiptLineBold4.CheckedChanged, chkReceiptLineBold5.CheckedChanged, chkReceiptLineBold6.CheckedChanged
        Dim chk As CheckBox = CType(sender, CheckBox)
        ' bBold is a throwaway for SaveSwitch's ByRef argument: the bold flags have no global and
        ' are read from the database by the receipt printout.
        Dim bBold As Boolean
        ' SaveSwitch skips the write while loading, so this handler needs no guard of its own and
        ' still sets the Yes/No caption.
        SaveSwitch(chk, "ReceiptHeaderFontBoldLine" & chk.Name.Substring(chk.Name.Length - 1), bBold)
    End Sub

    ''' <summary>
    ''' The same job as the utility bar's Clear Receipt Folder.
    ''' </summary>
    Private Sub btnClearReceipts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearReceipts.Click
        ' The utility form's own click handler is called directly, with this button as sender.
        m_Parent._UtilForm.btnClearReceiptFolder_Click(sender, e)
    End Sub

#End Region

#Region "Database"

    Private Sub btnTaxType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTaxType.Click
        Dim frm As New frmTaxType
        frm.ShowDialog()
    End Sub

    Private Sub btnTaxTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTaxTable.Click
        Dim frm As New frmTaxTable
        frm.ShowDialog()
    End Sub

    Private Sub btnOrderType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOrderType.Click
        Dim frm As New frmOrderType
        ' ShowDialog blocks until the editor closes, so the reload below sees its changes.
        frm.ShowDialog()
        ' The order types' forced fields are kept in memory for the order screens.
        Try
            ' A new list replaces the old one before it is filled; any exception from the reload
            ' is caught and dropped, so the setup form stays open.
            g_OrderType_Array = New clsOrderTypeFiledList
            g_GetOrderTypeArrays()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnMoneyType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoneyType.Click
        Dim frm As New frmMoneyType
        frm.ShowDialog()
    End Sub

    Private Sub btnPaymentTypes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPaymentTypes.Click
        Dim frm As New frmPaymentTypes
        frm.ShowDialog()
    End Sub

    Private Sub btnGiftCards_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGiftCards.Click
        Dim frm As New frmGiftCard
        frm.ShowDialog()
    End Sub

    Private Sub btnSupplier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSupplier.Click
        Dim frm As New frmPersonSupplier
        frm.ShowDialog()
    End Sub

    Private Sub btnTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTable.Click
        Dim frm As New frmTable
        frm.ShowDialog()
    End Sub

    Private Sub btnUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUser.Click
        Dim frm As New frmUser
        frm.ShowDialog()
        ' The main window reloads its users after the editor closes, so added or renamed users
        ' show there at once.
        m_Parent.LoadUsers()
    End Sub

    Private Sub btnOrders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOrders.Click
        Dim frm As New frmOrderHistory
        frm.ShowDialog()
    End Sub

    Private Sub btnCustomer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCustomer.Click
        Dim frm As New frmCustomer
        frm.ShowDialog()
        ' ucCustomerOrder._ResetStatic runs after the customer editor closes, resetting the
        ' customer order control's shared state for the next customer shown.
        ucCustomerOrder._ResetStatic()
    End Sub

    Private Sub btnMaterial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMaterial.Click
        Dim frm As New frmMaterial
        frm.ShowDialog()
    End Sub

    Private Sub btnMetric_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMetric.Click
        Dim frm As New frmMetric
        frm.ShowDialog()
    End Sub

    Private Sub btnVariation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVariation.Click
        Dim frm As New frmVariation
        frm.ShowDialog()
    End Sub

    Private Sub btnDeliveryFee_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeliveryFee.Click
        Dim frm As New frmDeliveryFee
        frm.ShowDialog()
    End Sub

    Private Sub btnStreet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStreet.Click
        Dim frm As New frmStreet
        frm.ShowDialog()
    End Sub

    Private Sub btnArea_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnArea.Click
        Dim frm As New frmArea
        frm.ShowDialog()
    End Sub

    Private Sub btnPostCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPostCode.Click
        Dim frm As New frmPostCode
        frm.ShowDialog()
    End Sub

    Private Sub btnFixToppingVariationLinks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFixToppingVariationLinks.Click
        Dim frm As New frmCrossCheckToppingVariation
        frm.ShowDialog()
    End Sub

    Private Sub btnFixToppingVariationLinksWizard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFixToppingVariationLinksWizard.Click
        ' The wizard runs as one call; nothing is reloaded here afterwards.
        g_FixToppingVariationLinksWizard()
    End Sub

    ''' <summary>
    ''' Runs the duplicate-customer wizard: Wiz1 finds the groups of duplicates and picks one, Wiz2
    ''' sets its members, Wiz3 the customer kept, Wiz4 its name and addresses and merges them. After
    ''' a merge (Next) or an excluded group, Wiz1 shows the groups left; Back goes one step back.
    ''' </summary>
    Private Sub btnDuplicateCustomers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDuplicateCustomers.Click
        Dim l_Duplicates As New clsDuplicateCustomers
        Dim l_dsCustomers As New DataSet
        Dim l_dsDuplicates As New DataSet
        Dim l_arrCustomerList As New List(Of StripedRow)

        ' If the customers cannot be loaded, the wizard never opens.
        If Not l_Duplicates.GetCustomers(l_dsCustomers) Then Exit Sub

        Do
            ' Wiz1 and Wiz2 share l_dsDuplicates and l_arrCustomerList, which persist across
            ' passes of the outer loop, so the groups found earlier are shown again without a new
            ' search.
            Dim frm1 As New frmDuplicateCustWiz1(l_dsCustomers, l_dsDuplicates, l_arrCustomerList)
            frm1.ShowDialog()
            If Not frm1.bSuccess Then Exit Do

            If frm1.dblID = 0 Then
                ' New Duplicate: the customers were loaded again and the search starts afresh.
                l_dsCustomers = frm1._CustomersDataSet
                l_dsDuplicates = New DataSet
                Continue Do
            End If

            ' iStep drives the inner loop: 2, 3 and 4 are the wizard pages, 0 returns to Wiz1 on
            ' the next outer pass, and -1 ends the wizard.
            Dim iStep As Integer = 2
            ' frm2 and frm3 are kept across steps, so going back from Wiz4 to Wiz3 rebuilds Wiz3
            ' from the same group and Wiz4 takes its master ID from the Wiz3 last shown.
            Dim frm2 As frmDuplicateCustWiz2 = Nothing
            Dim frm3 As frmDuplicateCustWiz3 = Nothing
            Dim frm4 As frmDuplicateCustWiz4 = Nothing
            Dim bDone As Boolean = False
            Do While iStep >= 2 AndAlso iStep <= 4
                Select Case iStep
                    Case 2
                        frm2 = New frmDuplicateCustWiz2(l_dsCustomers, l_arrCustomerList)
                        frm2.dblID = frm1.dblID
                        frm2.ShowDialog()
                        If frm2.bSuccess Then
                            iStep = 3
                        Else
                            ' An excluded group leaves the list; Back returns to it; Cancel ends.
                            bDone = frm2.bExcluded
                            iStep = If(frm2.bExcluded OrElse frm2.bBack, 0, -1)
                        End If
                    Case 3
                        ' Wiz3 and Wiz4 both work on the group of customers kept by the Wiz2 last
                        ' shown.
                        frm3 = New frmDuplicateCustWiz3(frm2.DuplicateDataSet)
                        frm3.ShowDialog()
                        iStep = If(frm3.bSuccess, 4, If(frm3.bBack, 2, -1))
                    Case 4
                        frm4 = New frmDuplicateCustWiz4(frm2.DuplicateDataSet)
                        frm4._dblMasterID = frm3._dblMasterID
                        frm4.ShowDialog()
                        If frm4.bSuccess Then
                            ' Merged: Next goes on with the groups left, Finish ends.
                            bDone = True
                            iStep = If(frm4.bNext, 0, -1)
                        Else
                            ' Back from Wiz4 reopens Wiz3; any other close without success ends
                            ' everything.
                            iStep = If(frm4.bBack, 3, -1)
                        End If
                End Select
            Loop

            ' RemoveProcessed runs before the exit check, so a group merged with Finish is also
            ' dropped from Wiz1's list.
            If bDone Then frm1.RemoveProcessed()
            ' Finish or Cancel ends the wizard.
            If iStep = -1 Then Exit Do
        Loop
    End Sub

#End Region

#Region "Modem"

    ''' <summary>
    ''' Sends "AT" to every serial port and lists in txtModemDiag the ports whose device answers OK.
    ''' </summary>
    Private Sub btnDetectModems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDetectModems.Click
        txtModemDiag.Text = ""
        ' Each port is opened in turn; an error on one is shown as its line and the search goes on
        ' with the next.
        For Each sPort As String In IO.Ports.SerialPort.GetPortNames()
            Dim sAnswer As String = ""
            Try
                ' Using closes the port even when Open, Write or ReadExisting raises an exception.
                Using port As New IO.Ports.SerialPort(sPort)
                    ' A port that never takes the write, or never answers, gives up after half a second.
                    port.WriteTimeout = 500
                    port.ReadTimeout = 500
                    port.Open()
                    port.Write("AT" & vbCr)
                    ' ReadExisting returns only what is already buffered, so the wait gives the
                    ' device time to answer; it runs on the form's thread, which is busy for at
                    ' least half a second per port.
                    Threading.Thread.Sleep(500)
                    sAnswer = port.ReadExisting()
                End Using
            Catch ex As Exception
                sAnswer = ex.Message
            End Try
            ' An answer containing "OK" is reported as "Modem"; anything else, including no
            ' answer, is shown trimmed, so a silent port gives a line with just its name.
            txtModemDiag.AppendText(sPort & ": " & If(sAnswer.Contains("OK"), "Modem", sAnswer.Trim) & vbCrLf)
        Next
    End Sub

#End Region

End Class
