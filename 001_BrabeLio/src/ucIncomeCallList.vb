''' <summary>
''' Hosts a scrollable list of income call items drawn by a clsIncomeCallList that belongs to this
''' control, passing _TheDataQue to it whenever the list is resized, scrolled or initialised. Item
''' clicks reach subscribers through the _RaiseClick methods, which raise this control's events. The
''' same file also declares small item controls that derive from ucItemBase and carry amounts,
''' indexes or contact flags.
''' </summary>
Public Class ucIncomeCallList
    Public Delegate Sub _IncomeCallClick(IncomeCallItem As ucItemIncomeCall)
    Public Delegate Sub _IncomeCallRemoveClick(IncomeCallItem As ucItemIncomeCallRemove)

    Public _IncomeCallList As clsIncomeCallList

    Public Event _IncomeCall_Click As _IncomeCallClick
    Public Event _IncomeCallRemove_Click As _IncomeCallRemoveClick

    Public _StartingSizeCildren As New Drawing.Size(0, 0)
    Public _bShowAll As Boolean = False
    Public _TheDataQue As List(Of clsIncomeCallData)

    Private Sub ucIncomeCallList_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Skipping this in the designer keeps the list object from being created at design time.
        If Not Me.DesignMode Then
            ' When the list is created here rather than in _InitList, _iRemoveBtnWidth is not set.
            If _IncomeCallList Is Nothing Then
                _IncomeCallList = New clsIncomeCallList
                _IncomeCallList._Parent = Me
                _IncomeCallList._TextAlign = ContentAlignment.MiddleLeft
            End If
        End If
    End Sub

    Public Sub _StartTimer()
    End Sub

    Public Sub _RaiseClickEvent(IncomeCallItem As ucItemIncomeCall)
        RaiseEvent _IncomeCall_Click(IncomeCallItem)
    End Sub

    Public Sub _RaiseClickRemoveEvent(IncomeCallRemoveItem As ucItemIncomeCallRemove)
        RaiseEvent _IncomeCallRemove_Click(IncomeCallRemoveItem)
    End Sub

    Private Sub ucIncomeCallList_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        ' The scrollbar is recomputed first so that its range matches the current height before
        ' the list is redrawn.
        _ComputeScrollBar()

        If _IncomeCallList IsNot Nothing Then
            _IncomeCallList._RefreshList(False, _TheDataQue)
        End If
    End Sub

    Private Sub scrlMain_ValueChanged(sender As System.Object, e As System.EventArgs) Handles scrlMain.ValueChanged
        If _IncomeCallList IsNot Nothing Then
            ' Comparing a Size with Nothing compares it with an empty 0 by 0 size, so scrolling is
            ' ignored until the list has a size.
            If _IncomeCallList._ListSize <> Nothing Then
                ' Scrolling shifts the children up by the scroll value. For example, a value of
                ' 120 places the first child at Y = -120.
                _IncomeCallList._StartingPositionChildren.Y = scrlMain.Value * -1
                _IncomeCallList._RefreshList(False, _TheDataQue)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The remove button width only takes effect when this call creates the list.
    ''' </summary>
    Public Sub _InitList(iRemoveBtnWidth As Integer)
        If _IncomeCallList Is Nothing Then
            _IncomeCallList = New clsIncomeCallList
            _IncomeCallList._Parent = Me
            _IncomeCallList._TextAlign = ContentAlignment.MiddleLeft
            _IncomeCallList._iRemoveBtnWidth = iRemoveBtnWidth
        End If

        _IncomeCallList._RefreshList(True, _TheDataQue)
    End Sub

    Public Sub _ComputeScrollBar()
        Dim iScrlWidth As Integer

        ' The bar is 8% of the width, clamped to between 30 and 50. A width of 500 gives 40, 300
        ' gives 30 and 800 gives 50.
        iScrlWidth = CInt(Me.Width * 0.08)

        If iScrlWidth < 30 Then
            iScrlWidth = 30
        ElseIf iScrlWidth > 50 Then
            iScrlWidth = 50
        End If

        If _IncomeCallList IsNot Nothing Then
            If _IncomeCallList._ListSize <> Nothing Then
                ' For a list 600 high in a control 200 high, LargeChange is 200 and Maximum is
                ' 600, so the highest reachable value is 401. A list that fits makes the thumb
                ' fill the track and resets the view to the top.
                If _IncomeCallList._ListSize.Height > Me.Height Then
                    scrlMain.LargeChange = Me.Height
                Else
                    scrlMain.LargeChange = _IncomeCallList._ListSize.Height
                    scrlMain.Value = 0
                End If
                scrlMain.Maximum = _IncomeCallList._ListSize.Height
            End If
        End If

        scrlMain.Size = New System.Drawing.Size(iScrlWidth, Me.Height - 2)
        ' The bar sits 1 pixel in from the right edge.
        scrlMain.Location = New System.Drawing.Point(Me.Width - (scrlMain.Width + 1), 0)
    End Sub

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
End Class

Public Class ucItemCash
    Inherits ucItemBase

    Public _AddButton As ucItemCashButton
    Public _RemoveButton As ucItemCashButton
    Public _dAmount As Decimal = 0
    Public _ParentGroupList As clsCashList = Nothing
    Public _iIndexNo As Integer = 0
End Class

Public Class ucItemCashButton
    Inherits ucItemBase

    Public _dAmount As Decimal = 0
End Class

Public Class ucItemCustomerContact
    Inherits ucItemBase

    Public _ExtraID As Decimal = 0
    Public _IsDefault As Boolean = False

    ''' <summary>
    ''' The base initialisation runs first, and then the default contact is marked with a "* "
    ''' prefix.
    ''' </summary>
    Public Overrides Sub _InitControl()
        MyBase._InitControl()

        If _IsDefault Then
            MyBase.Text = "* " + MyBase.Text
        End If
    End Sub

    Public Sub _Clicked()

    End Sub
End Class


Public Class ucItemDeliveryFee
    Inherits ucItemBase

    Public _Amount As Decimal = 0
End Class
