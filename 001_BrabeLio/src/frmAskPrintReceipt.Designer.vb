<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmAskPrintReceipt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAskPrintReceipt))
        Me.btnReturnPrint = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnReturnPrint
        '
        Me.btnReturnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReturnPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReturnPrint.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnReturnPrint.Location = New System.Drawing.Point(12, 12)
        Me.btnReturnPrint.Name = "btnReturnPrint"
        Me.btnReturnPrint.Size = New System.Drawing.Size(273, 125)
        Me.btnReturnPrint.TabIndex = 8
        Me.btnReturnPrint.Text = "Εκτύπωση Απόδειξης"
        Me.btnReturnPrint.UseVisualStyleBackColor = False
        '
        'frmAskPrintReceipt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(297, 149)
        Me.Controls.Add(Me.btnReturnPrint)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAskPrintReceipt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ask Print Receipt"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnReturnPrint As Button
End Class
