<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectOrderDay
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
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectOrderDay))
      Me.btnReturnSelected = New System.Windows.Forms.Button()
      Me.btnCancel = New System.Windows.Forms.Button()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
      Me.SuspendLayout()
      '
      'btnReturnSelected
      '
      Me.btnReturnSelected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnReturnSelected.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
      Me.btnReturnSelected.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
      Me.btnReturnSelected.Location = New System.Drawing.Point(12, 110)
      Me.btnReturnSelected.Name = "btnReturnSelected"
      Me.btnReturnSelected.Size = New System.Drawing.Size(210, 85)
      Me.btnReturnSelected.TabIndex = 22
      Me.btnReturnSelected.Text = "Return the Selected Day"
      Me.btnReturnSelected.UseVisualStyleBackColor = False
      '
      'btnCancel
      '
      Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
      Me.btnCancel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
      Me.btnCancel.Location = New System.Drawing.Point(350, 110)
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.Size = New System.Drawing.Size(136, 85)
      Me.btnCancel.TabIndex = 21
      Me.btnCancel.Text = "Cancel"
      Me.btnCancel.UseVisualStyleBackColor = False
      '
      'Label1
      '
      Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
      Me.Label1.Location = New System.Drawing.Point(7, 29)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(107, 37)
      Me.Label1.TabIndex = 23
      Me.Label1.Text = "Day"
      Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
      '
      'DateTimePicker1
      '
      Me.DateTimePicker1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
      Me.DateTimePicker1.Location = New System.Drawing.Point(120, 35)
      Me.DateTimePicker1.Name = "DateTimePicker1"
      Me.DateTimePicker1.Size = New System.Drawing.Size(360, 31)
      Me.DateTimePicker1.TabIndex = 24
      '
      'frmSelectOrderDay
      '
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
      Me.ClientSize = New System.Drawing.Size(492, 206)
      Me.Controls.Add(Me.DateTimePicker1)
      Me.Controls.Add(Me.Label1)
      Me.Controls.Add(Me.btnReturnSelected)
      Me.Controls.Add(Me.btnCancel)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.Name = "frmSelectOrderDay"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
      Me.Text = "Select Order Day"
      Me.ResumeLayout(False)

   End Sub
   Friend WithEvents btnReturnSelected As System.Windows.Forms.Button
   Friend WithEvents btnCancel As System.Windows.Forms.Button
   Friend WithEvents Label1 As System.Windows.Forms.Label
   Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker

End Class
