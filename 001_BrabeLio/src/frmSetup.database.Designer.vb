Partial Class frmSetup
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'cmbReceiptLine1
        '
        Me.cmbReceiptLine1.Name = "cmbReceiptLine1"
        Me.cmbReceiptLine1.Size = New System.Drawing.Size(104, 26)
        Me.cmbReceiptLine1.TabIndex = 4
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label17.Location = New System.Drawing.Point(390, 15)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(103, 20)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Size"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label18.Location = New System.Drawing.Point(498, 15)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(103, 20)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "Bold"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label32.Location = New System.Drawing.Point(6, 178)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(127, 20)
        Me.Label32.TabIndex = 22
        Me.Label32.Text = "Line 6"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label31.Location = New System.Drawing.Point(6, 150)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(127, 20)
        Me.Label31.TabIndex = 18
        Me.Label31.Text = "Line 5"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label30.Location = New System.Drawing.Point(6, 122)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(127, 20)
        Me.Label30.TabIndex = 14
        Me.Label30.Text = "Line 4"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label29.Location = New System.Drawing.Point(6, 94)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(127, 20)
        Me.Label29.TabIndex = 10
        Me.Label29.Text = "Line 3"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label28.Location = New System.Drawing.Point(6, 66)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(127, 20)
        Me.Label28.TabIndex = 6
        Me.Label28.Text = "Line 2"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label27.Location = New System.Drawing.Point(6, 38)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(127, 20)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Line 1"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtsRegisterMachinePrintingFolder
        '
        Me.txtsRegisterMachinePrintingFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsRegisterMachinePrintingFolder.Location = New System.Drawing.Point(643, 384)
        Me.txtsRegisterMachinePrintingFolder.MaxLength = 200
        Me.txtsRegisterMachinePrintingFolder.Name = "txtsRegisterMachinePrintingFolder"
        Me.txtsRegisterMachinePrintingFolder.Size = New System.Drawing.Size(299, 26)
        Me.txtsRegisterMachinePrintingFolder.TabIndex = 1
        Me.txtsRegisterMachinePrintingFolder.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkPrintReceiptDetailTax
        '
        Me.chkPrintReceiptDetailTax.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPrintReceiptDetailTax.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkPrintReceiptDetailTax.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkPrintReceiptDetailTax.Location = New System.Drawing.Point(191, 425)
        Me.chkPrintReceiptDetailTax.Name = "chkPrintReceiptDetailTax"
        Me.chkPrintReceiptDetailTax.Size = New System.Drawing.Size(345, 36)
        Me.chkPrintReceiptDetailTax.TabIndex = 16
        Me.chkPrintReceiptDetailTax.Text = "Allow Tip Line"
        Me.chkPrintReceiptDetailTax.UseVisualStyleBackColor = True
        Me.chkPrintReceiptDetailTax.Visible = False
        '
        'chkPrintReceiptTipLine
        '
        Me.chkPrintReceiptTipLine.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPrintReceiptTipLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkPrintReceiptTipLine.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkPrintReceiptTipLine.Location = New System.Drawing.Point(191, 389)
        Me.chkPrintReceiptTipLine.Name = "chkPrintReceiptTipLine"
        Me.chkPrintReceiptTipLine.Size = New System.Drawing.Size(345, 36)
        Me.chkPrintReceiptTipLine.TabIndex = 16
        Me.chkPrintReceiptTipLine.Text = "Allow Tip Line"
        Me.chkPrintReceiptTipLine.UseVisualStyleBackColor = True
        Me.chkPrintReceiptTipLine.Visible = False
        '
        'Label98
        '
        Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label98.Location = New System.Drawing.Point(10, 433)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(175, 20)
        Me.Label98.TabIndex = 15
        Me.Label98.Text = "At the Receipt"
        Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label98.Visible = False
        '
        'chkPrintReceiptHeader
        '
        Me.chkPrintReceiptHeader.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPrintReceiptHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkPrintReceiptHeader.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkPrintReceiptHeader.Location = New System.Drawing.Point(191, 353)
        Me.chkPrintReceiptHeader.Name = "chkPrintReceiptHeader"
        Me.chkPrintReceiptHeader.Size = New System.Drawing.Size(345, 36)
        Me.chkPrintReceiptHeader.TabIndex = 16
        Me.chkPrintReceiptHeader.Text = "Has All Order Details"
        Me.chkPrintReceiptHeader.UseVisualStyleBackColor = True
        '
        'Label97
        '
        Me.Label97.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label97.Location = New System.Drawing.Point(10, 397)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(175, 20)
        Me.Label97.TabIndex = 15
        Me.Label97.Text = "At the Receipt"
        Me.Label97.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label97.Visible = False
        '
        'chkReceiptHasAllOrderDetails
        '
        Me.chkReceiptHasAllOrderDetails.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkReceiptHasAllOrderDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkReceiptHasAllOrderDetails.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkReceiptHasAllOrderDetails.Location = New System.Drawing.Point(191, 317)
        Me.chkReceiptHasAllOrderDetails.Name = "chkReceiptHasAllOrderDetails"
        Me.chkReceiptHasAllOrderDetails.Size = New System.Drawing.Size(345, 36)
        Me.chkReceiptHasAllOrderDetails.TabIndex = 14
        Me.chkReceiptHasAllOrderDetails.Text = "Has All Order Details"
        Me.chkReceiptHasAllOrderDetails.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label44.Location = New System.Drawing.Point(10, 361)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(175, 20)
        Me.Label44.TabIndex = 15
        Me.Label44.Text = "At the Receipt"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkPrintReceiptAfterStartPreparing
        '
        Me.chkPrintReceiptAfterStartPreparing.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPrintReceiptAfterStartPreparing.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkPrintReceiptAfterStartPreparing.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkPrintReceiptAfterStartPreparing.Location = New System.Drawing.Point(190, 245)
        Me.chkPrintReceiptAfterStartPreparing.Name = "chkPrintReceiptAfterStartPreparing"
        Me.chkPrintReceiptAfterStartPreparing.Size = New System.Drawing.Size(345, 36)
        Me.chkPrintReceiptAfterStartPreparing.TabIndex = 8
        Me.chkPrintReceiptAfterStartPreparing.Text = "Print Receipt"
        Me.chkPrintReceiptAfterStartPreparing.UseVisualStyleBackColor = True
        '
        'chkPrintAfterOutForDelivery
        '
        Me.chkPrintAfterOutForDelivery.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPrintAfterOutForDelivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkPrintAfterOutForDelivery.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkPrintAfterOutForDelivery.Location = New System.Drawing.Point(190, 281)
        Me.chkPrintAfterOutForDelivery.Name = "chkPrintAfterOutForDelivery"
        Me.chkPrintAfterOutForDelivery.Size = New System.Drawing.Size(345, 36)
        Me.chkPrintAfterOutForDelivery.TabIndex = 11
        Me.chkPrintAfterOutForDelivery.Text = "Print Receipt"
        Me.chkPrintAfterOutForDelivery.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label41.Location = New System.Drawing.Point(10, 325)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(175, 20)
        Me.Label41.TabIndex = 13
        Me.Label41.Text = "Receipt Print Out"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkQntyBeforeNameInReceipt
        '
        Me.chkQntyBeforeNameInReceipt.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkQntyBeforeNameInReceipt.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkQntyBeforeNameInReceipt.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkQntyBeforeNameInReceipt.Location = New System.Drawing.Point(836, 49)
        Me.chkQntyBeforeNameInReceipt.Name = "chkQntyBeforeNameInReceipt"
        Me.chkQntyBeforeNameInReceipt.Size = New System.Drawing.Size(116, 36)
        Me.chkQntyBeforeNameInReceipt.TabIndex = 5
        Me.chkQntyBeforeNameInReceipt.Text = "Yes"
        Me.chkQntyBeforeNameInReceipt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkQntyBeforeNameInReceipt.UseVisualStyleBackColor = True
        '
        'Label106
        '
        Me.Label106.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label106.Location = New System.Drawing.Point(643, 361)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(299, 20)
        Me.Label106.TabIndex = 1
        Me.Label106.Text = "Register Machine Printing Folder"
        Me.Label106.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label16.Location = New System.Drawing.Point(9, 289)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(175, 20)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "On Out for Delivery"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label110
        '
        Me.Label110.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label110.Location = New System.Drawing.Point(632, 18)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(231, 20)
        Me.Label110.TabIndex = 1
        Me.Label110.Text = "Default Prnt Layout"
        Me.Label110.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label67
        '
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label67.Location = New System.Drawing.Point(9, 253)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(175, 20)
        Me.Label67.TabIndex = 7
        Me.Label67.Text = "On Start Preparing"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label111
        '
        Me.Label111.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label111.Location = New System.Drawing.Point(632, 57)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(175, 20)
        Me.Label111.TabIndex = 4
        Me.Label111.Text = "Qnty Before"
        Me.Label111.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label21.Location = New System.Drawing.Point(643, 297)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(299, 20)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "Cash Register Brand"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label21.Visible = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.grbOrderTypeCustomDescr)
        Me.TabPage5.Controls.Add(Me.chkKeepHistoricalData)
        Me.TabPage5.Controls.Add(Me.Label91)
        Me.TabPage5.Controls.Add(Me.Label34)
        Me.TabPage5.Controls.Add(Me.txtBackupPath)
        Me.TabPage5.Controls.Add(Me.btnSQL)
        Me.TabPage5.Controls.Add(Me.btnSQLSelect)
        Me.TabPage5.Controls.Add(Me.btnOrderType)
        Me.TabPage5.Controls.Add(Me.btnPaymentTypes)
        Me.TabPage5.Controls.Add(Me.btnGiftCards)
        Me.TabPage5.Controls.Add(Me.btnSupplier)
        Me.TabPage5.Controls.Add(Me.btnTable)
        Me.TabPage5.Controls.Add(Me.btnMoneyType)
        Me.TabPage5.Controls.Add(Me.btnTaxType)
        Me.TabPage5.Controls.Add(Me.btnTaxTable)
        Me.TabPage5.Controls.Add(Me.btnUser)
        Me.TabPage5.Controls.Add(Me.btnFixToppingVariationLinksWizard)
        Me.TabPage5.Controls.Add(Me.btnFixToppingVariationLinks)
        Me.TabPage5.Controls.Add(Me.btnDuplicateCustomers)
        Me.TabPage5.Controls.Add(Me.btnCustomer)
        Me.TabPage5.Controls.Add(Me.btnOrders)
        Me.TabPage5.Controls.Add(Me.btnBackup)
        Me.TabPage5.Controls.Add(Me.btnArea)
        Me.TabPage5.Controls.Add(Me.btnStreet)
        Me.TabPage5.Controls.Add(Me.btnPostCode)
        Me.TabPage5.Controls.Add(Me.btnCatalogeGroup)
        Me.TabPage5.Controls.Add(Me.btnDeliveryFee)
        Me.TabPage5.Controls.Add(Me.btnVariation)
        Me.TabPage5.Controls.Add(Me.btnMetric)
        Me.TabPage5.Controls.Add(Me.btnMaterial)
        Me.TabPage5.Location = New System.Drawing.Point(4, 33)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(958, 476)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Database"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'grbOrderTypeCustomDescr
        '
        Me.grbOrderTypeCustomDescr.Controls.Add(Me.txtOrderTypeCustom3)
        Me.grbOrderTypeCustomDescr.Controls.Add(Me.lblOrderTypeCustom3)
        Me.grbOrderTypeCustomDescr.Controls.Add(Me.txtOrderTypeCustom2)
        Me.grbOrderTypeCustomDescr.Controls.Add(Me.txtOrderTypeCustom1)
        Me.grbOrderTypeCustomDescr.Controls.Add(Me.lblOrderTypeCustom2)
        Me.grbOrderTypeCustomDescr.Controls.Add(Me.lblOrderTypeCustom1)
        Me.grbOrderTypeCustomDescr.Location = New System.Drawing.Point(830, 171)
        Me.grbOrderTypeCustomDescr.Name = "grbOrderTypeCustomDescr"
        Me.grbOrderTypeCustomDescr.Size = New System.Drawing.Size(114, 35)
        Me.grbOrderTypeCustomDescr.TabIndex = 27
        Me.grbOrderTypeCustomDescr.TabStop = False
        Me.grbOrderTypeCustomDescr.Text = "Order Type Custom Descriptions"
        Me.grbOrderTypeCustomDescr.Visible = False
        '
        'txtOrderTypeCustom3
        '
        Me.txtOrderTypeCustom3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtOrderTypeCustom3.Location = New System.Drawing.Point(187, 92)
        Me.txtOrderTypeCustom3.MaxLength = 200
        Me.txtOrderTypeCustom3.Name = "txtOrderTypeCustom3"
        Me.txtOrderTypeCustom3.Size = New System.Drawing.Size(173, 26)
        Me.txtOrderTypeCustom3.TabIndex = 28
        '
        'lblOrderTypeCustom3
        '
        Me.lblOrderTypeCustom3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblOrderTypeCustom3.Location = New System.Drawing.Point(26, 94)
        Me.lblOrderTypeCustom3.Name = "lblOrderTypeCustom3"
        Me.lblOrderTypeCustom3.Size = New System.Drawing.Size(155, 20)
        Me.lblOrderTypeCustom3.TabIndex = 27
        Me.lblOrderTypeCustom3.Text = "Custom 3"
        Me.lblOrderTypeCustom3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOrderTypeCustom2
        '
        Me.txtOrderTypeCustom2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtOrderTypeCustom2.Location = New System.Drawing.Point(187, 62)
        Me.txtOrderTypeCustom2.MaxLength = 200
        Me.txtOrderTypeCustom2.Name = "txtOrderTypeCustom2"
        Me.txtOrderTypeCustom2.Size = New System.Drawing.Size(173, 26)
        Me.txtOrderTypeCustom2.TabIndex = 26
        '
        'txtOrderTypeCustom1
        '
        Me.txtOrderTypeCustom1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtOrderTypeCustom1.Location = New System.Drawing.Point(187, 30)
        Me.txtOrderTypeCustom1.MaxLength = 200
        Me.txtOrderTypeCustom1.Name = "txtOrderTypeCustom1"
        Me.txtOrderTypeCustom1.Size = New System.Drawing.Size(173, 26)
        Me.txtOrderTypeCustom1.TabIndex = 24
        '
        'lblOrderTypeCustom2
        '
        Me.lblOrderTypeCustom2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblOrderTypeCustom2.Location = New System.Drawing.Point(26, 64)
        Me.lblOrderTypeCustom2.Name = "lblOrderTypeCustom2"
        Me.lblOrderTypeCustom2.Size = New System.Drawing.Size(155, 20)
        Me.lblOrderTypeCustom2.TabIndex = 25
        Me.lblOrderTypeCustom2.Text = "Custom 2"
        Me.lblOrderTypeCustom2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOrderTypeCustom1
        '
        Me.lblOrderTypeCustom1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblOrderTypeCustom1.Location = New System.Drawing.Point(26, 32)
        Me.lblOrderTypeCustom1.Name = "lblOrderTypeCustom1"
        Me.lblOrderTypeCustom1.Size = New System.Drawing.Size(155, 20)
        Me.lblOrderTypeCustom1.TabIndex = 23
        Me.lblOrderTypeCustom1.Text = "Custom 1"
        Me.lblOrderTypeCustom1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkKeepHistoricalData
        '
        Me.chkKeepHistoricalData.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkKeepHistoricalData.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkKeepHistoricalData.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkKeepHistoricalData.Location = New System.Drawing.Point(741, 23)
        Me.chkKeepHistoricalData.Name = "chkKeepHistoricalData"
        Me.chkKeepHistoricalData.Size = New System.Drawing.Size(206, 36)
        Me.chkKeepHistoricalData.TabIndex = 13
        Me.chkKeepHistoricalData.Text = "YES"
        Me.chkKeepHistoricalData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkKeepHistoricalData.UseVisualStyleBackColor = True
        '
        'Label91
        '
        Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label91.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label91.Location = New System.Drawing.Point(388, 14)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(347, 55)
        Me.Label91.TabIndex = 12
        Me.Label91.Text = "Keep Historical Data"
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(382, 398)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(200, 20)
        Me.Label34.TabIndex = 19
        Me.Label34.Text = "Backup Path"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBackupPath
        '
        Me.txtBackupPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtBackupPath.Location = New System.Drawing.Point(386, 421)
        Me.txtBackupPath.MaxLength = 200
        Me.txtBackupPath.Name = "txtBackupPath"
        Me.txtBackupPath.Size = New System.Drawing.Size(349, 26)
        Me.txtBackupPath.TabIndex = 20
        '
        'btnSQL
        '
        Me.btnSQL.Location = New System.Drawing.Point(820, 216)
        Me.btnSQL.Name = "btnSQL"
        Me.btnSQL.Size = New System.Drawing.Size(127, 58)
        Me.btnSQL.TabIndex = 17
        Me.btnSQL.Text = "SQL"
        Me.btnSQL.UseVisualStyleBackColor = True
        '
        'btnSQLSelect
        '
        Me.btnSQLSelect.Location = New System.Drawing.Point(687, 216)
        Me.btnSQLSelect.Name = "btnSQLSelect"
        Me.btnSQLSelect.Size = New System.Drawing.Size(127, 61)
        Me.btnSQLSelect.TabIndex = 16
        Me.btnSQLSelect.Text = "SQL Select"
        Me.btnSQLSelect.UseVisualStyleBackColor = True
        '
        'btnOrderType
        '
        Me.btnOrderType.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnOrderType.Location = New System.Drawing.Point(169, 315)
        Me.btnOrderType.Name = "btnOrderType"
        Me.btnOrderType.Size = New System.Drawing.Size(158, 52)
        Me.btnOrderType.TabIndex = 4
        Me.btnOrderType.Text = "Order Types"
        Me.btnOrderType.UseVisualStyleBackColor = True
        '
        'btnPaymentTypes
        '
        Me.btnPaymentTypes.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnPaymentTypes.Location = New System.Drawing.Point(169, 367)
        Me.btnPaymentTypes.Name = "btnPaymentTypes"
        Me.btnPaymentTypes.Size = New System.Drawing.Size(158, 52)
        Me.btnPaymentTypes.TabIndex = 4
        Me.btnPaymentTypes.Text = "Accepted Payment Types"
        Me.btnPaymentTypes.UseVisualStyleBackColor = True
        '
        'btnGiftCards
        '
        Me.btnGiftCards.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnGiftCards.Location = New System.Drawing.Point(5, 315)
        Me.btnGiftCards.Name = "btnGiftCards"
        Me.btnGiftCards.Size = New System.Drawing.Size(158, 52)
        Me.btnGiftCards.TabIndex = 4
        Me.btnGiftCards.Text = "Gift Cards"
        Me.btnGiftCards.UseVisualStyleBackColor = True
        '
        'btnSupplier
        '
        Me.btnSupplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSupplier.Location = New System.Drawing.Point(5, 419)
        Me.btnSupplier.Name = "btnSupplier"
        Me.btnSupplier.Size = New System.Drawing.Size(158, 52)
        Me.btnSupplier.TabIndex = 4
        Me.btnSupplier.Text = "Supplier"
        Me.btnSupplier.UseVisualStyleBackColor = True
        '
        'btnTable
        '
        Me.btnTable.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnTable.Location = New System.Drawing.Point(5, 367)
        Me.btnTable.Name = "btnTable"
        Me.btnTable.Size = New System.Drawing.Size(158, 52)
        Me.btnTable.TabIndex = 4
        Me.btnTable.Text = "Tables"
        Me.btnTable.UseVisualStyleBackColor = True
        '
        'btnMoneyType
        '
        Me.btnMoneyType.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnMoneyType.Location = New System.Drawing.Point(169, 419)
        Me.btnMoneyType.Name = "btnMoneyType"
        Me.btnMoneyType.Size = New System.Drawing.Size(158, 52)
        Me.btnMoneyType.TabIndex = 4
        Me.btnMoneyType.Text = "Money Types"
        Me.btnMoneyType.UseVisualStyleBackColor = True
        '
        'btnTaxType
        '
        Me.btnTaxType.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnTaxType.Location = New System.Drawing.Point(169, 263)
        Me.btnTaxType.Name = "btnTaxType"
        Me.btnTaxType.Size = New System.Drawing.Size(158, 52)
        Me.btnTaxType.TabIndex = 4
        Me.btnTaxType.Text = "Tax Types"
        Me.btnTaxType.UseVisualStyleBackColor = True
        '
        'btnTaxTable
        '
        Me.btnTaxTable.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnTaxTable.Location = New System.Drawing.Point(5, 263)
        Me.btnTaxTable.Name = "btnTaxTable"
        Me.btnTaxTable.Size = New System.Drawing.Size(158, 52)
        Me.btnTaxTable.TabIndex = 4
        Me.btnTaxTable.Text = "Tax Tables"
        Me.btnTaxTable.UseVisualStyleBackColor = True
        '
        'btnUser
        '
        Me.btnUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnUser.Location = New System.Drawing.Point(5, 211)
        Me.btnUser.Name = "btnUser"
        Me.btnUser.Size = New System.Drawing.Size(158, 52)
        Me.btnUser.TabIndex = 4
        Me.btnUser.Text = "Users"
        Me.btnUser.UseVisualStyleBackColor = True
        Me.btnUser.Visible = False
        '
        'btnFixToppingVariationLinksWizard
        '
        Me.btnFixToppingVariationLinksWizard.Location = New System.Drawing.Point(434, 170)
        Me.btnFixToppingVariationLinksWizard.Name = "btnFixToppingVariationLinksWizard"
        Me.btnFixToppingVariationLinksWizard.Size = New System.Drawing.Size(513, 43)
        Me.btnFixToppingVariationLinksWizard.TabIndex = 14
        Me.btnFixToppingVariationLinksWizard.Text = "Fix Topping Variation Links Wizard"
        Me.btnFixToppingVariationLinksWizard.UseVisualStyleBackColor = True
        '
        'btnFixToppingVariationLinks
        '
        Me.btnFixToppingVariationLinks.Location = New System.Drawing.Point(434, 121)
        Me.btnFixToppingVariationLinks.Name = "btnFixToppingVariationLinks"
        Me.btnFixToppingVariationLinks.Size = New System.Drawing.Size(513, 43)
        Me.btnFixToppingVariationLinks.TabIndex = 14
        Me.btnFixToppingVariationLinks.Text = "Fix Topping Variation Links"
        Me.btnFixToppingVariationLinks.UseVisualStyleBackColor = True
        '
        'btnDuplicateCustomers
        '
        Me.btnDuplicateCustomers.Location = New System.Drawing.Point(434, 72)
        Me.btnDuplicateCustomers.Name = "btnDuplicateCustomers"
        Me.btnDuplicateCustomers.Size = New System.Drawing.Size(513, 43)
        Me.btnDuplicateCustomers.TabIndex = 15
        Me.btnDuplicateCustomers.Text = "Wizard Customer Duplication"
        Me.btnDuplicateCustomers.UseVisualStyleBackColor = True
        '
        'btnCustomer
        '
        Me.btnCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCustomer.Location = New System.Drawing.Point(169, 211)
        Me.btnCustomer.Name = "btnCustomer"
        Me.btnCustomer.Size = New System.Drawing.Size(158, 52)
        Me.btnCustomer.TabIndex = 9
        Me.btnCustomer.Text = "Customer"
        Me.btnCustomer.UseVisualStyleBackColor = True
        '
        'btnOrders
        '
        Me.btnOrders.Location = New System.Drawing.Point(697, 171)
        Me.btnOrders.Name = "btnOrders"
        Me.btnOrders.Size = New System.Drawing.Size(127, 51)
        Me.btnOrders.TabIndex = 21
        Me.btnOrders.Text = "Orders"
        Me.btnOrders.UseVisualStyleBackColor = True
        Me.btnOrders.Visible = False
        '
        'btnBackup
        '
        Me.btnBackup.Location = New System.Drawing.Point(741, 413)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(206, 41)
        Me.btnBackup.TabIndex = 22
        Me.btnBackup.Text = "Backup"
        Me.btnBackup.UseVisualStyleBackColor = True
        '
        'btnArea
        '
        Me.btnArea.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnArea.Location = New System.Drawing.Point(169, 55)
        Me.btnArea.Name = "btnArea"
        Me.btnArea.Size = New System.Drawing.Size(158, 52)
        Me.btnArea.TabIndex = 6
        Me.btnArea.Text = "Areas"
        Me.btnArea.UseVisualStyleBackColor = True
        '
        'btnStreet
        '
        Me.btnStreet.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnStreet.Location = New System.Drawing.Point(169, 3)
        Me.btnStreet.Name = "btnStreet"
        Me.btnStreet.Size = New System.Drawing.Size(158, 52)
        Me.btnStreet.TabIndex = 5
        Me.btnStreet.Text = "Streets"
        Me.btnStreet.UseVisualStyleBackColor = True
        '
        'btnPostCode
        '
        Me.btnPostCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnPostCode.Location = New System.Drawing.Point(169, 107)
        Me.btnPostCode.Name = "btnPostCode"
        Me.btnPostCode.Size = New System.Drawing.Size(158, 52)
        Me.btnPostCode.TabIndex = 7
        Me.btnPostCode.Text = "Post Code"
        Me.btnPostCode.UseVisualStyleBackColor = True
        '
        'btnCatalogeGroup
        '
        Me.btnCatalogeGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCatalogeGroup.Location = New System.Drawing.Point(5, 159)
        Me.btnCatalogeGroup.Name = "btnCatalogeGroup"
        Me.btnCatalogeGroup.Size = New System.Drawing.Size(158, 52)
        Me.btnCatalogeGroup.TabIndex = 3
        Me.btnCatalogeGroup.Text = "Cataloge Group"
        Me.btnCatalogeGroup.UseVisualStyleBackColor = True
        '
        'btnDeliveryFee
        '
        Me.btnDeliveryFee.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDeliveryFee.Location = New System.Drawing.Point(169, 159)
        Me.btnDeliveryFee.Name = "btnDeliveryFee"
        Me.btnDeliveryFee.Size = New System.Drawing.Size(158, 52)
        Me.btnDeliveryFee.TabIndex = 8
        Me.btnDeliveryFee.Text = "Delivery Fees"
        Me.btnDeliveryFee.UseVisualStyleBackColor = True
        '
        'btnVariation
        '
        Me.btnVariation.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnVariation.Location = New System.Drawing.Point(5, 107)
        Me.btnVariation.Name = "btnVariation"
        Me.btnVariation.Size = New System.Drawing.Size(158, 52)
        Me.btnVariation.TabIndex = 2
        Me.btnVariation.Text = "Variations"
        Me.btnVariation.UseVisualStyleBackColor = True
        '
        'btnMetric
        '
        Me.btnMetric.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnMetric.Location = New System.Drawing.Point(5, 55)
        Me.btnMetric.Name = "btnMetric"
        Me.btnMetric.Size = New System.Drawing.Size(158, 52)
        Me.btnMetric.TabIndex = 1
        Me.btnMetric.Text = "Metric"
        Me.btnMetric.UseVisualStyleBackColor = True
        '
        'btnMaterial
        '
        Me.btnMaterial.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnMaterial.Location = New System.Drawing.Point(5, 3)
        Me.btnMaterial.Name = "btnMaterial"
        Me.btnMaterial.Size = New System.Drawing.Size(158, 52)
        Me.btnMaterial.TabIndex = 0
        Me.btnMaterial.Text = "Material"
        Me.btnMaterial.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label52)
        Me.TabPage6.Controls.Add(Me.btnDetectModems)
        Me.TabPage6.Controls.Add(Me.txtModemDiag)
        Me.TabPage6.Controls.Add(Me.txtPrinter1CommPort4)
        Me.TabPage6.Controls.Add(Me.Label51)
        Me.TabPage6.Controls.Add(Me.txtPrinter1CommPort3)
        Me.TabPage6.Controls.Add(Me.Label50)
        Me.TabPage6.Controls.Add(Me.txtModemCommand3)
        Me.TabPage6.Controls.Add(Me.txtModemCommand2)
        Me.TabPage6.Controls.Add(Me.Label47)
        Me.TabPage6.Controls.Add(Me.txtModemCommand1)
        Me.TabPage6.Controls.Add(Me.Label46)
        Me.TabPage6.Controls.Add(Me.txtPrinter1CommPort2)
        Me.TabPage6.Controls.Add(Me.txtPrinter1CommPort)
        Me.TabPage6.Controls.Add(Me.Label49)
        Me.TabPage6.Controls.Add(Me.Label45)
        Me.TabPage6.Controls.Add(Me.Label19)
        Me.TabPage6.Location = New System.Drawing.Point(4, 33)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(958, 476)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Modem"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Label52
        '
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label52.Location = New System.Drawing.Point(343, 184)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(233, 31)
        Me.Label52.TabIndex = 15
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnDetectModems
        '
        Me.btnDetectModems.Location = New System.Drawing.Point(7, 179)
        Me.btnDetectModems.Name = "btnDetectModems"
        Me.btnDetectModems.Size = New System.Drawing.Size(321, 37)
        Me.btnDetectModems.TabIndex = 14
        Me.btnDetectModems.Text = "Detect Modems"
        Me.btnDetectModems.UseVisualStyleBackColor = True
        '
        'txtModemDiag
        '
        Me.txtModemDiag.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtModemDiag.Location = New System.Drawing.Point(7, 224)
        Me.txtModemDiag.MaxLength = 200
        Me.txtModemDiag.Multiline = True
        Me.txtModemDiag.Name = "txtModemDiag"
        Me.txtModemDiag.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtModemDiag.Size = New System.Drawing.Size(569, 199)
        Me.txtModemDiag.TabIndex = 16
        '
        'txtPrinter1CommPort4
        '
        Me.txtPrinter1CommPort4.BackColor = System.Drawing.Color.White
        Me.txtPrinter1CommPort4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtPrinter1CommPort4.ForeColor = System.Drawing.Color.Black
        Me.txtPrinter1CommPort4.Location = New System.Drawing.Point(245, 122)
        Me.txtPrinter1CommPort4.Name = "txtPrinter1CommPort4"
        Me.txtPrinter1CommPort4.Size = New System.Drawing.Size(108, 31)
        Me.txtPrinter1CommPort4.TabIndex = 7
        '
        'Label51
        '
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label51.Location = New System.Drawing.Point(3, 122)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(236, 31)
        Me.Label51.TabIndex = 6
        Me.Label51.Text = "Modem ComPort Number 4"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPrinter1CommPort3
        '
        Me.txtPrinter1CommPort3.BackColor = System.Drawing.Color.White
        Me.txtPrinter1CommPort3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtPrinter1CommPort3.ForeColor = System.Drawing.Color.Black
        Me.txtPrinter1CommPort3.Location = New System.Drawing.Point(245, 85)
        Me.txtPrinter1CommPort3.Name = "txtPrinter1CommPort3"
        Me.txtPrinter1CommPort3.Size = New System.Drawing.Size(108, 31)
        Me.txtPrinter1CommPort3.TabIndex = 5
        '
        'Label50
        '
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label50.Location = New System.Drawing.Point(3, 85)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(236, 31)
        Me.Label50.TabIndex = 4
        Me.Label50.Text = "Modem ComPort Number 3"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtModemCommand3
        '
        Me.txtModemCommand3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtModemCommand3.Location = New System.Drawing.Point(619, 77)
        Me.txtModemCommand3.MaxLength = 200
        Me.txtModemCommand3.Name = "txtModemCommand3"
        Me.txtModemCommand3.Size = New System.Drawing.Size(331, 26)
        Me.txtModemCommand3.TabIndex = 13
        Me.txtModemCommand3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtModemCommand2
        '
        Me.txtModemCommand2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtModemCommand2.Location = New System.Drawing.Point(619, 45)
        Me.txtModemCommand2.MaxLength = 200
        Me.txtModemCommand2.Name = "txtModemCommand2"
        Me.txtModemCommand2.Size = New System.Drawing.Size(331, 26)
        Me.txtModemCommand2.TabIndex = 11
        Me.txtModemCommand2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label47.Location = New System.Drawing.Point(377, 74)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(236, 31)
        Me.Label47.TabIndex = 12
        Me.Label47.Text = "Modem Command 3"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtModemCommand1
        '
        Me.txtModemCommand1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtModemCommand1.Location = New System.Drawing.Point(619, 13)
        Me.txtModemCommand1.MaxLength = 200
        Me.txtModemCommand1.Name = "txtModemCommand1"
        Me.txtModemCommand1.Size = New System.Drawing.Size(331, 26)
        Me.txtModemCommand1.TabIndex = 9
        Me.txtModemCommand1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label46.Location = New System.Drawing.Point(377, 42)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(236, 31)
        Me.Label46.TabIndex = 10
        Me.Label46.Text = "Modem Command 2"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPrinter1CommPort2
        '
        Me.txtPrinter1CommPort2.BackColor = System.Drawing.Color.White
        Me.txtPrinter1CommPort2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtPrinter1CommPort2.ForeColor = System.Drawing.Color.Black
        Me.txtPrinter1CommPort2.Location = New System.Drawing.Point(245, 48)
        Me.txtPrinter1CommPort2.Name = "txtPrinter1CommPort2"
        Me.txtPrinter1CommPort2.Size = New System.Drawing.Size(108, 31)
        Me.txtPrinter1CommPort2.TabIndex = 3
        '
        'txtPrinter1CommPort
        '
        Me.txtPrinter1CommPort.BackColor = System.Drawing.Color.White
        Me.txtPrinter1CommPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtPrinter1CommPort.ForeColor = System.Drawing.Color.Black
        Me.txtPrinter1CommPort.Location = New System.Drawing.Point(245, 11)
        Me.txtPrinter1CommPort.Name = "txtPrinter1CommPort"
        Me.txtPrinter1CommPort.Size = New System.Drawing.Size(108, 31)
        Me.txtPrinter1CommPort.TabIndex = 1
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label49.Location = New System.Drawing.Point(3, 48)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(236, 31)
        Me.Label49.TabIndex = 2
        Me.Label49.Text = "Modem ComPort Number 2"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label45
        '
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label45.Location = New System.Drawing.Point(377, 10)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(236, 31)
        Me.Label45.TabIndex = 8
        Me.Label45.Text = "Modem Command 1"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label19.Location = New System.Drawing.Point(3, 11)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(236, 31)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Modem ComPort Number 1"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbWebPage
        '
        Me.tbWebPage.Controls.Add(Me.chkLog)
        Me.tbWebPage.Controls.Add(Me.Label70)
        Me.tbWebPage.Controls.Add(Me.chkWebPageOnOff)
        Me.tbWebPage.Controls.Add(Me.dtWebPageCloseTime)
        Me.tbWebPage.Controls.Add(Me.dtWebPageOpenTime)
        Me.tbWebPage.Controls.Add(Me.Label69)
        Me.tbWebPage.Controls.Add(Me.Label68)
        Me.tbWebPage.Controls.Add(Me.btnSecuritySynch)
        Me.tbWebPage.Controls.Add(Me.txtws_securityphp)
        Me.tbWebPage.Controls.Add(Me.Label65)
        Me.tbWebPage.Controls.Add(Me.txtsecure_str9)
        Me.tbWebPage.Controls.Add(Me.Label64)
        Me.tbWebPage.Controls.Add(Me.txtsecure_str8)
        Me.tbWebPage.Controls.Add(Me.Label63)
        Me.tbWebPage.Controls.Add(Me.txtsecure_str7)
        Me.tbWebPage.Controls.Add(Me.Label62)
        Me.tbWebPage.Controls.Add(Me.txtsecure_str6)
        Me.tbWebPage.Controls.Add(Me.Label61)
        Me.tbWebPage.Controls.Add(Me.txtsecure_str5)
        Me.tbWebPage.Controls.Add(Me.Label60)
        Me.tbWebPage.Controls.Add(Me.txtsecure_str4)
        Me.tbWebPage.Controls.Add(Me.Label59)
        Me.tbWebPage.Controls.Add(Me.txtsecure_str3)
        Me.tbWebPage.Controls.Add(Me.Label58)
        Me.tbWebPage.Controls.Add(Me.txtsecure_str2)
        Me.tbWebPage.Controls.Add(Me.Label57)
        Me.tbWebPage.Controls.Add(Me.txtsecure_str1)
        Me.tbWebPage.Controls.Add(Me.Label56)
        Me.tbWebPage.Controls.Add(Me.txtWebTimeZone)
        Me.tbWebPage.Controls.Add(Me.Label89)
        Me.tbWebPage.Controls.Add(Me.txtWebsite)
        Me.tbWebPage.Controls.Add(Me.Label55)
        Me.tbWebPage.Controls.Add(Me.lblSynchStatus)
        Me.tbWebPage.Controls.Add(Me.btnSynchAll)
        Me.tbWebPage.Controls.Add(Me.btnWebOrderViewer)
        Me.tbWebPage.Controls.Add(Me.btnRunUpdate)
        Me.tbWebPage.Controls.Add(Me.btnAllAvailable)
        Me.tbWebPage.Controls.Add(Me.btnCleanWebOrders)
        Me.tbWebPage.Controls.Add(Me.btnCurrAppAndStore)
        Me.tbWebPage.Controls.Add(Me.btnSynch)
        Me.tbWebPage.Location = New System.Drawing.Point(4, 33)
        Me.tbWebPage.Name = "tbWebPage"
        Me.tbWebPage.Padding = New System.Windows.Forms.Padding(3)
        Me.tbWebPage.Size = New System.Drawing.Size(958, 476)
        Me.tbWebPage.TabIndex = 6
        Me.tbWebPage.Text = "Web Site 1"
        Me.tbWebPage.UseVisualStyleBackColor = True
        '
        'chkLog
        '
        Me.chkLog.AutoSize = True
        Me.chkLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkLog.Location = New System.Drawing.Point(360, 40)
        Me.chkLog.Name = "chkLog"
        Me.chkLog.Size = New System.Drawing.Size(90, 35)
        Me.chkLog.TabIndex = 43
        Me.chkLog.Text = "LOG"
        Me.chkLog.UseVisualStyleBackColor = True
        '
        'Label70
        '
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label70.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label70.Location = New System.Drawing.Point(7, 200)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(186, 36)
        Me.Label70.TabIndex = 5
        Me.Label70.Text = "Web Site Is"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkWebPageOnOff
        '
        Me.chkWebPageOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkWebPageOnOff.Checked = True
        Me.chkWebPageOnOff.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWebPageOnOff.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkWebPageOnOff.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkWebPageOnOff.Location = New System.Drawing.Point(199, 200)
        Me.chkWebPageOnOff.Name = "chkWebPageOnOff"
        Me.chkWebPageOnOff.Size = New System.Drawing.Size(422, 36)
        Me.chkWebPageOnOff.TabIndex = 6
        Me.chkWebPageOnOff.Text = "OFF"
        Me.chkWebPageOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkWebPageOnOff.UseVisualStyleBackColor = True
        '
        'dtWebPageCloseTime
        '
        Me.dtWebPageCloseTime.CustomFormat = "HH:mm"
        Me.dtWebPageCloseTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtWebPageCloseTime.Location = New System.Drawing.Point(510, 238)
        Me.dtWebPageCloseTime.Name = "dtWebPageCloseTime"
        Me.dtWebPageCloseTime.ShowUpDown = True
        Me.dtWebPageCloseTime.Size = New System.Drawing.Size(112, 29)
        Me.dtWebPageCloseTime.TabIndex = 10
        '
        'dtWebPageOpenTime
        '
        Me.dtWebPageOpenTime.CustomFormat = "HH:mm"
        Me.dtWebPageOpenTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtWebPageOpenTime.Location = New System.Drawing.Point(199, 238)
        Me.dtWebPageOpenTime.Name = "dtWebPageOpenTime"
        Me.dtWebPageOpenTime.ShowUpDown = True
        Me.dtWebPageOpenTime.Size = New System.Drawing.Size(112, 29)
        Me.dtWebPageOpenTime.TabIndex = 8
        '
        'Label69
        '
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label69.Location = New System.Drawing.Point(318, 238)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(186, 31)
        Me.Label69.TabIndex = 9
        Me.Label69.Text = "Close Time"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label68
        '
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label68.Location = New System.Drawing.Point(7, 238)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(186, 31)
        Me.Label68.TabIndex = 7
        Me.Label68.Text = "Open Time"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSecuritySynch
        '
        Me.btnSecuritySynch.Location = New System.Drawing.Point(717, 415)
        Me.btnSecuritySynch.Name = "btnSecuritySynch"
        Me.btnSecuritySynch.Size = New System.Drawing.Size(230, 55)
        Me.btnSecuritySynch.TabIndex = 39
        Me.btnSecuritySynch.Text = "Security Sync"
        Me.btnSecuritySynch.UseVisualStyleBackColor = True
        '
        'txtws_securityphp
        '
        Me.txtws_securityphp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtws_securityphp.Location = New System.Drawing.Point(154, 387)
        Me.txtws_securityphp.MaxLength = 200
        Me.txtws_securityphp.Multiline = True
        Me.txtws_securityphp.Name = "txtws_securityphp"
        Me.txtws_securityphp.Size = New System.Drawing.Size(553, 83)
        Me.txtws_securityphp.TabIndex = 42
        '
        'Label65
        '
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label65.Location = New System.Drawing.Point(8, 390)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(142, 20)
        Me.Label65.TabIndex = 41
        Me.Label65.Text = "ws_security.php"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtsecure_str9
        '
        Me.txtsecure_str9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsecure_str9.Location = New System.Drawing.Point(793, 384)
        Me.txtsecure_str9.MaxLength = 200
        Me.txtsecure_str9.Name = "txtsecure_str9"
        Me.txtsecure_str9.Size = New System.Drawing.Size(150, 26)
        Me.txtsecure_str9.TabIndex = 38
        '
        'Label64
        '
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label64.Location = New System.Drawing.Point(713, 387)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(74, 20)
        Me.Label64.TabIndex = 37
        Me.Label64.Text = "Key 9"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtsecure_str8
        '
        Me.txtsecure_str8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsecure_str8.Location = New System.Drawing.Point(793, 356)
        Me.txtsecure_str8.MaxLength = 200
        Me.txtsecure_str8.Name = "txtsecure_str8"
        Me.txtsecure_str8.Size = New System.Drawing.Size(150, 26)
        Me.txtsecure_str8.TabIndex = 36
        '
        'Label63
        '
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label63.Location = New System.Drawing.Point(713, 359)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(74, 20)
        Me.Label63.TabIndex = 35
        Me.Label63.Text = "Key 8"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtsecure_str7
        '
        Me.txtsecure_str7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsecure_str7.Location = New System.Drawing.Point(793, 327)
        Me.txtsecure_str7.MaxLength = 200
        Me.txtsecure_str7.Name = "txtsecure_str7"
        Me.txtsecure_str7.Size = New System.Drawing.Size(150, 26)
        Me.txtsecure_str7.TabIndex = 34
        '
        'Label62
        '
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label62.Location = New System.Drawing.Point(713, 330)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(74, 20)
        Me.Label62.TabIndex = 33
        Me.Label62.Text = "Key 7"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtsecure_str6
        '
        Me.txtsecure_str6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsecure_str6.Location = New System.Drawing.Point(557, 356)
        Me.txtsecure_str6.MaxLength = 200
        Me.txtsecure_str6.Name = "txtsecure_str6"
        Me.txtsecure_str6.Size = New System.Drawing.Size(150, 26)
        Me.txtsecure_str6.TabIndex = 32
        '
        'Label61
        '
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label61.Location = New System.Drawing.Point(477, 359)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(74, 20)
        Me.Label61.TabIndex = 31
        Me.Label61.Text = "Key 6"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtsecure_str5
        '
        Me.txtsecure_str5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsecure_str5.Location = New System.Drawing.Point(557, 327)
        Me.txtsecure_str5.MaxLength = 200
        Me.txtsecure_str5.Name = "txtsecure_str5"
        Me.txtsecure_str5.Size = New System.Drawing.Size(150, 26)
        Me.txtsecure_str5.TabIndex = 30
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label60.Location = New System.Drawing.Point(477, 330)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(74, 20)
        Me.Label60.TabIndex = 29
        Me.Label60.Text = "Key 5"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtsecure_str4
        '
        Me.txtsecure_str4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsecure_str4.Location = New System.Drawing.Point(322, 356)
        Me.txtsecure_str4.MaxLength = 200
        Me.txtsecure_str4.Name = "txtsecure_str4"
        Me.txtsecure_str4.Size = New System.Drawing.Size(150, 26)
        Me.txtsecure_str4.TabIndex = 28
        '
        'Label59
        '
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label59.Location = New System.Drawing.Point(242, 359)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(74, 20)
        Me.Label59.TabIndex = 27
        Me.Label59.Text = "Key 4"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtsecure_str3
        '
        Me.txtsecure_str3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsecure_str3.Location = New System.Drawing.Point(322, 327)
        Me.txtsecure_str3.MaxLength = 200
        Me.txtsecure_str3.Name = "txtsecure_str3"
        Me.txtsecure_str3.Size = New System.Drawing.Size(150, 26)
        Me.txtsecure_str3.TabIndex = 26
        '
        'Label58
        '
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label58.Location = New System.Drawing.Point(242, 330)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(74, 20)
        Me.Label58.TabIndex = 25
        Me.Label58.Text = "Key 3"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtsecure_str2
        '
        Me.txtsecure_str2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsecure_str2.Location = New System.Drawing.Point(88, 356)
        Me.txtsecure_str2.MaxLength = 200
        Me.txtsecure_str2.Name = "txtsecure_str2"
        Me.txtsecure_str2.Size = New System.Drawing.Size(150, 26)
        Me.txtsecure_str2.TabIndex = 24
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label57.Location = New System.Drawing.Point(8, 359)
        Me.Label57.Name = "Label57"
    End Sub

End Class
