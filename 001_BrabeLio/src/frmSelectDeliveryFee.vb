' Shows a popup list of delivery fee amounts beside a given point and reports the row the user
' clicks. On load, the cancel button's size becomes each row's size and the form's designer height
' becomes the base that rows are stacked beneath. LoadTables then fills the rows through _AddItem,
' which grows the form, and FixPosition places it afterwards. A click stores the row's ID and
' description, sets _OK, forwards the amount through g_MessageProcessor for
' CurrentOrder_SetDeliveryFee, and closes. Losing focus or pressing cancel clears _OK, asks for
' the main window's focus and closes.
Option Explicit On
Option Strict On
Public Class frmSelectDeliveryFee
    Public _OK As Boolean = False
    Public _DeliveryFeeID As Decimal = 0
    Public _DeliveryFeeDescr As String = ""

    Public _ControlDistance As Integer = g_ControlDistance
    Public _StartingPositionChildren As Point = New Point(0, 0)
    Public _StartingSizeCildren As Size = New Size(0, 0)
    Public _ListSize As Size
    Public _ChildButtonWidth As Integer
    Public _ChildButtonHeight As Integer
    Public _ParentButton As ucItemBase
    ''' <summary>
    ''' A negative value shows no marked extra-fee row, zero marks the leading zero row, and a
    ''' positive value adds a row prefixed with _ExtraFeeText at its place in amount order.
    ''' </summary>
    Public _ExtraFee As Decimal = -1
    Public _ExtraFeeText As String = "** "
    Public _MessageType As clsMessageProcessor.enumType
    Public _Children As List(Of ucItemDeliveryFee) = Nothing
    Private m_Height As Integer
    Private m_PosCursor As Point

    ''' <summary>
    ''' Returns 0 while _Children is Nothing, so _AddItem can use it as the next row index.
    ''' </summary>
    Public ReadOnly Property _Count As Integer
        Get
            If _Children IsNot Nothing Then
                Return _Children.Count
            Else
                Return 0
            End If
        End Get
    End Property

    Sub New(ByVal MessageType As clsMessageProcessor.enumType,
            pos As Point)

        ' This call is required by the designer.
        InitializeComponent()
        _ListSize = New Size(0, 0)
        ' Add any initialization after the InitializeComponent() call.
        _Children = New List(Of ucItemDeliveryFee)
        _MessageType = MessageType
        m_PosCursor = pos
    End Sub
    Private Sub frmSelectDeliveryFee_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub
    Private Sub frmSelectDeliveryFee_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' This designer height stays fixed as the base; _AddItem sizes the form as this plus the
        ' rows' total height.
        m_Height = Height

        _StartingSizeCildren.Height = btnCancel.Height
        _StartingSizeCildren.Width = btnCancel.Width

        _StartingPositionChildren.X = 10
        _StartingPositionChildren.Y = 5
        _ListSize.Height = m_Height
        _ListSize.Width = _StartingSizeCildren.Width

        ' Must follow the size setup above, since _AddItem lays out each row from
        ' _StartingSizeCildren and m_Height.
        LoadTables()
        ' Runs after loading so that positioning uses the grown height.
        FixPosition(m_PosCursor)
        g_SetIcon(Me)
    End Sub
    Private Sub frmSelectDeliveryFee_Deactivate(sender As Object, e As System.EventArgs) Handles Me.Deactivate
        _OK = False
        g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.Focus_MainWindow, Nothing, Nothing, Nothing, Nothing)
        Me.Close()
    End Sub

#Region "Load List and set properties"
    Private Sub Item_Click(sender As Object, e As EventArgs)
        Dim ucItem As ucItemDeliveryFee = DirectCast(sender, ucItemDeliveryFee)
        _OK = True
        _DeliveryFeeID = ucItem._ID
        _DeliveryFeeDescr = ucItem._Descr
        ' Other message types only leave the choice in the public fields for the caller.
        Select Case _MessageType
            Case clsMessageProcessor.enumType.CurrentOrder_SetDeliveryFee
                g_MessageProcessor._PocessMessage(_MessageType, ucItem._Amount, Nothing, Nothing, Nothing)
            Case Else

        End Select
        Me.Close()
    End Sub
    Private Sub LoadTables()
        Try
            Dim oItem As ucItemDeliveryFee
            Dim bExtraFeeAdded As Boolean = False
            ' The zero-amount row always comes first; when the extra fee is exactly zero, this row
            ' carries the marker and the loop adds no other marked row.
            If _ExtraFee = 0 Then
                oItem = _AddItem(0, _ExtraFeeText & "0.00")
                bExtraFeeAdded = True
            Else
                oItem = _AddItem(0, "0.00")
            End If
            AddHandler oItem.Click, AddressOf Item_Click
            Dim DB As New BrabeLioDataContext(g_strConnectionString)
            Dim DeliveryFees As IQueryable(Of tDeliveryFee) = From t In DB.tDeliveryFees _
                                              Order By t.Amount _
                                              Select t

            If DeliveryFees IsNot Nothing Then
                For Each oDeliveryFee As tDeliveryFee In DeliveryFees
                    Dim Amount As Decimal = g_GetFieldDecimal(oDeliveryFee.Amount)
                    ' With _ExtraFee 7.50 and stored amounts 5 and 10, 5 is added plainly, then 10
                    ' is greater, so a marked "** 7.50" row goes in first, giving 0.00, 5.00, **
                    ' 7.50, 10.00. A stored amount equal to the extra fee is itself marked
                    ' instead.
                    If _ExtraFee >= 0 Then
                        If bExtraFeeAdded = False Then
                            If Amount = _ExtraFee Then
                                oItem = _AddItem(Amount, _ExtraFeeText & Amount.ToString("####0.00"))
                                bExtraFeeAdded = True
                            ElseIf Amount > _ExtraFee Then
                                ' This inserted row gets a handler but no _ID; the _ID assignment
                                ' below lands on the stored row added after it.
                                oItem = _AddItem(_ExtraFee, _ExtraFeeText & _ExtraFee.ToString("####0.00"))
                                AddHandler oItem.Click, AddressOf Item_Click
                                oItem = _AddItem(Amount, Amount.ToString("####0.00"))
                                bExtraFeeAdded = True
                            Else
                                oItem = _AddItem(Amount, Amount.ToString("####0.00"))
                            End If
                        Else
                            oItem = _AddItem(Amount, Amount.ToString("####0.00"))
                        End If
                    Else
                        oItem = _AddItem(Amount, Amount.ToString("####0.00"))
                    End If
                    oItem._ID = oDeliveryFee.ID

                    AddHandler oItem.Click, AddressOf Item_Click
                Next
                ' When every stored amount is below the extra fee, the marked row is appended
                ' last.
                If _ExtraFee > 0 AndAlso bExtraFeeAdded = False Then
                    oItem = _AddItem(_ExtraFee, _ExtraFeeText & _ExtraFee.ToString("####0.00"))
                    AddHandler oItem.Click, AddressOf Item_Click
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Appends one row below the existing ones and returns it; the caller attaches the click
    ''' handler and, for stored fees, the ID. On an error the message is shown and the returned row
    ''' may be Nothing or partly set up.
    ''' </summary>
    Public Function _AddItem(ByVal Amount As Decimal, ByVal sDescr As String) As ucItemDeliveryFee
        Dim ucItem As ucItemDeliveryFee = Nothing
        Try
            Dim iCount As Integer = _Count

            ucItem = New ucItemDeliveryFee
            ucItem._TabIndex = iCount + 1 'Set TabIndex First
            ucItem._Amount = Amount
            ucItem._Size = New Size(_StartingSizeCildren.Width, _StartingSizeCildren.Height)
            ' Rows are 1.2 row heights apart: with 40-pixel rows, index 2 sits at Y = 5 + 2 * 48 =
            ' 101.
            ucItem._Location = New Point(_StartingPositionChildren.X, CInt(_StartingPositionChildren.Y + iCount * (_StartingSizeCildren.Height * 1.2)))

            ' Grows the form but never shrinks it: with base height 100, the third 40-pixel row
            ' makes it at least 3 * 48 + 100 = 244.
            If Height < (iCount + 1) * (_StartingSizeCildren.Height * 1.2) + m_Height Then
                Height = CInt((iCount + 1) * (_StartingSizeCildren.Height * 1.2) + m_Height)
            End If

            ucItem._Descr = sDescr
            ucItem.Font = New Font(btnCancel.Font.FontFamily, btnCancel.Font.Size)

            ucItem._InitControl()
            _Children.Add(ucItem)

            Controls.Add(ucItem)
            ucItem.Visible = True
        Catch ex As Exception
            g_ErrorMessage("adding item", ex.Message, "Attention", True)
        End Try

        Return ucItem

    End Function
    ''' <summary>
    ''' Puts the left edge at pos.X, centers the form vertically on pos.Y, then pulls it back inside
    ''' the primary working area. With a 1920-wide area and a 200-wide form at Left 1800, Right is
    ''' 2000, so Left becomes 1920 - 300 = 1620.
    ''' </summary>
    Private Sub FixPosition(ByVal pos As Point)
        StartPosition = FormStartPosition.Manual
        Left = pos.X
        Top = CInt(pos.Y - (Height * 0.5))
        Dim iWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Dim iHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height

        If Screen.PrimaryScreen.WorkingArea.Height < Bottom + btnCancel.Height Then
            Top = Screen.PrimaryScreen.WorkingArea.Height - Height - btnCancel.Height
        End If
        If Right > iWidth Then
            Left = CInt(iWidth - (Width + Width * 0.5))
        End If
        ' Checked last, so a form taller than the working area stays anchored at the top.
        If Top < 0 Then
            Top = 0
        End If
    End Sub
#End Region
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Cancel takes the same path as losing focus.
        frmSelectDeliveryFee_Deactivate(sender, Nothing)
    End Sub
End Class
