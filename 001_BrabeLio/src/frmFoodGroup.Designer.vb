<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFoodGroup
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFoodGroup))
        Me.grdFood = New System.Windows.Forms.DataGridView()
        Me.btnMoveDown = New System.Windows.Forms.Button()
        Me.btnMoveUp = New System.Windows.Forms.Button()
        Me.btnEditFood = New System.Windows.Forms.Button()
        Me.btnCopyFood = New System.Windows.Forms.Button()
        Me.btnMoveToFoodGroup = New System.Windows.Forms.Button()
        Me.btnDeleteFood = New System.Windows.Forms.Button()
        Me.btnAddBundle = New System.Windows.Forms.Button()
        Me.btnAddFood = New System.Windows.Forms.Button()
        Me.btnAddFoodVariation = New System.Windows.Forms.Button()
        Me.btnMultiAddTopping = New System.Windows.Forms.Button()
        Me.btnAddVAT = New System.Windows.Forms.Button()
        Me.chkbActive = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.btnColor = New System.Windows.Forms.Button()
        Me.btnDeleteGroup = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnAddVATTable = New System.Windows.Forms.Button()
        Me.btnGroupDishOfDay = New System.Windows.Forms.Button()
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        CType(Me.grdFood, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdFood
        '
        Me.grdFood.AllowUserToAddRows = False
        Me.grdFood.AllowUserToDeleteRows = False
        Me.grdFood.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdFood.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFood.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdFood.Location = New System.Drawing.Point(6, 11)
        Me.grdFood.MultiSelect = False
        Me.grdFood.Name = "grdFood"
        Me.grdFood.ReadOnly = True
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdFood.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdFood.RowTemplate.Height = 30
        Me.grdFood.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.grdFood.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFood.Size = New System.Drawing.Size(637, 465)
        Me.grdFood.TabIndex = 0
        '
        'btnMoveDown
        '
        Me.btnMoveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMoveDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnMoveDown.Image = CType(resources.GetObject("btnMoveDown.Image"), System.Drawing.Image)
        Me.btnMoveDown.Location = New System.Drawing.Point(771, 154)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(71, 43)
        Me.btnMoveDown.TabIndex = 5
        Me.btnMoveDown.UseVisualStyleBackColor = True
        '
        'btnMoveUp
        '
        Me.btnMoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMoveUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnMoveUp.Image = CType(resources.GetObject("btnMoveUp.Image"), System.Drawing.Image)
        Me.btnMoveUp.Location = New System.Drawing.Point(689, 154)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(71, 43)
        Me.btnMoveUp.TabIndex = 4
        Me.btnMoveUp.UseVisualStyleBackColor = True
        '
        'btnEditFood
        '
        Me.btnEditFood.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditFood.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnEditFood.Location = New System.Drawing.Point(689, 104)
        Me.btnEditFood.Name = "btnEditFood"
        Me.btnEditFood.Size = New System.Drawing.Size(153, 51)
        Me.btnEditFood.TabIndex = 3
        Me.btnEditFood.Text = "Edit the Selected Food Item"
        Me.btnEditFood.UseVisualStyleBackColor = True
        '
        'btnCopyFood
        '
        Me.btnCopyFood.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopyFood.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCopyFood.Location = New System.Drawing.Point(689, 290)
        Me.btnCopyFood.Name = "btnCopyFood"
        Me.btnCopyFood.Size = New System.Drawing.Size(153, 44)
        Me.btnCopyFood.TabIndex = 8
        Me.btnCopyFood.Text = "Copy to Other Food Group"
        Me.btnCopyFood.UseVisualStyleBackColor = True
        '
        'btnMoveToFoodGroup
        '
        Me.btnMoveToFoodGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMoveToFoodGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnMoveToFoodGroup.Location = New System.Drawing.Point(689, 247)
        Me.btnMoveToFoodGroup.Name = "btnMoveToFoodGroup"
        Me.btnMoveToFoodGroup.Size = New System.Drawing.Size(153, 44)
        Me.btnMoveToFoodGroup.TabIndex = 7
        Me.btnMoveToFoodGroup.Text = "Move to Other Food Group"
        Me.btnMoveToFoodGroup.UseVisualStyleBackColor = True
        '
        'btnDeleteFood
        '
        Me.btnDeleteFood.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteFood.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDeleteFood.ForeColor = System.Drawing.Color.DarkRed
        Me.btnDeleteFood.Location = New System.Drawing.Point(689, 196)
        Me.btnDeleteFood.Name = "btnDeleteFood"
        Me.btnDeleteFood.Size = New System.Drawing.Size(153, 51)
        Me.btnDeleteFood.TabIndex = 6
        Me.btnDeleteFood.Text = "Delete Selected Food Item"
        Me.btnDeleteFood.UseVisualStyleBackColor = True
        '
        'btnAddBundle
        '
        Me.btnAddBundle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddBundle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAddBundle.Location = New System.Drawing.Point(689, 56)
        Me.btnAddBundle.Name = "btnAddBundle"
        Me.btnAddBundle.Size = New System.Drawing.Size(153, 49)
        Me.btnAddBundle.TabIndex = 2
        Me.btnAddBundle.Text = "Add Bundle Item"
        Me.btnAddBundle.UseVisualStyleBackColor = True
        '
        'btnAddFood
        '
        Me.btnAddFood.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddFood.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAddFood.Location = New System.Drawing.Point(689, 8)
        Me.btnAddFood.Name = "btnAddFood"
        Me.btnAddFood.Size = New System.Drawing.Size(153, 49)
        Me.btnAddFood.TabIndex = 1
        Me.btnAddFood.Text = "Add Food Item"
        Me.btnAddFood.UseVisualStyleBackColor = True
        '
        'btnAddFoodVariation
        '
        Me.btnAddFoodVariation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddFoodVariation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAddFoodVariation.Location = New System.Drawing.Point(689, 336)
        Me.btnAddFoodVariation.Name = "btnAddFoodVariation"
        Me.btnAddFoodVariation.Size = New System.Drawing.Size(153, 47)
        Me.btnAddFoodVariation.TabIndex = 9
        Me.btnAddFoodVariation.Text = "Add Variation to All Foods"
        Me.btnAddFoodVariation.UseVisualStyleBackColor = True
        '
        'btnMultiAddTopping
        '
        Me.btnMultiAddTopping.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMultiAddTopping.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnMultiAddTopping.Location = New System.Drawing.Point(689, 382)
        Me.btnMultiAddTopping.Name = "btnMultiAddTopping"
        Me.btnMultiAddTopping.Size = New System.Drawing.Size(153, 47)
        Me.btnMultiAddTopping.TabIndex = 10
        Me.btnMultiAddTopping.Text = "Add Topping to All Foods"
        Me.btnMultiAddTopping.UseVisualStyleBackColor = True
        '
        'btnAddVAT
        '
        Me.btnAddVAT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddVAT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAddVAT.Location = New System.Drawing.Point(472, 79)
        Me.btnAddVAT.Name = "btnAddVAT"
        Me.btnAddVAT.Size = New System.Drawing.Size(153, 17)
        Me.btnAddVAT.TabIndex = 9
        Me.btnAddVAT.Text = "Add VAT to All Foods"
        Me.btnAddVAT.UseVisualStyleBackColor = True
        Me.btnAddVAT.Visible = False
        '
        'chkbActive
        '
        Me.chkbActive.AutoSize = True
        Me.chkbActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkbActive.Checked = True
        Me.chkbActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkbActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkbActive.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkbActive.Location = New System.Drawing.Point(7, 41)
        Me.chkbActive.Name = "chkbActive"
        Me.chkbActive.Size = New System.Drawing.Size(77, 24)
        Me.chkbActive.TabIndex = 2
        Me.chkbActive.Text = "Active"
        Me.chkbActive.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkbActive.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Red
        Me.btnCancel.Location = New System.Drawing.Point(294, 41)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(132, 35)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Red
        Me.btnSave.Location = New System.Drawing.Point(294, 2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(132, 35)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label3.Location = New System.Drawing.Point(7, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Description"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.Location = New System.Drawing.Point(732, 1)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(124, 79)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'txtDescr
        '
        Me.txtDescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtDescr.Location = New System.Drawing.Point(109, 2)
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.Size = New System.Drawing.Size(183, 26)
        Me.txtDescr.TabIndex = 1
        '
        'btnColor
        '
        Me.btnColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnColor.Location = New System.Drawing.Point(109, 30)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(183, 49)
        Me.btnColor.TabIndex = 3
        Me.btnColor.Text = "Change Color For Current User"
        Me.btnColor.UseVisualStyleBackColor = True
        '
        'btnDeleteGroup
        '
        Me.btnDeleteGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDeleteGroup.ForeColor = System.Drawing.Color.DarkRed
        Me.btnDeleteGroup.Location = New System.Drawing.Point(600, 2)
        Me.btnDeleteGroup.Name = "btnDeleteGroup"
        Me.btnDeleteGroup.Size = New System.Drawing.Size(112, 78)
        Me.btnDeleteGroup.TabIndex = 8
        Me.btnDeleteGroup.Text = "Delete Group From Database"
        Me.btnDeleteGroup.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.VScrollBar1)
        Me.GroupBox1.Controls.Add(Me.grdFood)
        Me.GroupBox1.Controls.Add(Me.btnAddFood)
        Me.GroupBox1.Controls.Add(Me.btnMoveDown)
        Me.GroupBox1.Controls.Add(Me.btnAddVATTable)
        Me.GroupBox1.Controls.Add(Me.btnMultiAddTopping)
        Me.GroupBox1.Controls.Add(Me.btnMoveUp)
        Me.GroupBox1.Controls.Add(Me.btnAddFoodVariation)
        Me.GroupBox1.Controls.Add(Me.btnEditFood)
        Me.GroupBox1.Controls.Add(Me.btnAddBundle)
        Me.GroupBox1.Controls.Add(Me.btnCopyFood)
        Me.GroupBox1.Controls.Add(Me.btnDeleteFood)
        Me.GroupBox1.Controls.Add(Me.btnMoveToFoodGroup)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(847, 481)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        '
        'btnAddVATTable
        '
        Me.btnAddVATTable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddVATTable.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAddVATTable.Location = New System.Drawing.Point(689, 428)
        Me.btnAddVATTable.Name = "btnAddVATTable"
        Me.btnAddVATTable.Size = New System.Drawing.Size(153, 47)
        Me.btnAddVATTable.TabIndex = 11
        Me.btnAddVATTable.Text = "Add VAT"
        Me.btnAddVATTable.UseVisualStyleBackColor = True
        '
        'btnGroupDishOfDay
        '
        Me.btnGroupDishOfDay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGroupDishOfDay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnGroupDishOfDay.Location = New System.Drawing.Point(446, 2)
        Me.btnGroupDishOfDay.Name = "btnGroupDishOfDay"
        Me.btnGroupDishOfDay.Size = New System.Drawing.Size(127, 78)
        Me.btnGroupDishOfDay.TabIndex = 8
        Me.btnGroupDishOfDay.Text = "Dish Of Day Group"
        Me.btnGroupDishOfDay.UseVisualStyleBackColor = True
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VScrollBar1.Location = New System.Drawing.Point(646, 11)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(40, 465)
        Me.VScrollBar1.TabIndex = 12
        '
        'frmFoodGroup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(868, 562)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkbActive)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnColor)
        Me.Controls.Add(Me.btnGroupDishOfDay)
        Me.Controls.Add(Me.btnDeleteGroup)
        Me.Controls.Add(Me.btnAddVAT)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtDescr)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(884, 600)
        Me.Name = "frmFoodGroup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Food Group"
        CType(Me.grdFood, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdFood As System.Windows.Forms.DataGridView
    Friend WithEvents btnDeleteFood As System.Windows.Forms.Button
    Friend WithEvents btnAddFood As System.Windows.Forms.Button
    Friend WithEvents chkbActive As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtDescr As System.Windows.Forms.TextBox
    Friend WithEvents btnColor As System.Windows.Forms.Button
    Friend WithEvents btnMultiAddTopping As System.Windows.Forms.Button
    Friend WithEvents btnAddFoodVariation As System.Windows.Forms.Button
    Friend WithEvents btnAddVAT As System.Windows.Forms.Button
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
    Friend WithEvents btnAddBundle As System.Windows.Forms.Button
    Friend WithEvents btnEditFood As System.Windows.Forms.Button
    Friend WithEvents btnDeleteGroup As System.Windows.Forms.Button
    Friend WithEvents btnMoveToFoodGroup As System.Windows.Forms.Button
    Friend WithEvents btnCopyFood As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAddVATTable As System.Windows.Forms.Button
    Friend WithEvents btnGroupDishOfDay As System.Windows.Forms.Button
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
End Class
