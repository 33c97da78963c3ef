Imports XTools.libTextBox
Imports System.Drawing.Printing

Partial Public Class frmSetup
    Inherits System.Windows.Forms.Form

    Private Sub chkAskVerificationToDeleteFood_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAskVerificationToDeleteFood.CheckedChanged
        If Me.m_InitControls = False Then
            If chkAskVerificationToDeleteFood.Checked Then
                g_DBParameter.SetDBParameter("AskVerificationToDeleteFood", "1", False, False)
            Else
                g_DBParameter.SetDBParameter("AskVerificationToDeleteFood", "0", False, False)
            End If
        End If

        If chkAskVerificationToDeleteFood.Checked Then
            chkAskVerificationToDeleteFood.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 16, "Ask for Verification")
        Else
            chkAskVerificationToDeleteFood.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 17, "Don't Ask for Verification")
        End If
    End Sub

    Private Sub txtPOSNumber_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPOSNumber.Validated
        g_DBParameter.SetDBParameter("P.O.S.Number", Me.txtPOSNumber.Text, False, False)
    End Sub

    Private Sub txtCreditCardFee_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCreditCardFee.Validated
        g_DBParameter.SetDBParameter("CreditCardFee", Me.txtCreditCardFee.Text, False, False)
    End Sub

    Private Sub btnCloseTheDay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCloseTheDay.Click
        Try

            'verify user: only administrator can ask for password

            Dim odc As New BrabeLioDataContext(g_strConnectionString)
            Dim oUser As tUser = (From t As tUser In odc.tUsers Where t.ID = 1).FirstOrDefault()

            If (oUser Is Nothing = False) Then

                Dim oFrmPassword As New frmPasswordSelectUser

                If g_GetFieldText(oUser.sPassword, "").Length > 0 Then
                    oFrmPassword._PreselectPassword = g_GetFieldText(oUser.sPassword, "")
                Else
                    oFrmPassword._PreselectPassword = "9559"
                End If
                oFrmPassword.ShowDialog()

                If oFrmPassword._OK Then
                    Dim odlg As New frmDayClose
                    odlg.ShowDialog()
                End If
            End If


        Catch ex As Exception
            g_ErrorMessage("closing the day", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub chkOnAddingFood_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOnAddingFood.CheckedChanged
        'OnAddingFood_DoNotEditItem
        If Me.m_InitControls = False Then
            If chkOnAddingFood.Checked Then
                g_DBParameter.SetDBParameter("OnAddingFood_DoNotEditItem", "1", False, False)
                g_bOnAddingFood_DoNotEditItem = True
            Else
                g_DBParameter.SetDBParameter("OnAddingFood_DoNotEditItem", "0", False, False)
                g_bOnAddingFood_DoNotEditItem = False
            End If
        End If

        If chkOnAddingFood.Checked Then
            chkOnAddingFood.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 18, "Do NOT Edit the Item")
        Else
            chkOnAddingFood.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 1, "Always Edit the Item")
        End If
    End Sub

    Private Sub chkCheckForBundleDeals_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCheckForBundleDeals.CheckedChanged
        'OnAddingFood_CheckForBundleDeals
        If Me.m_InitControls = False Then
            If chkCheckForBundleDeals.Checked Then
                g_DBParameter.SetDBParameter("OnAddingFood_CheckForBundleDeals", "1", False, False)
                g_bOnAddingFood_CheckForBundleDeals = True
            Else
                g_DBParameter.SetDBParameter("OnAddingFood_CheckForBundleDeals", "0", False, False)
                g_bOnAddingFood_CheckForBundleDeals = False
            End If
        End If

        If chkCheckForBundleDeals.Checked Then
            chkCheckForBundleDeals.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 19, "Automatic Build Bundle Deals")
        Else
            chkCheckForBundleDeals.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 20, "Do NOT Check For Bundle Deals")
        End If
    End Sub

    Private Sub chkOnStartPreparingJumpToOrderList_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOnStartPreparingJumpToOrderList.CheckedChanged
        'OnStartPreparingJumpToOrderList = 1/0
        If Me.m_InitControls = False Then
            If chkOnStartPreparingJumpToOrderList.Checked Then
                g_DBParameter.SetDBParameter("OnStartPreparingJumpToOrderList", "1", False, False)
                g_bOnStartPreparingJumpToOrderList = True
            Else
                g_DBParameter.SetDBParameter("OnStartPreparingJumpToOrderList", "0", False, False)
                g_bOnStartPreparingJumpToOrderList = False
            End If
        End If

        If chkOnStartPreparingJumpToOrderList.Checked Then
            chkOnStartPreparingJumpToOrderList.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 31, "Jump To Order List")
        Else
            chkOnStartPreparingJumpToOrderList.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 32, "Stay in Order")
        End If
    End Sub

    Private Sub chkWhenSelectMaterialToppings_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWhenSelectMaterialToppings.CheckedChanged
        'WhenSelectMaterialToppings_UseMultiColumn
        If Me.m_InitControls = False Then
            If chkWhenSelectMaterialToppings.Checked Then
                g_DBParameter.SetDBParameter("WhenSelectMaterialToppings_UseMultiColumn", "1", False, False)
                g_bWhenSelectMaterialToppings_UseMultiColumn = True
            Else
                g_DBParameter.SetDBParameter("WhenSelectMaterialToppings_UseMultiColumn", "0", False, False)
                g_bWhenSelectMaterialToppings_UseMultiColumn = False
            End If
        End If

        If chkWhenSelectMaterialToppings.Checked Then
            chkWhenSelectMaterialToppings.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 2, "Use Multi Column UI")
        Else
            chkWhenSelectMaterialToppings.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 21, "Use Scroll List UI")
        End If
    End Sub

    Private Sub chkGroupItems_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGroupItems.CheckedChanged
        If Me.m_InitControls = False Then
            If chkGroupItems.Checked Then
                g_DBParameter.SetDBParameter("bAutoGroupItemPurchased", "1", False, False)
                g_bAutoGroupItemPurchased = True
            Else
                g_DBParameter.SetDBParameter("bAutoGroupItemPurchased", "0", False, False)
                g_bAutoGroupItemPurchased = False
            End If
            g_MessageProcessor._MainWindow.ucOneOrderControl._ReLoadOneOrder(True)
            g_MessageProcessor._MainWindow.ucOneOrderControl.Enabled = False
            g_MessageProcessor._MainWindow.ucOneOrderControl.Enabled = True
        End If

        If chkGroupItems.Checked Then
            chkGroupItems.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 3, " will Group Duplicate Items (slower)")
        Else
            chkGroupItems.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 22, " will Separate Duplicate Items (faster)")
        End If

    End Sub

    Private Sub chkReceiptHasAllOrderDetails_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReceiptHasAllOrderDetails.CheckedChanged
        If Me.m_InitControls = False Then
            If chkReceiptHasAllOrderDetails.Checked Then
                g_DBParameter.SetDBParameter("ReceiptHasAllOrderDetails", "1", False, False)
                g_bReceiptHasAllOrderDetails = True
            Else
                g_DBParameter.SetDBParameter("ReceiptHasAllOrderDetails", "0", False, False)
                g_bReceiptHasAllOrderDetails = False
            End If
        End If

        If chkReceiptHasAllOrderDetails.Checked Then
            chkReceiptHasAllOrderDetails.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 6, "Has All Order Details")
        Else
            chkReceiptHasAllOrderDetails.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 23, "Only Payment Information")
        End If
    End Sub

    Private Sub chkPrintReceiptHeader_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintReceiptHeader.CheckedChanged
        If Me.m_InitControls = False Then
            If chkPrintReceiptHeader.Checked Then
                g_DBParameter.SetDBParameter("PrintReceiptHeader", "1", False, False)
                g_bPrintReceiptHeader = True
            Else
                g_DBParameter.SetDBParameter("PrintReceiptHeader", "0", False, False)
                g_bPrintReceiptHeader = False
            End If
        End If

        If chkPrintReceiptHeader.Checked Then
            chkPrintReceiptHeader.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 34, "Print the Header")
        Else
            chkPrintReceiptHeader.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 24, "Do Not Print the Header")
        End If
    End Sub

    Private Sub chkQntyBeforeNameInReceipt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkQntyBeforeNameInReceipt.CheckedChanged
        If Me.m_InitControls = False Then
            If chkQntyBeforeNameInReceipt.Checked Then
                g_DBParameter.SetDBParameter("QntyBeforeNameInReceipt", "1", False, False)
                g_bQntyBeforeNameInReceipt = True
            Else
                g_DBParameter.SetDBParameter("QntyBeforeNameInReceipt", "0", False, False)
                g_bQntyBeforeNameInReceipt = False
            End If
        End If

        If chkQntyBeforeNameInReceipt.Checked Then
            chkQntyBeforeNameInReceipt.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 8, "Yes")
        Else
            chkQntyBeforeNameInReceipt.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 9, "No")
        End If
    End Sub

    Private Sub chkReprintTheOldFood_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReprintTheOldFood.CheckedChanged
        If Me.m_InitControls = False Then
            If chkReprintTheOldFood.Checked Then
                g_DBParameter.SetDBParameter("ReprintTheOldFood", "1", False, False)
                g_bReprintTheOldFood = True
            Else
                g_DBParameter.SetDBParameter("ReprintTheOldFood", "0", False, False)
                g_bReprintTheOldFood = False
            End If
        End If

        If chkReprintTheOldFood.Checked Then
            chkReprintTheOldFood.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 58, "Reprint the old food")
        Else
            chkReprintTheOldFood.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 57, "Don't reprint the old food")
        End If
    End Sub

    Private Sub chkPrintReceiptTipLine_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintReceiptTipLine.CheckedChanged
        If Me.m_InitControls = False Then
            If chkPrintReceiptTipLine.Checked Then
                g_DBParameter.SetDBParameter("PrintReceiptTipLine", "1", False, False)
                g_bPrintReceiptTipLine = True
            Else
                g_DBParameter.SetDBParameter("PrintReceiptTipLine", "0", False, False)
                g_bPrintReceiptTipLine = False
            End If
        End If

        If chkPrintReceiptTipLine.Checked Then
            chkPrintReceiptTipLine.Text = "Add Tip Line"
        Else
            chkPrintReceiptTipLine.Text = "Remove Tip Line"
        End If
    End Sub

    Private Sub chkPrintReceiptDetailTax_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintReceiptDetailTax.CheckedChanged
        If Me.m_InitControls = False Then
            If chkPrintReceiptDetailTax.Checked Then
                g_DBParameter.SetDBParameter("PrintReceiptDetailTax", "1", False, False)
                g_bPrintReceiptDetailTax = True
            Else
                g_DBParameter.SetDBParameter("PrintReceiptDetailTax", "0", False, False)
                g_bPrintReceiptDetailTax = False
            End If
        End If

        If chkPrintReceiptDetailTax.Checked Then
            chkPrintReceiptDetailTax.Text = "Print Tax Detail"
        Else
            chkPrintReceiptDetailTax.Text = "Print Tax Summary"
        End If
    End Sub

    Private Sub cmbPostCodeCountry_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPostCodeCountry.SelectedIndexChanged
        g_iPostCodeCountry = CType(cmbPostCodeCountry.SelectedIndex, enumPostCodeCountry)
        g_DBParameter.SetDBParameter("PostCodeCountry", g_iPostCodeCountry, False, False)

        ' Only a country the user picks turns POS mode off; while Setup opens the switch shows its setting.
        If Not m_InitControls AndAlso (g_iPostCodeCountry = enumPostCodeCountry.UK OrElse g_iPostCodeCountry = enumPostCodeCountry.UnKnown) Then
            If Me.chkPOSMode.Checked Then
                Me.chkPOSMode.Checked = False
            End If
        End If
        Me.EnableControls()
    End Sub

    Private Sub cmbMinimumOrder_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMinimumOrder.SelectedIndexChanged
        Try
            If Me.m_InitControls = False Then
                g_iMinimumOrderAction = CType(Me.cmbMinimumOrder.SelectedIndex, enumMinimumOrderAction)
                g_DBParameter.SetDBParameter("MinimumOrderAction", Integer.Parse(CType(g_iMinimumOrderAction, Integer)).ToString, False, False)

                g_DBParameter.SetDBParameter("WebParamDirty", "1", False, False)
            End If
        Catch ex As Exception
            g_ErrorMessage("saving the minimum order action", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub cmbLinkDeliveryFeeTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLinkDeliveryFeeTo.SelectedIndexChanged
        Try
            If Me.m_InitControls = False Then

                g_eLinkDeliveryFeeTo = CType(Me.cmbLinkDeliveryFeeTo.SelectedIndex, enumLinkDeliveryFeeType)
                g_DBParameter.SetDBParameter("LinkDeliveryFeeType", Integer.Parse(CType(g_eLinkDeliveryFeeTo, Integer)).ToString, False, False)

                g_DBParameter.SetDBParameter("WebParamDirty", "1", False, False)
            End If
        Catch ex As Exception
            g_ErrorMessage("saving the delivery fee link type", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub chkRestrictQtyAvailableProducts_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRestrictQtyAvailableProducts.CheckedChanged

        If Me.m_InitControls = False Then
            If chkRestrictQtyAvailableProducts.Checked Then
                g_DBParameter.SetDBParameter("RestrictQtyAvailableProducts", "1", False, False)
                g_bRestrictQtyAvailableProducts = True
            Else
                g_DBParameter.SetDBParameter("RestrictQtyAvailableProducts", "0", False, False)
                g_bRestrictQtyAvailableProducts = False
            End If
        End If

        If chkRestrictQtyAvailableProducts.Checked Then
            chkRestrictQtyAvailableProducts.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 35, "Can NOT be added")
        Else
            chkRestrictQtyAvailableProducts.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 36, "Can be added")
        End If

    End Sub

    Private Sub cmbUCCustomerControlFirstFocus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUCCustomerControlFirstFocus.SelectedIndexChanged
        g_UCCustomerControlFirstFocus = CType(Me.cmbUCCustomerControlFirstFocus.SelectedIndex, enumUCCustomerControlFirstFocus)
        g_DBParameter.SetDBParameter("UCCustomerControlFirstFocus", g_UCCustomerControlFirstFocus, False, False)
        Me.EnableControls()
    End Sub


    Private Sub chkAutoCreateNewStreet_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoCreateNewStreet.CheckedChanged

        If Me.m_InitControls = False Then
            If chkAutoCreateNewStreet.Checked Then
                g_DBParameter.SetDBParameter("bAutoCreateNewStreet", "1", False, False)
                g_bAutoCreateNewStreet = True
            Else
                g_DBParameter.SetDBParameter("bAutoCreateNewStreet", "0", False, False)
                g_bAutoCreateNewStreet = False
            End If
        End If

        If chkAutoCreateNewStreet.Checked Then
            chkAutoCreateNewStreet.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 8, "Yes")
        Else
            chkAutoCreateNewStreet.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 9, "No")
        End If
    End Sub

    Private Sub txtForbitOrderEditingMinutes_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtForbitOrderEditingMinutes.Validated
        Try
            'verify user: only administrator can ask for password

            If txtForbitOrderEditingMinutes.Value <> g_ForbitOrderEditingMinutes Then
                Dim odc As New BrabeLioDataContext(g_strConnectionString)
                Dim oUser As tUser = (From t As tUser In odc.tUsers Where t.ID = 1).FirstOrDefault()

                If (oUser Is Nothing = False) Then
                    Dim oFrmPassword As New frmPasswordSelectUser

                    If g_GetFieldText(oUser.sPassword, "").Length > 0 Then
                        oFrmPassword._PreselectPassword = g_GetFieldText(oUser.sPassword, "")
                    Else
                        oFrmPassword._PreselectPassword = "9559"
                    End If

                    oFrmPassword.ShowDialog()

                    If oFrmPassword._OK Then
                        g_DBParameter.SetDBParameter("ForbitOrderEditingMinutes", txtForbitOrderEditingMinutes.Text, False, False)

                        Try
                            g_ForbitOrderEditingMinutes = Convert.ToInt32(txtForbitOrderEditingMinutes.Value)
                        Catch ex As Exception
                        End Try
                    Else
                        txtForbitOrderEditingMinutes.Value = g_ForbitOrderEditingMinutes
                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("closing the day", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub chkOnNewOrderAskForType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOnNewOrderAskForType.CheckedChanged
        If Me.m_InitControls = False Then
            If chkOnNewOrderAskForType.Checked Then
                g_DBParameter.SetDBParameter("OnNewOrderAskForType", "1", False, False)
                g_bOnNewOrderAskForType = True
            Else
                g_DBParameter.SetDBParameter("OnNewOrderAskForType", "0", False, False)
                g_bOnNewOrderAskForType = False
            End If
        End If

        If chkOnNewOrderAskForType.Checked Then
            chkOnNewOrderAskForType.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 44, "Ask For Order Type")
        Else
            chkOnNewOrderAskForType.Text = g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 45, "Set the default type")
        End If
    End Sub

    Private Sub btnDefaultOrderType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefaultOrderType.Click
        Try
            Dim i_OrderTypeID As Decimal = 0

            Dim sResult As String = ""
            Dim odc As New BrabeLioDataContext(g_strConnectionString)
            g_DBParameter.GetDBParameter("DefaultOrderTypeID", sResult, "0", True, False)
            Try
                i_OrderTypeID = Decimal.Parse(sResult)
            Catch ex As Exception

            End Try

            Dim orders As IQueryable(Of tOrderType) = (From t As tOrderType In odc.tOrderTypes Where t.IsDeleted = False AndAlso t.ID <> g_OrderTypeID_WebDelivery AndAlso t.ID <> g_OrderTypeID_WebPickup)
            Dim dlg As New frmSelectOrderType(System.Windows.Forms.Cursor.Position, i_OrderTypeID)
            dlg._Init()

            For Each order As tOrderType In orders
                dlg._AddItem(order.ID, order.Descr, CType(order.iOrderDestination, enumOrderDestination), order.bPreselectGeneralCustomer, Nothing)
            Next

            dlg.ShowDialog()

            If dlg._OK Then
                i_OrderTypeID = dlg._OrderTypeID
                g_DBParameter.SetDBParameter("DefaultOrderTypeID", i_OrderTypeID.ToString(), True, False)
            End If

        Catch ex As Exception
            g_ErrorMessage("setting the default order type", ex.Message, "Attention", False)
        End Try
    End Sub

End Class
