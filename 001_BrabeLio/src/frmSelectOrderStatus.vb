' Shows a popup of order-status buttons beside an order and reports the status the user picks. The
' constructor stores the order, its current status, its destination and a screen point. Load
' copies btnCancel's size as the button size, then LoadTables builds one button per status allowed
' for the destination through _AddItem, and FixPosition places the form near the point on the
' primary screen. Clicking a status button sets _OK, _iStatus and _StatusDescr, closes the form
' and sends an OrderList_StatusChange message with the parent button and order ID. Losing
' activation or pressing Cancel closes the form with _OK False and sends a Focus_MainWindow
' message.
Imports System.Windows.Forms

Public Class frmSelectOrderStatus
    Public _OK As Boolean = False
    Public _iStatus As Integer
    Public _StatusDescr As String = ""
    Public _ControlDistance As Integer = g_ControlDistance
    Public _StartingPositionChildren As New System.Drawing.Point(0, 0)
    Public _StartingSizeCildren As New System.Drawing.Size(0, 0)
    Public _ListSize As System.Drawing.Size
    Public _ChildButtonWidth As Integer
    Public _ChildButtonHeight As Integer
    Public _ParentButton As ucItemBase
    Public _OrderID As Decimal
    Public _Children As List(Of ucItemFood) = Nothing
    Private m_Column As clsGroupList
    Private m_Height As Integer
    Private m_PosCursor As Point


    Public _OrderStarted As DateTime
    Public _iOrderDestination As enumOrderDestination

    ''' <summary>
    ''' Returns 0 while _Children is Nothing; _AddItem uses this count as the zero-based slot of the
    ''' next button, so the slot follows the order in which buttons are added.
    ''' </summary>
    Public ReadOnly Property _Count As Integer
        Get
            If Not _Children Is Nothing Then
                Return _Children.Count
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Nothing is laid out here, because button sizes are read from btnCancel in Load; pos is kept
    ''' for FixPosition, which runs at the end of Load.
    ''' </summary>
    Public Sub New(ByVal ParentButton As ucItemBase, pos As Point, iStatus As Integer, OrderID As Decimal, iOrderDestination As enumOrderDestination)

        ' This call is required by the designer.
        InitializeComponent()
        _ParentButton = ParentButton
        _ListSize = New System.Drawing.Size(0, 0)
        _Children = New List(Of ucItemFood)
        _iStatus = iStatus
        _OrderID = OrderID
        _iOrderDestination = iOrderDestination
        m_PosCursor = pos
    End Sub

    Private Sub frmSelectOrderStatus_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmSelectOrderStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The designer height is captured before any button is added, and _AddItem grows the form
        ' relative to this base, so it must be read before LoadTables runs.
        m_Height = Me.Height
        ' Every status button copies this size, so it has to be set before LoadTables creates
        ' them.
        _StartingSizeCildren.Height = btnCancel.Height
        _StartingSizeCildren.Width = btnCancel.Width
        _StartingPositionChildren.X = 10
        _StartingPositionChildren.Y = 10
        _ListSize.Height = m_Height
        _ListSize.Width = _StartingSizeCildren.Width
        LoadTables()
        FixPosition(m_PosCursor)
        g_SetIcon(Me)
    End Sub

    ''' <summary>
    ''' Any click outside the popup deactivates it and so dismisses it as a cancel; btnCancel routes
    ''' through here as well.
    ''' </summary>
    Private Sub frmSelectOrderStatus_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        _OK = False
        g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.Focus_MainWindow, Nothing, Nothing, Nothing, Nothing)
        Me.Close()
    End Sub

    Private Sub Item_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim ucItem As ucItemBase
        ucItem = CType(sender, ucItemBase)
        ' A click on the Cancelled button is ignored and leaves the form open; every other enabled
        ' status is accepted at once.
        If ucItem._ID <> enumOrderStatus.Cancelled Then
            _OK = True
            _iStatus = ucItem._ID
            _StatusDescr = ucItem._Descr
            Me.Close()
            g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.OrderList_StatusChange, _ParentButton, _iStatus, _OrderID, Nothing)
        End If
    End Sub

    Private Sub LoadTables()
        Try
            m_Column = New clsGroupList()
            m_Column._ID = 1
            m_Column._DisplayStyle = enumDisplayChildrenStyle.Vertical2Columns
            m_Column._StartingPosition.X = 10
            m_Column._StartingPosition.Y = 10
            Dim ucItem As ucItemFood
            ' Delivery offers seven statuses in this order, while SittingIn and TakeAway offer
            ' three. Any other destination adds no buttons, leaving only Cancel.
            If _iOrderDestination = enumOrderDestination.Delivery Then
                ucItem = _AddItem(enumOrderStatus.JustEntered, clsOrderList._GetOrderStatusDescr(enumOrderStatus.JustEntered, _iOrderDestination))
                ucItem = _AddItem(enumOrderStatus.AcceptedOnPhone, clsOrderList._GetOrderStatusDescr(enumOrderStatus.AcceptedOnPhone, _iOrderDestination))
                ucItem = _AddItem(enumOrderStatus.Printed, clsOrderList._GetOrderStatusDescr(enumOrderStatus.Printed, _iOrderDestination))
                ucItem = _AddItem(enumOrderStatus.Ready, clsOrderList._GetOrderStatusDescr(enumOrderStatus.Ready, _iOrderDestination))
                ucItem = _AddItem(enumOrderStatus.Paid, clsOrderList._GetOrderStatusDescr(enumOrderStatus.Paid, _iOrderDestination))
                ucItem = _AddItem(enumOrderStatus.ReadyAndPaid, clsOrderList._GetOrderStatusDescr(enumOrderStatus.ReadyAndPaid, _iOrderDestination))
                ucItem = _AddItem(enumOrderStatus.Cancelled, clsOrderList._GetOrderStatusDescr(enumOrderStatus.Cancelled, _iOrderDestination))
            ElseIf _iOrderDestination = enumOrderDestination.SittingIn Then
                ucItem = _AddItem(enumOrderStatus.JustEntered, clsOrderList._GetOrderStatusDescr(enumOrderStatus.JustEntered, _iOrderDestination))
                ucItem = _AddItem(enumOrderStatus.ReadyAndPaid, clsOrderList._GetOrderStatusDescr(enumOrderStatus.ReadyAndPaid, _iOrderDestination))
                ucItem = _AddItem(enumOrderStatus.Cancelled, clsOrderList._GetOrderStatusDescr(enumOrderStatus.Cancelled, _iOrderDestination))
            ElseIf _iOrderDestination = enumOrderDestination.TakeAway Then
                ucItem = _AddItem(enumOrderStatus.JustEntered, clsOrderList._GetOrderStatusDescr(enumOrderStatus.JustEntered, _iOrderDestination))
                ucItem = _AddItem(enumOrderStatus.ReadyAndPaid, clsOrderList._GetOrderStatusDescr(enumOrderStatus.ReadyAndPaid, _iOrderDestination))
                ucItem = _AddItem(enumOrderStatus.Cancelled, clsOrderList._GetOrderStatusDescr(enumOrderStatus.Cancelled, _iOrderDestination))
            End If
        Catch EX As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each new button sits one and a half button heights below the previous one, and the form
    ''' grows to fit it. Example with a button height of 40 and two buttons already added: Y = 10 +
    ''' 2 * 60 = 130, and the form must be at least 3 * 60 + m_Height tall.
    ''' </summary>
    Public Function _AddItem(iStat As Integer, sDescr As String) As ucItemFood
        Dim ucItem As ucItemFood = Nothing
        Try
            Dim iCount As Integer
            iCount = _Count
            ucItem = New ucItemFood
            ucItem._TabIndex = iCount + 1
            ucItem._ID = iStat
            ucItem._Size = New Size(_StartingSizeCildren.Width, _StartingSizeCildren.Height)
            ucItem._ParentGroupList = Nothing
            ' The offset is a Double, because of the 1.5 factor, and is converted to Integer when
            ' the Point is built.
            ucItem._Location = New Point(_StartingPositionChildren.X, _StartingPositionChildren.Y + iCount * (_StartingSizeCildren.Height * 1.5))
            'increase height of Variation window if needed
            If Me.Height < (iCount + 1) * (_StartingSizeCildren.Height * 1.5) + m_Height Then Me.Height = ((iCount + 1) * (_StartingSizeCildren.Height * 1.5) + m_Height)
            ucItem._Descr = sDescr
            ucItem.Font = New System.Drawing.Font(btnCancel.Font.FontFamily, btnCancel.Font.Size)
            ucItem._InitControl()
            _Children.Add(ucItem)
            ' The order's current status is marked with a light cyan background.
            If _iStatus = iStat Then
                ucItem.BackColor = Color.LightCyan
            End If
            ' Whether a status can be chosen is decided by g_IsOrderStatusEnabled from the order
            ' start time, the current status and this candidate status.
            ucItem.Enabled = g_IsOrderStatusEnabled(_OrderStarted, _iStatus, iStat, True, False)
            Me.Controls.Add(ucItem)
            AddHandler ucItem.Click, AddressOf Me.Item_Click
            ucItem.Visible = True
        Catch EX As Exception
            ' On failure the error is shown and the method returns whatever button was built so
            ' far, or Nothing, possibly without adding it to the form.
            g_ErrorMessage("adding item", EX.Message, "Attention", True)
        End Try
        Return ucItem
    End Function

    Private Sub FixPosition(pos As Point)
        Me.StartPosition = FormStartPosition.Manual
        Me.Left = pos.X
        ' The form is centred vertically on the point, then pulled back inside the working area.
        ' Example: working height 1040, form height 400, btnCancel height 40, point Y 950 gives
        ' Top 750. Bottom is then 1150, and since 1040 < 1190, Top becomes 1040 - 400 - 40 = 600.
        Me.Top = pos.Y - Me.Height * 0.5
        Dim iScreenWidth As Integer
        Dim iScreenHeight As Integer
        iScreenWidth = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width
        iScreenHeight = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height
        If System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height < Me.Bottom + Me.btnCancel.Height Then _
            Me.Top = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height - Me.btnCancel.Height
        ' Clamping to 0 happens last, so on a form taller than the working area the top edge stays
        ' visible.
        If Me.Top < 0 Then Me.Top = 0
        'fix horizontal possition
        If System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width < Me.Right + 10 Then _
            Me.Left = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width - 10
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        frmSelectOrderStatus_Deactivate(sender, Nothing)
    End Sub
End Class
