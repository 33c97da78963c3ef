''' <summary>
''' An order line (tOrderLine). enumItemType names the tOrderLine.iType codes, which are those of
''' enumOrderDetailType: 0 food, 1 delivery fee, 2 credit-card fee, 3 special bag tax.
''' </summary>
Public Class clsOrderLine
    Public Enum enumItemType
        DELIVERY_FEE = enumOrderDetailType.DeliveryFee
    End Enum
End Class

''' <summary>
''' An order line shown as a button. enumOrderLineType gives the tOrderLine.iType of its line; a
''' normal line is a food (enumOrderDetailType.Food, 0), the only kind sent to the kitchen.
''' </summary>
Public Class ucItemOrderLine
    Inherits ucItemBase

    Public Enum enumOrderLineType
        normal = enumOrderDetailType.Food
    End Enum
End Class
