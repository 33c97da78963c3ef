''' <summary>
''' One priced variation of a food (a tFoodVariation row with the name of its tVariation), as the
''' variation pickers and the catalogue buttons list them.
''' </summary>
Public Class clsFoodVariation
    Public _ID As Decimal = 0
    Public _Descr As String = ""
    Public _VariationID As Decimal = 0
    Public _VariationDescr As String = ""
    Public _dPrice As Decimal = 0
    Public _iPiece As Decimal = 0
    Public _dQty As Decimal = 0
    Public _sNo As String = ""

    Public Sub New(ByVal ID As Decimal, ByVal Descr As String, ByVal VariationID As Decimal, ByVal VariationDescr As String, ByVal dPrice As Decimal, ByVal iPiece As Decimal, ByVal dQty As Decimal, ByVal sNo As String)
        _ID = ID
        _Descr = Descr
        _VariationID = VariationID
        _VariationDescr = VariationDescr
        _dPrice = dPrice
        _iPiece = iPiece
        _dQty = dQty
        _sNo = sNo
    End Sub
End Class
