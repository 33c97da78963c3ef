<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPaymentConsole
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        '
        'btnCash
        '
        Me.btnCash = New System.Windows.Forms.Button()
        '
        'btnCrediCard
        '
        Me.btnCrediCard = New System.Windows.Forms.Button()
        '
        'btnDebitCard
        '
        Me.btnDebitCard = New System.Windows.Forms.Button()
        '
        'btnCheck
        '
        Me.btnCheck = New System.Windows.Forms.Button()
        '
        'btnGiftCard
        '
        Me.btnGiftCard = New System.Windows.Forms.Button()
        '
        'btnCancel
        '
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnCash
        '
        Me.btnCash.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCash.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCash.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCash.Location = New System.Drawing.Point(3, 14)
        Me.btnCash.Name = "btnCash"
        Me.btnCash.Size = New System.Drawing.Size(688, 85)
        Me.btnCash.TabIndex = 10
        Me.btnCash.Text = "CASH"
        Me.btnCash.UseVisualStyleBackColor = False
        '
        'btnCrediCard
        '
        Me.btnCrediCard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCrediCard.BackColor = System.Drawing.SystemColors.Info
        Me.btnCrediCard.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCrediCard.Location = New System.Drawing.Point(6, 105)
        Me.btnCrediCard.Name = "btnCrediCard"
        Me.btnCrediCard.Size = New System.Drawing.Size(688, 85)
        Me.btnCrediCard.TabIndex = 10
        Me.btnCrediCard.Text = "CREDIT CARD"
        Me.btnCrediCard.UseVisualStyleBackColor = False
        '
        'btnDebitCard
        '
        Me.btnDebitCard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnDebitCard.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnDebitCard.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnDebitCard.Location = New System.Drawing.Point(3, 196)
        Me.btnDebitCard.Name = "btnDebitCard"
        Me.btnDebitCard.Size = New System.Drawing.Size(688, 85)
        Me.btnDebitCard.TabIndex = 10
        Me.btnDebitCard.Text = "DERBIT CARD"
        Me.btnDebitCard.UseVisualStyleBackColor = False
        '
        'btnCheck
        '
        Me.btnCheck.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCheck.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCheck.Location = New System.Drawing.Point(6, 287)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(688, 85)
        Me.btnCheck.TabIndex = 10
        Me.btnCheck.Text = "CHECK"
        Me.btnCheck.UseVisualStyleBackColor = False
        '
        'btnGiftCard
        '
        Me.btnGiftCard.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGiftCard.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnGiftCard.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnGiftCard.Location = New System.Drawing.Point(6, 378)
        Me.btnGiftCard.Name = "btnGiftCard"
        Me.btnGiftCard.Size = New System.Drawing.Size(688, 85)
        Me.btnGiftCard.TabIndex = 10
        Me.btnGiftCard.Text = "GIFT CARD"
        Me.btnGiftCard.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(3, 472)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(688, 42)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "CANCEL"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'ucPaymentConsole
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnGiftCard)
        Me.Controls.Add(Me.btnCheck)
        Me.Controls.Add(Me.btnDebitCard)
        Me.Controls.Add(Me.btnCrediCard)
        Me.Controls.Add(Me.btnCash)
        Me.Name = "ucPaymentConsole"
        Me.Size = New System.Drawing.Size(694, 517)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnCash As Button
    Friend WithEvents btnCrediCard As Button
    Friend WithEvents btnDebitCard As Button
    Friend WithEvents btnCheck As Button
    Friend WithEvents btnGiftCard As Button
    Friend WithEvents btnCancel As Button
End Class
