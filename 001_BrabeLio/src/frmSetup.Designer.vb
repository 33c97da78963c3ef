Partial Class frmSetup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetup))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.cmbPrinter = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkPrintAfterStartPreparing = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cmbUCCustomerControlFirstFocus = New System.Windows.Forms.ComboBox()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.txtPOSNumber = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.chkbSortByFoodGroup = New System.Windows.Forms.CheckBox()
        Me.chkForFoodsWith0Value = New System.Windows.Forms.CheckBox()
        Me.chkRestrictQtyAvailableProducts = New System.Windows.Forms.CheckBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.chkOnStartPreparingJumpToOrderList = New System.Windows.Forms.CheckBox()
        Me.txtCreditCardFee = New System.Windows.Forms.NumericUpDown()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.lblbSortByFoodHGroup = New System.Windows.Forms.Label()
        Me.btnCloseTheDay = New System.Windows.Forms.Button()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.chkAskVerificationToDeleteFood = New System.Windows.Forms.CheckBox()
        Me.chkAutoCreateNewStreet = New System.Windows.Forms.CheckBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cmbMinimumOrder = New System.Windows.Forms.ComboBox()
        Me.cmbLinkDeliveryFeeTo = New System.Windows.Forms.ComboBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.chkOnTextBoxesPopKeyboard = New System.Windows.Forms.CheckBox()
        Me.chkAcceptPayment_FinalizeOrder = New System.Windows.Forms.CheckBox()
        Me.chkAfterOrderAccept_NoEdit_Total = New System.Windows.Forms.CheckBox()
        Me.chkAfterOrderAccept_NoEdit = New System.Windows.Forms.CheckBox()
        Me.chkOnNewOrderAskForType = New System.Windows.Forms.CheckBox()
        Me.btnDefaultOrderType = New System.Windows.Forms.Button()
        Me.txtForbitOrderEditingMinutes = New System.Windows.Forms.NumericUpDown()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.lblOnNewOrderAskForType = New System.Windows.Forms.Label()
        Me.chkPOSMode = New System.Windows.Forms.CheckBox()
        Me.cmbPostCodeCountry = New System.Windows.Forms.ComboBox()
        Me.chkCheckForBundleDeals = New System.Windows.Forms.CheckBox()
        Me.chkPreventDuplicatePhones = New System.Windows.Forms.CheckBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.chkOnAddingFood = New System.Windows.Forms.CheckBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.chkWhenSelectMaterialToppings = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.chkGroupItems = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtAllOrderButtonWidthPercent = New System.Windows.Forms.NumericUpDown()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtAllOrderButtonHeight = New System.Windows.Forms.NumericUpDown()
        Me.txtOrderButtonHeight = New System.Windows.Forms.NumericUpDown()
        Me.txtOrderButtonWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.chkSelectedOrderFontBold = New System.Windows.Forms.CheckBox()
        Me.chkAllOrderFontBold = New System.Windows.Forms.CheckBox()
        Me.cmbSelectedOrderFontSize = New System.Windows.Forms.ComboBox()
        Me.btnOrderButtonApplySize = New System.Windows.Forms.Button()
        Me.cmbAllOrderFontSize = New System.Windows.Forms.ComboBox()
        Me.cmbSelectedOrderFont = New System.Windows.Forms.ComboBox()
        Me.cmbAllOrderFont = New System.Windows.Forms.ComboBox()
        Me.btnApplyOrderFont = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtParHeight = New System.Windows.Forms.NumericUpDown()
        Me.txtChildHeight = New System.Windows.Forms.NumericUpDown()
        Me.txtChildWidth = New System.Windows.Forms.NumericUpDown()
        Me.txtParWidth = New System.Windows.Forms.NumericUpDown()
        Me.chkChildButtonFontBold = New System.Windows.Forms.CheckBox()
        Me.chkParentButtonFontBold = New System.Windows.Forms.CheckBox()
        Me.cmbChildButtonSize = New System.Windows.Forms.ComboBox()
        Me.cmbParentButtonSize = New System.Windows.Forms.ComboBox()
        Me.cmbChildButtonFont = New System.Windows.Forms.ComboBox()
        Me.cmbParentButtonFont = New System.Windows.Forms.ComboBox()
        Me.btnApplyFont = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cmbCashRegisterBrand = New System.Windows.Forms.ComboBox()
        Me.btnClearReceipts = New System.Windows.Forms.Button()
        Me.txtPrintReceiptCopiesOnStart = New System.Windows.Forms.NumericUpDown()
        Me.txtDefaultPrintLayout = New System.Windows.Forms.NumericUpDown()
        Me.txtPrintOrderCopies = New System.Windows.Forms.NumericUpDown()
        Me.txtPrintReceiptCopies = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtReceiptLine6 = New System.Windows.Forms.TextBox()
        Me.txtReceiptLine5 = New System.Windows.Forms.TextBox()
        Me.txtReceiptLine4 = New System.Windows.Forms.TextBox()
        Me.txtReceiptLine3 = New System.Windows.Forms.TextBox()
        Me.txtReceiptLine2 = New System.Windows.Forms.TextBox()
        Me.txtReceiptLine1 = New System.Windows.Forms.TextBox()
        Me.chkReceiptLineBold6 = New System.Windows.Forms.CheckBox()
        Me.chkReceiptLineBold4 = New System.Windows.Forms.CheckBox()
        Me.chkReceiptLineBold2 = New System.Windows.Forms.CheckBox()
        Me.chkReceiptLineBold5 = New System.Windows.Forms.CheckBox()
        Me.chkReceiptLineBold3 = New System.Windows.Forms.CheckBox()
        Me.cmbReceiptLine6 = New System.Windows.Forms.ComboBox()
        Me.cmbReceiptLine4 = New System.Windows.Forms.ComboBox()
        Me.chkReceiptLineBold1 = New System.Windows.Forms.CheckBox()
        Me.cmbReceiptLine5 = New System.Windows.Forms.ComboBox()
        Me.cmbReceiptLine3 = New System.Windows.Forms.ComboBox()
        Me.cmbReceiptLine2 = New System.Windows.Forms.ComboBox()
        Me.cmbReceiptLine1 = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtsRegisterMachinePrintingFolder = New System.Windows.Forms.TextBox()
        Me.chkPrintReceiptDetailTax = New System.Windows.Forms.CheckBox()
        Me.chkPrintReceiptTipLine = New System.Windows.Forms.CheckBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.chkPrintReceiptHeader = New System.Windows.Forms.CheckBox()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.chkReceiptHasAllOrderDetails = New System.Windows.Forms.CheckBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.chkPrintReceiptAfterStartPreparing = New System.Windows.Forms.CheckBox()
        Me.chkPrintAfterOutForDelivery = New System.Windows.Forms.CheckBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.chkQntyBeforeNameInReceipt = New System.Windows.Forms.CheckBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.grbOrderTypeCustomDescr = New System.Windows.Forms.GroupBox()
        Me.txtOrderTypeCustom3 = New System.Windows.Forms.TextBox()
        Me.lblOrderTypeCustom3 = New System.Windows.Forms.Label()
        Me.txtOrderTypeCustom2 = New System.Windows.Forms.TextBox()
        Me.txtOrderTypeCustom1 = New System.Windows.Forms.TextBox()
        Me.lblOrderTypeCustom2 = New System.Windows.Forms.Label()
        Me.lblOrderTypeCustom1 = New System.Windows.Forms.Label()
        Me.chkKeepHistoricalData = New System.Windows.Forms.CheckBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtBackupPath = New System.Windows.Forms.TextBox()
        Me.btnSQL = New System.Windows.Forms.Button()
        Me.btnSQLSelect = New System.Windows.Forms.Button()
        Me.btnOrderType = New System.Windows.Forms.Button()
        Me.btnPaymentTypes = New System.Windows.Forms.Button()
        Me.btnGiftCards = New System.Windows.Forms.Button()
        Me.btnSupplier = New System.Windows.Forms.Button()
        Me.btnTable = New System.Windows.Forms.Button()
        Me.btnMoneyType = New System.Windows.Forms.Button()
        Me.btnTaxType = New System.Windows.Forms.Button()
        Me.btnTaxTable = New System.Windows.Forms.Button()
        Me.btnUser = New System.Windows.Forms.Button()
        Me.btnFixToppingVariationLinksWizard = New System.Windows.Forms.Button()
        Me.btnFixToppingVariationLinks = New System.Windows.Forms.Button()
        Me.btnDuplicateCustomers = New System.Windows.Forms.Button()
        Me.btnCustomer = New System.Windows.Forms.Button()
        Me.btnOrders = New System.Windows.Forms.Button()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.btnArea = New System.Windows.Forms.Button()
        Me.btnStreet = New System.Windows.Forms.Button()
        Me.btnPostCode = New System.Windows.Forms.Button()
        Me.btnCatalogeGroup = New System.Windows.Forms.Button()
        Me.btnDeliveryFee = New System.Windows.Forms.Button()
        Me.btnVariation = New System.Windows.Forms.Button()
        Me.btnMetric = New System.Windows.Forms.Button()
        Me.btnMaterial = New System.Windows.Forms.Button()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.btnDetectModems = New System.Windows.Forms.Button()
        Me.txtModemDiag = New System.Windows.Forms.TextBox()
        Me.txtPrinter1CommPort4 = New System.Windows.Forms.NumericUpDown()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtPrinter1CommPort3 = New System.Windows.Forms.NumericUpDown()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtModemCommand3 = New System.Windows.Forms.TextBox()
        Me.txtModemCommand2 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtModemCommand1 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtPrinter1CommPort2 = New System.Windows.Forms.NumericUpDown()
        Me.txtPrinter1CommPort = New System.Windows.Forms.NumericUpDown()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.tbWebPage = New System.Windows.Forms.TabPage()
        Me.chkLog = New System.Windows.Forms.CheckBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.chkWebPageOnOff = New System.Windows.Forms.CheckBox()
        Me.dtWebPageCloseTime = New System.Windows.Forms.DateTimePicker()
        Me.dtWebPageOpenTime = New System.Windows.Forms.DateTimePicker()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.btnSecuritySynch = New System.Windows.Forms.Button()
        Me.txtws_securityphp = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txtsecure_str9 = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.txtsecure_str8 = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.txtsecure_str7 = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.txtsecure_str6 = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtsecure_str5 = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtsecure_str4 = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtsecure_str3 = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.txtsecure_str2 = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtsecure_str1 = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.txtWebTimeZone = New System.Windows.Forms.TextBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.txtWebsite = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.lblSynchStatus = New System.Windows.Forms.Label()
        Me.btnSynchAll = New System.Windows.Forms.Button()
        Me.btnWebOrderViewer = New System.Windows.Forms.Button()
        Me.btnRunUpdate = New System.Windows.Forms.Button()
        Me.btnAllAvailable = New System.Windows.Forms.Button()
        Me.btnCleanWebOrders = New System.Windows.Forms.Button()
        Me.btnCurrAppAndStore = New System.Windows.Forms.Button()
        Me.btnSynch = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.txtWebOrderNumberLength = New System.Windows.Forms.NumericUpDown()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.txtWebOrderNumberStep = New System.Windows.Forms.NumericUpDown()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.chkWebSmallOrderNumber = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtWebSMTPEmail = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtWebSMTPSecurityTlsSsl = New System.Windows.Forms.TextBox()
        Me.txtWebSMTPServerPort = New System.Windows.Forms.TextBox()
        Me.txtWebSMTPOutgoingServer = New System.Windows.Forms.TextBox()
        Me.txtWebSMTPPassword = New System.Windows.Forms.TextBox()
        Me.txtWebSMTPUserName = New System.Windows.Forms.TextBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.cmbCurrency = New System.Windows.Forms.ComboBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.chkWebPaypalLiveAccount = New System.Windows.Forms.CheckBox()
        Me.chkWebUsePaypal = New System.Windows.Forms.CheckBox()
        Me.txtWebPaypalMerchantID = New System.Windows.Forms.TextBox()
        Me.tbWebSiteView = New System.Windows.Forms.TabPage()
        Me.txtWebStoreLongitude = New System.Windows.Forms.TextBox()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.txtWebStoreLatitude = New System.Windows.Forms.TextBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.chkWebHideUnavailableFoods = New System.Windows.Forms.CheckBox()
        Me.chkWebImagesOnlyOnHomePage = New System.Windows.Forms.CheckBox()
        Me.chkWebCartIsImage = New System.Windows.Forms.CheckBox()
        Me.chkAllowPickupFromWebsite = New System.Windows.Forms.CheckBox()
        Me.chkWebEnterStreetAsText = New System.Windows.Forms.CheckBox()
        Me.dtDiscountEndDate = New System.Windows.Forms.DateTimePicker()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.btnFooterLines = New System.Windows.Forms.Button()
        Me.btnHomePageIcon = New System.Windows.Forms.Button()
        Me.btnBackgroundImage = New System.Windows.Forms.Button()
        Me.btnHeaderImg = New System.Windows.Forms.Button()
        Me.cmbWeb2ndLanguage = New System.Windows.Forms.ComboBox()
        Me.cmbWebDefaultLanguage = New System.Windows.Forms.ComboBox()
        Me.txtWebPageDiscountMessage = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.txtWebSiteDiscount = New System.Windows.Forms.NumericUpDown()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.chkCatalogEditMode = New System.Windows.Forms.CheckBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.chkReprintTheOldFood = New System.Windows.Forms.CheckBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.txtPOSNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCreditCardFee, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        CType(Me.txtForbitOrderEditingMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.txtAllOrderButtonWidthPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAllOrderButtonHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrderButtonHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrderButtonWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.txtParHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtChildHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtChildWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtParWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.txtPrintReceiptCopiesOnStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDefaultPrintLayout, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrintOrderCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrintReceiptCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.grbOrderTypeCustomDescr.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.txtPrinter1CommPort4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrinter1CommPort3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrinter1CommPort2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrinter1CommPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbWebPage.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.txtWebOrderNumberLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWebOrderNumberStep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.tbWebSiteView.SuspendLayout()
        CType(Me.txtWebSiteDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label1.Location = New System.Drawing.Point(3, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(242, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Parent Button Width"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label2.Location = New System.Drawing.Point(3, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(242, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Parent Button Height"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label3.Location = New System.Drawing.Point(383, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(278, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Child Button Width"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label4.Location = New System.Drawing.Point(383, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(278, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Child Button Height"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnApply
        '
        Me.btnApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnApply.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.btnApply.Image = CType(resources.GetObject("btnApply.Image"), System.Drawing.Image)
        Me.btnApply.Location = New System.Drawing.Point(770, 28)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(163, 76)
        Me.btnApply.TabIndex = 8
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(763, 514)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(206, 45)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'cmbPrinter
        '
        Me.cmbPrinter.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbPrinter.FormattingEnabled = True
        Me.cmbPrinter.Location = New System.Drawing.Point(643, 240)
        Me.cmbPrinter.Name = "cmbPrinter"
        Me.cmbPrinter.Size = New System.Drawing.Size(299, 26)
        Me.cmbPrinter.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label5.Location = New System.Drawing.Point(639, 215)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(164, 20)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Default Printer"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkPrintAfterStartPreparing
        '
        Me.chkPrintAfterStartPreparing.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPrintAfterStartPreparing.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkPrintAfterStartPreparing.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkPrintAfterStartPreparing.Location = New System.Drawing.Point(190, 209)
        Me.chkPrintAfterStartPreparing.Name = "chkPrintAfterStartPreparing"
        Me.chkPrintAfterStartPreparing.Size = New System.Drawing.Size(345, 36)
        Me.chkPrintAfterStartPreparing.TabIndex = 5
        Me.chkPrintAfterStartPreparing.Text = "Print Order"
        Me.chkPrintAfterStartPreparing.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 217)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(175, 20)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "On Start Preparing"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.tbWebPage)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.tbWebSiteView)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(3, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(966, 513)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Location = New System.Drawing.Point(4, 33)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(958, 476)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cmbUCCustomerControlFirstFocus)
        Me.GroupBox6.Controls.Add(Me.Label112)
        Me.GroupBox6.Controls.Add(Me.txtPOSNumber)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.lblVersion)
        Me.GroupBox6.Controls.Add(Me.chkbSortByFoodGroup)
        Me.GroupBox6.Controls.Add(Me.chkForFoodsWith0Value)
        Me.GroupBox6.Controls.Add(Me.chkRestrictQtyAvailableProducts)
        Me.GroupBox6.Controls.Add(Me.Label37)
        Me.GroupBox6.Controls.Add(Me.chkOnStartPreparingJumpToOrderList)
        Me.GroupBox6.Controls.Add(Me.txtCreditCardFee)
        Me.GroupBox6.Controls.Add(Me.Label76)
        Me.GroupBox6.Controls.Add(Me.GroupBox1)
        Me.GroupBox6.Controls.Add(Me.lblbSortByFoodHGroup)
        Me.GroupBox6.Controls.Add(Me.btnCloseTheDay)
        Me.GroupBox6.Controls.Add(Me.Label84)
        Me.GroupBox6.Controls.Add(Me.Label20)
        Me.GroupBox6.Controls.Add(Me.Label90)
        Me.GroupBox6.Controls.Add(Me.chkAskVerificationToDeleteFood)
        Me.GroupBox6.Controls.Add(Me.chkAutoCreateNewStreet)
        Me.GroupBox6.Controls.Add(Me.Label53)
        Me.GroupBox6.Controls.Add(Me.Label38)
        Me.GroupBox6.Controls.Add(Me.cmbMinimumOrder)
        Me.GroupBox6.Controls.Add(Me.cmbLinkDeliveryFeeTo)
        Me.GroupBox6.Controls.Add(Me.Label92)
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox6.Location = New System.Drawing.Point(13, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(939, 473)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "General"
        '
        'cmbUCCustomerControlFirstFocus
        '
        Me.cmbUCCustomerControlFirstFocus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUCCustomerControlFirstFocus.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbUCCustomerControlFirstFocus.FormattingEnabled = True
        Me.cmbUCCustomerControlFirstFocus.Location = New System.Drawing.Point(359, 348)
        Me.cmbUCCustomerControlFirstFocus.Name = "cmbUCCustomerControlFirstFocus"
        Me.cmbUCCustomerControlFirstFocus.Size = New System.Drawing.Size(342, 33)
        Me.cmbUCCustomerControlFirstFocus.TabIndex = 20
        '
        'Label112
        '
        Me.Label112.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label112.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label112.Location = New System.Drawing.Point(-2, 348)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(347, 33)
        Me.Label112.TabIndex = 19
        Me.Label112.Text = "Customer Form First Focus"
        Me.Label112.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPOSNumber
        '
        Me.txtPOSNumber.BackColor = System.Drawing.Color.White
        Me.txtPOSNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtPOSNumber.ForeColor = System.Drawing.Color.Black
        Me.txtPOSNumber.Location = New System.Drawing.Point(196, 437)
        Me.txtPOSNumber.Name = "txtPOSNumber"
        Me.txtPOSNumber.Size = New System.Drawing.Size(108, 31)
        Me.txtPOSNumber.TabIndex = 17
        Me.txtPOSNumber.Visible = False
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label15.Location = New System.Drawing.Point(8, 437)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(182, 31)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "P.O.S. Number"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label15.Visible = False
        '
        'lblVersion
        '
        Me.lblVersion.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVersion.Location = New System.Drawing.Point(703, 390)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(230, 78)
        Me.lblVersion.TabIndex = 3
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkbSortByFoodGroup
        '
        Me.chkbSortByFoodGroup.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkbSortByFoodGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkbSortByFoodGroup.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkbSortByFoodGroup.Location = New System.Drawing.Point(359, 309)
        Me.chkbSortByFoodGroup.Name = "chkbSortByFoodGroup"
        Me.chkbSortByFoodGroup.Size = New System.Drawing.Size(342, 36)
        Me.chkbSortByFoodGroup.TabIndex = 17
        Me.chkbSortByFoodGroup.Text = "YES"
        Me.chkbSortByFoodGroup.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkbSortByFoodGroup.UseVisualStyleBackColor = True
        '
        'chkForFoodsWith0Value
        '
        Me.chkForFoodsWith0Value.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkForFoodsWith0Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkForFoodsWith0Value.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkForFoodsWith0Value.Location = New System.Drawing.Point(359, 271)
        Me.chkForFoodsWith0Value.Name = "chkForFoodsWith0Value"
        Me.chkForFoodsWith0Value.Size = New System.Drawing.Size(342, 36)
        Me.chkForFoodsWith0Value.TabIndex = 17
        Me.chkForFoodsWith0Value.Text = "YES"
        Me.chkForFoodsWith0Value.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkForFoodsWith0Value.UseVisualStyleBackColor = True
        '
        'chkRestrictQtyAvailableProducts
        '
        Me.chkRestrictQtyAvailableProducts.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkRestrictQtyAvailableProducts.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkRestrictQtyAvailableProducts.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkRestrictQtyAvailableProducts.Location = New System.Drawing.Point(359, 118)
        Me.chkRestrictQtyAvailableProducts.Name = "chkRestrictQtyAvailableProducts"
        Me.chkRestrictQtyAvailableProducts.Size = New System.Drawing.Size(342, 36)
        Me.chkRestrictQtyAvailableProducts.TabIndex = 17
        Me.chkRestrictQtyAvailableProducts.Text = "YES"
        Me.chkRestrictQtyAvailableProducts.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkRestrictQtyAvailableProducts.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(-2, 234)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(347, 31)
        Me.Label37.TabIndex = 2
        Me.Label37.Text = "Credit Card Fee"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkOnStartPreparingJumpToOrderList
        '
        Me.chkOnStartPreparingJumpToOrderList.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkOnStartPreparingJumpToOrderList.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkOnStartPreparingJumpToOrderList.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkOnStartPreparingJumpToOrderList.Location = New System.Drawing.Point(359, 76)
        Me.chkOnStartPreparingJumpToOrderList.Name = "chkOnStartPreparingJumpToOrderList"
        Me.chkOnStartPreparingJumpToOrderList.Size = New System.Drawing.Size(342, 36)
        Me.chkOnStartPreparingJumpToOrderList.TabIndex = 13
        Me.chkOnStartPreparingJumpToOrderList.Text = "YES"
        Me.chkOnStartPreparingJumpToOrderList.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkOnStartPreparingJumpToOrderList.UseVisualStyleBackColor = True
        '
        'txtCreditCardFee
        '
        Me.txtCreditCardFee.BackColor = System.Drawing.Color.White
        Me.txtCreditCardFee.DecimalPlaces = 2
        Me.txtCreditCardFee.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtCreditCardFee.ForeColor = System.Drawing.Color.Black
        Me.txtCreditCardFee.Location = New System.Drawing.Point(359, 234)
        Me.txtCreditCardFee.Name = "txtCreditCardFee"
        Me.txtCreditCardFee.Size = New System.Drawing.Size(108, 31)
        Me.txtCreditCardFee.TabIndex = 3
        '
        'Label76
        '
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label76.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label76.Location = New System.Drawing.Point(39, 76)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(306, 36)
        Me.Label76.TabIndex = 12
        Me.Label76.Text = "On Start Preparing"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button33)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button32)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button31)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Button34)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button35)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button36)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Location = New System.Drawing.Point(723, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(210, 300)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Backround Colour"
        '
        'Button33
        '
        Me.Button33.BackColor = System.Drawing.Color.LightSteelBlue
        Me.Button33.Location = New System.Drawing.Point(6, 138)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(59, 45)
        Me.Button33.TabIndex = 6
        Me.Button33.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(136, 30)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(59, 45)
        Me.Button4.TabIndex = 2
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(136, 84)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(59, 45)
        Me.Button32.TabIndex = 5
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(6, 30)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(59, 45)
        Me.Button3.TabIndex = 0
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(71, 84)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(59, 45)
        Me.Button31.TabIndex = 4
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(71, 138)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(59, 45)
        Me.Button2.TabIndex = 7
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(6, 84)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(59, 45)
        Me.Button1.TabIndex = 3
        '
        'Button34
        '
        Me.Button34.Location = New System.Drawing.Point(136, 192)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(59, 45)
        Me.Button34.TabIndex = 11
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(71, 30)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(59, 45)
        Me.Button5.TabIndex = 1
        '
        'Button35
        '
        Me.Button35.Location = New System.Drawing.Point(6, 246)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(59, 45)
        Me.Button35.TabIndex = 12
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(136, 138)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(59, 45)
        Me.Button6.TabIndex = 8
        '
        'Button36
        '
        Me.Button36.Location = New System.Drawing.Point(71, 246)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(59, 45)
        Me.Button36.TabIndex = 13
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(6, 192)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(59, 45)
        Me.Button7.TabIndex = 9
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(71, 192)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(59, 45)
        Me.Button8.TabIndex = 10
        '
        'lblbSortByFoodHGroup
        '
        Me.lblbSortByFoodHGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblbSortByFoodHGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblbSortByFoodHGroup.Location = New System.Drawing.Point(39, 309)
        Me.lblbSortByFoodHGroup.Name = "lblbSortByFoodHGroup"
        Me.lblbSortByFoodHGroup.Size = New System.Drawing.Size(306, 36)
        Me.lblbSortByFoodHGroup.TabIndex = 16
        Me.lblbSortByFoodHGroup.Text = "Sort By Food Group"
        Me.lblbSortByFoodHGroup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCloseTheDay
        '
        Me.btnCloseTheDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCloseTheDay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCloseTheDay.Location = New System.Drawing.Point(703, 322)
        Me.btnCloseTheDay.Name = "btnCloseTheDay"
        Me.btnCloseTheDay.Size = New System.Drawing.Size(230, 68)
        Me.btnCloseTheDay.TabIndex = 2
        Me.btnCloseTheDay.Text = "Close the Day"
        Me.btnCloseTheDay.UseVisualStyleBackColor = True
        '
        'Label84
        '
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label84.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label84.Location = New System.Drawing.Point(39, 271)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(306, 36)
        Me.Label84.TabIndex = 16
        Me.Label84.Text = "For Foods With 0 Value"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label20.Location = New System.Drawing.Point(672, 236)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(70, 41)
        Me.Label20.TabIndex = 15
        Me.Label20.Text = "When Delete a Food"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label20.Visible = False
        '
        'Label90
        '
        Me.Label90.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label90.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label90.Location = New System.Drawing.Point(39, 118)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(306, 36)
        Me.Label90.TabIndex = 16
        Me.Label90.Text = "Products with Quantity Availability"
        Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkAskVerificationToDeleteFood
        '
        Me.chkAskVerificationToDeleteFood.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAskVerificationToDeleteFood.Checked = True
        Me.chkAskVerificationToDeleteFood.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAskVerificationToDeleteFood.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkAskVerificationToDeleteFood.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkAskVerificationToDeleteFood.Location = New System.Drawing.Point(700, 237)
        Me.chkAskVerificationToDeleteFood.Name = "chkAskVerificationToDeleteFood"
        Me.chkAskVerificationToDeleteFood.Size = New System.Drawing.Size(42, 36)
        Me.chkAskVerificationToDeleteFood.TabIndex = 14
        Me.chkAskVerificationToDeleteFood.Text = "Go in Edit Mode"
        Me.chkAskVerificationToDeleteFood.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAskVerificationToDeleteFood.UseVisualStyleBackColor = True
        Me.chkAskVerificationToDeleteFood.Visible = False
        '
        'chkAutoCreateNewStreet
        '
        Me.chkAutoCreateNewStreet.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAutoCreateNewStreet.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkAutoCreateNewStreet.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkAutoCreateNewStreet.Location = New System.Drawing.Point(359, 34)
        Me.chkAutoCreateNewStreet.Name = "chkAutoCreateNewStreet"
        Me.chkAutoCreateNewStreet.Size = New System.Drawing.Size(206, 36)
        Me.chkAutoCreateNewStreet.TabIndex = 11
        Me.chkAutoCreateNewStreet.Text = "YES"
        Me.chkAutoCreateNewStreet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAutoCreateNewStreet.UseVisualStyleBackColor = True
        '
        'Label53
        '
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label53.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label53.Location = New System.Drawing.Point(6, 25)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(347, 55)
        Me.Label53.TabIndex = 10
        Me.Label53.Text = "Auto Create New Street"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label38
        '
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(43, 160)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(300, 33)
        Me.Label38.TabIndex = 14
        Me.Label38.Text = "Delivery Fees Are "
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbMinimumOrder
        '
        Me.cmbMinimumOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMinimumOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbMinimumOrder.FormattingEnabled = True
        Me.cmbMinimumOrder.Location = New System.Drawing.Point(359, 197)
        Me.cmbMinimumOrder.Name = "cmbMinimumOrder"
        Me.cmbMinimumOrder.Size = New System.Drawing.Size(342, 32)
        Me.cmbMinimumOrder.TabIndex = 15
        '
        'cmbLinkDeliveryFeeTo
        '
        Me.cmbLinkDeliveryFeeTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLinkDeliveryFeeTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbLinkDeliveryFeeTo.FormattingEnabled = True
        Me.cmbLinkDeliveryFeeTo.Location = New System.Drawing.Point(359, 160)
        Me.cmbLinkDeliveryFeeTo.Name = "cmbLinkDeliveryFeeTo"
        Me.cmbLinkDeliveryFeeTo.Size = New System.Drawing.Size(342, 33)
        Me.cmbLinkDeliveryFeeTo.TabIndex = 15
        '
        'Label92
        '
        Me.Label92.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label92.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label92.Location = New System.Drawing.Point(43, 197)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(300, 33)
        Me.Label92.TabIndex = 14
        Me.Label92.Text = "When Minimum Order"
        Me.Label92.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Label108)
        Me.TabPage7.Controls.Add(Me.Label107)
        Me.TabPage7.Controls.Add(Me.chkOnTextBoxesPopKeyboard)
        Me.TabPage7.Controls.Add(Me.chkAcceptPayment_FinalizeOrder)
        Me.TabPage7.Controls.Add(Me.chkAfterOrderAccept_NoEdit_Total)
        Me.TabPage7.Controls.Add(Me.chkAfterOrderAccept_NoEdit)
        Me.TabPage7.Controls.Add(Me.chkOnNewOrderAskForType)
        Me.TabPage7.Controls.Add(Me.btnDefaultOrderType)
        Me.TabPage7.Controls.Add(Me.txtForbitOrderEditingMinutes)
        Me.TabPage7.Controls.Add(Me.Label95)
        Me.TabPage7.Controls.Add(Me.Label77)
        Me.TabPage7.Controls.Add(Me.Label94)
        Me.TabPage7.Controls.Add(Me.lblOnNewOrderAskForType)
        Me.TabPage7.Controls.Add(Me.chkPOSMode)
        Me.TabPage7.Controls.Add(Me.cmbPostCodeCountry)
        Me.TabPage7.Controls.Add(Me.chkCheckForBundleDeals)
        Me.TabPage7.Controls.Add(Me.chkPreventDuplicatePhones)
        Me.TabPage7.Controls.Add(Me.Label40)
        Me.TabPage7.Controls.Add(Me.Label48)
        Me.TabPage7.Controls.Add(Me.chkOnAddingFood)
        Me.TabPage7.Controls.Add(Me.Label39)
        Me.TabPage7.Controls.Add(Me.chkWhenSelectMaterialToppings)
        Me.TabPage7.Controls.Add(Me.Label7)
        Me.TabPage7.Controls.Add(Me.Label54)
        Me.TabPage7.Controls.Add(Me.Label43)
        Me.TabPage7.Controls.Add(Me.chkGroupItems)
        Me.TabPage7.Location = New System.Drawing.Point(4, 33)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(958, 476)
        Me.TabPage7.TabIndex = 8
        Me.TabPage7.Text = "General 2"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Label108
        '
        Me.Label108.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label108.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label108.Location = New System.Drawing.Point(11, 409)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(347, 41)
        Me.Label108.TabIndex = 21
        Me.Label108.Text = "Pop Keyboard"
        Me.Label108.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label107
        '
        Me.Label107.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label107.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label107.Location = New System.Drawing.Point(11, 372)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(347, 41)
        Me.Label107.TabIndex = 21
        Me.Label107.Text = "When Accept Payment, Inside Store"
        Me.Label107.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkOnTextBoxesPopKeyboard
        '
        Me.chkOnTextBoxesPopKeyboard.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkOnTextBoxesPopKeyboard.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkOnTextBoxesPopKeyboard.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkOnTextBoxesPopKeyboard.Location = New System.Drawing.Point(372, 411)
        Me.chkOnTextBoxesPopKeyboard.Name = "chkOnTextBoxesPopKeyboard"
        Me.chkOnTextBoxesPopKeyboard.Size = New System.Drawing.Size(357, 36)
        Me.chkOnTextBoxesPopKeyboard.TabIndex = 22
        Me.chkOnTextBoxesPopKeyboard.Text = "YES"
        Me.chkOnTextBoxesPopKeyboard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkOnTextBoxesPopKeyboard.UseVisualStyleBackColor = True
        '
        'chkAcceptPayment_FinalizeOrder
        '
        Me.chkAcceptPayment_FinalizeOrder.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAcceptPayment_FinalizeOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkAcceptPayment_FinalizeOrder.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkAcceptPayment_FinalizeOrder.Location = New System.Drawing.Point(372, 374)
        Me.chkAcceptPayment_FinalizeOrder.Name = "chkAcceptPayment_FinalizeOrder"
        Me.chkAcceptPayment_FinalizeOrder.Size = New System.Drawing.Size(357, 36)
        Me.chkAcceptPayment_FinalizeOrder.TabIndex = 22
        Me.chkAcceptPayment_FinalizeOrder.Text = "YES"
        Me.chkAcceptPayment_FinalizeOrder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAcceptPayment_FinalizeOrder.UseVisualStyleBackColor = True
        '
        'chkAfterOrderAccept_NoEdit_Total
        '
        Me.chkAfterOrderAccept_NoEdit_Total.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAfterOrderAccept_NoEdit_Total.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkAfterOrderAccept_NoEdit_Total.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkAfterOrderAccept_NoEdit_Total.Location = New System.Drawing.Point(735, 302)
        Me.chkAfterOrderAccept_NoEdit_Total.Name = "chkAfterOrderAccept_NoEdit_Total"
        Me.chkAfterOrderAccept_NoEdit_Total.Size = New System.Drawing.Size(216, 36)
        Me.chkAfterOrderAccept_NoEdit_Total.TabIndex = 20
        Me.chkAfterOrderAccept_NoEdit_Total.Text = "YES"
        Me.chkAfterOrderAccept_NoEdit_Total.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAfterOrderAccept_NoEdit_Total.UseVisualStyleBackColor = True
        '
        'chkAfterOrderAccept_NoEdit
        '
        Me.chkAfterOrderAccept_NoEdit.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAfterOrderAccept_NoEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkAfterOrderAccept_NoEdit.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkAfterOrderAccept_NoEdit.Location = New System.Drawing.Point(372, 302)
        Me.chkAfterOrderAccept_NoEdit.Name = "chkAfterOrderAccept_NoEdit"
        Me.chkAfterOrderAccept_NoEdit.Size = New System.Drawing.Size(357, 36)
        Me.chkAfterOrderAccept_NoEdit.TabIndex = 20
        Me.chkAfterOrderAccept_NoEdit.Text = "YES"
        Me.chkAfterOrderAccept_NoEdit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAfterOrderAccept_NoEdit.UseVisualStyleBackColor = True
        '
        'chkOnNewOrderAskForType
        '
        Me.chkOnNewOrderAskForType.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkOnNewOrderAskForType.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkOnNewOrderAskForType.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkOnNewOrderAskForType.Location = New System.Drawing.Point(372, 265)
        Me.chkOnNewOrderAskForType.Name = "chkOnNewOrderAskForType"
        Me.chkOnNewOrderAskForType.Size = New System.Drawing.Size(357, 36)
        Me.chkOnNewOrderAskForType.TabIndex = 20
        Me.chkOnNewOrderAskForType.Text = "YES"
        Me.chkOnNewOrderAskForType.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkOnNewOrderAskForType.UseVisualStyleBackColor = True
        '
        'btnDefaultOrderType
        '
        Me.btnDefaultOrderType.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDefaultOrderType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub

End Class
