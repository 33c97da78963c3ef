<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaymentTypes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPaymentTypes))
        Me.chkCreditCard = New System.Windows.Forms.CheckBox()
        Me.chkDebitCard = New System.Windows.Forms.CheckBox()
        Me.chkCheck = New System.Windows.Forms.CheckBox()
        Me.chkGiftCard = New System.Windows.Forms.CheckBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkPaymentCreditCardAskNumber = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkPaymentDebitCardAskNumber = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpPayments = New System.Windows.Forms.TabPage()
        Me.tpRefunds = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkPaymentCreditCardAskNumberRefund = New System.Windows.Forms.CheckBox()
        Me.chkCreditCardRefund = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkGiftCardRefund = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.chkPaymentDebitCardAskNumberRefund = New System.Windows.Forms.CheckBox()
        Me.chkDebitCardRefund = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.chkCheckRefund = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpPayments.SuspendLayout()
        Me.tpRefunds.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkCreditCard
        '
        Me.chkCreditCard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCreditCard.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkCreditCard.Checked = True
        Me.chkCreditCard.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCreditCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkCreditCard.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkCreditCard.Location = New System.Drawing.Point(8, 14)
        Me.chkCreditCard.Name = "chkCreditCard"
        Me.chkCreditCard.Size = New System.Drawing.Size(167, 71)
        Me.chkCreditCard.TabIndex = 2
        Me.chkCreditCard.Text = "Credit Card Disabled"
        Me.chkCreditCard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkCreditCard.UseVisualStyleBackColor = True
        '
        'chkDebitCard
        '
        Me.chkDebitCard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDebitCard.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkDebitCard.Checked = True
        Me.chkDebitCard.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDebitCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkDebitCard.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkDebitCard.Location = New System.Drawing.Point(8, 14)
        Me.chkDebitCard.Name = "chkDebitCard"
        Me.chkDebitCard.Size = New System.Drawing.Size(167, 71)
        Me.chkDebitCard.TabIndex = 2
        Me.chkDebitCard.Text = "Debit Card Disabled"
        Me.chkDebitCard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkDebitCard.UseVisualStyleBackColor = True
        '
        'chkCheck
        '
        Me.chkCheck.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCheck.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkCheck.Checked = True
        Me.chkCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkCheck.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkCheck.Location = New System.Drawing.Point(8, 14)
        Me.chkCheck.Name = "chkCheck"
        Me.chkCheck.Size = New System.Drawing.Size(167, 71)
        Me.chkCheck.TabIndex = 2
        Me.chkCheck.Text = "Check Disabled"
        Me.chkCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkCheck.UseVisualStyleBackColor = True
        '
        'chkGiftCard
        '
        Me.chkGiftCard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkGiftCard.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkGiftCard.Checked = True
        Me.chkGiftCard.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGiftCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkGiftCard.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkGiftCard.Location = New System.Drawing.Point(8, 14)
        Me.chkGiftCard.Name = "chkGiftCard"
        Me.chkGiftCard.Size = New System.Drawing.Size(167, 71)
        Me.chkGiftCard.TabIndex = 2
        Me.chkGiftCard.Text = "Gift Card Disabled"
        Me.chkGiftCard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkGiftCard.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(12, 411)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(556, 45)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkPaymentCreditCardAskNumber)
        Me.GroupBox1.Controls.Add(Me.chkCreditCard)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(533, 88)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'chkPaymentCreditCardAskNumber
        '
        Me.chkPaymentCreditCardAskNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPaymentCreditCardAskNumber.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPaymentCreditCardAskNumber.Checked = True
        Me.chkPaymentCreditCardAskNumber.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPaymentCreditCardAskNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkPaymentCreditCardAskNumber.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkPaymentCreditCardAskNumber.Location = New System.Drawing.Point(181, 13)
        Me.chkPaymentCreditCardAskNumber.Name = "chkPaymentCreditCardAskNumber"
        Me.chkPaymentCreditCardAskNumber.Size = New System.Drawing.Size(344, 37)
        Me.chkPaymentCreditCardAskNumber.TabIndex = 2
        Me.chkPaymentCreditCardAskNumber.Text = "Credit Card Disabled"
        Me.chkPaymentCreditCardAskNumber.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkPaymentCreditCardAskNumber.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkPaymentDebitCardAskNumber)
        Me.GroupBox2.Controls.Add(Me.chkDebitCard)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 93)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(533, 88)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        '
        'chkPaymentDebitCardAskNumber
        '
        Me.chkPaymentDebitCardAskNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPaymentDebitCardAskNumber.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPaymentDebitCardAskNumber.Checked = True
        Me.chkPaymentDebitCardAskNumber.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPaymentDebitCardAskNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkPaymentDebitCardAskNumber.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkPaymentDebitCardAskNumber.Location = New System.Drawing.Point(181, 19)
        Me.chkPaymentDebitCardAskNumber.Name = "chkPaymentDebitCardAskNumber"
        Me.chkPaymentDebitCardAskNumber.Size = New System.Drawing.Size(344, 37)
        Me.chkPaymentDebitCardAskNumber.TabIndex = 2
        Me.chkPaymentDebitCardAskNumber.Text = "Credit Card Disabled"
        Me.chkPaymentDebitCardAskNumber.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkPaymentDebitCardAskNumber.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkCheck)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 181)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(533, 88)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkGiftCard)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 269)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(533, 88)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpPayments)
        Me.TabControl1.Controls.Add(Me.tpRefunds)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(556, 401)
        Me.TabControl1.TabIndex = 8
        '
        'tpPayments
        '
        Me.tpPayments.Controls.Add(Me.GroupBox1)
        Me.tpPayments.Controls.Add(Me.GroupBox4)
        Me.tpPayments.Controls.Add(Me.GroupBox2)
        Me.tpPayments.Controls.Add(Me.GroupBox3)
        Me.tpPayments.Location = New System.Drawing.Point(4, 34)
        Me.tpPayments.Name = "tpPayments"
        Me.tpPayments.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPayments.Size = New System.Drawing.Size(548, 363)
        Me.tpPayments.TabIndex = 0
        Me.tpPayments.Text = "Payments"
        Me.tpPayments.UseVisualStyleBackColor = True
        '
        'tpRefunds
        '
        Me.tpRefunds.Controls.Add(Me.GroupBox5)
        Me.tpRefunds.Controls.Add(Me.GroupBox6)
        Me.tpRefunds.Controls.Add(Me.GroupBox7)
        Me.tpRefunds.Controls.Add(Me.GroupBox8)
        Me.tpRefunds.Location = New System.Drawing.Point(4, 34)
        Me.tpRefunds.Name = "tpRefunds"
        Me.tpRefunds.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRefunds.Size = New System.Drawing.Size(548, 363)
        Me.tpRefunds.TabIndex = 1
        Me.tpRefunds.Text = "Refunds"
        Me.tpRefunds.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkPaymentCreditCardAskNumberRefund)
        Me.GroupBox5.Controls.Add(Me.chkCreditCardRefund)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 5)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(533, 88)
        Me.GroupBox5.TabIndex = 8
        Me.GroupBox5.TabStop = False
        '
        'chkPaymentCreditCardAskNumberRefund
        '
        Me.chkPaymentCreditCardAskNumberRefund.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPaymentCreditCardAskNumberRefund.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPaymentCreditCardAskNumberRefund.Checked = True
        Me.chkPaymentCreditCardAskNumberRefund.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPaymentCreditCardAskNumberRefund.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkPaymentCreditCardAskNumberRefund.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkPaymentCreditCardAskNumberRefund.Location = New System.Drawing.Point(222, 13)
        Me.chkPaymentCreditCardAskNumberRefund.Name = "chkPaymentCreditCardAskNumberRefund"
        Me.chkPaymentCreditCardAskNumberRefund.Size = New System.Drawing.Size(303, 37)
        Me.chkPaymentCreditCardAskNumberRefund.TabIndex = 2
        Me.chkPaymentCreditCardAskNumberRefund.Text = "Credit Card Disabled"
        Me.chkPaymentCreditCardAskNumberRefund.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkPaymentCreditCardAskNumberRefund.UseVisualStyleBackColor = True
        Me.chkPaymentCreditCardAskNumberRefund.Visible = False
        '
        'chkCreditCardRefund
        '
        Me.chkCreditCardRefund.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCreditCardRefund.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkCreditCardRefund.Checked = True
        Me.chkCreditCardRefund.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCreditCardRefund.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkCreditCardRefund.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkCreditCardRefund.Location = New System.Drawing.Point(8, 14)
        Me.chkCreditCardRefund.Name = "chkCreditCardRefund"
        Me.chkCreditCardRefund.Size = New System.Drawing.Size(167, 71)
        Me.chkCreditCardRefund.TabIndex = 2
        Me.chkCreditCardRefund.Text = "Credit Card Disabled"
        Me.chkCreditCardRefund.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkCreditCardRefund.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkGiftCardRefund)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 269)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(533, 88)
        Me.GroupBox6.TabIndex = 11
        Me.GroupBox6.TabStop = False
        '
        'chkGiftCardRefund
        '
        Me.chkGiftCardRefund.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkGiftCardRefund.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkGiftCardRefund.Checked = True
        Me.chkGiftCardRefund.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGiftCardRefund.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkGiftCardRefund.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkGiftCardRefund.Location = New System.Drawing.Point(8, 14)
        Me.chkGiftCardRefund.Name = "chkGiftCardRefund"
        Me.chkGiftCardRefund.Size = New System.Drawing.Size(167, 71)
        Me.chkGiftCardRefund.TabIndex = 2
        Me.chkGiftCardRefund.Text = "Gift Card Disabled"
        Me.chkGiftCardRefund.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkGiftCardRefund.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkPaymentDebitCardAskNumberRefund)
        Me.GroupBox7.Controls.Add(Me.chkDebitCardRefund)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 93)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(533, 88)
        Me.GroupBox7.TabIndex = 9
        Me.GroupBox7.TabStop = False
        '
        'chkPaymentDebitCardAskNumberRefund
        '
        Me.chkPaymentDebitCardAskNumberRefund.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPaymentDebitCardAskNumberRefund.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPaymentDebitCardAskNumberRefund.Checked = True
        Me.chkPaymentDebitCardAskNumberRefund.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPaymentDebitCardAskNumberRefund.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkPaymentDebitCardAskNumberRefund.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkPaymentDebitCardAskNumberRefund.Location = New System.Drawing.Point(222, 19)
        Me.chkPaymentDebitCardAskNumberRefund.Name = "chkPaymentDebitCardAskNumberRefund"
        Me.chkPaymentDebitCardAskNumberRefund.Size = New System.Drawing.Size(303, 37)
        Me.chkPaymentDebitCardAskNumberRefund.TabIndex = 2
        Me.chkPaymentDebitCardAskNumberRefund.Text = "Credit Card Disabled"
        Me.chkPaymentDebitCardAskNumberRefund.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkPaymentDebitCardAskNumberRefund.UseVisualStyleBackColor = True
        Me.chkPaymentDebitCardAskNumberRefund.Visible = False
        '
        'chkDebitCardRefund
        '
        Me.chkDebitCardRefund.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDebitCardRefund.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkDebitCardRefund.Checked = True
        Me.chkDebitCardRefund.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDebitCardRefund.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkDebitCardRefund.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkDebitCardRefund.Location = New System.Drawing.Point(8, 14)
        Me.chkDebitCardRefund.Name = "chkDebitCardRefund"
        Me.chkDebitCardRefund.Size = New System.Drawing.Size(167, 71)
        Me.chkDebitCardRefund.TabIndex = 2
        Me.chkDebitCardRefund.Text = "Debit Card Disabled"
        Me.chkDebitCardRefund.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkDebitCardRefund.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkCheckRefund)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 181)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(533, 88)
        Me.GroupBox8.TabIndex = 10
        Me.GroupBox8.TabStop = False
        '
        'chkCheckRefund
        '
        Me.chkCheckRefund.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCheckRefund.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkCheckRefund.Checked = True
        Me.chkCheckRefund.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCheckRefund.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkCheckRefund.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkCheckRefund.Location = New System.Drawing.Point(8, 14)
        Me.chkCheckRefund.Name = "chkCheckRefund"
        Me.chkCheckRefund.Size = New System.Drawing.Size(167, 71)
        Me.chkCheckRefund.TabIndex = 2
        Me.chkCheckRefund.Text = "Check Disabled"
        Me.chkCheckRefund.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkCheckRefund.UseVisualStyleBackColor = True
        '
        'frmPaymentTypes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(572, 468)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPaymentTypes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Accepted Payment Types"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpPayments.ResumeLayout(False)
        Me.tpRefunds.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkCreditCard As System.Windows.Forms.CheckBox
    Friend WithEvents chkDebitCard As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheck As System.Windows.Forms.CheckBox
    Friend WithEvents chkGiftCard As System.Windows.Forms.CheckBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPaymentCreditCardAskNumber As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaymentDebitCardAskNumber As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpPayments As System.Windows.Forms.TabPage
    Friend WithEvents tpRefunds As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPaymentCreditCardAskNumberRefund As System.Windows.Forms.CheckBox
    Friend WithEvents chkCreditCardRefund As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkGiftCardRefund As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPaymentDebitCardAskNumberRefund As System.Windows.Forms.CheckBox
    Friend WithEvents chkDebitCardRefund As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCheckRefund As System.Windows.Forms.CheckBox
End Class
