' A scrollable list of material items for one order line, loaded from a query on its food lines,
' with an optional swap button beside each item. _InitList and _RefreshList(True) clear the items,
' run the query in GetAllItemMaterial and build one ucItemMaterial per row through _AddItem, which
' stacks each item below the previous one. Scrolling shifts _StartingPositionChildren.Y and
' rebuilds the list, while a resize only re-lays-out the existing items. Item clicks and
' swap-button clicks are passed to the host as _Item_Click and _Item_Swap_Click.
Imports System.Globalization

Public Class ucMaterialListEdit
    ''' <summary>
    ''' Items in display order; layout and the swap-button lookup both walk this list by index.
    ''' </summary>
    Public _Children As List(Of ucItemMaterial) = Nothing
    Public _ParentTabIndex As Integer = 1000
    ''' <summary>
    ''' Top-left of the first item; its Y works as the scroll offset and is moved by the up and down
    ''' buttons.
    ''' </summary>
    Public _StartingPositionChildren As Point = New Point(0, 0)
    ''' <summary>
    ''' Size given to every item; the width follows the control and the height is a half-step scroll
    ''' unit.
    ''' </summary>
    Public _StartingSizeCildren As Size = New Size(0, 0)
    ''' <summary>
    ''' Extent of the items measured from the starting position, grown by _AddItem as items are
    ''' added.
    ''' </summary>
    Public _ListSize As Size
    Public _ControlDistance As Integer = g_ControlDistance
    Public _SwapButtonWidth As Integer = 30
    Public _sQueryFilter As String = ""
    Public _TextAlign As ContentAlignment = ContentAlignment.MiddleCenter
    Private m_Data As New clsData
    Public Delegate Sub _OrderClick(ucItem As ucItemMaterial)
    Public Delegate Sub _SwapClick(ucItem As ucItemMaterial)
    Public Event _Item_Click As _OrderClick
    Public Event _Item_Swap_Click As _SwapClick

    ''' <summary>
    ''' Passed to each new item's constructor.
    ''' </summary>
    Private m_LanguageFormID As Decimal = clsLanguageItem.s_GetParentControlIDByName("GeneralUI")
    Public _DisplayOnly As Boolean = False
    Public _DisplayBothIncludAndExclude As Boolean = False

    ''' <summary>
    ''' Returns 0 when the list is Nothing, so callers can index the list only after checking for a
    ''' positive count.
    ''' </summary>
    Public ReadOnly Property _Count() As Integer
        Get
            If _Children IsNot Nothing Then
                Return _Children.Count
            End If
            Return 0
        End Get
    End Property

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _Children = New List(Of ucItemMaterial)
    End Sub

    Private Sub ucMaterialListEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ucMaterialListEdit_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Items fill the control's width, less the down button's width and a 4-pixel margin.
        _StartingSizeCildren.Width = Me.Width - (btnDown.Width + 4)
        ' Existing items are resized and repositioned without querying again.
        _RefreshList(False)
        _EnableControls()
    End Sub

    ''' <summary>
    ''' Each call makes the item height 1.5 times larger (40 becomes 60), and the list then starts
    ''' again at X = 0.
    ''' </summary>
    Public Sub _LoadMaterials(sFilter As String)
        _StartingSizeCildren.Width = Me.Width - (btnDown.Width + 4)
        _StartingSizeCildren.Height = CInt(_StartingSizeCildren.Height * 1.5)
        _StartingPositionChildren.X = 0
        _InitList(sFilter)
    End Sub

    Public Sub _RaiseClickEvent(ucItem As ucItemMaterial)
        RaiseEvent _Item_Click(ucItem)
    End Sub

    ''' <summary>
    ''' Down is enabled only while the last item reaches below the visible height, and Up only while
    ''' the first item starts above the top edge.
    ''' </summary>
    Public Sub _EnableControls()
        Dim nCount As Integer = 0
        nCount = _Count
        btnDown.Enabled = ((nCount > 0) AndAlso (_Children(nCount - 1).Bottom > Me.Height))
        btnUp.Enabled = ((nCount > 0) AndAlso (_Children(0).Top < 0))
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        ' Moves the list down by half an item height (40 gives 20) and rebuilds it at the new
        ' offset.
        _StartingPositionChildren.Y = CInt(_StartingPositionChildren.Y + _StartingSizeCildren.Height / 2)
        _RefreshList(True)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        _StartingPositionChildren.Y = CInt(_StartingPositionChildren.Y - _StartingSizeCildren.Height / 2)
        _RefreshList(True)
    End Sub

    ''' <summary>
    ''' Fills both lists in the same order, so index i in each belongs to the same selected item.
    ''' </summary>
    Public Sub _GetSelectedLists(ByRef MaterialIDList As List(Of Decimal), ByRef MetricIDList As List(Of Decimal))
        MaterialIDList.Clear()
        MetricIDList.Clear()
        For Each ucItem As ucItemMaterial In _Children
            If ucItem._IsSelected Then
                MaterialIDList.Add(ucItem._ID)
                MetricIDList.Add(ucItem._MetricID)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The item updates its own state first, then the host is notified.
    ''' </summary>
    Private Sub ucMaterial_Click(sender As Object, e As EventArgs)
        Dim ucMaterial As ucItemMaterial = DirectCast(sender, ucItemMaterial)
        ucMaterial._Clicked()
        _RaiseClickEvent(ucMaterial)
    End Sub

    ''' <summary>
    ''' A swap button carries the TabIndex of its item, so the item is found by matching TabIndex;
    ''' if several match, the last one wins.
    ''' </summary>
    Private Sub ucMaterialSwap_Click(sender As Object, e As EventArgs)
        Dim uc As ucItemMaterial = Nothing
        Dim ucSelected As ucItemMaterial = Nothing

        Dim btnButton As Button = DirectCast(sender, Button)
        For Each uc In _Children
            If uc.TabIndex = btnButton.TabIndex Then
                ucSelected = uc
            End If
        Next uc
        If ucSelected IsNot Nothing Then
            RaiseEvent _Item_Swap_Click(ucSelected)
        End If
    End Sub

    ''' <summary>
    ''' The filter is kept because GetAllItemMaterial reads it as the order line ID.
    ''' </summary>
    Public Sub _InitList(ByVal sFilter As String)
        Dim oRow As DataRow
        Try
            RemoveAllItems()
            _sQueryFilter = sFilter
            GetAllItemMaterial()
            If (m_Data._DataSet.Tables.Count > 0) AndAlso (m_Data._DataSet.Tables(0).Rows.Count > 0) Then
                For Each oRow In m_Data._DataSet.Tables(0).Rows
                    _AddItem(g_GetFieldDecimal(oRow("ID")), g_GetFieldText(oRow("Descr"), ""), g_GetFieldDecimal(oRow("MetricID")), g_GetFieldBoolean(oRow("bInclude")), g_GetFieldDecimal(oRow("ExtraID")), g_GetFieldDecimal(oRow("OriginalMaterialID")), g_GetFieldText(oRow("OriginalDescr"), ""))
                Next oRow
            End If
        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try
    End Sub

    ''' <summary>
    ''' With bReload the items are rebuilt from a fresh query; without it, each row's existing item
    ''' is found by ID and re-initialised, and then every child is laid out again.
    ''' </summary>
    Public Sub _RefreshList(bReload As Boolean)
        Dim ucItem As ucItemMaterial
        Dim oRow As DataRow

        Dim sOrderType As String = ""
        Dim nIndex As Integer = 0
        Dim nNextTop As Integer = _StartingPositionChildren.Y
        Dim ucPrevious As ucItemMaterial = Nothing
        Try
            If bReload Then
                RemoveAllItems()
                ' Discards the previous tables before querying again.
                If (m_Data._DataSet IsNot Nothing) AndAlso (m_Data._DataSet.Tables.Count > 0) Then
                    m_Data._DataSet.Dispose()
                    m_Data._DataSet = Nothing
                    m_Data._DataSet = New DataSet
                End If
                GetAllItemMaterial()
            End If

            If (m_Data._DataSet.Tables.Count > 0) AndAlso (m_Data._DataSet.Tables(0).Rows.Count > 0) Then
                For Each oRow In m_Data._DataSet.Tables(0).Rows
                    If bReload Then
                        _AddItem(g_GetFieldDecimal(oRow("ID")), g_GetFieldText(oRow("Descr"), ""), g_GetFieldDecimal(oRow("MetricID")), g_GetFieldBoolean(oRow("bInclude")), g_GetFieldDecimal(oRow("ExtraID")), g_GetFieldDecimal(oRow("OriginalMaterialID")), g_GetFieldText(oRow("OriginalDescr"), ""))
                    Else
                        ucItem = GetItemByID(g_GetFieldDecimal(oRow("ID")))
                        ucItem._InitControl()
                    End If
                Next oRow
                ' Stacking: the first item sits at the starting Y and each later one at the
                ' previous bottom plus _ControlDistance, so Y = 0, height 40 and distance 5 give
                ' tops 0, 45 and 90.
                For Each ucItem In _Children
                    ' Room is left for the swap button beside each item; display-only items have none.
                    ucItem._Size = New Size(_StartingSizeCildren.Width - If(_DisplayOnly, 0, _SwapButtonWidth), _StartingSizeCildren.Height)
                    If nIndex > 0 Then
                        ucPrevious = _Children.Item(nIndex - 1)
                        nNextTop = ucPrevious.Bottom + _ControlDistance
                    End If
                    ucItem._Location = New Point(_StartingPositionChildren.X, nNextTop)
                    nIndex = nIndex + 1
                Next ucItem
            End If
        Catch ex As Exception
            g_ErrorMessage("adding item", ex.Message, "Attention", True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one item, places it under the last child, updates _ListSize and the scroll buttons,
    ''' and returns the item, or Nothing if an exception was caught before it was created.
    ''' </summary>
    Public Function _AddItem(ID As Decimal, sDescr As String, MetricID As Decimal, IsSelected As Boolean, ExtraID As Decimal, OriginalID As Decimal, sOriginalDescr As String) As ucItemMaterial
        Dim ucMaterial As ucItemMaterial = Nothing
        Dim ucPrevious As ucItemMaterial = Nothing

        Try
            Dim nNextTop As Integer = _StartingPositionChildren.Y
            Dim nIndex As Integer = _Count
            ucMaterial = New ucItemMaterial(m_LanguageFormID)
            ucMaterial._IncludeMode = True
            ' Tab order continues from _ParentTabIndex, so the first item gets 1001 with the
            ' default of 1000.
            ucMaterial._TabIndex = _ParentTabIndex + nIndex + 1

            ucMaterial._ID = ID
            ucMaterial._ExtraID = ExtraID
            ' Width leaves room for the swap button, whatever the display-only setting.
            ucMaterial._Size = New Size(_StartingSizeCildren.Width - _SwapButtonWidth, _StartingSizeCildren.Height)
            If nIndex > 0 Then
                ucPrevious = _Children(_Children.Count - 1)
                nNextTop = ucPrevious.Bottom + _ControlDistance
            End If
            ucMaterial._Location = New Point(_StartingPositionChildren.X, nNextTop)

            ' _ListSize only grows; it is not reduced when the items are removed.
            If _ListSize.Height < ucMaterial.Bottom - _StartingPositionChildren.Y Then
                _ListSize.Height = ucMaterial.Bottom - _StartingPositionChildren.Y
            End If
            If _ListSize.Width < ucMaterial.Right - _StartingPositionChildren.X Then
                _ListSize.Width = ucMaterial.Right - _StartingPositionChildren.X
            End If
            ' On the first item, the width also gains one item width plus the spacing.
            If nIndex = 0 Then
                _ListSize.Width += _ControlDistance + _StartingSizeCildren.Width
            End If
            ucMaterial._MetricID = MetricID
            ucMaterial._Descr = sDescr
            ucMaterial._InitControl()
            ucMaterial._IsSelected = IsSelected
            ucMaterial.TextAlign = _TextAlign
            _Children.Add(ucMaterial)
            Me.Controls.Add(ucMaterial)
            ucMaterial.Visible = True
            ' Display-only items get neither a swap button nor a click handler, so they raise no
            ' events.
            If Not _DisplayOnly Then
                ucMaterial._SwapButton = CreateGetSwapButton(ucMaterial)
                AddHandler ucMaterial.Click, AddressOf ucMaterial_Click
            End If
            ucMaterial._Refresh()

            ' When the line's material replaced another one, the original is shown as a second,
            ' unselected item. The nested call passes OriginalID as both IDs, so its own check
            ' fails and the nesting stops at one level.
            If _DisplayBothIncludAndExclude = True Then
                If OriginalID <> ID Then
                    _AddItem(OriginalID, sOriginalDescr, MetricID, False, ExtraID, OriginalID, "")
                End If
            End If

            _EnableControls()
        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try
        Return ucMaterial
    End Function

    ''' <summary>
    ''' A filter that does not parse as a number leaves the ID at 0.
    ''' </summary>
    Private Sub GetAllItemMaterial()
        Dim nOrderLineID As Decimal = 0
        Decimal.TryParse(_sQueryFilter, NumberStyles.Number, CultureInfo.InvariantCulture, nOrderLineID)
        ' Food lines of the order line, with the current and original material descriptions and
        ' the highest non-deleted metric of each material, sorted by the current description.
        Dim sSQL As String = "  SELECT tMaterial.ID, tMaterial.Descr, Q1.MetricID, " & _
                                      "         tOLFoodLine.bInclude, tOLFoodLine.ID ExtraID, " & _
                                      "         tMaterialOriginal.Descr OriginalDescr, tOLFoodLine.OriginalMaterialID " & _
                                      " FROM tOLFoodLine  " & _
                                      "  LEFT JOIN tMaterial on tMaterial.ID = tOLFoodLine.MaterialID  " & _
                                      "  LEFT JOIN tMaterial tMaterialOriginal on tMaterialOriginal.ID = tOLFoodLine.OriginalMaterialID " & _
                                      "  LEFT JOIN (SELECT MAX(MetricID) MetricID, MaterialID " & _
                                      " FROM tMaterialMetric WHERE IsDeleted = 0 GROUP BY MaterialID " & _
                                      " ) Q1 " & _
                                      "            ON Q1.MaterialID =  tMaterial.ID     " & _
                                      "     WHERE tOLFoodLine.OrderLineID = " & nOrderLineID.ToString(CultureInfo.InvariantCulture) & "  " & _
                                      "  ORDER BY tMaterial.Descr " & _
                                       " "
        m_Data._AddTable(sSQL, "tMaterial", "ID")
    End Sub

    ''' <summary>
    ''' Items are cleared only while the first table holds rows; those rows are then cleared as
    ''' well.
    ''' </summary>
    Private Sub RemoveAllItems()
        Dim ucMaterial As ucItemMaterial
        Try
            If m_Data._DataSet IsNot Nothing Then
                If (m_Data._DataSet.Tables.Count > 0) AndAlso (m_Data._DataSet.Tables(0).Rows.Count > 0) Then
                    ' Swap buttons live in this control's Controls, not in the item, so they are
                    ' removed separately.
                    For Each ucMaterial In _Children
                        Me.Controls.Remove(ucMaterial)
                        If ucMaterial._SwapButton IsNot Nothing Then
                            Me.Controls.Remove(ucMaterial._SwapButton)
                        End If
                    Next ucMaterial
                    ' Disposal happens only after every item and button has left the Controls
                    ' collection.
                    For Each ucMaterial In _Children
                        If ucMaterial._SwapButton IsNot Nothing Then
                            ucMaterial._SwapButton.Dispose()
                        End If
                        ucMaterial.Dispose()
                    Next ucMaterial
                    _Children.Clear()
                    Me.Refresh()
                    m_Data._DataSet.Tables(0).Rows.Clear()
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try
    End Sub

    ''' <summary>
    ''' The button sits to the right of its item, plus the spacing, with the same top and height.
    ''' Its top-right anchor keeps it at the right edge when the width changes.
    ''' </summary>
    Private Function CreateGetSwapButton(uciNew As ucItemMaterial) As System.Windows.Forms.Button
        Dim btnSwap As System.Windows.Forms.Button

        btnSwap = New System.Windows.Forms.Button
        btnSwap.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        btnSwap.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnSwap.ImageIndex = 0
        btnSwap.ImageList = ImageList1
        btnSwap.Location = New System.Drawing.Point(uciNew.Right + _ControlDistance, uciNew.Top)
        btnSwap.Name = "Button1"
        btnSwap.Size = New System.Drawing.Size(_SwapButtonWidth, uciNew.Height)
        btnSwap.TabIndex = uciNew.TabIndex
        btnSwap.UseVisualStyleBackColor = True

        Me.Controls.Add(btnSwap)
        AddHandler btnSwap.Click, AddressOf ucMaterialSwap_Click

        Return btnSwap
    End Function

    ''' <summary>
    ''' Returns the first item with this material ID, or Nothing if there is none.
    ''' </summary>
    Private Function GetItemByID(MaterialID As Decimal) As ucItemMaterial
        Dim ucMaterial As ucItemMaterial

        For Each ucMaterial In _Children
            If ucMaterial._ID = MaterialID Then
                Return ucMaterial
            End If
        Next ucMaterial
        Return Nothing
    End Function
End Class
