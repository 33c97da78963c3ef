<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDB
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDB))
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnMaterial = New System.Windows.Forms.Button()
        Me.btnMetric = New System.Windows.Forms.Button()
        Me.btnVariation = New System.Windows.Forms.Button()
        Me.btnDeliveryFee = New System.Windows.Forms.Button()
        Me.btnStreet = New System.Windows.Forms.Button()
        Me.btnArea = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(436, 350)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(106, 62)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnMaterial
        '
        Me.btnMaterial.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaterial.Location = New System.Drawing.Point(12, 12)
        Me.btnMaterial.Name = "btnMaterial"
        Me.btnMaterial.Size = New System.Drawing.Size(106, 62)
        Me.btnMaterial.TabIndex = 5
        Me.btnMaterial.Text = "Material"
        Me.btnMaterial.UseVisualStyleBackColor = True
        '
        'btnMetric
        '
        Me.btnMetric.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMetric.Location = New System.Drawing.Point(12, 80)
        Me.btnMetric.Name = "btnMetric"
        Me.btnMetric.Size = New System.Drawing.Size(106, 62)
        Me.btnMetric.TabIndex = 5
        Me.btnMetric.Text = "Metric"
        Me.btnMetric.UseVisualStyleBackColor = True
        '
        'btnVariation
        '
        Me.btnVariation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVariation.Location = New System.Drawing.Point(12, 148)
        Me.btnVariation.Name = "btnVariation"
        Me.btnVariation.Size = New System.Drawing.Size(106, 62)
        Me.btnVariation.TabIndex = 5
        Me.btnVariation.Text = "Variations"
        Me.btnVariation.UseVisualStyleBackColor = True
        '
        'btnDeliveryFee
        '
        Me.btnDeliveryFee.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeliveryFee.Location = New System.Drawing.Point(12, 216)
        Me.btnDeliveryFee.Name = "btnDeliveryFee"
        Me.btnDeliveryFee.Size = New System.Drawing.Size(106, 62)
        Me.btnDeliveryFee.TabIndex = 5
        Me.btnDeliveryFee.Text = "Delivery Fees"
        Me.btnDeliveryFee.UseVisualStyleBackColor = True
        '
        'btnStreet
        '
        Me.btnStreet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStreet.Location = New System.Drawing.Point(184, 12)
        Me.btnStreet.Name = "btnStreet"
        Me.btnStreet.Size = New System.Drawing.Size(106, 62)
        Me.btnStreet.TabIndex = 5
        Me.btnStreet.Text = "Streets"
        Me.btnStreet.UseVisualStyleBackColor = True
        '
        'btnArea
        '
        Me.btnArea.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnArea.Location = New System.Drawing.Point(184, 80)
        Me.btnArea.Name = "btnArea"
        Me.btnArea.Size = New System.Drawing.Size(106, 62)
        Me.btnArea.TabIndex = 5
        Me.btnArea.Text = "Areas"
        Me.btnArea.UseVisualStyleBackColor = True
        '
        'frmDB
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(554, 424)
        Me.Controls.Add(Me.btnArea)
        Me.Controls.Add(Me.btnStreet)
        Me.Controls.Add(Me.btnDeliveryFee)
        Me.Controls.Add(Me.btnVariation)
        Me.Controls.Add(Me.btnMetric)
        Me.Controls.Add(Me.btnMaterial)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDB"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DataBase Values"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnMaterial As System.Windows.Forms.Button
    Friend WithEvents btnMetric As System.Windows.Forms.Button
    Friend WithEvents btnVariation As System.Windows.Forms.Button
    Friend WithEvents btnDeliveryFee As System.Windows.Forms.Button
    Friend WithEvents btnStreet As System.Windows.Forms.Button
    Friend WithEvents btnArea As System.Windows.Forms.Button
End Class
