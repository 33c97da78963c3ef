<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFoodVariation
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
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFoodVariation))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtdPrice = New System.Windows.Forms.NumericUpDown()
        Me.txtiPiece = New System.Windows.Forms.NumericUpDown()
        Me.txtdQty = New System.Windows.Forms.NumericUpDown()
        Me.lstVariationID = New System.Windows.Forms.ListBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.grdFoodVariation = New System.Windows.Forms.DataGridView()
        Me.btnSetAllValues = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtdPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtiPiece, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdFoodVariation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtdPrice)
        Me.GroupBox1.Controls.Add(Me.txtiPiece)
        Me.GroupBox1.Controls.Add(Me.txtdQty)
        Me.GroupBox1.Controls.Add(Me.lstVariationID)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Controls.Add(Me.lblPrice)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(411, 51)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(473, 401)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Edit Selected Topping"
        '
        'txtdPrice
        '
        Me.txtdPrice.BackColor = System.Drawing.Color.White
        Me.txtdPrice.DecimalPlaces = 5
        Me.txtdPrice.Enabled = False
        Me.txtdPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtdPrice.ForeColor = System.Drawing.Color.Black
        Me.txtdPrice.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtdPrice.Location = New System.Drawing.Point(262, 93)
        Me.txtdPrice.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtdPrice.Minimum = New Decimal(New Integer() {9999999, 0, 0, -2147483648})
        Me.txtdPrice.Name = "txtdPrice"
        Me.txtdPrice.Size = New System.Drawing.Size(203, 40)
        Me.txtdPrice.TabIndex = 5
        '
        'txtiPiece
        '
        Me.txtiPiece.BackColor = System.Drawing.Color.White
        Me.txtiPiece.Enabled = False
        Me.txtiPiece.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtiPiece.ForeColor = System.Drawing.Color.Black
        Me.txtiPiece.Location = New System.Drawing.Point(262, 223)
        Me.txtiPiece.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtiPiece.Name = "txtiPiece"
        Me.txtiPiece.Size = New System.Drawing.Size(203, 40)
        Me.txtiPiece.TabIndex = 5
        '
        'txtdQty
        '
        Me.txtdQty.BackColor = System.Drawing.Color.White
        Me.txtdQty.DecimalPlaces = 2
        Me.txtdQty.Enabled = False
        Me.txtdQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtdQty.ForeColor = System.Drawing.Color.Black
        Me.txtdQty.Location = New System.Drawing.Point(262, 158)
        Me.txtdQty.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtdQty.Minimum = New Decimal(New Integer() {9999999, 0, 0, -2147483648})
        Me.txtdQty.Name = "txtdQty"
        Me.txtdQty.Size = New System.Drawing.Size(203, 40)
        Me.txtdQty.TabIndex = 5
        '
        'lstVariationID
        '
        Me.lstVariationID.BackColor = System.Drawing.Color.White
        Me.lstVariationID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lstVariationID.FormattingEnabled = True
        Me.lstVariationID.ItemHeight = 20
        Me.lstVariationID.Location = New System.Drawing.Point(18, 93)
        Me.lstVariationID.Name = "lstVariationID"
        Me.lstVariationID.Size = New System.Drawing.Size(234, 304)
        Me.lstVariationID.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Red
        Me.btnCancel.Location = New System.Drawing.Point(274, 21)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(193, 45)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Red
        Me.btnSave.Location = New System.Drawing.Point(6, 21)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(193, 45)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'lblPrice
        '
        Me.lblPrice.AutoSize = True
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblPrice.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblPrice.Location = New System.Drawing.Point(258, 71)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(49, 20)
        Me.lblPrice.TabIndex = 4
        Me.lblPrice.Text = "Price"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(258, 201)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Pieces"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label4.Location = New System.Drawing.Point(258, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 20)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Quantity"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label3.Location = New System.Drawing.Point(16, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Variation"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.Location = New System.Drawing.Point(411, 514)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(473, 45)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(662, 8)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(222, 43)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.Text = "Delete Selected Variation"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(411, 8)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(222, 43)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.Text = "Add New Variation"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'grdFoodVariation
        '
        Me.grdFoodVariation.AllowUserToAddRows = False
        Me.grdFoodVariation.AllowUserToDeleteRows = False
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.Padding = New System.Windows.Forms.Padding(2)
        Me.grdFoodVariation.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.grdFoodVariation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdFoodVariation.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFoodVariation.DefaultCellStyle = DataGridViewCellStyle14
        Me.grdFoodVariation.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdFoodVariation.Location = New System.Drawing.Point(12, 10)
        Me.grdFoodVariation.MultiSelect = False
        Me.grdFoodVariation.Name = "grdFoodVariation"
        Me.grdFoodVariation.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFoodVariation.ShowCellErrors = False
        Me.grdFoodVariation.ShowRowErrors = False
        Me.grdFoodVariation.Size = New System.Drawing.Size(393, 549)
        Me.grdFoodVariation.TabIndex = 5
        '
        'btnSetAllValues
        '
        Me.btnSetAllValues.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetAllValues.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSetAllValues.Location = New System.Drawing.Point(411, 454)
        Me.btnSetAllValues.Name = "btnSetAllValues"
        Me.btnSetAllValues.Size = New System.Drawing.Size(473, 43)
        Me.btnSetAllValues.TabIndex = 10
        Me.btnSetAllValues.Text = "All Values the Same"
        Me.btnSetAllValues.UseVisualStyleBackColor = True
        '
        'frmFoodVariation
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(896, 562)
        Me.Controls.Add(Me.btnSetAllValues)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.grdFoodVariation)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(909, 600)
        Me.Name = "frmFoodVariation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit Food Variation"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.txtdPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtiPiece, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFoodVariation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtdPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtdQty As System.Windows.Forms.NumericUpDown
    Friend WithEvents lstVariationID As System.Windows.Forms.ListBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents grdFoodVariation As System.Windows.Forms.DataGridView
    Friend WithEvents txtiPiece As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSetAllValues As System.Windows.Forms.Button

End Class
