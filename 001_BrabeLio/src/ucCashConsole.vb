''' <summary>
''' A user control that hosts a clsCashList and turns cash button clicks into an amount event. The
''' list is created on first need and given this control as its _Parent. _InitList attaches
''' ImageList1 and builds the items. _Refresh uses _CashList without a null check, so _InitList has
''' to run before it.
''' </summary>
Public Class ucCashConsole

    Public Delegate Sub _CashClick(ByVal dAmount As Decimal)

    Public Event _Cash_Click As _CashClick
    Public _CashList As clsCashList

    Public _StartingSizeCildren As Size = New Size(0, 0)
    Public _bShowAll As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ucCashList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If DesignMode = False Then
            If _CashList Is Nothing Then

                _CashList = New clsCashList
                _CashList._Parent = Me
                _CashList._TextAlign = ContentAlignment.MiddleLeft
            End If
        End If

    End Sub

    Public Sub _StartTimer()

    End Sub

    Public Sub _RaiseClickEvent(ByVal CashButton As ucItemCashButton)
        ' Subscribers receive only the button's _dAmount, not the button itself.
        RaiseEvent _Cash_Click(CashButton._dAmount)
    End Sub

    Private Sub ucCashList_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If _CashList IsNot Nothing Then
            _CashList._RefreshList()
        End If
    End Sub

    Public Sub _InitList()
        If _CashList Is Nothing Then
            _CashList = New clsCashList
            _CashList._Parent = Me
            _CashList._TextAlign = ContentAlignment.MiddleLeft
        End If
        ' The image list is reassigned on every call, before the list's own _InitList runs, even
        ' when the list already existed.
        _CashList._ImageList = ImageList1
        _CashList._InitList()
    End Sub

    Public Sub _Refresh()
        _CashList._RefreshList()
    End Sub


End Class
