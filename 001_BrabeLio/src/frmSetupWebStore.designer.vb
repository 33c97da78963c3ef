<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetupWebStore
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetupWebStore))
        Me.txtCurrentApp_StoreNumber = New System.Windows.Forms.NumericUpDown()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.chkCurrentApp_HasTheMasterCatalog = New System.Windows.Forms.CheckBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtCurrentApp_StoreName = New System.Windows.Forms.TextBox()
        Me.btnGetLatestCatalog = New System.Windows.Forms.Button()
        Me.btnSyncStore = New System.Windows.Forms.Button()
        Me.btnUpdateCatalog = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblSynchStatus = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txtWebStore_FTP = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtWebStore_FTPPassword = New System.Windows.Forms.TextBox()
        Me.txtWebStore_FTPUserName = New System.Windows.Forms.TextBox()
        Me.dtWebPageCloseTimeOwn = New System.Windows.Forms.DateTimePicker()
        Me.dtWebPageOpenTimeOwn = New System.Windows.Forms.DateTimePicker()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.chkCurrentStore_HasOwnOpenCloseTimes = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        CType(Me.txtCurrentApp_StoreNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCurrentApp_StoreNumber
        '
        Me.txtCurrentApp_StoreNumber.BackColor = System.Drawing.Color.White
        Me.txtCurrentApp_StoreNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtCurrentApp_StoreNumber.ForeColor = System.Drawing.Color.Black
        Me.txtCurrentApp_StoreNumber.Location = New System.Drawing.Point(206, 78)
        Me.txtCurrentApp_StoreNumber.Name = "txtCurrentApp_StoreNumber"
        Me.txtCurrentApp_StoreNumber.Size = New System.Drawing.Size(63, 31)
        Me.txtCurrentApp_StoreNumber.TabIndex = 3
        '
        'Label77
        '
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label77.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label77.Location = New System.Drawing.Point(14, 12)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(186, 36)
        Me.Label77.TabIndex = 0
        Me.Label77.Text = "Current App"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkCurrentApp_HasTheMasterCatalog
        '
        Me.chkCurrentApp_HasTheMasterCatalog.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkCurrentApp_HasTheMasterCatalog.Checked = True
        Me.chkCurrentApp_HasTheMasterCatalog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCurrentApp_HasTheMasterCatalog.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkCurrentApp_HasTheMasterCatalog.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkCurrentApp_HasTheMasterCatalog.Location = New System.Drawing.Point(206, 12)
        Me.chkCurrentApp_HasTheMasterCatalog.Name = "chkCurrentApp_HasTheMasterCatalog"
        Me.chkCurrentApp_HasTheMasterCatalog.Size = New System.Drawing.Size(322, 36)
        Me.chkCurrentApp_HasTheMasterCatalog.TabIndex = 1
        Me.chkCurrentApp_HasTheMasterCatalog.Text = "Has The Master Catalog"
        Me.chkCurrentApp_HasTheMasterCatalog.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkCurrentApp_HasTheMasterCatalog.UseVisualStyleBackColor = True
        '
        'Label109
        '
        Me.Label109.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label109.Location = New System.Drawing.Point(15, 119)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(186, 20)
        Me.Label109.TabIndex = 4
        Me.Label109.Text = "Store Name"
        Me.Label109.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label84
        '
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label84.Location = New System.Drawing.Point(15, 84)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(186, 20)
        Me.Label84.TabIndex = 2
        Me.Label84.Text = "Store No"
        Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCurrentApp_StoreName
        '
        Me.txtCurrentApp_StoreName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtCurrentApp_StoreName.Location = New System.Drawing.Point(206, 116)
        Me.txtCurrentApp_StoreName.MaxLength = 200
        Me.txtCurrentApp_StoreName.Name = "txtCurrentApp_StoreName"
        Me.txtCurrentApp_StoreName.Size = New System.Drawing.Size(145, 26)
        Me.txtCurrentApp_StoreName.TabIndex = 5
        '
        'btnGetLatestCatalog
        '
        Me.btnGetLatestCatalog.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnGetLatestCatalog.Location = New System.Drawing.Point(6, 366)
        Me.btnGetLatestCatalog.Name = "btnGetLatestCatalog"
        Me.btnGetLatestCatalog.Size = New System.Drawing.Size(310, 85)
        Me.btnGetLatestCatalog.TabIndex = 8
        Me.btnGetLatestCatalog.Text = "Get Latest Catalog"
        Me.btnGetLatestCatalog.UseVisualStyleBackColor = True
        '
        'btnSyncStore
        '
        Me.btnSyncStore.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSyncStore.Location = New System.Drawing.Point(357, 73)
        Me.btnSyncStore.Name = "btnSyncStore"
        Me.btnSyncStore.Size = New System.Drawing.Size(171, 69)
        Me.btnSyncStore.TabIndex = 6
        Me.btnSyncStore.Text = "Sync Store"
        Me.btnSyncStore.UseVisualStyleBackColor = True
        '
        'btnUpdateCatalog
        '
        Me.btnUpdateCatalog.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnUpdateCatalog.Location = New System.Drawing.Point(6, 366)
        Me.btnUpdateCatalog.Name = "btnUpdateCatalog"
        Me.btnUpdateCatalog.Size = New System.Drawing.Size(310, 85)
        Me.btnUpdateCatalog.TabIndex = 9
        Me.btnUpdateCatalog.Text = "Update Central Catalog"
        Me.btnUpdateCatalog.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(322, 447)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(206, 65)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblSynchStatus
        '
        Me.lblSynchStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSynchStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblSynchStatus.Location = New System.Drawing.Point(6, 454)
        Me.lblSynchStatus.Name = "lblSynchStatus"
        Me.lblSynchStatus.Size = New System.Drawing.Size(310, 58)
        Me.lblSynchStatus.TabIndex = 10
        Me.lblSynchStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'txtWebStore_FTP
        '
        Me.txtWebStore_FTP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtWebStore_FTP.Location = New System.Drawing.Point(192, 24)
        Me.txtWebStore_FTP.MaxLength = 200
        Me.txtWebStore_FTP.Name = "txtWebStore_FTP"
        Me.txtWebStore_FTP.Size = New System.Drawing.Size(324, 26)
        Me.txtWebStore_FTP.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(174, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "FTP Path"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtWebStore_FTPPassword)
        Me.GroupBox1.Controls.Add(Me.txtWebStore_FTPUserName)
        Me.GroupBox1.Controls.Add(Me.txtWebStore_FTP)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 238)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(522, 122)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "FTP"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(174, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Password"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(174, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "User Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWebStore_FTPPassword
        '
        Me.txtWebStore_FTPPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtWebStore_FTPPassword.Location = New System.Drawing.Point(192, 88)
        Me.txtWebStore_FTPPassword.MaxLength = 200
        Me.txtWebStore_FTPPassword.Name = "txtWebStore_FTPPassword"
        Me.txtWebStore_FTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtWebStore_FTPPassword.Size = New System.Drawing.Size(324, 26)
        Me.txtWebStore_FTPPassword.TabIndex = 5
        '
        'txtWebStore_FTPUserName
        '
        Me.txtWebStore_FTPUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtWebStore_FTPUserName.Location = New System.Drawing.Point(192, 56)
        Me.txtWebStore_FTPUserName.MaxLength = 200
        Me.txtWebStore_FTPUserName.Name = "txtWebStore_FTPUserName"
        Me.txtWebStore_FTPUserName.Size = New System.Drawing.Size(324, 26)
        Me.txtWebStore_FTPUserName.TabIndex = 3
        '
        'dtWebPageCloseTimeOwn
        '
        Me.dtWebPageCloseTimeOwn.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.dtWebPageCloseTimeOwn.CustomFormat = "HH:mm"
        Me.dtWebPageCloseTimeOwn.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.dtWebPageCloseTimeOwn.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtWebPageCloseTimeOwn.Location = New System.Drawing.Point(424, 54)
        Me.dtWebPageCloseTimeOwn.Name = "dtWebPageCloseTimeOwn"
        Me.dtWebPageCloseTimeOwn.ShowUpDown = True
        Me.dtWebPageCloseTimeOwn.Size = New System.Drawing.Size(87, 26)
        Me.dtWebPageCloseTimeOwn.TabIndex = 15
        '
        'dtWebPageOpenTimeOwn
        '
        Me.dtWebPageOpenTimeOwn.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.dtWebPageOpenTimeOwn.CustomFormat = "HH:mm"
        Me.dtWebPageOpenTimeOwn.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.dtWebPageOpenTimeOwn.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtWebPageOpenTimeOwn.Location = New System.Drawing.Point(424, 14)
        Me.dtWebPageOpenTimeOwn.Name = "dtWebPageOpenTimeOwn"
        Me.dtWebPageOpenTimeOwn.ShowUpDown = True
        Me.dtWebPageOpenTimeOwn.Size = New System.Drawing.Size(87, 26)
        Me.dtWebPageOpenTimeOwn.TabIndex = 13
        '
        'Label69
        '
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label69.Location = New System.Drawing.Point(232, 52)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(186, 31)
        Me.Label69.TabIndex = 14
        Me.Label69.Text = "Close Time"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label68
        '
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label68.Location = New System.Drawing.Point(232, 12)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(186, 31)
        Me.Label68.TabIndex = 12
        Me.Label68.Text = "Open Time"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkCurrentStore_HasOwnOpenCloseTimes
        '
        Me.chkCurrentStore_HasOwnOpenCloseTimes.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkCurrentStore_HasOwnOpenCloseTimes.Checked = True
        Me.chkCurrentStore_HasOwnOpenCloseTimes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCurrentStore_HasOwnOpenCloseTimes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkCurrentStore_HasOwnOpenCloseTimes.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkCurrentStore_HasOwnOpenCloseTimes.Location = New System.Drawing.Point(8, 12)
        Me.chkCurrentStore_HasOwnOpenCloseTimes.Name = "chkCurrentStore_HasOwnOpenCloseTimes"
        Me.chkCurrentStore_HasOwnOpenCloseTimes.Size = New System.Drawing.Size(218, 71)
        Me.chkCurrentStore_HasOwnOpenCloseTimes.TabIndex = 1
        Me.chkCurrentStore_HasOwnOpenCloseTimes.Text = "Has Own Open Close Time"
        Me.chkCurrentStore_HasOwnOpenCloseTimes.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkCurrentStore_HasOwnOpenCloseTimes.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtWebPageCloseTimeOwn)
        Me.GroupBox2.Controls.Add(Me.dtWebPageOpenTimeOwn)
        Me.GroupBox2.Controls.Add(Me.Label69)
        Me.GroupBox2.Controls.Add(Me.Label68)
        Me.GroupBox2.Controls.Add(Me.chkCurrentStore_HasOwnOpenCloseTimes)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 146)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(518, 89)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        '
        'frmSetupWebStore
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(534, 513)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblSynchStatus)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtCurrentApp_StoreNumber)
        Me.Controls.Add(Me.Label77)
        Me.Controls.Add(Me.chkCurrentApp_HasTheMasterCatalog)
        Me.Controls.Add(Me.Label109)
        Me.Controls.Add(Me.Label84)
        Me.Controls.Add(Me.txtCurrentApp_StoreName)
        Me.Controls.Add(Me.btnGetLatestCatalog)
        Me.Controls.Add(Me.btnSyncStore)
        Me.Controls.Add(Me.btnUpdateCatalog)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSetupWebStore"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setup Web Store"
        CType(Me.txtCurrentApp_StoreNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtCurrentApp_StoreNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents chkCurrentApp_HasTheMasterCatalog As System.Windows.Forms.CheckBox
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents txtCurrentApp_StoreName As System.Windows.Forms.TextBox
    Friend WithEvents btnGetLatestCatalog As System.Windows.Forms.Button
    Friend WithEvents btnSyncStore As System.Windows.Forms.Button
    Friend WithEvents btnUpdateCatalog As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblSynchStatus As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents txtWebStore_FTP As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtWebStore_FTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtWebStore_FTPUserName As System.Windows.Forms.TextBox
    Friend WithEvents dtWebPageCloseTimeOwn As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtWebPageOpenTimeOwn As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents chkCurrentStore_HasOwnOpenCloseTimes As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
End Class
