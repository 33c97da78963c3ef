<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectFood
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
		Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectFood))
		Me.grdBundleDetail = New System.Windows.Forms.DataGridView()
		Me.btnReturnSelected = New System.Windows.Forms.Button()
		Me.btnCancel = New System.Windows.Forms.Button()
		Me.lblMSG = New System.Windows.Forms.Label()
		CType(Me.grdBundleDetail, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'grdBundleDetail
		'
		Me.grdBundleDetail.AllowUserToAddRows = False
		Me.grdBundleDetail.AllowUserToDeleteRows = False
		DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
		Me.grdBundleDetail.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
		Me.grdBundleDetail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grdBundleDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
		DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
		DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdBundleDetail.DefaultCellStyle = DataGridViewCellStyle5
		Me.grdBundleDetail.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
		Me.grdBundleDetail.Location = New System.Drawing.Point(7, 53)
		Me.grdBundleDetail.MultiSelect = False
		Me.grdBundleDetail.Name = "grdBundleDetail"
		Me.grdBundleDetail.RowTemplate.Height = 32
		Me.grdBundleDetail.ReadOnly = True
		Me.grdBundleDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.grdBundleDetail.Size = New System.Drawing.Size(527, 381)
		Me.grdBundleDetail.TabIndex = 2
		'
		'btnReturnSelected
		'
		Me.btnReturnSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.btnReturnSelected.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.btnReturnSelected.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
		Me.btnReturnSelected.Location = New System.Drawing.Point(7, 438)
		Me.btnReturnSelected.Name = "btnReturnSelected"
		Me.btnReturnSelected.Size = New System.Drawing.Size(275, 79)
		Me.btnReturnSelected.TabIndex = 7
		Me.btnReturnSelected.Text = "Return the Selected Food"
		Me.btnReturnSelected.UseVisualStyleBackColor = False
		'
		'btnCancel
		'
		Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.btnCancel.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
		Me.btnCancel.Location = New System.Drawing.Point(420, 438)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(114, 79)
		Me.btnCancel.TabIndex = 8
		Me.btnCancel.Text = "Cancel"
		Me.btnCancel.UseVisualStyleBackColor = False
		'
		'lblMSG
		'
		Me.lblMSG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblMSG.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
		Me.lblMSG.ForeColor = System.Drawing.SystemColors.HotTrack
		Me.lblMSG.Location = New System.Drawing.Point(7, 4)
		Me.lblMSG.Name = "lblMSG"
		Me.lblMSG.Size = New System.Drawing.Size(527, 46)
		Me.lblMSG.TabIndex = 12
		Me.lblMSG.Text = "Select One Item From The List"
		Me.lblMSG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'frmSelectFood
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.ClientSize = New System.Drawing.Size(541, 518)
		Me.Controls.Add(Me.lblMSG)
		Me.Controls.Add(Me.btnReturnSelected)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.grdBundleDetail)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimumSize = New System.Drawing.Size(551, 550)
		Me.Name = "frmSelectFood"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Select Food"
		CType(Me.grdBundleDetail, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents grdBundleDetail As System.Windows.Forms.DataGridView
	Friend WithEvents btnReturnSelected As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents lblMSG As System.Windows.Forms.Label
End Class
