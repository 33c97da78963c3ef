' Shows a scrolling list of orders by wrapping a clsOrderList, which is created in Load outside
' design mode with this control as its parent. _StartTimer does nothing until a user is selected.
' Then it copies the child start size, initialises the list and starts a 5-second timer that
' refreshes it and recomputes the scroll bar. The scroll bar is 8% of the control width, clamped
' to 30–50 pixels (500 wide gives 40), and sits at the right edge. Scrolling shifts the children
' up by the bar value. When the list fits, LargeChange becomes the list height and the value
' resets to 0. Clicks reach subscribers through _RaiseClickEvent.
Partial Public Class ucOrderList

    Public _OrderList As clsOrderList
    Public Delegate Sub _OrderClick(ByVal OrderItem As ucItemOrder)
    Public Event _Order_Click As _OrderClick
    Public _StartingSizeCildren As New System.Drawing.Size(0, 0)
    Public _bShowAll As Boolean = False
    Public _sOrderTypeID As String = ""
    Private m_LanguageFormID As Decimal = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ucOrderList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode = False Then
            _OrderList = New clsOrderList
            clsOrderList._LanguageFormID = m_LanguageFormID
            _OrderList._Parent = Me
            _OrderList._TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        End If
    End Sub

    Public Sub _StartTimer()
        If g_SelectedUserID > 0 Then
            _OrderList._StartingSizeCildren.Width = _StartingSizeCildren.Width
            _OrderList._StartingSizeCildren.Height = _StartingSizeCildren.Height

            _OrderList._InitList()
            Timer1.Interval = 5000
            Timer1.Start()

        End If

    End Sub
    Public Sub _RaiseClickEvent(ByVal OrderItem As ucItemOrder)
        RaiseEvent _Order_Click(OrderItem)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        _OrderList._RefreshList(False)
        Call _ComputeScrollBar()

    End Sub


    Private Sub ucOrderList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Call _ComputeScrollBar()

        If Not _OrderList Is Nothing Then
            _OrderList._RefreshList(False)
        End If
    End Sub

    Private Sub scrlMain_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles scrlMain.ValueChanged
        If Not _OrderList Is Nothing AndAlso _OrderList._ListSize <> Nothing Then
            _OrderList._StartingPositionChildren.Y = scrlMain.Value * -1
            _OrderList._RefreshList(False)
        End If
    End Sub

    Public Sub _Reload()
        If Not _OrderList Is Nothing AndAlso _OrderList._ListSize <> Nothing Then
            _OrderList._RefreshList(True)
        End If

    End Sub

    Public Sub _ComputeScrollBar()
        Dim iWidth = CInt(Me.Width * 0.08)
        If iWidth < 30 Then
            iWidth = 30
        ElseIf iWidth > 50 Then
            iWidth = 50
        End If

        If Not _OrderList Is Nothing AndAlso _OrderList._ListSize <> Nothing Then
            If _OrderList._ListSize.Height > Me.Height Then
                scrlMain.LargeChange = Me.Height
            Else
                scrlMain.LargeChange = _OrderList._ListSize.Height
                scrlMain.Value = 0
            End If
            scrlMain.Maximum = _OrderList._ListSize.Height
        End If
        scrlMain.Size = New System.Drawing.Size(iWidth, Me.Height - 2)
        scrlMain.Location = New System.Drawing.Point(Me.Width - (scrlMain.Width + 1), 0)
    End Sub


End Class
