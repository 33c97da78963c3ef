''' <summary>
''' Shows the food items of one food group as a scrollable vertical list. Each row is a
''' ucItemFoodAvailability with a ucItemFoodDishOfDay button to its right. _LoadFood sets the row
''' width and calls _InitList, which clears the old controls, queries tFood through m_Data and adds
''' one row per record with _AddItem; it then runs the resize logic to lay out the rows and size the
''' scroll bar. Scrolling makes _StartingPositionChildren.Y negative, and _RefreshList places every
''' row again from that origin. Clicks only flip flags on the controls and set _bDirty. _FoodGroupID
''' must be set before loading because the query filters on it.
''' </summary>
Public Class ucFoodAvailability
    ''' <summary>
    ''' Rows in display order, with index 0 at the top; dish buttons are not kept here but reached
    ''' through each item's _btnIsDishOfDay.
    ''' </summary>
    Public _Children As List(Of ucItemFoodAvailability) = Nothing
    Public _FoodGroupID As Decimal = New Decimal
    ''' <summary>
    ''' Row n (0-based) gets tab index _ParentTabIndex + n + 1, so with 2000 the first row is 2001.
    ''' </summary>
    Public _ParentTabIndex As Integer = 2000
    ''' <summary>
    ''' Origin of the first row; Y equals minus the scroll bar value, so it is 0 or negative.
    ''' </summary>
    Public _StartingPositionChildren As Point = New Point(0, 0)
    ''' <summary>
    ''' Width is recalculated on load and resize; Height is never assigned in this class, so rows
    ''' take whatever a caller sets here.
    ''' </summary>
    Public _StartingSizeCildren As Size = New Size(0, 0)
    Public _ListSize As Size
    Public _ControlDistance As Integer = g_ControlDistance
    ''' <summary>
    ''' Width reserved to the right of each row for its dish-of-day button.
    ''' </summary>
    Public _DishOfDayWidth As Integer = 60

    Public _sQueryFilter As String = ""
    Public _TextAlign As ContentAlignment = ContentAlignment.MiddleLeft
    REM MODEL
    Private m_Data As New clsData
    REM MODEL
    ReadOnly Property _Count() As Integer
        Get
            If _Children IsNot Nothing Then
                Return _Children.Count
            Else
                Return 0
            End If
        End Get
    End Property
    Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' Created here so _Count and the layout loops work before anything is loaded.
        _Children = New List(Of ucItemFoodAvailability)()
    End Sub

    Private Sub ucOrderList_Load(sender As Object, e As EventArgs)

    End Sub


    Private Sub ucFoodAvailability_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Dim iCount As Integer = 0
        If Not Me.DesignMode Then
            ' Row width is what remains after two gaps, the scroll bar and the dish column, e.g.
            ' 400 - (2*5 + 17 + 60) = 313.
            _StartingSizeCildren.Width = Me.Width - (2 * _ControlDistance + VScrollBar1.Width + _DishOfDayWidth)
            iCount = _Count
            If iCount > 0 Then
                _RefreshList(False)
                ' LargeChange equals the visible height only when the rows span more than the
                ' control; otherwise it is 0.
                If (_Children(iCount - 1).Bottom - _Children(0).Top) > Me.Height Then
                    VScrollBar1.LargeChange = Me.Height
                Else
                    VScrollBar1.LargeChange = 0
                End If
                ' Scroll range is the span from the first top to the last bottom plus one row
                ' height, e.g. tops from 0, last bottom 500, height 40 gives 540.
                VScrollBar1.Maximum = _Children(iCount - 1).Bottom - _Children(0).Top + (_StartingSizeCildren.Height * 1)
            End If

            _EnableControls()
        End If
    End Sub

    Public Sub _LoadFood(ByVal sFilter As String)
        _StartingSizeCildren.Width = Me.Width - (2 * _ControlDistance + VScrollBar1.Width + _DishOfDayWidth)
        ' Only X is reset here; Y goes back to 0 when _InitList zeroes the scroll bar and
        ' ValueChanged fires.
        _StartingPositionChildren.X = 0
        _InitList(sFilter)
        ' Calls the resize handler directly so the new rows get laid out and the scroll range is
        ' recalculated.
        ucFoodAvailability_Resize(Me, Nothing)

    End Sub

    Public Sub _EnableControls()
        Dim iCount As Integer = 0
        iCount = _Count
        ' Stays enabled while the last row reaches below the view or the list is scrolled up, so
        ' the user can always scroll back to the top.
        VScrollBar1.Enabled = (iCount > 0 AndAlso (_Children(iCount - 1).Bottom > Me.Height OrElse _StartingPositionChildren.Y < 0))
    End Sub

    Private Sub VScrollBar1_ValueChanged(sender As Object, e As EventArgs) Handles VScrollBar1.ValueChanged
        ' A value of 120 puts the first row at Y = -120.
        _StartingPositionChildren.Y = VScrollBar1.Value * -1
        _RefreshList(False)
        _EnableControls()
    End Sub

