''' <summary>
''' Holds one VAT percentage together with its VAT amount and the amount excluding VAT, all set
''' through the constructor.
''' </summary>
Public Class clsTaxItem

  Public _VATPercent As Decimal = Decimal.Zero
  Public _VAT As Decimal = Decimal.Zero
  Public _exVAT As Decimal = Decimal.Zero

  Public Sub New(ByVal VATPercent As Decimal, ByVal VAT As Decimal, ByVal exVAT As Decimal)
    _VATPercent = VATPercent
    _VAT = VAT
    _exVAT = exVAT
  End Sub

End Class
