<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDuplicateCustWiz4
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDuplicateCustWiz4))
        Me.gridDuplicates = New System.Windows.Forms.DataGridView()
        Me.lblDuplicates = New System.Windows.Forms.Label()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.UltraLabel1 = New System.Windows.Forms.Label()
        Me.UltraLabel2 = New System.Windows.Forms.Label()
        Me.UltraLabel3 = New System.Windows.Forms.Label()
        Me.UltraLabel4 = New System.Windows.Forms.Label()
        Me.lblProvince = New System.Windows.Forms.Label()
        Me.UltraLabel7 = New System.Windows.Forms.Label()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.txtDescrB = New System.Windows.Forms.TextBox()
        Me.txtsEmailB = New System.Windows.Forms.TextBox()
        Me.btnName = New System.Windows.Forms.Button()
        Me.btnLName = New System.Windows.Forms.Button()
        Me.UltraLabel10 = New System.Windows.Forms.Label()
        Me.lblPostCode = New System.Windows.Forms.Label()
        Me.btnFinish = New System.Windows.Forms.Button()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.UltraLabel15 = New System.Windows.Forms.Label()
        Me.UltraLabel5 = New System.Windows.Forms.Label()
        Me.grdDeleteContacts = New System.Windows.Forms.DataGridView()
        Me.grdSaveContacts = New System.Windows.Forms.DataGridView()
        Me.btnAddSelAddress = New System.Windows.Forms.Button()
        Me.btnRemoveShipAddress = New System.Windows.Forms.Button()
        Me.txtsAddress2 = New System.Windows.Forms.TextBox()
        Me.cmbsFloor = New System.Windows.Forms.ComboBox()
        Me.txtsComments = New System.Windows.Forms.TextBox()
        Me.txtsName = New System.Windows.Forms.TextBox()
        Me.txtsLastName = New System.Windows.Forms.TextBox()
        Me.btnSwap = New System.Windows.Forms.Button()
        Me.txtsBell = New System.Windows.Forms.TextBox()
        Me.txtsHouseNumber = New System.Windows.Forms.TextBox()
        Me.txtsPhone = New System.Windows.Forms.TextBox()
        Me.UltraLabel20 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbAreaID = New System.Windows.Forms.ComboBox()
        Me.cmbStreetID = New System.Windows.Forms.ComboBox()
        Me.cmbPostCodeID = New System.Windows.Forms.ComboBox()
        CType(Me.gridDuplicates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDeleteContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdSaveContacts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gridDuplicates
        '
        Me.gridDuplicates.AllowUserToAddRows = False
        Me.gridDuplicates.AllowUserToDeleteRows = False
        Me.gridDuplicates.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridDuplicates.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.gridDuplicates.Location = New System.Drawing.Point(383, 84)
        Me.gridDuplicates.MultiSelect = False
        Me.gridDuplicates.Name = "gridDuplicates"
        Me.gridDuplicates.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridDuplicates.Size = New System.Drawing.Size(572, 111)
        Me.gridDuplicates.TabIndex = 80
        Me.gridDuplicates.Text = "UltraGrid1"
        '
        'lblDuplicates
        '
        Me.lblDuplicates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDuplicates.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDuplicates.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuplicates.Location = New System.Drawing.Point(383, 41)
        Me.lblDuplicates.Name = "lblDuplicates"
        Me.lblDuplicates.Size = New System.Drawing.Size(572, 42)
        Me.lblDuplicates.TabIndex = 79
        Me.lblDuplicates.Text = "Select One Of The Duplicate Address To Retrieve It's Data"
        Me.lblDuplicates.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMessage
        '
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(12, 3)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(969, 35)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = resources.GetString("lblMessage.Text")
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.Image = CType(resources.GetObject("btnBack.Image"), System.Drawing.Image)
        Me.btnBack.Location = New System.Drawing.Point(585, 516)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(77, 50)
        Me.btnBack.TabIndex = 82
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNext.Location = New System.Drawing.Point(771, 516)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(105, 50)
        Me.btnNext.TabIndex = 83
        Me.btnNext.Text = "Save && Get Next"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(878, 516)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 50)
        Me.btnCancel.TabIndex = 84
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel1.Location = New System.Drawing.Point(584, 331)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(105, 21)
        Me.UltraLabel1.TabIndex = 19
        Me.UltraLabel1.Text = "Address"
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel2.Location = New System.Drawing.Point(15, 84)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(105, 21)
        Me.UltraLabel2.TabIndex = 3
        Me.UltraLabel2.Text = "Customer"
        '
        'UltraLabel3
        '
        Me.UltraLabel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel3.Location = New System.Drawing.Point(584, 239)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(105, 21)
        Me.UltraLabel3.TabIndex = 7
        Me.UltraLabel3.Text = "Last Name"
        '
        'UltraLabel4
        '
        Me.UltraLabel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel4.Location = New System.Drawing.Point(584, 268)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(105, 21)
        Me.UltraLabel4.TabIndex = 11
        Me.UltraLabel4.Text = "First Name"
        '
        'lblProvince
        '
        Me.lblProvince.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProvince.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvince.Location = New System.Drawing.Point(584, 363)
        Me.lblProvince.Name = "lblProvince"
        Me.lblProvince.Size = New System.Drawing.Size(105, 21)
        Me.lblProvince.TabIndex = 31
        Me.lblProvince.Text = "Area"
        '
        'UltraLabel7
        '
        Me.UltraLabel7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel7.Location = New System.Drawing.Point(584, 207)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(105, 21)
        Me.UltraLabel7.TabIndex = 39
        Me.UltraLabel7.Text = "Phone"
        '
        'txtDescr
        '
        Me.txtDescr.Location = New System.Drawing.Point(126, 84)
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.Size = New System.Drawing.Size(250, 20)
        Me.txtDescr.TabIndex = 4
        '
        'txtDescrB
        '
        Me.txtDescrB.Location = New System.Drawing.Point(127, 109)
        Me.txtDescrB.Name = "txtDescrB"
        Me.txtDescrB.ReadOnly = True
        Me.txtDescrB.Size = New System.Drawing.Size(249, 20)
        Me.txtDescrB.TabIndex = 6
        '
        'txtsEmailB
        '
        Me.txtsEmailB.Location = New System.Drawing.Point(127, 176)
        Me.txtsEmailB.Name = "txtsEmailB"
        Me.txtsEmailB.ReadOnly = True
        Me.txtsEmailB.Size = New System.Drawing.Size(249, 20)
        Me.txtsEmailB.TabIndex = 10
        '
        'btnName
        '
        Me.btnName.Location = New System.Drawing.Point(16, 108)
        Me.btnName.Name = "btnName"
        Me.btnName.Size = New System.Drawing.Size(105, 21)
        Me.btnName.TabIndex = 5
        Me.btnName.Text = "Pass Value"
        '
        'btnLName
        '
        Me.btnLName.Location = New System.Drawing.Point(16, 176)
        Me.btnLName.Name = "btnLName"
        Me.btnLName.Size = New System.Drawing.Size(105, 21)
        Me.btnLName.TabIndex = 9
        Me.btnLName.Text = "Pass Value"
        '
        'UltraLabel10
        '
        Me.UltraLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel10.Location = New System.Drawing.Point(12, 61)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(327, 20)
        Me.UltraLabel10.TabIndex = 1
        Me.UltraLabel10.Text = "Final Customer Values"
        '
        'lblPostCode
        '
        Me.lblPostCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPostCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPostCode.Location = New System.Drawing.Point(584, 395)
        Me.lblPostCode.Name = "lblPostCode"
        Me.lblPostCode.Size = New System.Drawing.Size(105, 21)
        Me.lblPostCode.TabIndex = 23
        Me.lblPostCode.Text = "Post Code"
        '
        'btnFinish
        '
        Me.btnFinish.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFinish.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFinish.Location = New System.Drawing.Point(664, 516)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(105, 50)
        Me.btnFinish.TabIndex = 81
        Me.btnFinish.Text = "Save && Finish"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(126, 152)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(250, 20)
        Me.txtEmail.TabIndex = 56
        '
        'UltraLabel15
        '
        Me.UltraLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel15.Location = New System.Drawing.Point(15, 152)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(105, 21)
        Me.UltraLabel15.TabIndex = 55
        Me.UltraLabel15.Text = "Email"
        '
        'UltraLabel5
        '
        Me.UltraLabel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraLabel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.UltraLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel5.Location = New System.Drawing.Point(6, 203)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(500, 41)
        Me.UltraLabel5.TabIndex = 79
        Me.UltraLabel5.Text = "Shipping Addresses To Save"
        Me.UltraLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdDeleteContacts
        '
        Me.grdDeleteContacts.AllowUserToAddRows = False
        Me.grdDeleteContacts.AllowUserToDeleteRows = False
        Me.grdDeleteContacts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDeleteContacts.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdDeleteContacts.Location = New System.Drawing.Point(7, 480)
        Me.grdDeleteContacts.MultiSelect = False
        Me.grdDeleteContacts.Name = "grdDeleteContacts"
        Me.grdDeleteContacts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDeleteContacts.Size = New System.Drawing.Size(572, 86)
        Me.grdDeleteContacts.TabIndex = 88
        Me.grdDeleteContacts.Text = "UltraGrid1"
        '
        'grdSaveContacts
        '
        Me.grdSaveContacts.AllowUserToAddRows = False
        Me.grdSaveContacts.AllowUserToDeleteRows = False
        Me.grdSaveContacts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSaveContacts.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdSaveContacts.Location = New System.Drawing.Point(6, 245)
        Me.grdSaveContacts.MultiSelect = False
        Me.grdSaveContacts.Name = "grdSaveContacts"
        Me.grdSaveContacts.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSaveContacts.Size = New System.Drawing.Size(572, 171)
        Me.grdSaveContacts.TabIndex = 88
        Me.grdSaveContacts.Text = "UltraGrid1"
        '
        'btnAddSelAddress
        '
        Me.btnAddSelAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddSelAddress.Image = CType(resources.GetObject("btnAddSelAddress.Image"), System.Drawing.Image)
        Me.btnAddSelAddress.Location = New System.Drawing.Point(513, 436)
        Me.btnAddSelAddress.Name = "btnAddSelAddress"
        Me.btnAddSelAddress.Size = New System.Drawing.Size(66, 41)
        Me.btnAddSelAddress.TabIndex = 81
        '
        'btnRemoveShipAddress
        '
        Me.btnRemoveShipAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveShipAddress.Image = CType(resources.GetObject("btnRemoveShipAddress.Image"), System.Drawing.Image)
        Me.btnRemoveShipAddress.Location = New System.Drawing.Point(512, 203)
        Me.btnRemoveShipAddress.Name = "btnRemoveShipAddress"
        Me.btnRemoveShipAddress.Size = New System.Drawing.Size(66, 41)
        Me.btnRemoveShipAddress.TabIndex = 81
        '
        'txtsAddress2
        '
        Me.txtsAddress2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsAddress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsAddress2.Location = New System.Drawing.Point(693, 325)
        Me.txtsAddress2.MaxLength = 100
        Me.txtsAddress2.Name = "txtsAddress2"
        Me.txtsAddress2.Size = New System.Drawing.Size(262, 26)
        Me.txtsAddress2.TabIndex = 90
        '
        'cmbsFloor
        '
        Me.cmbsFloor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbsFloor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbsFloor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbsFloor.FormattingEnabled = True
        Me.cmbsFloor.Location = New System.Drawing.Point(693, 450)
        Me.cmbsFloor.Name = "cmbsFloor"
        Me.cmbsFloor.Size = New System.Drawing.Size(262, 28)
        Me.cmbsFloor.TabIndex = 94
        '
        'txtsComments
        '
        Me.txtsComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsComments.Location = New System.Drawing.Point(693, 484)
        Me.txtsComments.MaxLength = 200
        Me.txtsComments.Name = "txtsComments"
        Me.txtsComments.Size = New System.Drawing.Size(262, 26)
        Me.txtsComments.TabIndex = 95
        '
        'txtsName
        '
        Me.txtsName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsName.Location = New System.Drawing.Point(693, 262)
        Me.txtsName.MaxLength = 100
        Me.txtsName.Name = "txtsName"
        Me.txtsName.Size = New System.Drawing.Size(117, 26)
        Me.txtsName.TabIndex = 97
        '
        'txtsLastName
        '
        Me.txtsLastName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsLastName.Location = New System.Drawing.Point(693, 233)
        Me.txtsLastName.MaxLength = 100
        Me.txtsLastName.Name = "txtsLastName"
        Me.txtsLastName.Size = New System.Drawing.Size(117, 26)
        Me.txtsLastName.TabIndex = 96
        '
        'btnSwap
        '
        Me.btnSwap.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSwap.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSwap.Location = New System.Drawing.Point(815, 233)
        Me.btnSwap.Name = "btnSwap"
        Me.btnSwap.Size = New System.Drawing.Size(140, 55)
        Me.btnSwap.TabIndex = 98
        Me.btnSwap.Text = "Swap Last Name And First Name"
        Me.btnSwap.UseVisualStyleBackColor = True
        '
        'txtsBell
        '
        Me.txtsBell.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsBell.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsBell.Location = New System.Drawing.Point(693, 418)
        Me.txtsBell.MaxLength = 200
        Me.txtsBell.Name = "txtsBell"
        Me.txtsBell.Size = New System.Drawing.Size(262, 26)
        Me.txtsBell.TabIndex = 93
        '
        'txtsHouseNumber
        '
        Me.txtsHouseNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsHouseNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsHouseNumber.Location = New System.Drawing.Point(693, 293)
        Me.txtsHouseNumber.MaxLength = 20
        Me.txtsHouseNumber.Name = "txtsHouseNumber"
        Me.txtsHouseNumber.Size = New System.Drawing.Size(49, 26)
        Me.txtsHouseNumber.TabIndex = 100
        '
        'txtsPhone
        '
        Me.txtsPhone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsPhone.Location = New System.Drawing.Point(693, 201)
        Me.txtsPhone.MaxLength = 200
        Me.txtsPhone.Name = "txtsPhone"
        Me.txtsPhone.Size = New System.Drawing.Size(262, 26)
        Me.txtsPhone.TabIndex = 89
        '
        'UltraLabel20
        '
        Me.UltraLabel20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraLabel20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel20.Location = New System.Drawing.Point(584, 489)
        Me.UltraLabel20.Name = "UltraLabel20"
        Me.UltraLabel20.Size = New System.Drawing.Size(105, 21)
        Me.UltraLabel20.TabIndex = 75
        Me.UltraLabel20.Text = "Comments"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(584, 457)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 21)
        Me.Label1.TabIndex = 75
        Me.Label1.Text = "Floor"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(584, 424)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 21)
        Me.Label2.TabIndex = 75
        Me.Label2.Text = "Bell"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(584, 299)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 21)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "No && Street"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(7, 436)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(500, 41)
        Me.Label4.TabIndex = 101
        Me.Label4.Text = "Shipping Addresses To Delete"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbAreaID
        '
        Me.cmbAreaID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAreaID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAreaID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbAreaID.FormattingEnabled = True
        Me.cmbAreaID.Location = New System.Drawing.Point(693, 356)
        Me.cmbAreaID.Name = "cmbAreaID"
        Me.cmbAreaID.Size = New System.Drawing.Size(262, 28)
        Me.cmbAreaID.TabIndex = 102
        '
        'cmbStreetID
        '
        Me.cmbStreetID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbStreetID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStreetID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbStreetID.FormattingEnabled = True
        Me.cmbStreetID.Location = New System.Drawing.Point(748, 291)
        Me.cmbStreetID.Name = "cmbStreetID"
        Me.cmbStreetID.Size = New System.Drawing.Size(207, 28)
        Me.cmbStreetID.TabIndex = 103
        '
        'cmbPostCodeID
        '
        Me.cmbPostCodeID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPostCodeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPostCodeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbPostCodeID.FormattingEnabled = True
        Me.cmbPostCodeID.Location = New System.Drawing.Point(693, 388)
        Me.cmbPostCodeID.Name = "cmbPostCodeID"
        Me.cmbPostCodeID.Size = New System.Drawing.Size(262, 28)
        Me.cmbPostCodeID.TabIndex = 104
        '
        'frmDuplicateCustWiz4
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(967, 568)
        Me.Controls.Add(Me.cmbPostCodeID)
        Me.Controls.Add(Me.cmbStreetID)
        Me.Controls.Add(Me.cmbAreaID)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtsAddress2)
        Me.Controls.Add(Me.cmbsFloor)
        Me.Controls.Add(Me.txtsComments)
        Me.Controls.Add(Me.txtsName)
        Me.Controls.Add(Me.txtsLastName)
        Me.Controls.Add(Me.btnSwap)
        Me.Controls.Add(Me.txtsBell)
        Me.Controls.Add(Me.txtsHouseNumber)
        Me.Controls.Add(Me.txtsPhone)
        Me.Controls.Add(Me.grdSaveContacts)
        Me.Controls.Add(Me.grdDeleteContacts)
        Me.Controls.Add(Me.btnLName)
        Me.Controls.Add(Me.btnName)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.txtsEmailB)
        Me.Controls.Add(Me.txtDescrB)
        Me.Controls.Add(Me.txtDescr)
        Me.Controls.Add(Me.gridDuplicates)
        Me.Controls.Add(Me.UltraLabel4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.UltraLabel20)
        Me.Controls.Add(Me.UltraLabel3)
        Me.Controls.Add(Me.UltraLabel10)
        Me.Controls.Add(Me.UltraLabel15)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.UltraLabel7)
        Me.Controls.Add(Me.lblProvince)
        Me.Controls.Add(Me.lblPostCode)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.UltraLabel5)
        Me.Controls.Add(Me.lblDuplicates)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnRemoveShipAddress)
        Me.Controls.Add(Me.btnAddSelAddress)
        Me.Controls.Add(Me.btnFinish)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(977, 600)
        Me.Name = "frmDuplicateCustWiz4"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "STEP 4"
        CType(Me.gridDuplicates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDeleteContacts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdSaveContacts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gridDuplicates As System.Windows.Forms.DataGridView
    Friend WithEvents lblDuplicates As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents UltraLabel1 As System.Windows.Forms.Label
    Friend WithEvents UltraLabel2 As System.Windows.Forms.Label
    Friend WithEvents UltraLabel3 As System.Windows.Forms.Label
    Friend WithEvents UltraLabel4 As System.Windows.Forms.Label
    Friend WithEvents lblProvince As System.Windows.Forms.Label
    Friend WithEvents UltraLabel7 As System.Windows.Forms.Label
    Friend WithEvents txtDescr As System.Windows.Forms.TextBox
    Friend WithEvents txtDescrB As System.Windows.Forms.TextBox
    Friend WithEvents txtsEmailB As System.Windows.Forms.TextBox
    Friend WithEvents btnName As System.Windows.Forms.Button
    Friend WithEvents btnLName As System.Windows.Forms.Button
    Friend WithEvents UltraLabel10 As System.Windows.Forms.Label
    Friend WithEvents lblPostCode As System.Windows.Forms.Label
    Friend WithEvents btnFinish As System.Windows.Forms.Button
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents UltraLabel15 As System.Windows.Forms.Label
    Friend WithEvents UltraLabel5 As System.Windows.Forms.Label
    Friend WithEvents grdDeleteContacts As System.Windows.Forms.DataGridView
    Friend WithEvents grdSaveContacts As System.Windows.Forms.DataGridView
    Friend WithEvents btnAddSelAddress As System.Windows.Forms.Button
    Friend WithEvents btnRemoveShipAddress As System.Windows.Forms.Button
    Friend WithEvents txtsAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents cmbsFloor As System.Windows.Forms.ComboBox
    Friend WithEvents txtsComments As System.Windows.Forms.TextBox
    Friend WithEvents txtsName As System.Windows.Forms.TextBox
    Friend WithEvents txtsLastName As System.Windows.Forms.TextBox
    Friend WithEvents btnSwap As System.Windows.Forms.Button
    Friend WithEvents txtsBell As System.Windows.Forms.TextBox
    Friend WithEvents txtsHouseNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtsPhone As System.Windows.Forms.TextBox
    Friend WithEvents UltraLabel20 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbAreaID As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStreetID As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPostCodeID As System.Windows.Forms.ComboBox
End Class
