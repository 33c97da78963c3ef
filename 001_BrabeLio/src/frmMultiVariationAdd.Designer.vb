<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultiVariationAdd
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager((GetType(frmMultiVariationAdd)))
    Me.btnClose = New System.Windows.Forms.Button()
    Me.btnAdd = New System.Windows.Forms.Button()
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.txtdPrice = New System.Windows.Forms.NumericUpDown()
    Me.txtiPiece = New System.Windows.Forms.NumericUpDown()
    Me.txtdQty = New System.Windows.Forms.NumericUpDown()
    Me.lstVariationID = New System.Windows.Forms.ListBox()
    Me.lblPrice = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.chkDefault = New System.Windows.Forms.CheckBox()
    Me.GroupBox1.SuspendLayout()
    CType(Me.txtdPrice, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtiPiece, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.txtdQty, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'btnClose
    '
    Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
    Me.btnClose.Location = New System.Drawing.Point(436, 408)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(236, 69)
    Me.btnClose.TabIndex = 11
    Me.btnClose.Text = "Close"
    Me.btnClose.UseVisualStyleBackColor = True
    '
    'btnAdd
    '
    Me.btnAdd.Font = New System.Drawing.Font("Arial Black", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
    Me.btnAdd.ForeColor = System.Drawing.Color.Red
    Me.btnAdd.Location = New System.Drawing.Point(436, 12)
    Me.btnAdd.Name = "btnAdd"
    Me.btnAdd.Size = New System.Drawing.Size(236, 112)
    Me.btnAdd.TabIndex = 12
    Me.btnAdd.Text = "Add Variation To All Children"
    Me.btnAdd.UseVisualStyleBackColor = True
    '
    'GroupBox1
    '
    Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.GroupBox1.Controls.Add(Me.chkDefault)
    Me.GroupBox1.Controls.Add(Me.txtdPrice)
    Me.GroupBox1.Controls.Add(Me.txtiPiece)
    Me.GroupBox1.Controls.Add(Me.txtdQty)
    Me.GroupBox1.Controls.Add(Me.lstVariationID)
    Me.GroupBox1.Controls.Add(Me.lblPrice)
    Me.GroupBox1.Controls.Add(Me.Label1)
    Me.GroupBox1.Controls.Add(Me.Label4)
    Me.GroupBox1.Controls.Add(Me.Label3)
    Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
    Me.GroupBox1.Location = New System.Drawing.Point(12, 2)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(418, 475)
    Me.GroupBox1.TabIndex = 13
    Me.GroupBox1.TabStop = False
    '
    'txtdPrice
    '
    Me.txtdPrice.BackColor = System.Drawing.Color.White
    Me.txtdPrice.DecimalPlaces = 2
    Me.txtdPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
    Me.txtdPrice.ForeColor = System.Drawing.Color.Black
    Me.txtdPrice.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
    Me.txtdPrice.Location = New System.Drawing.Point(265, 36)
    Me.txtdPrice.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
    Me.txtdPrice.Minimum = New Decimal(New Integer() {9999999, 0, 0, -2147483648})
    Me.txtdPrice.Name = "txtdPrice"
    Me.txtdPrice.Size = New System.Drawing.Size(143, 40)
    Me.txtdPrice.TabIndex = 5
    '
    'txtiPiece
    '
    Me.txtiPiece.BackColor = System.Drawing.Color.White
    Me.txtiPiece.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
    Me.txtiPiece.ForeColor = System.Drawing.Color.Black
    Me.txtiPiece.Location = New System.Drawing.Point(265, 166)
    Me.txtiPiece.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
    Me.txtiPiece.Name = "txtiPiece"
    Me.txtiPiece.Size = New System.Drawing.Size(143, 40)
    Me.txtiPiece.TabIndex = 5
    '
    'txtdQty
    '
    Me.txtdQty.BackColor = System.Drawing.Color.White
    Me.txtdQty.DecimalPlaces = 2
    Me.txtdQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
    Me.txtdQty.ForeColor = System.Drawing.Color.Black
    Me.txtdQty.Location = New System.Drawing.Point(265, 101)
    Me.txtdQty.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
    Me.txtdQty.Minimum = New Decimal(New Integer() {9999999, 0, 0, -2147483648})
    Me.txtdQty.Name = "txtdQty"
    Me.txtdQty.Size = New System.Drawing.Size(143, 40)
    Me.txtdQty.TabIndex = 5
    '
    'lstVariationID
    '
    Me.lstVariationID.BackColor = System.Drawing.Color.White
    Me.lstVariationID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
    Me.lstVariationID.FormattingEnabled = True
    Me.lstVariationID.ItemHeight = 20
    Me.lstVariationID.Location = New System.Drawing.Point(6, 78)
    Me.lstVariationID.Name = "lstVariationID"
    Me.lstVariationID.Size = New System.Drawing.Size(234, 384)
    Me.lstVariationID.TabIndex = 3
    '
    'lblPrice
    '
    Me.lblPrice.AutoSize = True
    Me.lblPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
    Me.lblPrice.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.lblPrice.Location = New System.Drawing.Point(261, 14)
    Me.lblPrice.Name = "lblPrice"
    Me.lblPrice.Size = New System.Drawing.Size(49, 20)
    Me.lblPrice.TabIndex = 4
    Me.lblPrice.Text = "Price"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
    Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.Label1.Location = New System.Drawing.Point(261, 144)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(62, 20)
    Me.Label1.TabIndex = 4
    Me.Label1.Text = "Pieces"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
    Me.Label4.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.Label4.Location = New System.Drawing.Point(261, 79)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(76, 20)
    Me.Label4.TabIndex = 4
    Me.Label4.Text = "Quantity"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
    Me.Label3.ForeColor = System.Drawing.SystemColors.HotTrack
    Me.Label3.Location = New System.Drawing.Point(6, 16)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(81, 20)
    Me.Label3.TabIndex = 2
    Me.Label3.Text = "Variation"
    '
    'chkDefault
    '
    Me.chkDefault.AutoSize = True
    Me.chkDefault.Checked = True
    Me.chkDefault.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
    Me.chkDefault.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkDefault.Location = New System.Drawing.Point(10, 48)
    Me.chkDefault.Name = "chkDefault"
    Me.chkDefault.Size = New System.Drawing.Size(87, 24)
    Me.chkDefault.TabIndex = 13
    Me.chkDefault.Text = "Default"
    Me.chkDefault.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.chkDefault.UseVisualStyleBackColor = True
    '
    'frmMultiVariationAdd
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.ClientSize = New System.Drawing.Size(684, 481)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.btnAdd)
    Me.Controls.Add(Me.btnClose)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "frmMultiVariationAdd"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Add Variations"
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    CType(Me.txtdPrice, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtiPiece, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.txtdQty, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtdPrice As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtiPiece As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtdQty As System.Windows.Forms.NumericUpDown
    Friend WithEvents lstVariationID As System.Windows.Forms.ListBox
    Friend WithEvents lblPrice As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkDefault As System.Windows.Forms.CheckBox

End Class
