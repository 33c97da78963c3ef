<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFoodAvailable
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFoodAvailable))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnAcceptChanges = New System.Windows.Forms.Button()
        Me.btnResetAllValues = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnResetAllValues2 = New System.Windows.Forms.Button()
        Me.btnAcceptChanges2 = New System.Windows.Forms.Button()
        Me.btnCancel2 = New System.Windows.Forms.Button()
        Me.cmbFoodGroup = New System.Windows.Forms.ComboBox()
        Me.UcFoodQtyAvailability1 = New BrabeLio.ucFoodQtyAvailability()
        Me.UcFoodAvailability1 = New BrabeLio.ucFoodAvailability()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(379, 402)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(160, 59)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnAcceptChanges
        '
        Me.btnAcceptChanges.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAcceptChanges.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAcceptChanges.Location = New System.Drawing.Point(6, 402)
        Me.btnAcceptChanges.Name = "btnAcceptChanges"
        Me.btnAcceptChanges.Size = New System.Drawing.Size(160, 59)
        Me.btnAcceptChanges.TabIndex = 9
        Me.btnAcceptChanges.Text = "Accept Changes"
        Me.btnAcceptChanges.UseVisualStyleBackColor = True
        '
        'btnResetAllValues
        '
        Me.btnResetAllValues.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnResetAllValues.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnResetAllValues.Location = New System.Drawing.Point(193, 402)
        Me.btnResetAllValues.Name = "btnResetAllValues"
        Me.btnResetAllValues.Size = New System.Drawing.Size(133, 59)
        Me.btnResetAllValues.TabIndex = 9
        Me.btnResetAllValues.Text = "Reset All Values"
        Me.btnResetAllValues.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(3, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(553, 505)
        Me.TabControl1.TabIndex = 10
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.UcFoodQtyAvailability1)
        Me.TabPage1.Controls.Add(Me.btnResetAllValues)
        Me.TabPage1.Controls.Add(Me.btnAcceptChanges)
        Me.TabPage1.Controls.Add(Me.btnCancel)
        Me.TabPage1.Location = New System.Drawing.Point(4, 34)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(545, 467)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Quantity"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnResetAllValues2)
        Me.TabPage2.Controls.Add(Me.btnAcceptChanges2)
        Me.TabPage2.Controls.Add(Me.btnCancel2)
        Me.TabPage2.Controls.Add(Me.cmbFoodGroup)
        Me.TabPage2.Controls.Add(Me.UcFoodAvailability1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 34)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(545, 467)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Availability"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnResetAllValues2
        '
        Me.btnResetAllValues2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnResetAllValues2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnResetAllValues2.Location = New System.Drawing.Point(193, 401)
        Me.btnResetAllValues2.Name = "btnResetAllValues2"
        Me.btnResetAllValues2.Size = New System.Drawing.Size(133, 59)
        Me.btnResetAllValues2.TabIndex = 12
        Me.btnResetAllValues2.Text = "Revert All Values"
        Me.btnResetAllValues2.UseVisualStyleBackColor = True
        '
        'btnAcceptChanges2
        '
        Me.btnAcceptChanges2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAcceptChanges2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAcceptChanges2.Location = New System.Drawing.Point(6, 401)
        Me.btnAcceptChanges2.Name = "btnAcceptChanges2"
        Me.btnAcceptChanges2.Size = New System.Drawing.Size(160, 59)
        Me.btnAcceptChanges2.TabIndex = 11
        Me.btnAcceptChanges2.Text = "Accept Changes"
        Me.btnAcceptChanges2.UseVisualStyleBackColor = True
        '
        'btnCancel2
        '
        Me.btnCancel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel2.Location = New System.Drawing.Point(379, 401)
        Me.btnCancel2.Name = "btnCancel2"
        Me.btnCancel2.Size = New System.Drawing.Size(160, 59)
        Me.btnCancel2.TabIndex = 10
        Me.btnCancel2.Text = "Close"
        Me.btnCancel2.UseVisualStyleBackColor = True
        '
        'cmbFoodGroup
        '
        Me.cmbFoodGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbFoodGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFoodGroup.FormattingEnabled = True
        Me.cmbFoodGroup.Location = New System.Drawing.Point(6, 6)
        Me.cmbFoodGroup.Name = "cmbFoodGroup"
        Me.cmbFoodGroup.Size = New System.Drawing.Size(533, 33)
        Me.cmbFoodGroup.TabIndex = 0
        '
        'UcFoodQtyAvailability1
        '
        Me.UcFoodQtyAvailability1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcFoodQtyAvailability1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.UcFoodQtyAvailability1.Location = New System.Drawing.Point(0, 6)
        Me.UcFoodQtyAvailability1.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.UcFoodQtyAvailability1.Name = "UcFoodQtyAvailability1"
        Me.UcFoodQtyAvailability1.Size = New System.Drawing.Size(539, 392)
        Me.UcFoodQtyAvailability1.TabIndex = 0
        '
        'UcFoodAvailability1
        '
        Me.UcFoodAvailability1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcFoodAvailability1.Location = New System.Drawing.Point(6, 45)
        Me.UcFoodAvailability1.Margin = New System.Windows.Forms.Padding(0)
        Me.UcFoodAvailability1.Name = "UcFoodAvailability1"
        Me.UcFoodAvailability1.Size = New System.Drawing.Size(533, 351)
        Me.UcFoodAvailability1.TabIndex = 1
        '
        'frmFoodAvailable
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(559, 512)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(575, 550)
        Me.Name = "frmFoodAvailable"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Food Availability"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UcFoodQtyAvailability1 As ucFoodQtyAvailability
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAcceptChanges As System.Windows.Forms.Button
    Friend WithEvents btnResetAllValues As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cmbFoodGroup As System.Windows.Forms.ComboBox
    Friend WithEvents UcFoodAvailability1 As BrabeLio.ucFoodAvailability
    Friend WithEvents btnResetAllValues2 As System.Windows.Forms.Button
    Friend WithEvents btnAcceptChanges2 As System.Windows.Forms.Button
    Friend WithEvents btnCancel2 As System.Windows.Forms.Button

End Class
