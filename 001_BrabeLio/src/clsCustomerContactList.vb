Option Compare Text
Imports System.Data.SqlClient

''' <summary>
''' The addresses (tCustomerContact rows) of one customer as buttons in ucCustomerContactList,
''' the default one marked "* " and the selected one highlighted. A button carries the contact ID
''' in _ID and the customer ID in _ExtraID.
''' </summary>
Public Class clsCustomerContactList

    ''' <summary>
    ''' The address buttons in display order, filled by _AddItem and emptied by RemoveAllContacts.
    ''' The constructor replaces the Nothing start value, so the loops over it need no check.
    ''' </summary>
    Public _Children As List(Of ucItemCustomerContact) = Nothing
    Public ReadOnly Property _Count() As Integer
        Get
            If (_Children IsNot Nothing) Then
                Return _Children.Count()
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Must be set before _RefreshList or _AddItem runs, since both read its size, scroll bar or
    ''' Controls. A Nothing parent ends _RefreshList in its error message.
    ''' </summary>
    Public _Parent As ucCustomerContactList = Nothing
    Public _ParentTabIndex As Integer = 1000
    Public _StartingPositionChildren As Point = New Point(0, 0)
    ''' <summary>
    ''' Only Height is used, as the row height when it is above zero; the width always comes from
    ''' the parent.
    ''' </summary>
    Public _StartingSizeCildren As Size = New Size(0, 0)
    Public _ListSize As Size

    Public _ControlDistance As Integer = 4
    Public _TextAlign As ContentAlignment = ContentAlignment.MiddleCenter
    ''' <summary>
    ''' Compared only when a button is created, so a new value shows only after _RefreshList runs
    ''' with bReload True.
    ''' </summary>
    Public _SelectedContactID As Decimal = 0

    Public Sub New()
        MyBase.New()
        _Children = New List(Of ucItemCustomerContact)
    End Sub

    Private Sub ucItemCustomerContact_Click(sender As System.Object, e As System.EventArgs)
        Try
            ' Hands the clicked button, which carries the contact ID in _ID, to the parent. A
            ' failure there becomes a message rather than an exception.
            _Parent._RaiseClickEvent(CType(sender, ucItemCustomerContact))
        Catch ex As Exception
            g_ErrorMessage("selecting address", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' bReload reads the customer's addresses again and rebuilds the buttons; otherwise the
    ''' existing buttons are only laid out again (after a resize or a scroll).
    ''' </summary>
    Public Sub _RefreshList(ByVal bReload As Boolean, ByVal CustomerID As Decimal)
        Try
            If bReload Then
                ' The old buttons are removed before the query runs, so a load that fails before
                ' any row arrives leaves an empty list rather than stale addresses.
                RemoveAllContacts()
                For Each row As DataRow In m_GetContacts(CustomerID).Rows
                    _AddItem(row, CustomerID)
                Next
            End If

            Dim iRowHeight As Integer = m_GetRowHeight()
            ' Parent width less the scroll bar and a gap on each side. A parent 400 wide with a
            ' 20-wide scroll bar and gap 4 gives buttons 372 wide.
            Dim iWidth As Integer = _Parent.Width - _Parent.scrlMain.Width - 2 * _ControlDistance
            Dim iRow As Integer = 0
            For Each m As ucItemCustomerContact In _Children
                m._Size = New Size(iWidth, iRowHeight)
                ' Rows stack from the starting point with one gap between them. With row height 60
                ' and gap 4, the third button (iRow 2) sits 4 right of and 128 below the start.
                m._Location = New Point(_StartingPositionChildren.X + _ControlDistance, _StartingPositionChildren.Y + iRow * (iRowHeight + _ControlDistance))
                m._InitControl()
                iRow += 1
            Next
            ' The height counts a gap after the last row, so three rows of 60 give 192; with no
            ' buttons it is 0.
            _ListSize = New Size(iWidth, iRow * (iRowHeight + _ControlDistance))
        Catch ex As Exception
            g_ErrorMessage("refreshing addresses", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Function m_GetRowHeight() As Integer
        If _StartingSizeCildren.Height > 0 Then Return _StartingSizeCildren.Height
        Return CInt(g_AllOrderItemPurchasedButtonHeight)
    End Function

    ''' <summary>
    ''' The customer's addresses that are not deleted, the default first.
    ''' </summary>
    Private Function m_GetContacts(ByVal CustomerID As Decimal) As DataTable
        Dim dtContacts As New DataTable("tCustomerContact")
        Dim ADOSQLClConn As New SqlConnection(g_strConnectionString)
        ' Deleted addresses are left out, the default comes first and the rest follow by ID. The
        ' LEFT JOINs keep an address with no street, area or post code, and its NULL description
        ' is treated as empty by _AddItem.
        Dim ADOSQLClComm As New SqlCommand(" SELECT tCustomerContact.ID, tCustomerContact.sName, tCustomerContact.sLastName, tCustomerContact.sPhone, " &
                                           "        tCustomerContact.sHouseNumber, tStreet.Descr StreetDescr, tCustomerContact.sAddress2, tCustomerContact.sFloor, " &
                                           "        tArea.Descr AreaDescr, tPostCode.Descr PostCodeDescr, tCustomerContact.IsDefault " &
                                           "   FROM tCustomerContact " &
                                           "   LEFT JOIN tStreet ON tStreet.ID = tCustomerContact.StreetID " &
                                           "   LEFT JOIN tArea ON tArea.ID = tCustomerContact.AreaID " &
                                           "   LEFT JOIN tPostCode ON tPostCode.ID = tCustomerContact.PostCodeID " &
                                           "  WHERE tCustomerContact.CustomerID = @CustomerID AND tCustomerContact.isdeleted = 0 " &
                                           "  ORDER BY tCustomerContact.IsDefault DESC, tCustomerContact.ID ", ADOSQLClConn)
        Dim ADOSQLClDataAdapter As New SqlDataAdapter(ADOSQLClComm)
        Try
            ADOSQLClComm.Parameters.AddWithValue("@CustomerID", CustomerID)
            ADOSQLClConn.Open()
            ADOSQLClDataAdapter.Fill(dtContacts)
        Catch ex As Exception
            ' The error is shown and the table is returned as far as it was filled, so the caller
            ' never gets an exception.
            g_ErrorMessage("loading addresses", ex.Message, "Attention", False)
        Finally
            ADOSQLClDataAdapter.Dispose()
            ADOSQLClConn.Close()
            ADOSQLClConn.Dispose()
        End Try
        Return dtContacts
    End Function

    ''' <summary>
    ''' One address button: name and phone on the first line, the address on the second, as in
    ''' "John Smith  555-1234" / "12 High Street, 2nd, Centre 12345".
    ''' </summary>
    Private Function _AddItem(ByVal row As DataRow, ByVal CustomerID As Decimal) As ucItemCustomerContact
        Dim NewItem As New ucItemCustomerContact
        Dim iCount As Integer = Me._Count

        ' iCount is taken before the button is added, so with the default _ParentTabIndex of 1000
        ' the buttons get 1001, 1002 and so on.
        NewItem._TabIndex = _ParentTabIndex + iCount + 1
        NewItem._ID = g_GetFieldDecimal(row("ID"))
        NewItem._ExtraID = CustomerID
        NewItem._IsDefault = g_GetFieldBoolean(row("IsDefault"))

        Dim sName As String = (g_GetFieldText(row("sName"), "").Trim & " " & g_GetFieldText(row("sLastName"), "").Trim).Trim
        Dim lAddress As New List(Of String)
        Dim sStreet As String = (g_GetFieldText(row("sHouseNumber"), "").Trim & " " & g_GetFieldText(row("StreetDescr"), "").Trim).Trim
        ' Empty parts are dropped so no stray commas appear. House number 12 on High Street, with
        ' no second line or floor, in area Centre with post code 12345, gives "12 High Street,
        ' Centre 12345".
        For Each sPart As String In New String() {sStreet, g_GetFieldText(row("sAddress2"), "").Trim, g_GetFieldText(row("sFloor"), "").Trim,
                                                  (g_GetFieldText(row("AreaDescr"), "").Trim & " " & g_GetFieldText(row("PostCodeDescr"), "").Trim).Trim}
            If sPart.Length > 0 Then lAddress.Add(sPart)
        Next
        ' Name and phone stay two spaces apart even when either is empty, and the joined address
        ' goes on the second line.
        NewItem._Descr = sName & "  " & g_GetFieldText(row("sPhone"), "").Trim & vbCrLf & String.Join(", ", lAddress.ToArray)
        NewItem.TextAlign = _TextAlign
        If NewItem._ID = _SelectedContactID Then NewItem.BackColor = Color.LightCyan

        _Children.Add(NewItem)
        ' The button goes onto the parent directly. This class only lays it out and keeps the
        ' reference so it can be removed later.
        _Parent.Controls.Add(NewItem)
        AddHandler NewItem.Click, AddressOf ucItemCustomerContact_Click
        Return NewItem
    End Function

    Private Sub RemoveAllContacts()
        ' Every button leaves the parent's Controls before any is disposed, and the list is
        ' cleared only after both loops.
        For Each m As ucItemCustomerContact In _Children
            _Parent.Controls.Remove(m)
        Next
        For Each m As ucItemCustomerContact In _Children
            m.Dispose()
        Next
        _Children.Clear()
        _ListSize = New Size(0, 0)
    End Sub

End Class
