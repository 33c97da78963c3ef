<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebHeaderImages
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWebHeaderImages))
        Me.btnClose = New System.Windows.Forms.Button()
        Me.cmbImage = New System.Windows.Forms.ComboBox()
        Me.btnSetNewImage = New System.Windows.Forms.Button()
        Me.btnRemoveOldImage = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(157, 243)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(206, 50)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'cmbImage
        '
        Me.cmbImage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbImage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbImage.FormattingEnabled = True
        Me.cmbImage.Location = New System.Drawing.Point(12, 12)
        Me.cmbImage.Name = "cmbImage"
        Me.cmbImage.Size = New System.Drawing.Size(351, 39)
        Me.cmbImage.TabIndex = 2
        '
        'btnSetNewImage
        '
        Me.btnSetNewImage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetNewImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSetNewImage.Location = New System.Drawing.Point(12, 89)
        Me.btnSetNewImage.Name = "btnSetNewImage"
        Me.btnSetNewImage.Size = New System.Drawing.Size(351, 55)
        Me.btnSetNewImage.TabIndex = 3
        Me.btnSetNewImage.Text = "Set New Image"
        Me.btnSetNewImage.UseVisualStyleBackColor = True
        '
        'btnRemoveOldImage
        '
        Me.btnRemoveOldImage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveOldImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnRemoveOldImage.Location = New System.Drawing.Point(12, 150)
        Me.btnRemoveOldImage.Name = "btnRemoveOldImage"
        Me.btnRemoveOldImage.Size = New System.Drawing.Size(351, 55)
        Me.btnRemoveOldImage.TabIndex = 3
        Me.btnRemoveOldImage.Text = "Remove Image"
        Me.btnRemoveOldImage.UseVisualStyleBackColor = True
        '
        'frmWebHeaderImages
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(375, 305)
        Me.Controls.Add(Me.btnRemoveOldImage)
        Me.Controls.Add(Me.btnSetNewImage)
        Me.Controls.Add(Me.cmbImage)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmWebHeaderImages"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Web Header Images"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cmbImage As System.Windows.Forms.ComboBox
    Friend WithEvents btnSetNewImage As System.Windows.Forms.Button
    Friend WithEvents btnRemoveOldImage As System.Windows.Forms.Button
End Class
