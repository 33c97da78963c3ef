<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangeOrderPrice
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChangeOrderPrice))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnChangePrice = New System.Windows.Forms.Button
        Me.txtdPrice = New System.Windows.Forms.NumericUpDown
        Me.lblPrice = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtOriginalPrice = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDiscount = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtMinOrderTotal = New System.Windows.Forms.NumericUpDown
        CType(Me.txtdPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOriginalPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinOrderTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(307, 257)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(163, 54)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnChangePrice
        '
        Me.btnChangePrice.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnChangePrice.Location = New System.Drawing.Point(12, 257)
        Me.btnChangePrice.Name = "btnChangePrice"
        Me.btnChangePrice.Size = New System.Drawing.Size(249, 54)
        Me.btnChangePrice.TabIndex = 8
        Me.btnChangePrice.Text = "Change Price"
        Me.btnChangePrice.UseVisualStyleBackColor = True
        '
        'txtdPrice
        '
        Me.txtdPrice.BackColor = System.Drawing.Color.White
        Me.txtdPrice.DecimalPlaces = 2
        Me.txtdPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtdPrice.ForeColor = System.Drawing.Color.Black
        Me.txtdPrice.Location = New System.Drawing.Point(307, 186)
        Me.txtdPrice.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtdPrice.Name = "txtdPrice"
        Me.txtdPrice.Size = New System.Drawing.Size(163, 40)
        Me.txtdPrice.TabIndex = 1
        '
        'lblPrice
        '
        Me.lblPrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblPrice.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblPrice.Location = New System.Drawing.Point(12, 186)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(289, 40)
        Me.lblPrice.TabIndex = 0
        Me.lblPrice.Text = "New Price"
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(289, 40)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Price Before Fees"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOriginalPrice
        '
        Me.txtOriginalPrice.BackColor = System.Drawing.Color.White
        Me.txtOriginalPrice.DecimalPlaces = 2
        Me.txtOriginalPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtOriginalPrice.ForeColor = System.Drawing.Color.Black
        Me.txtOriginalPrice.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOriginalPrice.Location = New System.Drawing.Point(307, 12)
        Me.txtOriginalPrice.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtOriginalPrice.Minimum = New Decimal(New Integer() {9999999, 0, 0, -2147483648})
        Me.txtOriginalPrice.Name = "txtOriginalPrice"
        Me.txtOriginalPrice.ReadOnly = True
        Me.txtOriginalPrice.Size = New System.Drawing.Size(163, 40)
        Me.txtOriginalPrice.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label2.Location = New System.Drawing.Point(12, 137)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(289, 40)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Discount %"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDiscount
        '
        Me.txtDiscount.BackColor = System.Drawing.Color.White
        Me.txtDiscount.DecimalPlaces = 2
        Me.txtDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtDiscount.ForeColor = System.Drawing.Color.Black
        Me.txtDiscount.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.txtDiscount.Location = New System.Drawing.Point(307, 137)
        Me.txtDiscount.Name = "txtDiscount"
        Me.txtDiscount.Size = New System.Drawing.Size(163, 40)
        Me.txtDiscount.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label3.Location = New System.Drawing.Point(12, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(289, 40)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Min Order Total"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Visible = False
        '
        'txtMinOrderTotal
        '
        Me.txtMinOrderTotal.BackColor = System.Drawing.Color.White
        Me.txtMinOrderTotal.DecimalPlaces = 2
        Me.txtMinOrderTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtMinOrderTotal.ForeColor = System.Drawing.Color.Black
        Me.txtMinOrderTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMinOrderTotal.Location = New System.Drawing.Point(307, 58)
        Me.txtMinOrderTotal.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtMinOrderTotal.Minimum = New Decimal(New Integer() {9999999, 0, 0, -2147483648})
        Me.txtMinOrderTotal.Name = "txtMinOrderTotal"
        Me.txtMinOrderTotal.ReadOnly = True
        Me.txtMinOrderTotal.Size = New System.Drawing.Size(163, 40)
        Me.txtMinOrderTotal.TabIndex = 7
        Me.txtMinOrderTotal.Visible = False
        '
        'frmChangeOrderPrice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 323)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnChangePrice)
        Me.Controls.Add(Me.txtMinOrderTotal)
        Me.Controls.Add(Me.txtOriginalPrice)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDiscount)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtdPrice)
        Me.Controls.Add(Me.lblPrice)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmChangeOrderPrice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Change Order Price"
        CType(Me.txtdPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtOriginalPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinOrderTotal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnChangePrice As System.Windows.Forms.Button
    Friend WithEvents txtdPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtOriginalPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDiscount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMinOrderTotal As System.Windows.Forms.NumericUpDown
End Class
