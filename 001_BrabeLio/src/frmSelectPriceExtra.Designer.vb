<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectPriceExtra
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectPriceExtra))
        Me.lblExtraStr = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnReturnSelected = New System.Windows.Forms.Button()
        Me.txtdPrice = New System.Windows.Forms.NumericUpDown()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.btnDiscount_0 = New System.Windows.Forms.Button()
        Me.btnDiscount_10 = New System.Windows.Forms.Button()
        Me.btnDiscount_20 = New System.Windows.Forms.Button()
        Me.btnDiscount_30 = New System.Windows.Forms.Button()
        Me.btnDiscount_40 = New System.Windows.Forms.Button()
        Me.btnDiscount_50 = New System.Windows.Forms.Button()
        Me.btnDiscount_60 = New System.Windows.Forms.Button()
        CType(Me.txtdPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblExtraStr
        '
        Me.lblExtraStr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblExtraStr.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblExtraStr.Location = New System.Drawing.Point(252, 9)
        Me.lblExtraStr.Name = "lblExtraStr"
        Me.lblExtraStr.Size = New System.Drawing.Size(105, 40)
        Me.lblExtraStr.TabIndex = 15
        Me.lblExtraStr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(407, 151)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(150, 54)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnReturnSelected
        '
        Me.btnReturnSelected.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReturnSelected.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnReturnSelected.Location = New System.Drawing.Point(12, 151)
        Me.btnReturnSelected.Name = "btnReturnSelected"
        Me.btnReturnSelected.Size = New System.Drawing.Size(276, 54)
        Me.btnReturnSelected.TabIndex = 13
        Me.btnReturnSelected.Text = "Return Selected"
        Me.btnReturnSelected.UseVisualStyleBackColor = False
        '
        'txtdPrice
        '
        Me.txtdPrice.BackColor = System.Drawing.Color.White
        Me.txtdPrice.DecimalPlaces = 2
        Me.txtdPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtdPrice.ForeColor = System.Drawing.Color.Black
        Me.txtdPrice.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtdPrice.Location = New System.Drawing.Point(133, 9)
        Me.txtdPrice.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtdPrice.Minimum = New Decimal(New Integer() {9999999, 0, 0, -2147483648})
        Me.txtdPrice.Name = "txtdPrice"
        Me.txtdPrice.Size = New System.Drawing.Size(113, 40)
        Me.txtdPrice.TabIndex = 12
        '
        'lblPrice
        '
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblPrice.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblPrice.Location = New System.Drawing.Point(12, 9)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(115, 40)
        Me.lblPrice.TabIndex = 11
        Me.lblPrice.Text = "Price"
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDiscount_0
        '
        Me.btnDiscount_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDiscount_0.Location = New System.Drawing.Point(16, 63)
        Me.btnDiscount_0.Name = "btnDiscount_0"
        Me.btnDiscount_0.Size = New System.Drawing.Size(72, 72)
        Me.btnDiscount_0.TabIndex = 16
        Me.btnDiscount_0.Text = "0%"
        Me.btnDiscount_0.UseVisualStyleBackColor = True
        '
        'btnDiscount_10
        '
        Me.btnDiscount_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDiscount_10.Location = New System.Drawing.Point(94, 63)
        Me.btnDiscount_10.Name = "btnDiscount_10"
        Me.btnDiscount_10.Size = New System.Drawing.Size(72, 72)
        Me.btnDiscount_10.TabIndex = 16
        Me.btnDiscount_10.Text = "10%"
        Me.btnDiscount_10.UseVisualStyleBackColor = True
        '
        'btnDiscount_20
        '
        Me.btnDiscount_20.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDiscount_20.Location = New System.Drawing.Point(174, 63)
        Me.btnDiscount_20.Name = "btnDiscount_20"
        Me.btnDiscount_20.Size = New System.Drawing.Size(72, 72)
        Me.btnDiscount_20.TabIndex = 16
        Me.btnDiscount_20.Text = "20%"
        Me.btnDiscount_20.UseVisualStyleBackColor = True
        '
        'btnDiscount_30
        '
        Me.btnDiscount_30.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDiscount_30.Location = New System.Drawing.Point(252, 63)
        Me.btnDiscount_30.Name = "btnDiscount_30"
        Me.btnDiscount_30.Size = New System.Drawing.Size(72, 72)
        Me.btnDiscount_30.TabIndex = 16
        Me.btnDiscount_30.Text = "30%"
        Me.btnDiscount_30.UseVisualStyleBackColor = True
        '
        'btnDiscount_40
        '
        Me.btnDiscount_40.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDiscount_40.Location = New System.Drawing.Point(330, 63)
        Me.btnDiscount_40.Name = "btnDiscount_40"
        Me.btnDiscount_40.Size = New System.Drawing.Size(72, 72)
        Me.btnDiscount_40.TabIndex = 16
        Me.btnDiscount_40.Text = "40%"
        Me.btnDiscount_40.UseVisualStyleBackColor = True
        '
        'btnDiscount_50
        '
        Me.btnDiscount_50.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDiscount_50.Location = New System.Drawing.Point(408, 63)
        Me.btnDiscount_50.Name = "btnDiscount_50"
        Me.btnDiscount_50.Size = New System.Drawing.Size(72, 72)
        Me.btnDiscount_50.TabIndex = 16
        Me.btnDiscount_50.Text = "50%"
        Me.btnDiscount_50.UseVisualStyleBackColor = True
        '
        'btnDiscount_60
        '
        Me.btnDiscount_60.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDiscount_60.Location = New System.Drawing.Point(486, 63)
        Me.btnDiscount_60.Name = "btnDiscount_60"
        Me.btnDiscount_60.Size = New System.Drawing.Size(72, 72)
        Me.btnDiscount_60.TabIndex = 16
        Me.btnDiscount_60.Text = "60%"
        Me.btnDiscount_60.UseVisualStyleBackColor = True
        '
        'frmSelectPriceExtra
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(569, 217)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnDiscount_60)
        Me.Controls.Add(Me.btnDiscount_50)
        Me.Controls.Add(Me.btnDiscount_40)
        Me.Controls.Add(Me.btnDiscount_30)
        Me.Controls.Add(Me.btnDiscount_20)
        Me.Controls.Add(Me.btnDiscount_10)
        Me.Controls.Add(Me.btnDiscount_0)
        Me.Controls.Add(Me.lblExtraStr)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnReturnSelected)
        Me.Controls.Add(Me.txtdPrice)
        Me.Controls.Add(Me.lblPrice)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSelectPriceExtra"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Price"
        CType(Me.txtdPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblExtraStr As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnReturnSelected As System.Windows.Forms.Button
    Friend WithEvents txtdPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents btnDiscount_0 As System.Windows.Forms.Button
    Friend WithEvents btnDiscount_10 As System.Windows.Forms.Button
    Friend WithEvents btnDiscount_20 As System.Windows.Forms.Button
    Friend WithEvents btnDiscount_30 As System.Windows.Forms.Button
    Friend WithEvents btnDiscount_40 As System.Windows.Forms.Button
    Friend WithEvents btnDiscount_50 As System.Windows.Forms.Button
    Friend WithEvents btnDiscount_60 As System.Windows.Forms.Button
End Class
