<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebOrderSearchCustomer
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
        Me.lblOrderData = New System.Windows.Forms.Label()
        Me.txtOrderData = New System.Windows.Forms.TextBox()
        Me.chkShowAllCustomers = New System.Windows.Forms.CheckBox()
        Me.grdCustomer = New System.Windows.Forms.DataGridView()
        Me.btnLinkToCustomer = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.grdCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblOrderData
        '
        Me.lblOrderData.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblOrderData.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblOrderData.Location = New System.Drawing.Point(12, 9)
        Me.lblOrderData.Name = "lblOrderData"
        Me.lblOrderData.Size = New System.Drawing.Size(300, 24)
        Me.lblOrderData.TabIndex = 0
        Me.lblOrderData.Text = "Order Data"
        '
        'txtOrderData
        '
        Me.txtOrderData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtOrderData.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtOrderData.Multiline = True
        Me.txtOrderData.ReadOnly = True
        Me.txtOrderData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOrderData.BackColor = System.Drawing.Color.White
        Me.txtOrderData.Location = New System.Drawing.Point(12, 38)
        Me.txtOrderData.Name = "txtOrderData"
        Me.txtOrderData.Size = New System.Drawing.Size(300, 590)
        Me.txtOrderData.TabIndex = 1
        '
        'chkShowAllCustomers
        '
        Me.chkShowAllCustomers.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkShowAllCustomers.Location = New System.Drawing.Point(322, 9)
        Me.chkShowAllCustomers.Name = "chkShowAllCustomers"
        Me.chkShowAllCustomers.Size = New System.Drawing.Size(300, 26)
        Me.chkShowAllCustomers.TabIndex = 2
        Me.chkShowAllCustomers.Text = "Show All Customers"
        Me.chkShowAllCustomers.UseVisualStyleBackColor = True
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
        Me.grdCustomer.Location = New System.Drawing.Point(322, 38)
        Me.grdCustomer.Name = "grdCustomer"
        Me.grdCustomer.Size = New System.Drawing.Size(766, 500)
        Me.grdCustomer.TabIndex = 3
        '
        'btnLinkToCustomer
        '
        Me.btnLinkToCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLinkToCustomer.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnLinkToCustomer.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLinkToCustomer.Location = New System.Drawing.Point(322, 548)
        Me.btnLinkToCustomer.Name = "btnLinkToCustomer"
        Me.btnLinkToCustomer.Size = New System.Drawing.Size(450, 80)
        Me.btnLinkToCustomer.TabIndex = 4
        Me.btnLinkToCustomer.Text = "Link Order to the Selected Customer"
        Me.btnLinkToCustomer.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCancel.Location = New System.Drawing.Point(868, 548)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(220, 80)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "I can't find the customer."
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'frmWebOrderSearchCustomer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1100, 640)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnLinkToCustomer)
        Me.Controls.Add(Me.grdCustomer)
        Me.Controls.Add(Me.chkShowAllCustomers)
        Me.Controls.Add(Me.txtOrderData)
        Me.Controls.Add(Me.lblOrderData)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWebOrderSearchCustomer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Search Customer"
        CType(Me.grdCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblOrderData As System.Windows.Forms.Label
    Friend WithEvents txtOrderData As System.Windows.Forms.TextBox
    Friend WithEvents chkShowAllCustomers As System.Windows.Forms.CheckBox
    Friend WithEvents grdCustomer As System.Windows.Forms.DataGridView
    Friend WithEvents btnLinkToCustomer As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
