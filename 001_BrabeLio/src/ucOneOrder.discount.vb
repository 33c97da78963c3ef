' Recomputes the stored prices of order lines after the order's discount percentage changes. For
' each item in _ItemPurchasedList, the per-item method sums that line's food-line and topping
' prices from the database, adds the line's base price, applies the discount and splits out VAT,
' then writes dVAT, dPrice and dTotal back through one data context. It submits all edits once and
' then calls _UpdateTotalInDB. The bundle method instead discounts each bundled line's already
' stored dTotal and submits without that call. Both methods report failures through g_ErrorMessage
' instead of throwing them.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms
Partial Public Class ucOneOrder
	Inherits System.Windows.Forms.UserControl

#Region "Discount"

    ''' <summary>
    ''' A CurrentOrderDetailID of 0 selects every item; any other value recomputes only the child
    ''' whose _ID matches it.
    ''' </summary>
    Public Sub _RecomputeDiscountOnOrderItems(ByVal CurrentOrderDetailID As Decimal)

        Try
            Dim iItem As Integer
            Dim dPrice As Decimal

            Dim dDiscount As Decimal

            dDiscount = _dDiscount
            Dim oData As New clsData
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            'to recompute foodline price
            For iItem = 0 To _ItemPurchasedList._Children.Count - 1
                With _ItemPurchasedList._Children(iItem)
                    If (CurrentOrderDetailID = 0 OrElse CurrentOrderDetailID = ._ID) Then

                        dPrice = 0

                        'orderlines
                        Dim dr As IQueryable(Of tOLFoodLine) = (From t In db.tOLFoodLines Where t.OrderLineID = ._ID)
                        Dim d As tOLFoodLine
                        If Not dr Is Nothing Then

                            For Each d In dr
                                dPrice = dPrice + d.dPrice
                            Next
                        End If

                        'Topping
                        Dim toppings As IQueryable(Of tOLTopping) = (From t In db.tOLToppings Where t.OrderLineID = ._ID)
                        Dim oTopping As tOLTopping
                        If Not toppings Is Nothing Then

                            For Each oTopping In toppings
                                dPrice = dPrice + oTopping.dPrice
                            Next
                        End If


                        Dim o As tOrderLine = (From t In db.tOrderLines Where t.ID = ._ID).FirstOrDefault
                        If Not o Is Nothing Then
                            Dim dItemTotalPrice As Decimal
                            If o.IsMultiQty = True Then
                                ' Multi-quantity lines multiply the unit price by dPiece before
                                ' adding extras. For example, price 4, pieces 3, extras 2 and
                                ' discount 10 give (12 + 2) × 0.9 = 12.60.
                                dItemTotalPrice = Math.Round((g_GetFieldDecimal(o.dItemPrice) * g_GetFieldDecimal(o.dPiece) + dPrice) * (1 - dDiscount / 100.0), 2)
                            Else
                                dItemTotalPrice = Math.Round((g_GetFieldDecimal(o.dItemPrice) + dPrice) * (1 - dDiscount / 100.0), 2)
                            End If
                            ' Bundled lines whose stored total is zero or below are skipped, so
                            ' their stored values stay unchanged.
                            If o.BundleNo = 0 OrElse o.dTotal > 0 Then
                                ' VAT is taken out of a gross amount, so _FoodVAT is a fraction.
                                ' With 0.2 and a total of 12.60, 1 − 1/1.2 ≈ 0.1667 gives VAT 2.10
                                ' and net 10.50.
                                Dim dVat As Decimal = Math.Round((1 - 1 / (1 + CDbl(._FoodVAT))) * dItemTotalPrice, 2)
                                o.dVAT = dVat
                                o.dPrice = dItemTotalPrice - dVat
                                o.dTotal = dItemTotalPrice

                            End If
                        End If
                    End If
                End With
            Next

            ' Edits reach the database only here; an exception earlier in the loop leaves every
            ' pending change unsubmitted.
            db.SubmitChanges()
            Me._UpdateTotalInDB()

        Catch ex As Exception
            g_ErrorMessage("changing price", ex.Message, "Attention", False)
        End Try

    End Sub

    Public Sub _RecomputeDiscountOnOrderItemBundle(ByVal BundleNo As Integer)
        'orderDetail not supported
        Try
            Dim dPrice As Decimal

            Dim dDiscount As Decimal

            dDiscount = _dDiscount
            'to recompute foodline price
            Dim Index As Integer
            Dim db As New BrabeLioDataContext(g_strConnectionString)

            'to recompute food price
            For Index = 0 To _ItemPurchasedList._Children.Count - 1
                With _ItemPurchasedList._Children(Index)
                    If (BundleNo = ._BundleNo) Then
                        Dim o As tOrderLine = (From t In db.tOrderLines Where t.ID = ._ID).FirstOrDefault
                        If Not o Is Nothing Then

                            ' The discount is applied to the line's current stored dTotal, not to
                            ' one rebuilt from its parts. Running this twice at 10% turns 10.00
                            ' into 9.00 and then 8.10.
                            dPrice = Math.Round((g_GetFieldDecimal(o.dTotal)) * (1 - dDiscount / 100.0), 2)
                            If o.dTotal > 0 Then
                                Dim dVat As Decimal = Math.Round((1 - 1 / (1 + CDbl(._FoodVAT))) * dPrice, 2)
                                o.dVAT = dVat
                                o.dPrice = dPrice - dVat
                                o.dTotal = dPrice

                            End If
                        End If
                    End If
                End With
            Next

            db.SubmitChanges()

        Catch ex As Exception
            g_ErrorMessage("changing price", ex.Message, "Attention", False)
        End Try

    End Sub



#End Region

End Class