#Region "item events"
    Private Sub ucItem_FoodClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim selectedItem As ucItemFoodAvailability = Nothing
        Try
            If TypeOf (sender) Is ucItemFoodAvailability Then
                selectedItem = DirectCast(sender, ucItemFoodAvailability)
                ' Image 0 means available and 1 means not, the same mapping _AddItem and
                ' _RefreshList use.
                selectedItem._IsAvailable = Not selectedItem._IsAvailable
                If selectedItem._IsAvailable Then
                    selectedItem.ImageIndex = 0
                Else
                    selectedItem.ImageIndex = 1
                End If
                ' Only set in this class; it marks the row as changed by the user.
                selectedItem._bDirty = True


            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ucItem_FoodDishClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim selectedItem As ucItemFoodDishOfDay = Nothing
        Try
            If TypeOf (sender) Is ucItemFoodDishOfDay Then
                selectedItem = DirectCast(sender, ucItemFoodDishOfDay)
                ' The flag is stored on the parent item, not on the button; the image mapping is
                ' the reverse of the availability one (1 = dish of day).
                selectedItem._ParentButton._IsDishOfDay = Not selectedItem._ParentButton._IsDishOfDay
                If selectedItem._ParentButton._IsDishOfDay Then
                    selectedItem.ImageIndex = 1
                Else
                    selectedItem.ImageIndex = 0
                End If
                selectedItem._ParentButton._bDirty = True

            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

    Public Sub _InitList(ByVal sFilter As String)
        Try
            ' Disposes the current row controls and empties Tables(0) before the new query runs.
            RemoveAllItems()
            _sQueryFilter = sFilter
            ' If the value was not 0, ValueChanged fires and resets Y to 0; _RefreshList then
            ' finds no rows, because RemoveAllItems cleared them.
            VScrollBar1.Value = 0
            GetAllItemFoodQtyAvail()
            ' Only Tables(0) is read; rows come in the query's iOrder order, and that becomes the
            ' display order.
            If m_Data._DataSet.Tables.Count > 0 AndAlso m_Data._DataSet.Tables(0).Rows.Count > 0 Then
                For Each row As DataRow In m_Data._DataSet.Tables(0).Rows
                    _AddItem(g_GetFieldDecimal(row.Item("ID")), g_GetFieldText(row.Item("Descr"), ""), g_GetFieldBoolean(row.Item("IsAvailable")), g_GetFieldBoolean(row.Item("IsDishOfDay")))
                Next
            End If
        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try
    End Sub

    ''' <summary>
    ''' With bReload True the data is queried again and the controls are rebuilt; with False the
    ''' existing children are matched by ID and re-initialised. Either way every child is then
    ''' stacked from _StartingPositionChildren.Y.
    ''' </summary>
    Public Sub _RefreshList(ByVal bReload As Boolean)
        Dim item As ucItemFoodAvailability = Nothing
        Dim curName As String = ""
        Dim iCount As Integer = 0
        Dim curY As Integer = _StartingPositionChildren.Y
        Dim prevItem As ucItemFoodAvailability = Nothing
        Dim iLeft As Integer = 0
        Dim curX As Integer = 0
        Dim iOrder As Integer = 0

        Try
            If bReload Then
                RemoveAllItems()
                If (m_Data._DataSet IsNot Nothing) AndAlso (m_Data._DataSet.Tables.Count > 0) Then
                    m_Data._DataSet.Dispose()
                    m_Data._DataSet = Nothing
                    m_Data._DataSet = New DataSet()
                End If
                GetAllItemFoodQtyAvail()
            End If
            If m_Data._DataSet.Tables.Count > 0 AndAlso m_Data._DataSet.Tables(0).Rows.Count > 0 Then
                For Each row As DataRow In m_Data._DataSet.Tables(0).Rows
                    If bReload Then
                        item = _AddItem(g_GetFieldDecimal(row.Item("ID")), g_GetFieldText(row.Item("Descr"), ""), g_GetFieldBoolean(row.Item("IsAvailable")), g_GetFieldBoolean(row.Item("IsDishOfDay")))
                    Else
                        ' Assumes every table row has a child with the same ID, which holds when
                        ' the children were built from this same table.
                        item = GetItemByID(g_GetFieldDecimal(row.Item("ID")))
                        item._InitControl()
                        If item._IsAvailable Then
                            item.ImageIndex = 0
                        Else
                            item.ImageIndex = 1
                        End If

                    End If
                Next
                ' iCount lags one behind indx, so the first row sits at the origin and each later
                ' row at the previous bottom plus the gap; with origin -120, height 40 and gap 5
                ' the tops are -120, -75, -30.
                For indx As Integer = 0 To _Children.Count - 1
                    _Children(indx).Width = _StartingSizeCildren.Width
                    _Children(indx).Height = _StartingSizeCildren.Height
                    If iCount > 0 Then
                        prevItem = _Children(iCount - 1)
                        curY = prevItem.Bottom + _ControlDistance
                    End If
                    _Children(indx).Left = _StartingPositionChildren.X
                    _Children(indx).Top = curY
                    ' Keeps the dish button on the same line as its row, just right of the row and
                    ' one gap away.
                    If _Children(indx)._btnIsDishOfDay IsNot Nothing Then
                        _Children(indx)._btnIsDishOfDay.Top = curY
                        _Children(indx)._btnIsDishOfDay.Left = _StartingPositionChildren.X + _Children(indx).Width + _ControlDistance
                    End If
                    _Children(indx).Refresh()
                    iCount += 1
                Next
            End If
        Catch ex As Exception
            g_ErrorMessage("adding item", ex.Message, "Attention", True)
        End Try
    End Sub


    ''' <summary>
    ''' Builds one row below the last existing one, wires up its click handlers and returns it; if a
    ''' step after construction throws, the partly set-up item is still returned.
    ''' </summary>
    Public Function _AddItem(ByVal ID As Decimal, ByVal sDescr As String, ByVal IsAvailable As Boolean, ByVal IsDishOfDay As Boolean) As ucItemFoodAvailability
        Dim addedItem As ucItemFoodAvailability = Nothing
        Dim btnDish As ucItemFoodDishOfDay = Nothing
        Dim prevItem As ucItemFoodAvailability = Nothing


        Try
            Dim iCount As Integer = 0
            Dim iY As Integer = _StartingPositionChildren.Y
            iCount = _Count
            addedItem = New ucItemFoodAvailability
            addedItem._TabIndex = _ParentTabIndex + iCount + 1
            addedItem._ID = ID
            addedItem._IsAvailable = IsAvailable
            addedItem._IsDishOfDay = IsDishOfDay
            ' Uses the same width formula as _StartingSizeCildren.Width but reads Me.Width
            ' directly.
            addedItem._Size = New Size(Me.Width - (2 * _ControlDistance + VScrollBar1.Width + _DishOfDayWidth), _StartingSizeCildren.Height)
            addedItem.ImageList = ImageList1
            addedItem.ImageAlign = ContentAlignment.MiddleRight
            addedItem.TextAlign = ContentAlignment.MiddleLeft
            If iCount > 0 Then
                prevItem = _Children(_Children.Count - 1)
                iY = prevItem.Bottom + _ControlDistance
            End If
            addedItem._Location = New Point(_StartingPositionChildren.X, iY)
            ' _ListSize grows to the farthest bottom and right edge, measured from the origin.
            If _ListSize.Height < addedItem.Bottom - _StartingPositionChildren.Y Then
                _ListSize.Height = addedItem.Bottom - _StartingPositionChildren.Y
            End If
            If _ListSize.Width < addedItem.Right - _StartingPositionChildren.X Then
                _ListSize.Width = addedItem.Right - _StartingPositionChildren.X
            End If
            ' Only for the first row, the width grows by one more gap and row width.
            If iCount = 0 Then
                _ListSize.Width += _ControlDistance + _StartingSizeCildren.Width
            End If
            If IsAvailable Then
                addedItem.ImageIndex = 0
            Else
                addedItem.ImageIndex = 1
            End If
            ' Each row gets its own Font instance, which RemoveAllItems disposes with the row.
            addedItem.Font = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            addedItem._Descr = sDescr
            addedItem._InitControl()

            btnDish = New ucItemFoodDishOfDay
            addedItem._btnIsDishOfDay = btnDish
            btnDish.Size = New Size(_DishOfDayWidth, _StartingSizeCildren.Height)
            btnDish.Location = New Point(_StartingPositionChildren.X + addedItem.Width + _ControlDistance, iY)
            btnDish.ImageList = ImageList2
            btnDish.ImageAlign = ContentAlignment.MiddleCenter
            ' Back-reference that ucItem_FoodDishClick uses to toggle the row's flag.
            btnDish._ParentButton = addedItem
            If IsDishOfDay Then
                btnDish.ImageIndex = 1
            Else
                btnDish.ImageIndex = 0
            End If


            _Children.Add(addedItem)
            ' The button goes into Controls but not into _Children, so layout and removal reach it
            ' only through _btnIsDishOfDay.
            Me.Controls.Add(addedItem)
            Me.Controls.Add(btnDish)
            addedItem.Visible = True
            addedItem._Refresh()
            AddHandler addedItem.Click, AddressOf ucItem_FoodClick
            AddHandler btnDish.Click, AddressOf ucItem_FoodDishClick

            _EnableControls()


        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try
        Return addedItem
    End Function

    ''' <summary>
    ''' Picks the non-deleted foods of _FoodGroupID, ordered by iOrder, into a table named tFood
    ''' keyed on ID.
    ''' </summary>
    Private Sub GetAllItemFoodQtyAvail()
        Dim sQuery As String = _
            "  SELECT tFood.ID, tFood.Descr as Descr, tFood.IsAvailable, tFood.IsDishOfDay " & _
           "           FROM tFood " & _
           "    WHERE tFood.FoodGroupID = " & _FoodGroupID.ToString & " AND tFood.IsDeleted = 0 " & _
           "   ORDER BY tFood.iOrder  "


        m_Data._AddTable(sQuery, "tFood", "ID")
    End Sub

    Private Sub RemoveAllItems()
        Try
            ' Does nothing unless Tables(0) holds rows; children are only removed in that case.
            If (m_Data._DataSet IsNot Nothing) _
                AndAlso (m_Data._DataSet.Tables.Count > 0) _
                AndAlso m_Data._DataSet.Tables(0).Rows.Count > 0 Then
                For Each itFood As ucItemFoodAvailability In Me._Children
                    If itFood._btnIsDishOfDay IsNot Nothing Then
                        Me.Controls.Remove(itFood._btnIsDishOfDay)
                        itFood._btnIsDishOfDay.Dispose()
                    End If
                    Me.Controls.Remove(itFood)
                    ' The Font is captured before the item is disposed, then disposed separately.
                    Dim itFont As Font = itFood.Font
                    itFood.Dispose()
                    itFont.Dispose()
                Next
                _Children.Clear()
                Me.Refresh()
                ' Empties the rows so a later query does not add them a second time.
                m_Data._DataSet.Tables(0).Rows.Clear()
            End If
        Catch ex As Exception
            g_ErrorMessage("adding food", ex.Message, "Attention", True)
        End Try
    End Sub

    ''' <summary>
    ''' Linear search that returns the first child with the given ID, or Nothing if there is none.
    ''' </summary>
    Private Function GetItemByID(ByVal theID As Decimal) As ucItemFoodAvailability
        Dim theItem As ucItemFoodAvailability = Nothing
        For Each theItem In Me._Children
            If theItem._ID = theID Then
                Return theItem
            End If
        Next
        Return Nothing
    End Function
End Class
