Partial Class ucCustomerOrder
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucCustomerOrder))
        Me.VScrollBar1 = New System.Windows.Forms.VScrollBar()
        Me.lblsAddress2 = New System.Windows.Forms.Label()
        Me.txtsAddress2 = New System.Windows.Forms.TextBox()
        Me.cmbsFloor = New System.Windows.Forms.ComboBox()
        Me.lstPostCodeID = New System.Windows.Forms.ListBox()
        Me.lstsPhone = New System.Windows.Forms.ListBox()
        Me.txtsComments = New System.Windows.Forms.TextBox()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.txtsPhone = New System.Windows.Forms.TextBox()
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.txtFullName = New System.Windows.Forms.TextBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.txtsHouseNumber = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.txtPostCodeID = New System.Windows.Forms.TextBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.txtsBell = New System.Windows.Forms.TextBox()
        Me.btnSetAsDefault = New System.Windows.Forms.Button()
        Me.txtAreaID = New System.Windows.Forms.TextBox()
        Me.btnSwap = New System.Windows.Forms.Button()
        Me.txtsLastName = New System.Windows.Forms.TextBox()
        Me.lblsName = New System.Windows.Forms.Label()
        Me.txtsName = New System.Windows.Forms.TextBox()
        Me.lblsLastName = New System.Windows.Forms.Label()
        Me.lblAreaID = New System.Windows.Forms.Label()
        Me.lblsComments = New System.Windows.Forms.Label()
        Me.lblsFloor = New System.Windows.Forms.Label()
        Me.lblsBell = New System.Windows.Forms.Label()
        Me.lblPostCode = New System.Windows.Forms.Label()
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.btnMoveOrderToStore = New System.Windows.Forms.Button()
        Me.btnGetMap = New System.Windows.Forms.Button()
        Me.lblsCommentsOrder = New System.Windows.Forms.Label()
        Me.txtsCommentsOrder = New System.Windows.Forms.TextBox()
        Me.btnOrderHistory = New System.Windows.Forms.Button()
        Me.grbCustomer = New System.Windows.Forms.GroupBox()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.btnClearDescr = New System.Windows.Forms.Button()
        Me.btnSelectContact = New System.Windows.Forms.Button()
        Me.btnCustomerDetail = New System.Windows.Forms.Button()
        Me.lstStreetID = New System.Windows.Forms.ListBox()
        Me.lstAreaID = New System.Windows.Forms.ListBox()
        Me.lstFullName = New System.Windows.Forms.ListBox()
        Me.grbAddress1 = New System.Windows.Forms.GroupBox()
        Me.txtStreetID = New System.Windows.Forms.TextBox()
        Me.btnClearStreet = New System.Windows.Forms.Button()
        Me.grbFullName = New System.Windows.Forms.GroupBox()
        Me.btnUpdateMainDescr = New System.Windows.Forms.Button()
        Me.btnClearFullName = New System.Windows.Forms.Button()
        Me.grbsPhone = New System.Windows.Forms.GroupBox()
        Me.btnClearPhone = New System.Windows.Forms.Button()
        Me.chkSearching = New System.Windows.Forms.CheckBox()
        Me.lblsApartment = New System.Windows.Forms.Label()
        Me.txtsApartment = New System.Windows.Forms.TextBox()
        Me.btnDeliveryFees = New System.Windows.Forms.Button()
        Me.btnOrderStatus = New System.Windows.Forms.Button()
        Me.AutocompleteTimer = New System.Windows.Forms.Timer(Me.components)
        Me.AntiAutocompleteTimer = New System.Windows.Forms.Timer(Me.components)
        Me.pnlMain.SuspendLayout()
        Me.grbCustomer.SuspendLayout()
        Me.grbAddress1.SuspendLayout()
        Me.grbFullName.SuspendLayout()
        Me.grbsPhone.SuspendLayout()
        Me.SuspendLayout()
        '
        'VScrollBar1
        '
        Me.VScrollBar1.Location = New System.Drawing.Point(392, 0)
        Me.VScrollBar1.Name = "VScrollBar1"
        Me.VScrollBar1.Size = New System.Drawing.Size(44, 586)
        Me.VScrollBar1.TabIndex = 7
        '
        'lblsAddress2
        '
        Me.lblsAddress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsAddress2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblsAddress2.Location = New System.Drawing.Point(4, 262)
        Me.lblsAddress2.Name = "lblsAddress2"
        Me.lblsAddress2.Size = New System.Drawing.Size(111, 20)
        Me.lblsAddress2.TabIndex = 8
        Me.lblsAddress2.Text = "Address2"
        Me.lblsAddress2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtsAddress2
        '
        Me.txtsAddress2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsAddress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsAddress2.Location = New System.Drawing.Point(118, 259)
        Me.txtsAddress2.MaxLength = 100
        Me.txtsAddress2.Name = "txtsAddress2"
        Me.txtsAddress2.Size = New System.Drawing.Size(255, 26)
        Me.txtsAddress2.TabIndex = 9
        '
        'cmbsFloor
        '
        Me.cmbsFloor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbsFloor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbsFloor.FormattingEnabled = True
        Me.cmbsFloor.Location = New System.Drawing.Point(118, 371)
        Me.cmbsFloor.Name = "cmbsFloor"
        Me.cmbsFloor.Size = New System.Drawing.Size(255, 28)
        Me.cmbsFloor.TabIndex = 17
        '
        'lstPostCodeID
        '
        Me.lstPostCodeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstPostCodeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lstPostCodeID.FormattingEnabled = True
        Me.lstPostCodeID.ItemHeight = 24
        Me.lstPostCodeID.Location = New System.Drawing.Point(17, 666)
        Me.lstPostCodeID.Name = "lstPostCodeID"
        Me.lstPostCodeID.ScrollAlwaysVisible = True
        Me.lstPostCodeID.Size = New System.Drawing.Size(348, 52)
        Me.lstPostCodeID.TabIndex = 71
        Me.lstPostCodeID.Visible = False
        '
        'lstsPhone
        '
        Me.lstsPhone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstsPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lstsPhone.FormattingEnabled = True
        Me.lstsPhone.ItemHeight = 24
        Me.lstsPhone.Location = New System.Drawing.Point(17, 692)
        Me.lstsPhone.Name = "lstsPhone"
        Me.lstsPhone.ScrollAlwaysVisible = True
        Me.lstsPhone.Size = New System.Drawing.Size(348, 28)
        Me.lstsPhone.TabIndex = 72
        Me.lstsPhone.Visible = False
        '
        'txtsComments
        '
        Me.txtsComments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsComments.Location = New System.Drawing.Point(118, 503)
        Me.txtsComments.MaxLength = 200
        Me.txtsComments.Name = "txtsComments"
        Me.txtsComments.Size = New System.Drawing.Size(255, 26)
        Me.txtsComments.TabIndex = 26
        '
        'btnNext
        '
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnNext.Location = New System.Drawing.Point(285, 640)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(51, 80)
        Me.btnNext.TabIndex = 17
        Me.btnNext.Text = ">>> Next >>>"
        Me.btnNext.UseVisualStyleBackColor = True
        Me.btnNext.Visible = False
        '
        'txtsPhone
        '
        Me.txtsPhone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsPhone.Location = New System.Drawing.Point(6, 17)
        Me.txtsPhone.MaxLength = 200
        Me.txtsPhone.Name = "txtsPhone"
        Me.txtsPhone.Size = New System.Drawing.Size(250, 26)
        Me.txtsPhone.TabIndex = 0
        '
        'btnPrev
        '
        Me.btnPrev.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnPrev.Location = New System.Drawing.Point(232, 640)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(51, 80)
        Me.btnPrev.TabIndex = 16
        Me.btnPrev.Text = "<<< Prev <<<"
        Me.btnPrev.UseVisualStyleBackColor = True
        Me.btnPrev.Visible = False
        '
        'txtFullName
        '
        Me.txtFullName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFullName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtFullName.Location = New System.Drawing.Point(6, 18)
        Me.txtFullName.MaxLength = 200
        Me.txtFullName.Name = "txtFullName"
        Me.txtFullName.Size = New System.Drawing.Size(266, 26)
        Me.txtFullName.TabIndex = 0
        '
        'btnRemove
        '
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnRemove.Location = New System.Drawing.Point(82, 686)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(147, 34)
        Me.btnRemove.TabIndex = 15
        Me.btnRemove.Text = "Remove Current"
        Me.btnRemove.UseVisualStyleBackColor = True
        Me.btnRemove.Visible = False
        '
        'txtsHouseNumber
        '
        Me.txtsHouseNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsHouseNumber.Location = New System.Drawing.Point(6, 18)
        Me.txtsHouseNumber.MaxLength = 20
        Me.txtsHouseNumber.Name = "txtsHouseNumber"
        Me.txtsHouseNumber.Size = New System.Drawing.Size(83, 26)
        Me.txtsHouseNumber.TabIndex = 0
        '
        'btnAdd
        '
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(82, 640)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(147, 34)
        Me.btnAdd.TabIndex = 14
        Me.btnAdd.Text = "Add New Contact"
        Me.btnAdd.UseVisualStyleBackColor = True
        Me.btnAdd.Visible = False
        '
        'txtPostCodeID
        '
        Me.txtPostCodeID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPostCodeID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtPostCodeID.Location = New System.Drawing.Point(118, 315)
        Me.txtPostCodeID.MaxLength = 200
        Me.txtPostCodeID.Name = "txtPostCodeID"
        Me.txtPostCodeID.Size = New System.Drawing.Size(255, 26)
        Me.txtPostCodeID.TabIndex = 13
        '
        'btnClear
        '
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClear.Location = New System.Drawing.Point(11, 543)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(171, 46)
        Me.btnClear.TabIndex = 27
        Me.btnClear.Text = "Clear Customer"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'txtsBell
        '
        Me.txtsBell.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsBell.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsBell.Location = New System.Drawing.Point(118, 343)
        Me.txtsBell.MaxLength = 200
        Me.txtsBell.Name = "txtsBell"
        Me.txtsBell.Size = New System.Drawing.Size(255, 26)
        Me.txtsBell.TabIndex = 15
        '
        'btnSetAsDefault
        '
        Me.btnSetAsDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSetAsDefault.Location = New System.Drawing.Point(11, 640)
        Me.btnSetAsDefault.Name = "btnSetAsDefault"
        Me.btnSetAsDefault.Size = New System.Drawing.Size(68, 80)
        Me.btnSetAsDefault.TabIndex = 13
        Me.btnSetAsDefault.Text = "Set As Default"
        Me.btnSetAsDefault.UseVisualStyleBackColor = True
        Me.btnSetAsDefault.Visible = False
        '
        'txtAreaID
        '
        Me.txtAreaID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAreaID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtAreaID.Location = New System.Drawing.Point(118, 287)
        Me.txtAreaID.MaxLength = 200
        Me.txtAreaID.Name = "txtAreaID"
        Me.txtAreaID.Size = New System.Drawing.Size(255, 26)
        Me.txtAreaID.TabIndex = 11
        '
        'btnSwap
        '
        Me.btnSwap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSwap.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSwap.Location = New System.Drawing.Point(239, 401)
        Me.btnSwap.Name = "btnSwap"
        Me.btnSwap.Size = New System.Drawing.Size(140, 55)
        Me.btnSwap.TabIndex = 22
        Me.btnSwap.Text = "Swap Last Name And First Name"
        Me.btnSwap.UseVisualStyleBackColor = True
        '
        'txtsLastName
        '
        Me.txtsLastName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsLastName.Location = New System.Drawing.Point(118, 401)
        Me.txtsLastName.MaxLength = 100
        Me.txtsLastName.Name = "txtsLastName"
        Me.txtsLastName.Size = New System.Drawing.Size(116, 26)
        Me.txtsLastName.TabIndex = 19
        '
        'lblsName
        '
        Me.lblsName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsName.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblsName.Location = New System.Drawing.Point(4, 433)
        Me.lblsName.Name = "lblsName"
        Me.lblsName.Size = New System.Drawing.Size(111, 20)
        Me.lblsName.TabIndex = 20
        Me.lblsName.Text = "First Name"
        Me.lblsName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtsName
        '
        Me.txtsName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsName.Location = New System.Drawing.Point(118, 430)
        Me.txtsName.MaxLength = 100
        Me.txtsName.Name = "txtsName"
        Me.txtsName.Size = New System.Drawing.Size(116, 26)
        Me.txtsName.TabIndex = 21
        '
        'lblsLastName
        '
        Me.lblsLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsLastName.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblsLastName.Location = New System.Drawing.Point(4, 407)
        Me.lblsLastName.Name = "lblsLastName"
        Me.lblsLastName.Size = New System.Drawing.Size(111, 20)
        Me.lblsLastName.TabIndex = 18
        Me.lblsLastName.Text = "Last Name"
        Me.lblsLastName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAreaID
        '
        Me.lblAreaID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblAreaID.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblAreaID.Location = New System.Drawing.Point(4, 290)
        Me.lblAreaID.Name = "lblAreaID"
        Me.lblAreaID.Size = New System.Drawing.Size(111, 20)
        Me.lblAreaID.TabIndex = 10
        Me.lblAreaID.Text = "Area"
        Me.lblAreaID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblsComments
        '
        Me.lblsComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsComments.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblsComments.Location = New System.Drawing.Point(4, 496)
        Me.lblsComments.Name = "lblsComments"
        Me.lblsComments.Size = New System.Drawing.Size(111, 41)
        Me.lblsComments.TabIndex = 25
        Me.lblsComments.Text = "Contact Comments"
        Me.lblsComments.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblsFloor
        '
        Me.lblsFloor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsFloor.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblsFloor.Location = New System.Drawing.Point(4, 374)
        Me.lblsFloor.Name = "lblsFloor"
        Me.lblsFloor.Size = New System.Drawing.Size(111, 20)
        Me.lblsFloor.TabIndex = 16
        Me.lblsFloor.Text = "Floor"
        Me.lblsFloor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblsBell
        '
        Me.lblsBell.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsBell.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblsBell.Location = New System.Drawing.Point(4, 346)
        Me.lblsBell.Name = "lblsBell"
        Me.lblsBell.Size = New System.Drawing.Size(111, 20)
        Me.lblsBell.TabIndex = 14
        Me.lblsBell.Text = "Door Bell"
        Me.lblsBell.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPostCode
        '
        Me.lblPostCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblPostCode.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblPostCode.Location = New System.Drawing.Point(4, 318)
        Me.lblPostCode.Name = "lblPostCode"
        Me.lblPostCode.Size = New System.Drawing.Size(111, 20)
        Me.lblPostCode.TabIndex = 12
        Me.lblPostCode.Text = "Post Code"
        Me.lblPostCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.lstPostCodeID)
        Me.pnlMain.Controls.Add(Me.btnMoveOrderToStore)
        Me.pnlMain.Controls.Add(Me.btnGetMap)
        Me.pnlMain.Controls.Add(Me.txtsCommentsOrder)
        Me.pnlMain.Controls.Add(Me.btnOrderHistory)
        Me.pnlMain.Controls.Add(Me.grbCustomer)
        Me.pnlMain.Controls.Add(Me.btnSelectContact)
        Me.pnlMain.Controls.Add(Me.btnCustomerDetail)
        Me.pnlMain.Controls.Add(Me.lstsPhone)
        Me.pnlMain.Controls.Add(Me.lstStreetID)
        Me.pnlMain.Controls.Add(Me.lstAreaID)
        Me.pnlMain.Controls.Add(Me.lstFullName)
        Me.pnlMain.Controls.Add(Me.grbAddress1)
        Me.pnlMain.Controls.Add(Me.grbFullName)
        Me.pnlMain.Controls.Add(Me.grbsPhone)
        Me.pnlMain.Controls.Add(Me.chkSearching)
        Me.pnlMain.Controls.Add(Me.lblsApartment)
        Me.pnlMain.Controls.Add(Me.lblsAddress2)
        Me.pnlMain.Controls.Add(Me.lblPostCode)
        Me.pnlMain.Controls.Add(Me.txtsApartment)
        Me.pnlMain.Controls.Add(Me.txtsAddress2)
        Me.pnlMain.Controls.Add(Me.cmbsFloor)
        Me.pnlMain.Controls.Add(Me.lblsBell)
        Me.pnlMain.Controls.Add(Me.lblsFloor)
        Me.pnlMain.Controls.Add(Me.lblsComments)
        Me.pnlMain.Controls.Add(Me.lblAreaID)
        Me.pnlMain.Controls.Add(Me.btnNext)
        Me.pnlMain.Controls.Add(Me.lblsLastName)
        Me.pnlMain.Controls.Add(Me.txtsName)
        Me.pnlMain.Controls.Add(Me.btnPrev)
        Me.pnlMain.Controls.Add(Me.lblsName)
        Me.pnlMain.Controls.Add(Me.txtsLastName)
        Me.pnlMain.Controls.Add(Me.btnRemove)
        Me.pnlMain.Controls.Add(Me.btnSwap)
        Me.pnlMain.Controls.Add(Me.txtAreaID)
        Me.pnlMain.Controls.Add(Me.btnAdd)
        Me.pnlMain.Controls.Add(Me.btnDeliveryFees)
        Me.pnlMain.Controls.Add(Me.btnSetAsDefault)
        Me.pnlMain.Controls.Add(Me.txtPostCodeID)
        Me.pnlMain.Controls.Add(Me.txtsBell)
        Me.pnlMain.Controls.Add(Me.btnOrderStatus)
        Me.pnlMain.Controls.Add(Me.btnClear)
        Me.pnlMain.Controls.Add(Me.lblsCommentsOrder)
        Me.pnlMain.Controls.Add(Me.txtsComments)
        Me.pnlMain.Location = New System.Drawing.Point(3, 3)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(386, 744)
        Me.pnlMain.TabIndex = 0
        '
        'btnMoveOrderToStore
        '
        Me.btnMoveOrderToStore.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnMoveOrderToStore.Location = New System.Drawing.Point(11, 646)
        Me.btnMoveOrderToStore.Name = "btnMoveOrderToStore"
        Me.btnMoveOrderToStore.Size = New System.Drawing.Size(171, 46)
        Me.btnMoveOrderToStore.TabIndex = 81
        Me.btnMoveOrderToStore.Text = "Move Order To Store"
        Me.btnMoveOrderToStore.UseVisualStyleBackColor = True
        '
        'btnGetMap
        '
        Me.btnGetMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnGetMap.Location = New System.Drawing.Point(189, 594)
        Me.btnGetMap.Margin = New System.Windows.Forms.Padding(18, 39, 18, 39)
        Me.btnGetMap.Name = "btnGetMap"
        Me.btnGetMap.Size = New System.Drawing.Size(191, 46)
        Me.btnGetMap.TabIndex = 30
        Me.btnGetMap.Text = "Map"
        Me.btnGetMap.UseVisualStyleBackColor = True
        '
        'lblsCommentsOrder
        '
        Me.lblsCommentsOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsCommentsOrder.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblsCommentsOrder.Location = New System.Drawing.Point(4, 455)
        Me.lblsCommentsOrder.Name = "lblsCommentsOrder"
        Me.lblsCommentsOrder.Size = New System.Drawing.Size(111, 41)
        Me.lblsCommentsOrder.TabIndex = 23
        Me.lblsCommentsOrder.Text = "Order Comments"
        Me.lblsCommentsOrder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtsCommentsOrder
        '
        Me.txtsCommentsOrder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsCommentsOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsCommentsOrder.Location = New System.Drawing.Point(118, 462)
        Me.txtsCommentsOrder.MaxLength = 200
        Me.txtsCommentsOrder.Name = "txtsCommentsOrder"
        Me.txtsCommentsOrder.Size = New System.Drawing.Size(255, 26)
        Me.txtsCommentsOrder.TabIndex = 24
        '
        'btnOrderHistory
        '
        Me.btnOrderHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOrderHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnOrderHistory.Image = CType(resources.GetObject("btnOrderHistory.Image"), System.Drawing.Image)
        Me.btnOrderHistory.Location = New System.Drawing.Point(322, 58)
        Me.btnOrderHistory.Name = "btnOrderHistory"
        Me.btnOrderHistory.Size = New System.Drawing.Size(58, 49)
        Me.btnOrderHistory.TabIndex = 69
        Me.btnOrderHistory.UseVisualStyleBackColor = True
        '
        'grbCustomer
        '
        Me.grbCustomer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbCustomer.Controls.Add(Me.txtDescr)
        Me.grbCustomer.Controls.Add(Me.btnClearDescr)
        Me.grbCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.grbCustomer.Location = New System.Drawing.Point(11, 3)
        Me.grbCustomer.Name = "grbCustomer"
        Me.grbCustomer.Size = New System.Drawing.Size(309, 48)
        Me.grbCustomer.TabIndex = 0
        Me.grbCustomer.TabStop = False
        Me.grbCustomer.Text = "Customer Main Description"
        '
        'txtDescr
        '
        Me.txtDescr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtDescr.Location = New System.Drawing.Point(6, 17)
        Me.txtDescr.MaxLength = 200
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.Size = New System.Drawing.Size(253, 26)
        Me.txtDescr.TabIndex = 0
        '
        'btnClearDescr
        '
        Me.btnClearDescr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearDescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClearDescr.Image = CType(resources.GetObject("btnClearDescr.Image"), System.Drawing.Image)
        Me.btnClearDescr.Location = New System.Drawing.Point(262, 15)
        Me.btnClearDescr.Name = "btnClearDescr"
        Me.btnClearDescr.Size = New System.Drawing.Size(41, 30)
        Me.btnClearDescr.TabIndex = 1
        Me.btnClearDescr.UseVisualStyleBackColor = True
        '
        'btnSelectContact
        '
        Me.btnSelectContact.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSelectContact.Image = CType(resources.GetObject("btnSelectContact.Image"), System.Drawing.Image)
        Me.btnSelectContact.Location = New System.Drawing.Point(322, 6)
        Me.btnSelectContact.Name = "btnSelectContact"
        Me.btnSelectContact.Size = New System.Drawing.Size(58, 49)
        Me.btnSelectContact.TabIndex = 69
        Me.btnSelectContact.UseVisualStyleBackColor = True
        '
        'btnCustomerDetail
        '
        Me.btnCustomerDetail.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCustomerDetail.Location = New System.Drawing.Point(188, 543)
        Me.btnCustomerDetail.Name = "btnCustomerDetail"
        Me.btnCustomerDetail.Size = New System.Drawing.Size(191, 46)
        Me.btnCustomerDetail.TabIndex = 28
        Me.btnCustomerDetail.Text = "Customer Detail"
        Me.btnCustomerDetail.UseVisualStyleBackColor = True
        '
        'lstStreetID
        '
        Me.lstStreetID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstStreetID.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lstStreetID.FormattingEnabled = True
        Me.lstStreetID.ItemHeight = 25
        Me.lstStreetID.Location = New System.Drawing.Point(17, 659)
        Me.lstStreetID.Name = "lstStreetID"
        Me.lstStreetID.ScrollAlwaysVisible = True
        Me.lstStreetID.Size = New System.Drawing.Size(348, 4)
        Me.lstStreetID.TabIndex = 73
        Me.lstStreetID.Visible = False
        '
        'lstAreaID
        '
        Me.lstAreaID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAreaID.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lstAreaID.FormattingEnabled = True
        Me.lstAreaID.ItemHeight = 24
        Me.lstAreaID.Location = New System.Drawing.Point(17, 680)
        Me.lstAreaID.Name = "lstAreaID"
        Me.lstAreaID.ScrollAlwaysVisible = True
        Me.lstAreaID.Size = New System.Drawing.Size(348, 28)
        Me.lstAreaID.TabIndex = 77
        Me.lstAreaID.Visible = False
        '
        'lstFullName
        '
        Me.lstFullName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFullName.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lstFullName.FormattingEnabled = True
        Me.lstFullName.ItemHeight = 24
        Me.lstFullName.Location = New System.Drawing.Point(17, 705)
        Me.lstFullName.Name = "lstFullName"
        Me.lstFullName.ScrollAlwaysVisible = True
        Me.lstFullName.Size = New System.Drawing.Size(348, 28)
        Me.lstFullName.TabIndex = 77
        Me.lstFullName.Visible = False
        '
        'grbAddress1
        '
        Me.grbAddress1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbAddress1.Controls.Add(Me.txtStreetID)
        Me.grbAddress1.Controls.Add(Me.btnClearStreet)
        Me.grbAddress1.Controls.Add(Me.txtsHouseNumber)
        Me.grbAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.grbAddress1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.grbAddress1.Location = New System.Drawing.Point(11, 149)
        Me.grbAddress1.Name = "grbAddress1"
        Me.grbAddress1.Size = New System.Drawing.Size(368, 48)
        Me.grbAddress1.TabIndex = 3
        Me.grbAddress1.TabStop = False
        Me.grbAddress1.Text = "House No       Street Name"
        '
        'txtStreetID
        '
        Me.txtStreetID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtStreetID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtStreetID.Location = New System.Drawing.Point(95, 18)
        Me.txtStreetID.MaxLength = 100
        Me.txtStreetID.Name = "txtStreetID"
        Me.txtStreetID.Size = New System.Drawing.Size(219, 26)
        Me.txtStreetID.TabIndex = 1
        '
        'btnClearStreet
        '
        Me.btnClearStreet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearStreet.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClearStreet.Image = CType(resources.GetObject("btnClearStreet.Image"), System.Drawing.Image)
        Me.btnClearStreet.Location = New System.Drawing.Point(320, 16)
        Me.btnClearStreet.Name = "btnClearStreet"
        Me.btnClearStreet.Size = New System.Drawing.Size(41, 30)
        Me.btnClearStreet.TabIndex = 2
        Me.btnClearStreet.UseVisualStyleBackColor = True
        '
        'grbFullName
        '
        Me.grbFullName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbFullName.Controls.Add(Me.txtFullName)
        Me.grbFullName.Controls.Add(Me.btnUpdateMainDescr)
        Me.grbFullName.Controls.Add(Me.btnClearFullName)
        Me.grbFullName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.grbFullName.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.grbFullName.Location = New System.Drawing.Point(11, 100)
        Me.grbFullName.Name = "grbFullName"
        Me.grbFullName.Size = New System.Drawing.Size(368, 49)
        Me.grbFullName.TabIndex = 2
        Me.grbFullName.TabStop = False
        Me.grbFullName.Text = "Full Name"
        '
        'btnUpdateMainDescr
        '
        Me.btnUpdateMainDescr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateMainDescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnUpdateMainDescr.Image = CType(resources.GetObject("btnUpdateMainDescr.Image"), System.Drawing.Image)
        Me.btnUpdateMainDescr.Location = New System.Drawing.Point(321, 15)
        Me.btnUpdateMainDescr.Name = "btnUpdateMainDescr"
        Me.btnUpdateMainDescr.Size = New System.Drawing.Size(42, 30)
        Me.btnUpdateMainDescr.TabIndex = 2
        Me.btnUpdateMainDescr.UseVisualStyleBackColor = True
        '
        'btnClearFullName
        '
        Me.btnClearFullName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearFullName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClearFullName.Image = CType(resources.GetObject("btnClearFullName.Image"), System.Drawing.Image)
        Me.btnClearFullName.Location = New System.Drawing.Point(273, 16)
        Me.btnClearFullName.Name = "btnClearFullName"
        Me.btnClearFullName.Size = New System.Drawing.Size(42, 30)
        Me.btnClearFullName.TabIndex = 1
        Me.btnClearFullName.UseVisualStyleBackColor = True
        '
        'grbsPhone
        '
        Me.grbsPhone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grbsPhone.Controls.Add(Me.txtsPhone)
        Me.grbsPhone.Controls.Add(Me.btnClearPhone)
        Me.grbsPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.grbsPhone.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.grbsPhone.Location = New System.Drawing.Point(11, 52)
        Me.grbsPhone.Name = "grbsPhone"
        Me.grbsPhone.Size = New System.Drawing.Size(309, 48)
        Me.grbsPhone.TabIndex = 1
        Me.grbsPhone.TabStop = False
        Me.grbsPhone.Text = "Phone"
        '
        'btnClearPhone
        '
        Me.btnClearPhone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClearPhone.Image = CType(resources.GetObject("btnClearPhone.Image"), System.Drawing.Image)
        Me.btnClearPhone.Location = New System.Drawing.Point(262, 15)
        Me.btnClearPhone.Name = "btnClearPhone"
        Me.btnClearPhone.Size = New System.Drawing.Size(41, 30)
        Me.btnClearPhone.TabIndex = 1
        Me.btnClearPhone.UseVisualStyleBackColor = True
        '
        'chkSearching
        '
        Me.chkSearching.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkSearching.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkSearching.Location = New System.Drawing.Point(11, 200)
        Me.chkSearching.Name = "chkSearching"
        Me.chkSearching.Size = New System.Drawing.Size(160, 29)
        Me.chkSearching.TabIndex = 4
        Me.chkSearching.Text = "CheckBox1"
        Me.chkSearching.UseVisualStyleBackColor = True
        '
        'lblsApartment
        '
        Me.lblsApartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblsApartment.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblsApartment.Location = New System.Drawing.Point(3, 234)
        Me.lblsApartment.Name = "lblsApartment"
        Me.lblsApartment.Size = New System.Drawing.Size(111, 20)
        Me.lblsApartment.TabIndex = 6
        Me.lblsApartment.Text = "Apartment"
        Me.lblsApartment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtsApartment
        '
        Me.txtsApartment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsApartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsApartment.Location = New System.Drawing.Point(118, 231)
        Me.txtsApartment.MaxLength = 100
        Me.txtsApartment.Name = "txtsApartment"
        Me.txtsApartment.Size = New System.Drawing.Size(255, 26)
        Me.txtsApartment.TabIndex = 7
        '
        'btnDeliveryFees
        '
        Me.btnDeliveryFees.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDeliveryFees.Location = New System.Drawing.Point(174, 200)
        Me.btnDeliveryFees.Name = "btnDeliveryFees"
        Me.btnDeliveryFees.Size = New System.Drawing.Size(205, 29)
        Me.btnDeliveryFees.TabIndex = 5
        Me.btnDeliveryFees.Text = "Delivery Fees"
        Me.btnDeliveryFees.UseVisualStyleBackColor = True
        '
        'btnOrderStatus
        '
        Me.btnOrderStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnOrderStatus.Location = New System.Drawing.Point(11, 594)
        Me.btnOrderStatus.Name = "btnOrderStatus"
        Me.btnOrderStatus.Size = New System.Drawing.Size(171, 46)
        Me.btnOrderStatus.TabIndex = 29
        Me.btnOrderStatus.UseVisualStyleBackColor = True
        '
        'ucCustomerOrder
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.VScrollBar1)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ucCustomerOrder"
        Me.Size = New System.Drawing.Size(444, 722)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.grbCustomer.ResumeLayout(False)
        Me.grbCustomer.PerformLayout()
        Me.grbAddress1.ResumeLayout(False)
        Me.grbAddress1.PerformLayout()
        Me.grbFullName.ResumeLayout(False)
        Me.grbFullName.PerformLayout()
        Me.grbsPhone.ResumeLayout(False)
        Me.grbsPhone.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
