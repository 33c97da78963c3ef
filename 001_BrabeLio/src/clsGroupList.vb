''' <summary>
''' Lays out food item buttons in collapsible groups on a host control and re-lays them out when a
''' group is opened or closed. Each clsGroupChildList owns one header button and its child item
''' buttons. clsGroupList stacks the groups top to bottom and records the single open group in
''' _iOpenIndex. A caller sets _Parent, _DisplayStyle and the sizes on the list, calls _AddGroup,
''' then calls _InitParentButton and _AddItem on each group, then calls _Refresh. _Refresh feeds
''' each group its origin and sizes, and each group's recomputed _ListSize places the next group
''' below it. Clicking a header changes _iOpenIndex and starts a new layout.
''' </summary>
Public Class clsGroupChildList
    ''' <summary>
    ''' Child buttons in the order they were added; a child's index here sets its grid cell and its
    ''' tab index.
    ''' </summary>
    Public _Children As List(Of ucItemFood) = Nothing
    Public _ParentGroup As clsGroupList
    ''' <summary>
    ''' Tab index of the header; the child at index i gets this value plus i plus 1.
    ''' </summary>
    Public _ParentTabIndex As Integer = 1000
    Public _DisplayStyle As enumDisplayChildrenStyle
    ''' <summary>
    ''' Space the group takes up; _RefreshPosition rebuilds it, and clsGroupList._Refresh adds its
    ''' height to place the next group.
    ''' </summary>
    Public _ListSize As Size
    Public _ControlDistance As Integer = g_ControlDistance
    ''' <summary>
    ''' Host control that receives every button; in Standart style Parent_Click casts it to
    ''' frmKitchenDelivery.
    ''' </summary>
    Public _Parent As Control = Nothing
    Public _Descr As String = ""

    Public _bShowParentButton As Boolean = True
    ''' <summary>
    ''' _Refresh sets this true only for the open group; it sets child visibility and decides
    ''' whether children grow _ListSize.
    ''' </summary>
    Public _bShowChildrenButton As Boolean = True
    Public _bParentButtonOnTop As Boolean = False
    Public _Color As Color
    Public _ParentItem As ucItemFood
    Public _bParentButtonMoving As Boolean = False

    ''' <summary>
    ''' Top-left corner of the header and of the child grid; the child origin comes from the header
    ''' origin in _InitParentButton and _RefreshPosition.
    ''' </summary>
    Public _StartingPosition, _StartingPositionChildren As New Point(0, 0)
    ''' <summary>
    ''' Header button size and child button size.
    ''' </summary>
    Public _StartingSize, _StartingSizeCildren As New Size(0, 0)

    ''' <summary>
    ''' Compared with clsGroupList._iOpenIndex to decide whether this group is open; _AddGroup
    ''' leaves it at 0.
    ''' </summary>
    Public _iOrder As Integer = 0

    ''' <summary>
    ''' Returns 0 rather than failing when the child list is Nothing.
    ''' </summary>
    Public ReadOnly Property _Count() As Integer
        Get
            If _Children IsNot Nothing Then Return _Children.Count Else Return 0
        End Get
    End Property

    Public Sub New(ByVal ParentGroup As clsGroupList)
        _ParentGroup = ParentGroup
        _ListSize = New Size(0, 0)
        _Children = New List(Of ucItemFood)
    End Sub

    ''' <summary>
    ''' Toggles this group: if it is already the open one, _iOpenIndex becomes -1 so no group is
    ''' open, otherwise this group becomes the open one. With open index 2, clicking group 2 gives
    ''' -1 and clicking group 3 gives 3. Only Standart and Vertical2Columns trigger a new layout
    ''' here.
    ''' </summary>
    Private Sub Parent_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Not _bParentButtonMoving Then 'Skip this click when start event was just completed for moving content
            If _ParentGroup._iOpenIndex = _iOrder Then _ParentGroup._iOpenIndex = -1 Else _ParentGroup._iOpenIndex = _iOrder
            ' Background drawing is held off while controls move and is switched back on before
            ' the backgrounds are invalidated once.
            g_MessageProcessor._MainWindow._SuspentBackroundDrawing = True
            If _DisplayStyle = enumDisplayChildrenStyle.Standart Then
                ' In Standart style the host form redraws every column itself, so it is told which
                ' group and which column (_ParentGroup._ID) were clicked.
                DirectCast(_Parent, frmKitchenDelivery)._ClickedGroupOrder = _iOrder
                DirectCast(_Parent, frmKitchenDelivery)._ClickedColumn = _ParentGroup._ID
                DirectCast(_Parent, frmKitchenDelivery)._RefreshAllColumns()
            ElseIf _DisplayStyle = enumDisplayChildrenStyle.Vertical2Columns Then
                _ParentGroup._Refresh()
            End If
            g_MessageProcessor._MainWindow._SuspentBackroundDrawing = False
            g_MessageProcessor._InvalidateBackrounds()
        End If
    End Sub

    ''' <summary>
    ''' Builds the header button at _StartingSize, places it, sets the first _ListSize and, for the
    ''' vertical styles, the child origin, then adds it to _Parent. It must run before _AddItem and
    ''' _RefreshPosition, which read the child origin and dereference _ParentItem. In Horizontal
    ''' style the header keeps its default location.
    ''' </summary>
    Public Sub _InitParentButton(ByVal ID As Decimal)
        GetBackColor()
        Dim NewItem As ucItemFood = Nothing
        NewItem = New ucItemFood
        NewItem._TabIndex = _ParentTabIndex
        NewItem._ID = ID
        NewItem._Size = New Size(_StartingSize.Width, _StartingSize.Height)
        NewItem._Descr = _Descr
        NewItem._ParentGroupList = Me
        NewItem.BackColor = _Color

        Select Case _DisplayStyle
            Case enumDisplayChildrenStyle.Horizontal

            Case enumDisplayChildrenStyle.Vertical
                NewItem._Location = New Point(_StartingPosition.X, _StartingPosition.Y)
                ' Children sit to the right of the header, aligned with its top. Start (0,5),
                ' header 100x20 and distance 5 give a child origin of (105,5) and a list of
                ' 105x25.
                _ListSize.Height = _ControlDistance + _StartingSize.Height
                _ListSize.Width = _ControlDistance + _StartingSize.Width

                _StartingPositionChildren.X = _StartingPosition.X + _StartingSize.Width + _ControlDistance
                _StartingPositionChildren.Y = _StartingPosition.Y

            Case enumDisplayChildrenStyle.Vertical2Columns
                _ListSize.Height = _ControlDistance + _StartingSize.Height
                _ListSize.Width = _StartingSizeCildren.Width * 2 + _ControlDistance * 2

                If _StartingSizeCildren.Width * 2 > _StartingSize.Width Then
                    NewItem._Location = New Point(_StartingPosition.X, _StartingPosition.Y)
                Else
                    NewItem._Location = New Point(_StartingPosition.X, _StartingPosition.Y)
                End If

                ' These later assignments are the ones that remain: the list is the header plus
                ' one distance in each direction.
                _ListSize.Height = _ControlDistance + _StartingSize.Height
                _ListSize.Width = _ControlDistance + _StartingSize.Width

                _StartingPositionChildren.X = _StartingPosition.X
                ' The child grid starts one distance below the header control's height.
                _StartingPositionChildren.Y = _StartingPosition.Y + NewItem.Height + _ControlDistance
            ' Standart does not set _StartingPositionChildren here, so its children use whatever
            ' origin that field already holds.
            Case enumDisplayChildrenStyle.Standart
                _ListSize.Height = _ControlDistance + _StartingSize.Height
                _ListSize.Width = _StartingSizeCildren.Width * 2 + _ControlDistance * 2

                If _StartingSizeCildren.Width * 2 > _StartingSize.Width Then
                    NewItem._Location = New Point(_StartingPosition.X, _StartingPosition.Y)
                Else
                    NewItem._Location = New Point(_StartingPosition.X, _StartingPosition.Y)
                End If

                _ListSize.Height = _ControlDistance + _StartingSize.Height
                _ListSize.Width = _ControlDistance + _StartingSize.Width

        End Select


        If g_bParentButtonFontBold Then
            NewItem.Font = New Font(g_sParentButtonFont, g_iParentButtonSize, FontStyle.Bold)
        Else
            NewItem.Font = New Font(g_sParentButtonFont, g_iParentButtonSize, FontStyle.Regular)
        End If

        ' _InitControl runs only after size, location, colour and font are set, so it sees the
        ' final values.
        _ParentItem = NewItem

        _ParentItem._InitControl()

        _Parent.Controls.Add(NewItem)

        ' Each header gets one click handler, wired here.
        AddHandler NewItem.Click, AddressOf Parent_Click

    End Sub


    ''' <summary>
    ''' Creates a child button at index _Count, so the order of calls fixes each item's grid cell.
    ''' If an exception occurs, it is reported through g_ErrorMessage and whatever newItem holds is
    ''' returned; that object may not yet be in _Children or on _Parent.
    ''' </summary>
    Public Function _AddItem(ByVal ID As Decimal, ByVal sDescr As String, ByVal bActive As Boolean, ByVal dVAT As Decimal, ByVal bBundle As Boolean, _
                             ByVal iType As Integer, _
                             ByVal dQuantity As Decimal, ByVal dFreeEvery As Decimal, ByVal dFreeQty As Decimal, ByVal metricid As Decimal, ByVal metricdescr As String,
                             ByVal hasQtyAvailability As Boolean,
                             ByVal TaxTableID As Decimal, ByVal IsAvailable As Boolean) As ucItemFood
        Dim newItem As ucItemFood = Nothing

        Try
            Dim iIndex As Integer = _Count
            newItem = New ucItemFood
            ' With a base of 2000, the third child (index 2) gets tab index 2003.
            newItem._TabIndex = _ParentTabIndex + iIndex + 1
            newItem._ID = ID
            newItem._Size = New Size(_StartingSizeCildren.Width, _StartingSizeCildren.Height)

            newItem._ParentGroupList = Me

            newItem._Active = bActive
            newItem._dVAT = dVAT
            newItem._TaxTableID = TaxTableID
            newItem._iType = CType(iType, ucItemFood.enumFoodType)
            newItem._dQuantity = dQuantity
            newItem._dFreeEvery = dFreeEvery
            newItem._dFreeQty = dFreeQty
            newItem._MetricID = metricid
            newItem._MetricDescr = metricdescr
            newItem._hasQtyAvailability = hasQtyAvailability
            newItem._IsAvailable = IsAvailable
            'Position
            Select Case _DisplayStyle
                Case enumDisplayChildrenStyle.Horizontal

                Case enumDisplayChildrenStyle.Vertical
                    ' One column: Y is the origin plus index times (distance + child height). With
                    ' height 20 and distance 5, index 3 is 75 below the origin.
                    newItem._Location = New Point(_StartingPositionChildren.X, _StartingPositionChildren.Y + iIndex * (_ControlDistance + _StartingSizeCildren.Height))

                    If _bShowChildrenButton Then
                        ' The height covers every row so far; the width grows by one column only
                        ' with the first child. Both happen only while children are shown.
                        If _ListSize.Height < (iIndex + 1) * (_ControlDistance + _StartingSizeCildren.Height) Then _ListSize.Height = (iIndex + 1) * (_ControlDistance + _StartingSizeCildren.Height)
                        If iIndex = 0 Then _ListSize.Width += (_ControlDistance + _StartingSizeCildren.Width)
                    End If
                Case enumDisplayChildrenStyle.Vertical2Columns
                    Dim remainder As Integer = iIndex Mod 2
                    ' (iIndex - remainder) is always even, so
                    ' the division is exact. Even indexes go to the left column and odd ones to
                    ' the right. Example with items 100x20 and distance 5: index 5 gives remainder
                    ' 1 and row 2, so X is start + 105 and Y is start + 50.
                    Dim rowIndex As Integer = (iIndex - remainder) / 2
                    newItem._Location = New Point(_StartingPositionChildren.X + remainder * (_StartingSizeCildren.Width + _ControlDistance), _StartingPositionChildren.Y + rowIndex * (_ControlDistance + _StartingSizeCildren.Height))

                    If _bShowChildrenButton Then
                        ' The height grows to cover rowIndex + 1 rows when that is larger than the
                        ' current height.
                        If _ListSize.Height < (rowIndex + 1) * (_ControlDistance + _StartingSizeCildren.Height) Then
                            _ListSize.Height = (rowIndex + 1) * (_ControlDistance + _StartingSizeCildren.Height)
                        End If
                    End If
                ' Uses the same two-column grid, but Standart leaves _ListSize as it is.
                Case enumDisplayChildrenStyle.Standart
                    Dim remainder As Integer = iIndex Mod 2
                    Dim rowIndex As Integer = (iIndex - remainder) / 2
                    newItem._Location = New Point(_StartingPositionChildren.X + remainder * (_StartingSizeCildren.Width + _ControlDistance), _StartingPositionChildren.Y + rowIndex * (_ControlDistance + _StartingSizeCildren.Height))

            End Select


            newItem._Descr = sDescr

            ' Inactive items are drawn grey whatever the group colour.
            If newItem._Active Then
                newItem.BackColor = _Color
            Else
                newItem.BackColor = Color.LightGray
                newItem.ForeColor = Color.Gray
            End If
            Dim ChildFontStyle As FontStyle
            If g_bChildButtonFontBold Then
                ChildFontStyle = FontStyle.Bold
            Else
                ChildFontStyle = FontStyle.Regular
            End If
            ' Or keeps the Bold flag while adding Strikeout for items that are not available.
            If Not IsAvailable Then ChildFontStyle = ChildFontStyle Or FontStyle.Strikeout
            newItem.Font = New Font(g_sChildButtonFont, g_iChildButtonSize, ChildFontStyle)

            newItem._InitControl()

            _Children.Add(newItem)
            _Parent.Controls.Add(newItem)
            ' A child added to a closed group is created hidden.
            newItem.Visible = _bShowChildrenButton


        Catch ex As Exception
            g_ErrorMessage("adding item", ex.Message, "Attention", True)

        End Try

        Return newItem
    End Function

    ''' <summary>
    ''' Rebuilds the layout from the current _StartingPosition and sizes. It resets _ListSize to the
    ''' header, repositions and restyles the header and child origin, then re-places every child and
    ''' grows _ListSize when children are shown. clsGroupList._Refresh calls it after setting those
    ''' fields, and it needs _ParentItem from _InitParentButton.
    ''' </summary>
    Public Sub _RefreshPosition()
        Select Case _DisplayStyle
            Case enumDisplayChildrenStyle.Horizontal

            Case enumDisplayChildrenStyle.Vertical
                _ParentItem._Location.X = _StartingPosition.X
                _ParentItem._Location.Y = _StartingPosition.Y
                _ParentItem._InitControl()
                _StartingPositionChildren.X = _StartingPosition.X + _StartingSize.Width + _ControlDistance
                _StartingPositionChildren.Y = _StartingPosition.Y
                _ListSize.Height = _ControlDistance + _StartingSize.Height
                _ListSize.Width = _ControlDistance + _StartingSize.Width

            Case enumDisplayChildrenStyle.Vertical2Columns
                _ListSize.Height = _ControlDistance + _StartingSize.Height
                _ListSize.Width = _StartingSizeCildren.Width * 2 + _ControlDistance * 2
                ' The header is resized only when its size differs from _StartingSize.
                If _StartingSize.Width <> _ParentItem.Size.Width OrElse _StartingSize.Height <> _ParentItem.Size.Height Then
                    _ParentItem._Size = New Size(_StartingSize.Width, _StartingSize.Height)
                End If
                If _StartingSizeCildren.Width * 2 > _StartingSize.Width Then
                    _ParentItem._Location.X = _StartingPosition.X
                    _ParentItem._Location.Y = _StartingPosition.Y
                Else
                    _ParentItem._Location.X = _StartingPosition.X
                    _ParentItem._Location.Y = _StartingPosition.Y
                End If
                If g_bParentButtonFontBold Then
                    _ParentItem.Font = New Font(g_sParentButtonFont, g_iParentButtonSize, FontStyle.Bold)
                Else
                    _ParentItem.Font = New Font(g_sParentButtonFont, g_iParentButtonSize, FontStyle.Regular)
                End If
                _ParentItem._InitControl()

                _StartingPositionChildren.X = _StartingPosition.X
                ' Children start below the header's actual height plus one distance.
                _StartingPositionChildren.Y = _StartingPosition.Y + _ParentItem.Height + _ControlDistance
            Case enumDisplayChildrenStyle.Standart
                _ListSize.Height = _ControlDistance + _StartingSize.Height
                _ListSize.Width = _StartingSizeCildren.Width * 2 + _ControlDistance * 2
                If _StartingSize.Width <> _ParentItem.Size.Width OrElse _StartingSize.Height <> _ParentItem.Size.Height Then
                    _ParentItem._Size = New Size(_StartingSize.Width, _StartingSize.Height)
                End If
                If _StartingSizeCildren.Width * 2 > _StartingSize.Width Then
                    _ParentItem._Location.X = _StartingPosition.X
                    _ParentItem._Location.Y = _StartingPosition.Y
                Else
                    _ParentItem._Location.X = _StartingPosition.X
                    _ParentItem._Location.Y = _StartingPosition.Y
                End If
                If g_bParentButtonFontBold Then
                    _ParentItem.Font = New Font(g_sParentButtonFont, g_iParentButtonSize, FontStyle.Bold)
                Else
                    _ParentItem.Font = New Font(g_sParentButtonFont, g_iParentButtonSize, FontStyle.Regular)
                End If
                _ParentItem._InitControl()
        End Select
        _ParentItem.BackColor = _Color
        For iCh As Integer = 0 To _Children.Count - 1
            Select Case _DisplayStyle
                Case enumDisplayChildrenStyle.Horizontal


                Case enumDisplayChildrenStyle.Vertical
                    Dim ucChild As ucItemFood = _Children(iCh)
                    ucChild._Location.X = _StartingPositionChildren.X
                    ucChild._Location.Y = _StartingPositionChildren.Y + iCh * (_ControlDistance + _StartingSizeCildren.Height)
                    ucChild._InitControl()
                    ucChild.Visible = _bShowChildrenButton
                    ucChild.BackColor = _Color
                    If _StartingSizeCildren.Width <> ucChild.Size.Width OrElse _StartingSizeCildren.Height <> ucChild.Size.Height Then
                        ucChild._Size = New Size(_StartingSizeCildren.Width, _StartingSizeCildren.Height)
                    End If
                    If _bShowChildrenButton Then
                        If _ListSize.Height < (iCh + 1) * (_ControlDistance + _StartingSizeCildren.Height) Then _ListSize.Height = (iCh + 1) * (_ControlDistance + _StartingSizeCildren.Height)
                        ' The first child adds one column of width, as in _AddItem.
                        If iCh = 0 Then _ListSize.Width += (_ControlDistance + _StartingSizeCildren.Width)
                    End If
                Case enumDisplayChildrenStyle.Vertical2Columns
                    Dim Remainder As Integer = iCh Mod 2
                    Dim RowIndex As Integer = (iCh - Remainder) / 2
                    Dim ucChild As ucItemFood = _Children(iCh)
                    ucChild._Location.X = _StartingPositionChildren.X + Remainder * (_StartingSizeCildren.Width + _ControlDistance)
                    ucChild._Location.Y = _StartingPositionChildren.Y + RowIndex * (_ControlDistance + _StartingSizeCildren.Height)
                    ucChild._InitControl()
                    ucChild.Visible = _bShowChildrenButton
                    ucChild.BackColor = _Color
                    If g_bChildButtonFontBold Then
                        ucChild.Font = New Font(g_sChildButtonFont, g_iChildButtonSize, FontStyle.Bold)
                    Else
                        ucChild.Font = New Font(g_sChildButtonFont, g_iChildButtonSize, FontStyle.Regular)
                    End If
                    If _bShowChildrenButton Then
                        ' This height includes the header row. With header 20, child 20 and
                        ' distance 5, three children take two rows: 2*25 + 25 = 75.
                        If _ListSize.Height < (RowIndex + 1) * (_ControlDistance + _StartingSizeCildren.Height) + (_ControlDistance + _StartingSize.Height) Then _ListSize.Height = (RowIndex + 1) * (_ControlDistance + _StartingSizeCildren.Height) + (_ControlDistance + _StartingSize.Height)
                    End If
                ' Standart re-places and restyles the children, but _ListSize stays at the header
                ' height plus distance, so _Refresh starts the next group just under this header.
                Case enumDisplayChildrenStyle.Standart
                    Dim Remainder As Integer = iCh Mod 2
                    Dim RowIndex As Integer = (iCh - Remainder) / 2
                    Dim ucChild As ucItemFood = _Children(iCh)
                    ucChild._Location.X = _StartingPositionChildren.X + Remainder * (_StartingSizeCildren.Width + _ControlDistance)
                    ucChild._Location.Y = _StartingPositionChildren.Y + RowIndex * (_ControlDistance + _StartingSizeCildren.Height)
                    ucChild._InitControl()
                    ucChild.Visible = _bShowChildrenButton
                    ucChild.BackColor = _Color
                    Dim ChildFontStyle As FontStyle
                    If g_bChildButtonFontBold Then
                        ChildFontStyle = FontStyle.Bold
                    Else
                        ChildFontStyle = FontStyle.Regular
                    End If
                    ' The Strikeout font for unavailable items is reapplied here because the font
                    ' is rebuilt.
                    If Not ucChild._IsAvailable Then ChildFontStyle = ChildFontStyle Or FontStyle.Strikeout
                    ucChild.Font = New Font(g_sChildButtonFont, g_iChildButtonSize, ChildFontStyle)
            End Select
        Next
    End Sub

    Private Sub GetBackColor()

    End Sub

    ''' <summary>
    ''' Removes the children from the host before disposing them, empties the list, then removes and
    ''' disposes the header. _ParentItem still refers to the disposed header, so _InitParentButton
    ''' must run again before _RefreshPosition. Errors are reported, not thrown.
    ''' </summary>
    Public Sub _Clear()
        Try
            Dim ucFood As ucItemFood

            For Each ucFood In _Children
                _Parent.Controls.Remove(ucFood)
            Next
            For Each ucFood In _Children
                ucFood.Dispose()
            Next
            _Children.Clear()
            _Parent.Controls.Remove(_ParentItem)
            _ParentItem.Dispose()
        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try
    End Sub
