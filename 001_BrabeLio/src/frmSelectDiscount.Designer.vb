<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectDiscount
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
        Me.btnDiscount = New System.Windows.Forms.Button()
        Me.btnNoDiscount = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnDiscount
        '
        Me.btnDiscount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDiscount.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDiscount.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDiscount.Location = New System.Drawing.Point(12, 12)
        Me.btnDiscount.Name = "btnDiscount"
        Me.btnDiscount.Size = New System.Drawing.Size(211, 190)
        Me.btnDiscount.TabIndex = 0
        Me.btnDiscount.Text = "DISCOUNT"
        Me.btnDiscount.UseVisualStyleBackColor = False
        '
        'btnNoDiscount
        '
        Me.btnNoDiscount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNoDiscount.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnNoDiscount.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNoDiscount.Location = New System.Drawing.Point(231, 12)
        Me.btnNoDiscount.Name = "btnNoDiscount"
        Me.btnNoDiscount.Size = New System.Drawing.Size(211, 190)
        Me.btnNoDiscount.TabIndex = 1
        Me.btnNoDiscount.Text = "NO DISCOUNT"
        Me.btnNoDiscount.UseVisualStyleBackColor = False
        '
        'frmSelectDiscount
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(454, 214)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnNoDiscount)
        Me.Controls.Add(Me.btnDiscount)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmSelectDiscount"
        Me.Text = "Select Discount"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnDiscount As System.Windows.Forms.Button
    Friend WithEvents btnNoDiscount As System.Windows.Forms.Button
End Class
