<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmBundle
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBundle))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grdFood = New System.Windows.Forms.DataGridView()
        Me.btnDeleteMaterial = New System.Windows.Forms.Button()
        Me.btnAddMaterial = New System.Windows.Forms.Button()
        Me.chkbActive = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.txtsNo = New System.Windows.Forms.TextBox()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtdPrice = New System.Windows.Forms.NumericUpDown()
        Me.cmbiFrontPageNo = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkIsAvailable = New System.Windows.Forms.CheckBox()
        Me.chkIsForWeb = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnTranslate = New System.Windows.Forms.Button()
        Me.pbFoodPicture = New System.Windows.Forms.PictureBox()
        Me.btnDeleteFoodPicture = New System.Windows.Forms.Button()
        Me.btnPicture = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btnEditDiscount = New System.Windows.Forms.Button()
        Me.grdDiscount = New System.Windows.Forms.DataGridView()
        Me.btnDeleteDiscount = New System.Windows.Forms.Button()
        Me.btnAddDiscount = New System.Windows.Forms.Button()
        Me.cmbTaxTableID = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        CType(Me.grdFood, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.pbFoodPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.grdDiscount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdFood
        '
        Me.grdFood.AllowUserToAddRows = False
        Me.grdFood.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.grdFood.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdFood.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdFood.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFood.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdFood.Location = New System.Drawing.Point(6, 6)
        Me.grdFood.MultiSelect = False
        Me.grdFood.Name = "grdFood"
        Me.grdFood.ReadOnly = True
        Me.grdFood.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFood.Size = New System.Drawing.Size(539, 314)
        Me.grdFood.TabIndex = 0
        '
        'btnDeleteMaterial
        '
        Me.btnDeleteMaterial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteMaterial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDeleteMaterial.ForeColor = System.Drawing.Color.DarkRed
        Me.btnDeleteMaterial.Location = New System.Drawing.Point(551, 84)
        Me.btnDeleteMaterial.Name = "btnDeleteMaterial"
        Me.btnDeleteMaterial.Size = New System.Drawing.Size(199, 59)
        Me.btnDeleteMaterial.TabIndex = 2
        Me.btnDeleteMaterial.Text = "Delete Selected Food Range"
        Me.btnDeleteMaterial.UseVisualStyleBackColor = True
        '
        'btnAddMaterial
        '
        Me.btnAddMaterial.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddMaterial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAddMaterial.Location = New System.Drawing.Point(551, 6)
        Me.btnAddMaterial.Name = "btnAddMaterial"
        Me.btnAddMaterial.Size = New System.Drawing.Size(199, 59)
        Me.btnAddMaterial.TabIndex = 1
        Me.btnAddMaterial.Text = "Add Food Range"
        Me.btnAddMaterial.UseVisualStyleBackColor = True
        '
        'chkbActive
        '
        Me.chkbActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkbActive.Checked = True
        Me.chkbActive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkbActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkbActive.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkbActive.Location = New System.Drawing.Point(296, 35)
        Me.chkbActive.Name = "chkbActive"
        Me.chkbActive.Size = New System.Drawing.Size(121, 39)
        Me.chkbActive.TabIndex = 15
        Me.chkbActive.Text = "Active"
        Me.chkbActive.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Red
        Me.btnCancel.Location = New System.Drawing.Point(441, 53)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(130, 41)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label2.Location = New System.Drawing.Point(7, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 20)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "No"
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Red
        Me.btnSave.Location = New System.Drawing.Point(441, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(130, 41)
        Me.btnSave.TabIndex = 16
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label3.Location = New System.Drawing.Point(7, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Description"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.Location = New System.Drawing.Point(577, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(199, 59)
        Me.btnClose.TabIndex = 19
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'txtsNo
        '
        Me.txtsNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsNo.Location = New System.Drawing.Point(113, 35)
        Me.txtsNo.MaxLength = 10
        Me.txtsNo.Name = "txtsNo"
        Me.txtsNo.Size = New System.Drawing.Size(98, 26)
        Me.txtsNo.TabIndex = 14
        '
        'txtDescr
        '
        Me.txtDescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtDescr.Location = New System.Drawing.Point(113, 6)
        Me.txtDescr.MaxLength = 200
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.Size = New System.Drawing.Size(304, 26)
        Me.txtDescr.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(7, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 20)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Price"
        '
        'txtdPrice
        '
        Me.txtdPrice.BackColor = System.Drawing.Color.White
        Me.txtdPrice.DecimalPlaces = 2
        Me.txtdPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtdPrice.ForeColor = System.Drawing.Color.Black
        Me.txtdPrice.Location = New System.Drawing.Point(113, 67)
        Me.txtdPrice.Name = "txtdPrice"
        Me.txtdPrice.Size = New System.Drawing.Size(108, 29)
        Me.txtdPrice.TabIndex = 21
        '
        'cmbiFrontPageNo
        '
        Me.cmbiFrontPageNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbiFrontPageNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbiFrontPageNo.FormattingEnabled = True
        Me.cmbiFrontPageNo.Location = New System.Drawing.Point(640, 236)
        Me.cmbiFrontPageNo.Name = "cmbiFrontPageNo"
        Me.cmbiFrontPageNo.Size = New System.Drawing.Size(92, 33)
        Me.cmbiFrontPageNo.TabIndex = 23
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label6.Location = New System.Drawing.Point(428, 243)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(206, 20)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Front Page Index"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkIsAvailable
        '
        Me.chkIsAvailable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsAvailable.Checked = True
        Me.chkIsAvailable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIsAvailable.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkIsAvailable.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkIsAvailable.Location = New System.Drawing.Point(432, 180)
        Me.chkIsAvailable.Name = "chkIsAvailable"
        Me.chkIsAvailable.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkIsAvailable.Size = New System.Drawing.Size(183, 29)
        Me.chkIsAvailable.TabIndex = 25
        Me.chkIsAvailable.Text = "Is Available"
        Me.chkIsAvailable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsAvailable.UseVisualStyleBackColor = True
        '
        'chkIsForWeb
        '
        Me.chkIsForWeb.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsForWeb.Checked = True
        Me.chkIsForWeb.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIsForWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkIsForWeb.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkIsForWeb.Location = New System.Drawing.Point(432, 131)
        Me.chkIsForWeb.Name = "chkIsForWeb"
        Me.chkIsForWeb.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkIsForWeb.Size = New System.Drawing.Size(201, 48)
        Me.chkIsForWeb.TabIndex = 24
        Me.chkIsForWeb.Text = "Is for web"
        Me.chkIsForWeb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsForWeb.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 151)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(764, 364)
        Me.TabControl1.TabIndex = 26
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grdFood)
        Me.TabPage1.Controls.Add(Me.btnAddMaterial)
        Me.TabPage1.Controls.Add(Me.btnDeleteMaterial)
        Me.TabPage1.Location = New System.Drawing.Point(4, 34)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(756, 326)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnTranslate)
        Me.TabPage2.Controls.Add(Me.pbFoodPicture)
        Me.TabPage2.Controls.Add(Me.chkIsAvailable)
        Me.TabPage2.Controls.Add(Me.btnDeleteFoodPicture)
        Me.TabPage2.Controls.Add(Me.chkIsForWeb)
        Me.TabPage2.Controls.Add(Me.cmbiFrontPageNo)
        Me.TabPage2.Controls.Add(Me.btnPicture)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Location = New System.Drawing.Point(4, 34)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(756, 326)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Web"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnTranslate
        '
        Me.btnTranslate.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnTranslate.Image = CType(resources.GetObject("btnTranslate.Image"), System.Drawing.Image)
        Me.btnTranslate.Location = New System.Drawing.Point(640, 6)
        Me.btnTranslate.Name = "btnTranslate"
        Me.btnTranslate.Size = New System.Drawing.Size(87, 73)
        Me.btnTranslate.TabIndex = 26
        Me.btnTranslate.UseVisualStyleBackColor = True
        '
        'pbFoodPicture
        '
        Me.pbFoodPicture.Location = New System.Drawing.Point(6, 6)
        Me.pbFoodPicture.Name = "pbFoodPicture"
        Me.pbFoodPicture.Size = New System.Drawing.Size(320, 280)
        Me.pbFoodPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbFoodPicture.TabIndex = 16
        Me.pbFoodPicture.TabStop = False
        '
        'btnDeleteFoodPicture
        '
        Me.btnDeleteFoodPicture.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDeleteFoodPicture.Image = CType(resources.GetObject("btnDeleteFoodPicture.Image"), System.Drawing.Image)
        Me.btnDeleteFoodPicture.Location = New System.Drawing.Point(341, 63)
        Me.btnDeleteFoodPicture.Name = "btnDeleteFoodPicture"
        Me.btnDeleteFoodPicture.Size = New System.Drawing.Size(151, 51)
        Me.btnDeleteFoodPicture.TabIndex = 15
        Me.btnDeleteFoodPicture.UseVisualStyleBackColor = True
        '
        'btnPicture
        '
        Me.btnPicture.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnPicture.Image = CType(resources.GetObject("btnPicture.Image"), System.Drawing.Image)
        Me.btnPicture.Location = New System.Drawing.Point(341, 6)
        Me.btnPicture.Name = "btnPicture"
        Me.btnPicture.Size = New System.Drawing.Size(151, 51)
        Me.btnPicture.TabIndex = 14
        Me.btnPicture.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btnEditDiscount)
        Me.TabPage3.Controls.Add(Me.grdDiscount)
        Me.TabPage3.Controls.Add(Me.btnDeleteDiscount)
        Me.TabPage3.Controls.Add(Me.btnAddDiscount)
        Me.TabPage3.Location = New System.Drawing.Point(4, 34)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(756, 326)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Discount"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnEditDiscount
        '
        Me.btnEditDiscount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnEditDiscount.Location = New System.Drawing.Point(603, 74)
        Me.btnEditDiscount.Name = "btnEditDiscount"
        Me.btnEditDiscount.Size = New System.Drawing.Size(143, 70)
        Me.btnEditDiscount.TabIndex = 10
        Me.btnEditDiscount.Text = "Edit Discount"
        Me.btnEditDiscount.UseVisualStyleBackColor = True
        '
        'grdDiscount
        '
        Me.grdDiscount.AllowUserToAddRows = False
        Me.grdDiscount.AllowUserToDeleteRows = False
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.grdDiscount.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdDiscount.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDiscount.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdDiscount.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdDiscount.Location = New System.Drawing.Point(3, 3)
        Me.grdDiscount.MultiSelect = False
        Me.grdDiscount.Name = "grdDiscount"
        Me.grdDiscount.RowTemplate.Height = 26
        Me.grdDiscount.ReadOnly = True
        Me.grdDiscount.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDiscount.Size = New System.Drawing.Size(594, 318)
        Me.grdDiscount.TabIndex = 7
        '
        'btnDeleteDiscount
        '
        Me.btnDeleteDiscount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDeleteDiscount.ForeColor = System.Drawing.Color.DarkRed
        Me.btnDeleteDiscount.Location = New System.Drawing.Point(603, 248)
        Me.btnDeleteDiscount.Name = "btnDeleteDiscount"
        Me.btnDeleteDiscount.Size = New System.Drawing.Size(143, 73)
        Me.btnDeleteDiscount.TabIndex = 9
        Me.btnDeleteDiscount.Text = "Delete Selected Discount"
        Me.btnDeleteDiscount.UseVisualStyleBackColor = True
        '
        'btnAddDiscount
        '
        Me.btnAddDiscount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAddDiscount.Location = New System.Drawing.Point(603, 3)
        Me.btnAddDiscount.Name = "btnAddDiscount"
        Me.btnAddDiscount.Size = New System.Drawing.Size(143, 65)
        Me.btnAddDiscount.TabIndex = 8
        Me.btnAddDiscount.Text = "Add Discount"
        Me.btnAddDiscount.UseVisualStyleBackColor = True
        '
        'cmbTaxTableID
        '
        Me.cmbTaxTableID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTaxTableID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbTaxTableID.FormattingEnabled = True
        Me.cmbTaxTableID.Location = New System.Drawing.Point(113, 102)
        Me.cmbTaxTableID.Name = "cmbTaxTableID"
        Me.cmbTaxTableID.Size = New System.Drawing.Size(329, 28)
        Me.cmbTaxTableID.TabIndex = 28
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label7.Location = New System.Drawing.Point(7, 105)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 20)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "VAT"
        '
        'frmBundle
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(782, 518)
        Me.Controls.Add(Me.cmbTaxTableID)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtdPrice)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkbActive)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtsNo)
        Me.Controls.Add(Me.txtDescr)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(792, 550)
        Me.Name = "frmBundle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bundle"
        CType(Me.grdFood, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdPrice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.pbFoodPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.grdDiscount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdFood As System.Windows.Forms.DataGridView
    Friend WithEvents btnDeleteMaterial As System.Windows.Forms.Button
    Friend WithEvents btnAddMaterial As System.Windows.Forms.Button
    Friend WithEvents chkbActive As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtsNo As System.Windows.Forms.TextBox
    Friend WithEvents txtDescr As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtdPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbiFrontPageNo As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkIsAvailable As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsForWeb As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents pbFoodPicture As System.Windows.Forms.PictureBox
    Friend WithEvents btnDeleteFoodPicture As System.Windows.Forms.Button
    Friend WithEvents btnPicture As System.Windows.Forms.Button
    Friend WithEvents btnTranslate As System.Windows.Forms.Button
    Friend WithEvents cmbTaxTableID As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents btnEditDiscount As System.Windows.Forms.Button
    Friend WithEvents grdDiscount As System.Windows.Forms.DataGridView
    Friend WithEvents btnDeleteDiscount As System.Windows.Forms.Button
    Friend WithEvents btnAddDiscount As System.Windows.Forms.Button
End Class
