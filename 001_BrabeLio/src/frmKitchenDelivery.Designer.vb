Partial Class frmKitchenDelivery
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKitchenDelivery))
        Me.tmrButtonDown = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.tmrButtonDownFast = New System.Windows.Forms.Timer(Me.components)
        Me.tmrWebOrder = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrUI = New System.Windows.Forms.Timer(Me.components)
        Me.btnSetup = New System.Windows.Forms.Button()
        Me.btnQuantities = New System.Windows.Forms.Button()
        Me.btnSelectUser = New System.Windows.Forms.Button()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrKitchenQueue = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlOrder = New BrabeLio.ucPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpAllOrders = New System.Windows.Forms.TabPage()
        Me.chkShowAllOrders = New System.Windows.Forms.CheckBox()
        Me.ucAllOrderListControl = New BrabeLio.ucOrderList()
        Me.btnLogo = New System.Windows.Forms.Button()
        Me.btnNewModemOrder = New System.Windows.Forms.Button()
        Me.btnOrderTypeFilter = New System.Windows.Forms.Button()
        Me.btnNewOrder = New System.Windows.Forms.Button()
        Me.tpCurrentOrder = New System.Windows.Forms.TabPage()
        Me.lblOneOrderLowerDescr = New System.Windows.Forms.TextBox()
        Me.btnComplete3 = New System.Windows.Forms.Button()
        Me.btnComplete2 = New System.Windows.Forms.Button()
        Me.btnPayment = New System.Windows.Forms.Button()
        Me.btnComplete = New System.Windows.Forms.Button()
        Me.tpKitchenQueue = New System.Windows.Forms.TabPage()
        Me.grdKitchenQueue = New System.Windows.Forms.DataGridView()
        Me.chkShowAllKitchenQueue = New System.Windows.Forms.CheckBox()
        Me.btnOrderTypeKitchenQueue = New System.Windows.Forms.Button()
        Me.btnUtil = New System.Windows.Forms.Button()
        Me.btnResize = New System.Windows.Forms.Button()
        Me.btnNewModemOrder1 = New System.Windows.Forms.Button()
        Me.btnNewOrder2 = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.ucCustomerOrderControl = New BrabeLio.ucCustomerOrder()
        Me.pnlOrder.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpAllOrders.SuspendLayout()
        Me.tpCurrentOrder.SuspendLayout()
        Me.tpKitchenQueue.SuspendLayout()
        CType(Me.grdKitchenQueue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SerialPort1
        '
        Me.SerialPort1.PortName = "COM12"
        '
        'tmrWebOrder
        '
        Me.tmrWebOrder.Enabled = True
        Me.tmrWebOrder.Interval = 20000
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Everaldo-Crystal-Clear-Action-arrow-blue-double-left.ico")
        Me.ImageList1.Images.SetKeyName(1, "Everaldo-Crystal-Clear-Action-arrow-blue-double-right.ico")
        '
        'tmrUI
        '
        Me.tmrUI.Enabled = True
        Me.tmrUI.Interval = 1000
        '
        'btnSetup
        '
        Me.btnSetup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSetup.Image = CType(resources.GetObject("btnSetup.Image"), System.Drawing.Image)
        Me.btnSetup.Location = New System.Drawing.Point(463, 516)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(57, 50)
        Me.btnSetup.TabIndex = 4
        Me.btnSetup.UseVisualStyleBackColor = True
        Me.btnSetup.Visible = False
        '
        'btnQuantities
        '
        Me.btnQuantities.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuantities.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnQuantities.Image = CType(resources.GetObject("btnQuantities.Image"), System.Drawing.Image)
        Me.btnQuantities.Location = New System.Drawing.Point(661, 515)
        Me.btnQuantities.Name = "btnQuantities"
        Me.btnQuantities.Size = New System.Drawing.Size(50, 49)
        Me.btnQuantities.TabIndex = 4
        Me.btnQuantities.UseVisualStyleBackColor = True
        Me.btnQuantities.Visible = False
        '
        'btnSelectUser
        '
        Me.btnSelectUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectUser.Image = CType(resources.GetObject("btnSelectUser.Image"), System.Drawing.Image)
        Me.btnSelectUser.Location = New System.Drawing.Point(558, 515)
        Me.btnSelectUser.Name = "btnSelectUser"
        Me.btnSelectUser.Size = New System.Drawing.Size(47, 50)
        Me.btnSelectUser.TabIndex = 4
        Me.btnSelectUser.UseVisualStyleBackColor = True
        Me.btnSelectUser.Visible = False
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "all_orders_list_48.png")
        Me.ImageList2.Images.SetKeyName(1, "CurrentOrder.png")
        Me.ImageList2.Images.SetKeyName(2, "FoodList.png")
        '
        'tmrKitchenQueue
        '
        Me.tmrKitchenQueue.Interval = 1000
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 6000
        Me.ToolTip1.InitialDelay = 300
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'pnlOrder
        '
        Me.pnlOrder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOrder.Controls.Add(Me.TabControl1)
        Me.pnlOrder.Controls.Add(Me.btnUtil)
        Me.pnlOrder.Controls.Add(Me.btnResize)
        Me.pnlOrder.Controls.Add(Me.btnNewModemOrder1)
        Me.pnlOrder.Controls.Add(Me.btnNewOrder2)
        Me.pnlOrder.Controls.Add(Me.btnExit)
        Me.pnlOrder.Location = New System.Drawing.Point(783, 5)
        Me.pnlOrder.Name = "pnlOrder"
        Me.pnlOrder.Size = New System.Drawing.Size(474, 565)
        Me.pnlOrder.TabIndex = 7
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpAllOrders)
        Me.TabControl1.Controls.Add(Me.tpCurrentOrder)
        Me.TabControl1.Controls.Add(Me.tpKitchenQueue)
        Me.TabControl1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TabControl1.ImageList = Me.ImageList2
        Me.TabControl1.Location = New System.Drawing.Point(3, 7)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(468, 504)
        Me.TabControl1.TabIndex = 6
        '
        'tpAllOrders
        '
        Me.tpAllOrders.Controls.Add(Me.chkShowAllOrders)
        Me.tpAllOrders.Controls.Add(Me.ucAllOrderListControl)
        Me.tpAllOrders.Controls.Add(Me.btnLogo)
        Me.tpAllOrders.Controls.Add(Me.btnNewModemOrder)
        Me.tpAllOrders.Controls.Add(Me.btnOrderTypeFilter)
        Me.tpAllOrders.Controls.Add(Me.btnNewOrder)
        Me.tpAllOrders.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.tpAllOrders.ImageIndex = 0
        Me.tpAllOrders.Location = New System.Drawing.Point(4, 55)
        Me.tpAllOrders.Name = "tpAllOrders"
        Me.tpAllOrders.Size = New System.Drawing.Size(460, 445)
        Me.tpAllOrders.TabIndex = 1
        Me.tpAllOrders.Text = " "
        Me.tpAllOrders.UseVisualStyleBackColor = True
        '
        'chkShowAllOrders
        '
        Me.chkShowAllOrders.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkShowAllOrders.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkShowAllOrders.Location = New System.Drawing.Point(3, 3)
        Me.chkShowAllOrders.Name = "chkShowAllOrders"
        Me.chkShowAllOrders.Size = New System.Drawing.Size(147, 37)
        Me.chkShowAllOrders.TabIndex = 78
        Me.chkShowAllOrders.Text = "Show All"
        Me.chkShowAllOrders.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkShowAllOrders.UseVisualStyleBackColor = True
        '
        'ucAllOrderListControl
        '
        Me.ucAllOrderListControl.Location = New System.Drawing.Point(3, 42)
        Me.ucAllOrderListControl.Margin = New System.Windows.Forms.Padding(48, 14, 48, 14)
        Me.ucAllOrderListControl.Name = "ucAllOrderListControl"
        Me.ucAllOrderListControl.Size = New System.Drawing.Size(452, 368)
        Me.ucAllOrderListControl.TabIndex = 6
        '
        'btnLogo
        '
        Me.btnLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLogo.Image = CType(resources.GetObject("btnLogo.Image"), System.Drawing.Image)
        Me.btnLogo.Location = New System.Drawing.Point(404, 396)
        Me.btnLogo.Name = "btnLogo"
        Me.btnLogo.Size = New System.Drawing.Size(51, 46)
        Me.btnLogo.TabIndex = 5
        Me.btnLogo.UseVisualStyleBackColor = True
        '
        'btnNewModemOrder
        '
        Me.btnNewModemOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNewModemOrder.Location = New System.Drawing.Point(118, 396)
        Me.btnNewModemOrder.Name = "btnNewModemOrder"
        Me.btnNewModemOrder.Size = New System.Drawing.Size(285, 46)
        Me.btnNewModemOrder.TabIndex = 5
        Me.btnNewModemOrder.Text = "New Order"
        Me.btnNewModemOrder.UseVisualStyleBackColor = True
        '
        'btnOrderTypeFilter
        '
        Me.btnOrderTypeFilter.Location = New System.Drawing.Point(152, 3)
        Me.btnOrderTypeFilter.Name = "btnOrderTypeFilter"
        Me.btnOrderTypeFilter.Size = New System.Drawing.Size(189, 37)
        Me.btnOrderTypeFilter.TabIndex = 5
        Me.btnOrderTypeFilter.Text = "Order Type Filter"
        Me.btnOrderTypeFilter.UseVisualStyleBackColor = True
        '
        'btnNewOrder
        '
        Me.btnNewOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNewOrder.Location = New System.Drawing.Point(3, 396)
        Me.btnNewOrder.Name = "btnNewOrder"
        Me.btnNewOrder.Size = New System.Drawing.Size(113, 46)
        Me.btnNewOrder.TabIndex = 5
        Me.btnNewOrder.Text = "New Order"
        Me.btnNewOrder.UseVisualStyleBackColor = True
        '
        'tpCurrentOrder
        '
        Me.tpCurrentOrder.Controls.Add(Me.lblOneOrderLowerDescr)
        Me.tpCurrentOrder.Controls.Add(Me.btnComplete3)
        Me.tpCurrentOrder.Controls.Add(Me.btnComplete2)
        Me.tpCurrentOrder.Controls.Add(Me.btnPayment)
        Me.tpCurrentOrder.Controls.Add(Me.btnComplete)
        Me.tpCurrentOrder.ImageIndex = 1
        Me.tpCurrentOrder.Location = New System.Drawing.Point(4, 55)
        Me.tpCurrentOrder.Name = "tpCurrentOrder"
        Me.tpCurrentOrder.Size = New System.Drawing.Size(460, 445)
        Me.tpCurrentOrder.TabIndex = 0
        Me.tpCurrentOrder.Text = " "
        '
        'lblOneOrderLowerDescr
        '
        Me.lblOneOrderLowerDescr.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.lblOneOrderLowerDescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblOneOrderLowerDescr.Location = New System.Drawing.Point(3, 377)
        Me.lblOneOrderLowerDescr.Multiline = True
        Me.lblOneOrderLowerDescr.Name = "lblOneOrderLowerDescr"
        Me.lblOneOrderLowerDescr.ReadOnly = True
        Me.lblOneOrderLowerDescr.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.lblOneOrderLowerDescr.Size = New System.Drawing.Size(187, 138)
        Me.lblOneOrderLowerDescr.TabIndex = 8
        '
        'btnComplete3
        '
        Me.btnComplete3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnComplete3.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnComplete3.Location = New System.Drawing.Point(308, 434)
        Me.btnComplete3.Name = "btnComplete3"
        Me.btnComplete3.Size = New System.Drawing.Size(107, 44)
        Me.btnComplete3.TabIndex = 4
        Me.btnComplete3.Text = "Complete"
        Me.btnComplete3.UseVisualStyleBackColor = True
        '
        'btnComplete2
        '
        Me.btnComplete2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnComplete2.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnComplete2.Location = New System.Drawing.Point(308, 387)
        Me.btnComplete2.Name = "btnComplete2"
        Me.btnComplete2.Size = New System.Drawing.Size(107, 44)
        Me.btnComplete2.TabIndex = 4
        Me.btnComplete2.Text = "Complete"
        Me.btnComplete2.UseVisualStyleBackColor = True
        '
        'btnPayment
        '
        Me.btnPayment.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPayment.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnPayment.Location = New System.Drawing.Point(193, 369)
        Me.btnPayment.Name = "btnPayment"
        Me.btnPayment.Size = New System.Drawing.Size(83, 88)
        Me.btnPayment.TabIndex = 4
        Me.btnPayment.Text = "Payment"
        Me.btnPayment.UseVisualStyleBackColor = True
        '
        'btnComplete
        '
        Me.btnComplete.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnComplete.Font = New System.Drawing.Font("Arial Black", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnComplete.Location = New System.Drawing.Point(308, 340)
        Me.btnComplete.Name = "btnComplete"
        Me.btnComplete.Size = New System.Drawing.Size(107, 44)
        Me.btnComplete.TabIndex = 4
        Me.btnComplete.Text = "Complete"
        Me.btnComplete.UseVisualStyleBackColor = True
        '
        'tpKitchenQueue
        '
        Me.tpKitchenQueue.Controls.Add(Me.grdKitchenQueue)
        Me.tpKitchenQueue.Controls.Add(Me.chkShowAllKitchenQueue)
        Me.tpKitchenQueue.Controls.Add(Me.btnOrderTypeKitchenQueue)
        Me.tpKitchenQueue.ImageIndex = 2
        Me.tpKitchenQueue.Location = New System.Drawing.Point(4, 55)
        Me.tpKitchenQueue.Name = "tpKitchenQueue"
        Me.tpKitchenQueue.Size = New System.Drawing.Size(460, 445)
        Me.tpKitchenQueue.TabIndex = 2
        Me.tpKitchenQueue.Text = " "
        Me.tpKitchenQueue.UseVisualStyleBackColor = True
        '
        'grdKitchenQueue
        '
        Me.grdKitchenQueue.AllowUserToAddRows = False
        Me.grdKitchenQueue.AllowUserToDeleteRows = False
        Me.grdKitchenQueue.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdKitchenQueue.ColumnHeadersHeight = 32
        Me.grdKitchenQueue.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdKitchenQueue.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdKitchenQueue.Location = New System.Drawing.Point(5, 46)
        Me.grdKitchenQueue.MultiSelect = False
        Me.grdKitchenQueue.Name = "grdKitchenQueue"
        Me.grdKitchenQueue.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdKitchenQueue.ShowCellErrors = False
        Me.grdKitchenQueue.ShowCellToolTips = False
        Me.grdKitchenQueue.ShowEditingIcon = False
        Me.grdKitchenQueue.Size = New System.Drawing.Size(450, 396)
        Me.grdKitchenQueue.TabIndex = 81
        '
        'chkShowAllKitchenQueue
        '
        Me.chkShowAllKitchenQueue.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkShowAllKitchenQueue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkShowAllKitchenQueue.Location = New System.Drawing.Point(3, 3)
        Me.chkShowAllKitchenQueue.Name = "chkShowAllKitchenQueue"
        Me.chkShowAllKitchenQueue.Size = New System.Drawing.Size(161, 37)
        Me.chkShowAllKitchenQueue.TabIndex = 80
        Me.chkShowAllKitchenQueue.Text = "Show All"
        Me.chkShowAllKitchenQueue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkShowAllKitchenQueue.UseVisualStyleBackColor = True
        '
        'btnOrderTypeKitchenQueue
        '
        Me.btnOrderTypeKitchenQueue.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnOrderTypeKitchenQueue.Location = New System.Drawing.Point(170, 3)
        Me.btnOrderTypeKitchenQueue.Name = "btnOrderTypeKitchenQueue"
        Me.btnOrderTypeKitchenQueue.Size = New System.Drawing.Size(199, 37)
        Me.btnOrderTypeKitchenQueue.TabIndex = 79
        Me.btnOrderTypeKitchenQueue.Text = "Order Type Filter"
        Me.btnOrderTypeKitchenQueue.UseVisualStyleBackColor = True
        '
        'btnUtil
        '
        Me.btnUtil.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUtil.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnUtil.Image = CType(resources.GetObject("btnUtil.Image"), System.Drawing.Image)
        Me.btnUtil.Location = New System.Drawing.Point(313, 511)
        Me.btnUtil.Name = "btnUtil"
        Me.btnUtil.Size = New System.Drawing.Size(97, 54)
        Me.btnUtil.TabIndex = 4
        Me.btnUtil.UseVisualStyleBackColor = True
        '
        'btnResize
        '
        Me.btnResize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnResize.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnResize.ImageIndex = 0
        Me.btnResize.ImageList = Me.ImageList1
        Me.btnResize.Location = New System.Drawing.Point(3, 511)
        Me.btnResize.Name = "btnResize"
        Me.btnResize.Size = New System.Drawing.Size(42, 54)
        Me.btnResize.TabIndex = 4
        Me.btnResize.UseVisualStyleBackColor = True
        '
        'btnNewModemOrder1
        '
        Me.btnNewModemOrder1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewModemOrder1.Location = New System.Drawing.Point(224, 511)
        Me.btnNewModemOrder1.Name = "btnNewModemOrder1"
        Me.btnNewModemOrder1.Size = New System.Drawing.Size(83, 54)
        Me.btnNewModemOrder1.TabIndex = 5
        Me.btnNewModemOrder1.Text = "New Order"
        Me.btnNewModemOrder1.UseVisualStyleBackColor = True
        '
        'btnNewOrder2
        '
        Me.btnNewOrder2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewOrder2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnNewOrder2.Location = New System.Drawing.Point(125, 511)
        Me.btnNewOrder2.Name = "btnNewOrder2"
        Me.btnNewOrder2.Size = New System.Drawing.Size(101, 54)
        Me.btnNewOrder2.TabIndex = 5
        Me.btnNewOrder2.Text = "New Order"
        Me.btnNewOrder2.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnExit.Location = New System.Drawing.Point(419, 511)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(52, 54)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'ucCustomerOrderControl
        '
        Me.ucCustomerOrderControl._DeliveryFee = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ucCustomerOrderControl._OrderDestination = BrabeLio.mainModule.enumOrderDestination.TakeAway
        Me.ucCustomerOrderControl._OrderTypeID = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ucCustomerOrderControl._TableDescr = ""
        Me.ucCustomerOrderControl._TableID = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ucCustomerOrderControl.Location = New System.Drawing.Point(0, 0)
        Me.ucCustomerOrderControl.Margin = New System.Windows.Forms.Padding(0)
        Me.ucCustomerOrderControl.Name = "ucCustomerOrderControl"
        Me.ucCustomerOrderControl.Size = New System.Drawing.Size(523, 610)
        Me.ucCustomerOrderControl.TabIndex = 0
        '
        'frmKitchenDelivery
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1257, 576)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlOrder)
        Me.Controls.Add(Me.btnSetup)
        Me.Controls.Add(Me.btnQuantities)
        Me.Controls.Add(Me.btnSelectUser)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmKitchenDelivery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Kitchen Delivery"
        Me.pnlOrder.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpAllOrders.ResumeLayout(False)
        Me.tpCurrentOrder.ResumeLayout(False)
        Me.tpCurrentOrder.PerformLayout()
        Me.tpKitchenQueue.ResumeLayout(False)
        CType(Me.grdKitchenQueue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnExit As Button
    Friend WithEvents tmrButtonDown As Timer
    Friend WithEvents btnSelectUser As Button
    Friend WithEvents btnSetup As Button
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents pnlOrder As BrabeLio.ucPanel
    Friend WithEvents btnResize As Button
    Friend WithEvents tpAllOrders As TabPage
    Friend WithEvents btnNewOrder As Button
    Friend WithEvents ucAllOrderListControl As BrabeLio.ucOrderList
End Class
