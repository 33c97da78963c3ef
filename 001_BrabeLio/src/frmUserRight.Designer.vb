<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserRight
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
        Me.chkAllowSetupAccess = New System.Windows.Forms.CheckBox()
        Me.chkAllowProductAvailabilityAccess = New System.Windows.Forms.CheckBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.chkAllowRefundApprovals = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chkAllowSetupAccess
        '
        Me.chkAllowSetupAccess.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAllowSetupAccess.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkAllowSetupAccess.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkAllowSetupAccess.Location = New System.Drawing.Point(12, 12)
        Me.chkAllowSetupAccess.Name = "chkAllowSetupAccess"
        Me.chkAllowSetupAccess.Size = New System.Drawing.Size(480, 36)
        Me.chkAllowSetupAccess.TabIndex = 0
        Me.chkAllowSetupAccess.Text = "Allow Setup Access Enabled"
        Me.chkAllowSetupAccess.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAllowSetupAccess.UseVisualStyleBackColor = True
        '
        'chkAllowProductAvailabilityAccess
        '
        Me.chkAllowProductAvailabilityAccess.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAllowProductAvailabilityAccess.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkAllowProductAvailabilityAccess.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkAllowProductAvailabilityAccess.Location = New System.Drawing.Point(12, 54)
        Me.chkAllowProductAvailabilityAccess.Name = "chkAllowProductAvailabilityAccess"
        Me.chkAllowProductAvailabilityAccess.Size = New System.Drawing.Size(480, 36)
        Me.chkAllowProductAvailabilityAccess.TabIndex = 1
        Me.chkAllowProductAvailabilityAccess.Text = "Allow Product Availability Access Enabled"
        Me.chkAllowProductAvailabilityAccess.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAllowProductAvailabilityAccess.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Red
        Me.btnCancel.Location = New System.Drawing.Point(309, 202)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(183, 45)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Red
        Me.btnSave.Location = New System.Drawing.Point(8, 202)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(183, 45)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.Location = New System.Drawing.Point(8, 259)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(484, 59)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'chkAllowRefundApprovals
        '
        Me.chkAllowRefundApprovals.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAllowRefundApprovals.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkAllowRefundApprovals.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkAllowRefundApprovals.Location = New System.Drawing.Point(12, 96)
        Me.chkAllowRefundApprovals.Name = "chkAllowRefundApprovals"
        Me.chkAllowRefundApprovals.Size = New System.Drawing.Size(480, 36)
        Me.chkAllowRefundApprovals.TabIndex = 1
        Me.chkAllowRefundApprovals.Text = "Allow Refunds Approvals Enabled"
        Me.chkAllowRefundApprovals.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAllowRefundApprovals.UseVisualStyleBackColor = True
        '
        'frmUserRight
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(514, 354)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.chkAllowRefundApprovals)
        Me.Controls.Add(Me.chkAllowProductAvailabilityAccess)
        Me.Controls.Add(Me.chkAllowSetupAccess)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(520, 360)
        Me.Name = "frmUserRight"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "User Right"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents chkAllowSetupAccess As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowProductAvailabilityAccess As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chkAllowRefundApprovals As System.Windows.Forms.CheckBox

End Class
