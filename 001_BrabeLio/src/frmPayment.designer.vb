<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPayment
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPayment))
        Me.pnlCash = New System.Windows.Forms.Panel
        Me.btnFinilizeCash = New System.Windows.Forms.Button
        Me.txtChange = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtCash = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtRemainAmount = New System.Windows.Forms.NumericUpDown
        Me.lblPrice = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlCreditCard = New System.Windows.Forms.Panel
        Me.txtRemainAmountCreditCard = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtAmountToCharge = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtsCreditCardNo = New System.Windows.Forms.TextBox
        Me.btnFinalizeCreditCard = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblMessage = New System.Windows.Forms.Label
        Me.btnReset = New System.Windows.Forms.Button
        Me.pnlGiftCard = New System.Windows.Forms.Panel
        Me.grdGiftCard = New System.Windows.Forms.DataGridView
        Me.txtRemainAmountGiftCard = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtAmountToChargeGiftCard = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtGiftCardNo = New System.Windows.Forms.TextBox
        Me.btnApproveGiftCard = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.UcCashConsole1 = New BrabeLio.ucCashConsole
        Me.UcPaymentConsole1 = New BrabeLio.ucPaymentConsole
        Me.pnlCash.SuspendLayout()
        CType(Me.txtChange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCash, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRemainAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCreditCard.SuspendLayout()
        CType(Me.txtRemainAmountCreditCard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountToCharge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGiftCard.SuspendLayout()
        CType(Me.grdGiftCard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRemainAmountGiftCard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmountToChargeGiftCard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlCash
        '
        Me.pnlCash.Controls.Add(Me.btnFinilizeCash)
        Me.pnlCash.Controls.Add(Me.txtChange)
        Me.pnlCash.Controls.Add(Me.Label2)
        Me.pnlCash.Controls.Add(Me.txtCash)
        Me.pnlCash.Controls.Add(Me.Label1)
        Me.pnlCash.Controls.Add(Me.txtRemainAmount)
        Me.pnlCash.Controls.Add(Me.lblPrice)
        Me.pnlCash.Location = New System.Drawing.Point(740, 68)
        Me.pnlCash.Name = "pnlCash"
        Me.pnlCash.Size = New System.Drawing.Size(390, 312)
        Me.pnlCash.TabIndex = 2
        '
        'btnFinilizeCash
        '
        Me.btnFinilizeCash.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnFinilizeCash.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnFinilizeCash.Location = New System.Drawing.Point(3, 224)
        Me.btnFinilizeCash.Name = "btnFinilizeCash"
        Me.btnFinilizeCash.Size = New System.Drawing.Size(384, 85)
        Me.btnFinilizeCash.TabIndex = 11
        Me.btnFinilizeCash.Text = "ACCEPT CASH"
        Me.btnFinilizeCash.UseVisualStyleBackColor = False
        '
        'txtChange
        '
        Me.txtChange.BackColor = System.Drawing.Color.White
        Me.txtChange.DecimalPlaces = 2
        Me.txtChange.Enabled = False
        Me.txtChange.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtChange.ForeColor = System.Drawing.Color.Black
        Me.txtChange.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtChange.Location = New System.Drawing.Point(243, 116)
        Me.txtChange.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtChange.Minimum = New Decimal(New Integer() {9999999, 0, 0, -2147483648})
        Me.txtChange.Name = "txtChange"
        Me.txtChange.ReadOnly = True
        Me.txtChange.Size = New System.Drawing.Size(144, 44)
        Me.txtChange.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label2.Location = New System.Drawing.Point(7, 121)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(232, 35)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Change"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCash
        '
        Me.txtCash.BackColor = System.Drawing.Color.White
        Me.txtCash.DecimalPlaces = 2
        Me.txtCash.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtCash.ForeColor = System.Drawing.Color.Black
        Me.txtCash.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtCash.Location = New System.Drawing.Point(243, 67)
        Me.txtCash.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtCash.Name = "txtCash"
        Me.txtCash.Size = New System.Drawing.Size(144, 44)
        Me.txtCash.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(7, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 35)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Cash Received"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRemainAmount
        '
        Me.txtRemainAmount.BackColor = System.Drawing.Color.White
        Me.txtRemainAmount.DecimalPlaces = 2
        Me.txtRemainAmount.Enabled = False
        Me.txtRemainAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtRemainAmount.ForeColor = System.Drawing.Color.Black
        Me.txtRemainAmount.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtRemainAmount.Location = New System.Drawing.Point(243, 18)
        Me.txtRemainAmount.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtRemainAmount.Minimum = New Decimal(New Integer() {9999999, 0, 0, -2147483648})
        Me.txtRemainAmount.Name = "txtRemainAmount"
        Me.txtRemainAmount.ReadOnly = True
        Me.txtRemainAmount.Size = New System.Drawing.Size(144, 44)
        Me.txtRemainAmount.TabIndex = 9
        '
        'lblPrice
        '
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblPrice.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblPrice.Location = New System.Drawing.Point(7, 24)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(232, 35)
        Me.lblPrice.TabIndex = 8
        Me.lblPrice.Text = "Remain Amount"
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'pnlCreditCard
        '
        Me.pnlCreditCard.Controls.Add(Me.txtRemainAmountCreditCard)
        Me.pnlCreditCard.Controls.Add(Me.Label4)
        Me.pnlCreditCard.Controls.Add(Me.txtAmountToCharge)
        Me.pnlCreditCard.Controls.Add(Me.Label3)
        Me.pnlCreditCard.Controls.Add(Me.txtsCreditCardNo)
        Me.pnlCreditCard.Controls.Add(Me.btnFinalizeCreditCard)
        Me.pnlCreditCard.Controls.Add(Me.Label5)
        Me.pnlCreditCard.Location = New System.Drawing.Point(529, 177)
        Me.pnlCreditCard.Name = "pnlCreditCard"
        Me.pnlCreditCard.Size = New System.Drawing.Size(390, 312)
        Me.pnlCreditCard.TabIndex = 3
        '
        'txtRemainAmountCreditCard
        '
        Me.txtRemainAmountCreditCard.BackColor = System.Drawing.Color.White
        Me.txtRemainAmountCreditCard.DecimalPlaces = 2
        Me.txtRemainAmountCreditCard.Enabled = False
        Me.txtRemainAmountCreditCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtRemainAmountCreditCard.ForeColor = System.Drawing.Color.Black
        Me.txtRemainAmountCreditCard.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtRemainAmountCreditCard.Location = New System.Drawing.Point(243, 3)
        Me.txtRemainAmountCreditCard.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtRemainAmountCreditCard.Minimum = New Decimal(New Integer() {9999999, 0, 0, -2147483648})
        Me.txtRemainAmountCreditCard.Name = "txtRemainAmountCreditCard"
        Me.txtRemainAmountCreditCard.ReadOnly = True
        Me.txtRemainAmountCreditCard.Size = New System.Drawing.Size(144, 44)
        Me.txtRemainAmountCreditCard.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label4.Location = New System.Drawing.Point(7, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(232, 35)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Remain Amount"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAmountToCharge
        '
        Me.txtAmountToCharge.BackColor = System.Drawing.Color.White
        Me.txtAmountToCharge.DecimalPlaces = 2
        Me.txtAmountToCharge.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtAmountToCharge.ForeColor = System.Drawing.Color.Black
        Me.txtAmountToCharge.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtAmountToCharge.Location = New System.Drawing.Point(243, 53)
        Me.txtAmountToCharge.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtAmountToCharge.Name = "txtAmountToCharge"
        Me.txtAmountToCharge.Size = New System.Drawing.Size(144, 44)
        Me.txtAmountToCharge.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label3.Location = New System.Drawing.Point(7, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(232, 35)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Amount"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtsCreditCardNo
        '
        Me.txtsCreditCardNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsCreditCardNo.Location = New System.Drawing.Point(243, 103)
        Me.txtsCreditCardNo.MaxLength = 100
        Me.txtsCreditCardNo.Name = "txtsCreditCardNo"
        Me.txtsCreditCardNo.Size = New System.Drawing.Size(144, 35)
        Me.txtsCreditCardNo.TabIndex = 12
        '
        'btnFinalizeCreditCard
        '
        Me.btnFinalizeCreditCard.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnFinalizeCreditCard.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnFinalizeCreditCard.Location = New System.Drawing.Point(3, 224)
        Me.btnFinalizeCreditCard.Name = "btnFinalizeCreditCard"
        Me.btnFinalizeCreditCard.Size = New System.Drawing.Size(384, 85)
        Me.btnFinalizeCreditCard.TabIndex = 11
        Me.btnFinalizeCreditCard.Text = "APPROVED"
        Me.btnFinalizeCreditCard.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label5.Location = New System.Drawing.Point(5, 103)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(232, 35)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Card Number"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMessage
        '
        Me.lblMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(1, 1)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(904, 61)
        Me.lblMessage.TabIndex = 4
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnReset
        '
        Me.btnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReset.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReset.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnReset.Location = New System.Drawing.Point(911, 1)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(219, 61)
        Me.btnReset.TabIndex = 11
        Me.btnReset.Text = "RESET"
        Me.btnReset.UseVisualStyleBackColor = False
        '
        'pnlGiftCard
        '
        Me.pnlGiftCard.Controls.Add(Me.grdGiftCard)
        Me.pnlGiftCard.Controls.Add(Me.txtRemainAmountGiftCard)
        Me.pnlGiftCard.Controls.Add(Me.Label6)
        Me.pnlGiftCard.Controls.Add(Me.txtAmountToChargeGiftCard)
        Me.pnlGiftCard.Controls.Add(Me.Label7)
        Me.pnlGiftCard.Controls.Add(Me.txtGiftCardNo)
        Me.pnlGiftCard.Controls.Add(Me.btnApproveGiftCard)
        Me.pnlGiftCard.Controls.Add(Me.Label8)
        Me.pnlGiftCard.Location = New System.Drawing.Point(131, 86)
        Me.pnlGiftCard.Name = "pnlGiftCard"
        Me.pnlGiftCard.Size = New System.Drawing.Size(800, 312)
        Me.pnlGiftCard.TabIndex = 12
        '
        'grdGiftCard
        '
        Me.grdGiftCard.AllowUserToAddRows = False
        Me.grdGiftCard.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.grdGiftCard.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdGiftCard.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdGiftCard.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdGiftCard.DefaultCellStyle = DataGridViewCellStyle4
        Me.grdGiftCard.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdGiftCard.Location = New System.Drawing.Point(416, 3)
        Me.grdGiftCard.MultiSelect = False
        Me.grdGiftCard.Name = "grdGiftCard"
        Me.grdGiftCard.RowTemplate.Height = 32
        Me.grdGiftCard.ReadOnly = True
        Me.grdGiftCard.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdGiftCard.Size = New System.Drawing.Size(381, 227)
        Me.grdGiftCard.TabIndex = 17
        '
        'txtRemainAmountGiftCard
        '
        Me.txtRemainAmountGiftCard.BackColor = System.Drawing.Color.White
        Me.txtRemainAmountGiftCard.DecimalPlaces = 2
        Me.txtRemainAmountGiftCard.Enabled = False
        Me.txtRemainAmountGiftCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtRemainAmountGiftCard.ForeColor = System.Drawing.Color.Black
        Me.txtRemainAmountGiftCard.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtRemainAmountGiftCard.Location = New System.Drawing.Point(243, 3)
        Me.txtRemainAmountGiftCard.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtRemainAmountGiftCard.Minimum = New Decimal(New Integer() {9999999, 0, 0, -2147483648})
        Me.txtRemainAmountGiftCard.Name = "txtRemainAmountGiftCard"
        Me.txtRemainAmountGiftCard.ReadOnly = True
        Me.txtRemainAmountGiftCard.Size = New System.Drawing.Size(167, 44)
        Me.txtRemainAmountGiftCard.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label6.Location = New System.Drawing.Point(5, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(232, 35)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Remain Amount"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAmountToChargeGiftCard
        '
        Me.txtAmountToChargeGiftCard.BackColor = System.Drawing.Color.White
        Me.txtAmountToChargeGiftCard.DecimalPlaces = 2
        Me.txtAmountToChargeGiftCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtAmountToChargeGiftCard.ForeColor = System.Drawing.Color.Black
        Me.txtAmountToChargeGiftCard.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtAmountToChargeGiftCard.Location = New System.Drawing.Point(243, 53)
        Me.txtAmountToChargeGiftCard.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtAmountToChargeGiftCard.Name = "txtAmountToChargeGiftCard"
        Me.txtAmountToChargeGiftCard.Size = New System.Drawing.Size(167, 44)
        Me.txtAmountToChargeGiftCard.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label7.Location = New System.Drawing.Point(5, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(232, 35)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Amount"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGiftCardNo
        '
        Me.txtGiftCardNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtGiftCardNo.Location = New System.Drawing.Point(243, 103)
        Me.txtGiftCardNo.MaxLength = 100
        Me.txtGiftCardNo.Name = "txtGiftCardNo"
        Me.txtGiftCardNo.Size = New System.Drawing.Size(167, 35)
        Me.txtGiftCardNo.TabIndex = 12
        '
        'btnApproveGiftCard
        '
        Me.btnApproveGiftCard.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnApproveGiftCard.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnApproveGiftCard.Location = New System.Drawing.Point(3, 224)
        Me.btnApproveGiftCard.Name = "btnApproveGiftCard"
        Me.btnApproveGiftCard.Size = New System.Drawing.Size(407, 85)
        Me.btnApproveGiftCard.TabIndex = 11
        Me.btnApproveGiftCard.Text = "APPROVED"
        Me.btnApproveGiftCard.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label8.Location = New System.Drawing.Point(5, 102)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(232, 35)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Gift Card Number"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UcCashConsole1
        '
        Me.UcCashConsole1.Location = New System.Drawing.Point(55, 160)
        Me.UcCashConsole1.Name = "UcCashConsole1"
        Me.UcCashConsole1.Size = New System.Drawing.Size(501, 329)
        Me.UcCashConsole1.TabIndex = 1
        '
        'UcPaymentConsole1
        '
        Me.UcPaymentConsole1.Location = New System.Drawing.Point(12, 111)
        Me.UcPaymentConsole1.Name = "UcPaymentConsole1"
        Me.UcPaymentConsole1.Size = New System.Drawing.Size(706, 305)
        Me.UcPaymentConsole1.TabIndex = 0
        '
        'frmPayment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1130, 518)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlGiftCard)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.pnlCreditCard)
        Me.Controls.Add(Me.pnlCash)
        Me.Controls.Add(Me.UcCashConsole1)
        Me.Controls.Add(Me.UcPaymentConsole1)
        Me.Controls.Add(Me.btnReset)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmPayment"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Payment"
        Me.pnlCash.ResumeLayout(False)
        CType(Me.txtChange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCash, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRemainAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCreditCard.ResumeLayout(False)
        Me.pnlCreditCard.PerformLayout()
        CType(Me.txtRemainAmountCreditCard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountToCharge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGiftCard.ResumeLayout(False)
        Me.pnlGiftCard.PerformLayout()
        CType(Me.grdGiftCard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRemainAmountGiftCard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmountToChargeGiftCard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UcPaymentConsole1 As BrabeLio.ucPaymentConsole
    Friend WithEvents UcCashConsole1 As BrabeLio.ucCashConsole
    Friend WithEvents pnlCash As System.Windows.Forms.Panel
    Friend WithEvents txtChange As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCash As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRemainAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnFinilizeCash As System.Windows.Forms.Button
    Friend WithEvents pnlCreditCard As System.Windows.Forms.Panel
    Friend WithEvents btnFinalizeCreditCard As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtsCreditCardNo As System.Windows.Forms.TextBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents txtAmountToCharge As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtRemainAmountCreditCard As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents pnlGiftCard As System.Windows.Forms.Panel
    Friend WithEvents txtRemainAmountGiftCard As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAmountToChargeGiftCard As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtGiftCardNo As System.Windows.Forms.TextBox
    Friend WithEvents btnApproveGiftCard As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents grdGiftCard As System.Windows.Forms.DataGridView
End Class
