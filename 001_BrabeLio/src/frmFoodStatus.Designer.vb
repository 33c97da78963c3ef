<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFoodStatus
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFoodStatus))
        Me.chkIsAvailable = New System.Windows.Forms.CheckBox
        Me.chkIsForWeb = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'chkIsAvailable
        '
        Me.chkIsAvailable.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsAvailable.Checked = True
        Me.chkIsAvailable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIsAvailable.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkIsAvailable.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkIsAvailable.Location = New System.Drawing.Point(12, 12)
        Me.chkIsAvailable.Name = "chkIsAvailable"
        Me.chkIsAvailable.Size = New System.Drawing.Size(180, 36)
        Me.chkIsAvailable.TabIndex = 16
        Me.chkIsAvailable.Text = "Is Available"
        Me.chkIsAvailable.UseVisualStyleBackColor = True
        '
        'chkIsForWeb
        '
        Me.chkIsForWeb.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIsForWeb.Checked = True
        Me.chkIsForWeb.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIsForWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkIsForWeb.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkIsForWeb.Location = New System.Drawing.Point(12, 59)
        Me.chkIsForWeb.Name = "chkIsForWeb"
        Me.chkIsForWeb.Size = New System.Drawing.Size(180, 36)
        Me.chkIsForWeb.TabIndex = 15
        Me.chkIsForWeb.Text = "Is for web"
        Me.chkIsForWeb.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Red
        Me.btnCancel.Location = New System.Drawing.Point(230, 126)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(130, 41)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Red
        Me.btnSave.Location = New System.Drawing.Point(12, 127)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(130, 41)
        Me.btnSave.TabIndex = 17
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'frmFoodStatus
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        ' Set before the client size: Mono keeps the window's size when the border style changes,
        ' and the client would lose the caption's height.
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.ClientSize = New System.Drawing.Size(372, 179)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.chkIsAvailable)
        Me.Controls.Add(Me.chkIsForWeb)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmFoodStatus"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Food Status"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkIsAvailable As System.Windows.Forms.CheckBox
    Friend WithEvents chkIsForWeb As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
End Class
