''' <summary>
''' Shows the rows of a query as a grid of ucItemMaterial buttons filled top to bottom, starting a
''' new column when the next button would pass this control's bottom edge. _LoadMaterials takes the
''' button size from btnDown unless _bForceCustomButtonSize is set, then calls _InitList, which
''' clears the old buttons, loads the query into m_Data and calls _AddItem once per row. _AddItem
''' places each button below the last child in _Children and updates _ListSize and _ColumnNo as it
''' goes. _RefreshList either reloads from the stored _sQuery or moves the existing buttons against
''' the current height. A click on any button is passed up through _Item_Click.
''' </summary>
Public Class ucMaterialListMultiColumn
    ''' <summary>
    ''' Size given to every new button; it stays 0x0 until _LoadMaterials copies btnDown's size,
    ''' unless _bForceCustomButtonSize is True.
    ''' </summary>
    Public _StartingSizeCildren As Size = New Size(0, 0)
    ''' <summary>
    ''' Buttons in the order they were added, which is the row order; the layout takes the last
    ''' entry as the neighbour above the next button.
    ''' </summary>
    Public _Children As List(Of ucItemMaterial) = Nothing

    ''' <summary>
    ''' The nth button, counting from 0, gets tab index _ParentTabIndex + n + 1, so with 1000 the
    ''' first button is 1001.
    ''' </summary>
    Public _ParentTabIndex As Integer = 1000
    ''' <summary>
    ''' Top-left origin of the grid; Y is the top of every column and X is reset to 0 by
    ''' _LoadMaterials.
    ''' </summary>
    Public _StartingPositionChildren As Point = New Point(0, 0)
    Public _ListSize As Size
    Public _ControlDistance As Integer = g_ControlDistance
    ''' <summary>
    ''' 1-based column of the last placed button; _AddItem continues from it, so it must be 1 before
    ''' a fresh fill.
    ''' </summary>
    Public _ColumnNo As Integer = 1
    ''' <summary>
    ''' Kept so _RefreshList(True) can run the same query again.
    ''' </summary>
    Public _sQuery As String = ""
    Public _bShowPrice As Boolean = False

    Public Delegate Sub _OrderClick(ByVal ucItem As ucItemMaterial)
    Public Event _Item_Click As _OrderClick

    Public _NormalFont As Font = New Font("Arial", 10, FontStyle.Regular)

    Public _TextAlign As ContentAlignment = ContentAlignment.MiddleCenter

    Private m_Data As New clsData
    Public _bForceCustomButtonSize As Boolean = False
    Private m_LanguageFormID As Decimal = clsLanguageItem.s_GetParentControlIDByName("GeneralUI")

    ''' <summary>
    ''' Returns 0 instead of failing when _Children is Nothing.
    ''' </summary>
    Public ReadOnly Property _Count As Integer
        Get
            If Not _Children Is Nothing Then
                Return _Children.Count
            Else
                Return 0
            End If
        End Get
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _Children = New List(Of ucItemMaterial)

    End Sub

    Private Sub ucMaterialListMultiColumn_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Wired to each button in _AddItem; it marks the button through _Clicked before raising
    ''' _Item_Click with it.
    ''' </summary>
    Private Sub ucMaterial_Click(sender As System.Object, e As System.EventArgs)
        Dim ucItem As ucItemMaterial = CType(sender, ucItemMaterial)
        ucItem._Clicked()
        _RaiseClickEvent(ucItem)
    End Sub

    Public Sub _LoadMaterials(ByVal sQuery As String)
        If _bForceCustomButtonSize = False Then
            _StartingSizeCildren.Width = btnDown.Width
            _StartingSizeCildren.Height = btnDown.Height
        End If
        _StartingPositionChildren.X = 0
        _InitList(sQuery)

    End Sub

    Public Sub _RaiseClickEvent(ByVal ucItem As ucItemMaterial)
        RaiseEvent _Item_Click(ucItem)
    End Sub


    Public Sub _EnableControls()
        Dim nCount As Integer = 0

        nCount = _Count
    End Sub

    ''' <summary>
    ''' Appends clones of the selected buttons without clearing MaterialList first, so the caller
    ''' must pass an existing list.
    ''' </summary>
    Public Sub _GetSelectedLists(ByRef MaterialList As List(Of ucItemMaterial))
        For Each ucItem As ucItemMaterial In _Children
            If ucItem._IsSelected Then
                MaterialList.Add(ucItem._Clone())
            End If
        Next ucItem
    End Sub

    Public Sub _InitList(ByVal sQuery As String)

        Try
            ' Runs before the new table is added, so the old buttons and rows are gone before new
            ' ones are built.
            Call RemoveAllItems()
            _sQuery = g_GetFieldText(sQuery, "")
            m_Data._AddTable(sQuery, "tMaterial", "ID")
            ' Resets the column and the extent so the first _AddItem call starts at column 1.
            _ColumnNo = 1
            _ListSize = New Size(0, 0)
            ' Only the first table is read; each row needs the ID, Descr, MetricID, dPrice and
            ' ExtraID columns, or the exception ends the loop with earlier buttons kept.
            If m_Data._DataSet.Tables.Count > 0 AndAlso m_Data._DataSet.Tables(0).Rows.Count > 0 Then
                For Each rowMaterial As DataRow In m_Data._DataSet.Tables(0).Rows
                    Call _AddItem(g_GetFieldDecimal(rowMaterial("ID")), g_GetFieldText(rowMaterial("Descr"), ""), _
                                  g_GetFieldDecimal(rowMaterial("MetricID")), g_GetFieldDecimal(rowMaterial("dPrice")), g_GetFieldDecimal(rowMaterial("ExtraID")))
                Next rowMaterial
            End If
        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try
    End Sub


    Public Sub _RefreshList(ByVal bReload As Boolean)
        Try
            Dim sErrMessage As String = ""
            If bReload Then
                RemoveAllItems()
                ' A fresh DataSet keeps the reloaded table from being added beside the old one.
                If Not m_Data._DataSet Is Nothing AndAlso m_Data._DataSet.Tables.Count > 0 Then
                    m_Data._DataSet.Dispose()
                    m_Data._DataSet = Nothing
                    m_Data._DataSet = New DataSet
                End If
                m_Data._AddTable(_sQuery, "tMaterial", "ID")
                _ColumnNo = 1
            End If

            ' With no rows, _ListSize and _ColumnNo keep their previous values.
            If m_Data._DataSet.Tables.Count > 0 AndAlso m_Data._DataSet.Tables(0).Rows.Count > 0 Then

                Dim nItemNo As Integer = 0
                Dim ucPrevItem As ucItemMaterial = Nothing
                Dim nYStartPosition As Integer = _StartingPositionChildren.Y
                Dim nColumnNo As Integer = 1

                _ListSize.Height = 0
                _ListSize.Width = 0

                For Each rowMaterial As DataRow In m_Data._DataSet.Tables(0).Rows
                    If bReload Then

                        Call _AddItem(g_GetFieldDecimal(rowMaterial("ID")), g_GetFieldText(rowMaterial("Descr"), ""), _
                                      g_GetFieldDecimal(rowMaterial("MetricID")), g_GetFieldDecimal(rowMaterial("dPrice")), g_GetFieldDecimal(rowMaterial("ExtraID")))

                    Else

                        Dim ucItemMaterial As ucItemMaterial = GetItemByID(g_GetFieldDecimal(rowMaterial("ID")))
                        ' The neighbour is found by position in _Children, which matches row order
                        ' only because _AddItem built the buttons from the same table.
                        If nItemNo > 0 Then
                            ucPrevItem = _Children.Item(nItemNo - 1)
                            nYStartPosition = ucPrevItem.Bottom + _ControlDistance
                        End If

                        '-----------check if new column is needed?
                        If nItemNo > 0 AndAlso nYStartPosition + _StartingSizeCildren.Height > Me.Height - 2 Then
                            nColumnNo = nColumnNo + 1
                            nYStartPosition = _StartingPositionChildren.Y
                        End If

                        ' Column n starts at X + distance*n + width*(n-1); with width 100 and
                        ' distance 5, column 1 is at 5 and column 2 at 110.
                        ucItemMaterial._Location = New Point(_StartingPositionChildren.X + _ControlDistance * nColumnNo + _StartingSizeCildren.Width * (nColumnNo - 1), nYStartPosition)

                        If (_ListSize.Height < ucItemMaterial.Bottom - _StartingPositionChildren.Y) Then
                            _ListSize.Height = ucItemMaterial.Bottom - _StartingPositionChildren.Y
                        End If

                        ucItemMaterial._InitControl()

                        ' Right is read after _InitControl, so the width reflects the button as
                        ' initialised.
                        If (_ListSize.Width < ucItemMaterial.Right - _StartingPositionChildren.X) Then
                            _ListSize.Width = ucItemMaterial.Right - _StartingPositionChildren.X
                        End If

                    End If
                    nItemNo = nItemNo + 1

                Next rowMaterial

                ' Stored so a later _AddItem continues in the last column used.
                _ColumnNo = nColumnNo
                Call _EnableControls()

            End If

        Catch ex As Exception
            g_ErrorMessage("adding item", ex.Message, "Attention", True)
        End Try
    End Sub


    Public Function _AddItem(ByVal ID As Decimal, ByVal sDescr As String, ByVal MetricID As Decimal, ByVal dPrice As Decimal, ByVal ExtraID As Decimal) As ucItemMaterial
        Dim ucItemMaterial As ucItemMaterial = Nothing
        Dim ucPrevItem As ucItemMaterial = Nothing

        Try
            Dim nColumnNo As Integer = _ColumnNo
            Dim nYStartPosition As Integer = _StartingPositionChildren.Y
            ' The count before this button is added, so 0 marks the first button.
            Dim nItemNo As Integer = _Count

            ucItemMaterial = New ucItemMaterial(m_LanguageFormID)
            ucItemMaterial._TabIndex = _ParentTabIndex + nItemNo + 1
            ucItemMaterial._ID = ID
            ucItemMaterial._ExtraID = ExtraID
            ucItemMaterial._Size = New Size(_StartingSizeCildren.Width, _StartingSizeCildren.Height)

            If nItemNo > 0 Then
                ' The previous button is the last one added, and the new button goes just below
                ' it.
                ucPrevItem = _Children.Item(_Children.Count - 1)
                nYStartPosition = ucPrevItem.Bottom + _ControlDistance
            End If

            '-----------check if new column is needed?
            If nItemNo > 0 AndAlso nYStartPosition + _StartingSizeCildren.Height > Me.Height - 2 Then
                nColumnNo = nColumnNo + 1
                nYStartPosition = _StartingPositionChildren.Y
            End If

            ucItemMaterial._Location = New Point(_StartingPositionChildren.X + _ControlDistance * nColumnNo + _StartingSizeCildren.Width * (nColumnNo - 1), nYStartPosition)

            If (_ListSize.Height < ucItemMaterial.Bottom - _StartingPositionChildren.Y) Then
                _ListSize.Height = ucItemMaterial.Bottom - _StartingPositionChildren.Y
            End If
            ' The first button reserves one distance plus one button width; later widths come from
            ' each button's Right edge.
            If (nItemNo = 0) Then
                _ListSize.Width += (_ControlDistance + _StartingSizeCildren.Width)
            End If

            ucItemMaterial._MetricID = MetricID
            ucItemMaterial.TextAlign = _TextAlign
            ucItemMaterial._Descr = sDescr
            If _bShowPrice = True Then
                ' The price is appended with two decimals, for example "Descr (3.50)", while
                ' _dPrice keeps the raw value.
                ucItemMaterial._Descr = ucItemMaterial._Descr + " (" + dPrice.ToString("0.00") + ")"
            End If
            ucItemMaterial._dPrice = dPrice
            ' Each button gets its own Font built from _NormalFont's name and size, always in
            ' Regular style.
            ucItemMaterial.Font = New Font(_NormalFont.Name, _NormalFont.SizeInPoints, FontStyle.Regular)
            ucItemMaterial._InitControl()

            If (_ListSize.Width < ucItemMaterial.Right - _StartingPositionChildren.X) Then
                _ListSize.Width = ucItemMaterial.Right - _StartingPositionChildren.X
            End If

            _ColumnNo = nColumnNo

            ' The button is added to _Children only after layout, so _Count during layout still
            ' excludes it.
            _Children.Add(ucItemMaterial)
            Me.Controls.Add(ucItemMaterial)
            ucItemMaterial.Visible = True

            AddHandler ucItemMaterial.Click, AddressOf ucMaterial_Click
            Call _EnableControls()

        Catch ex As Exception
            ' On failure the caller still gets whatever was created, which may be Nothing or a
            ' button not added to the list.
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try
        Return ucItemMaterial
    End Function

    ''' <summary>
    ''' Runs only when the first table has rows; it removes the buttons from Controls, then disposes
    ''' them, clears _Children and finally clears the table rows.
    ''' </summary>
    Private Sub RemoveAllItems()
        Try
            If Not m_Data._DataSet Is Nothing AndAlso m_Data._DataSet.Tables.Count > 0 AndAlso m_Data._DataSet.Tables(0).Rows.Count > 0 Then
                For Each uc As ucItemMaterial In _Children
                    Me.Controls.Remove(uc)
                Next uc
                For Each uc As ucItemMaterial In _Children
                    uc.Dispose()
                Next uc
                _Children.Clear()
                Me.Refresh()
                m_Data._DataSet.Tables(0).Rows.Clear()
            End If
        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try
    End Sub


    ''' <summary>
    ''' Linear search that returns the first button with a matching _ID, or Nothing if none matches.
    ''' </summary>
    Private Function GetItemByID(ByVal MaterialID As Decimal) As ucItemMaterial
        For Each ucItem As ucItemMaterial In _Children
            If ucItem._ID = MaterialID Then
                Return ucItem
            End If
        Next ucItem
        Return Nothing
    End Function


End Class
