Option Compare Text

Partial Public Class frmSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the web shop's switches and its nine security strings from their settings, without
    ''' writing them back (m_InitControls is held True meanwhile).
    ''' </summary>
    Private Sub frmSetup_LoadWeb(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim bInitControls As Boolean = m_InitControls
        Dim sValue As String = ""
        m_InitControls = True
        chkWebPageOnOff.Checked = g_bWebPageOnOff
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
