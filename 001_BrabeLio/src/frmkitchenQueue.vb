''' <summary>
''' Shows one kitchen queue entry in a popup opened near a given cursor point; the caller sets the
''' public ID, quantity, description, note, status and part fields first. Each time the form is
''' activated, it fills three read-only lists for the order line: its materials, its part 1 toppings
''' and its part 2 toppings. Start, Stop and Complete each write iStatus and the start or prepared
''' time to the row in tKitchenQueue. They then copy that state into _iStatus and _Started and reset
''' which buttons are enabled. When the form loses focus, it asks the main window to take focus and
''' closes itself.
''' </summary>
Public Class frmKitchenQueue
    Public _KitchenQueueID As Decimal = 0
    Public _OrderLineID As Decimal = 0
    Public _VariationID As Decimal = 0
    ''' <summary>
    ''' The value lives in the quantity control, so it can be set before the form is shown because
    ''' InitializeComponent runs in the constructor.
    ''' </summary>
    Public Property _Qty As Decimal
        Get
            Return txtQuantity.Value
        End Get
        Set(ByVal value As Decimal)
            txtQuantity.Value = value
        End Set
    End Property
    Public Property _Descr As String
        Get
            Return lblDescr.Text
        End Get
        Set(ByVal value As String)
            lblDescr.Text = value
        End Set
    End Property
    ''' <summary>
    ''' EnableControls reads this together with _iStatus, and status 2 means the entry is complete.
    ''' </summary>
    Public _Started As Boolean = False
    Public _iStatus As Integer = 0
    Public _iPartNo As Integer = 0
    Public Property _sNote As String
        Get
            Return txtsNote.Text
        End Get
        Set(ByVal value As String)
            txtsNote.Text = value
        End Set
    End Property

    Private m_PosCursor As Point
    Private m_Height As Integer
    ''' <summary>
    ''' The point is only stored here and is applied in Load, once the form's height is known.
    ''' </summary>
    Public Sub New(ByVal pos As Point)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_PosCursor = pos
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub frmKitchenQueue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        m_Height = Me.Height

        FixPosition(m_PosCursor)
        EnableControls()
        g_SetIcon(Me)
    End Sub
    Private Sub frmKitchenQueue_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim User As clsUser = CType(g_UserArray(g_SelectedUserID), clsUser)
        FillForm()

    End Sub
    Private Sub frmKitchenQueue_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.Focus_MainWindow, Nothing, Nothing, Nothing, Nothing)
        Close()
    End Sub
    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click

        ' Starting resets status to 0, stamps the start time and clears any prepared time, so
        ' starting a completed entry reopens it.
        g_DoUpdateRow(" ID = " & _KitchenQueueID.ToString, "iStatus = 0, dtStart = GETDATE(), dtPrepared = NULL ", "tKitchenQueue")
        _iStatus = 0
        _Started = True
        EnableControls()

    End Sub


    Private Sub btnStop_Click(sender As Object, e As EventArgs) Handles btnStop.Click
        ' Stopping clears the start time but leaves dtPrepared untouched.
        g_DoUpdateRow(" ID = " & _KitchenQueueID.ToString, "iStatus = 0, dtStart = NULL ", "tKitchenQueue")
        _iStatus = 0
        _Started = False
        EnableControls()

    End Sub

    Private Sub btnComplete_Click(sender As Object, e As EventArgs) Handles btnComplete.Click
        ' Completing keeps dtStart and sets status 2, which disables Stop and Complete and enables
        ' Start again.
        g_DoUpdateRow(" ID = " & _KitchenQueueID.ToString, "iStatus = 2, dtPrepared = GETDATE() ", "tKitchenQueue")
        _iStatus = 2
        _Started = True
        EnableControls()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()

    End Sub
    Private Sub FixPosition(ByVal pos As Point)
        StartPosition = FormStartPosition.Manual

        Me.Left = pos.X
        ' The form sits so the cursor is about a third of the way down it; for example, cursor Y
        ' 500 with height 400 gives Top 360.
        Me.Top = CInt(pos.Y - (Me.Height * 0.35))

        Dim iWidth As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width
        Dim iHeight As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height
        ' If the bottom plus one Close-button height would pass the working area, the form is
        ' lifted by that margin.
        If System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height < Me.Bottom + btnClose.Height Then
            Me.Top = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height - btnClose.Height
        End If
        ' This clamp runs after the bottom check, so a form taller than the screen stays pinned to
        ' the top.
        If Me.Top < 0 Then Me.Top = 0
        ' The form moves left by the overflow plus 5 pixels; for example, Right 1930 on a
        ' 1920-wide area moves it 15 pixels left.
        If Me.Right > iWidth Then
            Me.Left = Me.Left - (Me.Right - iWidth + 5)
        End If
    End Sub

    Private Sub FillForm()
        Dim sWidth As String = ""
        ' The parameter defaults to "100", and a value that fails to parse also falls back to 100.
        g_DBParameter.GetDBParameter("ChildButtonWidth", sWidth, "100", False, False)

        Try
            UcMaterialListEdit1._StartingSizeCildren.Width = Integer.Parse(sWidth)
        Catch ex As Exception
            UcMaterialListEdit1._StartingSizeCildren.Width = 100
        End Try

        UcMaterialListEdit1._DisplayOnly = True
        UcMaterialListEdit1._DisplayBothIncludAndExclude = True
        UcMaterialListEdit1._StartingSizeCildren.Height = 35
        UcMaterialListEdit1._StartingSizeCildren.Width = UcMaterialListEdit1.Width - (UcMaterialListEdit1.btnDown.Width + 4)
        ' Children end up 52 pixels high, since CInt rounds 52.5 to the even 52, and topping
        ' children get 0.8 of that, rounded to 42.
        UcMaterialListEdit1._StartingSizeCildren.Height = CInt(UcMaterialListEdit1._StartingSizeCildren.Height * 1.5)
        UcMaterialListEdit1._TextAlign = ContentAlignment.MiddleLeft
        UcMaterialListEdit1._sQueryFilter = _OrderLineID.ToString
        UcMaterialListEdit1._RefreshList(True)

        UcToppingList1._DisplayOnly = True
        ' The filter limits this list to part 1 toppings, and the second list uses part 2.
        UcToppingList1._sExtraFilter = " AND tOLTopping.iPart = 1 "
        UcToppingList1._StartingSizeCildren.Width = UcMaterialListEdit1._StartingSizeCildren.Width
        UcToppingList1._StartingSizeCildren.Height = CInt(UcMaterialListEdit1._StartingSizeCildren.Height * 0.8)
        UcToppingList1._TextAlign = ContentAlignment.MiddleLeft
        UcToppingList1._LoadToppings(_OrderLineID.ToString, _VariationID)

        UcToppingList2._DisplayOnly = True
        UcToppingList2._sExtraFilter = " AND tOLTopping.iPart = 2 "
        UcToppingList2._StartingSizeCildren.Width = UcMaterialListEdit1._StartingSizeCildren.Width
        UcToppingList2._StartingSizeCildren.Height = CInt(UcMaterialListEdit1._StartingSizeCildren.Height * 0.8)
        UcToppingList2._TextAlign = ContentAlignment.MiddleLeft
        UcToppingList2._LoadToppings(_OrderLineID.ToString, _VariationID)

        ' With fewer than two parts, the second list is hidden; otherwise the first list takes the
        ' second's height.
        If _iPartNo < 2 Then
            UcToppingList2.Visible = False
        Else
            UcToppingList1.Height = UcToppingList2.Height
        End If
    End Sub

    Private Sub EnableControls()
        ' Start is enabled when the entry is not started or is complete, while Stop and Complete
        ' are enabled only while it is started and not complete.
        btnStart.Enabled = (Not _Started) OrElse _iStatus = 2
        btnStop.Enabled = _Started AndAlso Not _iStatus = 2
        btnComplete.Enabled = _Started AndAlso Not _iStatus = 2

    End Sub
End Class
