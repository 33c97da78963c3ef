<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucGoogleMap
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
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.btnGetMap = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.WebBrowser1.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser1.Location = New System.Drawing.Point(3, 55)
        Me.WebBrowser1.Margin = New System.Windows.Forms.Padding(18, 39, 18, 39)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(120, 260)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(491, 437)
        Me.WebBrowser1.TabIndex = 0
        Me.WebBrowser1.WebBrowserShortcutsEnabled = False
        '
        'btnGetMap
        '
        Me.btnGetMap.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnGetMap.Location = New System.Drawing.Point(3, 0)
        Me.btnGetMap.Margin = New System.Windows.Forms.Padding(18, 39, 18, 39)
        Me.btnGetMap.Name = "btnGetMap"
        Me.btnGetMap.Size = New System.Drawing.Size(183, 51)
        Me.btnGetMap.TabIndex = 1
        Me.btnGetMap.Text = "Refresh Map"
        Me.btnGetMap.UseVisualStyleBackColor = True
        '
        'ucGoogleMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnGetMap)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Margin = New System.Windows.Forms.Padding(18, 39, 18, 39)
        Me.Name = "ucGoogleMap"
        Me.Size = New System.Drawing.Size(494, 481)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents btnGetMap As System.Windows.Forms.Button

End Class
