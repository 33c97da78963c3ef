<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFoodDiscount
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFoodDiscount))
        Me.cmbOrderTypeID = New System.Windows.Forms.ComboBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnReturnSelected = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtdDiscount = New System.Windows.Forms.NumericUpDown()
        Me.lblDiscount = New System.Windows.Forms.Label()
        CType(Me.txtdDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbOrderTypeID
        '
        Me.cmbOrderTypeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrderTypeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbOrderTypeID.FormattingEnabled = True
        Me.cmbOrderTypeID.Location = New System.Drawing.Point(150, 15)
        Me.cmbOrderTypeID.Name = "cmbOrderTypeID"
        Me.cmbOrderTypeID.Size = New System.Drawing.Size(282, 28)
        Me.cmbOrderTypeID.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(303, 111)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(137, 54)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnReturnSelected
        '
        Me.btnReturnSelected.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReturnSelected.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnReturnSelected.Location = New System.Drawing.Point(8, 111)
        Me.btnReturnSelected.Name = "btnReturnSelected"
        Me.btnReturnSelected.Size = New System.Drawing.Size(249, 54)
        Me.btnReturnSelected.TabIndex = 4
        Me.btnReturnSelected.Text = "Save && Exit"
        Me.btnReturnSelected.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(9, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(135, 28)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Order Type"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtdDiscount
        '
        Me.txtdDiscount.BackColor = System.Drawing.Color.White
        Me.txtdDiscount.DecimalPlaces = 2
        Me.txtdDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtdDiscount.ForeColor = System.Drawing.Color.Black
        Me.txtdDiscount.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtdDiscount.Location = New System.Drawing.Point(150, 49)
        Me.txtdDiscount.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtdDiscount.Minimum = New Decimal(New Integer() {9999999, 0, 0, -2147483648})
        Me.txtdDiscount.Name = "txtdDiscount"
        Me.txtdDiscount.Size = New System.Drawing.Size(128, 35)
        Me.txtdDiscount.TabIndex = 3
        '
        'lblDiscount
        '
        Me.lblDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblDiscount.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblDiscount.Location = New System.Drawing.Point(9, 52)
        Me.lblDiscount.Name = "lblDiscount"
        Me.lblDiscount.Size = New System.Drawing.Size(135, 28)
        Me.lblDiscount.TabIndex = 2
        Me.lblDiscount.Text = "Discount"
        Me.lblDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmFoodDiscount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(452, 177)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtdDiscount)
        Me.Controls.Add(Me.lblDiscount)
        Me.Controls.Add(Me.cmbOrderTypeID)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnReturnSelected)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFoodDiscount"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Food Discount"
        CType(Me.txtdDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbOrderTypeID As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnReturnSelected As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtdDiscount As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDiscount As System.Windows.Forms.Label
End Class
