<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebFooterImage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWebFooterImage))
        Me.pbFoodPicture = New System.Windows.Forms.PictureBox()
        Me.btnDeleteFoodPicture = New System.Windows.Forms.Button()
        Me.btnPicture = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.pbFoodPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbFoodPicture
        '
        Me.pbFoodPicture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pbFoodPicture.Location = New System.Drawing.Point(12, 12)
        Me.pbFoodPicture.Name = "pbFoodPicture"
        Me.pbFoodPicture.Size = New System.Drawing.Size(400, 337)
        Me.pbFoodPicture.TabIndex = 16
        Me.pbFoodPicture.TabStop = False
        '
        'btnDeleteFoodPicture
        '
        Me.btnDeleteFoodPicture.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteFoodPicture.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDeleteFoodPicture.Image = CType(resources.GetObject("btnDeleteFoodPicture.Image"), System.Drawing.Image)
        Me.btnDeleteFoodPicture.Location = New System.Drawing.Point(418, 69)
        Me.btnDeleteFoodPicture.Name = "btnDeleteFoodPicture"
        Me.btnDeleteFoodPicture.Size = New System.Drawing.Size(151, 51)
        Me.btnDeleteFoodPicture.TabIndex = 15
        Me.btnDeleteFoodPicture.UseVisualStyleBackColor = True
        '
        'btnPicture
        '
        Me.btnPicture.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPicture.Font = New System.Drawing.Font("Arial Black", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnPicture.Image = CType(resources.GetObject("btnPicture.Image"), System.Drawing.Image)
        Me.btnPicture.Location = New System.Drawing.Point(418, 12)
        Me.btnPicture.Name = "btnPicture"
        Me.btnPicture.Size = New System.Drawing.Size(151, 51)
        Me.btnPicture.TabIndex = 14
        Me.btnPicture.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.Location = New System.Drawing.Point(418, 290)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(148, 59)
        Me.btnClose.TabIndex = 25
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmWebFooterImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(578, 361)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pbFoodPicture)
        Me.Controls.Add(Me.btnDeleteFoodPicture)
        Me.Controls.Add(Me.btnPicture)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(594, 399)
        Me.Name = "frmWebFooterImage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Footer Image"
        CType(Me.pbFoodPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pbFoodPicture As System.Windows.Forms.PictureBox
    Friend WithEvents btnDeleteFoodPicture As System.Windows.Forms.Button
    Friend WithEvents btnPicture As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
