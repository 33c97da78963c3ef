' Fills the setup form's combo boxes with fixed choices, keeps three web checkboxes and their
' Yes/No captions in step with stored parameters, selects a combo entry by its text, centres the
' form, and enables controls by country and by the master catalog flag. The checkbox handlers
' write through g_DBParameter only while m_InitControls is false, so values loaded into the form
' are not written back. Captions and list texts come from g_cLanguage with English fallbacks.
' SelectValue can only find an entry once InitComboBoxes has filled the list. EnableControls reads
' g_iPostCodeCountry and g_CurrentApp_HasTheMasterCatalog.
Option Compare Text
Imports XTools
Partial Public Class frmSetup
    Inherits System.Windows.Forms.Form

#Region "Private varables"
#End Region

    ''' <summary>
    ''' After initialization, each toggle stores "1" or "0" under WebCartIsImage and sets
    ''' WebParamDirty to "1"; while m_InitControls is set, only the caption changes.
    ''' </summary>
    Private Sub chkWebCartIsImage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWebCartIsImage.CheckedChanged
        If Not m_InitControls Then
            If chkWebCartIsImage.Checked Then
                g_DBParameter.SetDBParameter("WebCartIsImage", "1", False, False)
            Else
                g_DBParameter.SetDBParameter("WebCartIsImage", "0", False, False)
            End If
            ' WebParamDirty gets "1" whether the box was checked or cleared, and all three web
            ' checkboxes raise this same flag.
            Call g_DBParameter.SetDBParameter("WebParamDirty", "1", False, False)

        End If
        ' The caption update sits outside the m_InitControls guard, so the text matches the
        ' checked state during loading as well; "Yes" and "No" are the fallbacks when the language
        ' lookup has no entry.
        If chkWebCartIsImage.Checked Then
            chkWebCartIsImage.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Yes")
        Else
            chkWebCartIsImage.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "No")
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the cart-image handler, for the WebImagesOnlyOnHomePage
    ''' parameter.
    ''' </summary>
    Private Sub chkWebImagesOnlyOnHomePage_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWebImagesOnlyOnHomePage.CheckedChanged
        If Not m_InitControls Then
            If chkWebImagesOnlyOnHomePage.Checked Then
                g_DBParameter.SetDBParameter("WebImagesOnlyOnHomePage", "1", False, False)
            Else
                g_DBParameter.SetDBParameter("WebImagesOnlyOnHomePage", "0", False, False)
            End If
            Call g_DBParameter.SetDBParameter("WebParamDirty", "1", False, False)
        End If
        If chkWebImagesOnlyOnHomePage.Checked Then
            chkWebImagesOnlyOnHomePage.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Yes")
        Else
            chkWebImagesOnlyOnHomePage.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "No")
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern again, for the WebHideUnavailableFoods parameter.
    ''' </summary>
    Private Sub chkWebHideUnavailableFoods_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWebHideUnavailableFoods.CheckedChanged
        If Not m_InitControls Then
            If chkWebHideUnavailableFoods.Checked Then
                g_DBParameter.SetDBParameter("WebHideUnavailableFoods", "1", False, False)
            Else
                g_DBParameter.SetDBParameter("WebHideUnavailableFoods", "0", False, False)
            End If
            Call g_DBParameter.SetDBParameter("WebParamDirty", "1", False, False)
        End If
        If chkWebHideUnavailableFoods.Checked Then
            chkWebHideUnavailableFoods.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Yes")
        Else
            chkWebHideUnavailableFoods.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "No")
        End If
    End Sub

    ''' <summary>
    ''' Only appends entries and never clears a list, so each combo holds a single set of choices
    ''' only if this runs once per form.
    ''' </summary>
    Private Sub InitComboBoxes()
        cmbParentButtonFont.Items.Add("Arial")
        cmbParentButtonFont.Items.Add("Arial Narrow")
        cmbParentButtonFont.Items.Add("Courier New")
        cmbParentButtonFont.Items.Add("Times New Roman")
        cmbParentButtonFont.Items.Add("Microsoft Sans Serif")

        cmbChildButtonFont.Items.Add("Arial")
        cmbChildButtonFont.Items.Add("Arial Narrow")
        cmbChildButtonFont.Items.Add("Courier New")
        cmbChildButtonFont.Items.Add("Times New Roman")
        cmbChildButtonFont.Items.Add("Microsoft Sans Serif")

        ' Parent sizes run from 7 to 24 (18 entries) while child sizes stop at 20 (14 entries);
        ' the all-order and selected-order size lists below repeat that split.
        cmbParentButtonSize.Items.Add("7")
        cmbParentButtonSize.Items.Add("8")
        cmbParentButtonSize.Items.Add("9")
        cmbParentButtonSize.Items.Add("10")
        cmbParentButtonSize.Items.Add("11")
        cmbParentButtonSize.Items.Add("12")
        cmbParentButtonSize.Items.Add("13")
        cmbParentButtonSize.Items.Add("14")
        cmbParentButtonSize.Items.Add("15")
        cmbParentButtonSize.Items.Add("16")
        cmbParentButtonSize.Items.Add("17")
        cmbParentButtonSize.Items.Add("18")
        cmbParentButtonSize.Items.Add("19")
        cmbParentButtonSize.Items.Add("20")
        cmbParentButtonSize.Items.Add("21")
        cmbParentButtonSize.Items.Add("22")
        cmbParentButtonSize.Items.Add("23")
        cmbParentButtonSize.Items.Add("24")

        cmbChildButtonSize.Items.Add("7")
        cmbChildButtonSize.Items.Add("8")
        cmbChildButtonSize.Items.Add("9")
        cmbChildButtonSize.Items.Add("10")
        cmbChildButtonSize.Items.Add("11")
        cmbChildButtonSize.Items.Add("12")
        cmbChildButtonSize.Items.Add("13")
        cmbChildButtonSize.Items.Add("14")
        cmbChildButtonSize.Items.Add("15")
        cmbChildButtonSize.Items.Add("16")
        cmbChildButtonSize.Items.Add("17")
        cmbChildButtonSize.Items.Add("18")
        cmbChildButtonSize.Items.Add("19")
        cmbChildButtonSize.Items.Add("20")

        cmbAllOrderFont.Items.Add("Arial")
        cmbAllOrderFont.Items.Add("Arial Narrow")
        cmbAllOrderFont.Items.Add("Courier New")
        cmbAllOrderFont.Items.Add("Times New Roman")
        cmbAllOrderFont.Items.Add("Microsoft Sans Serif")

        cmbSelectedOrderFont.Items.Add("Arial")
        cmbSelectedOrderFont.Items.Add("Arial Narrow")
        cmbSelectedOrderFont.Items.Add("Courier New")
        cmbSelectedOrderFont.Items.Add("Times New Roman")
        cmbSelectedOrderFont.Items.Add("Microsoft Sans Serif")

        cmbAllOrderFontSize.Items.Add("7")
        cmbAllOrderFontSize.Items.Add("8")
        cmbAllOrderFontSize.Items.Add("9")
        cmbAllOrderFontSize.Items.Add("10")
        cmbAllOrderFontSize.Items.Add("11")
        cmbAllOrderFontSize.Items.Add("12")
        cmbAllOrderFontSize.Items.Add("13")
        cmbAllOrderFontSize.Items.Add("14")
        cmbAllOrderFontSize.Items.Add("15")
        cmbAllOrderFontSize.Items.Add("16")
        cmbAllOrderFontSize.Items.Add("17")
        cmbAllOrderFontSize.Items.Add("18")
        cmbAllOrderFontSize.Items.Add("19")
        cmbAllOrderFontSize.Items.Add("20")
        cmbAllOrderFontSize.Items.Add("21")
        cmbAllOrderFontSize.Items.Add("22")
        cmbAllOrderFontSize.Items.Add("23")
        cmbAllOrderFontSize.Items.Add("24")

        cmbSelectedOrderFontSize.Items.Add("7")
        cmbSelectedOrderFontSize.Items.Add("8")
        cmbSelectedOrderFontSize.Items.Add("9")
        cmbSelectedOrderFontSize.Items.Add("10")
        cmbSelectedOrderFontSize.Items.Add("11")
        cmbSelectedOrderFontSize.Items.Add("12")
        cmbSelectedOrderFontSize.Items.Add("13")
        cmbSelectedOrderFontSize.Items.Add("14")
        cmbSelectedOrderFontSize.Items.Add("15")
        cmbSelectedOrderFontSize.Items.Add("16")
        cmbSelectedOrderFontSize.Items.Add("17")
        cmbSelectedOrderFontSize.Items.Add("18")
        cmbSelectedOrderFontSize.Items.Add("19")
        cmbSelectedOrderFontSize.Items.Add("20")

        Dim iArrayIndex As Integer
        Dim cmb As ComboBox
        Dim i As Integer

        Try
            ' Finds cmbReceiptLine1 to cmbReceiptLine6 by name inside GroupBox2 and gives each the
            ' sizes 7 to 22 (16 entries). If a name is missing, the lookup yields Nothing and Add
            ' throws. The Catch then reports through g_ErrorMessage, and the later receipt combos
            ' stay empty while the rest of the method still runs.
            For iArrayIndex = 1 To 6
                cmb = CType(GroupBox2.Controls("cmbReceiptLine" + iArrayIndex.ToString), ComboBox)
                For i = 7 To 22
                    cmb.Items.Add(i.ToString)
                Next
            Next
        Catch ex As Exception
            g_ErrorMessage("initializing setup form", ex.Message, "Attention", False)
        End Try

        ' "Unknown" sits at index 0, ahead of the three named countries.
        cmbPostCodeCountry.Items.Add("Unknown")
        cmbPostCodeCountry.Items.Add("UK")
        cmbPostCodeCountry.Items.Add("Greece")
        cmbPostCodeCountry.Items.Add("USA")

        cmbUCCustomerControlFirstFocus.Items.Add("Phone")
        cmbUCCustomerControlFirstFocus.Items.Add("Full Name")
        cmbUCCustomerControlFirstFocus.Items.Add("Address")

        ' Both web language lists start with a blank entry at index 0, followed by eleven names.
        ' Each name is obtained by turning index i into a two-character country name and that into
        ' a language name, so list position i matches language index i for i from 1 to 11.
        cmbWebDefaultLanguage.Items.Add("  ")
        cmbWeb2ndLanguage.Items.Add("  ")
        For i = 1 To 11
            cmbWebDefaultLanguage.Items.Add(g_cLanguage._GetLanguageName_From_2CharStringCountryName(g_cLanguage._Get2CharStringCountryName_From_IntegerIndex(i)))
            cmbWeb2ndLanguage.Items.Add(g_cLanguage._GetLanguageName_From_2CharStringCountryName(g_cLanguage._Get2CharStringCountryName_From_IntegerIndex(i)))
        Next

        ' A single-space entry at index 0 stands before the currency codes.
        cmbCurrency.Items.Add(" ")
        cmbCurrency.Items.Add("AUD")
        cmbCurrency.Items.Add("BRL")
        cmbCurrency.Items.Add("CAD")
        cmbCurrency.Items.Add("CZK")
        cmbCurrency.Items.Add("DKK")
        cmbCurrency.Items.Add("EUR")
        cmbCurrency.Items.Add("HKD")
        cmbCurrency.Items.Add("HUF")
        cmbCurrency.Items.Add("ILS")
        cmbCurrency.Items.Add("JPY")
        cmbCurrency.Items.Add("MYR")
        cmbCurrency.Items.Add("MXN")
        cmbCurrency.Items.Add("NOK")
        cmbCurrency.Items.Add("NZD")
        cmbCurrency.Items.Add("PHP")
        cmbCurrency.Items.Add("PLN")
        cmbCurrency.Items.Add("GBP")
        cmbCurrency.Items.Add("RUB")
        cmbCurrency.Items.Add("SGD")
        cmbCurrency.Items.Add("SEK")
        cmbCurrency.Items.Add("CHF")
        cmbCurrency.Items.Add("TWD")
        cmbCurrency.Items.Add("THB")
        cmbCurrency.Items.Add("USD")

        ' The visible text depends on the current language, so only the positions 0 to 2 are the
        ' same across languages.
        cmbMinimumOrder.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 38, "Do Nothing"))                    'Do Nothing 
        cmbMinimumOrder.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 39, "Auto Apply Fees (Internet)"))    'Auto Apply Fees (Internet)
        cmbMinimumOrder.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 40, "Stop Process"))                  'Stop Process

        ' These captions are also translated, so the positions 0 to 2 are what stays fixed.
        cmbLinkDeliveryFeeTo.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 41, "per Street"))               '"per Street"
        cmbLinkDeliveryFeeTo.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 42, "per Postal Code"))          '"per Postal Code"
        cmbLinkDeliveryFeeTo.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 43, "per Area"))                 '"per Area"
    End Sub

    ''' <summary>
    ''' Scans the items in order and selects the first whose text equals sValue; under Option
    ''' Compare Text that = ignores case. If nothing matches, SelectedIndex is left as it was. Each
    ''' item is cast to String, which the lists built by InitComboBoxes satisfy.
    ''' </summary>
    Private Sub SelectValue(ByVal Cmb As ComboBox, ByVal sValue As String)
        Dim i As Integer
        Dim tmp As String

        For i = 0 To Cmb.Items.Count - 1
            tmp = CType(Cmb.Items.Item(i), String)
            If tmp = sValue Then
                Cmb.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Centres the form in the primary screen's working area. For example, with a 1920×1040 area at
    ''' the origin and an 800×600 form, Left = 960 − 400 = 560 and Top = 520 − 300 = 220. The /
    ''' operator yields Double and CInt rounds halves to even, so a half of 400.5 gives 559.5, which
    ''' becomes 560.
    ''' </summary>
    Private Sub FixPosition()
        Dim intScreenWidth As Integer
        Dim intScreenHeight As Integer

        intScreenWidth = Screen.PrimaryScreen.WorkingArea.Width
        intScreenHeight = Screen.PrimaryScreen.WorkingArea.Height

        ' With Manual set, the Left and Top assigned below decide where the form appears.
        Me.StartPosition = FormStartPosition.Manual
        Me.Left = CInt(Screen.PrimaryScreen.WorkingArea.Left + ((intScreenWidth / 2) - (Me.Width / 2)))
        Me.Top = CInt(Screen.PrimaryScreen.WorkingArea.Top + ((intScreenHeight / 2) - (Me.Height / 2)))

    End Sub

    Private Sub EnableControls()

        ' The tip line, detailed tax and supplier options are enabled only for USA. In every other
        ' country they are disabled, and the supplier button is also hidden (shown again for USA).
        If g_iPostCodeCountry = enumPostCodeCountry.USA Then
            chkPrintReceiptTipLine.Enabled = True
            chkPrintReceiptDetailTax.Enabled = True
            btnSupplier.Enabled = True
            btnSupplier.Visible = True
            btnPaymentTypes.Enabled = True
            btnMoneyType.Enabled = True
        Else
            chkPrintReceiptTipLine.Enabled = False
            chkPrintReceiptDetailTax.Enabled = False
            btnSupplier.Enabled = False
            ' For every non-USA country both arms of these If expressions give True, so the
            ' payment type and money type buttons stay enabled and visible just as they are for
            ' USA.
            btnPaymentTypes.Enabled = If(g_iPostCodeCountry = enumPostCodeCountry.Greece, True, True)
            btnMoneyType.Enabled = If(g_iPostCodeCountry = enumPostCodeCountry.Greece, True, True)
            btnSupplier.Visible = False
            btnPaymentTypes.Visible = If(g_iPostCodeCountry = enumPostCodeCountry.Greece, True, True)
            btnMoneyType.Visible = If(g_iPostCodeCountry = enumPostCodeCountry.Greece, True, True)
        End If

        ' When g_CurrentApp_HasTheMasterCatalog is False, the catalog, lookup-table, synch and
        ' web-order controls below are disabled but left visible.
        chkCatalogEditMode.Enabled = g_CurrentApp_HasTheMasterCatalog

        btnMaterial.Enabled = g_CurrentApp_HasTheMasterCatalog
        btnMetric.Enabled = g_CurrentApp_HasTheMasterCatalog
        btnArea.Enabled = g_CurrentApp_HasTheMasterCatalog
        btnPostCode.Enabled = g_CurrentApp_HasTheMasterCatalog
        btnVariation.Enabled = g_CurrentApp_HasTheMasterCatalog
        btnCatalogeGroup.Enabled = g_CurrentApp_HasTheMasterCatalog
        btnDeliveryFee.Enabled = g_CurrentApp_HasTheMasterCatalog

        btnSynch.Enabled = g_CurrentApp_HasTheMasterCatalog
        btnSynchAll.Enabled = g_CurrentApp_HasTheMasterCatalog
        btnCleanWebOrders.Enabled = g_CurrentApp_HasTheMasterCatalog

    End Sub

End Class
