<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDuplicateCustWiz2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDuplicateCustWiz2))
        Me.gridDuplicates = New System.Windows.Forms.DataGridView()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblDuplicates = New System.Windows.Forms.Label()
        Me.gridCustomers = New System.Windows.Forms.DataGridView()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.lblCustomers = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.gridDuplicatesContact = New System.Windows.Forms.DataGridView()
        Me.btnAddExclusion = New System.Windows.Forms.Button()
        Me.gridCisomerContact = New System.Windows.Forms.DataGridView()
        CType(Me.gridDuplicates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCustomers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.gridDuplicatesContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gridCisomerContact, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.gridDuplicates.Location = New System.Drawing.Point(3, 38)
        Me.gridDuplicates.MultiSelect = False
        Me.gridDuplicates.Name = "gridDuplicates"
        Me.gridDuplicates.ReadOnly = True
        Me.gridDuplicates.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridDuplicates.Size = New System.Drawing.Size(403, 97)
        Me.gridDuplicates.TabIndex = 2
        Me.gridDuplicates.Text = "UltraGrid1"
        '
        'lblMessage
        '
        Me.lblMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(12, 3)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(868, 49)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = resources.GetString("lblMessage.Text")
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.Image = CType(resources.GetObject("btnBack.Image"), System.Drawing.Image)
        Me.btnBack.Location = New System.Drawing.Point(563, 523)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(101, 50)
        Me.btnBack.TabIndex = 7
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.Location = New System.Drawing.Point(670, 523)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(101, 50)
        Me.btnNext.TabIndex = 8
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(794, 523)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 50)
        Me.btnCancel.TabIndex = 9
        '
        'lblDuplicates
        '
        Me.lblDuplicates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDuplicates.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuplicates.Location = New System.Drawing.Point(3, 4)
        Me.lblDuplicates.Name = "lblDuplicates"
        Me.lblDuplicates.Size = New System.Drawing.Size(403, 31)
        Me.lblDuplicates.TabIndex = 1
        Me.lblDuplicates.Text = "Duplicate Customers"
        Me.lblDuplicates.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gridCustomers
        '
        Me.gridCustomers.AllowUserToAddRows = False
        Me.gridCustomers.AllowUserToDeleteRows = False
        Me.gridCustomers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridCustomers.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.gridCustomers.Location = New System.Drawing.Point(3, 34)
        Me.gridCustomers.MultiSelect = False
        Me.gridCustomers.Name = "gridCustomers"
        Me.gridCustomers.ReadOnly = True
        Me.gridCustomers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridCustomers.Size = New System.Drawing.Size(403, 243)
        Me.gridCustomers.TabIndex = 6
        Me.gridCustomers.Text = "UltraGrid1"
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.Location = New System.Drawing.Point(412, 4)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(105, 47)
        Me.btnRemove.TabIndex = 4
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.Location = New System.Drawing.Point(412, 3)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(105, 47)
        Me.btnAdd.TabIndex = 3
        '
        'lblCustomers
        '
        Me.lblCustomers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCustomers.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomers.Location = New System.Drawing.Point(3, 3)
        Me.lblCustomers.Name = "lblCustomers"
        Me.lblCustomers.Size = New System.Drawing.Size(403, 28)
        Me.lblCustomers.TabIndex = 5
        Me.lblCustomers.Text = "Customer Addresses To Add Manually"
        Me.lblCustomers.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 55)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.gridDuplicatesContact)
        Me.SplitContainer1.Panel1.Controls.Add(Me.gridDuplicates)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnAddExclusion)
        Me.SplitContainer1.Panel1.Controls.Add(Me.btnRemove)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblDuplicates)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.gridCisomerContact)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblCustomers)
        Me.SplitContainer1.Panel2.Controls.Add(Me.gridCustomers)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnAdd)
        Me.SplitContainer1.Size = New System.Drawing.Size(868, 467)
        Me.SplitContainer1.SplitterDistance = 181
        Me.SplitContainer1.TabIndex = 10
        '
        'gridDuplicatesContact
        '
        Me.gridDuplicatesContact.AllowUserToAddRows = False
        Me.gridDuplicatesContact.AllowUserToDeleteRows = False
        Me.gridDuplicatesContact.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridDuplicatesContact.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.gridDuplicatesContact.Location = New System.Drawing.Point(412, 57)
        Me.gridDuplicatesContact.MultiSelect = False
        Me.gridDuplicatesContact.Name = "gridDuplicatesContact"
        Me.gridDuplicatesContact.ReadOnly = True
        Me.gridDuplicatesContact.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridDuplicatesContact.Size = New System.Drawing.Size(451, 78)
        Me.gridDuplicatesContact.TabIndex = 5
        Me.gridDuplicatesContact.Text = "UltraGrid1"
        '
        'btnAddExclusion
        '
        Me.btnAddExclusion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddExclusion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddExclusion.Location = New System.Drawing.Point(2, 136)
        Me.btnAddExclusion.Name = "btnAddExclusion"
        Me.btnAddExclusion.Size = New System.Drawing.Size(451, 41)
        Me.btnAddExclusion.TabIndex = 4
        Me.btnAddExclusion.Text = "Non of the selected customer is duplicate  ADD EXCLUSION"
        '
        'gridCisomerContact
        '
        Me.gridCisomerContact.AllowUserToAddRows = False
        Me.gridCisomerContact.AllowUserToDeleteRows = False
        Me.gridCisomerContact.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridCisomerContact.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.gridCisomerContact.Location = New System.Drawing.Point(412, 87)
        Me.gridCisomerContact.MultiSelect = False
        Me.gridCisomerContact.Name = "gridCisomerContact"
        Me.gridCisomerContact.ReadOnly = True
        Me.gridCisomerContact.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridCisomerContact.Size = New System.Drawing.Size(451, 190)
        Me.gridCisomerContact.TabIndex = 7
        Me.gridCisomerContact.Text = "UltraGrid1"
        '
        'frmDuplicateCustWiz2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(892, 573)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(900, 597)
        Me.Name = "frmDuplicateCustWiz2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "STEP 2"
        CType(Me.gridDuplicates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCustomers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.gridDuplicatesContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gridCisomerContact, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gridDuplicates As System.Windows.Forms.DataGridView
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblDuplicates As System.Windows.Forms.Label
    Friend WithEvents gridCustomers As System.Windows.Forms.DataGridView
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblCustomers As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnAddExclusion As System.Windows.Forms.Button
    Friend WithEvents gridDuplicatesContact As DataGridView
    Friend WithEvents gridCisomerContact As DataGridView
End Class
