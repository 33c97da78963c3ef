''' <summary>
''' Holds one printable receipt line: its text, totals, VAT values and quantity, plus child lines
''' when it heads a bundle.
''' </summary>
Public Class clsReceiptLineItem
    Public _sString As String = ""
    Public _dBundleTotal As Decimal = 0
    Public _dTotal As Decimal = 0
    Public _dVAT As Decimal = 0
    Public _sRegVAT As String = ""
    Public _iQty As Integer = 0
    Public _iBundleNo As Integer = 0
    Public _Details As New List(Of clsReceiptLineItem)
End Class
