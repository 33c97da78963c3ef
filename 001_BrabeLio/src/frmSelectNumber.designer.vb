<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectNumber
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectNumber))
        Me.lblMSG = New System.Windows.Forms.Label()
        Me.btnReturnSelected = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grdFood = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFoodNo = New System.Windows.Forms.TextBox()
        Me.btn9 = New System.Windows.Forms.Button()
        Me.btnB01 = New System.Windows.Forms.Button()
        Me.btn0 = New System.Windows.Forms.Button()
        Me.btn8 = New System.Windows.Forms.Button()
        Me.btn6 = New System.Windows.Forms.Button()
        Me.btn5 = New System.Windows.Forms.Button()
        Me.btn7 = New System.Windows.Forms.Button()
        Me.btn3 = New System.Windows.Forms.Button()
        Me.btn4 = New System.Windows.Forms.Button()
        Me.btn2 = New System.Windows.Forms.Button()
        Me.btn1 = New System.Windows.Forms.Button()
        Me.btnB02 = New System.Windows.Forms.Button()
        Me.btnB03 = New System.Windows.Forms.Button()
        Me.btnB04 = New System.Windows.Forms.Button()
        Me.btnB05 = New System.Windows.Forms.Button()
        Me.btnB06 = New System.Windows.Forms.Button()
        Me.btnB07 = New System.Windows.Forms.Button()
        Me.btnB08 = New System.Windows.Forms.Button()
        Me.btnB09 = New System.Windows.Forms.Button()
        Me.btnB10 = New System.Windows.Forms.Button()
        Me.btnB11 = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        CType(Me.grdFood, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMSG
        '
        Me.lblMSG.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMSG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMSG.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.lblMSG.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblMSG.Location = New System.Drawing.Point(1, 0)
        Me.lblMSG.Name = "lblMSG"
        Me.lblMSG.Size = New System.Drawing.Size(843, 46)
        Me.lblMSG.TabIndex = 0
        Me.lblMSG.Text = "Select One Item From The List"
        Me.lblMSG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnReturnSelected
        '
        Me.btnReturnSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReturnSelected.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnReturnSelected.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnReturnSelected.Location = New System.Drawing.Point(240, 495)
        Me.btnReturnSelected.Name = "btnReturnSelected"
        Me.btnReturnSelected.Size = New System.Drawing.Size(275, 79)
        Me.btnReturnSelected.TabIndex = 4
        Me.btnReturnSelected.Text = "Return the Selected Food"
        Me.btnReturnSelected.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(721, 495)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(114, 79)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'grdFood
        '
        Me.grdFood.AllowUserToAddRows = False
        Me.grdFood.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.grdFood.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdFood.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdFood.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFood.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdFood.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdFood.Location = New System.Drawing.Point(240, 81)
        Me.grdFood.MultiSelect = False
        Me.grdFood.Name = "grdFood"
        Me.grdFood.RowTemplate.Height = 38
        Me.grdFood.ReadOnly = True
        Me.grdFood.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFood.Size = New System.Drawing.Size(595, 408)
        Me.grdFood.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(8, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(180, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Type an Item Number"
        '
        'txtFoodNo
        '
        Me.txtFoodNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.txtFoodNo.Location = New System.Drawing.Point(240, 49)
        Me.txtFoodNo.MaxLength = 200
        Me.txtFoodNo.Name = "txtFoodNo"
        Me.txtFoodNo.Size = New System.Drawing.Size(101, 26)
        Me.txtFoodNo.TabIndex = 2
        '
        'btn9
        '
        Me.btn9.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn9.Location = New System.Drawing.Point(164, 223)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(70, 65)
        Me.btn9.TabIndex = 20
        Me.btn9.Text = "9"
        Me.btn9.UseVisualStyleBackColor = True
        '
        'btnB01
        '
        Me.btnB01.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnB01.Location = New System.Drawing.Point(88, 294)
        Me.btnB01.Name = "btnB01"
        Me.btnB01.Size = New System.Drawing.Size(70, 65)
        Me.btnB01.TabIndex = 22
        Me.btnB01.UseVisualStyleBackColor = True
        '
        'btn0
        '
        Me.btn0.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0.Location = New System.Drawing.Point(12, 294)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(70, 65)
        Me.btn0.TabIndex = 21
        Me.btn0.Text = "0"
        Me.btn0.UseVisualStyleBackColor = True
        '
        'btn8
        '
        Me.btn8.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8.Location = New System.Drawing.Point(88, 223)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(70, 65)
        Me.btn8.TabIndex = 19
        Me.btn8.Text = "8"
        Me.btn8.UseVisualStyleBackColor = True
        '
        'btn6
        '
        Me.btn6.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6.Location = New System.Drawing.Point(164, 152)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(70, 65)
        Me.btn6.TabIndex = 17
        Me.btn6.Text = "6"
        Me.btn6.UseVisualStyleBackColor = True
        '
        'btn5
        '
        Me.btn5.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5.Location = New System.Drawing.Point(88, 152)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(70, 65)
        Me.btn5.TabIndex = 16
        Me.btn5.Text = "5"
        Me.btn5.UseVisualStyleBackColor = True
        '
        'btn7
        '
        Me.btn7.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn7.Location = New System.Drawing.Point(12, 223)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(70, 65)
        Me.btn7.TabIndex = 18
        Me.btn7.Text = "7"
        Me.btn7.UseVisualStyleBackColor = True
        '
        'btn3
        '
        Me.btn3.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.Location = New System.Drawing.Point(164, 81)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(70, 65)
        Me.btn3.TabIndex = 14
        Me.btn3.Text = "3"
        Me.btn3.UseVisualStyleBackColor = True
        '
        'btn4
        '
        Me.btn4.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn4.Location = New System.Drawing.Point(12, 152)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(70, 65)
        Me.btn4.TabIndex = 15
        Me.btn4.Text = "4"
        Me.btn4.UseVisualStyleBackColor = True
        '
        'btn2
        '
        Me.btn2.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2.Location = New System.Drawing.Point(88, 81)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(70, 65)
        Me.btn2.TabIndex = 13
        Me.btn2.Text = "2"
        Me.btn2.UseVisualStyleBackColor = True
        '
        'btn1
        '
        Me.btn1.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1.Location = New System.Drawing.Point(12, 81)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(70, 65)
        Me.btn1.TabIndex = 12
        Me.btn1.Text = "1"
        Me.btn1.UseVisualStyleBackColor = True
        '
        'btnB02
        '
        Me.btnB02.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnB02.Location = New System.Drawing.Point(164, 294)
        Me.btnB02.Name = "btnB02"
        Me.btnB02.Size = New System.Drawing.Size(70, 65)
        Me.btnB02.TabIndex = 22
        Me.btnB02.UseVisualStyleBackColor = True
        '
        'btnB03
        '
        Me.btnB03.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnB03.Location = New System.Drawing.Point(12, 365)
        Me.btnB03.Name = "btnB03"
        Me.btnB03.Size = New System.Drawing.Size(70, 65)
        Me.btnB03.TabIndex = 22
        Me.btnB03.UseVisualStyleBackColor = True
        '
        'btnB04
        '
        Me.btnB04.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnB04.Location = New System.Drawing.Point(88, 365)
        Me.btnB04.Name = "btnB04"
        Me.btnB04.Size = New System.Drawing.Size(70, 65)
        Me.btnB04.TabIndex = 22
        Me.btnB04.UseVisualStyleBackColor = True
        '
        'btnB05
        '
        Me.btnB05.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnB05.Location = New System.Drawing.Point(164, 365)
        Me.btnB05.Name = "btnB05"
        Me.btnB05.Size = New System.Drawing.Size(70, 65)
        Me.btnB05.TabIndex = 22
        Me.btnB05.UseVisualStyleBackColor = True
        '
        'btnB06
        '
        Me.btnB06.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnB06.Location = New System.Drawing.Point(12, 436)
        Me.btnB06.Name = "btnB06"
        Me.btnB06.Size = New System.Drawing.Size(70, 65)
        Me.btnB06.TabIndex = 22
        Me.btnB06.UseVisualStyleBackColor = True
        '
        'btnB07
        '
        Me.btnB07.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnB07.Location = New System.Drawing.Point(88, 436)
        Me.btnB07.Name = "btnB07"
        Me.btnB07.Size = New System.Drawing.Size(70, 65)
        Me.btnB07.TabIndex = 22
        Me.btnB07.UseVisualStyleBackColor = True
        '
        'btnB08
        '
        Me.btnB08.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnB08.Location = New System.Drawing.Point(164, 436)
        Me.btnB08.Name = "btnB08"
        Me.btnB08.Size = New System.Drawing.Size(70, 65)
        Me.btnB08.TabIndex = 22
        Me.btnB08.UseVisualStyleBackColor = True
        '
        'btnB09
        '
        Me.btnB09.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnB09.Location = New System.Drawing.Point(12, 509)
        Me.btnB09.Name = "btnB09"
        Me.btnB09.Size = New System.Drawing.Size(70, 65)
        Me.btnB09.TabIndex = 22
        Me.btnB09.UseVisualStyleBackColor = True
        '
        'btnB10
        '
        Me.btnB10.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnB10.Location = New System.Drawing.Point(88, 509)
        Me.btnB10.Name = "btnB10"
        Me.btnB10.Size = New System.Drawing.Size(70, 65)
        Me.btnB10.TabIndex = 22
        Me.btnB10.UseVisualStyleBackColor = True
        '
        'btnB11
        '
        Me.btnB11.Font = New System.Drawing.Font("Arial Black", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnB11.Location = New System.Drawing.Point(164, 509)
        Me.btnB11.Name = "btnB11"
        Me.btnB11.Size = New System.Drawing.Size(70, 65)
        Me.btnB11.TabIndex = 22
        Me.btnB11.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDelete.Location = New System.Drawing.Point(377, 47)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(92, 31)
        Me.btnDelete.TabIndex = 12
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Font = New System.Drawing.Font("Arial Black", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(475, 47)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(92, 31)
        Me.btnClear.TabIndex = 12
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'frmSelectNumber
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(853, 586)
        Me.Controls.Add(Me.btn9)
        Me.Controls.Add(Me.btnB11)
        Me.Controls.Add(Me.btnB10)
        Me.Controls.Add(Me.btnB09)
        Me.Controls.Add(Me.btnB08)
        Me.Controls.Add(Me.btnB07)
        Me.Controls.Add(Me.btnB06)
        Me.Controls.Add(Me.btnB05)
        Me.Controls.Add(Me.btnB04)
        Me.Controls.Add(Me.btnB03)
        Me.Controls.Add(Me.btnB02)
        Me.Controls.Add(Me.btnB01)
        Me.Controls.Add(Me.btn0)
        Me.Controls.Add(Me.btn8)
        Me.Controls.Add(Me.btn6)
        Me.Controls.Add(Me.btn5)
        Me.Controls.Add(Me.btn7)
        Me.Controls.Add(Me.btn3)
        Me.Controls.Add(Me.btn4)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btn1)
        Me.Controls.Add(Me.txtFoodNo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblMSG)
        Me.Controls.Add(Me.btnReturnSelected)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grdFood)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(863, 618)
        Me.Name = "frmSelectNumber"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Item with Number"
        CType(Me.grdFood, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMSG As System.Windows.Forms.Label
    Friend WithEvents btnReturnSelected As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents grdFood As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFoodNo As System.Windows.Forms.TextBox
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btnB01 As System.Windows.Forms.Button
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btnB02 As System.Windows.Forms.Button
    Friend WithEvents btnB03 As System.Windows.Forms.Button
    Friend WithEvents btnB04 As System.Windows.Forms.Button
    Friend WithEvents btnB05 As System.Windows.Forms.Button
    Friend WithEvents btnB06 As System.Windows.Forms.Button
    Friend WithEvents btnB07 As System.Windows.Forms.Button
    Friend WithEvents btnB08 As System.Windows.Forms.Button
    Friend WithEvents btnB09 As System.Windows.Forms.Button
    Friend WithEvents btnB10 As System.Windows.Forms.Button
    Friend WithEvents btnB11 As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
End Class
