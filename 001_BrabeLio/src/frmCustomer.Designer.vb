<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomer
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
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.chkShowContactSeparately = New System.Windows.Forms.CheckBox()
        Me.grdCustomer = New System.Windows.Forms.DataGridView()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnDeletePhysically = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblDescr = New System.Windows.Forms.Label()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.lblsName = New System.Windows.Forms.Label()
        Me.txtsName = New System.Windows.Forms.TextBox()
        Me.lblsLastName = New System.Windows.Forms.Label()
        Me.txtsLastName = New System.Windows.Forms.TextBox()
        Me.lblsPhone = New System.Windows.Forms.Label()
        Me.txtsPhone = New System.Windows.Forms.TextBox()
        Me.lblStreet = New System.Windows.Forms.Label()
        Me.cmbStreet = New System.Windows.Forms.ComboBox()
        Me.lblsHouseNumber = New System.Windows.Forms.Label()
        Me.txtsHouseNumber = New System.Windows.Forms.TextBox()
        Me.lblArea = New System.Windows.Forms.Label()
        Me.cmbArea = New System.Windows.Forms.ComboBox()
        Me.lblPostCode = New System.Windows.Forms.Label()
        Me.cmbPostCode = New System.Windows.Forms.ComboBox()
        Me.lblsAddress2 = New System.Windows.Forms.Label()
        Me.txtsAddress2 = New System.Windows.Forms.TextBox()
        Me.lblsFloor = New System.Windows.Forms.Label()
        Me.txtsFloor = New System.Windows.Forms.TextBox()
        Me.lblsBell = New System.Windows.Forms.Label()
        Me.txtsBell = New System.Windows.Forms.TextBox()
        Me.lblsApartment = New System.Windows.Forms.Label()
        Me.txtsApartment = New System.Windows.Forms.TextBox()
        Me.lblsComments = New System.Windows.Forms.Label()
        Me.txtsComments = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSearch
        '
        Me.lblSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblSearch.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblSearch.Location = New System.Drawing.Point(9, 15)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(80, 24)
        Me.lblSearch.TabIndex = 0
        Me.lblSearch.Text = "Search"
        '
        'txtSearch
        '
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtSearch.MaxLength = 100
        Me.txtSearch.Location = New System.Drawing.Point(95, 12)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(300, 29)
        Me.txtSearch.TabIndex = 1
        '
        'chkShowContactSeparately
        '
        Me.chkShowContactSeparately.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkShowContactSeparately.Location = New System.Drawing.Point(410, 14)
        Me.chkShowContactSeparately.Name = "chkShowContactSeparately"
        Me.chkShowContactSeparately.Size = New System.Drawing.Size(240, 26)
        Me.chkShowContactSeparately.TabIndex = 2
        Me.chkShowContactSeparately.Text = "Show each contact separately"
        Me.chkShowContactSeparately.UseVisualStyleBackColor = True
        '
        'grdCustomer
        '
        Me.grdCustomer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdCustomer.AllowUserToAddRows = False
        Me.grdCustomer.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.AliceBlue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(2)
        Me.grdCustomer.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdCustomer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdCustomer.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdCustomer.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdCustomer.MultiSelect = False
        Me.grdCustomer.ReadOnly = True
        Me.grdCustomer.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdCustomer.Location = New System.Drawing.Point(9, 50)
        Me.grdCustomer.Name = "grdCustomer"
        Me.grdCustomer.Size = New System.Drawing.Size(634, 640)
        Me.grdCustomer.TabIndex = 3
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(652, 9)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(340, 43)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.Text = "Add New Customer"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(652, 56)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(168, 43)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "Delete Selected Customer"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnDeletePhysically
        '
        Me.btnDeletePhysically.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeletePhysically.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDeletePhysically.Location = New System.Drawing.Point(824, 56)
        Me.btnDeletePhysically.Name = "btnDeletePhysically"
        Me.btnDeletePhysically.Size = New System.Drawing.Size(168, 43)
        Me.btnDeletePhysically.TabIndex = 6
        Me.btnDeletePhysically.Text = "Delete Physically Selected Customer"
        Me.btnDeletePhysically.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblDescr)
        Me.GroupBox1.Controls.Add(Me.txtDescr)
        Me.GroupBox1.Controls.Add(Me.lblsName)
        Me.GroupBox1.Controls.Add(Me.txtsName)
        Me.GroupBox1.Controls.Add(Me.lblsLastName)
        Me.GroupBox1.Controls.Add(Me.txtsLastName)
        Me.GroupBox1.Controls.Add(Me.lblsPhone)
        Me.GroupBox1.Controls.Add(Me.txtsPhone)
        Me.GroupBox1.Controls.Add(Me.lblStreet)
        Me.GroupBox1.Controls.Add(Me.cmbStreet)
        Me.GroupBox1.Controls.Add(Me.lblsHouseNumber)
        Me.GroupBox1.Controls.Add(Me.txtsHouseNumber)
        Me.GroupBox1.Controls.Add(Me.lblArea)
        Me.GroupBox1.Controls.Add(Me.cmbArea)
        Me.GroupBox1.Controls.Add(Me.lblPostCode)
        Me.GroupBox1.Controls.Add(Me.cmbPostCode)
        Me.GroupBox1.Controls.Add(Me.lblsAddress2)
        Me.GroupBox1.Controls.Add(Me.txtsAddress2)
        Me.GroupBox1.Controls.Add(Me.lblsFloor)
        Me.GroupBox1.Controls.Add(Me.txtsFloor)
        Me.GroupBox1.Controls.Add(Me.lblsBell)
        Me.GroupBox1.Controls.Add(Me.txtsBell)
        Me.GroupBox1.Controls.Add(Me.lblsApartment)
        Me.GroupBox1.Controls.Add(Me.txtsApartment)
        Me.GroupBox1.Controls.Add(Me.lblsComments)
        Me.GroupBox1.Controls.Add(Me.txtsComments)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(652, 106)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(340, 520)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Customer"
        '
        'lblDescr
        '
        Me.lblDescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblDescr.Location = New System.Drawing.Point(8, 28)
        Me.lblDescr.Name = "lblDescr"
        Me.lblDescr.Size = New System.Drawing.Size(110, 20)
        Me.lblDescr.TabIndex = 8
        Me.lblDescr.Text = "Customer"
        '
        'txtDescr
        '
        Me.txtDescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtDescr.MaxLength = 100
        Me.txtDescr.Location = New System.Drawing.Point(120, 24)
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.Size = New System.Drawing.Size(210, 26)
        Me.txtDescr.TabIndex = 9
        '
        'lblsName
        '
        Me.lblsName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsName.Location = New System.Drawing.Point(8, 62)
        Me.lblsName.Name = "lblsName"
        Me.lblsName.Size = New System.Drawing.Size(110, 20)
        Me.lblsName.TabIndex = 10
        Me.lblsName.Text = "First Name"
        '
        'txtsName
        '
        Me.txtsName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsName.MaxLength = 100
        Me.txtsName.Location = New System.Drawing.Point(120, 58)
        Me.txtsName.Name = "txtsName"
        Me.txtsName.Size = New System.Drawing.Size(210, 26)
        Me.txtsName.TabIndex = 11
        '
        'lblsLastName
        '
        Me.lblsLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsLastName.Location = New System.Drawing.Point(8, 96)
        Me.lblsLastName.Name = "lblsLastName"
        Me.lblsLastName.Size = New System.Drawing.Size(110, 20)
        Me.lblsLastName.TabIndex = 12
        Me.lblsLastName.Text = "Last Name"
        '
        'txtsLastName
        '
        Me.txtsLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsLastName.MaxLength = 100
        Me.txtsLastName.Location = New System.Drawing.Point(120, 92)
        Me.txtsLastName.Name = "txtsLastName"
        Me.txtsLastName.Size = New System.Drawing.Size(210, 26)
        Me.txtsLastName.TabIndex = 13
        '
        'lblsPhone
        '
        Me.lblsPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsPhone.Location = New System.Drawing.Point(8, 130)
        Me.lblsPhone.Name = "lblsPhone"
        Me.lblsPhone.Size = New System.Drawing.Size(110, 20)
        Me.lblsPhone.TabIndex = 14
        Me.lblsPhone.Text = "Phone"
        '
        'txtsPhone
        '
        Me.txtsPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsPhone.MaxLength = 100
        Me.txtsPhone.Location = New System.Drawing.Point(120, 126)
        Me.txtsPhone.Name = "txtsPhone"
        Me.txtsPhone.Size = New System.Drawing.Size(210, 26)
        Me.txtsPhone.TabIndex = 15
        '
        'lblStreet
        '
        Me.lblStreet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblStreet.Location = New System.Drawing.Point(8, 164)
        Me.lblStreet.Name = "lblStreet"
        Me.lblStreet.Size = New System.Drawing.Size(110, 20)
        Me.lblStreet.TabIndex = 16
        Me.lblStreet.Text = "Street"
        '
        'cmbStreet
        '
        Me.cmbStreet.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbStreet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStreet.FormattingEnabled = True
        Me.cmbStreet.Location = New System.Drawing.Point(120, 160)
        Me.cmbStreet.Name = "cmbStreet"
        Me.cmbStreet.Size = New System.Drawing.Size(210, 28)
        Me.cmbStreet.TabIndex = 17
        '
        'lblsHouseNumber
        '
        Me.lblsHouseNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsHouseNumber.Location = New System.Drawing.Point(8, 198)
        Me.lblsHouseNumber.Name = "lblsHouseNumber"
        Me.lblsHouseNumber.Size = New System.Drawing.Size(110, 20)
        Me.lblsHouseNumber.TabIndex = 18
        Me.lblsHouseNumber.Text = "House No"
        '
        'txtsHouseNumber
        '
        Me.txtsHouseNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsHouseNumber.MaxLength = 20
        Me.txtsHouseNumber.Location = New System.Drawing.Point(120, 194)
        Me.txtsHouseNumber.Name = "txtsHouseNumber"
        Me.txtsHouseNumber.Size = New System.Drawing.Size(210, 26)
        Me.txtsHouseNumber.TabIndex = 19
        '
        'lblArea
        '
        Me.lblArea.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblArea.Location = New System.Drawing.Point(8, 232)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.Size = New System.Drawing.Size(110, 20)
        Me.lblArea.TabIndex = 20
        Me.lblArea.Text = "Area"
        '
        'cmbArea
        '
        Me.cmbArea.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbArea.FormattingEnabled = True
        Me.cmbArea.Location = New System.Drawing.Point(120, 228)
        Me.cmbArea.Name = "cmbArea"
        Me.cmbArea.Size = New System.Drawing.Size(210, 28)
        Me.cmbArea.TabIndex = 21
        '
        'lblPostCode
        '
        Me.lblPostCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblPostCode.Location = New System.Drawing.Point(8, 266)
        Me.lblPostCode.Name = "lblPostCode"
        Me.lblPostCode.Size = New System.Drawing.Size(110, 20)
        Me.lblPostCode.TabIndex = 22
        Me.lblPostCode.Text = "Post Code"
        '
        'cmbPostCode
        '
        Me.cmbPostCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbPostCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPostCode.FormattingEnabled = True
        Me.cmbPostCode.Location = New System.Drawing.Point(120, 262)
        Me.cmbPostCode.Name = "cmbPostCode"
        Me.cmbPostCode.Size = New System.Drawing.Size(210, 28)
        Me.cmbPostCode.TabIndex = 23
        '
        'lblsAddress2
        '
        Me.lblsAddress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsAddress2.Location = New System.Drawing.Point(8, 300)
        Me.lblsAddress2.Name = "lblsAddress2"
        Me.lblsAddress2.Size = New System.Drawing.Size(110, 20)
        Me.lblsAddress2.TabIndex = 24
        Me.lblsAddress2.Text = "Address 2"
        '
        'txtsAddress2
        '
        Me.txtsAddress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsAddress2.MaxLength = 100
        Me.txtsAddress2.Location = New System.Drawing.Point(120, 296)
        Me.txtsAddress2.Name = "txtsAddress2"
        Me.txtsAddress2.Size = New System.Drawing.Size(210, 26)
        Me.txtsAddress2.TabIndex = 25
        '
        'lblsFloor
        '
        Me.lblsFloor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsFloor.Location = New System.Drawing.Point(8, 334)
        Me.lblsFloor.Name = "lblsFloor"
        Me.lblsFloor.Size = New System.Drawing.Size(110, 20)
        Me.lblsFloor.TabIndex = 26
        Me.lblsFloor.Text = "Floor"
        '
        'txtsFloor
        '
        Me.txtsFloor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsFloor.MaxLength = 10
        Me.txtsFloor.Location = New System.Drawing.Point(120, 330)
        Me.txtsFloor.Name = "txtsFloor"
        Me.txtsFloor.Size = New System.Drawing.Size(210, 26)
        Me.txtsFloor.TabIndex = 27
        '
        'lblsBell
        '
        Me.lblsBell.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsBell.Location = New System.Drawing.Point(8, 368)
        Me.lblsBell.Name = "lblsBell"
        Me.lblsBell.Size = New System.Drawing.Size(110, 20)
        Me.lblsBell.TabIndex = 28
        Me.lblsBell.Text = "Bell"
        '
        'txtsBell
        '
        Me.txtsBell.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsBell.MaxLength = 100
        Me.txtsBell.Location = New System.Drawing.Point(120, 364)
        Me.txtsBell.Name = "txtsBell"
        Me.txtsBell.Size = New System.Drawing.Size(210, 26)
        Me.txtsBell.TabIndex = 29
        '
        'lblsApartment
        '
        Me.lblsApartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsApartment.Location = New System.Drawing.Point(8, 402)
        Me.lblsApartment.Name = "lblsApartment"
        Me.lblsApartment.Size = New System.Drawing.Size(110, 20)
        Me.lblsApartment.TabIndex = 30
        Me.lblsApartment.Text = "Apartment"
        '
        'txtsApartment
        '
        Me.txtsApartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsApartment.MaxLength = 100
        Me.txtsApartment.Location = New System.Drawing.Point(120, 398)
        Me.txtsApartment.Name = "txtsApartment"
        Me.txtsApartment.Size = New System.Drawing.Size(210, 26)
        Me.txtsApartment.TabIndex = 31
        '
        'lblsComments
        '
        Me.lblsComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsComments.Location = New System.Drawing.Point(8, 436)
        Me.lblsComments.Name = "lblsComments"
        Me.lblsComments.Size = New System.Drawing.Size(110, 20)
        Me.lblsComments.TabIndex = 32
        Me.lblsComments.Text = "Comments"
        '
        'txtsComments
        '
        Me.txtsComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsComments.MaxLength = 200
        Me.txtsComments.Location = New System.Drawing.Point(120, 432)
        Me.txtsComments.Name = "txtsComments"
        Me.txtsComments.Size = New System.Drawing.Size(210, 26)
        Me.txtsComments.TabIndex = 33
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Red
        Me.btnSave.Location = New System.Drawing.Point(10, 470)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(150, 40)
        Me.btnSave.TabIndex = 34
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Red
        Me.btnCancel.Location = New System.Drawing.Point(180, 470)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(150, 40)
        Me.btnCancel.TabIndex = 35
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.Location = New System.Drawing.Point(652, 631)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(340, 59)
        Me.btnClose.TabIndex = 36
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmCustomer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnDeletePhysically)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.grdCustomer)
        Me.Controls.Add(Me.chkShowContactSeparately)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.lblSearch)
        Me.Name = "frmCustomer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customers"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents chkShowContactSeparately As System.Windows.Forms.CheckBox
    Friend WithEvents grdCustomer As System.Windows.Forms.DataGridView
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnDeletePhysically As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDescr As System.Windows.Forms.Label
    Friend WithEvents txtDescr As System.Windows.Forms.TextBox
    Friend WithEvents lblsName As System.Windows.Forms.Label
    Friend WithEvents txtsName As System.Windows.Forms.TextBox
    Friend WithEvents lblsLastName As System.Windows.Forms.Label
    Friend WithEvents txtsLastName As System.Windows.Forms.TextBox
    Friend WithEvents lblsPhone As System.Windows.Forms.Label
    Friend WithEvents txtsPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblStreet As System.Windows.Forms.Label
    Friend WithEvents cmbStreet As System.Windows.Forms.ComboBox
    Friend WithEvents lblsHouseNumber As System.Windows.Forms.Label
    Friend WithEvents txtsHouseNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblArea As System.Windows.Forms.Label
    Friend WithEvents cmbArea As System.Windows.Forms.ComboBox
    Friend WithEvents lblPostCode As System.Windows.Forms.Label
    Friend WithEvents cmbPostCode As System.Windows.Forms.ComboBox
    Friend WithEvents lblsAddress2 As System.Windows.Forms.Label
    Friend WithEvents txtsAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents lblsFloor As System.Windows.Forms.Label
    Friend WithEvents txtsFloor As System.Windows.Forms.TextBox
    Friend WithEvents lblsBell As System.Windows.Forms.Label
    Friend WithEvents txtsBell As System.Windows.Forms.TextBox
    Friend WithEvents lblsApartment As System.Windows.Forms.Label
    Friend WithEvents txtsApartment As System.Windows.Forms.TextBox
    Friend WithEvents lblsComments As System.Windows.Forms.Label
    Friend WithEvents txtsComments As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
