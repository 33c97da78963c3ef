' Lets the user choose which payment methods (credit card, debit card, check, gift card) are
' accepted for sales and for refunds, and whether a card number is asked for. On load, each
' setting is read from g_DBParameter as a "0"/"1" string and used to set its tick box. Each box's
' CheckedChanged handler is then called directly so the box gets its label. While m_InitControls
' is True the handlers only relabel. Once loading ends, every tick change is written straight back
' to the stored parameter and mirrored into a matching global g_bPayment flag, so there is no
' separate save step.
Option Compare Text
Public Class frmPaymentTypes

    ''' <summary>
    ''' True while tick boxes are being filled from stored values, so the handlers skip all writes.
    ''' Setting Checked raises CheckedChanged, and without this guard loading would write every
    ''' value straight back. Starting at True also covers any CheckedChanged raised before Load
    ''' finishes.
    ''' </summary>
    Private m_InitControls As Boolean = True
    ''' <summary>
    ''' Identifies this form in the language tables. It stays 0 until Load looks it up, and every
    ''' handler passes it with a per-string index to get the tick box text.
    ''' </summary>
    Private m_LanguageFormID As Decimal = 0

#Region " Form Load "
    Private Sub frmPaymentTypes_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Receives each stored setting in turn and is compared against "1" right after each read,
        ' so it is reused rather than declared per setting.
        Dim l_Value As String = ""
        ' Must run before any handler is called below, because the handlers use this ID to fetch
        ' their labels.
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)

        g_cLanguage._ProcessForm(Me)

        ' Set explicitly before the reads so that none of the loads below can persist anything,
        ' whatever the field held before.
        m_InitControls = True

        ' The "0" passed here is what the box falls back to when nothing is stored. Only an exact
        ' "1" ticks the box; "0", any other value or a missing setting leaves it unticked.
        g_DBParameter.GetDBParameter("PaymentAllowCreditCard", l_Value, "0", False, False)
        chkCreditCard.Checked = l_Value = "1"
        ' Called directly because assigning the value the box already has raises no
        ' CheckedChanged. An unticked box set to False would otherwise keep its designer text. For
        ' example, a stored "0" changes nothing, and this call still sets the "Credit Card
        ' Disabled" label. The write inside the handler is skipped because m_InitControls is True.
        Call chkCreditCard_CheckedChanged(Me, Nothing)

        g_DBParameter.GetDBParameter("PaymentCreditCardAskNumber", l_Value, "0", False, False)
        chkPaymentCreditCardAskNumber.Checked = l_Value = "1"
        Call chkPaymentCreditCardAskNumber_CheckedChanged(Me, Nothing)

        g_DBParameter.GetDBParameter("PaymentAllowDebitCard", l_Value, "0", False, False)
        chkDebitCard.Checked = l_Value = "1"
        Call chkDebitCard_CheckedChanged(Me, Nothing)

        g_DBParameter.GetDBParameter("PaymentDebitCardAskNumber", l_Value, "0", False, False)
        chkPaymentDebitCardAskNumber.Checked = l_Value = "1"
        Call chkPaymentDebitCardAskNumber_CheckedChanged(Me, Nothing)

        g_DBParameter.GetDBParameter("PaymentAllowCheck", l_Value, "0", False, False)
        chkCheck.Checked = l_Value = "1"
        Call chkCheck_CheckedChanged(Me, Nothing)

        g_DBParameter.GetDBParameter("PaymentAllowGiftCard", l_Value, "0", False, False)
        chkGiftCard.Checked = l_Value = "1"
        Call chkGiftCard_CheckedChanged(Me, Nothing)

        '-- REFUNDS
        g_DBParameter.GetDBParameter("PaymentAllowCreditCardRefund", l_Value, "0", False, False)
        ' Refund settings use their own stored keys ending in Refund and their own global flags,
        ' so sale and refund permissions are independent. Each one is loaded by the same read,
        ' tick and relabel pattern.
        chkCreditCardRefund.Checked = (l_Value = "1")
        Call chkCreditCardRefund_CheckedChanged(Me, Nothing)

        g_DBParameter.GetDBParameter("PaymentCreditCardAskNumberRefund", l_Value, "0", False, False)
        chkPaymentCreditCardAskNumberRefund.Checked = l_Value = "1"
        Call chkPaymentCreditCardAskNumberRefund_CheckedChanged(Me, Nothing)

        g_DBParameter.GetDBParameter("PaymentAllowDebitCardRefund", l_Value, "0", False, False)
        chkDebitCardRefund.Checked = l_Value = "1"
        Call chkDebitCardRefund_CheckedChanged(Me, Nothing)

        g_DBParameter.GetDBParameter("PaymentDebitCardAskNumberRefund", l_Value, "0", False, False)
        chkPaymentDebitCardAskNumberRefund.Checked = l_Value = "1"
        Call chkPaymentDebitCardAskNumberRefund_CheckedChanged(Me, Nothing)

        g_DBParameter.GetDBParameter("PaymentAllowCheckRefund", l_Value, "0", False, False)
        chkCheckRefund.Checked = l_Value = "1"
        Call chkCheckRefund_CheckedChanged(Me, Nothing)

        g_DBParameter.GetDBParameter("PaymentAllowGiftCardRefund", l_Value, "0", False, False)
        chkGiftCardRefund.Checked = l_Value = "1"
        Call chkGiftCardRefund_CheckedChanged(Me, Nothing)

        ' When the post code country is Greece the refunds tab is removed. Its boxes are still
        ' loaded above, so the stored refund values and global flags stay as they were, but the
        ' user cannot change them from this form.
        If g_iPostCodeCountry = enumPostCodeCountry.Greece Then
            TabControl1.TabPages.Remove(tpRefunds)
        End If

        ' Cleared only after every box has been loaded. From here on, each tick change by the user
        ' is persisted immediately.
        m_InitControls = False

        g_SetIcon(Me)
    End Sub
