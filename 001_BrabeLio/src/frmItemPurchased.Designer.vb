<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemPurchased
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
        Me.lblDescr = New System.Windows.Forms.Label()
        Me.LblQty = New System.Windows.Forms.Label()
        Me.lblQtyValue = New System.Windows.Forms.Label()
        Me.btnChangeQty = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnTotal = New System.Windows.Forms.Button()
        Me.btnAutoCompute = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.chkIsFreeToppings = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ucMaterials = New BrabeLio.ucMaterialListEdit()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ucToppings = New BrabeLio.ucToppingList()
        Me.btnAddTopping = New System.Windows.Forms.Button()
        Me.btnAddToppingOtherHalf = New System.Windows.Forms.Button()
        Me.btnVariation = New System.Windows.Forms.Button()
        Me.btnCutInHalf = New System.Windows.Forms.Button()
        Me.btnDuplicate = New System.Windows.Forms.Button()
        Me.btnDuplicateByX = New System.Windows.Forms.Button()
        Me.btnBreakBundle = New System.Windows.Forms.Button()
        Me.btnRemoveFromOrder = New System.Windows.Forms.Button()
        Me.btnRemoveBundle = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDescr
        '
        Me.lblDescr.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblDescr.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblDescr.Location = New System.Drawing.Point(12, 9)
        Me.lblDescr.Name = "lblDescr"
        Me.lblDescr.Size = New System.Drawing.Size(876, 40)
        Me.lblDescr.TabIndex = 0
        Me.lblDescr.Text = ""
        '
        'LblQty
        '
        Me.LblQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LblQty.Location = New System.Drawing.Point(12, 62)
        Me.LblQty.Name = "LblQty"
        Me.LblQty.Size = New System.Drawing.Size(60, 24)
        Me.LblQty.TabIndex = 1
        Me.LblQty.Text = "QTY"
        '
        'lblQtyValue
        '
        Me.lblQtyValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblQtyValue.Location = New System.Drawing.Point(78, 62)
        Me.lblQtyValue.Name = "lblQtyValue"
        Me.lblQtyValue.Size = New System.Drawing.Size(90, 24)
        Me.lblQtyValue.TabIndex = 2
        Me.lblQtyValue.Text = "1"
        '
        'btnChangeQty
        '
        Me.btnChangeQty.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnChangeQty.Location = New System.Drawing.Point(174, 54)
        Me.btnChangeQty.Name = "btnChangeQty"
        Me.btnChangeQty.Size = New System.Drawing.Size(150, 40)
        Me.btnChangeQty.TabIndex = 3
        Me.btnChangeQty.Text = "Change Qty"
        Me.btnChangeQty.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnTotal)
        Me.GroupBox3.Controls.Add(Me.btnAutoCompute)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(340, 49)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(320, 95)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Total"
        '
        'btnTotal
        '
        Me.btnTotal.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnTotal.Location = New System.Drawing.Point(10, 24)
        Me.btnTotal.Name = "btnTotal"
        Me.btnTotal.Size = New System.Drawing.Size(150, 60)
        Me.btnTotal.TabIndex = 5
        Me.btnTotal.Text = "0.00"
        Me.btnTotal.UseVisualStyleBackColor = False
        '
        'btnAutoCompute
        '
        Me.btnAutoCompute.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAutoCompute.Location = New System.Drawing.Point(166, 24)
        Me.btnAutoCompute.Name = "btnAutoCompute"
        Me.btnAutoCompute.Size = New System.Drawing.Size(144, 60)
        Me.btnAutoCompute.TabIndex = 6
        Me.btnAutoCompute.Text = "Auto Compute"
        Me.btnAutoCompute.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 24)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Notes"
        '
        'txtNote
        '
        Me.txtNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtNote.MaxLength = 50
        Me.txtNote.Location = New System.Drawing.Point(78, 104)
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(246, 29)
        Me.txtNote.TabIndex = 8
        '
        'chkIsFreeToppings
        '
        Me.chkIsFreeToppings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkIsFreeToppings.Location = New System.Drawing.Point(12, 146)
        Me.chkIsFreeToppings.Name = "chkIsFreeToppings"
        Me.chkIsFreeToppings.Size = New System.Drawing.Size(312, 28)
        Me.chkIsFreeToppings.TabIndex = 9
        Me.chkIsFreeToppings.Text = "Toppings are Free"
        Me.chkIsFreeToppings.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.ucMaterials)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 180)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(310, 468)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Ingredients"
        '
        'ucMaterials
        '
        Me.ucMaterials.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucMaterials.Location = New System.Drawing.Point(8, 22)
        Me.ucMaterials.Name = "ucMaterials"
        Me.ucMaterials.Size = New System.Drawing.Size(294, 438)
        Me.ucMaterials.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.ucToppings)
        Me.GroupBox1.Controls.Add(Me.btnAddTopping)
        Me.GroupBox1.Controls.Add(Me.btnAddToppingOtherHalf)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(332, 180)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(328, 468)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Toppings"
        '
        'ucToppings
        '
        Me.ucToppings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucToppings.Location = New System.Drawing.Point(8, 22)
        Me.ucToppings.Name = "ucToppings"
        Me.ucToppings.Size = New System.Drawing.Size(312, 382)
        Me.ucToppings.TabIndex = 13
        '
        'btnAddTopping
        '
        Me.btnAddTopping.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddTopping.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAddTopping.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAddTopping.Location = New System.Drawing.Point(8, 410)
        Me.btnAddTopping.Name = "btnAddTopping"
        Me.btnAddTopping.Size = New System.Drawing.Size(150, 50)
        Me.btnAddTopping.TabIndex = 14
        Me.btnAddTopping.Text = "Add Topping"
        Me.btnAddTopping.UseVisualStyleBackColor = False
        '
        'btnAddToppingOtherHalf
        '
        Me.btnAddToppingOtherHalf.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddToppingOtherHalf.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAddToppingOtherHalf.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAddToppingOtherHalf.Location = New System.Drawing.Point(164, 410)
        Me.btnAddToppingOtherHalf.Name = "btnAddToppingOtherHalf"
        Me.btnAddToppingOtherHalf.Size = New System.Drawing.Size(156, 50)
        Me.btnAddToppingOtherHalf.TabIndex = 15
        Me.btnAddToppingOtherHalf.Text = "Add Topping to Other Half"
        Me.btnAddToppingOtherHalf.UseVisualStyleBackColor = False
        '
        'btnVariation
        '
        Me.btnVariation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVariation.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnVariation.Location = New System.Drawing.Point(672, 60)
        Me.btnVariation.Name = "btnVariation"
        Me.btnVariation.Size = New System.Drawing.Size(216, 55)
        Me.btnVariation.TabIndex = 16
        Me.btnVariation.Text = "Variation"
        Me.btnVariation.UseVisualStyleBackColor = True
        '
        'btnCutInHalf
        '
        Me.btnCutInHalf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCutInHalf.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCutInHalf.Location = New System.Drawing.Point(672, 121)
        Me.btnCutInHalf.Name = "btnCutInHalf"
        Me.btnCutInHalf.Size = New System.Drawing.Size(216, 55)
        Me.btnCutInHalf.TabIndex = 17
        Me.btnCutInHalf.Text = "Cut it in Half"
        Me.btnCutInHalf.UseVisualStyleBackColor = True
        '
        'btnDuplicate
        '
        Me.btnDuplicate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDuplicate.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDuplicate.Location = New System.Drawing.Point(672, 182)
        Me.btnDuplicate.Name = "btnDuplicate"
        Me.btnDuplicate.Size = New System.Drawing.Size(216, 55)
        Me.btnDuplicate.TabIndex = 18
        Me.btnDuplicate.Text = "Duplicate this Food"
        Me.btnDuplicate.UseVisualStyleBackColor = True
        '
        'btnDuplicateByX
        '
        Me.btnDuplicateByX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDuplicateByX.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDuplicateByX.Location = New System.Drawing.Point(672, 243)
        Me.btnDuplicateByX.Name = "btnDuplicateByX"
        Me.btnDuplicateByX.Size = New System.Drawing.Size(216, 55)
        Me.btnDuplicateByX.TabIndex = 19
        Me.btnDuplicateByX.Text = "Duplicate By X"
        Me.btnDuplicateByX.UseVisualStyleBackColor = True
        '
        'btnBreakBundle
        '
        Me.btnBreakBundle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBreakBundle.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnBreakBundle.Location = New System.Drawing.Point(672, 304)
        Me.btnBreakBundle.Name = "btnBreakBundle"
        Me.btnBreakBundle.Size = New System.Drawing.Size(216, 55)
        Me.btnBreakBundle.TabIndex = 20
        Me.btnBreakBundle.Text = "Break Bundle"
        Me.btnBreakBundle.UseVisualStyleBackColor = True
        '
        'btnRemoveFromOrder
        '
        Me.btnRemoveFromOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveFromOrder.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnRemoveFromOrder.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnRemoveFromOrder.Location = New System.Drawing.Point(672, 365)
        Me.btnRemoveFromOrder.Name = "btnRemoveFromOrder"
        Me.btnRemoveFromOrder.Size = New System.Drawing.Size(216, 55)
        Me.btnRemoveFromOrder.TabIndex = 21
        Me.btnRemoveFromOrder.Text = "Remove From Order"
        Me.btnRemoveFromOrder.UseVisualStyleBackColor = False
        '
        'btnRemoveBundle
        '
        Me.btnRemoveBundle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveBundle.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnRemoveBundle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnRemoveBundle.Location = New System.Drawing.Point(672, 426)
        Me.btnRemoveBundle.Name = "btnRemoveBundle"
        Me.btnRemoveBundle.Size = New System.Drawing.Size(216, 55)
        Me.btnRemoveBundle.TabIndex = 22
        Me.btnRemoveBundle.Text = "Remove Bundle"
        Me.btnRemoveBundle.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.Location = New System.Drawing.Point(672, 568)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(216, 80)
        Me.btnClose.TabIndex = 23
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmItemPurchased
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(900, 660)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnRemoveBundle)
        Me.Controls.Add(Me.btnRemoveFromOrder)
        Me.Controls.Add(Me.btnBreakBundle)
        Me.Controls.Add(Me.btnDuplicateByX)
        Me.Controls.Add(Me.btnDuplicate)
        Me.Controls.Add(Me.btnCutInHalf)
        Me.Controls.Add(Me.btnVariation)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.chkIsFreeToppings)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnChangeQty)
        Me.Controls.Add(Me.lblQtyValue)
        Me.Controls.Add(Me.LblQty)
        Me.Controls.Add(Me.lblDescr)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmItemPurchased"
        Me.Text = "Item"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDescr As System.Windows.Forms.Label
    Friend WithEvents LblQty As System.Windows.Forms.Label
    Friend WithEvents lblQtyValue As System.Windows.Forms.Label
    Friend WithEvents btnChangeQty As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnTotal As System.Windows.Forms.Button
    Friend WithEvents btnAutoCompute As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents chkIsFreeToppings As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ucMaterials As BrabeLio.ucMaterialListEdit
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ucToppings As BrabeLio.ucToppingList
    Friend WithEvents btnAddTopping As System.Windows.Forms.Button
    Friend WithEvents btnAddToppingOtherHalf As System.Windows.Forms.Button
    Friend WithEvents btnVariation As System.Windows.Forms.Button
    Friend WithEvents btnCutInHalf As System.Windows.Forms.Button
    Friend WithEvents btnDuplicate As System.Windows.Forms.Button
    Friend WithEvents btnDuplicateByX As System.Windows.Forms.Button
    Friend WithEvents btnBreakBundle As System.Windows.Forms.Button
    Friend WithEvents btnRemoveFromOrder As System.Windows.Forms.Button
    Friend WithEvents btnRemoveBundle As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
