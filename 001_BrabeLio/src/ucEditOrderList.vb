Imports System.Drawing
''' <summary>
''' User control that stacks one ucItemOrder per loaded order row vertically and scrolls them with
''' the up and down buttons by shifting where the first child is placed.
''' </summary>
Public Class ucEditOrderList

    ''' <summary>
    ''' Children are kept in on-screen order, top to bottom, so _RefreshList, _EnableControls and
    ''' _AddItem can treat the first and last entries as the top and bottom items.
    ''' </summary>
    Public _Children As List(Of ucItemOrder) = Nothing
    Public _ParentTabIndex As Integer = 1000
    ''' <summary>
    ''' Y acts as the scroll offset: the first child is placed at this Y, and the buttons move it by
    ''' half a child height per click.
    ''' </summary>
    Public _StartingPositionChildren As Point = New Point(0, 0)
    ''' <summary>
    ''' Width follows the control width minus the down button and 4 pixels, and only affects items
    ''' added afterwards. Height is multiplied by 1.5 on each _LoadOrders call, so repeated loads
    ''' keep growing it, for example 40, then 60, then 90.
    ''' </summary>
    Public _StartingSizeCildren As Size = New Size(0, 0)
    ''' <summary>
    ''' Grows to the furthest bottom and right edge of the added items, measured from the starting
    ''' position.
    ''' </summary>
    Public _ListSize As Size 'the real dimensions of the list

    Public _ControlDistance As Integer = g_ControlDistance

    ''' <summary>
    ''' Filled only by _ComputeTotals, as sums over the children.
    ''' </summary>
    Public _VAT As Decimal
    Public _Total As Decimal

    Public Event _Item_Click As _OrderClick

    ''' <summary>
    ''' Appended directly after the status condition in the WHERE clause, so any non-empty filter
    ''' must start with a connector such as AND.
    ''' </summary>
    Public _sQueryFilter As String = ""

    ''' <summary>
    ''' Table 0 of this data set holds the order rows that _InitList reads and RemoveAllItems
    ''' clears.
    ''' </summary>
    Private m_Data As New clsData

