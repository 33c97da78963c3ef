''' <summary>
''' Shows a scrollable list of foods whose available quantity is tracked, and lets the user change
''' each quantity. _LoadFood or _InitList queries the foods into m_Data and builds one item control
''' per row. Next to each item sit a "+" button, a "-" button and a quantity label, all added
''' straight to this control. _RefreshList lays rows out from _StartingPositionChildren, whose Y the
''' scroll bar moves, and the Resize handler sizes the bar. Quantity changes stay in the item
''' controls and are marked with _bDirty; they are reported through the three events rather than
''' saved here.
''' </summary>
Public Class ucFoodQtyAvailability


	Public Delegate Sub _AddClick(ByVal ucItem As ucItemFoodQtyAvailability)
	Public Event _Item_AddClick As _AddClick

	Public Delegate Sub _RemoveClick(ByVal ucItem As ucItemFoodQtyAvailability)
	Public Event _Item_RemoveClick As _RemoveClick

	Public Delegate Sub _FoodClick(ByVal ucItem As ucItemFoodQtyAvailability)
	Public Event _Item_FoodClick As _FoodClick

	''' <summary>
	''' Holds the rows in display order; the layout code stacks them in this order.
	''' </summary>
	Public _Children As List(Of ucItemFoodQtyAvailability) = Nothing

	Public _ParentTabIndex As Integer = 1000
	Public _StartingPositionChildren As Point = New Point(0, 0)
	''' <summary>
	''' The Height must be set before _LoadFood, because it becomes both the row height and the
	''' button width; the Width is recomputed from the control width.
	''' </summary>
	Public _StartingSizeCildren As Size = New Size(0, 0)
	Public _ListSize As Size
	Public _ControlDistance As Integer = g_ControlDistance
	Public _AddButtonWidth As Integer = 50
	Public _LabelWidth As Integer = 80
	Public _sQueryFilter As String = ""
	Public _TextAlign As ContentAlignment = ContentAlignment.MiddleLeft
	Dim m_Data As New clsData
	''' <summary>
	''' Shared fonts, so the list does not create new font objects for each row or button.
	''' </summary>
	Private Shared ReadOnly m_ItemFont As New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
	Private Shared ReadOnly m_ButtonFont As New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
	Private Shared ReadOnly m_LabelFont As New System.Drawing.Font("Arial Black", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))

	Public ReadOnly Property _Count As Integer
		Get
			If _Children IsNot Nothing Then
				Return _Children.Count
			End If
			Return 0
		End Get
	End Property

	Public Sub New()
		' This call is required by the Windows Form Designer.
		InitializeComponent()
		' Add any initialization after the InitializeComponent() call.
		_Children = New List(Of ucItemFoodQtyAvailability)
	End Sub

	Private Sub ucOrderList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

	End Sub

    Private Sub ucFoodQtyAvailability_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Dim i As Integer = 0

        ' Row width is what is left after two buttons, three gaps, the label and the scroll bar.
        ' With a width of 600, buttons of 50, a gap of 5, a label of 80 and a bar of 17, rows get
        ' 600 - (100 + 15 + 80 + 17) = 388.
        _StartingSizeCildren.Width = Me.Width - (_AddButtonWidth * 2 + (_ControlDistance * 3) + _LabelWidth + VScrollBar1.Width)

        i = _Count
        If i > 0 Then
            ' Lays rows out again at the new width before measuring their span.
            _RefreshList(False)
            ' When the rows are taller than the control, one page of scrolling equals the visible
            ' height; otherwise the page is 0.
            If (_Children(i - 1).Bottom - _Children(0).Top) > Me.Height Then
                VScrollBar1.LargeChange = Me.Height
            Else
                VScrollBar1.LargeChange = 0
            End If
            ' The range is the span from the first row's top to the last row's bottom, plus one
            ' row height.
            VScrollBar1.Maximum = _Children(i - 1).Bottom - _Children(0).Top + (_StartingSizeCildren.Height * 1)
        End If

        Call _EnableControls()

    End Sub

    Public Sub _LoadFood(ByVal sFilter As String)
		_StartingSizeCildren.Width = Me.Width - (VScrollBar1.Width + 4)
		' Buttons are as wide as a row is tall.
		_AddButtonWidth = _StartingSizeCildren.Height
		_StartingPositionChildren.X = 0
		_InitList(sFilter)
		' Runs the resize logic by hand, so the width set above is replaced by the narrower one
		' that leaves room for the buttons and label.
		ucFoodQtyAvailability_Resize(Me, Nothing)
	End Sub

	Public Sub _RaiseAddClickEvent(ByVal ucItem As ucItemFoodQtyAvailability)
		RaiseEvent _Item_AddClick(ucItem)
	End Sub

	Public Sub _RaiseRemoveClickEvent(ByVal ucItem As ucItemFoodQtyAvailability)
		RaiseEvent _Item_RemoveClick(ucItem)
	End Sub

	Public Sub _EnableControls()
		Dim i As Integer = 0

		i = _Count
		' Scrolling is possible only if there are rows and either the last row ends below the
		' visible area or the list is already scrolled up.
		VScrollBar1.Enabled = (i > 0) AndAlso (_Children(i - 1).Bottom > Me.Height OrElse _StartingPositionChildren.Y < 0)
	End Sub

	Private Sub VScrollBar1_ValueChanged(sender As Object, e As EventArgs) Handles VScrollBar1.ValueChanged
		' Scroll value v moves the list up by v pixels: a value of 40 puts the first row at Y =
		' -40.
		_StartingPositionChildren.Y = VScrollBar1.Value * -1
		_RefreshList(False)
		_EnableControls()
	End Sub

	Private Sub ucItem_FoodClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			If TypeOf sender Is ucItemFoodQtyAvailability Then
				Dim frm As New frmFoodAvailableSetQty
				Dim uc As ucItemFoodQtyAvailability = sender
				frm._FoodID = uc._ID
				' The current label text is parsed and passed to the dialog as its starting value.
				frm._StartingPrice = Decimal.Parse(uc._QtyLabel.Text)
				frm.ShowDialog()
				If frm._OK Then
					' The dialog's value is added to the quantity, not put in its place: a
					' quantity of 10 and a return of -3 give 7.
					uc._dQty += frm._ReturnValue
					uc._QtyLabel.Text = uc._dQty.ToString("######0")
					uc._bDirty = True
					RaiseEvent _Item_FoodClick(uc)
				End If
				frm.Dispose()
			End If
		Catch ex As System.Exception

		End Try
	End Sub

	Private Sub ucItem_AddClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			If TypeOf sender Is Button Then
				' Each button's Tag holds its row's ID, which is used to find the row.
				Dim uc As ucItemFoodQtyAvailability = GetItemByID(CType(CType(sender, Button).Tag, Decimal))
				uc._dQty += Decimal.One
				uc._QtyLabel.Text = uc._dQty.ToString("######0")
				uc._bDirty = True
				Call _RaiseAddClickEvent(uc)
			End If
		Catch ex As System.Exception

		End Try
	End Sub

	Private Sub ucItem_RemoveClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Try
			If TypeOf sender Is Button Then
				Dim uc As ucItemFoodQtyAvailability = GetItemByID(CType(CType(sender, Button).Tag, Decimal))
				' The quantity never drops below zero: at 0, "-" has no effect and raises no
				' event.
				If uc._dQty > 0 Then
					uc._dQty -= Decimal.One
					uc._QtyLabel.Text = uc._dQty.ToString("######0")
					uc._bDirty = True
					Call _RaiseRemoveClickEvent(uc)
				End If
			End If
		Catch ex As System.Exception

		End Try
	End Sub

	Public Sub _InitList(ByVal sFilter As String)
		Dim newRow As DataRow = Nothing

		Try
			'remove all
			RemoveAllItems()

			_sQueryFilter = sFilter

			GetAllItemFoodQtyAvail()

			If m_Data._DataSet.Tables.Count > 0 Then
				If m_Data._DataSet.Tables(0).Rows.Count > 0 Then
					' Builds a row for each record in the first table, in query order.
					For Each newRow In m_Data._DataSet.Tables(0).Rows
						Call _AddItem(g_GetFieldDecimal(newRow("ID")), g_GetFieldText(newRow("Descr"), ""), g_GetFieldDecimal(newRow("MetricID")), g_GetFieldDecimal(newRow("dAvailableQty")))
					Next
				End If
			End If
		Catch ex As Exception
			g_ErrorMessage("adding order", ex.Message, "Attention", True)
		End Try
	End Sub

	Public Sub _RefreshList(ByVal bReload As Boolean)
		Dim newRow As DataRow = Nothing
		Dim uciNew As ucItemFoodQtyAvailability = Nothing
		Dim sDescr As String = ""
		Dim iCount As Integer = 0
		Dim iTop As Integer = _StartingPositionChildren.Y
		Dim ucPrevious As ucItemFoodQtyAvailability = Nothing
		Dim iAddButtonLeft As Integer = 0
		Dim iRemoveButtonLeft As Integer = 0
		Dim iQtyLabelLeft As Integer = 0

		Try
			' A reload throws away all rows and queries the data again. Without it, the existing
			' rows are only positioned again.
			If bReload Then
				'remove all
				RemoveAllItems()

				If m_Data._DataSet IsNot Nothing Then
					If m_Data._DataSet.Tables.Count > 0 Then
						m_Data._DataSet.Dispose()
						m_Data._DataSet = Nothing
						m_Data._DataSet = New DataSet
					End If
				End If
				GetAllItemFoodQtyAvail()
			End If

			If m_Data._DataSet.Tables.Count > 0 Then
				If m_Data._DataSet.Tables(0).Rows.Count > 0 Then
					For Each newRow In m_Data._DataSet.Tables(0).Rows
						If bReload Then
							uciNew = _AddItem(g_GetFieldDecimal(newRow("ID")), g_GetFieldText(newRow("Descr"), ""), g_GetFieldDecimal(newRow("MetricID")), g_GetFieldDecimal(newRow("dAvailableQty")))
						Else
							' Without a reload, each record must match an existing row. If none
							' matches, GetItemByID returns Nothing, the call fails, and the error
							' is shown through g_ErrorMessage.
							uciNew = GetItemByID(g_GetFieldDecimal(newRow("ID")))
							uciNew._InitControl()
						End If

					Next
					If Not uciNew Is Nothing Then
						iAddButtonLeft = uciNew.Right + _ControlDistance
						iRemoveButtonLeft = uciNew.Right + (_ControlDistance * 2) + _AddButtonWidth
						iQtyLabelLeft = uciNew.Right + (_ControlDistance * 3) + (_AddButtonWidth * 2)
					End If
					' Stacks rows downward: the first at _StartingPositionChildren.Y, each next
					' one a gap below the previous bottom. With Y = -40, a height of 30 and a gap
					' of 5, the tops are -40, -5 and 30.
					For i As Integer = 0 To _Children.Count - 1
						_Children(i).Width = _StartingSizeCildren.Width
						_Children(i).Height = _StartingSizeCildren.Height

						If iCount > 0 Then
							ucPrevious = _Children(iCount - 1)
							iTop = ucPrevious.Bottom + _ControlDistance
						End If
						_Children(i).Left = _StartingPositionChildren.X
						_Children(i).Top = iTop
						_Children(i).Refresh()

						' The buttons and label follow the row's right edge with the same gaps
						' used at creation, and share the row's top.
						iAddButtonLeft = _Children(i).Right + _ControlDistance
						iRemoveButtonLeft = _Children(i).Right + (_ControlDistance * 2) + _AddButtonWidth
						iQtyLabelLeft = _Children(i).Right + (_ControlDistance * 3) + (_AddButtonWidth * 2)

						_Children(i)._AddButton.Left = iAddButtonLeft
						_Children(i)._RemoveButton.Left = iRemoveButtonLeft
						_Children(i)._QtyLabel.Left = iQtyLabelLeft

						_Children(i)._AddButton.Top = _Children(i).Top
						_Children(i)._RemoveButton.Top = _Children(i).Top
						_Children(i)._QtyLabel.Top = _Children(i).Top

						' Custom format "######0" shows at least one digit and no decimals, so 0
						' shows as "0" and 12.4 as "12".
						_Children(i)._QtyLabel.Text = _Children(i)._dQty.ToString("######0")

						_Children(i)._AddButton.Refresh()
						_Children(i)._RemoveButton.Refresh()
						_Children(i)._QtyLabel.Refresh()

						iCount += 1
					Next
				End If
			End If

		Catch ex As Exception
			g_ErrorMessage("adding item", ex.Message, "Attention", True)
		End Try
	End Sub

	Public Function _AddItem(ByVal ID As Decimal, ByVal sDescr As String, ByVal MetricID As Decimal, ByVal dQty As Decimal) As ucItemFoodQtyAvailability
		Dim uciNew As ucItemFoodQtyAvailability = Nothing
        Dim uciPrevious As ucItemFoodQtyAvailability = Nothing

        Try

            ' A new row goes a gap below the last row, or at the start position if it is the first
            ' one.
            Dim iTop As Integer = _StartingPositionChildren.Y
            Dim iCount As Integer = _Count


            uciNew = New ucItemFoodQtyAvailability
			uciNew._dQty = dQty
			' Keeps the loaded quantity next to the one being edited.
			uciNew._dQtyOriginal = dQty
			' Tab order follows the position in the list, starting after _ParentTabIndex.
			uciNew._TabIndex = _ParentTabIndex + iCount + 1
			uciNew._ID = ID
			uciNew._MetricID = MetricID
			uciNew._Size = New Size(Me.Width - (_AddButtonWidth * 2 + (_ControlDistance * 3) + _LabelWidth + VScrollBar1.Width), _StartingSizeCildren.Height)

			If iCount > 0 Then
				uciPrevious = _Children(_Children.Count - 1)
				iTop = uciPrevious.Bottom + _ControlDistance
			End If
			uciNew._Location = New Point(_StartingPositionChildren.X, iTop)
			' _ListSize grows to the largest extent seen, measured from the start position.
			If _ListSize.Height < (uciNew.Bottom - _StartingPositionChildren.Y) Then
				_ListSize.Height = (uciNew.Bottom - _StartingPositionChildren.Y)
			End If
			If _ListSize.Width < (uciNew.Right - _StartingPositionChildren.X) Then
				_ListSize.Width = (uciNew.Right - _StartingPositionChildren.X)
			End If
			' The first row also adds a gap and one row width to the width.
			If iCount = 0 Then
				_ListSize.Width += _ControlDistance + _StartingSizeCildren.Width
			End If


			uciNew.Font = m_ItemFont

			uciNew._MetricID = MetricID
			uciNew._Descr = sDescr
			uciNew._InitControl()
			uciNew.TextAlign = _TextAlign

			_Children.Add(uciNew)
            ' The row must be placed and added before the buttons are created, because they are
            ' positioned from its Right and Top.
            Me.Controls.Add(uciNew)
			uciNew.Visible = True
			uciNew._AddButton = CreateGetAddButton(uciNew)
			uciNew._RemoveButton = CreateGetRemoveButton(uciNew)
			uciNew._QtyLabel = CreateGetLabel(uciNew)

			uciNew._QtyLabel.Text = uciNew._dQty.ToString("######0")

			uciNew._Refresh()
			' Clicking the row itself opens the quantity dialog through ucItem_FoodClick.
			AddHandler uciNew.Click, AddressOf ucItem_FoodClick

			_EnableControls()

		Catch ex As Exception
			' On error the return value may be Nothing, or a row that is only partly set up.
			g_ErrorMessage("adding order", ex.Message, "Attention", True)
		End Try

		Return uciNew
	End Function

	Private Sub GetAllItemFoodQtyAvail()
		Dim sql As String

		' Selects only non-deleted foods flagged for quantity tracking, labelled "Group-Food". A
		' food without a group row fails the tFoodGroup.IsDeleted = 0 test, because NULL = 0 is
		' not true, so it is left out. Foods with stock come first, then the rest, each set in
		' label order.
		sql = "  SELECT tFood.ID, tFoodGroup.Descr + '-' + tFood.Descr as Descr, tFood.MetricID, " &
			   "         tFood.dAvailableQty, tFood.MetricID " &
			   "   FROM tFood  " &
			   " LEFT JOIN tFoodGroup on tFoodGroup.ID = tFood.FoodGroupID " &
			   "    WHERE tFood.hasQtyAvailability = 1 AND tFood.IsDeleted = 0 " &
			   " AND tFoodGroup.IsDeleted = 0  " &
			   "  ORDER BY CASE WHEN tFood.dAvailableQty > 0 THEN 0 ELSE 1 END, " &
			   " tFoodGroup.Descr + '-' + tFood.Descr  "

		m_Data._AddTable(sql, "tFood", "ID")

	End Sub

	Private Sub RemoveAllItems()
		Dim item As ucItemFoodQtyAvailability

		Try
			' Rows and their controls are removed only when the first table has data rows;
			' otherwise nothing is done.
			If m_Data._DataSet IsNot Nothing Then
				If m_Data._DataSet.Tables.Count > 0 Then
					If m_Data._DataSet.Tables(0).Rows.Count > 0 Then
						' All controls are taken out of the control collection before any is
						' disposed.
						For Each item In _Children
							Me.Controls.Remove(item)
							If item._AddButton IsNot Nothing Then
								Me.Controls.Remove(item._AddButton)
							End If
							If item._RemoveButton IsNot Nothing Then
								Me.Controls.Remove(item._RemoveButton)
							End If
							If item._QtyLabel IsNot Nothing Then
								Me.Controls.Remove(item._QtyLabel)
							End If
						Next

						For Each item In _Children
							If item._AddButton IsNot Nothing Then
								item._AddButton.Dispose()
							End If
							If item._RemoveButton IsNot Nothing Then
								item._RemoveButton.Dispose()
							End If
							If item._QtyLabel IsNot Nothing Then
								item._QtyLabel.Dispose()
							End If
							item.Dispose()
						Next
						_Children.Clear()
						Me.Refresh()

						' Clears the data rows, so an empty table skips this whole block on later
						' calls.
						m_Data._DataSet.Tables(0).Rows.Clear()
					End If
				End If
			End If
		Catch ex As Exception
			g_ErrorMessage("adding food", ex.Message, "Attention", True)
		End Try
	End Sub

	Private Function CreateGetAddButton(ByVal uciNew As ucItemFoodQtyAvailability) As Button
		Dim btnAdd As Button = New Button

		btnAdd.Font = m_ButtonFont
		btnAdd.ImageIndex = 0
		btnAdd.ImageList = Me.ImageList1
		btnAdd.Location = New System.Drawing.Point(uciNew.Right + _ControlDistance, uciNew.Top)
		btnAdd.Name = "Button1"
		btnAdd.Size = New System.Drawing.Size(_AddButtonWidth, uciNew.Height)
		btnAdd.TabIndex = uciNew.TabIndex
		btnAdd.UseVisualStyleBackColor = True
		' The ID in Tag links a click back to its row through GetItemByID.
		btnAdd.Tag = uciNew._ID
		Me.Controls.Add(btnAdd)
		AddHandler btnAdd.Click, AddressOf ucItem_AddClick

		CreateGetAddButton = btnAdd
	End Function

	Private Function CreateGetRemoveButton(ByVal uciNew As ucItemFoodQtyAvailability) As Button
		Dim btnRemove As Button = New Button
		btnRemove.Font = m_ButtonFont
		btnRemove.ImageIndex = 1
		btnRemove.ImageList = Me.ImageList1
		btnRemove.Location = New System.Drawing.Point(uciNew.Right + (_ControlDistance * 2) + _AddButtonWidth, uciNew.Top)
		btnRemove.Name = "Button1"
		btnRemove.Size = New System.Drawing.Size(_AddButtonWidth, uciNew.Height)
		btnRemove.TabIndex = uciNew.TabIndex
		btnRemove.UseVisualStyleBackColor = True
		btnRemove.Tag = uciNew._ID
		Me.Controls.Add(btnRemove)
		AddHandler btnRemove.Click, AddressOf ucItem_RemoveClick

		CreateGetRemoveButton = btnRemove
	End Function

	Private Function CreateGetLabel(ByVal uciNew As ucItemFoodQtyAvailability) As Label
		Dim lblQty As Label = New Label
		lblQty.Font = m_LabelFont
		lblQty.Location = New System.Drawing.Point(uciNew.Right + (_ControlDistance * 3) + (_AddButtonWidth * 2), uciNew.Top)
		lblQty.Name = "Button1"
		lblQty.Size = New System.Drawing.Size(_LabelWidth, uciNew.Height)
		lblQty.TabIndex = uciNew.TabIndex
		lblQty.TextAlign = ContentAlignment.MiddleLeft
		lblQty.Tag = uciNew._ID
		Me.Controls.Add(lblQty)
		' A label click goes to ucItem_RemoveClick, which acts only when the sender is a Button,
		' so clicking a label changes nothing.
		AddHandler lblQty.Click, AddressOf ucItem_RemoveClick

		CreateGetLabel = lblQty
	End Function

	''' <summary>
	''' Searches the rows one by one and returns the first matching ID, or Nothing if no row
	''' matches.
	''' </summary>
	Private Function GetItemByID(ByVal theID As Decimal) As ucItemFoodQtyAvailability
		Dim item As ucItemFoodQtyAvailability = Nothing

		For Each item In _Children
			If item._ID = theID Then
				Return item
			End If
		Next
		Return Nothing
	End Function

End Class
