<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmFloatKeyboard
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFloatKeyboard))
        Me.btn_comma = New System.Windows.Forms.Button()
        Me.btn_BackSpace = New System.Windows.Forms.Button()
        Me.btn_0 = New System.Windows.Forms.Button()
        Me.btn_9 = New System.Windows.Forms.Button()
        Me.btn_6 = New System.Windows.Forms.Button()
        Me.btn_3 = New System.Windows.Forms.Button()
        Me.btn_8 = New System.Windows.Forms.Button()
        Me.btn_5 = New System.Windows.Forms.Button()
        Me.btn_2 = New System.Windows.Forms.Button()
        Me.btn_7 = New System.Windows.Forms.Button()
        Me.btn_4 = New System.Windows.Forms.Button()
        Me.btn_1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btn_comma
        '
        Me.btn_comma.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_comma.Location = New System.Drawing.Point(140, 224)
        Me.btn_comma.Name = "btn_comma"
        Me.btn_comma.Size = New System.Drawing.Size(36, 50)
        Me.btn_comma.TabIndex = 36
        Me.btn_comma.Text = ","
        Me.btn_comma.UseVisualStyleBackColor = True
        '
        'btn_BackSpace
        '
        Me.btn_BackSpace.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_BackSpace.Image = CType(resources.GetObject("btn_BackSpace.Image"), System.Drawing.Image)
        Me.btn_BackSpace.Location = New System.Drawing.Point(62, 28)
        Me.btn_BackSpace.Name = "btn_BackSpace"
        Me.btn_BackSpace.Size = New System.Drawing.Size(114, 30)
        Me.btn_BackSpace.TabIndex = 35
        Me.btn_BackSpace.UseVisualStyleBackColor = True
        '
        'btn_0
        '
        Me.btn_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_0.Location = New System.Drawing.Point(57, 224)
        Me.btn_0.Name = "btn_0"
        Me.btn_0.Size = New System.Drawing.Size(76, 50)
        Me.btn_0.TabIndex = 34
        Me.btn_0.Text = "0"
        Me.btn_0.UseVisualStyleBackColor = True
        '
        'btn_9
        '
        Me.btn_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_9.Location = New System.Drawing.Point(140, 170)
        Me.btn_9.Name = "btn_9"
        Me.btn_9.Size = New System.Drawing.Size(36, 50)
        Me.btn_9.TabIndex = 39
        Me.btn_9.Text = "9"
        Me.btn_9.UseVisualStyleBackColor = True
        '
        'btn_6
        '
        Me.btn_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_6.Location = New System.Drawing.Point(140, 114)
        Me.btn_6.Name = "btn_6"
        Me.btn_6.Size = New System.Drawing.Size(36, 50)
        Me.btn_6.TabIndex = 38
        Me.btn_6.Text = "6"
        Me.btn_6.UseVisualStyleBackColor = True
        '
        'btn_3
        '
        Me.btn_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_3.Location = New System.Drawing.Point(140, 58)
        Me.btn_3.Name = "btn_3"
        Me.btn_3.Size = New System.Drawing.Size(36, 50)
        Me.btn_3.TabIndex = 37
        Me.btn_3.Text = "3"
        Me.btn_3.UseVisualStyleBackColor = True
        '
        'btn_8
        '
        Me.btn_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_8.Location = New System.Drawing.Point(97, 170)
        Me.btn_8.Name = "btn_8"
        Me.btn_8.Size = New System.Drawing.Size(36, 50)
        Me.btn_8.TabIndex = 30
        Me.btn_8.Text = "8"
        Me.btn_8.UseVisualStyleBackColor = True
        '
        'btn_5
        '
        Me.btn_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_5.Location = New System.Drawing.Point(97, 114)
        Me.btn_5.Name = "btn_5"
        Me.btn_5.Size = New System.Drawing.Size(36, 50)
        Me.btn_5.TabIndex = 29
        Me.btn_5.Text = "5"
        Me.btn_5.UseVisualStyleBackColor = True
        '
        'btn_2
        '
        Me.btn_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_2.Location = New System.Drawing.Point(97, 58)
        Me.btn_2.Name = "btn_2"
        Me.btn_2.Size = New System.Drawing.Size(36, 50)
        Me.btn_2.TabIndex = 28
        Me.btn_2.Text = "2"
        Me.btn_2.UseVisualStyleBackColor = True
        '
        'btn_7
        '
        Me.btn_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_7.Location = New System.Drawing.Point(57, 170)
        Me.btn_7.Name = "btn_7"
        Me.btn_7.Size = New System.Drawing.Size(36, 50)
        Me.btn_7.TabIndex = 33
        Me.btn_7.Text = "7"
        Me.btn_7.UseVisualStyleBackColor = True
        '
        'btn_4
        '
        Me.btn_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_4.Location = New System.Drawing.Point(57, 114)
        Me.btn_4.Name = "btn_4"
        Me.btn_4.Size = New System.Drawing.Size(36, 50)
        Me.btn_4.TabIndex = 32
        Me.btn_4.Text = "4"
        Me.btn_4.UseVisualStyleBackColor = True
        '
        'btn_1
        '
        Me.btn_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btn_1.Location = New System.Drawing.Point(57, 58)
        Me.btn_1.Name = "btn_1"
        Me.btn_1.Size = New System.Drawing.Size(36, 50)
        Me.btn_1.TabIndex = 31
        Me.btn_1.Text = "1"
        Me.btn_1.UseVisualStyleBackColor = True
        '
        'frmFloatKeyboard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(243, 295)
        Me.Controls.Add(Me.btn_comma)
        Me.Controls.Add(Me.btn_BackSpace)
        Me.Controls.Add(Me.btn_0)
        Me.Controls.Add(Me.btn_9)
        Me.Controls.Add(Me.btn_6)
        Me.Controls.Add(Me.btn_3)
        Me.Controls.Add(Me.btn_8)
        Me.Controls.Add(Me.btn_5)
        Me.Controls.Add(Me.btn_2)
        Me.Controls.Add(Me.btn_7)
        Me.Controls.Add(Me.btn_4)
        Me.Controls.Add(Me.btn_1)
        Me.Name = "frmFloatKeyboard"
        Me.Text = "frmFloatKeyboard"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_comma As Button
    Friend WithEvents btn_BackSpace As Button
    Friend WithEvents btn_0 As Button
    Friend WithEvents btn_9 As Button
    Friend WithEvents btn_6 As Button
    Friend WithEvents btn_3 As Button
    Friend WithEvents btn_8 As Button
    Friend WithEvents btn_5 As Button
    Friend WithEvents btn_2 As Button
    Friend WithEvents btn_7 As Button
    Friend WithEvents btn_4 As Button
    Friend WithEvents btn_1 As Button
End Class
