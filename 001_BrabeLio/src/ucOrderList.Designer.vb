<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucOrderList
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
        Me.components = New System.ComponentModel.Container
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.scrlMain = New System.Windows.Forms.VScrollBar
        Me.SuspendLayout()
        '
        'scrlMain
        '
        Me.scrlMain.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.scrlMain.Location = New System.Drawing.Point(338, 0)
        Me.scrlMain.Name = "scrlMain"
        Me.scrlMain.Size = New System.Drawing.Size(37, 437)
        Me.scrlMain.TabIndex = 0
        '
        'ucOrderList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.scrlMain)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ucOrderList"
        Me.Size = New System.Drawing.Size(375, 437)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents scrlMain As System.Windows.Forms.VScrollBar

End Class
