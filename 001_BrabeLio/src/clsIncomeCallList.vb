''' <summary>
''' The waiting phone calls and web orders (clsIncomeCallData) as rows in ucIncomeCallList: the
''' entry (ucItemIncomeCall: caller or web text and the time it came in) with a remove button
''' (ucItemIncomeCallRemove) beside it. _iIndexNo is the entry's place in the queue.
''' </summary>
Public Class clsIncomeCallList

    ''' <summary>
    ''' The entry buttons in queue order. Each one holds its remove button in _RemoveButton, so
    ''' layout and removal walk only this list to reach both controls of a row.
    ''' </summary>
    Public _Children As List(Of ucItemIncomeCall) = Nothing

    Public _Parent As ucIncomeCallList = Nothing
    ''' <summary>
    ''' The base tab index. The entry at queue index i gets base + (i + 1) * 2 and its remove button
    ''' the next number, so with 1000 entry 0 gets 1002 and its button 1003, entry 1 gets 1004 and
    ''' 1005.
    ''' </summary>
    Public _ParentTabIndex As Integer = 1000
    Public _StartingPositionChildren As Point = New Point(0, 0)
    Public _StartingSizeCildren As Size = New Size(0, 0)
    Public _ListSize As Size

    Public _ControlDistance As Integer = 4
    Public _TextAlign As ContentAlignment = ContentAlignment.MiddleCenter
    Public _iRemoveBtnWidth As Integer = 60

    Public Sub New()
        MyBase.New()
        _Children = New List(Of ucItemIncomeCall)
    End Sub

    Private Sub ucItemIncomeCall_Click(sender As System.Object, e As System.EventArgs)
        Try
            ' The sender is cast to ucItemIncomeCall, since this handler is only attached to entry
            ' buttons in _AddItem.
            _Parent._RaiseClickEvent(CType(sender, ucItemIncomeCall))
        Catch ex As Exception
            g_ErrorMessage("selecting call", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub ucItemIncomeCallRemove_Click(sender As System.Object, e As System.EventArgs)
        Try
            _Parent._RaiseClickRemoveEvent(CType(sender, ucItemIncomeCallRemove))
        Catch ex As Exception
            g_ErrorMessage("removing call", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' bReload rebuilds the buttons from TheQueue (nothing when it is Nothing); otherwise the
    ''' existing buttons are only laid out again (after a resize or a scroll).
    ''' </summary>
    Public Sub _RefreshList(ByVal bReload As Boolean, ByVal TheQueue As List(Of clsIncomeCallData))
        Try
            If bReload Then
                RemoveAllCalls()
                If TheQueue IsNot Nothing Then
                    For i As Integer = 0 To TheQueue.Count - 1
                        _AddItem(i, TheQueue(i))
                    Next
                End If
            End If

            Dim iRowHeight As Integer = m_GetRowHeight()
            ' The entry takes what is left after the scrollbar, three gaps and the remove button:
            ' a 400 px panel with a 17 px scrollbar, 4 px gaps and a 60 px button gives 400 - 17 -
            ' 12 - 60 = 311.
            Dim iWidth As Integer = _Parent.Width - _Parent.scrlMain.Width - 3 * _ControlDistance - _iRemoveBtnWidth
            Dim iRow As Integer = 0
            For Each m As ucItemIncomeCall In _Children
                m._Size = New Size(iWidth, iRowHeight)
                ' Rows stack down by row height plus gap: with 40 px rows and 4 px gaps, the third
                ' row (iRow 2) starts 88 px below _StartingPositionChildren.Y.
                m._Location = New Point(_StartingPositionChildren.X + _ControlDistance, _StartingPositionChildren.Y + iRow * (iRowHeight + _ControlDistance))
                m._InitControl()
                m._RemoveButton._Size = New Size(_iRemoveBtnWidth, iRowHeight)
                ' m.Right is read after m._InitControl has applied the new size and location, so
                ' the button lands one gap to the right of the entry.
                m._RemoveButton._Location = New Point(m.Right + _ControlDistance, m.Top)
                m._RemoveButton._InitControl()
                iRow += 1
            Next
            ' Height is rows * (row height + gap), so an empty list gets height 0.
            _ListSize = New Size(iWidth + _ControlDistance + _iRemoveBtnWidth, iRow * (iRowHeight + _ControlDistance))
        Catch ex As Exception
            g_ErrorMessage("refreshing calls", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Function m_GetRowHeight() As Integer
        ' A positive starting child height overrides the global button height.
        If _StartingSizeCildren.Height > 0 Then Return _StartingSizeCildren.Height
        Return CInt(g_AllOrderItemPurchasedButtonHeight)
    End Function

    Private Function _AddItem(ByVal iIndex As Integer, ByVal CallData As clsIncomeCallData) As ucItemIncomeCall
        Dim NewItem As New ucItemIncomeCall
        NewItem._TabIndex = _ParentTabIndex + (iIndex + 1) * 2
        ' _ID and _iIndexNo are both the item's position in TheQueue at build time, not an ID of
        ' the call itself.
        NewItem._ID = iIndex
        NewItem._iIndexNo = iIndex
        NewItem._dtTime = CallData._TimeStamp
        NewItem._ParentGroupList = Me
        ' The text starts with the arrival time, e.g. a call at 14:05 shows "14:05  " followed by
        ' its description.
        NewItem._Descr = CallData._TimeStamp.ToString("HH:mm") & "  " & CallData._Descr
        NewItem.TextAlign = _TextAlign
        NewItem.FlatStyle = FlatStyle.Flat

        Dim RemoveButton As New ucItemIncomeCallRemove
        RemoveButton._TabIndex = _ParentTabIndex + (iIndex + 1) * 2 + 1
        RemoveButton._ID = iIndex
        RemoveButton._IncomeCallButton = NewItem
        RemoveButton._ParentGroupList = Me
        RemoveButton._Descr = "X"
        RemoveButton.ForeColor = Color.Red
        NewItem._RemoveButton = RemoveButton

        _Children.Add(NewItem)
        ' Both buttons go straight onto the parent control, not inside each other, so the
        ' positions set in _RefreshList are in the parent's coordinates.
        _Parent.Controls.Add(NewItem)
        _Parent.Controls.Add(RemoveButton)
        AddHandler NewItem.Click, AddressOf ucItemIncomeCall_Click
        AddHandler RemoveButton.Click, AddressOf ucItemIncomeCallRemove_Click
        Return NewItem
    End Function

    Private Sub RemoveAllCalls()
        For Each m As ucItemIncomeCall In _Children
            ' Every control is taken off the panel in a first pass and disposed of in a second;
            ' the list is then emptied and _ListSize reset to zero.
            _Parent.Controls.Remove(m._RemoveButton)
            _Parent.Controls.Remove(m)
        Next
        For Each m As ucItemIncomeCall In _Children
            m._RemoveButton.Dispose()
            m.Dispose()
        Next
        _Children.Clear()
        _ListSize = New Size(0, 0)
    End Sub

End Class
