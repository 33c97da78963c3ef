Partial Class frmSetup
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnFixToppingVariationLinks As System.Windows.Forms.Button
    Friend WithEvents chkCheckForBundleDeals As System.Windows.Forms.CheckBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents btnPostCode As System.Windows.Forms.Button
    Friend WithEvents lblSynchStatus As System.Windows.Forms.Label
    Friend WithEvents btnCatalogeGroup As System.Windows.Forms.Button
    Friend WithEvents txtWebsite As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents btnSynchAll As System.Windows.Forms.Button
    Friend WithEvents txtsecure_str1 As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents btnSecuritySynch As System.Windows.Forms.Button
    Friend WithEvents txtsecure_str9 As System.Windows.Forms.TextBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents txtsecure_str8 As System.Windows.Forms.TextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents txtsecure_str7 As System.Windows.Forms.TextBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents txtsecure_str6 As System.Windows.Forms.TextBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents txtsecure_str5 As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents txtsecure_str4 As System.Windows.Forms.TextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents txtsecure_str3 As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents txtsecure_str2 As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents txtws_securityphp As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents txtAllOrderButtonWidthPercent As System.Windows.Forms.NumericUpDown

    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents txtPrintReceiptCopiesOnStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPrintReceiptAfterStartPreparing As System.Windows.Forms.CheckBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents btnWebOrderViewer As System.Windows.Forms.Button
    Friend WithEvents btnCleanWebOrders As System.Windows.Forms.Button

    Friend WithEvents dtWebPageOpenTime As DateTimePicker
    Friend WithEvents Label69 As Label
    Friend WithEvents Label68 As Label
    Friend WithEvents dtWebPageCloseTime As DateTimePicker
    Friend WithEvents Label70 As Label
    Friend WithEvents chkWebPageOnOff As CheckBox
    Friend WithEvents btnAllAvailable As Button
    Friend WithEvents chkOnStartPreparingJumpToOrderList As CheckBox
    Friend WithEvents Label76 As Label
    Friend WithEvents tbWebSiteView As TabPage
    Friend WithEvents btnBackgroundImage As Button
    Friend WithEvents btnHeaderImg As Button
    Friend WithEvents cmbWeb2ndLanguage As ComboBox
    Friend WithEvents cmbWebDefaultLanguage As ComboBox
    Friend WithEvents txtWebPageDiscountMessage As TextBox
    Friend WithEvents Label73 As Label
    Friend WithEvents txtWebSiteDiscount As NumericUpDown
    Friend WithEvents Label75 As Label
    Friend WithEvents Label74 As Label
End Class