#End Region

#Region " Payments Tickbox Events "

    ''' <summary>
    ''' When not loading, stores "1" or "0" and updates the global flag so other code sees the
    ''' change without rereading the database. The label is always refreshed, so the text shows the
    ''' current state. Strings 1 and 2 are the enabled and disabled wording, with the English text
    ''' used as the fallback.
    ''' </summary>
    Private Sub chkCreditCard_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCreditCard.CheckedChanged
        If Not m_InitControls Then
            If chkCreditCard.Checked Then
                g_DBParameter.SetDBParameter("PaymentAllowCreditCard", "1", False, False)
                g_bPaymentAllowCreditCard = True
            Else
                g_DBParameter.SetDBParameter("PaymentAllowCreditCard", "0", False, False)
                g_bPaymentAllowCreditCard = False
            End If
        End If
        If chkCreditCard.Checked Then
            chkCreditCard.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Credit Card Enabled")
        Else
            chkCreditCard.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Credit Card Disabled")
        End If
    End Sub
    ''' <summary>
    ''' Ask-number state is saved separately from whether credit cards are allowed at all. Strings 3
    ''' and 4 are generic card-number wording, shared with the debit and refund ask-number boxes.
    ''' </summary>
    Private Sub chkPaymentCreditCardAskNumber_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPaymentCreditCardAskNumber.CheckedChanged
        If Not m_InitControls Then
            If chkPaymentCreditCardAskNumber.Checked Then
                g_DBParameter.SetDBParameter("PaymentCreditCardAskNumber", "1", False, False)
                g_bPaymentCreditCardAskNumber = True
            Else
                g_DBParameter.SetDBParameter("PaymentCreditCardAskNumber", "0", False, False)
                g_bPaymentCreditCardAskNumber = False
            End If
        End If
        If chkPaymentCreditCardAskNumber.Checked Then
            chkPaymentCreditCardAskNumber.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Ask Card Number Enabled")
        Else
            chkPaymentCreditCardAskNumber.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Ask Card Number Disabled")
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the credit card ask-number box but under the debit keys, with the same
    ''' string indices 3 and 4, so both boxes read identically.
    ''' </summary>
    Private Sub chkPaymentDebitCardAskNumber_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPaymentDebitCardAskNumber.CheckedChanged
        If Not m_InitControls Then
            If chkPaymentDebitCardAskNumber.Checked Then
                g_DBParameter.SetDBParameter("PaymentDebitCardAskNumber", "1", False, False)
                g_bPaymentDebitCardAskNumber = True
            Else
                g_DBParameter.SetDBParameter("PaymentDebitCardAskNumber", "0", False, False)
                g_bPaymentDebitCardAskNumber = False
            End If
        End If
        If chkPaymentDebitCardAskNumber.Checked Then
            chkPaymentDebitCardAskNumber.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Ask Card Number Enabled")
        Else
            chkPaymentDebitCardAskNumber.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Ask Card Number Disabled")
        End If
    End Sub
    ''' <summary>
    ''' Persists and mirrors the allow-debit setting, with strings 5 and 6 as its enabled and
    ''' disabled labels.
    ''' </summary>
    Private Sub chkDebitCard_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDebitCard.CheckedChanged
        If Not m_InitControls Then
            If chkDebitCard.Checked Then
                g_DBParameter.SetDBParameter("PaymentAllowDebitCard", "1", False, False)
                g_bPaymentAllowDebitCard = True
            Else
                g_DBParameter.SetDBParameter("PaymentAllowDebitCard", "0", False, False)
                g_bPaymentAllowDebitCard = False
            End If
        End If
        If chkDebitCard.Checked Then
            chkDebitCard.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Debit Card Enabled")
        Else
            chkDebitCard.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Debit Card Disabled")
        End If
    End Sub
    ''' <summary>
    ''' Persists and mirrors whether checks are accepted, with strings 7 and 8 as labels.
    ''' </summary>
    Private Sub chkCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCheck.CheckedChanged
        If Not m_InitControls Then
            If chkCheck.Checked Then
                g_DBParameter.SetDBParameter("PaymentAllowCheck", "1", False, False)
                g_bPaymentAllowCheck = True
            Else
                g_DBParameter.SetDBParameter("PaymentAllowCheck", "0", False, False)
                g_bPaymentAllowCheck = False
            End If
        End If
        If chkCheck.Checked Then
            chkCheck.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "Check Enabled")
        Else
            chkCheck.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Check Disabled")
        End If
    End Sub
    ''' <summary>
    ''' Persists and mirrors whether gift cards are accepted, with strings 9 and 10 as labels.
    ''' </summary>
    Private Sub chkGiftCard_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGiftCard.CheckedChanged
        If Not m_InitControls Then
            If chkGiftCard.Checked Then
                g_DBParameter.SetDBParameter("PaymentAllowGiftCard", "1", False, False)
                g_bPaymentAllowGiftCard = True
            Else
                g_DBParameter.SetDBParameter("PaymentAllowGiftCard", "0", False, False)
                g_bPaymentAllowGiftCard = False
            End If
        End If
        If chkGiftCard.Checked Then
            chkGiftCard.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "Gift Card Enabled")
        Else
            chkGiftCard.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 10, "Gift Card Disabled")
        End If
    End Sub

