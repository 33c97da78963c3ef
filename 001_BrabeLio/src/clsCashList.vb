''' <summary>
''' Builds a touch grid of cash denominations on a parent ucCashConsole and holds lookup tables for
''' order-type fields and tax tables. `_InitList` reads every money type from the database, largest
''' amount first, and feeds each one to `_AddItem`. `_AddItem` creates a ucItemCash plus an add
''' button and a remove button, and adds all three to the parent's Controls. Both buttons send their
''' clicks through one handler to `_Parent._RaiseClickEvent`; the add button carries the amount and
''' the remove button carries its negative. `_Parent` must be set before `_InitList` or `_AddItem`,
''' and `_RefreshList` lays the rows out again to fit the parent's current size. The tax list splits
''' a VAT total over its tax-table details so that the rows add up exactly to the rounded total.
''' </summary>
Public Class clsCashList

    Public _Children As List(Of ucItemCash) = Nothing
    ''' <summary>
    ''' Returns 0 instead of failing when `_Children` is Nothing.
    ''' </summary>
    Public ReadOnly Property _Count() As Integer
        Get
            If (_Children IsNot Nothing) Then
                Return _Children.Count()
            Else
                Return 0
            End If
        End Get
    End Property

    Public _Parent As ucCashConsole = Nothing
    ''' <summary>
    ''' Base for tab order: the item at zero-based position n gets base + (n+1)*2, and both of its
    ''' buttons get base + (n+1)*2 + 1. With base 1000, the first item gets 1002 and its buttons get
    ''' 1003.
    ''' </summary>
    Public _ParentTabIndex As Integer = 1000
    Public _StartingPositionChildren As Point = New Point(0, 0)
    Public _StartingSizeCildren As Size = New Size(0, 0)
    Public _ListSize As Size

    Public _ControlDistance As Integer = 4
    Public _TextAlign As ContentAlignment = ContentAlignment.MiddleCenter
    Public _iRemoveBtnWidth As Integer = 60

    Public _ImageList As ImageList = Nothing
    Public _MoneyList As IQueryable(Of tMoneyType)

    ''' <summary>
    ''' Item counts for the left column (amount above 1) and the right column (amount 1 or less).
    ''' `_AddItem` increments them, `RemoveAllCashs` resets them, and `_RefreshList` uses the larger
    ''' one to size rows.
    ''' </summary>
    Public _Col1No As Integer = 0
    Public _Col2No As Integer = 0
    Public Sub New()
        MyBase.New()
        _Children = New List(Of ucItemCash)
    End Sub

    ''' <summary>
    ''' Shared by every add and remove button. The sign of the button's `_dAmount` is what tells an
    ''' addition from a removal. Any exception, including a failed cast of sender, is swallowed
    ''' without a message.
    ''' </summary>
    Private Sub ucItemCash_Click(sender As System.Object, e As System.EventArgs)
        Try

            Dim CashButton As ucItemCashButton = sender
            _Parent._RaiseClickEvent(CashButton)

        Catch ex As Exception

        End Try
    End Sub

    Public Sub _InitList()
        Try
            Dim context As New BrabeLioDataContext(g_strConnectionString)

            ' Clears the previous controls and column counts first, so calling `_InitList` again
            ' rebuilds the grid instead of duplicating it.
            RemoveAllCashs()

            ' Descending order places the larger denominations in the first rows. `_RefreshList`
            ' does nothing until this field has been assigned.
            _MoneyList = From t In context.tMoneyTypes
                             Select t
                         Order By t.dAmount Descending

            If _MoneyList IsNot Nothing Then
                For Each m As tMoneyType In _MoneyList
                    _AddItem(m.ID, m.Descr, m.dAmount)
                Next
            End If
        Catch ex As Exception
            g_ErrorMessage("_InitList Cash", ex.Message, "Attention", True)
        End Try
    End Sub
    ''' <summary>
    ''' Resizes and repositions every existing item and its buttons to fit the parent's current
    ''' height and width. Each column is packed from the top using its own row counter.
    ''' </summary>
    Public Sub _RefreshList()

        Try
            Dim iCol1 As Integer = 0
            Dim iCol2 As Integer = 0

            ' Row height comes from the fuller column so that column fits the parent's height.
            ' Example: parent height 500, distance 4, 8 left items gives (500 - 20 - 32) / 8 - 4 =
            ' 52. If both counts are 0 the division has no finite result, the conversion throws,
            ' and the error ends in the Catch.
            If _Col1No > _Col2No Then
                Me._StartingSizeCildren.Height = (Me._Parent.Height() - 20 - _ControlDistance * _Col1No) / _Col1No - _ControlDistance
            Else
                Me._StartingSizeCildren.Height = (Me._Parent.Height() - 20 - _ControlDistance * _Col2No) / _Col2No - _ControlDistance
            End If

            If Me._MoneyList IsNot Nothing Then
                For Each m As ucItemCash In _Children

                    ' Item width is half of what remains after reserving room for the buttons.
                    ' With a parent width of 800 and a button width of 60, that is (800 - 300) / 2
                    ' = 250.
                    m._Size = New Size((_Parent.Width() - (_iRemoveBtnWidth * 4 + 60)) / 2, _StartingSizeCildren.Height)
                    ' Amounts of 1 or less start at half the parent's width. Their row comes from
                    ' iCol2, so each column's rows begin at 0.
                    If m._dAmount <= 1 Then
                        m._Location = New Point(_StartingPositionChildren.X() + _Parent.Width() / 2, _StartingPositionChildren.Y() + iCol2 * (_ControlDistance + _StartingSizeCildren.Height))
                    Else
                        m._Location = New Point(_StartingPositionChildren.X(), _StartingPositionChildren.Y() + iCol1 * (_ControlDistance + _StartingSizeCildren.Height))
                    End If


                    ' Font height is a quarter of the row height, so a 52-pixel row gets a size-13
                    ' bold font.
                    m.Font = New Font(m.Font.Name, Single.Parse(Me._StartingSizeCildren.Height() * 0.25), FontStyle.Bold)
                    m._InitControl()
                    m._AddButton._Size = New Size(_iRemoveBtnWidth, _StartingSizeCildren.Height)
                    ' The buttons are placed from `m.Right` and `m.Top`, so they are read after
                    ' the item's size and location have been set.
                    m._AddButton._Location = New Point(m.Right + 2, m.Top)
                    m._AddButton._InitControl()

                    m._RemoveButton._Size = New Size(_iRemoveBtnWidth, _StartingSizeCildren.Height)
                    m._RemoveButton._Location = New Point(m._AddButton.Right() + 2, m.Top)
                    m._RemoveButton._InitControl()

                    ' Advances only the counter of the column the item was just placed in.
                    If m._dAmount <= 1 Then
                        iCol2 += 1
                    Else
                        iCol1 += 1
                    End If

                Next
            End If

        Catch ex As Exception
            g_ErrorMessage("adding Cash", ex.Message, "Attention", True)
        End Try

    End Sub
    Public Function _AddItem(ByVal ID As Decimal, ByVal sDescr As String, dAmount As Decimal) As ucItemCash
        Dim NewItem As ucItemCash = Nothing
        Try
            ' Starting row height comes from a global setting; `_RefreshList` later replaces it
            ' with a height that fits the parent.
            Me._StartingSizeCildren.Height = g_AllOrderItemPurchasedButtonHeight

            ' Zero-based position of the new item, read before it is added to `_Children`.
            Dim iCount As Integer = Me._Count
            NewItem = New ucItemCash()
            NewItem._TabIndex = _ParentTabIndex + (iCount + 1) * 2

            NewItem._ID = ID
            NewItem._dAmount = dAmount


            NewItem._Size = New Size((_Parent.Width() - (_iRemoveBtnWidth * 4 + 16)) / 2, Me._StartingSizeCildren.Height)
            NewItem._ParentGroupList = Me

            ' The row here uses the overall index, not a per-column index. With amounts 50, 20, 1,
            ' the item for 1 lands in row 2 of the right column until `_RefreshList` moves it to
            ' row 0.
            If dAmount <= 1 Then
                NewItem._Location = New Point(_StartingPositionChildren.X() + _Parent.Width() / 2, Me._StartingPositionChildren.Y() + iCount * (_ControlDistance + Me._StartingSizeCildren.Height))
                _Col2No += 1
            Else
                NewItem._Location = New Point(_StartingPositionChildren.X(), Me._StartingPositionChildren.Y() + iCount * (_ControlDistance + Me._StartingSizeCildren.Height))
                _Col1No += 1
            End If

            ' The list height only grows, to cover (iCount+1) rows.
            If _ListSize.Height < (iCount + 1) * (_ControlDistance + _StartingSizeCildren.Height()) Then
                _ListSize.Height = (iCount + 1) * (_ControlDistance + _StartingSizeCildren.Height())
            End If
            ' Width is added only when the first item is created.
            If iCount = 0 Then
                _ListSize.Width += _ControlDistance + Me._StartingSizeCildren.Width()
            End If

            NewItem._Descr = sDescr
            NewItem.FlatStyle = FlatStyle.Flat
            ' Setting the hover and pressed colours to the back colour keeps the flat button's
            ' colour unchanged on touch.
            NewItem.FlatAppearance.MouseDownBackColor = NewItem.BackColor
            NewItem.FlatAppearance.MouseOverBackColor = NewItem.BackColor

            NewItem._InitControl()

            _Children.Add(NewItem)
            _Parent.Controls.Add(NewItem)
            NewItem.Visible = True

            ' The add button carries the positive amount and shows image 0 from the shared image
            ' list.
            NewItem._AddButton = New ucItemCashButton()

            NewItem._AddButton.TabIndex = _ParentTabIndex + (iCount + 1) * 2 + 1

            NewItem._AddButton._dAmount = dAmount

            NewItem._AddButton._Size = New Size(_iRemoveBtnWidth, Me._StartingSizeCildren.Height())

            NewItem._AddButton.ForeColor = Color.Red

            NewItem._AddButton._Location = New Point(NewItem.Right() + 2, NewItem._Location.Y())
            NewItem._AddButton._Descr = ""
            NewItem._AddButton.ImageList = Me._ImageList
            NewItem._AddButton.ImageIndex = 0

            NewItem._AddButton.Visible = True
            NewItem._AddButton._InitControl()

            _Parent.Controls.Add(NewItem._AddButton)

            AddHandler NewItem._AddButton.Click, AddressOf ucItemCash_Click

            'new remove button
            NewItem._RemoveButton = New ucItemCashButton()

            NewItem._RemoveButton.TabIndex = _ParentTabIndex + (iCount + 1) * 2 + 1

            ' The negated amount marks a removal, so a 20 button sends -20.
            NewItem._RemoveButton._dAmount = dAmount * -1

            NewItem._RemoveButton._Size = New Size(_iRemoveBtnWidth, Me._StartingSizeCildren.Height())

            NewItem._RemoveButton.ForeColor = Color.Red

            NewItem._RemoveButton._Location = New Point(NewItem._AddButton.Right() + 2, NewItem._Location.Y())
            NewItem._RemoveButton._Descr = ""
            NewItem._RemoveButton.ImageList = Me._ImageList
            NewItem._RemoveButton.ImageIndex = 1
            NewItem._RemoveButton.Visible = True
            NewItem._RemoveButton._InitControl()

            _Parent.Controls.Add(NewItem._RemoveButton)
            AddHandler NewItem._RemoveButton.Click, AddressOf ucItemCash_Click

        Catch ex As Exception
            g_ErrorMessage("adding Cash", ex.Message, "Attention", True)
        End Try
        Return NewItem
    End Function
    ''' <summary>
    ''' Detaches every item and both of its buttons from the parent, then disposes them, then clears
    ''' the list and the column counts.
    ''' </summary>
    Private Sub RemoveAllCashs()
        Try
            For Each m As ucItemCash In _Children
                _Parent.Controls.Remove(m._AddButton)
                _Parent.Controls.Remove(m._RemoveButton)
                _Parent.Controls.Remove(m)
            Next
            For Each m As ucItemCash In _Children
                If m._AddButton IsNot Nothing Then m._AddButton.Dispose()
                m._RemoveButton.Dispose()
                m.Dispose()
            Next
            _Children.Clear()
            _Col1No = 0
            _Col2No = 0
        Catch ex As Exception
            g_ErrorMessage("RemoveAll Cash", ex.Message, "Attention", True)
        End Try
    End Sub
    ''' <summary>
    ''' Linear search that returns the first item with the given ID, or Nothing.
    ''' </summary>
    Public Function _GetItemByID(ByVal CashID As Decimal) As ucItemCash

        For Each m As ucItemCash In _Children
            If m._ID = CashID Then Return m
        Next
        Return Nothing

    End Function

End Class

''' <summary>
''' Holds a description, a timestamp and an optional web order.
''' </summary>
Public Class clsIncomeCallData
    Public _Descr As String
    Public _TimeStamp As DateTime
    Public _WebData As clsWebOrder = Nothing
    Public Sub New(ByVal Descr As String, ByVal dtTimeStamp As DateTime, ByVal WebData As clsWebOrder)

        _Descr = Descr
        _TimeStamp = dtTimeStamp
        _WebData = WebData

    End Sub
