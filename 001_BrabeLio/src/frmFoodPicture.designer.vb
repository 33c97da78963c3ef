<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFoodPicture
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFoodPicture))
        Me.btnWebcam = New System.Windows.Forms.Button()
        Me.pnlImage = New System.Windows.Forms.Panel()
        Me.pbBox = New System.Windows.Forms.PictureBox()
        Me.scrlImage = New System.Windows.Forms.HScrollBar()
        Me.btnFileOpen = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnReturnSelected = New System.Windows.Forms.Button()
        Me.chkDistortSize = New System.Windows.Forms.CheckBox()
        Me.pnlImage.SuspendLayout()
        CType(Me.pbBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnWebcam
        '
        Me.btnWebcam.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnWebcam.Image = CType(resources.GetObject("btnWebcam.Image"), System.Drawing.Image)
        Me.btnWebcam.Location = New System.Drawing.Point(418, 107)
        Me.btnWebcam.Name = "btnWebcam"
        Me.btnWebcam.Size = New System.Drawing.Size(80, 79)
        Me.btnWebcam.TabIndex = 13
        Me.btnWebcam.UseVisualStyleBackColor = True
        Me.btnWebcam.Visible = False
        '
        'pnlImage
        '
        Me.pnlImage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlImage.Controls.Add(Me.pbBox)
        Me.pnlImage.Location = New System.Drawing.Point(12, 12)
        Me.pnlImage.Name = "pnlImage"
        Me.pnlImage.Size = New System.Drawing.Size(400, 350)
        Me.pnlImage.TabIndex = 14
        '
        'pbBox
        '
        Me.pbBox.Location = New System.Drawing.Point(11, 9)
        Me.pbBox.Name = "pbBox"
        Me.pbBox.Size = New System.Drawing.Size(382, 333)
        Me.pbBox.TabIndex = 0
        Me.pbBox.TabStop = False
        '
        'scrlImage
        '
        Me.scrlImage.Location = New System.Drawing.Point(12, 373)
        Me.scrlImage.Minimum = -100
        Me.scrlImage.Name = "scrlImage"
        Me.scrlImage.Size = New System.Drawing.Size(400, 36)
        Me.scrlImage.TabIndex = 15
        '
        'btnFileOpen
        '
        Me.btnFileOpen.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnFileOpen.Image = CType(resources.GetObject("btnFileOpen.Image"), System.Drawing.Image)
        Me.btnFileOpen.Location = New System.Drawing.Point(418, 12)
        Me.btnFileOpen.Name = "btnFileOpen"
        Me.btnFileOpen.Size = New System.Drawing.Size(80, 79)
        Me.btnFileOpen.TabIndex = 13
        Me.btnFileOpen.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(321, 418)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(177, 79)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnReturnSelected
        '
        Me.btnReturnSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReturnSelected.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReturnSelected.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnReturnSelected.Location = New System.Drawing.Point(12, 418)
        Me.btnReturnSelected.Name = "btnReturnSelected"
        Me.btnReturnSelected.Size = New System.Drawing.Size(269, 79)
        Me.btnReturnSelected.TabIndex = 16
        Me.btnReturnSelected.Text = "Return Image"
        Me.btnReturnSelected.UseVisualStyleBackColor = False
        '
        'chkDistortSize
        '
        Me.chkDistortSize.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkDistortSize.Image = CType(resources.GetObject("chkDistortSize.Image"), System.Drawing.Image)
        Me.chkDistortSize.Location = New System.Drawing.Point(418, 285)
        Me.chkDistortSize.Name = "chkDistortSize"
        Me.chkDistortSize.Size = New System.Drawing.Size(80, 80)
        Me.chkDistortSize.TabIndex = 18
        Me.chkDistortSize.UseVisualStyleBackColor = True
        '
        'frmFoodPicture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(507, 500)
        Me.Controls.Add(Me.chkDistortSize)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnReturnSelected)
        Me.Controls.Add(Me.scrlImage)
        Me.Controls.Add(Me.pnlImage)
        Me.Controls.Add(Me.btnFileOpen)
        Me.Controls.Add(Me.btnWebcam)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFoodPicture"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Picture"
        Me.pnlImage.ResumeLayout(False)
        CType(Me.pbBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnWebcam As System.Windows.Forms.Button
    Friend WithEvents pnlImage As System.Windows.Forms.Panel
    Friend WithEvents pbBox As System.Windows.Forms.PictureBox
    Friend WithEvents scrlImage As System.Windows.Forms.HScrollBar
    Friend WithEvents btnFileOpen As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnReturnSelected As System.Windows.Forms.Button
    Friend WithEvents chkDistortSize As System.Windows.Forms.CheckBox
End Class