#End Region

#Region " Refunds Tickbox Events "

    ''' <summary>
    ''' Reuses strings 1 and 2 from the sale box, so sale and refund boxes show identical wording
    ''' and only the tab tells them apart. It writes the separate Refund key and flag, so changing
    ''' it leaves the sale setting untouched.
    ''' </summary>
    Private Sub chkCreditCardRefund_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCreditCardRefund.CheckedChanged
        If Not m_InitControls Then
            If chkCreditCardRefund.Checked Then
                g_DBParameter.SetDBParameter("PaymentAllowCreditCardRefund", "1", False, False)
                g_bPaymentAllowCreditCardRefund = True
            Else
                g_DBParameter.SetDBParameter("PaymentAllowCreditCardRefund", "0", False, False)
                g_bPaymentAllowCreditCardRefund = False
            End If
        End If
        If chkCreditCardRefund.Checked Then
            chkCreditCardRefund.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Credit Card Enabled")
        Else
            chkCreditCardRefund.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Credit Card Disabled")
        End If
    End Sub
    ''' <summary>
    ''' Refund counterpart of the credit card ask-number box, stored under its own Refund key with
    ''' the shared strings 3 and 4.
    ''' </summary>
    Private Sub chkPaymentCreditCardAskNumberRefund_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPaymentCreditCardAskNumberRefund.CheckedChanged
        If Not m_InitControls Then
            If chkPaymentCreditCardAskNumberRefund.Checked Then
                g_DBParameter.SetDBParameter("PaymentCreditCardAskNumberRefund", "1", False, False)
                g_bPaymentCreditCardAskNumberRefund = True
            Else
                g_DBParameter.SetDBParameter("PaymentCreditCardAskNumberRefund", "0", False, False)
                g_bPaymentCreditCardAskNumberRefund = False
            End If
        End If
        If chkPaymentCreditCardAskNumberRefund.Checked Then
            chkPaymentCreditCardAskNumberRefund.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Ask Card Number Enabled")
        Else
            chkPaymentCreditCardAskNumberRefund.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Ask Card Number Disabled")
        End If
    End Sub
    ''' <summary>
    ''' Refund counterpart of the debit card ask-number box, again with strings 3 and 4.
    ''' </summary>
    Private Sub chkPaymentDebitCardAskNumberRefund_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPaymentDebitCardAskNumberRefund.CheckedChanged
        If Not m_InitControls Then
            If chkPaymentDebitCardAskNumberRefund.Checked Then
                g_DBParameter.SetDBParameter("PaymentDebitCardAskNumberRefund", "1", False, False)
                g_bPaymentDebitCardAskNumberRefund = True
            Else
                g_DBParameter.SetDBParameter("PaymentDebitCardAskNumberRefund", "0", False, False)
                g_bPaymentDebitCardAskNumberRefund = False
            End If
        End If
        If chkPaymentDebitCardAskNumberRefund.Checked Then
            chkPaymentDebitCardAskNumberRefund.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Ask Card Number Enabled")
        Else
            chkPaymentDebitCardAskNumberRefund.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Ask Card Number Disabled")
        End If
    End Sub
    ''' <summary>
    ''' Refund version of the debit card box, with strings 5 and 6 shared with the sale tab.
    ''' </summary>
    Private Sub chkDebitCardRefund_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDebitCardRefund.CheckedChanged
        If Not m_InitControls Then
            If chkDebitCardRefund.Checked Then
                g_DBParameter.SetDBParameter("PaymentAllowDebitCardRefund", "1", False, False)
                g_bPaymentAllowDebitCardRefund = True
            Else
                g_DBParameter.SetDBParameter("PaymentAllowDebitCardRefund", "0", False, False)
                g_bPaymentAllowDebitCardRefund = False
            End If
        End If
        If chkDebitCardRefund.Checked Then
            chkDebitCardRefund.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Debit Card Enabled")
        Else
            chkDebitCardRefund.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Debit Card Disabled")
        End If
    End Sub
    ''' <summary>
    ''' Refund version of the check box, with strings 7 and 8.
    ''' </summary>
    Private Sub chkCheckRefund_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCheckRefund.CheckedChanged
        If Not m_InitControls Then
            If chkCheckRefund.Checked Then
                g_DBParameter.SetDBParameter("PaymentAllowCheckRefund", "1", False, False)
                g_bPaymentAllowCheckRefund = True
            Else
                g_DBParameter.SetDBParameter("PaymentAllowCheckRefund", "0", False, False)
                g_bPaymentAllowCheckRefund = False
            End If
        End If
        If chkCheckRefund.Checked Then
            chkCheckRefund.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "Check Enabled")
        Else
            chkCheckRefund.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Check Disabled")
        End If
    End Sub
    ''' <summary>
    ''' Refund version of the gift card box, with strings 9 and 10.
    ''' </summary>
    Private Sub chkGiftCardRefund_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGiftCardRefund.CheckedChanged
        If Not m_InitControls Then
            If chkGiftCardRefund.Checked Then
                g_DBParameter.SetDBParameter("PaymentAllowGiftCardRefund", "1", False, False)
                g_bPaymentAllowGiftCardRefund = True
            Else
                g_DBParameter.SetDBParameter("PaymentAllowGiftCardRefund", "0", False, False)
                g_bPaymentAllowGiftCardRefund = False
            End If
        End If
        If chkGiftCardRefund.Checked Then
            chkGiftCardRefund.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "Gift Card Enabled")
        Else
            chkGiftCardRefund.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 10, "Gift Card Disabled")
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Only closes the form. Every change has already been stored by the tick handlers, so there is
    ''' nothing left to save or discard.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
