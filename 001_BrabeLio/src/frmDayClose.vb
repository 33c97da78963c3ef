Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TextBox
Imports XTools
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDayClose
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' A False disposing means the call comes from the finalizer, where managed members
            ' such as the timers must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                ' The container owns Timer1 and Timer2, since both were created with
                ' Me.components, so disposing it also stops and releases both timers.
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form still releases its handle and controls even if disposing
            ' the component container throws.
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDayClose))
        Me.grdDayClose = New System.Windows.Forms.DataGridView()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnPrintDelivery = New System.Windows.Forms.Button()
        Me.btnPrintStat = New System.Windows.Forms.Button()
        Me.btnPrintClose = New System.Windows.Forms.Button()
        Me.btnCleanDB = New System.Windows.Forms.Button()
        Me.btnPrintOrder = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.btnByOrderType = New System.Windows.Forms.Button()
        Me.lblStat = New System.Windows.Forms.TextBox()
        Me.btnAveragePerHour = New System.Windows.Forms.Button()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.grdDayClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdDayClose
        '
        Me.grdDayClose.AllowUserToAddRows = False
        Me.grdDayClose.AllowUserToDeleteRows = False
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.grdDayClose.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grdDayClose.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDayClose.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdDayClose.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDayClose.DefaultCellStyle = DataGridViewCellStyle6
        Me.grdDayClose.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdDayClose.Location = New System.Drawing.Point(12, 12)
        Me.grdDayClose.MultiSelect = False
        Me.grdDayClose.Name = "grdDayClose"
        Me.grdDayClose.ReadOnly = True
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdDayClose.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdDayClose.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDayClose.Size = New System.Drawing.Size(567, 568)
        Me.grdDayClose.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnClose.Location = New System.Drawing.Point(585, 528)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(311, 52)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnPrintDelivery
        '
        Me.btnPrintDelivery.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintDelivery.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnPrintDelivery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrintDelivery.Image = CType(resources.GetObject("btnPrintDelivery.Image"), System.Drawing.Image)
        Me.btnPrintDelivery.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintDelivery.Location = New System.Drawing.Point(585, 207)
        Me.btnPrintDelivery.Name = "btnPrintDelivery"
        Me.btnPrintDelivery.Size = New System.Drawing.Size(310, 49)
        Me.btnPrintDelivery.TabIndex = 11
        Me.btnPrintDelivery.Text = "Delivery Fee Summary"
        Me.btnPrintDelivery.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrintDelivery.UseVisualStyleBackColor = True
        '
        'btnPrintStat
        '
        Me.btnPrintStat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintStat.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnPrintStat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrintStat.Image = CType(resources.GetObject("btnPrintStat.Image"), System.Drawing.Image)
        Me.btnPrintStat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintStat.Location = New System.Drawing.Point(585, 423)
        Me.btnPrintStat.Name = "btnPrintStat"
        Me.btnPrintStat.Size = New System.Drawing.Size(310, 49)
        Me.btnPrintStat.TabIndex = 11
        Me.btnPrintStat.Text = "Print Statistics"
        Me.btnPrintStat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrintStat.UseVisualStyleBackColor = True
        '
        'btnPrintClose
        '
        Me.btnPrintClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnPrintClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrintClose.Image = CType(resources.GetObject("btnPrintClose.Image"), System.Drawing.Image)
        Me.btnPrintClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintClose.Location = New System.Drawing.Point(535, 552)
        Me.btnPrintClose.Name = "btnPrintClose"
        Me.btnPrintClose.Size = New System.Drawing.Size(75, 49)
        Me.btnPrintClose.TabIndex = 11
        Me.btnPrintClose.Text = "Print AND   " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Close the Day"
        Me.btnPrintClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrintClose.UseVisualStyleBackColor = True
        Me.btnPrintClose.Visible = False
        '
        'btnCleanDB
        '
        Me.btnCleanDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCleanDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnCleanDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCleanDB.Image = CType(resources.GetObject("btnCleanDB.Image"), System.Drawing.Image)
        Me.btnCleanDB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCleanDB.Location = New System.Drawing.Point(585, 473)
        Me.btnCleanDB.Name = "btnCleanDB"
        Me.btnCleanDB.Size = New System.Drawing.Size(310, 49)
        Me.btnCleanDB.TabIndex = 11
        Me.btnCleanDB.Text = "Reset Totals"
        Me.btnCleanDB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCleanDB.UseVisualStyleBackColor = True
        '
        'btnPrintOrder
        '
        Me.btnPrintOrder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrintOrder.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnPrintOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPrintOrder.Image = CType(resources.GetObject("btnPrintOrder.Image"), System.Drawing.Image)
        Me.btnPrintOrder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrintOrder.Location = New System.Drawing.Point(585, 262)
        Me.btnPrintOrder.Name = "btnPrintOrder"
        Me.btnPrintOrder.Size = New System.Drawing.Size(310, 49)
        Me.btnPrintOrder.TabIndex = 11
        Me.btnPrintOrder.Text = "Order Summary"
        Me.btnPrintOrder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPrintOrder.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'btnByOrderType
        '
        Me.btnByOrderType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnByOrderType.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnByOrderType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnByOrderType.Image = CType(resources.GetObject("btnByOrderType.Image"), System.Drawing.Image)
        Me.btnByOrderType.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnByOrderType.Location = New System.Drawing.Point(585, 317)
        Me.btnByOrderType.Name = "btnByOrderType"
        Me.btnByOrderType.Size = New System.Drawing.Size(310, 49)
        Me.btnByOrderType.TabIndex = 12
        Me.btnByOrderType.Text = "By Order Type"
        Me.btnByOrderType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnByOrderType.UseVisualStyleBackColor = True
        '
        'lblStat
        '
        Me.lblStat.Location = New System.Drawing.Point(585, 12)
        Me.lblStat.Multiline = True
        Me.lblStat.Name = "lblStat"
        Me.lblStat.ReadOnly = True
        Me.lblStat.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.lblStat.Size = New System.Drawing.Size(310, 189)
        Me.lblStat.TabIndex = 13
        '
        'btnAveragePerHour
        '
        Me.btnAveragePerHour.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAveragePerHour.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.btnAveragePerHour.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAveragePerHour.Image = CType(resources.GetObject("btnAveragePerHour.Image"), System.Drawing.Image)
        Me.btnAveragePerHour.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAveragePerHour.Location = New System.Drawing.Point(584, 372)
        Me.btnAveragePerHour.Name = "btnAveragePerHour"
        Me.btnAveragePerHour.Size = New System.Drawing.Size(310, 49)
        Me.btnAveragePerHour.TabIndex = 12
        Me.btnAveragePerHour.Text = "Average Per Hour"
        Me.btnAveragePerHour.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAveragePerHour.UseVisualStyleBackColor = True
        '
        'frmDayClose
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(901, 582)
        Me.Controls.Add(Me.lblStat)
        Me.Controls.Add(Me.btnAveragePerHour)
        Me.Controls.Add(Me.btnByOrderType)
        Me.Controls.Add(Me.btnCleanDB)
        Me.Controls.Add(Me.btnPrintStat)
        Me.Controls.Add(Me.btnPrintOrder)
        Me.Controls.Add(Me.btnPrintDelivery)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.grdDayClose)
        Me.Controls.Add(Me.btnPrintClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(917, 580)
        Me.Name = "frmDayClose"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Close the Day"
        CType(Me.grdDayClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' Rows cannot be added, deleted or edited by the user, and only one full row can be selected
    ''' at a time, so only code changes what the grid shows.
    ''' </summary>
    Friend WithEvents grdDayClose As System.Windows.Forms.DataGridView
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrintDelivery As System.Windows.Forms.Button
    Friend WithEvents btnPrintStat As System.Windows.Forms.Button
    ''' <summary>
    ''' Starts hidden, so it can only be reached after code sets Visible to True.
    ''' </summary>
    Friend WithEvents btnPrintClose As System.Windows.Forms.Button
    Friend WithEvents btnCleanDB As System.Windows.Forms.Button
    Friend WithEvents btnPrintOrder As System.Windows.Forms.Button
    ''' <summary>
    ''' Enabled with a 500 ms interval inside InitializeComponent, so it starts ticking when the
    ''' form is constructed, before Load runs.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnByOrderType As System.Windows.Forms.Button
    ''' <summary>
    ''' A read-only, multiline, scrolling TextBox rather than a Label; its mouse press and release
    ''' events drive the mouse-state fields below.
    ''' </summary>
    Friend WithEvents lblStat As System.Windows.Forms.TextBox
    Friend WithEvents btnAveragePerHour As System.Windows.Forms.Button
    ''' <summary>
    ''' Given no Enabled or Interval settings here, so it stays stopped until code starts it.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer

    ''' <summary>
    ''' Created per form instance, and before the constructor body runs, like every field
    ''' initializer here.
    ''' </summary>
    Public m_Data As clsData = New clsData
    Private m_clsDataManager As clsManageData = Nothing
    Private m_MinOrderID As Decimal
    Private m_bAreOpenOrders As Boolean = False

    ''' <summary>
    ''' Uses the runtime type's full name, so a derived form looks up its own ID.
    ''' </summary>
    Private m_LanguageFormID As Decimal = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
    Private m_sOrderDateNo As String = ""
    Private m_dtOrderDateNo As Date
    ''' <summary>
    ''' Stamped by lblStat_MouseDown at each press in lblStat and never cleared on release.
    ''' </summary>
    Private m_TimerStart As DateTime
    Private m_bLeftMouseDown As Boolean = False
    Private m_bRightMouseDown As Boolean = False
    Private m_iLeftMouseDownTime As Integer = 5
    Private m_bUploadingStarted As Boolean = False


    ''' <summary>
    ''' By the time this body runs, the field initializers, including the language form ID lookup,
    ''' have already been evaluated.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Runs these steps in a fixed sequence on the UI thread, and resets the shared flags only
    ''' after EnableControls has run.
    ''' </summary>
    Private Sub frmDayClose_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call g_cLanguage._ProcessForm(Me)
        CheckForOpenOrders()
        InitTable()
        SetLabelControl()
        EnableControls()
        ' Cleared on each Load so a new screen never inherits a cancel or upload state left by an
        ' earlier one.
        sh_bCancelProcess = False
        sh_bUploading = False
        g_SetIcon(Me)
    End Sub

    Private Sub lblStat_MouseDown(sender As Object, e As MouseEventArgs) Handles lblStat.MouseDown
        ' Stamped for any button, including the middle one, though only left and right set a flag.
        m_TimerStart = Now
        If e.Button = MouseButtons.Left Then
            m_bLeftMouseDown = True
        ElseIf e.Button = MouseButtons.Right Then
            m_bRightMouseDown = True
        End If

    End Sub

    ''' <summary>
    ''' Clears only the flag for the released button and leaves m_TimerStart as the last press
    ''' stamped it, so a press and release of different buttons leaves the first flag set.
    ''' </summary>
    Private Sub lblStat_MouseUp(sender As Object, e As MouseEventArgs) Handles lblStat.MouseUp
        If e.Button = MouseButtons.Left Then
            m_bLeftMouseDown = False
        ElseIf e.Button = MouseButtons.Right Then
            m_bRightMouseDown = False
        End If
    End Sub

    ''' <summary>
    ''' Shared fields belong to the class, so their values outlive a closed form and are seen by
    ''' every open copy of it.
    ''' </summary>
    Private Shared sh_bUploading As Boolean = False
    Private Shared sh_bCancelProcess As Boolean = False
    Private Shared sh_LabelIndicatorString As String = ""
    Private Shared sh_FileName As String = ""
    Private Shared sh_FTP_FileName As String = ""

    ''' <summary>
    ''' Being Shared, these values stay in memory for the whole process once assigned, even after
    ''' every copy of the form has closed.
    ''' </summary>
    Private Shared sh_sWebStore_FTPUserName As String = ""
    Private Shared sh_sWebStore_FTPPassword As String = ""

End Class
