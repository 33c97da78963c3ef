''' <summary>
''' A user control that shows one customer's contacts through a clsCustomerContactList, with a
''' vertical scrollbar along its right edge, and re-raises item clicks as an event. _InitList
''' creates the list if needed, passes it the selected contact ID and rebuilds it with True.
''' Resizing and scrolling only refresh it with False. Scrolling shifts the list's children up by
''' the scrollbar value, and _ComputeScrollBar sizes the bar by comparing the list's _ListSize with
''' the control's height. Set _CustomerID and _SelectedContactID before calling _InitList.
''' </summary>
Public Class ucCustomerContactList

    Public Delegate Sub _CustomerContactClick(ByVal CustomerContactItem As ucItemCustomerContact)

    Public Event _CustomerContact_Click As _CustomerContactClick
    Public _CustomerContactList As clsCustomerContactList

    Public _StartingSizeCildren As Size = New Size(0, 0)
    Public _bShowAll As Boolean = False

    Public _CustomerID As Decimal
    Public _SelectedContactID As Decimal = 0
    Public _DefaultContactID As Decimal = 0

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ucCustomerContactList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If DesignMode = False Then
            If _CustomerContactList Is Nothing Then

                _CustomerContactList = New clsCustomerContactList
                _CustomerContactList._Parent = Me
                _CustomerContactList._TextAlign = ContentAlignment.MiddleLeft
            End If
        End If

    End Sub

    Public Sub _StartTimer()

    End Sub

    Public Sub _RaiseClickEvent(ByVal CustomerContactItem As ucItemCustomerContact)
        RaiseEvent _CustomerContact_Click(CustomerContactItem)
    End Sub

    Private Sub ucCustomerContactList_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The scrollbar is fitted using the _ListSize the list held before this refresh.
        _ComputeScrollBar()
        If _CustomerContactList IsNot Nothing Then
            _CustomerContactList._RefreshList(False, _CustomerID)
        End If
    End Sub

    Private Sub scrlMain_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles scrlMain.ValueChanged
        If Not _CustomerContactList Is Nothing Then
            ' Scrolling is ignored while _ListSize is still 0x0.
            If Not _CustomerContactList._ListSize = New System.Drawing.Size(0, 0) Then
                ' The value is negated, so a scrollbar value of 120 puts the first child at Y =
                ' -120.
                _CustomerContactList._StartingPositionChildren.Y = (scrlMain.Value * -1)
                _CustomerContactList._RefreshList(False, _CustomerID)
            End If
        End If
    End Sub

    Public Sub _InitList()
        If _CustomerContactList Is Nothing Then
            _CustomerContactList = New clsCustomerContactList
            _CustomerContactList._Parent = Me
            _CustomerContactList._TextAlign = ContentAlignment.MiddleLeft
        End If
        ' The selection is copied only here, so a later change to _SelectedContactID takes effect
        ' on the next _InitList.
        _CustomerContactList._SelectedContactID = _SelectedContactID

        _CustomerContactList._RefreshList(True, _CustomerID)
    End Sub

    Public Sub _ComputeScrollBar()
        ' The bar is 8% of the control's width, clamped to 30..50 pixels. A width of 500 gives 40,
        ' while a width of 200 gives 16, which is raised to 30.
        Dim iScoll As Integer = CInt(Me.Width * 0.08)

        If iScoll < 30 Then
            iScoll = 30
        ElseIf iScoll > 50 Then
            iScoll = 50
        End If


        If Not _CustomerContactList Is Nothing Then
            If Not _CustomerContactList._ListSize = New System.Drawing.Size(0, 0) Then
                ' For a list 800 high in a control 300 high, LargeChange is 300 and Maximum is
                ' 800, so the value ranges over 0..501. A list that fits gets a value of 0, so
                ' nothing is scrolled off.
                If _CustomerContactList._ListSize.Height > Me.Height Then
                    scrlMain.LargeChange = Me.Height
                Else
                    scrlMain.LargeChange = _CustomerContactList._ListSize.Height
                    scrlMain.Value = 0
                End If
                scrlMain.Maximum = _CustomerContactList._ListSize.Height

            End If
        End If

        ' Multiplication binds first, so the height is Me.Height - 2.
        scrlMain.Size = New Size(iScoll, Me.Height - 1 * 2)

        scrlMain.Location = New Point(Me.Width - (scrlMain.Width + 1), 0)
    End Sub

End Class
