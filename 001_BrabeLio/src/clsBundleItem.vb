''' <summary>
''' One bundle deal of the catalogue: the bundle food (tFoodBundle.FoodID) sold at the price of its
''' variation, with one condition per tFoodBundle row of that food. The deal applies to an order
''' when every condition is met by a different order line (ucOneOrder._CheckForBundleDeals).
''' </summary>
Public Class clsBundleItem
    Public _FoodID As Decimal = 0
    Public _FoodVariationID As Decimal = 0
    Public _dPrice As Decimal = 0
    Public _ConditionList As New List(Of clsBundleConditionItem)

    Public Sub New(ByVal FoodID As Decimal, ByVal FoodVariationID As Decimal, ByVal dPrice As Decimal)
        _FoodID = FoodID
        _FoodVariationID = FoodVariationID
        _dPrice = dPrice
    End Sub
End Class

''' <summary>
''' One part of a bundle (a tFoodBundle row): the food variations that may fill it (its
''' tFoodBundleDetail rows), and the order line that filled it in the last match.
''' </summary>
Public Class clsBundleConditionItem
    Public _DetailList As New List(Of Decimal)
    Public _ItemPurchasedID As Decimal = 0

    ''' <summary>
    ''' True when the variation may fill this part; the order line is then kept as the one that
    ''' fills it.
    ''' </summary>
    Public Function _IsFoodVariationID_InDetailList(ByVal FoodVariationID As Decimal, ByVal ItemPurchasedID As Decimal) As Boolean
        If _DetailList.Contains(FoodVariationID) Then
            _ItemPurchasedID = ItemPurchasedID
            Return True
        End If
        Return False
    End Function
End Class
