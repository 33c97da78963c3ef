<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectMaterialMultiColumn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectMaterialMultiColumn))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnReturnSelected = New System.Windows.Forms.Button()
        Me.lblMSG = New System.Windows.Forms.Label()
        Me.btnSmaller = New System.Windows.Forms.Button()
        Me.btnBigger = New System.Windows.Forms.Button()
        Me.UcMaterialList1 = New BrabeLio.ucMaterialListMultiColumn()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(301, 582)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(112, 55)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnReturnSelected
        '
        Me.btnReturnSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReturnSelected.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReturnSelected.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnReturnSelected.Location = New System.Drawing.Point(6, 582)
        Me.btnReturnSelected.Name = "btnReturnSelected"
        Me.btnReturnSelected.Size = New System.Drawing.Size(182, 55)
        Me.btnReturnSelected.TabIndex = 5
        Me.btnReturnSelected.Text = "Return Selected"
        Me.btnReturnSelected.UseVisualStyleBackColor = False
        '
        'lblMSG
        '
        Me.lblMSG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMSG.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblMSG.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblMSG.Location = New System.Drawing.Point(6, 4)
        Me.lblMSG.Name = "lblMSG"
        Me.lblMSG.Size = New System.Drawing.Size(342, 52)
        Me.lblMSG.TabIndex = 11
        Me.lblMSG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSmaller
        '
        Me.btnSmaller.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSmaller.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnSmaller.Image = CType(resources.GetObject("btnSmaller.Image"), System.Drawing.Image)
        Me.btnSmaller.Location = New System.Drawing.Point(247, 604)
        Me.btnSmaller.Name = "btnSmaller"
        Me.btnSmaller.Size = New System.Drawing.Size(48, 33)
        Me.btnSmaller.TabIndex = 6
        Me.btnSmaller.UseVisualStyleBackColor = True
        '
        'btnBigger
        '
        Me.btnBigger.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBigger.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnBigger.Image = CType(resources.GetObject("btnBigger.Image"), System.Drawing.Image)
        Me.btnBigger.Location = New System.Drawing.Point(194, 604)
        Me.btnBigger.Name = "btnBigger"
        Me.btnBigger.Size = New System.Drawing.Size(48, 33)
        Me.btnBigger.TabIndex = 6
        Me.btnBigger.UseVisualStyleBackColor = True
        '
        'UcMaterialList1
        '
        Me.UcMaterialList1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UcMaterialList1.Location = New System.Drawing.Point(6, 58)
        Me.UcMaterialList1.Name = "UcMaterialList1"
        Me.UcMaterialList1.Size = New System.Drawing.Size(407, 522)
        Me.UcMaterialList1.TabIndex = 4
        '
        'frmSelectMaterialMultiColumn
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(420, 636)
        Me.Controls.Add(Me.lblMSG)
        Me.Controls.Add(Me.btnBigger)
        Me.Controls.Add(Me.btnSmaller)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnReturnSelected)
        Me.Controls.Add(Me.UcMaterialList1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(430, 668)
        Me.Name = "frmSelectMaterialMultiColumn"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Material"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnReturnSelected As System.Windows.Forms.Button
    Friend WithEvents UcMaterialList1 As BrabeLio.ucMaterialListMultiColumn
    Friend WithEvents lblMSG As System.Windows.Forms.Label
    Friend WithEvents btnSmaller As System.Windows.Forms.Button
    Friend WithEvents btnBigger As System.Windows.Forms.Button
End Class
