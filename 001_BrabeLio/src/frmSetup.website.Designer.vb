Partial Class frmSetup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetup))
        Label57.Size = New System.Drawing.Size(74, 20)
        Label57.TabIndex = 23
        Label57.Text = "Key 2"
        Label57.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        txtsecure_str1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        txtsecure_str1.Location = New System.Drawing.Point(88, 327)
        txtsecure_str1.MaxLength = 200
        txtsecure_str1.Name = "txtsecure_str1"
        txtsecure_str1.Size = New System.Drawing.Size(150, 26)
        txtsecure_str1.TabIndex = 22
        Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Label56.Location = New System.Drawing.Point(8, 330)
        Label56.Name = "Label56"
        Label56.Size = New System.Drawing.Size(74, 20)
        Label56.TabIndex = 21
        Label56.Text = "Key 1"
        Label56.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        txtWebTimeZone.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        txtWebTimeZone.Location = New System.Drawing.Point(199, 272)
        txtWebTimeZone.MaxLength = 200
        txtWebTimeZone.Name = "txtWebTimeZone"
        txtWebTimeZone.Size = New System.Drawing.Size(422, 26)
        txtWebTimeZone.TabIndex = 12
        Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Label89.Location = New System.Drawing.Point(7, 275)
        Label89.Name = "Label89"
        Label89.Size = New System.Drawing.Size(186, 20)
        Label89.TabIndex = 11
        Label89.Text = "time zone"
        Label89.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        txtWebsite.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        txtWebsite.Location = New System.Drawing.Point(199, 171)
        txtWebsite.MaxLength = 200
        txtWebsite.Name = "txtWebsite"
        txtWebsite.Size = New System.Drawing.Size(422, 26)
        txtWebsite.TabIndex = 4
        Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Label55.Location = New System.Drawing.Point(7, 174)
        Label55.Name = "Label55"
        Label55.Size = New System.Drawing.Size(186, 20)
        Label55.TabIndex = 3
        Label55.Text = "Website"
        Label55.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        lblSynchStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        lblSynchStatus.Location = New System.Drawing.Point(362, 6)
        lblSynchStatus.Name = "lblSynchStatus"
        lblSynchStatus.Size = New System.Drawing.Size(345, 32)
        lblSynchStatus.TabIndex = 2
        lblSynchStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btnSynchAll.Location = New System.Drawing.Point(190, 6)
        btnSynchAll.Name = "btnSynchAll"
        btnSynchAll.Size = New System.Drawing.Size(165, 56)
        btnSynchAll.TabIndex = 1
        btnSynchAll.Text = "Sync All"
        btnSynchAll.UseVisualStyleBackColor = True
        btnWebOrderViewer.Location = New System.Drawing.Point(766, 6)
        btnWebOrderViewer.Name = "btnWebOrderViewer"
        btnWebOrderViewer.Size = New System.Drawing.Size(177, 62)
        btnWebOrderViewer.TabIndex = 18
        btnWebOrderViewer.Text = "Web Order Viewer"
        btnWebOrderViewer.UseVisualStyleBackColor = True
        btnRunUpdate.Location = New System.Drawing.Point(660, 262)
        btnRunUpdate.Name = "btnRunUpdate"
        btnRunUpdate.Size = New System.Drawing.Size(283, 58)
        btnRunUpdate.TabIndex = 40
        btnRunUpdate.Text = "Update Web Database"
        btnRunUpdate.UseVisualStyleBackColor = True
        btnAllAvailable.Location = New System.Drawing.Point(765, 141)
        btnAllAvailable.Name = "btnAllAvailable"
        btnAllAvailable.Size = New System.Drawing.Size(178, 85)
        btnAllAvailable.TabIndex = 20
        btnAllAvailable.Text = "Make All Products Available"
        btnAllAvailable.UseVisualStyleBackColor = True
        btnCleanWebOrders.Location = New System.Drawing.Point(766, 74)
        btnCleanWebOrders.Name = "btnCleanWebOrders"
        btnCleanWebOrders.Size = New System.Drawing.Size(177, 61)
        btnCleanWebOrders.TabIndex = 19
        btnCleanWebOrders.Text = "Clean web orders"
        btnCleanWebOrders.UseVisualStyleBackColor = True
        btnCurrAppAndStore.Location = New System.Drawing.Point(10, 84)
        btnCurrAppAndStore.Name = "btnCurrAppAndStore"
        btnCurrAppAndStore.Size = New System.Drawing.Size(345, 61)
        btnCurrAppAndStore.TabIndex = 0
        btnCurrAppAndStore.Text = "Setup Current Application and Web Store"
        btnCurrAppAndStore.UseVisualStyleBackColor = True
        btnSynch.Location = New System.Drawing.Point(10, 6)
        btnSynch.Name = "btnSynch"
        btnSynch.Size = New System.Drawing.Size(173, 56)
        btnSynch.TabIndex = 0
        btnSynch.Text = "Sync"
        btnSynch.UseVisualStyleBackColor = True
        Me.TabPage4.Controls.Add(Me.txtWebOrderNumberLength)
        Me.TabPage4.Controls.Add(Me.Label103)
        Me.TabPage4.Controls.Add(Me.txtWebOrderNumberStep)
        Me.TabPage4.Controls.Add(Me.Label102)
        Me.TabPage4.Controls.Add(Me.Label101)
        Me.TabPage4.Controls.Add(Me.chkWebSmallOrderNumber)
        Me.TabPage4.Controls.Add(Me.GroupBox7)
        Me.TabPage4.Controls.Add(Me.GroupBox8)
        Me.TabPage4.Location = New System.Drawing.Point(4, 33)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(958, 476)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Web Site 2"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'txtWebOrderNumberLength
        '
        Me.txtWebOrderNumberLength.BackColor = System.Drawing.Color.White
        Me.txtWebOrderNumberLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtWebOrderNumberLength.ForeColor = System.Drawing.Color.Black
        Me.txtWebOrderNumberLength.Location = New System.Drawing.Point(225, 295)
        Me.txtWebOrderNumberLength.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.txtWebOrderNumberLength.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtWebOrderNumberLength.Name = "txtWebOrderNumberLength"
        Me.txtWebOrderNumberLength.Size = New System.Drawing.Size(73, 31)
        Me.txtWebOrderNumberLength.TabIndex = 18
        Me.txtWebOrderNumberLength.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label103
        '
        Me.Label103.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label103.Location = New System.Drawing.Point(5, 295)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(218, 31)
        Me.Label103.TabIndex = 16
        Me.Label103.Text = "Order Number Length"
        Me.Label103.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWebOrderNumberStep
        '
        Me.txtWebOrderNumberStep.BackColor = System.Drawing.Color.White
        Me.txtWebOrderNumberStep.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtWebOrderNumberStep.ForeColor = System.Drawing.Color.Black
        Me.txtWebOrderNumberStep.Location = New System.Drawing.Point(225, 258)
        Me.txtWebOrderNumberStep.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtWebOrderNumberStep.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtWebOrderNumberStep.Name = "txtWebOrderNumberStep"
        Me.txtWebOrderNumberStep.Size = New System.Drawing.Size(73, 31)
        Me.txtWebOrderNumberStep.TabIndex = 18
        Me.txtWebOrderNumberStep.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label102
        '
        Me.Label102.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label102.Location = New System.Drawing.Point(5, 258)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(218, 31)
        Me.Label102.TabIndex = 16
        Me.Label102.Text = "Order Number Step"
        Me.Label102.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label101
        '
        Me.Label101.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label101.Location = New System.Drawing.Point(5, 221)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(218, 31)
        Me.Label101.TabIndex = 16
        Me.Label101.Text = "Small Order Number"
        Me.Label101.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkWebSmallOrderNumber
        '
        Me.chkWebSmallOrderNumber.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkWebSmallOrderNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkWebSmallOrderNumber.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkWebSmallOrderNumber.Location = New System.Drawing.Point(225, 221)
        Me.chkWebSmallOrderNumber.Name = "chkWebSmallOrderNumber"
        Me.chkWebSmallOrderNumber.Size = New System.Drawing.Size(222, 31)
        Me.chkWebSmallOrderNumber.TabIndex = 17
        Me.chkWebSmallOrderNumber.Text = "YES"
        Me.chkWebSmallOrderNumber.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkWebSmallOrderNumber.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtWebSMTPEmail)
        Me.GroupBox7.Controls.Add(Me.Label78)
        Me.GroupBox7.Controls.Add(Me.Label83)
        Me.GroupBox7.Controls.Add(Me.Label82)
        Me.GroupBox7.Controls.Add(Me.Label81)
        Me.GroupBox7.Controls.Add(Me.Label80)
        Me.GroupBox7.Controls.Add(Me.Label79)
        Me.GroupBox7.Controls.Add(Me.txtWebSMTPSecurityTlsSsl)
        Me.GroupBox7.Controls.Add(Me.txtWebSMTPServerPort)
        Me.GroupBox7.Controls.Add(Me.txtWebSMTPOutgoingServer)
        Me.GroupBox7.Controls.Add(Me.txtWebSMTPPassword)
        Me.GroupBox7.Controls.Add(Me.txtWebSMTPUserName)
        Me.GroupBox7.Location = New System.Drawing.Point(530, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(421, 222)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "SMPT"
        '
        'txtWebSMTPEmail
        '
        Me.txtWebSMTPEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtWebSMTPEmail.Location = New System.Drawing.Point(156, 26)
        Me.txtWebSMTPEmail.MaxLength = 200
        Me.txtWebSMTPEmail.Name = "txtWebSMTPEmail"
        Me.txtWebSMTPEmail.Size = New System.Drawing.Size(259, 26)
        Me.txtWebSMTPEmail.TabIndex = 1
        '
        'Label78
        '
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label78.Location = New System.Drawing.Point(5, 29)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(147, 20)
        Me.Label78.TabIndex = 0
        Me.Label78.Text = "E-mail"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label83
        '
        Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label83.Location = New System.Drawing.Point(5, 189)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(147, 20)
        Me.Label83.TabIndex = 10
        Me.Label83.Text = "Security tls/ssl"
        Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label82
        '
        Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label82.Location = New System.Drawing.Point(5, 157)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(147, 20)
        Me.Label82.TabIndex = 8
        Me.Label82.Text = "Port"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label81
        '
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label81.Location = New System.Drawing.Point(5, 125)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(147, 20)
        Me.Label81.TabIndex = 6
        Me.Label81.Text = "Outgoing server"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label80
        '
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label80.Location = New System.Drawing.Point(5, 93)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(147, 20)
        Me.Label80.TabIndex = 4
        Me.Label80.Text = "Password"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label79
        '
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label79.Location = New System.Drawing.Point(5, 61)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(147, 20)
        Me.Label79.TabIndex = 2
        Me.Label79.Text = "User name"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWebSMTPSecurityTlsSsl
        '
        Me.txtWebSMTPSecurityTlsSsl.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtWebSMTPSecurityTlsSsl.Location = New System.Drawing.Point(156, 186)
        Me.txtWebSMTPSecurityTlsSsl.MaxLength = 200
        Me.txtWebSMTPSecurityTlsSsl.Name = "txtWebSMTPSecurityTlsSsl"
        Me.txtWebSMTPSecurityTlsSsl.Size = New System.Drawing.Size(259, 26)
        Me.txtWebSMTPSecurityTlsSsl.TabIndex = 11
        '
        'txtWebSMTPServerPort
        '
        Me.txtWebSMTPServerPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtWebSMTPServerPort.Location = New System.Drawing.Point(156, 154)
        Me.txtWebSMTPServerPort.MaxLength = 200
        Me.txtWebSMTPServerPort.Name = "txtWebSMTPServerPort"
        Me.txtWebSMTPServerPort.Size = New System.Drawing.Size(259, 26)
        Me.txtWebSMTPServerPort.TabIndex = 9
        '
        'txtWebSMTPOutgoingServer
        '
        Me.txtWebSMTPOutgoingServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtWebSMTPOutgoingServer.Location = New System.Drawing.Point(156, 122)
        Me.txtWebSMTPOutgoingServer.MaxLength = 200
        Me.txtWebSMTPOutgoingServer.Name = "txtWebSMTPOutgoingServer"
        Me.txtWebSMTPOutgoingServer.Size = New System.Drawing.Size(259, 26)
        Me.txtWebSMTPOutgoingServer.TabIndex = 7
        '
        'txtWebSMTPPassword
        '
        Me.txtWebSMTPPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtWebSMTPPassword.Location = New System.Drawing.Point(156, 90)
        Me.txtWebSMTPPassword.MaxLength = 200
        Me.txtWebSMTPPassword.Name = "txtWebSMTPPassword"
        Me.txtWebSMTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtWebSMTPPassword.Size = New System.Drawing.Size(259, 26)
        Me.txtWebSMTPPassword.TabIndex = 5
        '
        'txtWebSMTPUserName
        '
        Me.txtWebSMTPUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtWebSMTPUserName.Location = New System.Drawing.Point(156, 58)
        Me.txtWebSMTPUserName.MaxLength = 200
        Me.txtWebSMTPUserName.Name = "txtWebSMTPUserName"
        Me.txtWebSMTPUserName.Size = New System.Drawing.Size(259, 26)
        Me.txtWebSMTPUserName.TabIndex = 3
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.cmbCurrency)
        Me.GroupBox8.Controls.Add(Me.Label87)
        Me.GroupBox8.Controls.Add(Me.Label86)
        Me.GroupBox8.Controls.Add(Me.Label88)
        Me.GroupBox8.Controls.Add(Me.Label85)
        Me.GroupBox8.Controls.Add(Me.chkWebPaypalLiveAccount)
        Me.GroupBox8.Controls.Add(Me.chkWebUsePaypal)
        Me.GroupBox8.Controls.Add(Me.txtWebPaypalMerchantID)
        Me.GroupBox8.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(444, 179)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Paypal"
        '
        'cmbCurrency
        '
        Me.cmbCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrency.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbCurrency.FormattingEnabled = True
        Me.cmbCurrency.Location = New System.Drawing.Point(222, 126)
        Me.cmbCurrency.Name = "cmbCurrency"
        Me.cmbCurrency.Size = New System.Drawing.Size(103, 26)
        Me.cmbCurrency.TabIndex = 7
        '
        'Label87
        '
        Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label87.Location = New System.Drawing.Point(9, 129)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(207, 20)
        Me.Label87.TabIndex = 6
        Me.Label87.Text = "Currency"
        Me.Label87.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label86
        '
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label86.Location = New System.Drawing.Point(9, 97)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(207, 20)
        Me.Label86.TabIndex = 4
        Me.Label86.Text = "Merchant ID"
        Me.Label86.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label88
        '
        Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label88.Location = New System.Drawing.Point(9, 65)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(207, 20)
        Me.Label88.TabIndex = 2
        Me.Label88.Text = "Live Account"
        Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label85
        '
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label85.Location = New System.Drawing.Point(9, 33)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(207, 20)
        Me.Label85.TabIndex = 0
        Me.Label85.Text = "Use Paypal"
        Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkWebPaypalLiveAccount
        '
        Me.chkWebPaypalLiveAccount.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkWebPaypalLiveAccount.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkWebPaypalLiveAccount.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkWebPaypalLiveAccount.Location = New System.Drawing.Point(222, 62)
        Me.chkWebPaypalLiveAccount.Name = "chkWebPaypalLiveAccount"
        Me.chkWebPaypalLiveAccount.Size = New System.Drawing.Size(103, 26)
        Me.chkWebPaypalLiveAccount.TabIndex = 3
        Me.chkWebPaypalLiveAccount.Text = "YES"
        Me.chkWebPaypalLiveAccount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkWebPaypalLiveAccount.UseVisualStyleBackColor = True
        '
        'chkWebUsePaypal
        '
        Me.chkWebUsePaypal.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkWebUsePaypal.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkWebUsePaypal.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkWebUsePaypal.Location = New System.Drawing.Point(222, 30)
        Me.chkWebUsePaypal.Name = "chkWebUsePaypal"
        Me.chkWebUsePaypal.Size = New System.Drawing.Size(103, 26)
        Me.chkWebUsePaypal.TabIndex = 1
        Me.chkWebUsePaypal.Text = "YES"
        Me.chkWebUsePaypal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkWebUsePaypal.UseVisualStyleBackColor = True
        '
        'txtWebPaypalMerchantID
        '
        Me.txtWebPaypalMerchantID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtWebPaypalMerchantID.Location = New System.Drawing.Point(222, 94)
        Me.txtWebPaypalMerchantID.MaxLength = 200
        Me.txtWebPaypalMerchantID.Name = "txtWebPaypalMerchantID"
        Me.txtWebPaypalMerchantID.Size = New System.Drawing.Size(208, 26)
        Me.txtWebPaypalMerchantID.TabIndex = 5
        Me.txtWebPaypalMerchantID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbWebSiteView
        '
        Me.tbWebSiteView.Controls.Add(Me.txtWebStoreLongitude)
        Me.tbWebSiteView.Controls.Add(Me.Label100)
        Me.tbWebSiteView.Controls.Add(Me.txtWebStoreLatitude)
        Me.tbWebSiteView.Controls.Add(Me.Label99)
        Me.tbWebSiteView.Controls.Add(Me.Label109)
        Me.tbWebSiteView.Controls.Add(Me.Label105)
        Me.tbWebSiteView.Controls.Add(Me.Label104)
        Me.tbWebSiteView.Controls.Add(Me.Label96)
        Me.tbWebSiteView.Controls.Add(Me.Label93)
        Me.tbWebSiteView.Controls.Add(Me.chkWebHideUnavailableFoods)
        Me.tbWebSiteView.Controls.Add(Me.chkWebImagesOnlyOnHomePage)
        Me.tbWebSiteView.Controls.Add(Me.chkWebCartIsImage)
        Me.tbWebSiteView.Controls.Add(Me.chkAllowPickupFromWebsite)
        Me.tbWebSiteView.Controls.Add(Me.chkWebEnterStreetAsText)
        Me.tbWebSiteView.Controls.Add(Me.dtDiscountEndDate)
        Me.tbWebSiteView.Controls.Add(Me.Label72)
        Me.tbWebSiteView.Controls.Add(Me.btnFooterLines)
        Me.tbWebSiteView.Controls.Add(Me.btnHomePageIcon)
        Me.tbWebSiteView.Controls.Add(Me.btnBackgroundImage)
        Me.tbWebSiteView.Controls.Add(Me.btnHeaderImg)
        Me.tbWebSiteView.Controls.Add(Me.cmbWeb2ndLanguage)
        Me.tbWebSiteView.Controls.Add(Me.cmbWebDefaultLanguage)
        Me.tbWebSiteView.Controls.Add(Me.txtWebPageDiscountMessage)
        Me.tbWebSiteView.Controls.Add(Me.Label73)
        Me.tbWebSiteView.Controls.Add(Me.txtWebSiteDiscount)
        Me.tbWebSiteView.Controls.Add(Me.Label75)
        Me.tbWebSiteView.Controls.Add(Me.Label74)
        Me.tbWebSiteView.Controls.Add(Me.Label71)
        Me.tbWebSiteView.Location = New System.Drawing.Point(4, 33)
        Me.tbWebSiteView.Name = "tbWebSiteView"
        Me.tbWebSiteView.Padding = New System.Windows.Forms.Padding(3)
        Me.tbWebSiteView.Size = New System.Drawing.Size(958, 476)
        Me.tbWebSiteView.TabIndex = 7
        Me.tbWebSiteView.Text = "Web Site View"
        Me.tbWebSiteView.UseVisualStyleBackColor = True
        '
        'txtWebStoreLongitude
        '
        Me.txtWebStoreLongitude.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtWebStoreLongitude.Location = New System.Drawing.Point(218, 226)
        Me.txtWebStoreLongitude.MaxLength = 200
        Me.txtWebStoreLongitude.Name = "txtWebStoreLongitude"
        Me.txtWebStoreLongitude.Size = New System.Drawing.Size(339, 26)
        Me.txtWebStoreLongitude.TabIndex = 17
        '
        'Label100
        '
        Me.Label100.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label100.Location = New System.Drawing.Point(9, 224)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(203, 31)
        Me.Label100.TabIndex = 16
        Me.Label100.Text = "Store Longitude"
        Me.Label100.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWebStoreLatitude
        '
        Me.txtWebStoreLatitude.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtWebStoreLatitude.Location = New System.Drawing.Point(218, 194)
        Me.txtWebStoreLatitude.MaxLength = 200
        Me.txtWebStoreLatitude.Name = "txtWebStoreLatitude"
        Me.txtWebStoreLatitude.Size = New System.Drawing.Size(339, 26)
        Me.txtWebStoreLatitude.TabIndex = 17
        '
        'Label99
        '
        Me.Label99.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label99.Location = New System.Drawing.Point(9, 192)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(203, 31)
        Me.Label99.TabIndex = 16
        Me.Label99.Text = "Store Latitude"
        Me.Label99.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label109
        '
        Me.Label109.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label109.Location = New System.Drawing.Point(9, 345)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(207, 42)
        Me.Label109.TabIndex = 14
        Me.Label109.Text = "Hide Unavailable Foods"
        Me.Label109.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label105
        '
        Me.Label105.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label105.Location = New System.Drawing.Point(9, 303)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(207, 42)
        Me.Label105.TabIndex = 14
        Me.Label105.Text = "Images Only On Home"
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label104
        '
        Me.Label104.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label104.Location = New System.Drawing.Point(9, 264)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(207, 42)
        Me.Label104.TabIndex = 14
        Me.Label104.Text = "Cart as an Image"
        Me.Label104.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label96
        '
        Me.Label96.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label96.Location = New System.Drawing.Point(9, 146)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(207, 42)
        Me.Label96.TabIndex = 14
        Me.Label96.Text = "Allow Pickup from Website"
        Me.Label96.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label93
        '
        Me.Label93.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label93.Location = New System.Drawing.Point(703, 352)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(207, 20)
        Me.Label93.TabIndex = 14
        Me.Label93.Text = "Enter Street As Text"
        Me.Label93.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label93.Visible = False
        '
        'chkWebHideUnavailableFoods
        '
        Me.chkWebHideUnavailableFoods.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkWebHideUnavailableFoods.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkWebHideUnavailableFoods.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkWebHideUnavailableFoods.Location = New System.Drawing.Point(218, 351)
        Me.chkWebHideUnavailableFoods.Name = "chkWebHideUnavailableFoods"
        Me.chkWebHideUnavailableFoods.Size = New System.Drawing.Size(112, 31)
        Me.chkWebHideUnavailableFoods.TabIndex = 15
        Me.chkWebHideUnavailableFoods.Text = "YES"
        Me.chkWebHideUnavailableFoods.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkWebHideUnavailableFoods.UseVisualStyleBackColor = True
        '
        'chkWebImagesOnlyOnHomePage
        '
        Me.chkWebImagesOnlyOnHomePage.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkWebImagesOnlyOnHomePage.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkWebImagesOnlyOnHomePage.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkWebImagesOnlyOnHomePage.Location = New System.Drawing.Point(218, 309)
        Me.chkWebImagesOnlyOnHomePage.Name = "chkWebImagesOnlyOnHomePage"
        Me.chkWebImagesOnlyOnHomePage.Size = New System.Drawing.Size(112, 31)
        Me.chkWebImagesOnlyOnHomePage.TabIndex = 15
        Me.chkWebImagesOnlyOnHomePage.Text = "YES"
        Me.chkWebImagesOnlyOnHomePage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkWebImagesOnlyOnHomePage.UseVisualStyleBackColor = True
        '
        'chkWebCartIsImage
        '
        Me.chkWebCartIsImage.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkWebCartIsImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkWebCartIsImage.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkWebCartIsImage.Location = New System.Drawing.Point(218, 270)
        Me.chkWebCartIsImage.Name = "chkWebCartIsImage"
        Me.chkWebCartIsImage.Size = New System.Drawing.Size(112, 31)
        Me.chkWebCartIsImage.TabIndex = 15
        Me.chkWebCartIsImage.Text = "YES"
        Me.chkWebCartIsImage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkWebCartIsImage.UseVisualStyleBackColor = True
        '
        'chkAllowPickupFromWebsite
        '
        Me.chkAllowPickupFromWebsite.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAllowPickupFromWebsite.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkAllowPickupFromWebsite.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkAllowPickupFromWebsite.Location = New System.Drawing.Point(218, 152)
        Me.chkAllowPickupFromWebsite.Name = "chkAllowPickupFromWebsite"
        Me.chkAllowPickupFromWebsite.Size = New System.Drawing.Size(112, 31)
        Me.chkAllowPickupFromWebsite.TabIndex = 15
        Me.chkAllowPickupFromWebsite.Text = "YES"
        Me.chkAllowPickupFromWebsite.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAllowPickupFromWebsite.UseVisualStyleBackColor = True
        '
        'chkWebEnterStreetAsText
        '
        Me.chkWebEnterStreetAsText.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkWebEnterStreetAsText.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkWebEnterStreetAsText.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkWebEnterStreetAsText.Location = New System.Drawing.Point(807, 391)
        Me.chkWebEnterStreetAsText.Name = "chkWebEnterStreetAsText"
        Me.chkWebEnterStreetAsText.Size = New System.Drawing.Size(103, 26)
        Me.chkWebEnterStreetAsText.TabIndex = 15
        Me.chkWebEnterStreetAsText.Text = "YES"
        Me.chkWebEnterStreetAsText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkWebEnterStreetAsText.UseVisualStyleBackColor = True
        Me.chkWebEnterStreetAsText.Visible = False
        '
        'dtDiscountEndDate
        '
        Me.dtDiscountEndDate.CustomFormat = ""
        Me.dtDiscountEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtDiscountEndDate.Location = New System.Drawing.Point(562, 10)
        Me.dtDiscountEndDate.Name = "dtDiscountEndDate"
        Me.dtDiscountEndDate.Size = New System.Drawing.Size(63, 29)
        Me.dtDiscountEndDate.TabIndex = 3
        Me.dtDiscountEndDate.Visible = False
        '
        'Label72
        '
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label72.Location = New System.Drawing.Point(472, 10)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(122, 31)
        Me.Label72.TabIndex = 2
        Me.Label72.Text = "Discount End Date"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label72.Visible = False
        '
        'btnFooterLines
        '
        Me.btnFooterLines.Location = New System.Drawing.Point(629, 172)
        Me.btnFooterLines.Name = "btnFooterLines"
        Me.btnFooterLines.Size = New System.Drawing.Size(321, 48)
        Me.btnFooterLines.TabIndex = 13
        Me.btnFooterLines.Text = "Footer Lines"
        Me.btnFooterLines.UseVisualStyleBackColor = True
        '
        'btnHomePageIcon
        '
        Me.btnHomePageIcon.Location = New System.Drawing.Point(629, 118)
        Me.btnHomePageIcon.Name = "btnHomePageIcon"
        Me.btnHomePageIcon.Size = New System.Drawing.Size(321, 48)
        Me.btnHomePageIcon.TabIndex = 12
        Me.btnHomePageIcon.Text = "Home Page Icon"
        Me.btnHomePageIcon.UseVisualStyleBackColor = True
        '
        'btnBackgroundImage
        '
        Me.btnBackgroundImage.Location = New System.Drawing.Point(629, 64)
        Me.btnBackgroundImage.Name = "btnBackgroundImage"
        Me.btnBackgroundImage.Size = New System.Drawing.Size(321, 48)
        Me.btnBackgroundImage.TabIndex = 11
        Me.btnBackgroundImage.Text = "Background Image"
        Me.btnBackgroundImage.UseVisualStyleBackColor = True
        '
        'btnHeaderImg
        '
        Me.btnHeaderImg.Location = New System.Drawing.Point(629, 10)
        Me.btnHeaderImg.Name = "btnHeaderImg"
        Me.btnHeaderImg.Size = New System.Drawing.Size(321, 48)
        Me.btnHeaderImg.TabIndex = 10
        Me.btnHeaderImg.Text = "Header Image"
        Me.btnHeaderImg.UseVisualStyleBackColor = True
        '
        'cmbWeb2ndLanguage
        '
        Me.cmbWeb2ndLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbWeb2ndLanguage.FormattingEnabled = True
        Me.cmbWeb2ndLanguage.Location = New System.Drawing.Point(218, 38)
        Me.cmbWeb2ndLanguage.Name = "cmbWeb2ndLanguage"
        Me.cmbWeb2ndLanguage.Size = New System.Drawing.Size(235, 26)
        Me.cmbWeb2ndLanguage.TabIndex = 5
        '
        'cmbWebDefaultLanguage
        '
        Me.cmbWebDefaultLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbWebDefaultLanguage.FormattingEnabled = True
        Me.cmbWebDefaultLanguage.Location = New System.Drawing.Point(218, 6)
        Me.cmbWebDefaultLanguage.Name = "cmbWebDefaultLanguage"
        Me.cmbWebDefaultLanguage.Size = New System.Drawing.Size(235, 26)
        Me.cmbWebDefaultLanguage.TabIndex = 1
        '
        'txtWebPageDiscountMessage
        '
        Me.txtWebPageDiscountMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtWebPageDiscountMessage.Location = New System.Drawing.Point(218, 110)
        Me.txtWebPageDiscountMessage.MaxLength = 200
        Me.txtWebPageDiscountMessage.Name = "txtWebPageDiscountMessage"
        Me.txtWebPageDiscountMessage.Size = New System.Drawing.Size(339, 26)
        Me.txtWebPageDiscountMessage.TabIndex = 9
        '
        'Label73
        '
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label73.Location = New System.Drawing.Point(9, 108)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(203, 31)
        Me.Label73.TabIndex = 8
        Me.Label73.Text = "Discount Message"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWebSiteDiscount
        '
        Me.txtWebSiteDiscount.BackColor = System.Drawing.Color.White
        Me.txtWebSiteDiscount.DecimalPlaces = 2
        Me.txtWebSiteDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtWebSiteDiscount.ForeColor = System.Drawing.Color.Black
        Me.txtWebSiteDiscount.Location = New System.Drawing.Point(218, 70)
        Me.txtWebSiteDiscount.Name = "txtWebSiteDiscount"
        Me.txtWebSiteDiscount.Size = New System.Drawing.Size(112, 31)
        Me.txtWebSiteDiscount.TabIndex = 7
        '
        'Label75
        '
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label75.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label75.Location = New System.Drawing.Point(9, 35)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(203, 31)
        Me.Label75.TabIndex = 4
        Me.Label75.Text = "2nd Language"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label74
        '
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label74.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label74.Location = New System.Drawing.Point(9, 3)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(203, 31)
        Me.Label74.TabIndex = 0
        Me.Label74.Text = "Default Language"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label71
        '
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label71.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label71.Location = New System.Drawing.Point(9, 71)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(203, 31)
        Me.Label71.TabIndex = 6
        Me.Label71.Text = "Web Site Discount"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(8, 519)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(279, 36)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "For the Cataloge"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkCatalogEditMode
        '
        Me.chkCatalogEditMode.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkCatalogEditMode.Checked = True
        Me.chkCatalogEditMode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCatalogEditMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkCatalogEditMode.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkCatalogEditMode.Location = New System.Drawing.Point(293, 518)
        Me.chkCatalogEditMode.Name = "chkCatalogEditMode"
        Me.chkCatalogEditMode.Size = New System.Drawing.Size(412, 36)
        Me.chkCatalogEditMode.TabIndex = 1
        Me.chkCatalogEditMode.Text = "Go in Edit Mode"
        Me.chkCatalogEditMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkCatalogEditMode.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'chkReprintTheOldFood
        '
        Me.chkReprintTheOldFood.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkReprintTheOldFood.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkReprintTheOldFood.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkReprintTheOldFood.Location = New System.Drawing.Point(810, 94)
        Me.chkReprintTheOldFood.Name = "chkReprintTheOldFood"
        Me.chkReprintTheOldFood.Size = New System.Drawing.Size(142, 83)
        Me.chkReprintTheOldFood.TabIndex = 20
        Me.chkReprintTheOldFood.Text = "Don't reprint the old food"
        Me.chkReprintTheOldFood.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkReprintTheOldFood.UseVisualStyleBackColor = True
        '
        'Label113
        '
        Me.Label113.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label113.Location = New System.Drawing.Point(632, 97)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(171, 78)
        Me.Label113.TabIndex = 19
        Me.Label113.Text = "When updating the Kitchen"
        Me.Label113.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSetup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.ClientSize = New System.Drawing.Size(970, 559)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.chkCatalogEditMode)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Setup"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.txtPOSNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCreditCardFee, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        CType(Me.txtForbitOrderEditingMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.txtAllOrderButtonWidthPercent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAllOrderButtonHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrderButtonHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOrderButtonWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.txtParHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtChildHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtChildWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtParWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.txtPrintReceiptCopiesOnStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDefaultPrintLayout, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrintOrderCopies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrintReceiptCopies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.grbOrderTypeCustomDescr.ResumeLayout(False)
        Me.grbOrderTypeCustomDescr.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.txtPrinter1CommPort4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrinter1CommPort3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrinter1CommPort2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrinter1CommPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbWebPage.ResumeLayout(False)
        Me.tbWebPage.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.txtWebOrderNumberLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWebOrderNumberStep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.tbWebSiteView.ResumeLayout(False)
        Me.tbWebSiteView.PerformLayout()
        CType(Me.txtWebSiteDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
