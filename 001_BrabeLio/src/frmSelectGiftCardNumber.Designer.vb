<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectGiftCardNumber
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnReturnSelected = New System.Windows.Forms.Button()
        Me.lblControl = New System.Windows.Forms.Label()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(261, 61)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(140, 54)
        Me.btnCancel.TabIndex = 14
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnReturnSelected
        '
        Me.btnReturnSelected.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReturnSelected.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnReturnSelected.Location = New System.Drawing.Point(12, 61)
        Me.btnReturnSelected.Name = "btnReturnSelected"
        Me.btnReturnSelected.Size = New System.Drawing.Size(197, 54)
        Me.btnReturnSelected.TabIndex = 13
        Me.btnReturnSelected.Text = "Return Selected"
        Me.btnReturnSelected.UseVisualStyleBackColor = False
        '
        'lblControl
        '
        Me.lblControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblControl.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblControl.Location = New System.Drawing.Point(12, 9)
        Me.lblControl.Name = "lblControl"
        Me.lblControl.Size = New System.Drawing.Size(197, 40)
        Me.lblControl.TabIndex = 11
        Me.lblControl.Text = "Gift Card Number"
        Me.lblControl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDescr
        '
        Me.txtDescr.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtDescr.Location = New System.Drawing.Point(215, 13)
        Me.txtDescr.MaxLength = 100
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.Size = New System.Drawing.Size(186, 29)
        Me.txtDescr.TabIndex = 15
        '
        'frmSelectGiftCardNumber
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(413, 127)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtDescr)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnReturnSelected)
        Me.Controls.Add(Me.lblControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "frmSelectGiftCardNumber"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Gift Card Number"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnReturnSelected As System.Windows.Forms.Button
    Friend WithEvents lblControl As System.Windows.Forms.Label
    Friend WithEvents txtDescr As System.Windows.Forms.TextBox
End Class
