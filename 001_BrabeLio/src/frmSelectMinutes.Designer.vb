<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectMinutes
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectMinutes))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtdMinutes = New System.Windows.Forms.NumericUpDown()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.btnAdd1 = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnDelete1 = New System.Windows.Forms.Button()
        Me.btnAdd5 = New System.Windows.Forms.Button()
        Me.btnDelete5 = New System.Windows.Forms.Button()
        Me.txtOrder = New System.Windows.Forms.TextBox()
        CType(Me.txtdMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 290)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 40)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Minutes"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtdMinutes
        '
        Me.txtdMinutes.BackColor = System.Drawing.Color.White
        Me.txtdMinutes.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtdMinutes.ForeColor = System.Drawing.Color.Black
        Me.txtdMinutes.InterceptArrowKeys = False
        Me.txtdMinutes.Location = New System.Drawing.Point(122, 290)
        Me.txtdMinutes.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.txtdMinutes.Name = "txtdMinutes"
        Me.txtdMinutes.Size = New System.Drawing.Size(83, 40)
        Me.txtdMinutes.TabIndex = 28
        '
        'Button5
        '
        Me.Button5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(17, 393)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(418, 71)
        Me.Button5.TabIndex = 29
        Me.Button5.UseVisualStyleBackColor = True
        '
        'btnAdd1
        '
        Me.btnAdd1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd1.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAdd1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd1.ImageIndex = 0
        Me.btnAdd1.ImageList = Me.ImageList1
        Me.btnAdd1.Location = New System.Drawing.Point(223, 255)
        Me.btnAdd1.Name = "btnAdd1"
        Me.btnAdd1.Size = New System.Drawing.Size(82, 55)
        Me.btnAdd1.TabIndex = 29
        Me.btnAdd1.Text = "1"
        Me.btnAdd1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAdd1.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "add2.ico")
        Me.ImageList1.Images.SetKeyName(1, "remove2.ico")
        '
        'btnDelete1
        '
        Me.btnDelete1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete1.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDelete1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete1.ImageIndex = 1
        Me.btnDelete1.ImageList = Me.ImageList1
        Me.btnDelete1.Location = New System.Drawing.Point(223, 316)
        Me.btnDelete1.Name = "btnDelete1"
        Me.btnDelete1.Size = New System.Drawing.Size(82, 55)
        Me.btnDelete1.TabIndex = 29
        Me.btnDelete1.Text = "1"
        Me.btnDelete1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDelete1.UseVisualStyleBackColor = True
        '
        'btnAdd5
        '
        Me.btnAdd5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd5.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAdd5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd5.ImageIndex = 0
        Me.btnAdd5.ImageList = Me.ImageList1
        Me.btnAdd5.Location = New System.Drawing.Point(311, 255)
        Me.btnAdd5.Name = "btnAdd5"
        Me.btnAdd5.Size = New System.Drawing.Size(82, 55)
        Me.btnAdd5.TabIndex = 29
        Me.btnAdd5.Text = "5"
        Me.btnAdd5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAdd5.UseVisualStyleBackColor = True
        '
        'btnDelete5
        '
        Me.btnDelete5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete5.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDelete5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete5.ImageIndex = 1
        Me.btnDelete5.ImageList = Me.ImageList1
        Me.btnDelete5.Location = New System.Drawing.Point(311, 316)
        Me.btnDelete5.Name = "btnDelete5"
        Me.btnDelete5.Size = New System.Drawing.Size(82, 55)
        Me.btnDelete5.TabIndex = 29
        Me.btnDelete5.Text = "5"
        Me.btnDelete5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDelete5.UseVisualStyleBackColor = True
        '
        'txtOrder
        '
        Me.txtOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtOrder.Location = New System.Drawing.Point(12, 12)
        Me.txtOrder.Multiline = True
        Me.txtOrder.Name = "txtOrder"
        Me.txtOrder.ReadOnly = True
        Me.txtOrder.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOrder.Size = New System.Drawing.Size(423, 237)
        Me.txtOrder.TabIndex = 30
        '
        'frmSelectMinutes
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(447, 469)
        Me.Controls.Add(Me.txtOrder)
        Me.Controls.Add(Me.btnDelete5)
        Me.Controls.Add(Me.btnAdd5)
        Me.Controls.Add(Me.btnDelete1)
        Me.Controls.Add(Me.btnAdd1)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.txtdMinutes)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSelectMinutes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Minutes"
        CType(Me.txtdMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtdMinutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents btnAdd1 As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnDelete1 As System.Windows.Forms.Button
    Friend WithEvents btnAdd5 As System.Windows.Forms.Button
    Friend WithEvents btnDelete5 As System.Windows.Forms.Button
    Friend WithEvents txtOrder As System.Windows.Forms.TextBox
End Class
