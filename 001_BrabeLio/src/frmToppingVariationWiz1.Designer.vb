<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToppingVariationWiz1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToppingVariationWiz1))
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbChangePrice = New System.Windows.Forms.RadioButton()
        Me.rbFixToppings = New System.Windows.Forms.RadioButton()
        Me.cmbSelectedGroup = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cmbSelectedVariation = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnClearVariation = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(12, 9)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(607, 58)
        Me.lblMessage.TabIndex = 1
        Me.lblMessage.Text = "This wizard will help you change the values of the Toppings for a selected Food G" & _
    "roup"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbChangePrice)
        Me.GroupBox1.Controls.Add(Me.rbFixToppings)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 70)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(607, 91)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'rbChangePrice
        '
        Me.rbChangePrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.rbChangePrice.Location = New System.Drawing.Point(6, 52)
        Me.rbChangePrice.Name = "rbChangePrice"
        Me.rbChangePrice.Size = New System.Drawing.Size(595, 34)
        Me.rbChangePrice.TabIndex = 0
        Me.rbChangePrice.TabStop = True
        Me.rbChangePrice.Text = "Change Price for selected Toppings and Food Variations"
        Me.rbChangePrice.UseVisualStyleBackColor = True
        '
        'rbFixToppings
        '
        Me.rbFixToppings.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.rbFixToppings.Location = New System.Drawing.Point(6, 12)
        Me.rbFixToppings.Name = "rbFixToppings"
        Me.rbFixToppings.Size = New System.Drawing.Size(595, 34)
        Me.rbFixToppings.TabIndex = 0
        Me.rbFixToppings.TabStop = True
        Me.rbFixToppings.Text = "Fix Toppings without price for Food Variations"
        Me.rbFixToppings.UseVisualStyleBackColor = True
        '
        'cmbSelectedGroup
        '
        Me.cmbSelectedGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelectedGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbSelectedGroup.FormattingEnabled = True
        Me.cmbSelectedGroup.Location = New System.Drawing.Point(268, 189)
        Me.cmbSelectedGroup.Name = "cmbSelectedGroup"
        Me.cmbSelectedGroup.Size = New System.Drawing.Size(261, 33)
        Me.cmbSelectedGroup.TabIndex = 37
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(29, 190)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(233, 33)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Select Food Group"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Image = CType(resources.GetObject("btnNext.Image"), System.Drawing.Image)
        Me.btnNext.Location = New System.Drawing.Point(412, 356)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(101, 50)
        Me.btnNext.TabIndex = 38
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(535, 356)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 50)
        Me.btnCancel.TabIndex = 39
        '
        'cmbSelectedVariation
        '
        Me.cmbSelectedVariation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelectedVariation.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.cmbSelectedVariation.FormattingEnabled = True
        Me.cmbSelectedVariation.Location = New System.Drawing.Point(268, 228)
        Me.cmbSelectedVariation.Name = "cmbSelectedVariation"
        Me.cmbSelectedVariation.Size = New System.Drawing.Size(261, 33)
        Me.cmbSelectedVariation.TabIndex = 41
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(32, 229)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(230, 33)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Select Variation"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnClearVariation
        '
        Me.btnClearVariation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearVariation.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClearVariation.Image = CType(resources.GetObject("btnClearVariation.Image"), System.Drawing.Image)
        Me.btnClearVariation.Location = New System.Drawing.Point(535, 228)
        Me.btnClearVariation.Name = "btnClearVariation"
        Me.btnClearVariation.Size = New System.Drawing.Size(58, 33)
        Me.btnClearVariation.TabIndex = 42
        Me.btnClearVariation.UseVisualStyleBackColor = True
        '
        'frmToppingVariationWiz1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(640, 418)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnClearVariation)
        Me.Controls.Add(Me.cmbSelectedVariation)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.cmbSelectedGroup)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmToppingVariationWiz1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Topping Variation Wizard"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbChangePrice As System.Windows.Forms.RadioButton
    Friend WithEvents rbFixToppings As System.Windows.Forms.RadioButton
    Friend WithEvents cmbSelectedGroup As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cmbSelectedVariation As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnClearVariation As System.Windows.Forms.Button
End Class
