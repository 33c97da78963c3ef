<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBundleDetail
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbFoodGroup = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grdFood = New System.Windows.Forms.DataGridView()
        Me.btnAddSelectedFood = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.grdRange = New System.Windows.Forms.DataGridView()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.chkbFreeToppings = New System.Windows.Forms.CheckBox()
        Me.chkbForceAskForToppings = New System.Windows.Forms.CheckBox()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.grdFood, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select a Food Group"
        '
        'cmbFoodGroup
        '
        Me.cmbFoodGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbFoodGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFoodGroup.FormattingEnabled = True
        Me.cmbFoodGroup.Location = New System.Drawing.Point(218, 9)
        Me.cmbFoodGroup.Name = "cmbFoodGroup"
        Me.cmbFoodGroup.Size = New System.Drawing.Size(220, 28)
        Me.cmbFoodGroup.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label2.Location = New System.Drawing.Point(12, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(426, 24)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Select a Food"
        '
        'grdFood
        '
        Me.grdFood.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdFood.AllowUserToAddRows = False
        Me.grdFood.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.AliceBlue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(2)
        Me.grdFood.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdFood.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFood.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdFood.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdFood.MultiSelect = False
        Me.grdFood.ReadOnly = True
        Me.grdFood.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFood.Location = New System.Drawing.Point(12, 74)
        Me.grdFood.Name = "grdFood"
        Me.grdFood.Size = New System.Drawing.Size(426, 400)
        Me.grdFood.TabIndex = 3
        '
        'btnAddSelectedFood
        '
        Me.btnAddSelectedFood.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddSelectedFood.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAddSelectedFood.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAddSelectedFood.Location = New System.Drawing.Point(12, 482)
        Me.btnAddSelectedFood.Name = "btnAddSelectedFood"
        Me.btnAddSelectedFood.Size = New System.Drawing.Size(426, 50)
        Me.btnAddSelectedFood.TabIndex = 4
        Me.btnAddSelectedFood.Text = "Add Selected Food in Range"
        Me.btnAddSelectedFood.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label3.Location = New System.Drawing.Point(462, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(426, 24)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Food Range"
        '
        'grdRange
        '
        Me.grdRange.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRange.AllowUserToAddRows = False
        Me.grdRange.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.AliceBlue
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(2)
        Me.grdRange.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdRange.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRange.DefaultCellStyle = DataGridViewCellStyle4
        Me.grdRange.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdRange.MultiSelect = False
        Me.grdRange.ReadOnly = True
        Me.grdRange.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRange.Location = New System.Drawing.Point(462, 74)
        Me.grdRange.Name = "grdRange"
        Me.grdRange.Size = New System.Drawing.Size(426, 400)
        Me.grdRange.TabIndex = 6
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnRemove.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnRemove.Location = New System.Drawing.Point(462, 482)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(426, 50)
        Me.btnRemove.TabIndex = 7
        Me.btnRemove.Text = "Remove Selected Food from Range"
        Me.btnRemove.UseVisualStyleBackColor = False
        '
        'chkbFreeToppings
        '
        Me.chkbFreeToppings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkbFreeToppings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkbFreeToppings.Location = New System.Drawing.Point(12, 548)
        Me.chkbFreeToppings.Name = "chkbFreeToppings"
        Me.chkbFreeToppings.Size = New System.Drawing.Size(200, 26)
        Me.chkbFreeToppings.TabIndex = 8
        Me.chkbFreeToppings.Text = "Free Toppings"
        Me.chkbFreeToppings.UseVisualStyleBackColor = True
        '
        'chkbForceAskForToppings
        '
        Me.chkbForceAskForToppings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkbForceAskForToppings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkbForceAskForToppings.Location = New System.Drawing.Point(218, 548)
        Me.chkbForceAskForToppings.Name = "chkbForceAskForToppings"
        Me.chkbForceAskForToppings.Size = New System.Drawing.Size(220, 26)
        Me.chkbForceAskForToppings.TabIndex = 9
        Me.chkbForceAskForToppings.Text = "Force Ask for Toppings"
        Me.chkbForceAskForToppings.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.btnClose.Location = New System.Drawing.Point(756, 538)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(132, 50)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmBundleDetail
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.chkbForceAskForToppings)
        Me.Controls.Add(Me.chkbFreeToppings)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.grdRange)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnAddSelectedFood)
        Me.Controls.Add(Me.grdFood)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbFoodGroup)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmBundleDetail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bundle Range"
        CType(Me.grdFood, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbFoodGroup As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grdFood As System.Windows.Forms.DataGridView
    Friend WithEvents btnAddSelectedFood As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grdRange As System.Windows.Forms.DataGridView
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents chkbFreeToppings As System.Windows.Forms.CheckBox
    Friend WithEvents chkbForceAskForToppings As System.Windows.Forms.CheckBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
