<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebVerifyNewArea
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
        Me.lblNewStreetName = New System.Windows.Forms.Label()
        Me.txtNewStreetName = New System.Windows.Forms.TextBox()
        Me.btnCreateNewStreet = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.grdArea = New System.Windows.Forms.DataGridView()
        Me.btnSetTheSelectedStreet = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdArea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNewStreetName
        '
        Me.lblNewStreetName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblNewStreetName.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblNewStreetName.Location = New System.Drawing.Point(12, 9)
        Me.lblNewStreetName.Name = "lblNewStreetName"
        Me.lblNewStreetName.Size = New System.Drawing.Size(576, 24)
        Me.lblNewStreetName.TabIndex = 0
        Me.lblNewStreetName.Text = "Area Name as It comes from the Internet (edit if necessary)"
        '
        'txtNewStreetName
        '
        Me.txtNewStreetName.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtNewStreetName.MaxLength = 100
        Me.txtNewStreetName.Location = New System.Drawing.Point(12, 38)
        Me.txtNewStreetName.Name = "txtNewStreetName"
        Me.txtNewStreetName.Size = New System.Drawing.Size(576, 29)
        Me.txtNewStreetName.TabIndex = 1
        '
        'btnCreateNewStreet
        '
        Me.btnCreateNewStreet.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCreateNewStreet.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCreateNewStreet.Location = New System.Drawing.Point(12, 74)
        Me.btnCreateNewStreet.Name = "btnCreateNewStreet"
        Me.btnCreateNewStreet.Size = New System.Drawing.Size(576, 60)
        Me.btnCreateNewStreet.TabIndex = 2
        Me.btnCreateNewStreet.Text = "Create New Area"
        Me.btnCreateNewStreet.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtSearch)
        Me.GroupBox2.Controls.Add(Me.grdArea)
        Me.GroupBox2.Controls.Add(Me.btnSetTheSelectedStreet)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 146)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(576, 462)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Do NOT Create New Area Search For an Existing One"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 22)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Searching Name"
        '
        'txtSearch
        '
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtSearch.MaxLength = 100
        Me.txtSearch.Location = New System.Drawing.Point(166, 28)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(400, 29)
        Me.txtSearch.TabIndex = 5
        '
        'grdArea
        '
        Me.grdArea.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdArea.AllowUserToAddRows = False
        Me.grdArea.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.AliceBlue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(2)
        Me.grdArea.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdArea.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdArea.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdArea.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdArea.MultiSelect = False
        Me.grdArea.ReadOnly = True
        Me.grdArea.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdArea.Location = New System.Drawing.Point(10, 64)
        Me.grdArea.Name = "grdArea"
        Me.grdArea.Size = New System.Drawing.Size(556, 322)
        Me.grdArea.TabIndex = 6
        '
        'btnSetTheSelectedStreet
        '
        Me.btnSetTheSelectedStreet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetTheSelectedStreet.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSetTheSelectedStreet.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSetTheSelectedStreet.Location = New System.Drawing.Point(10, 394)
        Me.btnSetTheSelectedStreet.Name = "btnSetTheSelectedStreet"
        Me.btnSetTheSelectedStreet.Size = New System.Drawing.Size(556, 60)
        Me.btnSetTheSelectedStreet.TabIndex = 7
        Me.btnSetTheSelectedStreet.Text = "Replace the Area from Internet with"
        Me.btnSetTheSelectedStreet.UseVisualStyleBackColor = False
        '
        'frmWebVerifyNewArea
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(600, 620)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnCreateNewStreet)
        Me.Controls.Add(Me.txtNewStreetName)
        Me.Controls.Add(Me.lblNewStreetName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWebVerifyNewArea"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Area from the Internet"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdArea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblNewStreetName As System.Windows.Forms.Label
    Friend WithEvents txtNewStreetName As System.Windows.Forms.TextBox
    Friend WithEvents btnCreateNewStreet As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents grdArea As System.Windows.Forms.DataGridView
    Friend WithEvents btnSetTheSelectedStreet As System.Windows.Forms.Button
End Class
