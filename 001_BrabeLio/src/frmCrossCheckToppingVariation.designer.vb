<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCrossCheckToppingVariation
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCrossCheckToppingVariation))
        Me.grdMaterial = New System.Windows.Forms.DataGridView()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.grdMaterialDetail = New System.Windows.Forms.DataGridView()
        Me.txtdPrice = New System.Windows.Forms.NumericUpDown()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.btnProcess = New System.Windows.Forms.Button()
        Me.lblCaptionTopping = New System.Windows.Forms.Label()
        Me.lblFoodVariationCaption = New System.Windows.Forms.Label()
        Me.btnWizard = New System.Windows.Forms.Button()
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMaterialDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdMaterial
        '
        Me.grdMaterial.AllowUserToAddRows = False
        Me.grdMaterial.AllowUserToDeleteRows = False
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle4.Padding = New System.Windows.Forms.Padding(2)
        Me.grdMaterial.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grdMaterial.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdMaterial.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMaterial.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdMaterial.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdMaterial.Location = New System.Drawing.Point(12, 76)
        Me.grdMaterial.MultiSelect = False
        Me.grdMaterial.Name = "grdMaterial"
        Me.grdMaterial.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMaterial.ShowCellErrors = False
        Me.grdMaterial.ShowRowErrors = False
        Me.grdMaterial.Size = New System.Drawing.Size(274, 392)
        Me.grdMaterial.TabIndex = 26
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.Location = New System.Drawing.Point(638, 500)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(199, 59)
        Me.btnClose.TabIndex = 29
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'grdMaterialDetail
        '
        Me.grdMaterialDetail.AllowUserToAddRows = False
        Me.grdMaterialDetail.AllowUserToDeleteRows = False
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle6.Padding = New System.Windows.Forms.Padding(2)
        Me.grdMaterialDetail.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdMaterialDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdMaterialDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMaterialDetail.DefaultCellStyle = DataGridViewCellStyle7
        Me.grdMaterialDetail.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdMaterialDetail.Location = New System.Drawing.Point(292, 76)
        Me.grdMaterialDetail.MultiSelect = False
        Me.grdMaterialDetail.Name = "grdMaterialDetail"
        Me.grdMaterialDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMaterialDetail.ShowCellErrors = False
        Me.grdMaterialDetail.ShowRowErrors = False
        Me.grdMaterialDetail.Size = New System.Drawing.Size(545, 418)
        Me.grdMaterialDetail.TabIndex = 26
        '
        'txtdPrice
        '
        Me.txtdPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtdPrice.BackColor = System.Drawing.Color.White
        Me.txtdPrice.DecimalPlaces = 2
        Me.txtdPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtdPrice.ForeColor = System.Drawing.Color.Black
        Me.txtdPrice.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtdPrice.Location = New System.Drawing.Point(143, 472)
        Me.txtdPrice.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtdPrice.Minimum = New Decimal(New Integer() {9999999, 0, 0, -2147483648})
        Me.txtdPrice.Name = "txtdPrice"
        Me.txtdPrice.Size = New System.Drawing.Size(143, 40)
        Me.txtdPrice.TabIndex = 31
        '
        'lblPrice
        '
        Me.lblPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblPrice.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblPrice.Location = New System.Drawing.Point(9, 472)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(105, 40)
        Me.lblPrice.TabIndex = 30
        Me.lblPrice.Text = "Price"
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnProcess
        '
        Me.btnProcess.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnProcess.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnProcess.ForeColor = System.Drawing.Color.Red
        Me.btnProcess.Location = New System.Drawing.Point(13, 516)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(273, 45)
        Me.btnProcess.TabIndex = 32
        Me.btnProcess.Text = "Process Selected"
        Me.btnProcess.UseVisualStyleBackColor = True
        '
        'lblCaptionTopping
        '
        Me.lblCaptionTopping.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCaptionTopping.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblCaptionTopping.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblCaptionTopping.Location = New System.Drawing.Point(13, 9)
        Me.lblCaptionTopping.Name = "lblCaptionTopping"
        Me.lblCaptionTopping.Size = New System.Drawing.Size(274, 64)
        Me.lblCaptionTopping.TabIndex = 33
        Me.lblCaptionTopping.Text = "Toppings without a price for a food variation"
        Me.lblCaptionTopping.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFoodVariationCaption
        '
        Me.lblFoodVariationCaption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFoodVariationCaption.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFoodVariationCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblFoodVariationCaption.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblFoodVariationCaption.Location = New System.Drawing.Point(293, 9)
        Me.lblFoodVariationCaption.Name = "lblFoodVariationCaption"
        Me.lblFoodVariationCaption.Size = New System.Drawing.Size(545, 64)
        Me.lblFoodVariationCaption.TabIndex = 34
        Me.lblFoodVariationCaption.Text = "List of food variations without any price for the selected topping"
        Me.lblFoodVariationCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnWizard
        '
        Me.btnWizard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnWizard.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnWizard.Image = CType(resources.GetObject("btnWizard.Image"), System.Drawing.Image)
        Me.btnWizard.Location = New System.Drawing.Point(478, 500)
        Me.btnWizard.Name = "btnWizard"
        Me.btnWizard.Size = New System.Drawing.Size(98, 59)
        Me.btnWizard.TabIndex = 29
        Me.btnWizard.UseVisualStyleBackColor = True
        '
        'frmCrossCheckToppingVariation
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(849, 562)
        Me.Controls.Add(Me.lblFoodVariationCaption)
        Me.Controls.Add(Me.lblCaptionTopping)
        Me.Controls.Add(Me.btnProcess)
        Me.Controls.Add(Me.txtdPrice)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.btnWizard)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.grdMaterialDetail)
        Me.Controls.Add(Me.grdMaterial)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCrossCheckToppingVariation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cross Check Topping Variation"
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMaterialDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdMaterial As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents grdMaterialDetail As System.Windows.Forms.DataGridView
    Friend WithEvents txtdPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents lblCaptionTopping As System.Windows.Forms.Label
    Friend WithEvents lblFoodVariationCaption As System.Windows.Forms.Label
    Friend WithEvents btnWizard As System.Windows.Forms.Button
End Class