End Class

''' <summary>
''' Keeps order types in insertion order. Duplicate IDs are not checked, and `_GetOrderType` returns
''' the first match or Nothing.
''' </summary>
Public Class clsOrderTypeFiledList
    Public _ItemArray As List(Of clsOrderTypeItem)
    Public Sub New()
        _ItemArray = New List(Of clsOrderTypeItem)()
    End Sub
    Public Function _AddOrderType(ByVal ID As Decimal) As clsOrderTypeItem
        Dim retValue As clsOrderTypeItem = Nothing
        Try
            retValue = New clsOrderTypeItem(ID)
            _ItemArray.Add(retValue)

        Catch ex As Exception

        End Try
        Return retValue
    End Function

    Public Function _GetOrderType(ByVal ID As Decimal) As clsOrderTypeItem
        Dim retValue As clsOrderTypeItem = Nothing
        Dim aItem As clsOrderTypeItem = Nothing

        For Each aItem In _ItemArray
            If aItem._ID = ID Then
                retValue = aItem
                Exit For
            End If
        Next

        Return retValue
    End Function
End Class


''' <summary>
''' Field rules for one order type.
''' </summary>
Public Class clsOrderTypeItem
    Public _ID As Decimal
    Public _FieldList As List(Of clsOrderTypeFiledItem)

    Public _HasMandatoryFields As Boolean = False

    Public Sub New(ByVal ID As Decimal)
        MyBase.New()

        _FieldList = New List(Of clsOrderTypeFiledItem)
        _ID = ID
    End Sub

    Public Function _AddOrderTypeFiled(ByVal ID As Decimal, ByVal iCustomerField As enumCustomerField, ByVal iFieldStatus As enumOrderTypeFieldStatus) As clsOrderTypeFiledItem
        Dim rtValue As clsOrderTypeFiledItem = Nothing
        Try
            rtValue = New clsOrderTypeFiledItem(ID, iCustomerField, iFieldStatus)
            ' This flag only ever turns on: once any Mandatory field has been added, it stays
            ' True.
            _HasMandatoryFields = _HasMandatoryFields Or (iFieldStatus = enumOrderTypeFieldStatus.Mandatory)
            _FieldList.Add(rtValue)
        Catch ex As Exception

        End Try
        Return rtValue
    End Function
    ''' <summary>
    ''' The first field with the given customer field decides the result; a field that is not listed
    ''' counts as not mandatory.
    ''' </summary>
    Public Function _IsFieldMandatory(ByVal iCustomerField As enumCustomerField) As Boolean
        Dim aItem As clsOrderTypeFiledItem
        Dim rtValue As Boolean = False

        For Each aItem In _FieldList
            If aItem._iCustomerField = iCustomerField Then
                rtValue = aItem._iFieldStatus = enumOrderTypeFieldStatus.Mandatory
                Exit For
            End If
        Next

        Return rtValue
    End Function
End Class

Public Class clsOrderTypeFiledItem
    Public _ID As Decimal
    Public _iCustomerField As enumCustomerField
    Public _iFieldStatus As enumOrderTypeFieldStatus

    Public Sub New(ByVal ID As Decimal, ByVal iCustomerField As enumCustomerField, ByVal iFieldStatus As enumOrderTypeFieldStatus)
        MyBase.New()
        _ID = ID
        _iCustomerField = iCustomerField
        _iFieldStatus = iFieldStatus
    End Sub
End Class


''' <summary>
''' Tax tables looked up by ID; each table's details hold a percentage and a tax type.
''' </summary>
Public Class clsTaxTableList
    Public _TaxTableList As List(Of clsTaxTable)
    Public Sub New()
        MyBase.New()
        _TaxTableList = New List(Of clsTaxTable)
    End Sub

    Public Function _AddTaxTable(ByVal ID As Decimal, ByVal Descr As String) As clsTaxTable
        Dim retValue As clsTaxTable = Nothing
        Try
            retValue = New clsTaxTable(ID, Descr)
            _TaxTableList.Add(retValue)
        Catch ex As Exception

        End Try
        Return retValue
    End Function

    ''' <summary>
    ''' Sums the detail percentages and returns 0 for an unknown ID. Details of 15 and 7 give 22.
    ''' </summary>
    Public Function _GetTotalVATPercent(ByVal TaxTableID As Decimal) As Decimal
        Dim TotalValue As Decimal

        Dim oTaxTable As clsTaxTable = _GetTaxTableByID(TaxTableID)

        TotalValue = 0
        If oTaxTable IsNot Nothing Then
            For Each oDetail As clsTaxTableDetail In oTaxTable._DetailList
                TotalValue += oDetail._dValue
            Next
        End If

        Return TotalValue
    End Function
    ''' <summary>
    ''' Extracts the VAT from a gross amount and returns one row per detail, or Nothing if the ID is
    ''' not above 0, the table is not found or the table has no details. In those cases TotalVAT is
    ''' 0.
    ''' </summary>
    Public Function _GetCreateVATRowsFromTotal(ByVal dTotalValue As Decimal, ByRef TotalVAT As Decimal, ByVal TaxTableID As Decimal) As List(Of tOLVAT)

        Dim retValue As List(Of tOLVAT) = Nothing

        Dim dCent As Decimal = New Decimal(100)
        Dim TotalValue As Decimal = 0
        Dim ValuePerDetail As Decimal = 0
        Dim dCalculatedTotalVAT As Decimal = 0
        Dim TotalPrice As Decimal = 0

        TotalVAT = 0

        If TaxTableID > 0 Then
            Dim oTaxTable As clsTaxTable = _GetTaxTableByID(TaxTableID)

            If oTaxTable IsNot Nothing Then
                Dim oNewTaxDetail As tOLVAT = Nothing

                For Each oDetail As clsTaxTableDetail In oTaxTable._DetailList
                    TotalValue += oDetail._dValue
                Next

                ' Net = gross / (1 + rate/100), and VAT is the difference rounded to 2 decimals
                ' with Decimal.Round's default to-even rule. With gross 122 and a rate of 22, the
                ' VAT is 22.
                TotalVAT = Decimal.Round(dTotalValue - dTotalValue / (TotalValue / dCent + 1), 2)

                dCalculatedTotalVAT = TotalVAT
                TotalPrice = dTotalValue - TotalVAT

                For Each oDetail As clsTaxTableDetail In oTaxTable._DetailList
                    If retValue Is Nothing Then
                        retValue = New List(Of tOLVAT)
                    End If

                    oNewTaxDetail = New tOLVAT()

                    ' Each row takes its own percentage of the net amount, unrounded. With gross
                    ' 10 and two 10% details, the VAT is 1.67, the net is 8.33 and each row is
                    ' 0.833.
                    ValuePerDetail = (TotalPrice * oDetail._dValue) / dCent
                    dCalculatedTotalVAT = dCalculatedTotalVAT - ValuePerDetail

                    oNewTaxDetail.dVAT = ValuePerDetail
                    oNewTaxDetail.TaxTypeID = oDetail._TaxTypeID


                    retValue.Add(oNewTaxDetail)
                Next

                ' Whatever remains after subtracting the rows from the rounded total is added to
                ' the last row. In the example, 1.67 - 1.666 = 0.004, so the last row becomes
                ' 0.837 and the rows sum exactly to TotalVAT.
                If oNewTaxDetail IsNot Nothing Then
                    If dCalculatedTotalVAT <> 0 Then
                        oNewTaxDetail.dVAT = oNewTaxDetail.dVAT + (dCalculatedTotalVAT)
                    End If
                End If

            End If
        End If

        Return retValue
    End Function
    ''' <summary>
    ''' Same as the gross version, but dValue is already net. The VAT is net × total rate / 100,
    ''' rounded to 2 decimals; each row is net × its rate / 100, unrounded.
    ''' </summary>
    Public Function _GetCreateVATRows(ByVal dValue As Decimal, ByRef TotalVAT As Decimal, ByVal TaxTableID As Decimal) As List(Of tOLVAT)

        Dim retValue As List(Of tOLVAT) = Nothing

        Dim dCent As Decimal = New Decimal(100)
        Dim TotalValue As Decimal = 0
        Dim ValuePerDetail As Decimal = 0
        Dim dCalculatedTotalVAT As Decimal = 0

        TotalVAT = 0

        If TaxTableID > 0 Then
            Dim oTaxTable As clsTaxTable = _GetTaxTableByID(TaxTableID)

            If oTaxTable IsNot Nothing Then
                Dim oNewTaxDetail As tOLVAT = Nothing

                For Each oDetail As clsTaxTableDetail In oTaxTable._DetailList
                    TotalValue += oDetail._dValue
                Next

                TotalVAT = Decimal.Round((dValue * TotalValue) / dCent, 2)
                dCalculatedTotalVAT = TotalVAT

                For Each oDetail As clsTaxTableDetail In oTaxTable._DetailList
                    If retValue Is Nothing Then
                        retValue = New List(Of tOLVAT)
                    End If

                    oNewTaxDetail = New tOLVAT()

                    ValuePerDetail = (dValue * oDetail._dValue) / dCent
                    dCalculatedTotalVAT = dCalculatedTotalVAT - ValuePerDetail

                    oNewTaxDetail.dVAT = ValuePerDetail
                    oNewTaxDetail.TaxTypeID = oDetail._TaxTypeID

                    retValue.Add(oNewTaxDetail)
                Next

                If oNewTaxDetail IsNot Nothing Then
                    If dCalculatedTotalVAT <> 0 Then
                        oNewTaxDetail.dVAT = oNewTaxDetail.dVAT + (dCalculatedTotalVAT)
                    End If
                End If

            End If
        End If

        Return retValue
    End Function
    ''' <summary>
    ''' Linear search that returns the first table with the ID, or Nothing.
    ''' </summary>
    Public Function _GetTaxTableByID(ByVal TaxTableID As Decimal) As clsTaxTable
        Dim retValue As clsTaxTable = Nothing
        Dim aTaxTable As clsTaxTable

        For Each aTaxTable In _TaxTableList
            If aTaxTable._ID = TaxTableID Then
                retValue = aTaxTable
                Exit For
            End If
        Next

        Return retValue
    End Function
End Class
