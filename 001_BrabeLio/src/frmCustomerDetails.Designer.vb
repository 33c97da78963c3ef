<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerDetails))
        Me.txtsEmail = New System.Windows.Forms.TextBox()
        Me.lblsEmail = New System.Windows.Forms.Label()
        Me.txtsPassword = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCustomerDiscountID = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSynch = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtdPointsEarned = New System.Windows.Forms.NumericUpDown()
        Me.btnTopUp = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnNewGiftCard = New System.Windows.Forms.Button()
        Me.btnCreatGiftCard = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        CType(Me.txtCustomerDiscountID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdPointsEarned, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtsEmail
        '
        Me.txtsEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsEmail.Location = New System.Drawing.Point(129, 12)
        Me.txtsEmail.MaxLength = 200
        Me.txtsEmail.Name = "txtsEmail"
        Me.txtsEmail.Size = New System.Drawing.Size(312, 31)
        Me.txtsEmail.TabIndex = 1
        '
        'lblsEmail
        '
        Me.lblsEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsEmail.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblsEmail.Location = New System.Drawing.Point(12, 19)
        Me.lblsEmail.Name = "lblsEmail"
        Me.lblsEmail.Size = New System.Drawing.Size(111, 20)
        Me.lblsEmail.TabIndex = 0
        Me.lblsEmail.Text = "Email"
        Me.lblsEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtsPassword
        '
        Me.txtsPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsPassword.Location = New System.Drawing.Point(129, 49)
        Me.txtsPassword.MaxLength = 200
        Me.txtsPassword.Name = "txtsPassword"
        Me.txtsPassword.Size = New System.Drawing.Size(312, 31)
        Me.txtsPassword.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(12, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Password"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCustomerDiscountID
        '
        Me.txtCustomerDiscountID.BackColor = System.Drawing.Color.White
        Me.txtCustomerDiscountID.DecimalPlaces = 2
        Me.txtCustomerDiscountID.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtCustomerDiscountID.ForeColor = System.Drawing.Color.Black
        Me.txtCustomerDiscountID.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtCustomerDiscountID.Location = New System.Drawing.Point(129, 86)
        Me.txtCustomerDiscountID.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtCustomerDiscountID.Minimum = New Decimal(New Integer() {9999999, 0, 0, -2147483648})
        Me.txtCustomerDiscountID.Name = "txtCustomerDiscountID"
        Me.txtCustomerDiscountID.Size = New System.Drawing.Size(113, 31)
        Me.txtCustomerDiscountID.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label2.Location = New System.Drawing.Point(12, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Discount"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.Location = New System.Drawing.Point(408, 351)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(217, 54)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSynch
        '
        Me.btnSynch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSynch.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSynch.Location = New System.Drawing.Point(12, 351)
        Me.btnSynch.Name = "btnSynch"
        Me.btnSynch.Size = New System.Drawing.Size(173, 56)
        Me.btnSynch.TabIndex = 8
        Me.btnSynch.Text = "Sync"
        Me.btnSynch.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Red
        Me.btnCancel.Location = New System.Drawing.Point(451, 61)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(166, 43)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Red
        Me.btnSave.Location = New System.Drawing.Point(451, 12)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(166, 43)
        Me.btnSave.TabIndex = 6
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(149, 31)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Earned Points"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtdPointsEarned
        '
        Me.txtdPointsEarned.BackColor = System.Drawing.Color.White
        Me.txtdPointsEarned.DecimalPlaces = 2
        Me.txtdPointsEarned.Enabled = False
        Me.txtdPointsEarned.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtdPointsEarned.ForeColor = System.Drawing.Color.Black
        Me.txtdPointsEarned.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtdPointsEarned.Location = New System.Drawing.Point(14, 59)
        Me.txtdPointsEarned.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtdPointsEarned.Name = "txtdPointsEarned"
        Me.txtdPointsEarned.Size = New System.Drawing.Size(126, 31)
        Me.txtdPointsEarned.TabIndex = 5
        '
        'btnTopUp
        '
        Me.btnTopUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTopUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnTopUp.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.btnTopUp.Location = New System.Drawing.Point(191, 25)
        Me.btnTopUp.Name = "btnTopUp"
        Me.btnTopUp.Size = New System.Drawing.Size(422, 44)
        Me.btnTopUp.TabIndex = 8
        Me.btnTopUp.Text = "Top Up Gift Card With Existing Points"
        Me.btnTopUp.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnNewGiftCard)
        Me.GroupBox1.Controls.Add(Me.btnCreatGiftCard)
        Me.GroupBox1.Controls.Add(Me.btnTopUp)
        Me.GroupBox1.Controls.Add(Me.txtdPointsEarned)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 148)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(623, 185)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Gift Cards && Points"
        '
        'btnNewGiftCard
        '
        Me.btnNewGiftCard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewGiftCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnNewGiftCard.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.btnNewGiftCard.Location = New System.Drawing.Point(191, 134)
        Me.btnNewGiftCard.Name = "btnNewGiftCard"
        Me.btnNewGiftCard.Size = New System.Drawing.Size(422, 44)
        Me.btnNewGiftCard.TabIndex = 8
        Me.btnNewGiftCard.Text = "Create New Gift Card"
        Me.btnNewGiftCard.UseVisualStyleBackColor = True
        '
        'btnCreatGiftCard
        '
        Me.btnCreatGiftCard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreatGiftCard.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCreatGiftCard.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.btnCreatGiftCard.Location = New System.Drawing.Point(191, 75)
        Me.btnCreatGiftCard.Name = "btnCreatGiftCard"
        Me.btnCreatGiftCard.Size = New System.Drawing.Size(422, 44)
        Me.btnCreatGiftCard.TabIndex = 8
        Me.btnCreatGiftCard.Text = "Create Gift Card With Existing Points"
        Me.btnCreatGiftCard.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnCancel)
        Me.GroupBox2.Controls.Add(Me.btnSave)
        Me.GroupBox2.Controls.Add(Me.txtCustomerDiscountID)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.lblsEmail)
        Me.GroupBox2.Controls.Add(Me.txtsPassword)
        Me.GroupBox2.Controls.Add(Me.txtsEmail)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(623, 128)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        '
        'frmCustomerDetails
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(637, 417)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnSynch)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCustomerDetails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Customer Details"
        CType(Me.txtCustomerDiscountID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdPointsEarned, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtsEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblsEmail As System.Windows.Forms.Label
    Friend WithEvents txtsPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerDiscountID As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSynch As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtdPointsEarned As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnTopUp As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNewGiftCard As System.Windows.Forms.Button
    Friend WithEvents btnCreatGiftCard As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
