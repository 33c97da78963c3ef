<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFood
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFood))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtsNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkbActive = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpMaterial = New System.Windows.Forms.TabPage()
        Me.grdMaterial = New System.Windows.Forms.DataGridView()
        Me.btnDeleteMaterial = New System.Windows.Forms.Button()
        Me.btnAddMaterial = New System.Windows.Forms.Button()
        Me.tpVariation = New System.Windows.Forms.TabPage()
        Me.btnEditVariation = New System.Windows.Forms.Button()
        Me.grdFoodVariation = New System.Windows.Forms.DataGridView()
        Me.tpTopping = New System.Windows.Forms.TabPage()
        Me.btnEditTopping = New System.Windows.Forms.Button()
        Me.grdTopping = New System.Windows.Forms.DataGridView()
        Me.tpWeb = New System.Windows.Forms.TabPage()
        Me.cmbiFrontPageNo = New System.Windows.Forms.ComboBox()
        Me.chkCanChangeMaterials = New System.Windows.Forms.CheckBox()
        Me.chkIsAvailable = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkIsForWeb = New System.Windows.Forms.CheckBox()
        Me.pbFoodPicture = New System.Windows.Forms.PictureBox()
        Me.btnDeleteFoodPicture = New System.Windows.Forms.Button()
        Me.btnTranslate = New System.Windows.Forms.Button()
        Me.btnPicture = New System.Windows.Forms.Button()
        Me.tpDiscount = New System.Windows.Forms.TabPage()
        Me.btnEditDiscount = New System.Windows.Forms.Button()
        Me.grdDiscount = New System.Windows.Forms.DataGridView()
        Me.btnDeleteDiscount = New System.Windows.Forms.Button()
        Me.btnAddDiscount = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbMetricID = New System.Windows.Forms.ComboBox()
        Me.chkIsMultiQuantity = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtdFreeEvery = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkhasQtyAvailability = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbTaxTableID = New System.Windows.Forms.ComboBox()
        Me.TabControl1.SuspendLayout()
        Me.tpMaterial.SuspendLayout()
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpVariation.SuspendLayout()
        CType(Me.grdFoodVariation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTopping.SuspendLayout()
        CType(Me.grdTopping, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpWeb.SuspendLayout()
        CType(Me.pbFoodPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpDiscount.SuspendLayout()
        CType(Me.grdDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtdFreeEvery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Red
        Me.btnCancel.Location = New System.Drawing.Point(459, 53)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(130, 41)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Red
        Me.btnSave.Location = New System.Drawing.Point(459, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(130, 41)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'txtDescr
        '
        Me.txtDescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtDescr.Location = New System.Drawing.Point(118, 6)
        Me.txtDescr.MaxLength = 200
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.Size = New System.Drawing.Size(329, 26)
        Me.txtDescr.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.Location = New System.Drawing.Point(595, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(180, 59)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Description"
        '
        'txtsNo
        '
        Me.txtsNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsNo.Location = New System.Drawing.Point(118, 68)
        Me.txtsNo.MaxLength = 10
        Me.txtsNo.Name = "txtsNo"
        Me.txtsNo.Size = New System.Drawing.Size(98, 26)
        Me.txtsNo.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label2.Location = New System.Drawing.Point(12, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "No"
        '
        'chkbActive
        '
        Me.chkbActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkbActive.Checked = True
        Me.chkbActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkbActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkbActive.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkbActive.Location = New System.Drawing.Point(12, 38)
        Me.chkbActive.Name = "chkbActive"
        Me.chkbActive.Size = New System.Drawing.Size(121, 27)
        Me.chkbActive.TabIndex = 5
        Me.chkbActive.Text = "Active"
        Me.chkbActive.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpMaterial)
        Me.TabControl1.Controls.Add(Me.tpVariation)
        Me.TabControl1.Controls.Add(Me.tpTopping)
        Me.TabControl1.Controls.Add(Me.tpWeb)
        Me.TabControl1.Controls.Add(Me.tpDiscount)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 219)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(763, 294)
        Me.TabControl1.TabIndex = 9
        '
        'tpMaterial
        '
        Me.tpMaterial.Controls.Add(Me.grdMaterial)
        Me.tpMaterial.Controls.Add(Me.btnDeleteMaterial)
        Me.tpMaterial.Controls.Add(Me.btnAddMaterial)
        Me.tpMaterial.Location = New System.Drawing.Point(4, 34)
        Me.tpMaterial.Name = "tpMaterial"
        Me.tpMaterial.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMaterial.Size = New System.Drawing.Size(755, 256)
        Me.tpMaterial.TabIndex = 0
        Me.tpMaterial.Text = "Material"
        Me.tpMaterial.UseVisualStyleBackColor = True
        '
        'grdMaterial
        '
        Me.grdMaterial.AllowUserToAddRows = False
        Me.grdMaterial.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.grdMaterial.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdMaterial.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdMaterial.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMaterial.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdMaterial.Location = New System.Drawing.Point(6, 6)
        Me.grdMaterial.MultiSelect = False
        Me.grdMaterial.Name = "grdMaterial"
        Me.grdMaterial.RowTemplate.Height = 40
        Me.grdMaterial.ReadOnly = True
        Me.grdMaterial.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMaterial.Size = New System.Drawing.Size(594, 244)
        Me.grdMaterial.TabIndex = 0
        '
        'btnDeleteMaterial
        '
        Me.btnDeleteMaterial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteMaterial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDeleteMaterial.ForeColor = System.Drawing.Color.DarkRed
        Me.btnDeleteMaterial.Location = New System.Drawing.Point(606, 92)
        Me.btnDeleteMaterial.Name = "btnDeleteMaterial"
        Me.btnDeleteMaterial.Size = New System.Drawing.Size(143, 73)
        Me.btnDeleteMaterial.TabIndex = 2
        Me.btnDeleteMaterial.Text = "Delete Selected Material"
        Me.btnDeleteMaterial.UseVisualStyleBackColor = True
        '
        'btnAddMaterial
        '
        Me.btnAddMaterial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddMaterial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAddMaterial.Location = New System.Drawing.Point(606, 6)
        Me.btnAddMaterial.Name = "btnAddMaterial"
        Me.btnAddMaterial.Size = New System.Drawing.Size(143, 73)
        Me.btnAddMaterial.TabIndex = 1
        Me.btnAddMaterial.Text = "Add Material"
        Me.btnAddMaterial.UseVisualStyleBackColor = True
        '
        'tpVariation
        '
        Me.tpVariation.Controls.Add(Me.btnEditVariation)
        Me.tpVariation.Controls.Add(Me.grdFoodVariation)
        Me.tpVariation.Location = New System.Drawing.Point(4, 34)
        Me.tpVariation.Name = "tpVariation"
        Me.tpVariation.Padding = New System.Windows.Forms.Padding(3)
        Me.tpVariation.Size = New System.Drawing.Size(755, 256)
        Me.tpVariation.TabIndex = 1
        Me.tpVariation.Text = "Variation"
        Me.tpVariation.UseVisualStyleBackColor = True
        '
        'btnEditVariation
        '
        Me.btnEditVariation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditVariation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnEditVariation.Location = New System.Drawing.Point(636, 6)
        Me.btnEditVariation.Name = "btnEditVariation"
        Me.btnEditVariation.Size = New System.Drawing.Size(113, 68)
        Me.btnEditVariation.TabIndex = 35
        Me.btnEditVariation.Text = "Edit Variations"
        Me.btnEditVariation.UseVisualStyleBackColor = True
        '
        'grdFoodVariation
        '
        Me.grdFoodVariation.AllowUserToAddRows = False
        Me.grdFoodVariation.AllowUserToDeleteRows = False
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.grdFoodVariation.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdFoodVariation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdFoodVariation.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFoodVariation.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdFoodVariation.Location = New System.Drawing.Point(6, 6)
        Me.grdFoodVariation.MultiSelect = False
        Me.grdFoodVariation.Name = "grdFoodVariation"
        Me.grdFoodVariation.RowTemplate.Height = 40
        Me.grdFoodVariation.ReadOnly = True
        Me.grdFoodVariation.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFoodVariation.Size = New System.Drawing.Size(624, 276)
        Me.grdFoodVariation.TabIndex = 2
        '
        'tpTopping
        '
        Me.tpTopping.Controls.Add(Me.btnEditTopping)
        Me.tpTopping.Controls.Add(Me.grdTopping)
        Me.tpTopping.Location = New System.Drawing.Point(4, 34)
        Me.tpTopping.Name = "tpTopping"
        Me.tpTopping.Size = New System.Drawing.Size(755, 256)
        Me.tpTopping.TabIndex = 2
        Me.tpTopping.Text = "Topping"
        Me.tpTopping.UseVisualStyleBackColor = True
        '
        'btnEditTopping
        '
        Me.btnEditTopping.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditTopping.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnEditTopping.Location = New System.Drawing.Point(636, 3)
        Me.btnEditTopping.Name = "btnEditTopping"
        Me.btnEditTopping.Size = New System.Drawing.Size(116, 78)
        Me.btnEditTopping.TabIndex = 3
        Me.btnEditTopping.Text = "Edit Toppings"
        Me.btnEditTopping.UseVisualStyleBackColor = True
        '
        'grdTopping
        '
        Me.grdTopping.AllowUserToAddRows = False
        Me.grdTopping.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(2)
        Me.grdTopping.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdTopping.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTopping.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTopping.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdTopping.Location = New System.Drawing.Point(3, 3)
        Me.grdTopping.MultiSelect = False
        Me.grdTopping.Name = "grdTopping"
        Me.grdTopping.RowTemplate.Height = 40
        Me.grdTopping.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTopping.ShowCellErrors = False
        Me.grdTopping.ShowRowErrors = False
        Me.grdTopping.Size = New System.Drawing.Size(627, 282)
        Me.grdTopping.TabIndex = 1
        '
        'tpWeb
        '
        Me.tpWeb.Controls.Add(Me.cmbiFrontPageNo)
        Me.tpWeb.Controls.Add(Me.chkCanChangeMaterials)
        Me.tpWeb.Controls.Add(Me.chkIsAvailable)
        Me.tpWeb.Controls.Add(Me.Label6)
        Me.tpWeb.Controls.Add(Me.chkIsForWeb)
        Me.tpWeb.Controls.Add(Me.pbFoodPicture)
        Me.tpWeb.Controls.Add(Me.btnDeleteFoodPicture)
        Me.tpWeb.Controls.Add(Me.btnTranslate)
        Me.tpWeb.Controls.Add(Me.btnPicture)
        Me.tpWeb.Location = New System.Drawing.Point(4, 34)
        Me.tpWeb.Name = "tpWeb"
        Me.tpWeb.Padding = New System.Windows.Forms.Padding(3)
        Me.tpWeb.Size = New System.Drawing.Size(755, 256)
        Me.tpWeb.TabIndex = 3
        Me.tpWeb.Text = "Web"
        Me.tpWeb.UseVisualStyleBackColor = True
        '
        'cmbiFrontPageNo
        '
        Me.cmbiFrontPageNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbiFrontPageNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbiFrontPageNo.FormattingEnabled = True
        Me.cmbiFrontPageNo.Location = New System.Drawing.Point(655, 213)
        Me.cmbiFrontPageNo.Name = "cmbiFrontPageNo"
        Me.cmbiFrontPageNo.Size = New System.Drawing.Size(92, 33)
        Me.cmbiFrontPageNo.TabIndex = 11
        '
        'chkCanChangeMaterials
        '
        Me.chkCanChangeMaterials.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCanChangeMaterials.Checked = True
        Me.chkCanChangeMaterials.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCanChangeMaterials.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkCanChangeMaterials.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkCanChangeMaterials.Location = New System.Drawing.Point(410, 173)
        Me.chkCanChangeMaterials.Name = "chkCanChangeMaterials"
        Me.chkCanChangeMaterials.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkCanChangeMaterials.Size = New System.Drawing.Size(337, 29)
        Me.chkCanChangeMaterials.TabIndex = 15
        Me.chkCanChangeMaterials.Text = "Can Change Materials "
        Me.chkCanChangeMaterials.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCanChangeMaterials.UseVisualStyleBackColor = True
        '
        'chkIsAvailable
        '
        Me.chkIsAvailable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsAvailable.Checked = True
        Me.chkIsAvailable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIsAvailable.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkIsAvailable.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkIsAvailable.Location = New System.Drawing.Point(410, 138)
        Me.chkIsAvailable.Name = "chkIsAvailable"
        Me.chkIsAvailable.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkIsAvailable.Size = New System.Drawing.Size(337, 29)
        Me.chkIsAvailable.TabIndex = 14
        Me.chkIsAvailable.Text = "Is Available"
        Me.chkIsAvailable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsAvailable.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label6.Location = New System.Drawing.Point(410, 220)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(239, 20)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Front Page Index"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkIsForWeb
        '
        Me.chkIsForWeb.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsForWeb.Checked = True
        Me.chkIsForWeb.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIsForWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkIsForWeb.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkIsForWeb.Location = New System.Drawing.Point(410, 103)
        Me.chkIsForWeb.Name = "chkIsForWeb"
        Me.chkIsForWeb.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkIsForWeb.Size = New System.Drawing.Size(337, 29)
        Me.chkIsForWeb.TabIndex = 14
        Me.chkIsForWeb.Text = "Is for web"
        Me.chkIsForWeb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsForWeb.UseVisualStyleBackColor = True
        '
        'pbFoodPicture
        '
        Me.pbFoodPicture.Location = New System.Drawing.Point(4, 4)
        Me.pbFoodPicture.Name = "pbFoodPicture"
        Me.pbFoodPicture.Size = New System.Drawing.Size(274, 240)
        Me.pbFoodPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbFoodPicture.TabIndex = 13
        Me.pbFoodPicture.TabStop = False
        '
        'btnDeleteFoodPicture
        '
        Me.btnDeleteFoodPicture.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDeleteFoodPicture.Image = CType(resources.GetObject("btnDeleteFoodPicture.Image"), System.Drawing.Image)
        Me.btnDeleteFoodPicture.Location = New System.Drawing.Point(284, 61)
        Me.btnDeleteFoodPicture.Name = "btnDeleteFoodPicture"
        Me.btnDeleteFoodPicture.Size = New System.Drawing.Size(88, 51)
        Me.btnDeleteFoodPicture.TabIndex = 12
        Me.btnDeleteFoodPicture.UseVisualStyleBackColor = True
        '
        'btnTranslate
        '
        Me.btnTranslate.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnTranslate.Image = CType(resources.GetObject("btnTranslate.Image"), System.Drawing.Image)
        Me.btnTranslate.Location = New System.Drawing.Point(579, 6)
        Me.btnTranslate.Name = "btnTranslate"
        Me.btnTranslate.Size = New System.Drawing.Size(87, 73)
        Me.btnTranslate.TabIndex = 12
        Me.btnTranslate.UseVisualStyleBackColor = True
        '
        'btnPicture
        '
        Me.btnPicture.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnPicture.Image = CType(resources.GetObject("btnPicture.Image"), System.Drawing.Image)
        Me.btnPicture.Location = New System.Drawing.Point(284, 4)
        Me.btnPicture.Name = "btnPicture"
        Me.btnPicture.Size = New System.Drawing.Size(88, 51)
        Me.btnPicture.TabIndex = 12
        Me.btnPicture.UseVisualStyleBackColor = True
        '
        'tpDiscount
        '
        Me.tpDiscount.Controls.Add(Me.btnEditDiscount)
        Me.tpDiscount.Controls.Add(Me.grdDiscount)
        Me.tpDiscount.Controls.Add(Me.btnDeleteDiscount)
        Me.tpDiscount.Controls.Add(Me.btnAddDiscount)
        Me.tpDiscount.Location = New System.Drawing.Point(4, 34)
        Me.tpDiscount.Name = "tpDiscount"
        Me.tpDiscount.Size = New System.Drawing.Size(755, 256)
        Me.tpDiscount.TabIndex = 4
        Me.tpDiscount.Text = "Discount"
        Me.tpDiscount.UseVisualStyleBackColor = True
        '
        'btnEditDiscount
        '
        Me.btnEditDiscount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnEditDiscount.Location = New System.Drawing.Point(606, 77)
        Me.btnEditDiscount.Name = "btnEditDiscount"
        Me.btnEditDiscount.Size = New System.Drawing.Size(143, 70)
        Me.btnEditDiscount.TabIndex = 6
        Me.btnEditDiscount.Text = "Edit Discount"
        Me.btnEditDiscount.UseVisualStyleBackColor = True
        '
        'grdDiscount
        '
        Me.grdDiscount.AllowUserToAddRows = False
        Me.grdDiscount.AllowUserToDeleteRows = False
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.grdDiscount.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grdDiscount.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDiscount.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDiscount.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdDiscount.Location = New System.Drawing.Point(6, 6)
        Me.grdDiscount.MultiSelect = False
        Me.grdDiscount.Name = "grdDiscount"
        Me.grdDiscount.RowTemplate.Height = 26
        Me.grdDiscount.ReadOnly = True
        Me.grdDiscount.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDiscount.Size = New System.Drawing.Size(594, 244)
        Me.grdDiscount.TabIndex = 3
        '
        'btnDeleteDiscount
        '
        Me.btnDeleteDiscount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDeleteDiscount.ForeColor = System.Drawing.Color.DarkRed
        Me.btnDeleteDiscount.Location = New System.Drawing.Point(606, 177)
        Me.btnDeleteDiscount.Name = "btnDeleteDiscount"
        Me.btnDeleteDiscount.Size = New System.Drawing.Size(143, 73)
        Me.btnDeleteDiscount.TabIndex = 5
        Me.btnDeleteDiscount.Text = "Delete Selected Discount"
        Me.btnDeleteDiscount.UseVisualStyleBackColor = True
        '
        'btnAddDiscount
        '
        Me.btnAddDiscount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAddDiscount.Location = New System.Drawing.Point(606, 6)
        Me.btnAddDiscount.Name = "btnAddDiscount"
        Me.btnAddDiscount.Size = New System.Drawing.Size(143, 65)
        Me.btnAddDiscount.TabIndex = 4
        Me.btnAddDiscount.Text = "Add Discount"
        Me.btnAddDiscount.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.Location = New System.Drawing.Point(688, 68)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(87, 60)
        Me.btnNext.TabIndex = 14
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnPrevious
        '
        Me.btnPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrevious.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnPrevious.Image = CType(resources.GetObject("btnPrevious.Image"), System.Drawing.Image)
        Me.btnPrevious.Location = New System.Drawing.Point(595, 68)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(87, 60)
        Me.btnPrevious.TabIndex = 13
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbMetricID)
        Me.GroupBox1.Controls.Add(Me.chkIsMultiQuantity)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.GroupBox1.Location = New System.Drawing.Point(12, 129)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(316, 84)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Multi-Quantity"
        '
        'cmbMetricID
        '
        Me.cmbMetricID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbMetricID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbMetricID.FormattingEnabled = True
        Me.cmbMetricID.Location = New System.Drawing.Point(159, 47)
        Me.cmbMetricID.Name = "cmbMetricID"
        Me.cmbMetricID.Size = New System.Drawing.Size(138, 28)
        Me.cmbMetricID.TabIndex = 4
        '
        'chkIsMultiQuantity
        '
        Me.chkIsMultiQuantity.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsMultiQuantity.Checked = True
        Me.chkIsMultiQuantity.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIsMultiQuantity.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkIsMultiQuantity.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkIsMultiQuantity.Location = New System.Drawing.Point(6, 22)
        Me.chkIsMultiQuantity.Name = "chkIsMultiQuantity"
        Me.chkIsMultiQuantity.Size = New System.Drawing.Size(291, 25)
        Me.chkIsMultiQuantity.TabIndex = 0
        Me.chkIsMultiQuantity.Text = "Is Multi Quantity"
        Me.chkIsMultiQuantity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsMultiQuantity.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label5.Location = New System.Drawing.Point(2, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(151, 20)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Metric"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtdFreeEvery
        '
        Me.txtdFreeEvery.BackColor = System.Drawing.Color.White
        Me.txtdFreeEvery.DecimalPlaces = 2
        Me.txtdFreeEvery.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtdFreeEvery.ForeColor = System.Drawing.Color.Black
        Me.txtdFreeEvery.Location = New System.Drawing.Point(735, 151)
        Me.txtdFreeEvery.Name = "txtdFreeEvery"
        Me.txtdFreeEvery.Size = New System.Drawing.Size(40, 31)
        Me.txtdFreeEvery.TabIndex = 2
        Me.txtdFreeEvery.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(648, 157)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "1 Free Item Every"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Visible = False
        '
        'chkhasQtyAvailability
        '
        Me.chkhasQtyAvailability.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkhasQtyAvailability.Checked = True
        Me.chkhasQtyAvailability.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkhasQtyAvailability.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkhasQtyAvailability.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkhasQtyAvailability.Location = New System.Drawing.Point(222, 36)
        Me.chkhasQtyAvailability.Name = "chkhasQtyAvailability"
        Me.chkhasQtyAvailability.Size = New System.Drawing.Size(225, 24)
        Me.chkhasQtyAvailability.TabIndex = 4
        Me.chkhasQtyAvailability.Text = "Quantity Availability    "
        Me.chkhasQtyAvailability.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkhasQtyAvailability.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label7.Location = New System.Drawing.Point(12, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 20)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "VAT"
        '
        'cmbTaxTableID
        '
        Me.cmbTaxTableID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTaxTableID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbTaxTableID.FormattingEnabled = True
        Me.cmbTaxTableID.Location = New System.Drawing.Point(118, 100)
        Me.cmbTaxTableID.Name = "cmbTaxTableID"
        Me.cmbTaxTableID.Size = New System.Drawing.Size(329, 28)
        Me.cmbTaxTableID.TabIndex = 7
        '
        'frmFood
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(782, 518)
        Me.Controls.Add(Me.cmbTaxTableID)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtdFreeEvery)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.chkhasQtyAvailability)
        Me.Controls.Add(Me.chkbActive)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtsNo)
        Me.Controls.Add(Me.txtDescr)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(792, 550)
        Me.Name = "frmFood"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Food"
        Me.TabControl1.ResumeLayout(False)
        Me.tpMaterial.ResumeLayout(False)
        CType(Me.grdMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpVariation.ResumeLayout(False)
        CType(Me.grdFoodVariation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTopping.ResumeLayout(False)
        CType(Me.grdTopping, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpWeb.ResumeLayout(False)
        CType(Me.pbFoodPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpDiscount.ResumeLayout(False)
        CType(Me.grdDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.txtdFreeEvery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtDescr As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtsNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkbActive As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpMaterial As System.Windows.Forms.TabPage
    Friend WithEvents grdMaterial As System.Windows.Forms.DataGridView
    Friend WithEvents tpVariation As System.Windows.Forms.TabPage
    Friend WithEvents tpTopping As System.Windows.Forms.TabPage
    Friend WithEvents grdTopping As System.Windows.Forms.DataGridView
    Friend WithEvents btnEditTopping As System.Windows.Forms.Button
    Friend WithEvents btnAddMaterial As System.Windows.Forms.Button
    Friend WithEvents btnDeleteMaterial As System.Windows.Forms.Button
    Friend WithEvents btnEditVariation As System.Windows.Forms.Button
    Friend WithEvents grdFoodVariation As System.Windows.Forms.DataGridView
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkIsMultiQuantity As System.Windows.Forms.CheckBox
    Friend WithEvents txtdFreeEvery As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbMetricID As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnPicture As System.Windows.Forms.Button
    Friend WithEvents tpWeb As System.Windows.Forms.TabPage
    Friend WithEvents pbFoodPicture As System.Windows.Forms.PictureBox
    Friend WithEvents chkIsForWeb As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsAvailable As System.Windows.Forms.CheckBox
    Friend WithEvents btnDeleteFoodPicture As System.Windows.Forms.Button
    Friend WithEvents chkCanChangeMaterials As System.Windows.Forms.CheckBox
    Friend WithEvents cmbiFrontPageNo As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkhasQtyAvailability As System.Windows.Forms.CheckBox
    Friend WithEvents btnTranslate As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbTaxTableID As System.Windows.Forms.ComboBox
    Friend WithEvents tpDiscount As System.Windows.Forms.TabPage
    Friend WithEvents grdDiscount As System.Windows.Forms.DataGridView
    Friend WithEvents btnDeleteDiscount As System.Windows.Forms.Button
    Friend WithEvents btnAddDiscount As System.Windows.Forms.Button
    Friend WithEvents btnEditDiscount As System.Windows.Forms.Button
End Class
