Partial Class frmSetup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetup))
        Me.btnDefaultOrderType.Location = New System.Drawing.Point(735, 265)
        Me.btnDefaultOrderType.Name = "btnDefaultOrderType"
        Me.btnDefaultOrderType.Size = New System.Drawing.Size(216, 36)
        Me.btnDefaultOrderType.TabIndex = 0
        Me.btnDefaultOrderType.Text = "Default"
        Me.btnDefaultOrderType.UseVisualStyleBackColor = True
        '
        'txtForbitOrderEditingMinutes
        '
        Me.txtForbitOrderEditingMinutes.BackColor = System.Drawing.Color.White
        Me.txtForbitOrderEditingMinutes.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtForbitOrderEditingMinutes.ForeColor = System.Drawing.Color.Black
        Me.txtForbitOrderEditingMinutes.Location = New System.Drawing.Point(372, 341)
        Me.txtForbitOrderEditingMinutes.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.txtForbitOrderEditingMinutes.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.txtForbitOrderEditingMinutes.Name = "txtForbitOrderEditingMinutes"
        Me.txtForbitOrderEditingMinutes.Size = New System.Drawing.Size(81, 31)
        Me.txtForbitOrderEditingMinutes.TabIndex = 13
        '
        'Label95
        '
        Me.Label95.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label95.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label95.Location = New System.Drawing.Point(459, 341)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(295, 31)
        Me.Label95.TabIndex = 12
        Me.Label95.Text = "minutes (-1 means disable)"
        Me.Label95.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label77
        '
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label77.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label77.Location = New System.Drawing.Point(11, 302)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(347, 36)
        Me.Label77.TabIndex = 19
        Me.Label77.Text = "After Order Accept"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label94
        '
        Me.Label94.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label94.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label94.Location = New System.Drawing.Point(11, 334)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(347, 45)
        Me.Label94.TabIndex = 12
        Me.Label94.Text = "Forbit Order Editing After "
        Me.Label94.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOnNewOrderAskForType
        '
        Me.lblOnNewOrderAskForType.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblOnNewOrderAskForType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOnNewOrderAskForType.Location = New System.Drawing.Point(11, 265)
        Me.lblOnNewOrderAskForType.Name = "lblOnNewOrderAskForType"
        Me.lblOnNewOrderAskForType.Size = New System.Drawing.Size(347, 36)
        Me.lblOnNewOrderAskForType.TabIndex = 19
        Me.lblOnNewOrderAskForType.Text = "When Adding New Order"
        Me.lblOnNewOrderAskForType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkPOSMode
        '
        Me.chkPOSMode.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPOSMode.Checked = True
        Me.chkPOSMode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPOSMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkPOSMode.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkPOSMode.Location = New System.Drawing.Point(372, 5)
        Me.chkPOSMode.Name = "chkPOSMode"
        Me.chkPOSMode.Size = New System.Drawing.Size(357, 36)
        Me.chkPOSMode.TabIndex = 1
        Me.chkPOSMode.Text = "POS Mode Disabled"
        Me.chkPOSMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkPOSMode.UseVisualStyleBackColor = True
        '
        'cmbPostCodeCountry
        '
        Me.cmbPostCodeCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPostCodeCountry.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbPostCodeCountry.FormattingEnabled = True
        Me.cmbPostCodeCountry.Location = New System.Drawing.Point(372, 230)
        Me.cmbPostCodeCountry.Name = "cmbPostCodeCountry"
        Me.cmbPostCodeCountry.Size = New System.Drawing.Size(357, 33)
        Me.cmbPostCodeCountry.TabIndex = 15
        '
        'chkCheckForBundleDeals
        '
        Me.chkCheckForBundleDeals.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkCheckForBundleDeals.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkCheckForBundleDeals.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkCheckForBundleDeals.Location = New System.Drawing.Point(372, 192)
        Me.chkCheckForBundleDeals.Name = "chkCheckForBundleDeals"
        Me.chkCheckForBundleDeals.Size = New System.Drawing.Size(357, 36)
        Me.chkCheckForBundleDeals.TabIndex = 11
        Me.chkCheckForBundleDeals.Text = "YES"
        Me.chkCheckForBundleDeals.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkCheckForBundleDeals.UseVisualStyleBackColor = True
        '
        'chkPreventDuplicatePhones
        '
        Me.chkPreventDuplicatePhones.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPreventDuplicatePhones.Checked = True
        Me.chkPreventDuplicatePhones.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPreventDuplicatePhones.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkPreventDuplicatePhones.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkPreventDuplicatePhones.Location = New System.Drawing.Point(372, 44)
        Me.chkPreventDuplicatePhones.Name = "chkPreventDuplicatePhones"
        Me.chkPreventDuplicatePhones.Size = New System.Drawing.Size(357, 36)
        Me.chkPreventDuplicatePhones.TabIndex = 1
        Me.chkPreventDuplicatePhones.Text = "Prevent Duplicate Phones"
        Me.chkPreventDuplicatePhones.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkPreventDuplicatePhones.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label40.Location = New System.Drawing.Point(11, 111)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(347, 50)
        Me.Label40.TabIndex = 6
        Me.Label40.Text = "When Selecting Materials/Toppings"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label48
        '
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label48.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label48.Location = New System.Drawing.Point(11, 230)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(347, 33)
        Me.Label48.TabIndex = 14
        Me.Label48.Text = "Post Code Country"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkOnAddingFood
        '
        Me.chkOnAddingFood.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkOnAddingFood.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkOnAddingFood.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkOnAddingFood.Location = New System.Drawing.Point(372, 81)
        Me.chkOnAddingFood.Name = "chkOnAddingFood"
        Me.chkOnAddingFood.Size = New System.Drawing.Size(357, 36)
        Me.chkOnAddingFood.TabIndex = 5
        Me.chkOnAddingFood.Text = "YES"
        Me.chkOnAddingFood.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkOnAddingFood.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(11, 81)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(347, 36)
        Me.Label39.TabIndex = 4
        Me.Label39.Text = "When Adding Food"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkWhenSelectMaterialToppings
        '
        Me.chkWhenSelectMaterialToppings.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkWhenSelectMaterialToppings.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkWhenSelectMaterialToppings.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkWhenSelectMaterialToppings.Location = New System.Drawing.Point(372, 118)
        Me.chkWhenSelectMaterialToppings.Name = "chkWhenSelectMaterialToppings"
        Me.chkWhenSelectMaterialToppings.Size = New System.Drawing.Size(357, 36)
        Me.chkWhenSelectMaterialToppings.TabIndex = 7
        Me.chkWhenSelectMaterialToppings.Text = "YES"
        Me.chkWhenSelectMaterialToppings.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkWhenSelectMaterialToppings.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(11, 39)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(347, 41)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "On Creating a New Customer"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label54.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label54.Location = New System.Drawing.Point(11, 192)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(347, 36)
        Me.Label54.TabIndex = 10
        Me.Label54.Text = "When Adding Food"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label43
        '
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label43.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label43.Location = New System.Drawing.Point(11, 154)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(347, 38)
        Me.Label43.TabIndex = 8
        Me.Label43.Text = "The Purchashed Item List"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkGroupItems
        '
        Me.chkGroupItems.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkGroupItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkGroupItems.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkGroupItems.Location = New System.Drawing.Point(372, 155)
        Me.chkGroupItems.Name = "chkGroupItems"
        Me.chkGroupItems.Size = New System.Drawing.Size(357, 36)
        Me.chkGroupItems.TabIndex = 9
        Me.chkGroupItems.Text = "YES"
        Me.chkGroupItems.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkGroupItems.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 33)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(958, 476)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Size Settings"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtAllOrderButtonWidthPercent)
        Me.GroupBox4.Controls.Add(Me.Label66)
        Me.GroupBox4.Controls.Add(Me.txtAllOrderButtonHeight)
        Me.GroupBox4.Controls.Add(Me.txtOrderButtonHeight)
        Me.GroupBox4.Controls.Add(Me.txtOrderButtonWidth)
        Me.GroupBox4.Controls.Add(Me.Label42)
        Me.GroupBox4.Controls.Add(Me.Label35)
        Me.GroupBox4.Controls.Add(Me.Label36)
        Me.GroupBox4.Controls.Add(Me.chkSelectedOrderFontBold)
        Me.GroupBox4.Controls.Add(Me.chkAllOrderFontBold)
        Me.GroupBox4.Controls.Add(Me.cmbSelectedOrderFontSize)
        Me.GroupBox4.Controls.Add(Me.btnOrderButtonApplySize)
        Me.GroupBox4.Controls.Add(Me.cmbAllOrderFontSize)
        Me.GroupBox4.Controls.Add(Me.cmbSelectedOrderFont)
        Me.GroupBox4.Controls.Add(Me.cmbAllOrderFont)
        Me.GroupBox4.Controls.Add(Me.btnApplyOrderFont)
        Me.GroupBox4.Controls.Add(Me.Label33)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox4.Location = New System.Drawing.Point(9, 234)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(946, 234)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Orders"
        '
        'txtAllOrderButtonWidthPercent
        '
        Me.txtAllOrderButtonWidthPercent.BackColor = System.Drawing.Color.White
        Me.txtAllOrderButtonWidthPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtAllOrderButtonWidthPercent.ForeColor = System.Drawing.Color.Black
        Me.txtAllOrderButtonWidthPercent.Location = New System.Drawing.Point(666, 38)
        Me.txtAllOrderButtonWidthPercent.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.txtAllOrderButtonWidthPercent.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtAllOrderButtonWidthPercent.Name = "txtAllOrderButtonWidthPercent"
        Me.txtAllOrderButtonWidthPercent.Size = New System.Drawing.Size(97, 31)
        Me.txtAllOrderButtonWidthPercent.TabIndex = 5
        Me.txtAllOrderButtonWidthPercent.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label66
        '
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label66.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label66.Location = New System.Drawing.Point(383, 44)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(278, 20)
        Me.Label66.TabIndex = 4
        Me.Label66.Text = "All Order Button Width (%)"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAllOrderButtonHeight
        '
        Me.txtAllOrderButtonHeight.BackColor = System.Drawing.Color.White
        Me.txtAllOrderButtonHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtAllOrderButtonHeight.ForeColor = System.Drawing.Color.Black
        Me.txtAllOrderButtonHeight.Location = New System.Drawing.Point(666, 75)
        Me.txtAllOrderButtonHeight.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.txtAllOrderButtonHeight.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtAllOrderButtonHeight.Name = "txtAllOrderButtonHeight"
        Me.txtAllOrderButtonHeight.Size = New System.Drawing.Size(97, 31)
        Me.txtAllOrderButtonHeight.TabIndex = 7
        Me.txtAllOrderButtonHeight.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'txtOrderButtonHeight
        '
        Me.txtOrderButtonHeight.BackColor = System.Drawing.Color.White
        Me.txtOrderButtonHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtOrderButtonHeight.ForeColor = System.Drawing.Color.Black
        Me.txtOrderButtonHeight.Location = New System.Drawing.Point(254, 75)
        Me.txtOrderButtonHeight.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.txtOrderButtonHeight.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtOrderButtonHeight.Name = "txtOrderButtonHeight"
        Me.txtOrderButtonHeight.Size = New System.Drawing.Size(97, 31)
        Me.txtOrderButtonHeight.TabIndex = 3
        Me.txtOrderButtonHeight.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'txtOrderButtonWidth
        '
        Me.txtOrderButtonWidth.BackColor = System.Drawing.Color.White
        Me.txtOrderButtonWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtOrderButtonWidth.ForeColor = System.Drawing.Color.Black
        Me.txtOrderButtonWidth.Location = New System.Drawing.Point(254, 38)
        Me.txtOrderButtonWidth.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.txtOrderButtonWidth.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.txtOrderButtonWidth.Name = "txtOrderButtonWidth"
        Me.txtOrderButtonWidth.Size = New System.Drawing.Size(97, 31)
        Me.txtOrderButtonWidth.TabIndex = 1
        Me.txtOrderButtonWidth.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label42.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label42.Location = New System.Drawing.Point(383, 81)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(278, 20)
        Me.Label42.TabIndex = 6
        Me.Label42.Text = "All Order Button Height"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label35.Location = New System.Drawing.Point(5, 44)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(242, 20)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Order Button Width"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label36.Location = New System.Drawing.Point(5, 81)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(242, 20)
        Me.Label36.TabIndex = 2
        Me.Label36.Text = "Order Button Height"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkSelectedOrderFontBold
        '
        Me.chkSelectedOrderFontBold.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkSelectedOrderFontBold.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkSelectedOrderFontBold.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkSelectedOrderFontBold.Location = New System.Drawing.Point(553, 194)
        Me.chkSelectedOrderFontBold.Name = "chkSelectedOrderFontBold"
        Me.chkSelectedOrderFontBold.Size = New System.Drawing.Size(103, 26)
        Me.chkSelectedOrderFontBold.TabIndex = 20
        Me.chkSelectedOrderFontBold.Text = "YES"
        Me.chkSelectedOrderFontBold.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSelectedOrderFontBold.UseVisualStyleBackColor = True
        '
        'chkAllOrderFontBold
        '
        Me.chkAllOrderFontBold.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAllOrderFontBold.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkAllOrderFontBold.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkAllOrderFontBold.Location = New System.Drawing.Point(553, 142)
        Me.chkAllOrderFontBold.Name = "chkAllOrderFontBold"
        Me.chkAllOrderFontBold.Size = New System.Drawing.Size(103, 26)
        Me.chkAllOrderFontBold.TabIndex = 14
        Me.chkAllOrderFontBold.Text = "YES"
        Me.chkAllOrderFontBold.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAllOrderFontBold.UseVisualStyleBackColor = True
        '
        'cmbSelectedOrderFontSize
        '
        Me.cmbSelectedOrderFontSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbSelectedOrderFontSize.FormattingEnabled = True
        Me.cmbSelectedOrderFontSize.Location = New System.Drawing.Point(443, 194)
        Me.cmbSelectedOrderFontSize.Name = "cmbSelectedOrderFontSize"
        Me.cmbSelectedOrderFontSize.Size = New System.Drawing.Size(104, 26)
        Me.cmbSelectedOrderFontSize.TabIndex = 19
        '
        'btnOrderButtonApplySize
        '
        Me.btnOrderButtonApplySize.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnOrderButtonApplySize.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.btnOrderButtonApplySize.Image = CType(resources.GetObject("btnOrderButtonApplySize.Image"), System.Drawing.Image)
        Me.btnOrderButtonApplySize.Location = New System.Drawing.Point(770, 36)
        Me.btnOrderButtonApplySize.Name = "btnOrderButtonApplySize"
        Me.btnOrderButtonApplySize.Size = New System.Drawing.Size(163, 70)
        Me.btnOrderButtonApplySize.TabIndex = 8
        Me.btnOrderButtonApplySize.UseVisualStyleBackColor = True
        '
        'cmbAllOrderFontSize
        '
        Me.cmbAllOrderFontSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbAllOrderFontSize.FormattingEnabled = True
        Me.cmbAllOrderFontSize.Location = New System.Drawing.Point(443, 142)
        Me.cmbAllOrderFontSize.Name = "cmbAllOrderFontSize"
        Me.cmbAllOrderFontSize.Size = New System.Drawing.Size(104, 26)
        Me.cmbAllOrderFontSize.TabIndex = 13
        '
        'cmbSelectedOrderFont
        '
        Me.cmbSelectedOrderFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbSelectedOrderFont.FormattingEnabled = True
        Me.cmbSelectedOrderFont.Location = New System.Drawing.Point(243, 194)
        Me.cmbSelectedOrderFont.Name = "cmbSelectedOrderFont"
        Me.cmbSelectedOrderFont.Size = New System.Drawing.Size(196, 26)
        Me.cmbSelectedOrderFont.TabIndex = 16
        '
        'cmbAllOrderFont
        '
        Me.cmbAllOrderFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbAllOrderFont.FormattingEnabled = True
        Me.cmbAllOrderFont.Location = New System.Drawing.Point(243, 142)
        Me.cmbAllOrderFont.Name = "cmbAllOrderFont"
        Me.cmbAllOrderFont.Size = New System.Drawing.Size(196, 26)
        Me.cmbAllOrderFont.TabIndex = 10
        '
        'btnApplyOrderFont
        '
        Me.btnApplyOrderFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnApplyOrderFont.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.btnApplyOrderFont.Image = CType(resources.GetObject("btnApplyOrderFont.Image"), System.Drawing.Image)
        Me.btnApplyOrderFont.Location = New System.Drawing.Point(770, 142)
        Me.btnApplyOrderFont.Name = "btnApplyOrderFont"
        Me.btnApplyOrderFont.Size = New System.Drawing.Size(163, 80)
        Me.btnApplyOrderFont.TabIndex = 21
        Me.btnApplyOrderFont.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(445, 171)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(103, 20)
        Me.Label33.TabIndex = 17
        Me.Label33.Text = "Size"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(553, 171)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(103, 20)
        Me.Label26.TabIndex = 18
        Me.Label26.Text = "Bold"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(445, 119)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(103, 20)
        Me.Label25.TabIndex = 11
        Me.Label25.Text = "Size"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(3, 196)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(234, 20)
        Me.Label24.TabIndex = 15
        Me.Label24.Text = "Selected Order Font"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(553, 119)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(103, 20)
        Me.Label23.TabIndex = 12
        Me.Label23.Text = "Bold"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(3, 144)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(234, 20)
        Me.Label22.TabIndex = 9
        Me.Label22.Text = "All Order Font"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtParHeight)
        Me.GroupBox3.Controls.Add(Me.txtChildHeight)
        Me.GroupBox3.Controls.Add(Me.txtChildWidth)
        Me.GroupBox3.Controls.Add(Me.txtParWidth)
        Me.GroupBox3.Controls.Add(Me.chkChildButtonFontBold)
        Me.GroupBox3.Controls.Add(Me.chkParentButtonFontBold)
        Me.GroupBox3.Controls.Add(Me.cmbChildButtonSize)
        Me.GroupBox3.Controls.Add(Me.cmbParentButtonSize)
        Me.GroupBox3.Controls.Add(Me.cmbChildButtonFont)
        Me.GroupBox3.Controls.Add(Me.cmbParentButtonFont)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.btnApplyFont)
        Me.GroupBox3.Controls.Add(Me.btnApply)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox3.Location = New System.Drawing.Point(9, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(946, 228)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Catalog"
        '
        'txtParHeight
        '
        Me.txtParHeight.BackColor = System.Drawing.Color.White
        Me.txtParHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtParHeight.ForeColor = System.Drawing.Color.Black
        Me.txtParHeight.Location = New System.Drawing.Point(254, 73)
        Me.txtParHeight.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.txtParHeight.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtParHeight.Name = "txtParHeight"
        Me.txtParHeight.Size = New System.Drawing.Size(97, 31)
        Me.txtParHeight.TabIndex = 3
        Me.txtParHeight.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'txtChildHeight
        '
        Me.txtChildHeight.BackColor = System.Drawing.Color.White
        Me.txtChildHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtChildHeight.ForeColor = System.Drawing.Color.Black
        Me.txtChildHeight.Location = New System.Drawing.Point(666, 73)
        Me.txtChildHeight.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.txtChildHeight.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.txtChildHeight.Name = "txtChildHeight"
        Me.txtChildHeight.Size = New System.Drawing.Size(97, 31)
        Me.txtChildHeight.TabIndex = 7
        Me.txtChildHeight.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'txtChildWidth
        '
        Me.txtChildWidth.BackColor = System.Drawing.Color.White
        Me.txtChildWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtChildWidth.ForeColor = System.Drawing.Color.Black
        Me.txtChildWidth.Location = New System.Drawing.Point(666, 36)
        Me.txtChildWidth.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.txtChildWidth.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.txtChildWidth.Name = "txtChildWidth"
        Me.txtChildWidth.Size = New System.Drawing.Size(97, 31)
        Me.txtChildWidth.TabIndex = 5
        Me.txtChildWidth.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'txtParWidth
        '
        Me.txtParWidth.BackColor = System.Drawing.Color.White
        Me.txtParWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtParWidth.ForeColor = System.Drawing.Color.Black
        Me.txtParWidth.Location = New System.Drawing.Point(254, 36)
        Me.txtParWidth.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.txtParWidth.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.txtParWidth.Name = "txtParWidth"
        Me.txtParWidth.Size = New System.Drawing.Size(97, 31)
        Me.txtParWidth.TabIndex = 1
        Me.txtParWidth.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'chkChildButtonFontBold
        '
        Me.chkChildButtonFontBold.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkChildButtonFontBold.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkChildButtonFontBold.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkChildButtonFontBold.Location = New System.Drawing.Point(553, 191)
        Me.chkChildButtonFontBold.Name = "chkChildButtonFontBold"
        Me.chkChildButtonFontBold.Size = New System.Drawing.Size(103, 26)
        Me.chkChildButtonFontBold.TabIndex = 20
        Me.chkChildButtonFontBold.Text = "YES"
        Me.chkChildButtonFontBold.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkChildButtonFontBold.UseVisualStyleBackColor = True
        '
        'chkParentButtonFontBold
        '
        Me.chkParentButtonFontBold.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkParentButtonFontBold.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkParentButtonFontBold.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkParentButtonFontBold.Location = New System.Drawing.Point(553, 139)
        Me.chkParentButtonFontBold.Name = "chkParentButtonFontBold"
        Me.chkParentButtonFontBold.Size = New System.Drawing.Size(103, 26)
        Me.chkParentButtonFontBold.TabIndex = 14
        Me.chkParentButtonFontBold.Text = "YES"
        Me.chkParentButtonFontBold.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkParentButtonFontBold.UseVisualStyleBackColor = True
        '
        'cmbChildButtonSize
        '
        Me.cmbChildButtonSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbChildButtonSize.FormattingEnabled = True
        Me.cmbChildButtonSize.Location = New System.Drawing.Point(443, 191)
        Me.cmbChildButtonSize.Name = "cmbChildButtonSize"
        Me.cmbChildButtonSize.Size = New System.Drawing.Size(104, 26)
        Me.cmbChildButtonSize.TabIndex = 18
        '
        'cmbParentButtonSize
        '
        Me.cmbParentButtonSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbParentButtonSize.FormattingEnabled = True
        Me.cmbParentButtonSize.Location = New System.Drawing.Point(443, 139)
        Me.cmbParentButtonSize.Name = "cmbParentButtonSize"
        Me.cmbParentButtonSize.Size = New System.Drawing.Size(104, 26)
        Me.cmbParentButtonSize.TabIndex = 13
        '
        'cmbChildButtonFont
        '
        Me.cmbChildButtonFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbChildButtonFont.FormattingEnabled = True
        Me.cmbChildButtonFont.Location = New System.Drawing.Point(243, 191)
        Me.cmbChildButtonFont.Name = "cmbChildButtonFont"
        Me.cmbChildButtonFont.Size = New System.Drawing.Size(196, 26)
        Me.cmbChildButtonFont.TabIndex = 16
        '
        'cmbParentButtonFont
        '
        Me.cmbParentButtonFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbParentButtonFont.FormattingEnabled = True
        Me.cmbParentButtonFont.Location = New System.Drawing.Point(243, 139)
        Me.cmbParentButtonFont.Name = "cmbParentButtonFont"
        Me.cmbParentButtonFont.Size = New System.Drawing.Size(196, 26)
        Me.cmbParentButtonFont.TabIndex = 12
        '
        'btnApplyFont
        '
        Me.btnApplyFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnApplyFont.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.btnApplyFont.Image = CType(resources.GetObject("btnApplyFont.Image"), System.Drawing.Image)
        Me.btnApplyFont.Location = New System.Drawing.Point(770, 139)
        Me.btnApplyFont.Name = "btnApplyFont"
        Me.btnApplyFont.Size = New System.Drawing.Size(163, 78)
        Me.btnApplyFont.TabIndex = 21
        Me.btnApplyFont.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(445, 168)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(103, 20)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "Size"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(553, 168)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(103, 20)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "Bold"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(445, 116)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(103, 20)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Size"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label11.Location = New System.Drawing.Point(3, 193)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(234, 20)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "Child Button Font"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(553, 116)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(103, 20)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Bold"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label8.Location = New System.Drawing.Point(3, 141)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(234, 20)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Parent Button Font"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chkReprintTheOldFood)
        Me.TabPage2.Controls.Add(Me.Label113)
        Me.TabPage2.Controls.Add(Me.cmbCashRegisterBrand)
        Me.TabPage2.Controls.Add(Me.btnClearReceipts)
        Me.TabPage2.Controls.Add(Me.txtPrintReceiptCopiesOnStart)
        Me.TabPage2.Controls.Add(Me.txtDefaultPrintLayout)
        Me.TabPage2.Controls.Add(Me.txtPrintOrderCopies)
        Me.TabPage2.Controls.Add(Me.txtPrintReceiptCopies)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.cmbPrinter)
        Me.TabPage2.Controls.Add(Me.txtsRegisterMachinePrintingFolder)
        Me.TabPage2.Controls.Add(Me.chkPrintReceiptDetailTax)
        Me.TabPage2.Controls.Add(Me.chkPrintReceiptTipLine)
        Me.TabPage2.Controls.Add(Me.Label98)
        Me.TabPage2.Controls.Add(Me.chkPrintReceiptHeader)
        Me.TabPage2.Controls.Add(Me.Label97)
        Me.TabPage2.Controls.Add(Me.chkReceiptHasAllOrderDetails)
        Me.TabPage2.Controls.Add(Me.Label44)
        Me.TabPage2.Controls.Add(Me.chkPrintReceiptAfterStartPreparing)
        Me.TabPage2.Controls.Add(Me.chkPrintAfterOutForDelivery)
        Me.TabPage2.Controls.Add(Me.Label41)
        Me.TabPage2.Controls.Add(Me.chkQntyBeforeNameInReceipt)
        Me.TabPage2.Controls.Add(Me.chkPrintAfterStartPreparing)
        Me.TabPage2.Controls.Add(Me.Label106)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label110)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label67)
        Me.TabPage2.Controls.Add(Me.Label111)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Location = New System.Drawing.Point(4, 33)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(958, 476)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Printing"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'cmbCashRegisterBrand
        '
        Me.cmbCashRegisterBrand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCashRegisterBrand.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbCashRegisterBrand.FormattingEnabled = True
        Me.cmbCashRegisterBrand.Location = New System.Drawing.Point(647, 317)
        Me.cmbCashRegisterBrand.Name = "cmbCashRegisterBrand"
        Me.cmbCashRegisterBrand.Size = New System.Drawing.Size(295, 33)
        Me.cmbCashRegisterBrand.TabIndex = 18
        '
        'btnClearReceipts
        '
        Me.btnClearReceipts.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClearReceipts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClearReceipts.Location = New System.Drawing.Point(643, 420)
        Me.btnClearReceipts.Name = "btnClearReceipts"
        Me.btnClearReceipts.Size = New System.Drawing.Size(299, 45)
        Me.btnClearReceipts.TabIndex = 17
        Me.btnClearReceipts.Text = "Clear Receipts"
        Me.btnClearReceipts.UseVisualStyleBackColor = True
        '
        'txtPrintReceiptCopiesOnStart
        '
        Me.txtPrintReceiptCopiesOnStart.BackColor = System.Drawing.Color.White
        Me.txtPrintReceiptCopiesOnStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtPrintReceiptCopiesOnStart.ForeColor = System.Drawing.Color.Black
        Me.txtPrintReceiptCopiesOnStart.Location = New System.Drawing.Point(545, 248)
        Me.txtPrintReceiptCopiesOnStart.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.txtPrintReceiptCopiesOnStart.Name = "txtPrintReceiptCopiesOnStart"
        Me.txtPrintReceiptCopiesOnStart.Size = New System.Drawing.Size(73, 31)
        Me.txtPrintReceiptCopiesOnStart.TabIndex = 9
        Me.txtPrintReceiptCopiesOnStart.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtDefaultPrintLayout
        '
        Me.txtDefaultPrintLayout.BackColor = System.Drawing.Color.White
        Me.txtDefaultPrintLayout.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtDefaultPrintLayout.ForeColor = System.Drawing.Color.Black
        Me.txtDefaultPrintLayout.Location = New System.Drawing.Point(879, 12)
        Me.txtDefaultPrintLayout.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtDefaultPrintLayout.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtDefaultPrintLayout.Name = "txtDefaultPrintLayout"
        Me.txtDefaultPrintLayout.Size = New System.Drawing.Size(73, 31)
        Me.txtDefaultPrintLayout.TabIndex = 6
        Me.txtDefaultPrintLayout.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'txtPrintOrderCopies
        '
        Me.txtPrintOrderCopies.BackColor = System.Drawing.Color.White
        Me.txtPrintOrderCopies.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtPrintOrderCopies.ForeColor = System.Drawing.Color.Black
        Me.txtPrintOrderCopies.Location = New System.Drawing.Point(545, 212)
        Me.txtPrintOrderCopies.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.txtPrintOrderCopies.Name = "txtPrintOrderCopies"
        Me.txtPrintOrderCopies.Size = New System.Drawing.Size(73, 31)
        Me.txtPrintOrderCopies.TabIndex = 6
        Me.txtPrintOrderCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtPrintReceiptCopies
        '
        Me.txtPrintReceiptCopies.BackColor = System.Drawing.Color.White
        Me.txtPrintReceiptCopies.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtPrintReceiptCopies.ForeColor = System.Drawing.Color.Black
        Me.txtPrintReceiptCopies.Location = New System.Drawing.Point(545, 284)
        Me.txtPrintReceiptCopies.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.txtPrintReceiptCopies.Name = "txtPrintReceiptCopies"
        Me.txtPrintReceiptCopies.Size = New System.Drawing.Size(73, 31)
        Me.txtPrintReceiptCopies.TabIndex = 12
        Me.txtPrintReceiptCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtReceiptLine6)
        Me.GroupBox2.Controls.Add(Me.txtReceiptLine5)
        Me.GroupBox2.Controls.Add(Me.txtReceiptLine4)
        Me.GroupBox2.Controls.Add(Me.txtReceiptLine3)
        Me.GroupBox2.Controls.Add(Me.txtReceiptLine2)
        Me.GroupBox2.Controls.Add(Me.txtReceiptLine1)
        Me.GroupBox2.Controls.Add(Me.chkReceiptLineBold6)
        Me.GroupBox2.Controls.Add(Me.chkReceiptLineBold4)
        Me.GroupBox2.Controls.Add(Me.chkReceiptLineBold2)
        Me.GroupBox2.Controls.Add(Me.chkReceiptLineBold5)
        Me.GroupBox2.Controls.Add(Me.chkReceiptLineBold3)
        Me.GroupBox2.Controls.Add(Me.cmbReceiptLine6)
        Me.GroupBox2.Controls.Add(Me.cmbReceiptLine4)
        Me.GroupBox2.Controls.Add(Me.chkReceiptLineBold1)
        Me.GroupBox2.Controls.Add(Me.cmbReceiptLine5)
        Me.GroupBox2.Controls.Add(Me.cmbReceiptLine3)
        Me.GroupBox2.Controls.Add(Me.cmbReceiptLine2)
        Me.GroupBox2.Controls.Add(Me.cmbReceiptLine1)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.Label31)
        Me.GroupBox2.Controls.Add(Me.Label30)
        Me.GroupBox2.Controls.Add(Me.Label29)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(610, 205)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Receipt Header"
        '
        'txtReceiptLine6
        '
        Me.txtReceiptLine6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtReceiptLine6.Location = New System.Drawing.Point(139, 174)
        Me.txtReceiptLine6.MaxLength = 200
        Me.txtReceiptLine6.Name = "txtReceiptLine6"
        Me.txtReceiptLine6.Size = New System.Drawing.Size(243, 26)
        Me.txtReceiptLine6.TabIndex = 23
        Me.txtReceiptLine6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtReceiptLine5
        '
        Me.txtReceiptLine5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtReceiptLine5.Location = New System.Drawing.Point(139, 146)
        Me.txtReceiptLine5.MaxLength = 200
        Me.txtReceiptLine5.Name = "txtReceiptLine5"
        Me.txtReceiptLine5.Size = New System.Drawing.Size(243, 26)
        Me.txtReceiptLine5.TabIndex = 19
        Me.txtReceiptLine5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtReceiptLine4
        '
        Me.txtReceiptLine4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtReceiptLine4.Location = New System.Drawing.Point(139, 119)
        Me.txtReceiptLine4.MaxLength = 200
        Me.txtReceiptLine4.Name = "txtReceiptLine4"
        Me.txtReceiptLine4.Size = New System.Drawing.Size(243, 26)
        Me.txtReceiptLine4.TabIndex = 15
        Me.txtReceiptLine4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtReceiptLine3
        '
        Me.txtReceiptLine3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtReceiptLine3.Location = New System.Drawing.Point(139, 91)
        Me.txtReceiptLine3.MaxLength = 200
        Me.txtReceiptLine3.Name = "txtReceiptLine3"
        Me.txtReceiptLine3.Size = New System.Drawing.Size(243, 26)
        Me.txtReceiptLine3.TabIndex = 11
        Me.txtReceiptLine3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtReceiptLine2
        '
        Me.txtReceiptLine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtReceiptLine2.Location = New System.Drawing.Point(139, 63)
        Me.txtReceiptLine2.MaxLength = 200
        Me.txtReceiptLine2.Name = "txtReceiptLine2"
        Me.txtReceiptLine2.Size = New System.Drawing.Size(243, 26)
        Me.txtReceiptLine2.TabIndex = 7
        Me.txtReceiptLine2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtReceiptLine1
        '
        Me.txtReceiptLine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtReceiptLine1.Location = New System.Drawing.Point(139, 35)
        Me.txtReceiptLine1.MaxLength = 200
        Me.txtReceiptLine1.Name = "txtReceiptLine1"
        Me.txtReceiptLine1.Size = New System.Drawing.Size(243, 26)
        Me.txtReceiptLine1.TabIndex = 1
        Me.txtReceiptLine1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkReceiptLineBold6
        '
        Me.chkReceiptLineBold6.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkReceiptLineBold6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkReceiptLineBold6.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkReceiptLineBold6.Location = New System.Drawing.Point(498, 176)
        Me.chkReceiptLineBold6.Name = "chkReceiptLineBold6"
        Me.chkReceiptLineBold6.Size = New System.Drawing.Size(103, 26)
        Me.chkReceiptLineBold6.TabIndex = 25
        Me.chkReceiptLineBold6.Text = "YES"
        Me.chkReceiptLineBold6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkReceiptLineBold6.UseVisualStyleBackColor = True
        '
        'chkReceiptLineBold4
        '
        Me.chkReceiptLineBold4.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkReceiptLineBold4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkReceiptLineBold4.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkReceiptLineBold4.Location = New System.Drawing.Point(498, 120)
        Me.chkReceiptLineBold4.Name = "chkReceiptLineBold4"
        Me.chkReceiptLineBold4.Size = New System.Drawing.Size(103, 26)
        Me.chkReceiptLineBold4.TabIndex = 17
        Me.chkReceiptLineBold4.Text = "YES"
        Me.chkReceiptLineBold4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkReceiptLineBold4.UseVisualStyleBackColor = True
        '
        'chkReceiptLineBold2
        '
        Me.chkReceiptLineBold2.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkReceiptLineBold2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkReceiptLineBold2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkReceiptLineBold2.Location = New System.Drawing.Point(498, 64)
        Me.chkReceiptLineBold2.Name = "chkReceiptLineBold2"
        Me.chkReceiptLineBold2.Size = New System.Drawing.Size(103, 26)
        Me.chkReceiptLineBold2.TabIndex = 9
        Me.chkReceiptLineBold2.Text = "YES"
        Me.chkReceiptLineBold2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkReceiptLineBold2.UseVisualStyleBackColor = True
        '
        'chkReceiptLineBold5
        '
        Me.chkReceiptLineBold5.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkReceiptLineBold5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkReceiptLineBold5.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkReceiptLineBold5.Location = New System.Drawing.Point(498, 148)
        Me.chkReceiptLineBold5.Name = "chkReceiptLineBold5"
        Me.chkReceiptLineBold5.Size = New System.Drawing.Size(103, 26)
        Me.chkReceiptLineBold5.TabIndex = 21
        Me.chkReceiptLineBold5.Text = "YES"
        Me.chkReceiptLineBold5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkReceiptLineBold5.UseVisualStyleBackColor = True
        '
        'chkReceiptLineBold3
        '
        Me.chkReceiptLineBold3.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkReceiptLineBold3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkReceiptLineBold3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkReceiptLineBold3.Location = New System.Drawing.Point(498, 92)
        Me.chkReceiptLineBold3.Name = "chkReceiptLineBold3"
        Me.chkReceiptLineBold3.Size = New System.Drawing.Size(103, 26)
        Me.chkReceiptLineBold3.TabIndex = 13
        Me.chkReceiptLineBold3.Text = "YES"
        Me.chkReceiptLineBold3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkReceiptLineBold3.UseVisualStyleBackColor = True
        '
        'cmbReceiptLine6
        '
        Me.cmbReceiptLine6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbReceiptLine6.FormattingEnabled = True
        Me.cmbReceiptLine6.Location = New System.Drawing.Point(388, 176)
        Me.cmbReceiptLine6.Name = "cmbReceiptLine6"
        Me.cmbReceiptLine6.Size = New System.Drawing.Size(104, 26)
        Me.cmbReceiptLine6.TabIndex = 24
        '
        'cmbReceiptLine4
        '
        Me.cmbReceiptLine4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbReceiptLine4.FormattingEnabled = True
        Me.cmbReceiptLine4.Location = New System.Drawing.Point(388, 120)
        Me.cmbReceiptLine4.Name = "cmbReceiptLine4"
        Me.cmbReceiptLine4.Size = New System.Drawing.Size(104, 26)
        Me.cmbReceiptLine4.TabIndex = 16
        '
        'chkReceiptLineBold1
        '
        Me.chkReceiptLineBold1.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkReceiptLineBold1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkReceiptLineBold1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkReceiptLineBold1.Location = New System.Drawing.Point(498, 36)
        Me.chkReceiptLineBold1.Name = "chkReceiptLineBold1"
        Me.chkReceiptLineBold1.Size = New System.Drawing.Size(103, 26)
        Me.chkReceiptLineBold1.TabIndex = 5
        Me.chkReceiptLineBold1.Text = "YES"
        Me.chkReceiptLineBold1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkReceiptLineBold1.UseVisualStyleBackColor = True
        '
        'cmbReceiptLine5
        '
        Me.cmbReceiptLine5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbReceiptLine5.FormattingEnabled = True
        Me.cmbReceiptLine5.Location = New System.Drawing.Point(388, 148)
        Me.cmbReceiptLine5.Name = "cmbReceiptLine5"
        Me.cmbReceiptLine5.Size = New System.Drawing.Size(104, 26)
        Me.cmbReceiptLine5.TabIndex = 20
        '
        'cmbReceiptLine3
        '
        Me.cmbReceiptLine3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbReceiptLine3.FormattingEnabled = True
        Me.cmbReceiptLine3.Location = New System.Drawing.Point(388, 92)
        Me.cmbReceiptLine3.Name = "cmbReceiptLine3"
        Me.cmbReceiptLine3.Size = New System.Drawing.Size(104, 26)
        Me.cmbReceiptLine3.TabIndex = 12
        '
        'cmbReceiptLine2
        '
        Me.cmbReceiptLine2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbReceiptLine2.FormattingEnabled = True
        Me.cmbReceiptLine2.Location = New System.Drawing.Point(388, 64)
        Me.cmbReceiptLine2.Name = "cmbReceiptLine2"
        Me.cmbReceiptLine2.Size = New System.Drawing.Size(104, 26)
        Me.cmbReceiptLine2.TabIndex = 8
        '
        'cmbReceiptLine1
        '
        Me.cmbReceiptLine1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbReceiptLine1.FormattingEnabled = True
        Me.cmbReceiptLine1.Location = New System.Drawing.Point(388, 36)
    End Sub

End Class
