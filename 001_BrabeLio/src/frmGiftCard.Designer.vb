<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGiftCard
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
        Dim Resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGiftCard))
        Me.txtGiftCardOnePointEveryX = New System.Windows.Forms.NumericUpDown
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtGiftCardOnePointWorth = New System.Windows.Forms.NumericUpDown
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.txtGiftCardOnePointEveryX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGiftCardOnePointWorth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtGiftCardOnePointEveryX
        '
        Me.txtGiftCardOnePointEveryX.BackColor = System.Drawing.Color.White
        Me.txtGiftCardOnePointEveryX.DecimalPlaces = 2
        Me.txtGiftCardOnePointEveryX.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtGiftCardOnePointEveryX.ForeColor = System.Drawing.Color.Black
        Me.txtGiftCardOnePointEveryX.Location = New System.Drawing.Point(332, 9)
        Me.txtGiftCardOnePointEveryX.Name = "txtGiftCardOnePointEveryX"
        Me.txtGiftCardOnePointEveryX.Size = New System.Drawing.Size(108, 31)
        Me.txtGiftCardOnePointEveryX.TabIndex = 5
        '
        'Label37
        '
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(12, 9)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(314, 31)
        Me.Label37.TabIndex = 4
        Me.Label37.Text = "Get One Point Every"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(314, 31)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "One Point Worth"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGiftCardOnePointWorth
        '
        Me.txtGiftCardOnePointWorth.BackColor = System.Drawing.Color.White
        Me.txtGiftCardOnePointWorth.DecimalPlaces = 2
        Me.txtGiftCardOnePointWorth.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtGiftCardOnePointWorth.ForeColor = System.Drawing.Color.Black
        Me.txtGiftCardOnePointWorth.Location = New System.Drawing.Point(332, 46)
        Me.txtGiftCardOnePointWorth.Name = "txtGiftCardOnePointWorth"
        Me.txtGiftCardOnePointWorth.Size = New System.Drawing.Size(108, 31)
        Me.txtGiftCardOnePointWorth.TabIndex = 5
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(282, 405)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(206, 45)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmGiftCard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(500, 462)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.txtGiftCardOnePointWorth)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtGiftCardOnePointEveryX)
        Me.Controls.Add(Me.Label37)
        Me.Icon = CType(Resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmGiftCard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Gift Card"
        CType(Me.txtGiftCardOnePointEveryX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGiftCardOnePointWorth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtGiftCardOnePointEveryX As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtGiftCardOnePointWorth As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
