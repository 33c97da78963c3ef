Option Compare Text

Partial Public Class frmKitchenDelivery
    Inherits System.Windows.Forms.Form

#Region "Order list and current order"

    ''' <summary>
    ''' Closes the main window, which ends the program (the window has no close box).
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Narrows the order list to one order type or to all types of one destination; "All Order
    ''' Types" lists every order again. The button names the filter in force.
    ''' </summary>
    Private Sub btnOrderTypeFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOrderTypeFilter.Click
        Dim frm As frmSelectOrderType = Nothing
        If GetOrderTypeForm_UI(frm) Then
            ucAllOrderListControl._sOrderTypeID = frm._OrderTypeIDList
            btnOrderTypeFilter.Text = frm._OrderTypeDescr
            ucAllOrderListControl._OrderList._RefreshList(True)
            ucAllOrderListControl._ComputeScrollBar()
        End If
    End Sub

    ''' <summary>
    ''' Opens the customer's earlier orders (frmOrderHistory); a line or order picked there is copied
    ''' into the current order by the history form itself.
    ''' </summary>
    Private Sub ucCustomerOrderControl__Order_History(ByVal pOrderID As Decimal, ByVal pCustomerID As Decimal) Handles ucCustomerOrderControl._Order_History
        Dim frm As New frmOrderHistory
        frm._CustomerID = pCustomerID
        frm.ShowDialog()
        _RefreshLabelControl()
    End Sub

    ''' <summary>
    ''' Keeps the window in step with what other parts change between two ticks: the caller/web
    ''' order buttons follow the waiting stack, the order list reloads when asked to
    ''' (s_bRefressOrderList), and the background is redrawn when the web connection warning
    ''' comes or goes.
    ''' </summary>
    Private Sub tmrUI_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrUI.Tick
        RefreshOrderButtons()
        If s_bRefressOrderList Then
            s_bRefressOrderList = False
            ucAllOrderListControl._OrderList._RefreshList(True)
            ucAllOrderListControl._ComputeScrollBar()
        End If
        If m_bWebOrderConnectionFailShowing <> s_bWebOrderConnectionFail Then
            g_MessageProcessor._InvalidateBackrounds()
        End If
    End Sub

#End Region

#Region "Kitchen queue"

    ''' <summary>
    ''' While the kitchen queue tab is shown, the grid follows the queue every second.
    ''' </summary>
    Private Sub tmrKitchenQueue_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrKitchenQueue.Tick
        _InitKitchenQueueTable(False)
    End Sub

    ''' <summary>
    ''' Narrows the kitchen queue to one order type or to all types of one destination.
    ''' </summary>
    Private Sub btnOrderTypeKitchenQueue_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOrderTypeKitchenQueue.Click
        Dim frm As frmSelectOrderType = Nothing
        If GetOrderTypeForm_UI(frm) Then
            m_sOrderTypeID_KitchenQueue = frm._OrderTypeIDList
            btnOrderTypeKitchenQueue.Text = frm._OrderTypeDescr
            _InitKitchenQueueTable(True)
        End If
    End Sub

    ''' <summary>
    ''' A dish clicked in the kitchen queue opens frmKitchenQueue, where the cook starts, stops or
    ''' completes it; the grid is read again when it closes.
    ''' </summary>
    Private Sub grdKitchenQueue_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdKitchenQueue.CellClick
        If e.RowIndex < 0 Then Exit Sub
        Dim row As DataGridViewRow = grdKitchenQueue.Rows(e.RowIndex)
        Dim frm As New frmKitchenQueue(Cursor.Position)
        frm._KitchenQueueID = g_GetFieldDecimal(row.Cells("ID").Value)
        frm._OrderLineID = g_GetFieldDecimal(row.Cells("OrderLineID").Value)
        frm._VariationID = g_GetFieldDecimal(row.Cells("FoodVariationID").Value)
        frm._Qty = g_GetFieldDecimal(row.Cells("dPiece").Value)
        frm._Descr = g_GetFieldText(row.Cells("FoodDescr").Value, "") & " - " & g_GetFieldText(row.Cells("VariationDescr").Value, "")
        frm._sNote = g_GetFieldText(row.Cells("sNote").Value, "")
        frm._iStatus = g_GetFieldInteger(row.Cells("iStatus").Value)
        frm._iPartNo = g_GetFieldInteger(row.Cells("iPartNo").Value)
        frm._Started = Not IsDBNull(row.Cells("dtStart").Value) AndAlso row.Cells("dtStart").Value IsNot Nothing
        frm.ShowDialog()
        _InitKitchenQueueTable(True)
    End Sub

    ''' <summary>
    ''' The column widths follow the grid width, so a resized grid is laid out again.
    ''' </summary>
    Private Sub grdKitchenQueue_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles grdKitchenQueue.Resize
        If m_DataKitchenQueue IsNot Nothing Then _InitKitchenQueueTable(True)
    End Sub

    ''' <summary>
    ''' New rows get the colours of their status at once: a modified dish pink, a finished one grey.
    ''' </summary>
    Private Sub grdKitchenQueue_RowsAdded(ByVal sender As Object, ByVal e As DataGridViewRowsAddedEventArgs) Handles grdKitchenQueue.RowsAdded
        If Not grdKitchenQueue.Columns.Contains("iStatus") Then Exit Sub
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            Dim row As DataGridViewRow = grdKitchenQueue.Rows(i)
            Select Case g_GetFieldInteger(row.Cells("iStatus").Value)
                Case 1
                    row.DefaultCellStyle.BackColor = Color.Pink
                Case 2
                    row.DefaultCellStyle.ForeColor = Color.Gray
            End Select
        Next
    End Sub

#End Region

End Class
