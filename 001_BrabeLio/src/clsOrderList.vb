Option Compare Text
Imports System.Data.SqlClient

''' <summary>
''' The orders of the current order day as rows of two buttons in ucOrderList: the order
''' (ucItemOrder: number, time, customer or table, total) and its status (ucItemOrderStatus, which
''' opens frmSelectOrderStatus). Inactive orders (delivered, closed, voided) show only when the
''' list's _bShowAll is set; _sOrderTypeID (a comma list of tOrderType IDs) narrows the types.
''' </summary>
Public Class clsOrderList

    ''' <summary>
    ''' The order buttons in the order m_GetOrders returns its rows (by order number). Each one
    ''' holds its status button in _StatusButton.
    ''' </summary>
    Public _Children As List(Of ucItemOrder) = Nothing
    Public ReadOnly Property _Count() As Integer
        Get
            ' Returns 0 while _Children is Nothing; _AddItem reads this count to number the tab
            ' indexes.
            If (_Children IsNot Nothing) Then
                Return _Children.Count()
            Else
                Return 0
            End If
        End Get
    End Property

    Public _Parent As ucOrderList = Nothing
    ''' <summary>
    ''' The base tab index. The n-th order added (counting from 0) gets base + (n + 1) * 2 and its
    ''' status button the next number, e.g. 1002/1003 for the first order and 1004/1005 for the
    ''' second.
    ''' </summary>
    Public _ParentTabIndex As Integer = 1000
    Public _StartingPositionChildren As Point = New Point(0, 0)
    ''' <summary>
    ''' A positive height here overrides the global button height for every row.
    ''' </summary>
    Public _StartingSizeCildren As Size = New Size(0, 0)
    Public _ListSize As Size

    Public _ControlDistance As Integer = 4
    Public _TextAlign As ContentAlignment = ContentAlignment.MiddleCenter

    ''' <summary>
    ''' The order day shown (tOrder.OrderDateNo). Empty means the current one, read again from the
    ''' OrderDateNumber parameter at the next reload.
    ''' </summary>
    Public _sOrderDateNo As String = ""

    ''' <summary>
    ''' The language form of ucOrderList, whose texts 1-14 name the statuses.
    ''' </summary>
    Public Shared _LanguageFormID As Decimal = 0

    Public Sub New()
        MyBase.New()
        _Children = New List(Of ucItemOrder)
    End Sub

    ''' <summary>
    ''' The name of a status as the order list shows it. Take-away and sitting-in orders say "Open"
    ''' for a new order and "Completed" for a delivered one.
    ''' </summary>
    Public Shared Function _GetOrderStatusDescr(ByVal iStatus As enumOrderStatus, ByVal iOrderDestination As enumOrderDestination) As String
        ' Only the Delivery destination uses the delivery wording; every other destination gets
        ' texts 13 and 14 for new and delivered orders.
        Dim bDelivery As Boolean = (iOrderDestination = enumOrderDestination.Delivery)
        Select Case iStatus
            Case enumOrderStatus.NewOrder
                If bDelivery Then
                    ' Each branch passes the text's number on the language form and its English
                    ' fallback: a new delivery order shows text 2 "New Order", a new take-away
                    ' order text 13 "Open".
                    Return g_cLanguage._GetStringByControlID(_LanguageFormID, 2, "New Order")
                Else
                    Return g_cLanguage._GetStringByControlID(_LanguageFormID, 13, "Open")
                End If
            Case enumOrderStatus.On_hold
                Return g_cLanguage._GetStringByControlID(_LanguageFormID, 3, "On Hold")
            Case enumOrderStatus.Preparing
                Return g_cLanguage._GetStringByControlID(_LanguageFormID, 4, "Preparing")
            Case enumOrderStatus.Processed
                Return g_cLanguage._GetStringByControlID(_LanguageFormID, 5, "Processed")
            Case enumOrderStatus.Out_For_Delivery
                Return g_cLanguage._GetStringByControlID(_LanguageFormID, 6, "Out For Delivery")
            Case enumOrderStatus.Delivered
                If bDelivery Then
                    Return g_cLanguage._GetStringByControlID(_LanguageFormID, 7, "Delivered")
                Else
                    Return g_cLanguage._GetStringByControlID(_LanguageFormID, 14, "Completed")
                End If
            Case enumOrderStatus.Voided
                Return g_cLanguage._GetStringByControlID(_LanguageFormID, 8, "Voided")
            Case enumOrderStatus.Closed
                Return g_cLanguage._GetStringByControlID(_LanguageFormID, 9, "Closed")
            Case enumOrderStatus.AfterEndOfDay
                ' The doubled quotes put literal quotes in the fallback, giving: After the "End of
                ' Day".
                Return g_cLanguage._GetStringByControlID(_LanguageFormID, 10, "After the ""End of Day""")
            Case enumOrderStatus.TheVoided
                Return g_cLanguage._GetStringByControlID(_LanguageFormID, 12, "The Voided")
            Case Else
                ' Any status not listed above falls back to text 1, "Unknown".
                Return g_cLanguage._GetStringByControlID(_LanguageFormID, 1, "Unknown")
        End Select
    End Function

    Private Sub ucItemOrder_Click(sender As System.Object, e As System.EventArgs)
        Try
            _Parent._RaiseClickEvent(CType(sender, ucItemOrder))
        Catch ex As Exception
            g_ErrorMessage("selecting order", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the status picker next to the status button; the picked status reaches the main
    ''' window as an OrderList_StatusChange message.
    ''' </summary>
    Private Sub ucItemOrderStatus_Click(sender As System.Object, e As System.EventArgs)
        Try
            Dim StatusButton As ucItemOrderStatus = CType(sender, ucItemOrderStatus)
            ' The picker gets the button, the cursor position, the order's current status, its
            ' order ID and its destination, and is shown modally with the panel's form as owner.
            Dim frmStatus As New frmSelectOrderStatus(StatusButton, Cursor.Position, StatusButton._OrderButton._iStatus, StatusButton._OrderButton._ID, StatusButton._iOrderDestination)
            ' This is the order's accept time, or its order time when it has none, as set in
            ' _AddItem.
            frmStatus._OrderStarted = StatusButton._OrderStarted
            frmStatus.ShowDialog(_Parent.FindForm())
        Catch ex As Exception
            g_ErrorMessage("changing order status", ex.Message, "Attention", False)
        End Try
    End Sub

    Public Sub _InitList()
        ' Clearing the day number makes m_GetOrders read the OrderDateNumber parameter again
        ' before reloading.
        _sOrderDateNo = ""
        _RefreshList(True)
    End Sub

    ''' <summary>
    ''' bReload reads the orders again and rebuilds the buttons; otherwise the existing buttons are
    ''' only laid out again (after a resize or a scroll).
    ''' </summary>
    Public Sub _RefreshList(ByVal bReload As Boolean)
        Try
            If bReload Then
                ' All buttons are removed first, then one pair is added per row. If loading fails,
                ' m_GetOrders still returns its table, and the list is rebuilt from whatever rows
                ' it holds.
                _RemoveAllOrders()
                For Each row As DataRow In m_GetOrders().Rows
                    _AddItem(row)
                Next
            End If

            Dim iRowHeight As Integer = m_GetRowHeight()
            ' Full row width: the panel minus its scrollbar and three gaps. It is split between
            ' the order button and the status button.
            Dim iWidth As Integer = _Parent.Width - _Parent.scrlMain.Width - 3 * _ControlDistance
            ' With iWidth 300 and a weight of 70 percent, the order button gets 210 px and the
            ' status button the remaining 90 px; CInt rounds the product.
            Dim iOrderWidth As Integer = CInt(iWidth * g_AllOrderItemPurchasedButtonWeightPercent / 100)
            Dim iRow As Integer = 0
            For Each m As ucItemOrder In _Children
                m._Size = New Size(iOrderWidth, iRowHeight)
                ' Row r starts at start Y + r * (row height + gap), so 40 px rows with 4 px gaps
                ' put row 2 at +88.
                m._Location = New Point(_StartingPositionChildren.X + _ControlDistance, _StartingPositionChildren.Y + iRow * (iRowHeight + _ControlDistance))
                m._InitControl()
                m._StatusButton._Size = New Size(iWidth - iOrderWidth, iRowHeight)
                ' m.Right is read after m._InitControl has applied size and location, so the
                ' status button starts one gap right of the order button on the same top.
                m._StatusButton._Location = New Point(m.Right + _ControlDistance, m.Top)
                m._StatusButton._InitControl()
                iRow += 1
            Next
            ' The height is rows * (row height + gap), so an empty list reports height 0.
            _ListSize = New Size(iWidth, iRow * (iRowHeight + _ControlDistance))

        Catch ex As Exception
            g_ErrorMessage("refreshing orders", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Function m_GetRowHeight() As Integer
        If _StartingSizeCildren.Height > 0 Then Return _StartingSizeCildren.Height
        Return CInt(g_AllOrderItemPurchasedButtonHeight)
    End Function

    ''' <summary>
    ''' The orders to list, in order number order.
    ''' </summary>
    Private Function m_GetOrders() As DataTable
        Dim dtOrders As New DataTable("tOrder")
        Dim ADOSQLClConn As New SqlConnection(g_strConnectionString)
        Dim ADOSQLClComm As New SqlCommand()
        Dim ADOSQLClDataAdapter As New SqlDataAdapter(ADOSQLClComm)
        Try
            If _sOrderDateNo.Length = 0 Then
                ' An empty day number is filled from the OrderDateNumber parameter and kept, so
                ' later reloads show the same day until _InitList clears it.
                g_DBParameter.GetDBParameter("OrderDateNumber", _sOrderDateNo, "", False, False)
            End If
            Dim OrderDateNo As Decimal = 0
            ' A value that does not parse leaves OrderDateNo at 0, and the query then matches
            ' OrderDateNo = 0.
            Decimal.TryParse(_sOrderDateNo, OrderDateNo)

            ' Only orders with iOrderMode 0 are read. ISNULL gives destination 0 to orders whose
            ' order type is missing, so the cast in _AddItem always gets a number.
            Dim sSQL As String = " SELECT tOrder.ID, tOrder.OrderNo, tOrder.OrderDateNo, tOrder.dtTime, tOrder.dtAcceptTime, tOrder.iStatus, " &
                                 "        tOrder.dVAT, tOrder.dFinalTotal, tOrder.wID, tOrder.OrderTypeID, tOrder.CustomerContactID, " &
                                 "        ISNULL(tOrderType.iOrderDestination, 0) iOrderDestination, tTable.Descr TableDescr, " &
                                 "        tCustomerContact.sHouseNumber, tStreet.Descr StreetDescr, tCustomerContact.sName, tCustomerContact.sLastName " &
                                 "   FROM tOrder " &
                                 "   LEFT JOIN tOrderType ON tOrderType.ID = tOrder.OrderTypeID " &
                                 "   LEFT JOIN tTable ON tTable.ID = tOrder.TableID " &
                                 "   LEFT JOIN tCustomerContact ON tCustomerContact.ID = tOrder.CustomerContactID " &
                                 "   LEFT JOIN tStreet ON tStreet.ID = tCustomerContact.StreetID " &
                                 "  WHERE tOrder.iOrderMode = 0 AND tOrder.OrderDateNo = @OrderDateNo "
            ADOSQLClComm.Parameters.AddWithValue("@OrderDateNo", OrderDateNo)

            If Not _Parent._bShowAll Then
                ' The half-open range NewOrder <= iStatus < Delivered keeps only the statuses
                ' whose numeric values lie between those two.
                sSQL &= " AND tOrder.iStatus >= @FirstActive AND tOrder.iStatus < @FirstInactive "
                ADOSQLClComm.Parameters.AddWithValue("@FirstActive", CInt(enumOrderStatus.NewOrder))
                ADOSQLClComm.Parameters.AddWithValue("@FirstInactive", CInt(enumOrderStatus.Delivered))
            End If

            If _Parent._sOrderTypeID.Trim.Length > 0 Then
                Dim sTypes As String = ""
                Dim i As Integer = 0
                ' Each ID that parses becomes its own parameter and unparsable entries are
                ' skipped: "3, x, 7" gives "IN (@OrderType0, @OrderType1)" with values 3 and 7.
                ' Substring(1) drops the leading comma.
                For Each sID As String In _Parent._sOrderTypeID.Split(","c)
                    Dim TypeID As Decimal
                    If Decimal.TryParse(sID.Trim, TypeID) Then
                        sTypes &= ", @OrderType" & i.ToString
                        ADOSQLClComm.Parameters.AddWithValue("@OrderType" & i.ToString, TypeID)
                        i += 1
                    End If
                Next
                ' If no entry parses, no type filter is added and every order type is listed.
                If sTypes.Length > 0 Then sSQL &= " AND tOrder.OrderTypeID IN (" & sTypes.Substring(1) & ") "
            End If

            sSQL &= " ORDER BY tOrder.OrderNo "

            ' The command was created empty, so its text and connection are only set here, once
            ' every condition and parameter has been appended.
            ADOSQLClComm.CommandText = sSQL
            ADOSQLClComm.Connection = ADOSQLClConn
            ADOSQLClConn.Open()
            ADOSQLClDataAdapter.Fill(dtOrders)
        Catch ex As Exception
            ' On failure the message is shown and dtOrders is still returned, holding whatever
            ' rows it has, possibly none.
            g_ErrorMessage("loading orders", ex.Message, "Attention", False)
        Finally
            ADOSQLClDataAdapter.Dispose()
            ADOSQLClConn.Close()
            ADOSQLClConn.Dispose()
        End Try
        Return dtOrders
    End Function

    ''' <summary>
    ''' Adds the two buttons of one order row (a row of m_GetOrders) to the list and the panel.
    ''' </summary>
    Private Function _AddItem(ByVal row As DataRow) As ucItemOrder
        Dim NewItem As New ucItemOrder
        ' The count is taken before this button is added, so the first order gets tab indexes base
        ' + 2 and base + 3.
        Dim iCount As Integer = Me._Count

        NewItem._TabIndex = _ParentTabIndex + (iCount + 1) * 2
        NewItem._ID = g_GetFieldDecimal(row("ID"))
        NewItem._OrderNo = g_GetFieldDecimal(row("OrderNo"))
        NewItem._OrderDateNo = g_GetFieldDecimal(row("OrderDateNo"))
        ' A null time leaves _dtTime as it is; the description and the status button's start time
        ' still read it.
        If Not IsDBNull(row("dtTime")) Then NewItem._dtTime = CDate(row("dtTime"))
        NewItem._iStatus = g_GetFieldInteger(row("iStatus"))
        NewItem._VAT = g_GetFieldDecimal(row("dVAT"))
        NewItem._Total = g_GetFieldDecimal(row("dFinalTotal"))
        NewItem._wID = g_GetFieldDecimal(row("wID"))
        NewItem._OrderTypeID = g_GetFieldDecimal(row("OrderTypeID"))
        NewItem._iOrderDestination = CType(g_GetFieldInteger(row("iOrderDestination")), enumOrderDestination)
        ' An order with no customer contact is not saved to a customer yet.
        NewItem._IsSaved = g_GetFieldDecimal(row("CustomerContactID")) > 0
        NewItem._ParentGroupList = Me

        Dim sWho As String
        ' The caller text is the table description first, else the unbound text, else house number
        ' and street (e.g. "12 Main St"), else first and last name.
        If g_GetFieldText(row("TableDescr"), "").Trim.Length > 0 Then
            sWho = "Table: " & g_GetFieldText(row("TableDescr"), "").Trim
        ElseIf Not NewItem._IsSaved Then
            sWho = g_cLanguage._GetStringByControlID(_LanguageFormID, 11, " *** Unbound to Customer ***").Trim
        Else
            sWho = (g_GetFieldText(row("sHouseNumber"), "").Trim & " " & g_GetFieldText(row("StreetDescr"), "").Trim).Trim
            If sWho.Length = 0 Then sWho = (g_GetFieldText(row("sName"), "").Trim & " " & g_GetFieldText(row("sLastName"), "").Trim).Trim
        End If
        ' Order 57 at 19:30 for table 4 totalling 23.5 shows "57  19:30  Table: 4  (23.50)";
        ' "####0" gives at least one digit and no group separators.
        NewItem._Descr = NewItem._OrderNo.ToString("####0") & "  " & NewItem._dtTime.ToString("HH:mm") & "  " & sWho & "  (" & NewItem._Total.ToString("0.00") & ")"
        NewItem.TextAlign = _TextAlign
        NewItem.FlatStyle = FlatStyle.Flat
        ' Each button gets a new Font built from the global order-button face and size, in bold or
        ' regular.
        If g_bOrderButtonFontBold = True Then
            NewItem.Font = New Font(g_sOrderButtonFont, g_iOrderButtonSize, FontStyle.Bold)
        Else
            NewItem.Font = New Font(g_sOrderButtonFont, g_iOrderButtonSize, FontStyle.Regular)
        End If

        Dim StatusButton As New ucItemOrderStatus
        StatusButton._TabIndex = _ParentTabIndex + (iCount + 1) * 2 + 1
        StatusButton._ID = NewItem._ID
        StatusButton._OrderButton = NewItem
        StatusButton._ParentGroupList = Me
        StatusButton._iOrderDestination = NewItem._iOrderDestination
        ' The status button's start time is the accept time if there is one, else the order time.
        If Not IsDBNull(row("dtAcceptTime")) Then
            StatusButton._OrderStarted = CDate(row("dtAcceptTime"))
        Else
            StatusButton._OrderStarted = NewItem._dtTime
        End If
        ' The status text depends on both the status and the destination (see
        ' _GetOrderStatusDescr).
        StatusButton._Descr = _GetOrderStatusDescr(CType(NewItem._iStatus, enumOrderStatus), NewItem._iOrderDestination)
        StatusButton.FlatStyle = FlatStyle.Flat
        NewItem._StatusButton = StatusButton

        _Children.Add(NewItem)
        _Parent.Controls.Add(NewItem)
        _Parent.Controls.Add(StatusButton)
        AddHandler NewItem.Click, AddressOf ucItemOrder_Click
        AddHandler StatusButton.Click, AddressOf ucItemOrderStatus_Click

        Return NewItem
    End Function

    ''' <summary>
    ''' Takes every order button and status button off the panel and disposes of them.
    ''' </summary>
    Public Sub _RemoveAllOrders()
        Try
            ' The first pass takes both buttons of every row off the panel; the second disposes of
            ' them. The list is then emptied and the size reset.
            For Each m As ucItemOrder In _Children
                _Parent.Controls.Remove(m._StatusButton)
                _Parent.Controls.Remove(m)
            Next
            For Each m As ucItemOrder In _Children
                m._StatusButton.Dispose()
                m.Dispose()
            Next
            _Children.Clear()
            _ListSize = New Size(0, 0)
        Catch ex As Exception
            g_ErrorMessage("RemoveAll Orders", ex.Message, "Attention", True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the order button of that order, or Nothing.
    ''' </summary>
    Public Function _GetItemByID(ByVal OrderID As Decimal) As ucItemOrder
        ' A linear search that returns the first button whose _ID matches the order ID.
        For Each m As ucItemOrder In _Children
            If m._ID = OrderID Then Return m
        Next
        Return Nothing
    End Function

End Class
