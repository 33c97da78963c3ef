<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUser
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUser))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnUserRights = New System.Windows.Forms.Button()
        Me.btnChangePassword = New System.Windows.Forms.Button()
        Me.txtsPassword1 = New System.Windows.Forms.TextBox()
        Me.txtsPassword = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtsIDPassword = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.grdUser = New System.Windows.Forms.DataGridView()
        Me.chkUserWaiter = New System.Windows.Forms.CheckBox()
        Me.chkUserDriver = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tbUsers = New System.Windows.Forms.TabPage()
        Me.tbSettings = New System.Windows.Forms.TabPage()
        Me.txtAdminPasswordLength = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtUserPasswordLength = New System.Windows.Forms.NumericUpDown()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tbUsers.SuspendLayout()
        Me.tbSettings.SuspendLayout()
        CType(Me.txtAdminPasswordLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUserPasswordLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Controls.Add(Me.btnUserRights)
        Me.GroupBox1.Controls.Add(Me.btnChangePassword)
        Me.GroupBox1.Controls.Add(Me.txtsPassword1)
        Me.GroupBox1.Controls.Add(Me.txtsPassword)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtsIDPassword)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtUserName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(320, 68)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(445, 260)
        Me.GroupBox1.TabIndex = 34
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Edit Selected User"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Red
        Me.btnCancel.Location = New System.Drawing.Point(256, 208)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(183, 45)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Red
        Me.btnSave.Location = New System.Drawing.Point(6, 209)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(183, 45)
        Me.btnSave.TabIndex = 19
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnUserRights
        '
        Me.btnUserRights.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUserRights.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnUserRights.Location = New System.Drawing.Point(6, 158)
        Me.btnUserRights.Name = "btnUserRights"
        Me.btnUserRights.Size = New System.Drawing.Size(433, 37)
        Me.btnUserRights.TabIndex = 32
        Me.btnUserRights.Text = "Change User Rights"
        Me.btnUserRights.UseVisualStyleBackColor = True
        '
        'btnChangePassword
        '
        Me.btnChangePassword.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChangePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnChangePassword.Location = New System.Drawing.Point(6, 85)
        Me.btnChangePassword.Name = "btnChangePassword"
        Me.btnChangePassword.Size = New System.Drawing.Size(146, 60)
        Me.btnChangePassword.TabIndex = 32
        Me.btnChangePassword.Text = "Change Admin Password"
        Me.btnChangePassword.UseVisualStyleBackColor = True
        '
        'txtsPassword1
        '
        Me.txtsPassword1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsPassword1.Location = New System.Drawing.Point(281, 120)
        Me.txtsPassword1.MaxLength = 4
        Me.txtsPassword1.Name = "txtsPassword1"
        Me.txtsPassword1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtsPassword1.Size = New System.Drawing.Size(158, 26)
        Me.txtsPassword1.TabIndex = 18
        '
        'txtsPassword
        '
        Me.txtsPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsPassword.Location = New System.Drawing.Point(281, 88)
        Me.txtsPassword.MaxLength = 4
        Me.txtsPassword.Name = "txtsPassword"
        Me.txtsPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtsPassword.Size = New System.Drawing.Size(158, 26)
        Me.txtsPassword.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(158, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 25)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Repeat Password"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtsIDPassword
        '
        Me.txtsIDPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtsIDPassword.Location = New System.Drawing.Point(199, 51)
        Me.txtsIDPassword.MaxLength = 3
        Me.txtsIDPassword.Name = "txtsIDPassword"
        Me.txtsIDPassword.Size = New System.Drawing.Size(178, 31)
        Me.txtsIDPassword.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(158, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 25)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Admin Password"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label2.Location = New System.Drawing.Point(7, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(186, 29)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Digit Password"
        '
        'txtUserName
        '
        Me.txtUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtUserName.Location = New System.Drawing.Point(199, 14)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(240, 31)
        Me.txtUserName.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(7, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(186, 29)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "User Name"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.Location = New System.Drawing.Point(329, 462)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(464, 47)
        Me.btnClose.TabIndex = 33
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(546, 6)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(219, 56)
        Me.btnDelete.TabIndex = 32
        Me.btnDelete.Text = "Delete Selected User"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(320, 6)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(219, 56)
        Me.btnAdd.TabIndex = 31
        Me.btnAdd.Text = "Add New User"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'grdUser
        '
        Me.grdUser.AllowUserToAddRows = False
        Me.grdUser.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(2)
        Me.grdUser.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdUser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdUser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdUser.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdUser.Location = New System.Drawing.Point(6, 6)
        Me.grdUser.MultiSelect = False
        Me.grdUser.Name = "grdUser"
        Me.grdUser.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdUser.ShowCellErrors = False
        Me.grdUser.ShowRowErrors = False
        Me.grdUser.Size = New System.Drawing.Size(302, 405)
        Me.grdUser.TabIndex = 30
        '
        'chkUserWaiter
        '
        Me.chkUserWaiter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkUserWaiter.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkUserWaiter.Checked = True
        Me.chkUserWaiter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUserWaiter.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkUserWaiter.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkUserWaiter.Location = New System.Drawing.Point(320, 334)
        Me.chkUserWaiter.Name = "chkUserWaiter"
        Me.chkUserWaiter.Size = New System.Drawing.Size(384, 36)
        Me.chkUserWaiter.TabIndex = 33
        Me.chkUserWaiter.Text = "Waiter is enabled"
        Me.chkUserWaiter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkUserWaiter.UseVisualStyleBackColor = True
        '
        'chkUserDriver
        '
        Me.chkUserDriver.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkUserDriver.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkUserDriver.Checked = True
        Me.chkUserDriver.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUserDriver.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkUserDriver.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkUserDriver.Location = New System.Drawing.Point(320, 376)
        Me.chkUserDriver.Name = "chkUserDriver"
        Me.chkUserDriver.Size = New System.Drawing.Size(384, 36)
        Me.chkUserDriver.TabIndex = 33
        Me.chkUserDriver.Text = "Driver is Disabled"
        Me.chkUserDriver.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkUserDriver.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tbUsers)
        Me.TabControl1.Controls.Add(Me.tbSettings)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(5, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(788, 455)
        Me.TabControl1.TabIndex = 35
        '
        'tbUsers
        '
        Me.tbUsers.Controls.Add(Me.btnAdd)
        Me.tbUsers.Controls.Add(Me.grdUser)
        Me.tbUsers.Controls.Add(Me.chkUserDriver)
        Me.tbUsers.Controls.Add(Me.btnDelete)
        Me.tbUsers.Controls.Add(Me.chkUserWaiter)
        Me.tbUsers.Controls.Add(Me.GroupBox1)
        Me.tbUsers.Location = New System.Drawing.Point(4, 34)
        Me.tbUsers.Name = "tbUsers"
        Me.tbUsers.Padding = New System.Windows.Forms.Padding(3)
        Me.tbUsers.Size = New System.Drawing.Size(780, 417)
        Me.tbUsers.TabIndex = 0
        Me.tbUsers.Text = "USERS"
        Me.tbUsers.UseVisualStyleBackColor = True
        '
        'tbSettings
        '
        Me.tbSettings.Controls.Add(Me.txtAdminPasswordLength)
        Me.tbSettings.Controls.Add(Me.Label5)
        Me.tbSettings.Controls.Add(Me.txtUserPasswordLength)
        Me.tbSettings.Controls.Add(Me.Label97)
        Me.tbSettings.Location = New System.Drawing.Point(4, 34)
        Me.tbSettings.Name = "tbSettings"
        Me.tbSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tbSettings.Size = New System.Drawing.Size(780, 417)
        Me.tbSettings.TabIndex = 1
        Me.tbSettings.Text = "SETTINGS"
        Me.tbSettings.UseVisualStyleBackColor = True
        '
        'txtAdminPasswordLength
        '
        Me.txtAdminPasswordLength.BackColor = System.Drawing.Color.White
        Me.txtAdminPasswordLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtAdminPasswordLength.ForeColor = System.Drawing.Color.Black
        Me.txtAdminPasswordLength.Location = New System.Drawing.Point(359, 45)
        Me.txtAdminPasswordLength.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtAdminPasswordLength.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.txtAdminPasswordLength.Name = "txtAdminPasswordLength"
        Me.txtAdminPasswordLength.Size = New System.Drawing.Size(81, 31)
        Me.txtAdminPasswordLength.TabIndex = 24
        Me.txtAdminPasswordLength.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(6, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(347, 31)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Admin password length"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtUserPasswordLength
        '
        Me.txtUserPasswordLength.BackColor = System.Drawing.Color.White
        Me.txtUserPasswordLength.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtUserPasswordLength.ForeColor = System.Drawing.Color.Black
        Me.txtUserPasswordLength.Location = New System.Drawing.Point(359, 8)
        Me.txtUserPasswordLength.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.txtUserPasswordLength.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtUserPasswordLength.Name = "txtUserPasswordLength"
        Me.txtUserPasswordLength.Size = New System.Drawing.Size(81, 31)
        Me.txtUserPasswordLength.TabIndex = 24
        Me.txtUserPasswordLength.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label97
        '
        Me.Label97.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label97.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label97.Location = New System.Drawing.Point(6, 8)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(347, 31)
        Me.Label97.TabIndex = 23
        Me.Label97.Text = "User password length"
        Me.Label97.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmUser
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(805, 512)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(609, 550)
        Me.Name = "frmUser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Users"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tbUsers.ResumeLayout(False)
        Me.tbSettings.ResumeLayout(False)
        CType(Me.txtAdminPasswordLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUserPasswordLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents grdUser As System.Windows.Forms.DataGridView
    Friend WithEvents txtsPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtsIDPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtsPassword1 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnChangePassword As System.Windows.Forms.Button
    Friend WithEvents chkUserWaiter As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserDriver As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tbUsers As System.Windows.Forms.TabPage
    Friend WithEvents tbSettings As System.Windows.Forms.TabPage
    Friend WithEvents txtUserPasswordLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents txtAdminPasswordLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnUserRights As System.Windows.Forms.Button
End Class
