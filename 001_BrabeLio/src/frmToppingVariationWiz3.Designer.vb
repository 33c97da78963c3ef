<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToppingVariationWiz3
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToppingVariationWiz3))
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.lblCaptionTopping = New System.Windows.Forms.Label()
        Me.btnSetValue = New System.Windows.Forms.Button()
        Me.txtdPrice = New System.Windows.Forms.NumericUpDown()
        Me.lblPrice = New System.Windows.Forms.Label()
        Me.grdMaterial = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbSelectedVariation = New System.Windows.Forms.ComboBox()
        Me.grdMaterialOther = New System.Windows.Forms.DataGridView()
        Me.btnPassThePrices = New System.Windows.Forms.Button()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbSelectedFood = New System.Windows.Forms.ComboBox()
        Me.chkAllPrices = New System.Windows.Forms.CheckBox()
        CType(Me.txtdPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdMaterialOther, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.Location = New System.Drawing.Point(535, 516)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(101, 50)
        Me.btnNext.TabIndex = 40
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(642, 516)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 50)
        Me.btnCancel.TabIndex = 41
        '
        'lblMessage
        '
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(3, 3)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(736, 66)
        Me.lblMessage.TabIndex = 42
        Me.lblMessage.Text = "Select one or more rows from the ""Toppings To Change"" list, using keyboard’s ""ct" &
    "rl"" key and click ""Set Value"" to change their prices and/or select ""An Other Varia" &
    "tion"" and ""Pass the Values"""
        '
        'lblCaptionTopping
        '
        Me.lblCaptionTopping.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCaptionTopping.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblCaptionTopping.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblCaptionTopping.Location = New System.Drawing.Point(12, 72)
        Me.lblCaptionTopping.Name = "lblCaptionTopping"
        Me.lblCaptionTopping.Size = New System.Drawing.Size(344, 35)
        Me.lblCaptionTopping.TabIndex = 47
        Me.lblCaptionTopping.Text = "Toppings To Change"
        Me.lblCaptionTopping.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSetValue
        '
        Me.btnSetValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSetValue.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSetValue.ForeColor = System.Drawing.Color.Blue
        Me.btnSetValue.Location = New System.Drawing.Point(226, 520)
        Me.btnSetValue.Name = "btnSetValue"
        Me.btnSetValue.Size = New System.Drawing.Size(179, 41)
        Me.btnSetValue.TabIndex = 46
        Me.btnSetValue.Text = "Set Price"
        Me.btnSetValue.UseVisualStyleBackColor = True
        '
        'txtdPrice
        '
        Me.txtdPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtdPrice.BackColor = System.Drawing.Color.White
        Me.txtdPrice.DecimalPlaces = 2
        Me.txtdPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtdPrice.ForeColor = System.Drawing.Color.Black
        Me.txtdPrice.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtdPrice.Location = New System.Drawing.Point(106, 519)
        Me.txtdPrice.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtdPrice.Minimum = New Decimal(New Integer() {9999999, 0, 0, -2147483648})
        Me.txtdPrice.Name = "txtdPrice"
        Me.txtdPrice.Size = New System.Drawing.Size(114, 40)
        Me.txtdPrice.TabIndex = 45
        '
        'lblPrice
        '
        Me.lblPrice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblPrice.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblPrice.Location = New System.Drawing.Point(8, 519)
        Me.lblPrice.Name = "lblPrice"
        Me.lblPrice.Size = New System.Drawing.Size(92, 40)
        Me.lblPrice.TabIndex = 44
        Me.lblPrice.Text = "Price"
        Me.lblPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grdMaterial
        '
        Me.grdMaterial.AllowUserToAddRows = False
        Me.grdMaterial.AllowUserToDeleteRows = False
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle13.Padding = New System.Windows.Forms.Padding(2)
        Me.grdMaterial.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.grdMaterial.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdMaterial.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMaterial.DefaultCellStyle = DataGridViewCellStyle14
        Me.grdMaterial.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdMaterial.Location = New System.Drawing.Point(12, 110)
        Me.grdMaterial.Name = "grdMaterial"
        Me.grdMaterial.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMaterial.ShowCellErrors = False
        Me.grdMaterial.ShowRowErrors = False
        Me.grdMaterial.Size = New System.Drawing.Size(344, 404)
        Me.grdMaterial.TabIndex = 43
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(372, 110)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 33)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "An Other Variation"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbSelectedVariation
        '
        Me.cmbSelectedVariation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelectedVariation.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbSelectedVariation.FormattingEnabled = True
        Me.cmbSelectedVariation.Location = New System.Drawing.Point(554, 113)
        Me.cmbSelectedVariation.Name = "cmbSelectedVariation"
        Me.cmbSelectedVariation.Size = New System.Drawing.Size(185, 28)
        Me.cmbSelectedVariation.TabIndex = 48
        '
        'grdMaterialOther
        '
        Me.grdMaterialOther.AllowUserToAddRows = False
        Me.grdMaterialOther.AllowUserToDeleteRows = False
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle15.Padding = New System.Windows.Forms.Padding(2)
        Me.grdMaterialOther.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle15
        Me.grdMaterialOther.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdMaterialOther.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMaterialOther.DefaultCellStyle = DataGridViewCellStyle16
        Me.grdMaterialOther.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdMaterialOther.Location = New System.Drawing.Point(372, 174)
        Me.grdMaterialOther.Name = "grdMaterialOther"
        Me.grdMaterialOther.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMaterialOther.ShowCellErrors = False
        Me.grdMaterialOther.ShowRowErrors = False
        Me.grdMaterialOther.Size = New System.Drawing.Size(367, 281)
        Me.grdMaterialOther.TabIndex = 43
        '
        'btnPassThePrices
        '
        Me.btnPassThePrices.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPassThePrices.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnPassThePrices.ForeColor = System.Drawing.Color.Blue
        Me.btnPassThePrices.Image = CType(resources.GetObject("btnPassThePrices.Image"), System.Drawing.Image)
        Me.btnPassThePrices.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPassThePrices.Location = New System.Drawing.Point(372, 461)
        Me.btnPassThePrices.Name = "btnPassThePrices"
        Me.btnPassThePrices.Size = New System.Drawing.Size(367, 41)
        Me.btnPassThePrices.TabIndex = 46
        Me.btnPassThePrices.Text = "Pass the Prices"
        Me.btnPassThePrices.UseVisualStyleBackColor = True
        '
        'btnPrev
        '
        Me.btnPrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrev.Image = CType(resources.GetObject("btnPrev.Image"), System.Drawing.Image)
        Me.btnPrev.Location = New System.Drawing.Point(428, 516)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(101, 50)
        Me.btnPrev.TabIndex = 49
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label2.Location = New System.Drawing.Point(372, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(176, 33)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "An Other Food"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbSelectedFood
        '
        Me.cmbSelectedFood.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelectedFood.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbSelectedFood.FormattingEnabled = True
        Me.cmbSelectedFood.Location = New System.Drawing.Point(554, 76)
        Me.cmbSelectedFood.Name = "cmbSelectedFood"
        Me.cmbSelectedFood.Size = New System.Drawing.Size(185, 28)
        Me.cmbSelectedFood.TabIndex = 48
        '
        'chkAllPrices
        '
        Me.chkAllPrices.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkAllPrices.Location = New System.Drawing.Point(372, 144)
        Me.chkAllPrices.Name = "chkAllPrices"
        Me.chkAllPrices.Size = New System.Drawing.Size(252, 24)
        Me.chkAllPrices.TabIndex = 50
        Me.chkAllPrices.Text = "All Prices"
        Me.chkAllPrices.UseVisualStyleBackColor = True
        '
        'frmToppingVariationWiz3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(740, 568)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkAllPrices)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.cmbSelectedFood)
        Me.Controls.Add(Me.cmbSelectedVariation)
        Me.Controls.Add(Me.lblCaptionTopping)
        Me.Controls.Add(Me.btnPassThePrices)
        Me.Controls.Add(Me.btnSetValue)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtdPrice)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblPrice)
        Me.Controls.Add(Me.grdMaterialOther)
        Me.Controls.Add(Me.grdMaterial)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmToppingVariationWiz3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Topping Variation Wizard"
        CType(Me.txtdPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdMaterialOther, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lblCaptionTopping As System.Windows.Forms.Label
    Friend WithEvents btnSetValue As System.Windows.Forms.Button
    Friend WithEvents txtdPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents grdMaterial As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbSelectedVariation As System.Windows.Forms.ComboBox
    Friend WithEvents grdMaterialOther As System.Windows.Forms.DataGridView
    Friend WithEvents btnPassThePrices As System.Windows.Forms.Button
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbSelectedFood As System.Windows.Forms.ComboBox
    Friend WithEvents chkAllPrices As System.Windows.Forms.CheckBox
End Class
