<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMoneyMove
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMoneyMove))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpRefunds = New System.Windows.Forms.TabPage()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.grdRefund = New System.Windows.Forms.DataGridView()
        Me.tpCashDrawerAdjustment = New System.Windows.Forms.TabPage()
        Me.btnAddAdjustment = New System.Windows.Forms.Button()
        Me.grdMoneyMove = New System.Windows.Forms.DataGridView()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.tpRefunds.SuspendLayout()
        CType(Me.grdRefund, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCashDrawerAdjustment.SuspendLayout()
        CType(Me.grdMoneyMove, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpRefunds)
        Me.TabControl1.Controls.Add(Me.tpCashDrawerAdjustment)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(772, 390)
        Me.TabControl1.TabIndex = 0
        '
        'tpRefunds
        '
        Me.tpRefunds.Controls.Add(Me.btnPrint)
        Me.tpRefunds.Controls.Add(Me.btnAdd)
        Me.tpRefunds.Controls.Add(Me.grdRefund)
        Me.tpRefunds.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.tpRefunds.Location = New System.Drawing.Point(4, 33)
        Me.tpRefunds.Name = "tpRefunds"
        Me.tpRefunds.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRefunds.Size = New System.Drawing.Size(764, 353)
        Me.tpRefunds.TabIndex = 0
        Me.tpRefunds.Text = "Refunds"
        Me.tpRefunds.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPrint.Location = New System.Drawing.Point(648, 286)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(110, 61)
        Me.btnPrint.TabIndex = 84
        Me.btnPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(648, 6)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(110, 96)
        Me.btnAdd.TabIndex = 83
        Me.btnAdd.Text = "Add New Refund"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'grdRefund
        '
        Me.grdRefund.AllowUserToAddRows = False
        Me.grdRefund.AllowUserToDeleteRows = False
        Me.grdRefund.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRefund.ColumnHeadersHeight = 32
        Me.grdRefund.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRefund.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdRefund.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdRefund.Location = New System.Drawing.Point(6, 6)
        Me.grdRefund.MultiSelect = False
        Me.grdRefund.Name = "grdRefund"
        Me.grdRefund.RowTemplate.Height = 40
        Me.grdRefund.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRefund.ShowCellErrors = False
        Me.grdRefund.ShowCellToolTips = False
        Me.grdRefund.ShowEditingIcon = False
        Me.grdRefund.Size = New System.Drawing.Size(636, 341)
        Me.grdRefund.TabIndex = 82
        '
        'tpCashDrawerAdjustment
        '
        Me.tpCashDrawerAdjustment.Controls.Add(Me.btnAddAdjustment)
        Me.tpCashDrawerAdjustment.Controls.Add(Me.grdMoneyMove)
        Me.tpCashDrawerAdjustment.Location = New System.Drawing.Point(4, 33)
        Me.tpCashDrawerAdjustment.Name = "tpCashDrawerAdjustment"
        Me.tpCashDrawerAdjustment.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCashDrawerAdjustment.Size = New System.Drawing.Size(764, 353)
        Me.tpCashDrawerAdjustment.TabIndex = 1
        Me.tpCashDrawerAdjustment.Text = "Cash Drawer Adjustment"
        Me.tpCashDrawerAdjustment.UseVisualStyleBackColor = True
        '
        'btnAddAdjustment
        '
        Me.btnAddAdjustment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddAdjustment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAddAdjustment.Location = New System.Drawing.Point(648, 6)
        Me.btnAddAdjustment.Name = "btnAddAdjustment"
        Me.btnAddAdjustment.Size = New System.Drawing.Size(106, 109)
        Me.btnAddAdjustment.TabIndex = 85
        Me.btnAddAdjustment.Text = "Add New Adjustment"
        Me.btnAddAdjustment.UseVisualStyleBackColor = True
        '
        'grdMoneyMove
        '
        Me.grdMoneyMove.AllowUserToAddRows = False
        Me.grdMoneyMove.AllowUserToDeleteRows = False
        Me.grdMoneyMove.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdMoneyMove.ColumnHeadersHeight = 32
        Me.grdMoneyMove.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial Narrow", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdMoneyMove.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdMoneyMove.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdMoneyMove.Location = New System.Drawing.Point(6, 6)
        Me.grdMoneyMove.MultiSelect = False
        Me.grdMoneyMove.Name = "grdMoneyMove"
        Me.grdMoneyMove.RowTemplate.Height = 24
        Me.grdMoneyMove.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMoneyMove.ShowCellErrors = False
        Me.grdMoneyMove.ShowCellToolTips = False
        Me.grdMoneyMove.ShowEditingIcon = False
        Me.grdMoneyMove.Size = New System.Drawing.Size(636, 341)
        Me.grdMoneyMove.TabIndex = 84
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.Location = New System.Drawing.Point(456, 408)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(328, 52)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmMoneyMove
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(796, 462)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.TabControl1)
        Me.MinimumSize = New System.Drawing.Size(812, 500)
        Me.Name = "frmMoneyMove"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Money Move"
        Me.TabControl1.ResumeLayout(False)
        Me.tpRefunds.ResumeLayout(False)
        CType(Me.grdRefund, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCashDrawerAdjustment.ResumeLayout(False)
        CType(Me.grdMoneyMove, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpRefunds As System.Windows.Forms.TabPage
    Friend WithEvents tpCashDrawerAdjustment As System.Windows.Forms.TabPage
    Friend WithEvents grdRefund As System.Windows.Forms.DataGridView
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnAddAdjustment As System.Windows.Forms.Button
    Friend WithEvents grdMoneyMove As System.Windows.Forms.DataGridView

End Class
