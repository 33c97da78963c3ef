<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSelectPricePOS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectPricePOS))
        Me.btnDiscount_60 = New System.Windows.Forms.Button()
        Me.btnDiscount_50 = New System.Windows.Forms.Button()
        Me.btnDiscount_40 = New System.Windows.Forms.Button()
        Me.btnDiscount_30 = New System.Windows.Forms.Button()
        Me.btnDiscount_20 = New System.Windows.Forms.Button()
        Me.btnDiscount_10 = New System.Windows.Forms.Button()
        Me.btnDiscount_0 = New System.Windows.Forms.Button()
        Me.lblExtraStr = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnReturnSelected = New System.Windows.Forms.Button()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.btn_1 = New System.Windows.Forms.Button()
        Me.btn_2 = New System.Windows.Forms.Button()
        Me.btn_3 = New System.Windows.Forms.Button()
        Me.btn_4 = New System.Windows.Forms.Button()
        Me.btn_5 = New System.Windows.Forms.Button()
        Me.btn_6 = New System.Windows.Forms.Button()
        Me.btn_7 = New System.Windows.Forms.Button()
        Me.btn_8 = New System.Windows.Forms.Button()
        Me.btn_9 = New System.Windows.Forms.Button()
        Me.btn_0 = New System.Windows.Forms.Button()
        Me.btn_comma = New System.Windows.Forms.Button()
        Me.btn_BackSpace = New System.Windows.Forms.Button()
        Me.txtdPrice = New BrabeLio.MyNumericUpDown()
        CType(Me.txtdPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnDiscount_60
        '
        Me.btnDiscount_60.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDiscount_60.Location = New System.Drawing.Point(290, 141)
        Me.btnDiscount_60.Name = "btnDiscount_60"
        Me.btnDiscount_60.Size = New System.Drawing.Size(72, 72)
        Me.btnDiscount_60.TabIndex = 22
        Me.btnDiscount_60.Text = "60%"
        Me.btnDiscount_60.UseVisualStyleBackColor = True
        '
        'btnDiscount_50
        '
        Me.btnDiscount_50.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDiscount_50.Location = New System.Drawing.Point(212, 141)
        Me.btnDiscount_50.Name = "btnDiscount_50"
        Me.btnDiscount_50.Size = New System.Drawing.Size(72, 72)
        Me.btnDiscount_50.TabIndex = 25
        Me.btnDiscount_50.Text = "50%"
        Me.btnDiscount_50.UseVisualStyleBackColor = True
        '
        'btnDiscount_40
        '
        Me.btnDiscount_40.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDiscount_40.Location = New System.Drawing.Point(134, 141)
        Me.btnDiscount_40.Name = "btnDiscount_40"
        Me.btnDiscount_40.Size = New System.Drawing.Size(72, 72)
        Me.btnDiscount_40.TabIndex = 24
        Me.btnDiscount_40.Text = "40%"
        Me.btnDiscount_40.UseVisualStyleBackColor = True
        '
        'btnDiscount_30
        '
        Me.btnDiscount_30.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDiscount_30.Location = New System.Drawing.Point(290, 63)
        Me.btnDiscount_30.Name = "btnDiscount_30"
        Me.btnDiscount_30.Size = New System.Drawing.Size(72, 72)
        Me.btnDiscount_30.TabIndex = 26
        Me.btnDiscount_30.Text = "30%"
        Me.btnDiscount_30.UseVisualStyleBackColor = True
        '
        'btnDiscount_20
        '
        Me.btnDiscount_20.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDiscount_20.Location = New System.Drawing.Point(212, 63)
        Me.btnDiscount_20.Name = "btnDiscount_20"
        Me.btnDiscount_20.Size = New System.Drawing.Size(72, 72)
        Me.btnDiscount_20.TabIndex = 28
        Me.btnDiscount_20.Text = "20%"
        Me.btnDiscount_20.UseVisualStyleBackColor = True
        '
        'btnDiscount_10
        '
        Me.btnDiscount_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDiscount_10.Location = New System.Drawing.Point(134, 63)
        Me.btnDiscount_10.Name = "btnDiscount_10"
        Me.btnDiscount_10.Size = New System.Drawing.Size(72, 72)
        Me.btnDiscount_10.TabIndex = 27
        Me.btnDiscount_10.Text = "10%"
        Me.btnDiscount_10.UseVisualStyleBackColor = True
        '
        'btnDiscount_0
        '
        Me.btnDiscount_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDiscount_0.Location = New System.Drawing.Point(16, 63)
        Me.btnDiscount_0.Name = "btnDiscount_0"
        Me.btnDiscount_0.Size = New System.Drawing.Size(112, 150)
        Me.btnDiscount_0.TabIndex = 23
        Me.btnDiscount_0.Text = "0%"
        Me.btnDiscount_0.UseVisualStyleBackColor = True
        '
        'lblExtraStr
        '
        Me.lblExtraStr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblExtraStr.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblExtraStr.Location = New System.Drawing.Point(268, 9)
        Me.lblExtraStr.Name = "lblExtraStr"
        Me.lblExtraStr.Size = New System.Drawing.Size(105, 40)
        Me.lblExtraStr.TabIndex = 21
        Me.lblExtraStr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(379, 219)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(150, 54)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnReturnSelected
        '
        Me.btnReturnSelected.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReturnSelected.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnReturnSelected.Location = New System.Drawing.Point(16, 219)
        Me.btnReturnSelected.Name = "btnReturnSelected"
        Me.btnReturnSelected.Size = New System.Drawing.Size(276, 54)
        Me.btnReturnSelected.TabIndex = 19
        Me.btnReturnSelected.Text = "Return Selected"
        Me.btnReturnSelected.UseVisualStyleBackColor = False
        '
        'lblPrice
        '
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblPrice.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblPrice.Location = New System.Drawing.Point(12, 9)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(115, 40)
        Me.lblPrice.TabIndex = 17
        Me.lblPrice.Text = "Price"
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_1
        '
        Me.btn_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_1.Location = New System.Drawing.Point(395, 45)
        Me.btn_1.Name = "btn_1"
        Me.btn_1.Size = New System.Drawing.Size(36, 50)
        Me.btn_1.TabIndex = 27
        Me.btn_1.Text = "1"
        Me.btn_1.UseVisualStyleBackColor = True
        Me.btn_1.Visible = False
        '
        'btn_2
        '
        Me.btn_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_2.Location = New System.Drawing.Point(435, 45)
        Me.btn_2.Name = "btn_2"
        Me.btn_2.Size = New System.Drawing.Size(36, 50)
        Me.btn_2.TabIndex = 27
        Me.btn_2.Text = "2"
        Me.btn_2.UseVisualStyleBackColor = True
        Me.btn_2.Visible = False
        '
        'btn_3
        '
        Me.btn_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_3.Location = New System.Drawing.Point(478, 45)
        Me.btn_3.Name = "btn_3"
        Me.btn_3.Size = New System.Drawing.Size(36, 50)
        Me.btn_3.TabIndex = 27
        Me.btn_3.Text = "3"
        Me.btn_3.UseVisualStyleBackColor = True
        Me.btn_3.Visible = False
        '
        'btn_4
        '
        Me.btn_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_4.Location = New System.Drawing.Point(395, 101)
        Me.btn_4.Name = "btn_4"
        Me.btn_4.Size = New System.Drawing.Size(36, 50)
        Me.btn_4.TabIndex = 27
        Me.btn_4.Text = "4"
        Me.btn_4.UseVisualStyleBackColor = True
        Me.btn_4.Visible = False
        '
        'btn_5
        '
        Me.btn_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_5.Location = New System.Drawing.Point(435, 101)
        Me.btn_5.Name = "btn_5"
        Me.btn_5.Size = New System.Drawing.Size(36, 50)
        Me.btn_5.TabIndex = 27
        Me.btn_5.Text = "5"
        Me.btn_5.UseVisualStyleBackColor = True
        Me.btn_5.Visible = False
        '
        'btn_6
        '
        Me.btn_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_6.Location = New System.Drawing.Point(478, 101)
        Me.btn_6.Name = "btn_6"
        Me.btn_6.Size = New System.Drawing.Size(36, 50)
        Me.btn_6.TabIndex = 27
        Me.btn_6.Text = "6"
        Me.btn_6.UseVisualStyleBackColor = True
        Me.btn_6.Visible = False
        '
        'btn_7
        '
        Me.btn_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_7.Location = New System.Drawing.Point(395, 157)
        Me.btn_7.Name = "btn_7"
        Me.btn_7.Size = New System.Drawing.Size(36, 50)
        Me.btn_7.TabIndex = 27
        Me.btn_7.Text = "7"
        Me.btn_7.UseVisualStyleBackColor = True
        Me.btn_7.Visible = False
        '
        'btn_8
        '
        Me.btn_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_8.Location = New System.Drawing.Point(435, 157)
        Me.btn_8.Name = "btn_8"
        Me.btn_8.Size = New System.Drawing.Size(36, 50)
        Me.btn_8.TabIndex = 27
        Me.btn_8.Text = "8"
        Me.btn_8.UseVisualStyleBackColor = True
        Me.btn_8.Visible = False
        '
        'btn_9
        '
        Me.btn_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_9.Location = New System.Drawing.Point(478, 157)
        Me.btn_9.Name = "btn_9"
        Me.btn_9.Size = New System.Drawing.Size(36, 50)
        Me.btn_9.TabIndex = 27
        Me.btn_9.Text = "9"
        Me.btn_9.UseVisualStyleBackColor = True
        Me.btn_9.Visible = False
        '
        'btn_0
        '
        Me.btn_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_0.Location = New System.Drawing.Point(395, 211)
        Me.btn_0.Name = "btn_0"
        Me.btn_0.Size = New System.Drawing.Size(76, 50)
        Me.btn_0.TabIndex = 27
        Me.btn_0.Text = "0"
        Me.btn_0.UseVisualStyleBackColor = True
        Me.btn_0.Visible = False
        '
        'btn_comma
        '
        Me.btn_comma.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_comma.Location = New System.Drawing.Point(478, 211)
        Me.btn_comma.Name = "btn_comma"
        Me.btn_comma.Size = New System.Drawing.Size(36, 50)
        Me.btn_comma.TabIndex = 27
        Me.btn_comma.Text = ","
        Me.btn_comma.UseVisualStyleBackColor = True
        Me.btn_comma.Visible = False
        '
        'btn_BackSpace
        '
        Me.btn_BackSpace.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_BackSpace.Image = CType(resources.GetObject("btn_BackSpace.Image"), System.Drawing.Image)
        Me.btn_BackSpace.Location = New System.Drawing.Point(400, 15)
        Me.btn_BackSpace.Name = "btn_BackSpace"
        Me.btn_BackSpace.Size = New System.Drawing.Size(114, 30)
        Me.btn_BackSpace.TabIndex = 27
        Me.btn_BackSpace.UseVisualStyleBackColor = True
        Me.btn_BackSpace.Visible = False
        '
        'txtdPrice
        '
        Me.txtdPrice._SelectionLength = 0
        Me.txtdPrice._SelectionStart = 0
        Me.txtdPrice.DecimalPlaces = 2
        Me.txtdPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtdPrice.Location = New System.Drawing.Point(128, 7)
        Me.txtdPrice.Margin = New System.Windows.Forms.Padding(10, 9, 10, 9)
        Me.txtdPrice.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.txtdPrice.Minimum = New Decimal(New Integer() {999999, 0, 0, -2147483648})
        Me.txtdPrice.Name = "txtdPrice"
        Me.txtdPrice.Size = New System.Drawing.Size(138, 44)
        Me.txtdPrice.TabIndex = 30
        '
        'frmSelectPricePOS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 284)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtdPrice)
        Me.Controls.Add(Me.btnDiscount_60)
        Me.Controls.Add(Me.btnDiscount_50)
        Me.Controls.Add(Me.btnDiscount_40)
        Me.Controls.Add(Me.btnDiscount_30)
        Me.Controls.Add(Me.btnDiscount_20)
        Me.Controls.Add(Me.btn_comma)
        Me.Controls.Add(Me.btn_BackSpace)
        Me.Controls.Add(Me.btn_0)
        Me.Controls.Add(Me.btn_9)
        Me.Controls.Add(Me.btn_6)
        Me.Controls.Add(Me.btn_3)
        Me.Controls.Add(Me.btn_8)
        Me.Controls.Add(Me.btn_5)
        Me.Controls.Add(Me.btn_2)
        Me.Controls.Add(Me.btn_7)
        Me.Controls.Add(Me.btn_4)
        Me.Controls.Add(Me.btn_1)
        Me.Controls.Add(Me.btnDiscount_10)
        Me.Controls.Add(Me.btnDiscount_0)
        Me.Controls.Add(Me.lblExtraStr)
        Me.Controls.Add(Me.btnReturnSelected)
        Me.Controls.Add(Me.lblPrice)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSelectPricePOS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Select Price"
        CType(Me.txtdPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

End Sub
    Friend WithEvents btnDiscount_60 As System.Windows.Forms.Button
    Friend WithEvents btnDiscount_50 As System.Windows.Forms.Button
    Friend WithEvents btnDiscount_40 As System.Windows.Forms.Button
    Friend WithEvents btnDiscount_30 As System.Windows.Forms.Button
    Friend WithEvents btnDiscount_20 As System.Windows.Forms.Button
    Friend WithEvents btnDiscount_10 As System.Windows.Forms.Button
    Friend WithEvents btnDiscount_0 As System.Windows.Forms.Button
    Friend WithEvents lblExtraStr As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnReturnSelected As System.Windows.Forms.Button
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents btn_1 As System.Windows.Forms.Button
    Friend WithEvents btn_2 As System.Windows.Forms.Button
    Friend WithEvents btn_3 As System.Windows.Forms.Button
    Friend WithEvents btn_4 As System.Windows.Forms.Button
    Friend WithEvents btn_5 As System.Windows.Forms.Button
    Friend WithEvents btn_6 As System.Windows.Forms.Button
    Friend WithEvents btn_7 As System.Windows.Forms.Button
    Friend WithEvents btn_8 As System.Windows.Forms.Button
    Friend WithEvents btn_9 As System.Windows.Forms.Button
    Friend WithEvents btn_0 As System.Windows.Forms.Button
    Friend WithEvents btn_comma As System.Windows.Forms.Button
    Friend WithEvents btn_BackSpace As System.Windows.Forms.Button
    Friend WithEvents txtdPrice As MyNumericUpDown
End Class