#Region "Properties"

    ''' <summary>
    ''' Returns 0 rather than failing when the child list has not been created.
    ''' </summary>
    Public ReadOnly Property _Count() As Integer
        Get
            If Not _Children Is Nothing Then
                Return _Children.Count
            Else
                Return 0
            End If
        End Get
    End Property

#End Region


    Public Sub New()

        ' This call is required by designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _Children = New List(Of ucItemOrder)

    End Sub

#Region "Events handling"
    Private Sub ucEditOrderList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Existing children keep their size, because only the width used for new items changes. They
    ''' are only repositioned, and the scroll buttons are re-evaluated for the new height.
    ''' </summary>
    Private Sub ucEditOrderList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        _StartingSizeCildren.Width = Me.Width - (btnDown.Width + 4)
        _RefreshList()
        _EnableControls()
    End Sub

#End Region

    ''' <summary>
    ''' Sets the child size and left edge before _InitList, because _AddItem reads them for every
    ''' new item.
    ''' </summary>
    Public Sub _LoadOrders(ByVal sFilter As String)
        _StartingSizeCildren.Width = Me.Width - (btnDown.Width + 4)
        _StartingSizeCildren.Height = _StartingSizeCildren.Height * 1.5
        _StartingPositionChildren.X = 0
        _InitList(sFilter)
    End Sub

    Public Sub _RaiseClickEvent(ByVal ucItem As ucItemOrder)
        RaiseEvent _Item_Click(ucItem)
    End Sub

    ''' <summary>
    ''' Down is enabled while the last child's bottom lies below the visible height, and up while
    ''' the first child's top is above 0; both are disabled when there are no children.
    ''' </summary>
    Public Sub _EnableControls()
        Dim i As Integer = 0
        i = _Count
        btnDown.Enabled = i > 0 AndAlso _Children.Item(i - 1).Bottom > Height
        btnUp.Enabled = i > 0 AndAlso _Children.Item(0).Top < 0
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        ' Moving the first child down scrolls towards earlier orders; with a child height of 60
        ' each click shifts the list by 30 pixels.
        _StartingPositionChildren.Y += _StartingSizeCildren.Height / 2
        _RefreshList()
        _EnableControls()
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        ' Moving the first child up reveals the items below the visible area.
        _StartingPositionChildren.Y -= _StartingSizeCildren.Height / 2
        _RefreshList()
        _EnableControls()
    End Sub

    Public Sub _AddClickHandler(ByVal ucItem As ucItemOrder)
        AddHandler ucItem.Click, AddressOf ucOrder_Click
    End Sub

    ''' <summary>
    ''' The handler detaches itself after raising _Item_Click, so the same item raises no further
    ''' clicks until _AddClickHandler attaches it again.
    ''' </summary>
    Private Sub ucOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ucItem As ucItemOrder
        ucItem = sender
        _RaiseClickEvent(ucItem)
        RemoveHandler ucItem.Click, AddressOf ucOrder_Click
    End Sub

    ''' <summary>
    ''' Disposes the current children, stores the filter, runs the order query and adds one child
    ''' per row in dtTime order; any failure is shown as a message and leaves the items added so
    ''' far.
    ''' </summary>
    Public Sub _InitList(ByVal sFilter As String)
        Try
            RemoveAllItems()
            _sQueryFilter = sFilter
            GetAllItemOrder()
            Dim drItem As DataRow
            If m_Data._DataSet.Tables.Count > 0 Then
                If m_Data._DataSet.Tables(0).Rows.Count > 0 Then
                    For Each drItem In m_Data._DataSet.Tables(0).Rows
                        ' Every column, the ID included, is read as a Decimal to match the
                        ' _AddItem parameters.
                        _AddItem(g_GetFieldDecimal(drItem.Item("ID")), g_GetFieldDecimal(drItem.Item("OrderDateNo")), g_GetFieldDecimal(drItem.Item("OrderNo")), g_GetFieldDecimal(drItem.Item("dVAT")), g_GetFieldDecimal(drItem.Item("dFinalTotal")))
                    Next
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try
    End Sub

    ''' <summary>
    ''' Lays the children out again from the current scroll offset. Each item goes just below the
    ''' previous one plus _ControlDistance, using the previous item's position already updated in
    ''' this same pass.
    ''' </summary>
    Public Sub _RefreshList()
        Try
            Dim sOrderNo As String = ""
            Dim iIndex As Integer = 0
            Dim iBottom As Integer = _StartingPositionChildren.Y
            Dim ucPrevItem As ucItemOrder = Nothing
            If Not _Children Is Nothing AndAlso _Children.Count > 0 Then
                For Each ucItem As ucItemOrder In _Children
                    If iIndex > 0 Then
                        ucPrevItem = _Children.Item(iIndex - 1)
                        iBottom = ucPrevItem.Bottom + _ControlDistance
                    End If
                    ucItem.Location = New Point(_StartingPositionChildren.X, iBottom)
                    ucItem.Refresh()
                    iIndex += 1
                Next
            End If
        Catch ex As Exception
            g_ErrorMessage("adding item", ex.Message, "Attention", True)
        End Try
    End Sub

    ''' <summary>
    ''' Errors are swallowed, so a failure part-way leaves partial sums in _VAT and _Total.
    ''' </summary>
    Public Sub _ComputeTotals()
        Try
            _VAT = 0
            _Total = 0
            If Not _Children Is Nothing AndAlso _Children.Count > 0 Then
                For Each ucItem As ucItemOrder In _Children
                    _VAT += ucItem._VAT
                    _Total += ucItem._Total
                Next
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' For each listed order, deletes its lines together with their food lines, variations and
    ''' toppings. The order row itself is kept: it is marked Cancelled with its amounts and customer
    ''' cleared. The displayed children are not removed here.
    ''' </summary>
    Public Sub _DeleteList()
        If Not _Children Is Nothing AndAlso _Children.Count > 0 Then
            Try
                Dim db As New BrabeLioDataContext(g_strConnectionString)
                For Each ucItem As ucItemOrder In _Children
                    ' ToList loads the lines first, so the query is not still being enumerated
                    ' while rows are marked for deletion.
                    For Each tL In (From l In db.tOrderLines Where l.OrderID = ucItem._ID Select l).ToList()
                        If tL IsNot Nothing Then
                            ' Food lines have their amounts and order-line link cleared and saved
                            ' before they are deleted in a second submit.
                            Dim t = (From l In db.tOLFoodLines Where l.OrderLineID = tL.ID Select l).ToList()
                            If t IsNot Nothing Then
                                For Each ot In t
                                    ot.dPrice = 0
                                    ot.OrderLineID = Nothing
                                    ot.iTimes = 0
                                Next
                                db.SubmitChanges()
                                For Each ot In t
                                    db.tOLFoodLines.DeleteOnSubmit(ot)
                                Next
                                db.SubmitChanges()
                            End If
                            ' Without ToList this query runs when the loop enumerates it.
                            Dim tv = (From v In db.tOLVariations Where v.OrderLineID = tL.ID Select v)
                            If tv IsNot Nothing Then
                                For Each ot In tv
                                    db.tOLVariations.DeleteOnSubmit(ot)
                                Next
                                db.SubmitChanges()
                            End If
                            Dim tT = (From vT In db.tOLToppings Where vT.OrderLineID = tL.ID Select vT).ToList()
                            If tT IsNot Nothing Then
                                For Each ot In tT
                                    ot.dPrice = 0
                                    ot.OrderLineID = Nothing
                                Next
                                db.SubmitChanges()
                                For Each ot In tT
                                    db.tOLToppings.DeleteOnSubmit(ot)
                                Next
                                db.SubmitChanges()
                            End If
                            ' The order line is zeroed and unlinked and saved before it is deleted
                            ' in the next submit.
                            tL.dPiece = 0
                            tL.dPrice = 0
                            tL.dTotal = 0
                            tL.dVAT = 0
                            tL.OrderID = Nothing
                            tL.FoodID = 0
                        End If
                        db.SubmitChanges()
                        If tL IsNot Nothing Then
                            db.tOrderLines.DeleteOnSubmit(tL)
                        End If
                        db.SubmitChanges()
                    Next
                    ' The name is bracketed because To is a Visual Basic keyword and names are not
                    ' case-sensitive.
                    Dim [tO] = (From o In db.tOrders Where o.ID = ucItem._ID Select o).FirstOrDefault
                    If Not [tO] Is Nothing Then
                        [tO].CustomerContactID = Nothing
                        [tO].dVAT = 0
                        [tO].dTotalExVAT = 0
                        [tO].dFinalTotal = 0
                        [tO].iStatus = enumOrderStatus.Cancelled
                        db.SubmitChanges()
                    End If
                Next
            Catch ex As Exception
                g_ErrorMessage("deleting orders", ex.Message, "Attention", False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Creates a child below the current last one, registers it as a control and returns it. It
    ''' returns Nothing if creation fails, and may return an item never added if a later step
    ''' throws.
    ''' </summary>
    Public Function _AddItem(ByVal ID As Decimal, ByVal OrderDateNo As Decimal, ByVal OrderNo As Decimal, ByVal VAT As Decimal, ByVal Total As Decimal) As ucItemOrder
        Dim MyVerticalPosition As Integer
        Dim ucPrevItem As ucItemOrder = Nothing
        Dim ucItem As ucItemOrder = Nothing
        Try
            MyVerticalPosition = _StartingPositionChildren.Y
            Dim MyChildIndex As Integer = _Count
            ucItem = New ucItemOrder
            ucItem._OrderDateNo = OrderDateNo
            ucItem._OrderNo = OrderNo
            ' Tab order follows the add order; with _ParentTabIndex 1000 the third item, index 2,
            ' gets 1003.
            ucItem._TabIndex = _ParentTabIndex + MyChildIndex + 1
            ucItem._ID = ID
            ucItem._Size = New Size(_StartingSizeCildren.Width, _StartingSizeCildren.Height)
            ucItem._VAT = VAT
            ucItem._Total = Total
            ' Items after the first are placed _ControlDistance below the last child's bottom, not
            ' at a computed row offset.
            If MyChildIndex > 0 Then
                ucPrevItem = _Children.Item(_Children.Count - 1)
                MyVerticalPosition = ucPrevItem.Bottom + _ControlDistance
            End If
            ucItem._Location = New Point(_StartingPositionChildren.X, MyVerticalPosition)
            If _ListSize.Height < ucItem.Bottom - _StartingPositionChildren.Y Then
                _ListSize.Height = ucItem.Bottom - _StartingPositionChildren.Y
            End If
            If _ListSize.Width < ucItem.Right - _StartingPositionChildren.X Then
                _ListSize.Width = ucItem.Right - _StartingPositionChildren.X
            End If
            ' Only the first item adds a further _ControlDistance plus one child width to the
            ' tracked list width.
            If MyChildIndex = 0 Then
                _ListSize.Width += _ControlDistance + _StartingSizeCildren.Width
            End If
            ' For OrderNo 12, VAT 1234.5 and Total 5 this gives "(12) VAT=1,234.50 Total=5.00",
            ' with separators following the current culture.
            ucItem._Descr = "(" & OrderNo.ToString("####0") & ") VAT=" & VAT.ToString("#,###,##0.00") & " Total=" & Total.ToString("#,###,##0.00")
            ucItem._InitControl()
            _Children.Add(ucItem)
            ' The item is added to _Children before Controls, so _Count already includes it when
            ' _EnableControls runs below.
            Me.Controls.Add(ucItem)
            ucItem.Visible = True
            ucItem.Font = New Font(btnDown.Font.FontFamily, btnDown.Font.Size)
            ' This is the handler that ucOrder_Click removes after the first click.
            AddHandler ucItem.Click, AddressOf ucOrder_Click
            _EnableControls()
        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try
        Return ucItem
    End Function
    ''' <summary>
    ''' Builds the order query, limited to status values 0 to 5 plus the stored filter, with
    ''' customer name and street joined in. Left joins keep orders that have no contact.
    ''' </summary>
    Private Sub GetAllItemOrder()
        Dim sQuery As String = "   SELECT tOrder.ID, tOrder.CustomerContactID, tOrder.sComments, tOrder.OrderNo, tOrder.OrderDateNo, " & _
                                "         tOrder.dTotalExVAT, tOrder.dTotalIncVAT, tOrder.dVAT, tOrder.dFinalTotal, tOrder.dDiscount, " & _
                                "        tOrder.dtTime, tOrder.UserID, tOrder.iStatus, " & _
                                "           tCustomerContact.sName, tCustomerContact.sLastName, " & _
                                "          tCustomerContact.sHouseNumber, tStreet.Descr StreetName " & _
                                "     FROM tOrder " & _
                                "   Left Join tCustomerContact on tCustomerContact.ID = tOrder.CustomerContactID " & _
                                "   Left Join tStreet on tStreet.ID = tCustomerContact.StreetID " & _
                                "    WHERE tOrder.iStatus in ( 0,1,2,3,4,5 )  " & _sQueryFilter & _
                                " ORDER BY tOrder.dtTime  "
        ' Loads the result into m_Data as a table named tOrder keyed on ID.
        m_Data._AddTable(sQuery, "tOrder", "ID")
    End Sub
    'remove all loaded items
    Private Sub RemoveAllItems()
        ' Children are cleared only when table 0 already holds rows. They are taken off the form
        ' first, then disposed, then dropped from the list, and finally the table rows are
        ' emptied.
        Try
            Dim ucItem As ucItemOrder
            If Not m_Data._DataSet Is Nothing AndAlso m_Data._DataSet.Tables.Count > 0 Then
                If m_Data._DataSet.Tables(0).Rows.Count > 0 Then
                    For Each ucItem In _Children
                        Me.Controls.Remove(ucItem)
                    Next
                    For Each ucItem In _Children
                        ucItem.Dispose()
                    Next
                    _Children.Clear()
                    Me.Refresh()
                    m_Data._DataSet.Tables(0).Rows.Clear()
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try
    End Sub
    'get item by ID
    Private Function GetItemByID(ByVal OrderID As Decimal) As ucItemOrder
        ' Linear search that returns the first child with a matching ID, or Nothing when there is
        ' none.
        For Each ucItem As ucItemOrder In _Children
            If ucItem._ID = OrderID Then
                Return ucItem
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Signature of _Item_Click: handlers receive the clicked child control.
    ''' </summary>
    Public Delegate Sub _OrderClick(ByVal ucItem As ucItemOrder)
End Class
