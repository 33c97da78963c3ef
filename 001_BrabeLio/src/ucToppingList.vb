' A WinForms user control that shows the toppings of one order line as a vertical stack of
' ucItemTopping rows, filled from a database query and scrolled with up and down buttons.
' _LoadToppings or _InitList clears the old rows and builds the query in GetAllItemMaterial, and
' _AddItem places one row per result below the previous row. _RefreshList lays every row out again
' from _StartingPositionChildren, which the scroll buttons shift by half a row height, and
' _EnableControls turns each button on only while rows extend past that edge. Row clicks and
' delete-button clicks are passed on as the _Item_Click and _Item_Delete_Click events, and the
' control removes nothing itself on delete. _Children and the rows in m_Data must stay in step,
' because _RefreshList(False) looks up rows by the IDs in the data.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports XTools

Public Class ucToppingList
    ''' <summary>
    ''' Rows in display order, and layout reads the previous entry's Bottom. It is created in New,
    ''' so _Count and the loops never see Nothing.
    ''' </summary>
    Public _Children As List(Of ucItemTopping) = Nothing
    ''' <summary>
    ''' Base for the rows' tab indexes: the row at 0-based position n gets _ParentTabIndex + n + 1
    ''' (1001, 1002, ...). Delete buttons copy it, and ucDelete_Click matches on it.
    ''' </summary>
    Public _ParentTabIndex As Integer = 1000

    ''' <summary>
    ''' Top-left of the first row. Y goes negative as the user scrolls down.
    ''' </summary>
    Public _StartingPositionChildren As New Point(0, 0)
    ''' <summary>
    ''' Row size used for every child. Its Height is not assigned in this class, and each scroll
    ''' step is half of it.
    ''' </summary>
    Public _StartingSizeCildren As New Size(0, 0)
    ''' <summary>
    ''' Extent of the rows measured from the start position, enlarged as _AddItem adds rows.
    ''' </summary>
    Public _ListSize As Size
    Public _ControlDistance As Integer = g_ControlDistance
    Public _VariationID As Decimal = 0
    Public _DeleteButtonWidth As Integer = 30
    ''' <summary>
    ''' Concatenated right after "OrderLineID = ", so it must be a complete SQL value. _sExtraFilter
    ''' follows that condition directly, so it has to begin with its own connector.
    ''' </summary>
    Public _sQueryFilter As String = ""
    Public _sExtraFilter As String = ""
    ''' <summary>
    ''' When True, the query returns a literal 0.0 as dPrice instead of the variation price.
    ''' </summary>
    Public _bZeroPrices As Boolean = False
    Public _TextAlign As ContentAlignment = ContentAlignment.MiddleCenter
    Private m_Data As New clsData
    ''' <summary>
    ''' When True, no delete buttons are made and rows take the full width.
    ''' </summary>
    Public _DisplayOnly As Boolean = False

    Public Delegate Sub _DeleteClick(ucItem As ucItemTopping)
    Public Delegate Sub _OrderClick(ucItem As ucItemTopping)

    Public Event _Item_Click As _OrderClick
    Public Event _Item_Delete_Click As _DeleteClick


    Public ReadOnly Property _Count As Integer
        Get
            If Me._Children IsNot Nothing Then
                Return Me._Children.Count
            Else
                Return 0
            End If
        End Get
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me._Children = New List(Of ucItemTopping)

    End Sub

    Private Sub ucToppingList_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    Private Sub ucToppingList_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Leaves room for the scroll-button column plus a 4 px margin; for example, a control 300
        ' wide with a 40-wide btnDown gives rows 256 wide.
        Me._StartingSizeCildren.Width = Me.Width - (Me.btnDown.Width + 4)
        ' False keeps the existing rows and only lays them out again at the new width.
        Me._RefreshList(False)
        Me._EnableControls()
    End Sub

    Public Sub _LoadToppings(ByVal sFilter As String, ByVal VariationID As Decimal)

        Me._StartingSizeCildren.Width = Me.Width - (Me.btnDown.Width + 4)

        ' Set before _InitList because the query reads _VariationID.
        Me._VariationID = VariationID
        Me._StartingPositionChildren.X = 0
        Me._InitList(sFilter)

    End Sub

    Public Sub _RaiseClickEvent(ucItem As ucItemTopping)

        RaiseEvent _Item_Click(ucItem)
    End Sub

    Public Sub _EnableControls()
        Dim iCount As Integer = 0
        iCount = Me._Count

        ' Down is enabled while the last row's bottom lies below the visible height, Up while the
        ' first row's top lies above 0. Both are disabled when there are no rows.
        btnDown.Enabled = (iCount > 0 AndAlso Me._Children(iCount - 1).Bottom > Me.Height)
        btnUp.Enabled = (iCount > 0 AndAlso Me._Children(0).Top < 0)

    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        ' "/" yields a Double that is rounded back to Integer; with Height 45, Y goes from 0 to
        ' 22.5 and is stored as 22. Moving the start down reveals rows above.
        Me._StartingPositionChildren.Y += (Me._StartingSizeCildren.Height / 2)

        Me._RefreshList(False)
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        Me._StartingPositionChildren.Y -= (Me._StartingSizeCildren.Height / 2)

        Me._RefreshList(False)
    End Sub

    Private Sub ucTopping_Click(sender As Object, e As EventArgs)
        Dim ucItem As ucItemTopping = Nothing

        ' The sender is the row itself, because _AddItem attaches this handler to each row's
        ' Click.
        ucItem = CType(sender, ucItemTopping)

        Me._RaiseClickEvent(ucItem)
    End Sub

    Private Sub ucDelete_Click(sender As Object, e As EventArgs)
        Dim ucChild As ucItemTopping = Nothing
        Dim ucFound As ucItemTopping = Nothing
        Dim btnTest As Button = Nothing

        btnTest = CType(sender, Button)

        ' A delete button has no other link to its row, so it is matched by tab index. With the
        ' numbering in _AddItem, each index is unique in the list.
        For Each ucChild In Me._Children
            If (ucChild.TabIndex = btnTest.TabIndex) Then ucFound = ucChild
        Next

        If (ucFound IsNot Nothing) Then RaiseEvent _Item_Delete_Click(ucFound)

    End Sub

    Public Sub _InitList(ByVal sFilter As String)
        Dim drMat As DataRow

        Try

            ' Empties the list first so that _AddItem appends from position 0 and tab numbering
            ' restarts.
            Me.RemoveAllItems()

            Me._sQueryFilter = sFilter
            Me.GetAllItemMaterial()


            If m_Data._DataSet.Tables.Count > 0 Then
                If m_Data._DataSet.Tables(0).Rows.Count > 0 Then

                    For Each drMat In m_Data._DataSet.Tables(0).Rows
                        Me._AddItem(g_GetFieldDecimal(drMat("ID")),
                                    g_GetFieldText(drMat("Descr"), ""),
                                    g_GetFieldDecimal(drMat("MetricID")),
                                    g_GetFieldDecimal(drMat("dPrice")),
                                    g_GetFieldDecimal(drMat("OLToppingID")))

                    Next
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try

    End Sub


    ''' <summary>
    ''' With bReload True, the data is queried again and every row rebuilt. With False, the existing
    ''' rows are reused, re-initialised and positioned again.
    ''' </summary>
    Public Sub _RefreshList(ByVal bReload As Boolean)
        Dim drMat As DataRow
        Dim ucChild As ucItemTopping = Nothing
        Dim sKey As String = ""
        Dim iIndex As Integer = 0
        Dim iTop As Integer = 0
        Dim ucPrevious As ucItemTopping = Nothing

        Try

            ' The first row is placed at the current scroll offset.
            iTop = Me._StartingPositionChildren.Y
            ucPrevious = Nothing

            If bReload Then
                Me.RemoveAllItems()
                If m_Data._DataSet IsNot Nothing AndAlso (m_Data._DataSet.Tables.Count > 0) Then
                    ' The old data set is replaced with a new one before the query, so the new
                    ' result is Tables(0).
                    m_Data._DataSet.Dispose()
                    m_Data._DataSet = Nothing
                    m_Data._DataSet = New DataSet
                End If

                Me.GetAllItemMaterial()
            End If

            If m_Data._DataSet.Tables.Count > 0 Then
                If m_Data._DataSet.Tables(0).Rows.Count > 0 Then
                    For Each drMat In m_Data._DataSet.Tables(0).Rows

                        If bReload Then
                            Me._AddItem(g_GetFieldDecimal(drMat("ID")),
                                        g_GetFieldText(drMat("Descr"), ""),
                                        g_GetFieldDecimal(drMat("MetricID")),
                                        g_GetFieldDecimal(drMat("dPrice")),
                                        g_GetFieldDecimal(drMat("OLToppingID")))

                        Else
                            ' Finds the existing row by the material ID in the data row.
                            ucChild = Me.GetItemByID(g_GetFieldDecimal(drMat("ID")))
                            ucChild._InitControl()
                        End If

                    Next

                    For Each ucChild In Me._Children
                        If (Not Me._DisplayOnly) Then
                            ' The row is narrowed by the delete-button width so the button fits on
                            ' its right.
                            ucChild._Size = New Size(Me._StartingSizeCildren.Width - Me._DeleteButtonWidth, Me._StartingSizeCildren.Height)
                        Else
                            ucChild._Size = New Size(Me._StartingSizeCildren.Width, Me._StartingSizeCildren.Height)
                        End If

                        ' Each later row sits below the previous one's bottom plus
                        ' _ControlDistance; with start Y -20, height 40 and distance 5, the tops
                        ' are -20, 25, 70.
                        If (iIndex > 0) Then
                            ucPrevious = Me._Children(iIndex - 1)
                            iTop = ucPrevious.Bottom + Me._ControlDistance
                        End If
                        ucChild._Location = New Point(Me._StartingPositionChildren.X, iTop)
                        ucChild._InitControl()
                        If (Not Me._DisplayOnly) Then
                            ' The delete button follows its row vertically, and its horizontal
                            ' position stays as created.
                            ucChild._DeleteButton.Top = ucChild.Top
                        End If

                        iIndex += 1
                    Next
                    Me._EnableControls()
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("adding item", ex.Message, "Attention", True)
        End Try
    End Sub


    Public Function _AddItem(ID As Decimal, sDescr As String, MetricID As Decimal,
                    dPrice As Decimal,
                    OLToppingID As Decimal) As ucItemTopping

        Dim ucChild As ucItemTopping = Nothing
        Dim ucPrev As ucItemTopping = Nothing

        Try
            ' Same stacking rule as _RefreshList: the first row starts at the scroll offset, and
            ' each later one starts below the last row in _Children.
            Dim iTop As Integer = Me._StartingPositionChildren.Y
            Dim iCount As Integer
            iCount = Me._Count

            ucChild = New ucItemTopping
            ucChild._TabIndex = Me._ParentTabIndex + iCount + 1
            ucChild._ID = ID
            ucChild._OLToppingID = OLToppingID
            If (Not Me._DisplayOnly) Then
                ucChild._Size = New Size(Me._StartingSizeCildren.Width - Me._DeleteButtonWidth, Me._StartingSizeCildren.Height)
            Else
                ucChild._Size = New Size(Me._StartingSizeCildren.Width, Me._StartingSizeCildren.Height)
            End If

            If (iCount > 0) Then
                ucPrev = Me._Children((Me._Children.Count - 1))
                iTop = ucPrev.Bottom + Me._ControlDistance
            End If
            ucChild._Location = New Point(Me._StartingPositionChildren.X, iTop)

            ' Grows the recorded height to this row's bottom relative to the start; with start Y 0
            ' and a bottom of 85, the height becomes 85.
            If Me._ListSize.Height < ucChild.Bottom - Me._StartingPositionChildren.Y Then Me._ListSize.Height = ucChild.Bottom - Me._StartingPositionChildren.Y
            If (Me._ListSize.Width < (ucChild.Right - Me._StartingPositionChildren.X)) Then Me._ListSize.Width = ucChild.Right - Me._StartingPositionChildren.X
            ' The first row also adds one gap plus a full row width to the recorded width.
            If iCount = 0 Then Me._ListSize.Width += (Me._ControlDistance + Me._StartingSizeCildren.Width)

            ucChild.TextAlign = Me._TextAlign

            ucChild._MetricID = MetricID
            ucChild._Descr = sDescr
            ucChild._dPrice = dPrice

            ' Size and location are already set here, so the delete button below can be placed at
            ' the row's Right and Top.
            ucChild._InitControl()

            Me._Children.Add(ucChild)
            Me.Controls.Add(ucChild)
            ucChild.Visible = True

            If (Not Me._DisplayOnly) Then
                ' Created after the row is in Controls. The button reuses the row's tab index for
                ' the lookup in ucDelete_Click.
                ucChild._DeleteButton = Me.CreateGetDeleteButton(ucChild)
            End If

            ucChild._Refresh()

            AddHandler ucChild.Click, AddressOf ucTopping_Click
            Me._EnableControls()
        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try

        Return ucChild
    End Function


    Private Function CreateGetDeleteButton(uciNew As ucItemTopping) As Button

        Dim btnDelete As New Button()
        btnDelete.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        ' Each button gets its own font, which RemoveAllItems disposes together with the button.
        btnDelete.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

        btnDelete.ImageIndex = 0
        btnDelete.ImageList = Me.ImageList1
        ' Placed one gap to the right of its row, with the same height so the two line up.
        btnDelete.Location = New System.Drawing.Point(uciNew.Right + Me._ControlDistance, uciNew.Top)
        btnDelete.Name = "Button1"
        btnDelete.Size = New System.Drawing.Size(Me._DeleteButtonWidth, uciNew.Height)
        btnDelete.TabIndex = uciNew.TabIndex
        btnDelete.UseVisualStyleBackColor = True
        Me.Controls.Add(btnDelete)

        AddHandler btnDelete.Click, AddressOf ucDelete_Click

        Return btnDelete
    End Function

    Private Sub GetAllItemMaterial()
        Dim sSQL As String
        Dim sDPrice As String = ""
        If Me._bZeroPrices Then
            sDPrice = "0.0 dPrice"
        Else
            sDPrice = "tToppingVariation.dPrice"
        End If

        sSQL = "  SELECT tMaterial.ID, tMaterial.Descr, Q1.MetricID," &
         "          tOLTopping.ToppingID, " & sDPrice & "," &
         "          tOLTopping.ID OLToppingID FROM tOLTopping " &
         "  INNER JOIN tTopping on tOLTopping.ToppingID = tTopping.ID " &
         "   LEFT JOIN tMaterial on tMaterial.ID = tTopping.MaterialID " &
         "   LEFT JOIN tToppingVariation on tToppingVariation.ToppingID = tTopping.ID and tToppingVariation.VariationID = " & Me._VariationID.ToString() & "" &
         "     LEFT JOIN (SELECT MAX(MetricID) MetricID, MaterialID " &
         " FROM tMaterialMetric WHERE IsDeleted = 0 GROUP BY MaterialID  ) Q1 " &
         "            ON Q1.MaterialID =  tMaterial.ID " &
         "     WHERE tOLTopping.OrderLineID = " & Me._sQueryFilter & "" &
         "  " & Me._sExtraFilter & "" &
         "   ORDER BY tMaterial.Descr  "

        ' The result lands in m_Data._DataSet, which the callers read as Tables(0), with columns
        ' ID, Descr, MetricID, dPrice and OLToppingID.
        m_Data._AddTable(sSQL, "tOLTopping", "ID")
    End Sub

    Private Sub RemoveAllItems()
        Dim ucChild As ucItemTopping = Nothing

        Try

            ' Removal runs only when the current data has rows, since the rows on screen were
            ' built from that data.
            If m_Data._DataSet IsNot Nothing AndAlso
                (m_Data._DataSet.Tables.Count > 0) AndAlso
                m_Data._DataSet.Tables(0).Rows.Count > 0 Then

                ' Every control is detached first, and delete buttons and their fonts are disposed.
                ' The second loop then disposes the rows after none of them is still in Controls.
                For Each ucChild In Me._Children
                    If (ucChild._DeleteButton IsNot Nothing) Then
                        Me.Controls.Remove(ucChild._DeleteButton)
                        Dim fntDelete As Font = ucChild._DeleteButton.Font
                        ucChild._DeleteButton.Dispose()
                        fntDelete.Dispose()
                    End If

                    Me.Controls.Remove(ucChild)
                    ucChild._DeleteButton = Nothing
                Next

                ' Rows are disposed only after all of them have left Controls, as the earlier
                ' comment describes.
                For Each ucChild In Me._Children
                    ucChild.Dispose()
                Next

                Me._Children.Clear()
                Me.Refresh()

                ' Clearing the rows keeps a later refresh from finding data for rows that no
                ' longer exist.
                m_Data._DataSet.Tables(0).Rows.Clear()

            End If
        Catch ex As Exception
            g_ErrorMessage("adding order", ex.Message, "Attention", True)
        End Try

    End Sub


    ''' <summary>
    ''' Returns the first row whose _ID matches, or Nothing if none does. The value compared is the
    ''' tMaterial.ID from the query.
    ''' </summary>
    Private Function GetItemByID(MaterialID As Decimal) As ucItemTopping

        For Each ucChild In Me._Children
            If (ucChild._ID = MaterialID) Then Return ucChild
        Next

        Return Nothing
    End Function

End Class