End Class

''' <summary>
''' Holds the groups of one column, stacks them vertically and records which group is open.
''' </summary>
Public Class clsGroupList
    Public _Groups As List(Of clsGroupChildList) = Nothing
    Public _ParentTabIndex As Integer = 1000
    Public _DisplayStyle As enumDisplayChildrenStyle
    Public _Size As Size
    ''' <summary>
    ''' Read once, when the object is created.
    ''' </summary>
    Public _ControlDistance As Integer = g_ControlDistance
    Public _Parent As Control = Nothing
    Public _StartingPosition As Point
    Public _ParentButtonSize As Size
    Public _ButtonSize As Size
    ''' <summary>
    ''' -1 means every group is closed.
    ''' </summary>
    Public _iOpenIndex As Integer = -1
    ''' <summary>
    ''' Passed to the host form as the clicked column.
    ''' </summary>
    Public _ID As Decimal = 0

    Public Sub New()
        _Groups = New List(Of clsGroupChildList)
        _StartingPosition = New Point(0, 0)
        ' Children default to 100x20. _ParentButtonSize has no default and stays 0x0 until set,
        ' and _Refresh copies it to every header.
        _ButtonSize = New Size(100, 20)
    End Sub

    ''' <summary>
    ''' The new group inherits the list's position, style and host, and takes _ButtonSize as its
    ''' header size. Its tab base is (count + 1) * 1000, so the first group gets 1000 and the second
    ''' 2000. It has no buttons until the caller calls _InitParentButton.
    ''' </summary>
    Public Function _AddGroup(ByVal sDescr As String) As clsGroupChildList
        Dim NewGroup As clsGroupChildList = New clsGroupChildList(Me)

        NewGroup._StartingPosition = New Point(_StartingPosition.X, _StartingPosition.Y)
        NewGroup._StartingSize = New Size(_ButtonSize.Width, _ButtonSize.Height)
        NewGroup._Descr = sDescr
        NewGroup._DisplayStyle = _DisplayStyle
        NewGroup._Parent = _Parent
        NewGroup._ParentTabIndex = (_Groups.Count + 1) * 1000

        _Groups.Add(NewGroup)
        Return NewGroup

    End Function

    ''' <summary>
    ''' Stacks the groups from y = g_ControlDistance. Each group starts where the previous group's
    ''' _ListSize ends, and only the group whose _iOrder equals _iOpenIndex shows its children. With
    ''' distance 5 and a header 30 high, a closed Vertical2Columns group spans 35, so the next one
    ''' starts at 40. With three 20-high children open, the span is 2*25 + 35 = 85.
    ''' </summary>
    Public Sub _Refresh()
        Dim NextPosition As Integer = g_ControlDistance
        Dim Group As clsGroupChildList
        For Each Group In _Groups
            Select Case _DisplayStyle
                Case enumDisplayChildrenStyle.Horizontal

                Case enumDisplayChildrenStyle.Standart
                    Group._StartingPosition.X = _StartingPosition.X
                    Group._StartingPosition.Y = NextPosition
                    Group._StartingSize.Width = _ParentButtonSize.Width
                    Group._StartingSize.Height = _ParentButtonSize.Height
                    Group._StartingSizeCildren.Width = _ButtonSize.Width
                    Group._StartingSizeCildren.Height = _ButtonSize.Height
                    Group._bShowChildrenButton = Group._iOrder = _iOpenIndex
                    Group._RefreshPosition()
                    ' In Standart the list width is the header width.
                    If _Size.Width <> _ParentButtonSize.Width Then _Size.Width = _ParentButtonSize.Width
                    NextPosition = Group._StartingPosition.Y + Group._ListSize.Height

                Case enumDisplayChildrenStyle.Vertical, enumDisplayChildrenStyle.Vertical2Columns
                    Group._StartingPosition.X = _StartingPosition.X
                    Group._StartingPosition.Y = NextPosition
                    Group._StartingSize.Width = _ParentButtonSize.Width
                    Group._StartingSize.Height = _ParentButtonSize.Height
                    Group._StartingSizeCildren.Width = _ButtonSize.Width
                    Group._StartingSizeCildren.Height = _ButtonSize.Height
                    Group._bShowChildrenButton = Group._iOrder = _iOpenIndex
                    Group._RefreshPosition()
                    ' Set on each pass, so the width that remains is that of the last group.
                    If _Size.Width <> Group._ListSize.Width Then _Size.Width = Group._ListSize.Width
                    NextPosition = Group._StartingPosition.Y + Group._ListSize.Height

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Disposes every group's buttons but keeps the groups in _Groups.
    ''' </summary>
    Public Sub _Clear()
        Dim Group As clsGroupChildList
        For Each Group In _Groups
            Group._Clear()
        Next
    End Sub
End Class

''' <summary>
''' Record of an ID, a description and a linked ID.
''' </summary>
Public Class cls_Item_ID_Descr
    Public _ID As Decimal
    Public _Descr As String
    Public _LinkedID As Decimal

    Public Sub New(ByVal ID As Decimal, ByVal Descr As String, ByVal LinkedID As Decimal)
        _ID = ID
        _Descr = Descr
        _LinkedID = LinkedID
    End Sub

    ''' <summary>
    ''' Returns a new instance holding the same three values.
    ''' </summary>
    Public Function _Clone() As cls_Item_ID_Descr
        Return New cls_Item_ID_Descr(_ID, _Descr, _LinkedID)
    End Function
End Class
