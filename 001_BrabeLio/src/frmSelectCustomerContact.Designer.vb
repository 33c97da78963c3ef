<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectCustomerContact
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectCustomerContact))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnNewShippingAddress = New System.Windows.Forms.Button()
        Me.ucCustContact = New BrabeLio.ucCustomerContactList()
        Me.btnSetAsDefault = New System.Windows.Forms.Button()
        Me.btnReturnSelected = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.btnCancel.Location = New System.Drawing.Point(640, 479)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(132, 71)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnNewShippingAddress
        '
        Me.btnNewShippingAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewShippingAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnNewShippingAddress.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.btnNewShippingAddress.Location = New System.Drawing.Point(12, 479)
        Me.btnNewShippingAddress.Name = "btnNewShippingAddress"
        Me.btnNewShippingAddress.Size = New System.Drawing.Size(269, 71)
        Me.btnNewShippingAddress.TabIndex = 6
        Me.btnNewShippingAddress.Text = "Create New Address"
        Me.btnNewShippingAddress.UseVisualStyleBackColor = True
        '
        'ucCustContact
        '
        Me.ucCustContact.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucCustContact.Location = New System.Drawing.Point(12, 4)
        Me.ucCustContact.Name = "ucCustContact"
        Me.ucCustContact.Size = New System.Drawing.Size(760, 469)
        Me.ucCustContact.TabIndex = 7
        '
        'btnSetAsDefault
        '
        Me.btnSetAsDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetAsDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSetAsDefault.Location = New System.Drawing.Point(287, 479)
        Me.btnSetAsDefault.Name = "btnSetAsDefault"
        Me.btnSetAsDefault.Size = New System.Drawing.Size(180, 71)
        Me.btnSetAsDefault.TabIndex = 6
        Me.btnSetAsDefault.Text = "Set Default (*)"
        Me.btnSetAsDefault.UseVisualStyleBackColor = True
        '
        'btnReturnSelected
        '
        Me.btnReturnSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReturnSelected.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReturnSelected.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnReturnSelected.Location = New System.Drawing.Point(473, 479)
        Me.btnReturnSelected.Name = "btnReturnSelected"
        Me.btnReturnSelected.Size = New System.Drawing.Size(161, 71)
        Me.btnReturnSelected.TabIndex = 10
        Me.btnReturnSelected.Text = "Link To Existing Customer"
        Me.btnReturnSelected.UseVisualStyleBackColor = False
        '
        'frmSelectCustomerContact
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.btnReturnSelected)
        Me.Controls.Add(Me.ucCustContact)
        Me.Controls.Add(Me.btnSetAsDefault)
        Me.Controls.Add(Me.btnNewShippingAddress)
        Me.Controls.Add(Me.btnCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSelectCustomerContact"
        Me.Text = "Select Customer Contact"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ucCustContact As BrabeLio.ucCustomerContactList
    Friend WithEvents btnNewShippingAddress As System.Windows.Forms.Button
    Friend WithEvents btnSetAsDefault As System.Windows.Forms.Button
    Friend WithEvents btnReturnSelected As System.Windows.Forms.Button
End Class
