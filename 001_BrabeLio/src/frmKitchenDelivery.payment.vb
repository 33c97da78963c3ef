Option Compare Text

Partial Public Class frmKitchenDelivery

    ''' <summary>
    ''' Takes the payment of the order shown (POS mode): frmPayment opens with the order total
    ''' through ProccessPayment, and a paid order is reloaded from the list, so the status buttons
    ''' follow the new state, and the button turns to "Paid" (also when a finalized order has left
    ''' the list of active orders).
    ''' </summary>
    Private Sub btnPayment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayment.Click
        Try
            If _CurrentOrderItem IsNot Nothing AndAlso ucOneOrderControl._OrderID > 0 AndAlso Not ucOneOrderControl._IsPaid Then
                Dim OrderID As Decimal = ucOneOrderControl._OrderID
                If ProccessPayment(ucOneOrderControl, ucCustomerOrderControl._CustomerID, ucOneOrderControl._Total) Then
                    ucAllOrderListControl._OrderList._RefreshList(True)
                    _SetOneOrderControls(ucAllOrderListControl._OrderList._GetItemByID(OrderID), True)
                    ucOneOrderControl._IsPaid = True
                    _EnableOrderControls()
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("taking payment", ex.Message, "Attention", False)
        End Try
    End Sub

End Class
