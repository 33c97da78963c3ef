Option Compare Text

Partial Public Class frmSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the web shop's options and its nine security strings from their settings, without
    ''' writing them back (m_InitControls is held True meanwhile); frmSetup_Load calls it. Most are
    ''' stored under their control's name without its prefix.
    ''' </summary>
    Private Sub frmSetup_LoadWeb(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bInitControls As Boolean = m_InitControls
        Dim sValue As String = ""
        m_InitControls = True
        chkWebPageOnOff.Checked = g_bWebPageOnOff
        For Each chk As CheckBox In New CheckBox() {chkAllowPickupFromWebsite, chkWebUsePaypal, chkWebPaypalLiveAccount, chkWebSmallOrderNumber}
            g_DBParameter.GetDBParameter(chk.Name.Substring(3), sValue, "0", False, False)
            chk.Checked = sValue = "1"
        Next
        For Each ctl As Control In WebTextControls()
            If TypeOf ctl Is NumericUpDown Then
                g_DBParameter.GetDBParameter(ctl.Name.Substring(3), sValue, CType(ctl, NumericUpDown).Value.ToString(Globalization.CultureInfo.InvariantCulture), False, False)
                CType(ctl, NumericUpDown).Value = CDec(Val(sValue))
            Else
                g_DBParameter.GetDBParameter(ctl.Name.Substring(3), sValue, "", False, False)
                ctl.Text = sValue
            End If
        Next
        ' The hours default as the store's own ones do; no discount end date is set until one is picked.
        Dim aPickers() As DateTimePicker = {dtWebPageOpenTime, dtWebPageCloseTime, dtDiscountEndDate}
        Dim aDefaults() As String = {"08:00", "20:00", ""}
        For i As Integer = 0 To aPickers.Length - 1
            g_DBParameter.GetDBParameter(aPickers(i).Name.Substring(2), sValue, aDefaults(i), False, False)
            If sValue.Length > 0 Then aPickers(i).Value = Date.ParseExact(sValue, DateFormatOf(aPickers(i)), Globalization.CultureInfo.InvariantCulture)
        Next
        g_DBParameter.GetDBParameter("Currency", sValue, "", False, False)
        SelectValue(cmbCurrency, sValue)
        g_DBParameter.GetDBParameter("WebLanguage1", sValue, "", False, False)
        cmbWebDefaultLanguage.SelectedIndex = g_cLanguage._GetIntegerIndex_From_2CharStringCountryName(sValue)
        g_DBParameter.GetDBParameter("WebLanguage2", sValue, "", False, False)
        cmbWeb2ndLanguage.SelectedIndex = g_cLanguage._GetIntegerIndex_From_2CharStringCountryName(sValue)
        g_DBParameter.GetDBParameter("WebCartIsImage", sValue, "0", False, False)
        chkWebCartIsImage.Checked = sValue = "1"
        g_DBParameter.GetDBParameter("WebImagesOnlyOnHomePage", sValue, "0", False, False)
        chkWebImagesOnlyOnHomePage.Checked = sValue = "1"
        g_DBParameter.GetDBParameter("WebHideUnavailableFoods", sValue, "0", False, False)
        chkWebHideUnavailableFoods.Checked = sValue = "1"
        For iCount As Integer = 1 To 9
            g_DBParameter.GetDBParameter("secure_str" & iCount.ToString, sValue, "", False, False)
            tbWebPage.Controls("txtsecure_str" & iCount.ToString).Text = sValue
        Next
        m_InitControls = bInitControls
    End Sub

    ''' <summary>
    ''' The web shop on or off (WebPageOnOff): while off, the main window fetches no web orders and
    ''' stock and availability are not sent.
    ''' </summary>
    Private Sub chkWebPageOnOff_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWebPageOnOff.CheckedChanged
        If Not m_InitControls Then
            g_bWebPageOnOff = chkWebPageOnOff.Checked
            g_DBParameter.SetDBParameter("WebPageOnOff", If(g_bWebPageOnOff, "1", "0"), False, False)
            g_DBParameter.SetDBParameter("WebParamDirty", "1", False, False)
        End If
        If chkWebPageOnOff.Checked Then
            chkWebPageOnOff.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 28, "Works from Open to Close Time")
        Else
            chkWebPageOnOff.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 29, "OFF")
        End If
    End Sub

    ''' <summary>
    ''' The web shop's text and number boxes; each is stored under its name without "txt".
    ''' </summary>
    Private Function WebTextControls() As Control()
        Return New Control() {txtWebsite, txtWebTimeZone, txtWebSiteDiscount, txtWebPageDiscountMessage, txtWebStoreLatitude, txtWebStoreLongitude,
                              txtWebPaypalMerchantID, txtWebSMTPEmail, txtWebSMTPUserName, txtWebSMTPPassword, txtWebSMTPOutgoingServer,
                              txtWebSMTPServerPort, txtWebSMTPSecurityTlsSsl, txtWebOrderNumberStep, txtWebOrderNumberLength}
    End Function

    ''' <summary>
    ''' The opening hours are stored as HH:mm (as the store's own ones are), the discount's end as a
    ''' date.
    ''' </summary>
    Private Function DateFormatOf(ByVal dt As DateTimePicker) As String
        Return If(dt Is dtDiscountEndDate, "yyyy-MM-dd", "HH:mm")
    End Function

    ''' <summary>
    ''' Stores a web text or number box under its name without "txt" when the user leaves it, and
    ''' marks the web settings for the next Synch.
    ''' </summary>
    Private Sub txtWeb_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWebsite.Validated, txtWebTimeZone.Validated, txtWebSiteDiscount.Validated,
                                                                                            txtWebPageDiscountMessage.Validated, txtWebStoreLatitude.Validated, txtWebStoreLongitude.Validated,
                                                                                            txtWebPaypalMerchantID.Validated, txtWebSMTPEmail.Validated, txtWebSMTPUserName.Validated,
                                                                                            txtWebSMTPPassword.Validated, txtWebSMTPOutgoingServer.Validated, txtWebSMTPServerPort.Validated,
                                                                                            txtWebSMTPSecurityTlsSsl.Validated, txtWebOrderNumberStep.Validated, txtWebOrderNumberLength.Validated
        Dim ctl As Control = CType(sender, Control)
        Dim sValue As String = ctl.Text.Trim
        If TypeOf ctl Is NumericUpDown Then sValue = CType(ctl, NumericUpDown).Value.ToString(Globalization.CultureInfo.InvariantCulture)
        g_DBParameter.SetDBParameter(ctl.Name.Substring(3), sValue, False, False)
        g_DBParameter.SetDBParameter("WebParamDirty", "1", False, False)
    End Sub

    ''' <summary>
    ''' The web shop's switches (pickup, PayPal and its live account, small order numbers), stored
    ''' under their names without "chk" with their Yes/No caption, as the Web Site View switches are.
    ''' </summary>
    Private Sub chkWeb_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllowPickupFromWebsite.CheckedChanged, chkWebUsePaypal.CheckedChanged,
                                                                                                chkWebPaypalLiveAccount.CheckedChanged, chkWebSmallOrderNumber.CheckedChanged
        Dim chk As CheckBox = CType(sender, CheckBox)
        Dim bValue As Boolean
        SaveSwitch(chk, chk.Name.Substring(3), bValue)
        If Not m_InitControls Then g_DBParameter.SetDBParameter("WebParamDirty", "1", False, False)
    End Sub

    ''' <summary>
    ''' The web shop's opening hours (WebPageOpenTime, WebPageCloseTime) and the end of its discount
    ''' (DiscountEndDate).
    ''' </summary>
    Private Sub dtWeb_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtWebPageOpenTime.ValueChanged, dtWebPageCloseTime.ValueChanged, dtDiscountEndDate.ValueChanged
        If Not m_InitControls Then
            Dim dt As DateTimePicker = CType(sender, DateTimePicker)
            g_DBParameter.SetDBParameter(dt.Name.Substring(2), dt.Value.ToString(DateFormatOf(dt), Globalization.CultureInfo.InvariantCulture), False, False)
            g_DBParameter.SetDBParameter("WebParamDirty", "1", False, False)
        End If
    End Sub

    ''' <summary>
    ''' The PayPal currency (Currency) and the web shop's two languages, stored as their two-letter
    ''' codes in WebLanguage1 (the default) and WebLanguage2, where the web language forms read them;
    ''' the blank first entry stores none.
    ''' </summary>
    Private Sub cmbWeb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCurrency.SelectedIndexChanged, cmbWebDefaultLanguage.SelectedIndexChanged,
                                                                                                     cmbWeb2ndLanguage.SelectedIndexChanged
        If Not m_InitControls Then
            If sender Is cmbCurrency Then
                g_DBParameter.SetDBParameter("Currency", cmbCurrency.Text.Trim, False, False)
            Else
                g_DBParameter.SetDBParameter(If(sender Is cmbWebDefaultLanguage, "WebLanguage1", "WebLanguage2"),
                                             g_cLanguage._Get2CharStringCountryName_From_IntegerIndex(CType(sender, ComboBox).SelectedIndex), False, False)
            End If
            g_DBParameter.SetDBParameter("WebParamDirty", "1", False, False)
        End If
    End Sub

    ''' <summary>
    ''' The web shop's background image and home page icon: a picture file chosen as the header
    ''' images are, sent to the web shop (set_picture) as background.jpg (type 2) or
    ''' homepage_icon.jpg (type 3).
    ''' </summary>
    Private Sub btnWebImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackgroundImage.Click, btnHomePageIcon.Click
        Dim locOpenFile As New OpenFileDialog
        locOpenFile.Filter = "jpg files (*.jpg)|*.jpg"
        locOpenFile.RestoreDirectory = True
        If locOpenFile.ShowDialog() = DialogResult.OK Then
            Try
                If sender Is btnBackgroundImage Then
                    Call New clsSynch()._SetImage(locOpenFile.FileName, "background.jpg", 2)
                Else
                    Call New clsSynch()._SetImage(locOpenFile.FileName, "homepage_icon.jpg", 3)
                End If
            Catch ex As Exception
                g_ErrorMessage("sending the image", ex.Message, "Attention", False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Setup Current Application and Web Store: this store's number and name in the web shop, the
    ''' master catalogue, its own opening hours and the FTP place of the central catalogue.
    ''' </summary>
    Private Sub btnCurrAppAndStore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCurrAppAndStore.Click
        Dim frm As New frmSetupWebStore
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The six header images of the web shop.
    ''' </summary>
    Private Sub btnHeaderImg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHeaderImg.Click
        Dim frm As New frmWebHeaderImages
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The items of the web shop's footer; they reach the shop with the next Synch.
    ''' </summary>
    Private Sub btnFooterLines_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFooterLines.Click
        Dim frm As New frmWebFooterItem
        frm.ShowDialog()
    End Sub

End Class
