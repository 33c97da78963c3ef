Imports XTools.XToolsForm
Imports System.Drawing
Imports System.Windows.Forms

Public Class ucMaterialList
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' This is raised through _RaiseClickEvent, after the clicked item's _Clicked has already run.
    ''' </summary>
    Public Event _Item_Click As _OrderClick
    ''' <summary>
    ''' Its Width is set in _LoadMaterials; its Height sets each item's height and also the size of
    ''' the scroll steps.
    ''' </summary>
    Public _StartingSizeCildren As Size = New Size(0, 0)
    Public _Children As List(Of ucItemMaterial) = Nothing
    Public _ParentTabIndex As Integer = 1000
    ''' <summary>
    ''' This returns 0 when _Children is Nothing, so callers can test the count without a null
    ''' check.
    ''' </summary>
    Public ReadOnly Property _Count() As Integer
        Get
            If (_Children IsNot Nothing) Then
                Return _Children.Count
            End If
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' This is the scroll offset: Y is 0 at the top and goes negative as the list scrolls down, and
    ''' every item is placed relative to it.
    ''' </summary>
    Public _StartingPositionChildren As Point = New Point(0, 0)
    ''' <summary>
    ''' This only grows as items are added, measured from the starting position.
    ''' </summary>
    Public _ListSize As Size
    Public _ControlDistance As Integer = g_ControlDistance

    ''' <summary>
    ''' The query is kept so that _RefreshList(True) can run it again.
    ''' </summary>
    Public _sQuery As String = ""
    Public _bShowPrice As Boolean = False
    Private m_Data As clsData = New clsData
    ''' <summary>
    ''' Each ucItemMaterial is built with this ID.
    ''' </summary>
    Private m_LanguageFormID As Decimal = clsLanguageItem.s_GetParentControlIDByName("GeneralUI")

    Public _NormalFont As Font = New Font("Arial", 10, FontStyle.Regular)

    Public _TextAlign As ContentAlignment = Drawing.ContentAlignment.MiddleCenter

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        _Children = New List(Of ucItemMaterial)
    End Sub

    Private Sub ucMaterialList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' The sender is a ucItemMaterial because this handler is only attached in _AddItem; the item
    ''' is marked through _Clicked before listeners are told.
    ''' </summary>
    Private Sub ucMaterial_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim clicked As ucItemMaterial = DirectCast(sender, ucItemMaterial)
        clicked._Clicked()
        _RaiseClickEvent(clicked)
    End Sub

    Public Sub _LoadMaterials(ByVal sQuery As String)
        ' The width leaves room for the scroll buttons plus 4 pixels, and the offset is reset so a
        ' new load starts at the top.
        _StartingSizeCildren.Width = Me.Width - (btnDown.Width + 4)
        _StartingPositionChildren.X = 0
        _StartingPositionChildren.Y = 0
        _InitList(sQuery)
    End Sub

    Public Sub _RaiseClickEvent(ByVal ucItem As ucItemMaterial)
        RaiseEvent _Item_Click(ucItem)
    End Sub
    Public Sub _EnableControls()
        Dim iSize As Integer = 0
        iSize = _Count
        ' The down buttons are on only while the last item's bottom is below the visible height;
        ' for example, with Height 300 and a last Bottom of 420, they stay enabled.
        btnDown.Enabled = (iSize > 0 AndAlso _Children(iSize - 1).Bottom > Me.Height)
        btnDownDouble.Enabled = btnDown.Enabled

        ' The up buttons are on only when the first item has been scrolled above the top edge.
        btnUp.Enabled = (iSize > 0 AndAlso _Children(0).Top < 0)
        btnUpDouble.Enabled = btnUp.Enabled
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        ' This scrolls up by 5.5 item heights: with height 40 the step is 220, so Y = -300 becomes
        ' -80, and Y = -100 becomes 120, which is clamped to 0.
        _StartingPositionChildren.Y += _StartingSizeCildren.Height * 5.5
        If (_StartingPositionChildren.Y > 0) Then
            _StartingPositionChildren.Y = 0
        End If
        _RefreshList(False)
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        ' There is no lower clamp here; _EnableControls turns the down buttons off once the last
        ' item is in view.
        _StartingPositionChildren.Y -= _StartingSizeCildren.Height * 5.5
        _RefreshList(False)
    End Sub

    Private Sub btnUpDouble_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpDouble.Click
        ' This is the larger step of 13.5 item heights, clamped at the top in the same way.
        _StartingPositionChildren.Y += _StartingSizeCildren.Height * 13.5
        If (_StartingPositionChildren.Y > 0) Then
            _StartingPositionChildren.Y = 0
        End If
        _RefreshList(False)
    End Sub

    Private Sub btnDownDouble_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownDouble.Click
        _StartingPositionChildren.Y -= _StartingSizeCildren.Height * 13.5
        _RefreshList(False)
    End Sub

    ''' <summary>
    ''' Clones of the selected items are appended to the caller's list, which must already exist;
    ''' entries already in it are kept.
    ''' </summary>
    Public Sub _GetSelectedLists(ByRef MaterialList As List(Of ucItemMaterial))
        For Each Item As ucItemMaterial In _Children
            If (Item._IsSelected = True) Then
                MaterialList.Add(Item._Clone())
            End If
        Next
    End Sub

    ''' <summary>
    ''' This clears the current items, remembers the query, loads it into table "tMaterial" keyed by
    ''' ID, and then adds one item per row in row order.
    ''' </summary>
    Public Sub _InitList(ByVal sQuery As String)
        Try

            RemoveAllItems()
            _sQuery = g_GetFieldText(sQuery, "")
            m_Data._AddTable(sQuery, "tMaterial", "ID")

            ' The rows are read from the first table, which is taken to be the one just loaded.
            If (m_Data._DataSet.Tables.Count > 0 AndAlso m_Data._DataSet.Tables(0).Rows.Count > 0) Then
                Dim Item As System.Data.DataRow
                For Each Item In m_Data._DataSet.Tables(0).Rows

                    _AddItem(g_GetFieldDecimal(Item.Item("ID")), g_GetFieldText(Item.Item("Descr"), ""), g_GetFieldDecimal(Item.Item("MetricID")), g_GetFieldDecimal(Item.Item("dPrice")), g_GetFieldDecimal(Item.Item("ExtraID")))

                Next

            End If

        Catch ex As Exception
            ' Errors are shown instead of thrown, so items added before a failure stay in the
            ' list.
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try

    End Sub

    ''' <summary>
    ''' With bReload True, the query is run again and the items are rebuilt; with False, the
    ''' existing items are only moved to follow the current scroll offset, which is how the scroll
    ''' buttons use it.
    ''' </summary>
    Public Sub _RefreshList(ByVal bReload As Boolean)

        Try
            Dim item As System.Data.DataRow
            Dim TheItem As ucItemMaterial
            Dim query As String = ""

            Dim OrderNo As Integer = 0
            Dim PreviousItem As ucItemMaterial = Nothing
            Dim TopPosition As Integer = _StartingPositionChildren.Y

            If (bReload = True) Then
                RemoveAllItems()

                ' The old DataSet is disposed and replaced with an empty one before the query runs
                ' again.
                If (m_Data._DataSet IsNot Nothing AndAlso m_Data._DataSet.Tables.Count > 0) Then
                    m_Data._DataSet.Dispose()
                    m_Data._DataSet = Nothing
                    m_Data._DataSet = New DataSet
                End If
                m_Data._AddTable(_sQuery, "tMaterial", "ID")

            End If

            If (m_Data._DataSet.Tables.Count > 0 AndAlso m_Data._DataSet.Tables(0).Rows.Count > 0) Then
                For Each item In m_Data._DataSet.Tables(0).Rows
                    If (bReload = True) Then

                        _AddItem(g_GetFieldDecimal(item.Item("ID")), g_GetFieldText(item.Item("Descr"), ""), g_GetFieldDecimal(item.Item("MetricID")), g_GetFieldDecimal(item.Item("dPrice")), g_GetFieldDecimal(item.Item("ExtraID")))

                    Else
                        'update object

                        TheItem = GetItemByID(g_GetFieldDecimal(item.Item("ID")))

                        ' Each item is placed below the previous child plus _ControlDistance, so
                        ' the order of _Children must match the row order. For example, a previous
                        ' Bottom of 90 with distance 5 gives Top 95. The first item goes at the
                        ' offset Y.
                        If (OrderNo > 0) Then
                            PreviousItem = _Children(OrderNo - 1)
                            TopPosition = PreviousItem.Bottom + _ControlDistance
                        End If

                        TheItem._Location = New Point(_StartingPositionChildren.X, TopPosition)
                        ' _InitControl is called again so the item updates after being moved.
                        TheItem._InitControl()
                    End If

                    OrderNo += 1
                Next

                _EnableControls()

            End If

        Catch ex As Exception
            g_ErrorMessage("adding item", ex.Message, "Attention", True)
        End Try

    End Sub

    ''' <summary>
    ''' This returns the new item; if an exception occurs, the returned object may be Nothing or
    ''' only partly set up.
    ''' </summary>
    Public Function _AddItem(ByVal ID As Decimal, ByVal sDescr As String, ByVal MetricID As Decimal, ByVal dPrice As Decimal, ByVal ExtraID As Decimal) As ucItemMaterial
        Dim NewItem As ucItemMaterial = Nothing
        Dim PreviousItem As ucItemMaterial = Nothing

        Try

            Dim LeftPosition As Integer = 1
            Dim TopPosition As Integer = _StartingPositionChildren.Y
            Dim OrderNo As Integer = _Count

            NewItem = New ucItemMaterial(m_LanguageFormID)
            ' Tab order follows the parent index, so with 1000 and two items already present the
            ' new item gets 1003.
            NewItem._TabIndex = _ParentTabIndex + OrderNo + 1
            NewItem._ID = ID
            NewItem._ExtraID = ExtraID
            NewItem._Size = New Size(_StartingSizeCildren.Width, _StartingSizeCildren.Height)

            If (OrderNo > 0) Then
                PreviousItem = _Children(_Children.Count - 1)
                TopPosition = PreviousItem.Bottom + _ControlDistance
            End If
            NewItem._Location = New Point(_StartingPositionChildren.X, TopPosition)
            ' This widens _ListSize to reach the new item's bottom and right edges, measured from
            ' the starting position.
            If (_ListSize.Height < (NewItem.Bottom - _StartingPositionChildren.Y)) Then
                _ListSize.Height = NewItem.Bottom - _StartingPositionChildren.Y
            End If
            If (_ListSize.Width < (NewItem.Right - _StartingPositionChildren.X)) Then
                _ListSize.Width = NewItem.Right - _StartingPositionChildren.X
            End If

            ' The first item adds one extra column width plus the spacing.
            If (OrderNo = 0) Then
                _ListSize.Width += (_ControlDistance + _StartingSizeCildren.Width)
            End If
            NewItem._MetricID = MetricID
            NewItem.TextAlign = _TextAlign
            NewItem._Descr = sDescr
            ' The price is appended only to the shown text; the plain value is still stored in
            ' _dPrice.
            If (_bShowPrice = True) Then
                NewItem._Descr += " (" + dPrice.ToString("0.00") + ")"
            End If
            NewItem._dPrice = dPrice
            ' Each item gets its own Font instance built from _NormalFont's name and size.
            NewItem.Font = New Font(_NormalFont.Name, _NormalFont.SizeInPoints, FontStyle.Regular)

            NewItem._InitControl()
            _Children.Add(NewItem)

            Me.Controls.Add(NewItem)
            NewItem.Visible = True
            ' Clicks on the item are routed to ucMaterial_Click.
            AddHandler NewItem.Click, AddressOf ucMaterial_Click

            _EnableControls()
        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try
        Return NewItem
    End Function

    Private Sub RemoveAllItems()
        Try

            ' Items are only removed when the stored table has rows; they are taken out of
            ' Controls first, then disposed, and then the list is cleared.
            If (m_Data._DataSet IsNot Nothing AndAlso m_Data._DataSet.Tables.Count > 0 AndAlso m_Data._DataSet.Tables(0).Rows.Count > 0) Then
                ' Remove all items
                Dim item As ucItemMaterial

                For Each item In _Children
                    Me.Controls.Remove(item)
                Next
                For Each item In _Children
                    item.Dispose()
                Next

                _Children.Clear()
                Me.Refresh()
                ' The old rows are cleared from the DataSet along with the items.
                m_Data._DataSet.Tables(0).Rows.Clear()

            End If

        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try

    End Sub

    ''' <summary>
    ''' This is a linear search that returns the first item whose _ID matches, or Nothing if none
    ''' does.
    ''' </summary>
    Private Function GetItemByID(ByVal MaterialID As Decimal) As ucItemMaterial
        For Each Item As ucItemMaterial In _Children
            If (Item._ID = MaterialID) Then
                Return Item
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' This is the signature for _Item_Click handlers; it receives the clicked item.
    ''' </summary>
    Public Delegate Sub _OrderClick(ByVal ucItem As ucItemMaterial)

End Class
