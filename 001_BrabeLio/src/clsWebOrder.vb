' Turns fixed-width text records from web orders into objects: a customer contact, an order, its
' order lines, and each line's variations, toppings, food lines and bundle entries. Each
' constructor walks its record from the left with clsWebOrder.ExtractString, passing a width and
' getting back the rest of the text with the cut field in sValue, so fields must arrive in exactly
' the order and widths read here. Money and quantity fields are parsed with a "." decimal
' separator, while ID fields are parsed with the current culture. A clsWebOrderOrder gathers its
' children by position: order lines go into _OrderLine, and each variation, topping, food line or
' bundle record is attached to whichever line was added last. Trailing fields at the end of some
' records are read only when enough text remains.
Imports System.Data.SqlClient
Imports XTools.clsXDB
Imports System.Globalization

''' <summary>
''' One delivery contact parsed from a record whose first 17 fields, 1010 characters in all
''' (20+10+100+100+100+100+20+10+100+100+10+200+10+100+10+10+10), are always read, followed by up to
''' four optional fields.
''' </summary>
Public Class clsWebOrderCustomerContact
    Public _wID As Long = 0
    Public _ID As Decimal = 0.0
    Public _sName As String = ""
    Public _sLastName As String = ""
    Public _sPhone As String = ""
    Public _sBell As String = ""
    Public _sHouseNumber As String = ""
    Public _StreetID As Decimal = 0.0
    Public _StreetID_Descr As String = ""
    Public _sStreet As String = ""
    Public _sAddress2 As String = ""
    Public _sFloor As String = ""
    Public _sComments As String = ""
    Public _AreaID As Decimal = 0.0
    Public _AreaID_Descr As String = ""
    Public _sArea As String = ""
    Public _PostCodeID As Decimal = 0.0
    Public _PostCodeID_Descr As String = ""
    Public _sPostCode As String = ""
    Public _IsDefault As Boolean = False
    Public _sApartment As String = ""
    Public _StreetWID As Long = 0
    Public _PostCodeWID As Long = 0
    Public _PostCodeWID_Descr As String = ""

    Private m_sBody As String

    ''' <summary>
    ''' Parses fields strictly left to right, each cut shortening sRemainder. There is no Try here,
    ''' so empty or non-numeric text in an ID or flag field makes Long.Parse, Decimal.Parse or
    ''' Integer.Parse throw to the caller, and no object is returned.
    ''' </summary>
    Public Sub New(ByVal sBody As String)
        Dim sRemainder As String = sBody
        Dim sValue As String = ""

        m_sBody = sBody
        sRemainder = clsWebOrder.ExtractString(sRemainder, 20, sValue)
        _wID = Long.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 10, sValue)
        _ID = Decimal.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 100, sValue)
        _sName = sValue.Trim
        sRemainder = clsWebOrder.ExtractString(sRemainder, 100, sValue)
        _sLastName = sValue.Trim
        sRemainder = clsWebOrder.ExtractString(sRemainder, 100, sValue)
        _sPhone = sValue.Trim
        sRemainder = clsWebOrder.ExtractString(sRemainder, 100, sValue)
        _sBell = sValue.Trim
        sRemainder = clsWebOrder.ExtractString(sRemainder, 20, sValue)
        _sHouseNumber = sValue.Trim
        sRemainder = clsWebOrder.ExtractString(sRemainder, 10, sValue)
        _StreetID = Decimal.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 100, sValue)
        _sStreet = sValue.Trim
        sRemainder = clsWebOrder.ExtractString(sRemainder, 100, sValue)
        _sAddress2 = sValue.Trim
        sRemainder = clsWebOrder.ExtractString(sRemainder, 10, sValue)
        _sFloor = sValue.Trim
        sRemainder = clsWebOrder.ExtractString(sRemainder, 200, sValue)
        _sComments = sValue.Trim
        sRemainder = clsWebOrder.ExtractString(sRemainder, 10, sValue)
        _AreaID = Decimal.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 100, sValue)
        _sArea = sValue.Trim
        sRemainder = clsWebOrder.ExtractString(sRemainder, 10, sValue)
        _PostCodeID = Decimal.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 10, sValue)
        _sPostCode = sValue.Trim
        sRemainder = clsWebOrder.ExtractString(sRemainder, 10, sValue)
        ' The default flag arrives as a 10-character field holding an integer, e.g. "         1",
        ' which is trimmed to "1" and parsed to 1 before g_GetFieldBoolean converts it.
        _IsDefault = g_GetFieldBoolean(Integer.Parse(sValue.Trim))
        ' The text sent beside each ID is the name of that street, area and postcode.
        _StreetID_Descr = _sStreet
        _AreaID_Descr = _sArea
        _PostCodeID_Descr = _sPostCode
        ' Each optional field is read only if at least its width is left, and the checks run in
        ' this order. For example, with 40 characters left the apartment check (100) fails, so
        ' those 40 are read as StreetWID and then PostCodeWID, and the 100-wide postcode
        ' description is skipped.
        If (sRemainder.Length >= 100) Then
            sRemainder = clsWebOrder.ExtractString(sRemainder, 100, sValue)
            _sApartment = g_GetFieldText(sValue, "")
        End If
        If (sRemainder.Length >= 20) Then
            sRemainder = clsWebOrder.ExtractString(sRemainder, 20, sValue)
            _StreetWID = System.Int64.Parse(sValue)
        End If
        If (sRemainder.Length >= 20) Then
            sRemainder = clsWebOrder.ExtractString(sRemainder, 20, sValue)
            _PostCodeWID = System.Int64.Parse(sValue)
        End If
        If (sRemainder.Length >= 100) Then
            sRemainder = clsWebOrder.ExtractString(sRemainder, 100, sValue)
            _PostCodeWID_Descr = g_GetFieldText(sValue, "")
        End If
    End Sub
End Class
    
''' <summary>
''' Order header plus its lines. The fixed part is 165 characters (two 20-wide IDs, then five
''' 25-wide amounts), and it is followed by optional paid, order number, creation time, delivery fee
''' and destination fields.
''' </summary>
Public Class clsWebOrderOrder
    Public _wID As Long = 0
    ''' <summary>
    ''' The constructor does not fill _ID or _CustomerContactID, so they keep their defaults of 0
    ''' unless a caller sets them.
    ''' </summary>
    Public _ID As Decimal = 0.0
    Public _wCustomerContactID As Long = 0
    Public _CustomerContactID As Long = 0
    Public _dTotalExVAT As Decimal = 0.0
    Public _dVAT As Decimal = 0.0
    Public _dTotalIncVAT As Decimal = 0.0
    Public _dFinalTotal As Decimal = 0.0
    Public _dDiscount As Decimal = 0.0
    Public _IsPaid As Boolean = False
    Public _sWebOrderNo As String = ""
    Public _sDateTimeCreated As String = ""
    Public _dDeliveryFees As Decimal = 0.0
    Public _iOrderDestination As Integer = 0
    Public _OrderLine As List(Of clsWebOrderOrderLine)

    Private m_sBody As String

    Public Sub New(ByVal sBody As String)
        Dim sRemainder As String = sBody
        Dim sValue As String = ""

        Dim culEnglishUS As System.Globalization.CultureInfo = Nothing
        ' A new NumberFormatInfo with "." as its separator makes amounts such as "12.50" parse to
        ' 12.5 whatever the machine's regional settings are, so a comma-decimal locale cannot
        ' misread them.
        Dim nfi As New System.Globalization.NumberFormatInfo
        nfi.NumberDecimalSeparator = "."

        culEnglishUS = CultureInfo.CreateSpecificCulture("en-US")

        m_sBody = sBody
        sRemainder = clsWebOrder.ExtractString(sRemainder, 20, sValue)
        _wID = Long.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 20, sValue)
        _wCustomerContactID = Long.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 25, sValue)
        _dTotalExVAT = Decimal.Parse(sValue.Trim(), nfi)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 25, sValue)
        _dVAT = Decimal.Parse(sValue.Trim, nfi)

        sRemainder = clsWebOrder.ExtractString(sRemainder, 25, sValue)
        _dTotalIncVAT = Decimal.Parse(sValue.Trim, nfi)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 25, sValue)
        _dFinalTotal = Decimal.Parse(sValue.Trim, nfi)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 25, sValue)
        _dDiscount = Decimal.Parse(sValue.Trim, nfi)
        ' The tail fields are optional and checked in order, each against its own width (1, 50,
        ' 20, 25, 1). If a field is too long for the text left, it is skipped, and any later field
        ' that fits is cut from that same point.
        If (sRemainder.Length >= 1) Then
            sRemainder = clsWebOrder.ExtractString(sRemainder, 1, sValue)
            _IsPaid = g_GetFieldBoolean(Integer.Parse(sValue.Trim))
        End If
        If (sRemainder.Length >= 50) Then
            sRemainder = clsWebOrder.ExtractString(sRemainder, 50, sValue)
            _sWebOrderNo = g_GetFieldText(sValue)
        End If
        If (sRemainder.Length >= 20) Then
            sRemainder = clsWebOrder.ExtractString(sRemainder, 20, sValue)
            _sDateTimeCreated = g_GetFieldText(sValue)
        End If
        If (sRemainder.Length >= 25) Then
            sRemainder = clsWebOrder.ExtractString(sRemainder, 25, sValue)
            _dDeliveryFees = Decimal.Parse(sValue.Trim, nfi)
        End If
        ' A one-character flag picks the destination: a value g_GetFieldBoolean treats as true
        ' gives TakeAway, anything else gives Delivery. If the flag is absent, _iOrderDestination
        ' stays 0.
        If (sRemainder.Length >= 1) Then
            sRemainder = clsWebOrder.ExtractString(sRemainder, 1, sValue)
            If (g_GetFieldBoolean(Integer.Parse(sValue.Trim))) Then
                _iOrderDestination = enumOrderDestination.TakeAway
            Else
                _iOrderDestination = enumOrderDestination.Delivery
            End If
        End If

        ' The list exists only after the header has parsed, so the _AddNew methods can be used
        ' only on a fully constructed order.
        _OrderLine = New List(Of clsWebOrderOrderLine)

    End Sub
    ''' <summary>
    ''' Appends a new order line. The child-adding methods below always target the most recent line,
    ''' so a line's record must be added before the records that belong to it.
    ''' </summary>
    Public Sub _AddNewOrderLine(ByVal sBody As String)
        Me._OrderLine.Add(New clsWebOrderOrderLine(sBody))
    End Sub
    ''' <summary>
    ''' Attaches to the last order line by position, not by matching _wOrderLineID. With no line
    ''' added yet, Count - 1 is -1 and List indexing throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub _AddNewOLVariation(ByVal sBody As String)
        Me._OrderLine(Me._OrderLine.Count - 1)._OLVariation.Add(New clsWebOrderOLVariation(sBody))
    End Sub
    ''' <summary>
    ''' Same positional rule as variations: the topping goes to the last line added.
    ''' </summary>
    Public Sub _AddNewOLTopping(ByVal sBody As String)
        Me._OrderLine(Me._OrderLine.Count - 1)._OLTopping.Add(New clsWebOrderOLTopping(sBody))
    End Sub

    ''' <summary>
    ''' Same positional rule: the food line goes to the last line added.
    ''' </summary>
    Public Sub _AddNewOLFoodLine(ByVal sBody As String)
        Me._OrderLine(Me._OrderLine.Count - 1)._OLFoodLine.Add(New clsWebOrderOLFoodLine(sBody))
    End Sub

    ''' <summary>
    ''' Same positional rule: the bundle entry goes to the last line added.
    ''' </summary>
    Public Sub _AddNewOLBundle(ByVal sBody As String)
        Me._OrderLine(Me._OrderLine.Count - 1)._OLBundle.Add(New clsWebOrderOLBundle(sBody))
    End Sub
End Class

''' <summary>
''' One item of an order. Its fixed part is 196 characters, covering IDs, four 25-wide amounts,
''' position and bundle numbers, and three one-character flags. An optional comment and item price
''' follow, and the four child lists start empty for clsWebOrderOrder to fill.
''' </summary>
Public Class clsWebOrderOrderLine
    Public _wID As Long = 0
    Public _wOrderID As Long = 0
    Public _FoodID As Decimal = 0.0
    Public _dPiece As Decimal = 0.0
    Public _dPrice As Decimal = 0.0
    Public _dItemPrice As Decimal = 0.0
    Public _dVAT As Decimal = 0.0
    Public _dTotal As Decimal = 0.0
    Public _iOrder As Long = 0
    Public _BundleNo As Long = 0
    Public _BundleID As Decimal = 0.0
    Public _IsFreeToppings As Boolean = False
    Public _iPartNo As Long = 0
    Public _IsFixedPrice As Boolean = False
    Public _IsMultiQty As Boolean = False
    Public _sComment As String = ""
    Public _OLVariation As List(Of clsWebOrderOLVariation)
    Public _OLTopping As List(Of clsWebOrderOLTopping)
    Public _OLFoodLine As List(Of clsWebOrderOLFoodLine)
    Public _OLBundle As List(Of clsWebOrderOLBundle)

    Private m_sBody As String

    Public Sub New(ByVal sBody As String)
        Dim sRemainder As String = sBody
        Dim sValue As String = ""
        Dim nfi As New System.Globalization.NumberFormatInfo

        m_sBody = sBody
        nfi.NumberDecimalSeparator = "."

        sRemainder = clsWebOrder.ExtractString(sRemainder, 20, sValue)
        _wID = Long.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 20, sValue)
        _wOrderID = Long.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 10, sValue)
        _FoodID = Decimal.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 25, sValue)
        _dPiece = Decimal.Parse(sValue.Trim(), nfi)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 25, sValue)
        _dPrice = Decimal.Parse(sValue.Trim, nfi)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 25, sValue)
        _dVAT = Decimal.Parse(sValue.Trim, nfi)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 25, sValue)
        _dTotal = Decimal.Parse(sValue.Trim, nfi)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 11, sValue)
        _iOrder = Long.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 11, sValue)
        _BundleNo = Long.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 10, sValue)
        _BundleID = Decimal.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 1, sValue)
        _IsFreeToppings = g_GetFieldBoolean(Integer.Parse(sValue.Trim))
        sRemainder = clsWebOrder.ExtractString(sRemainder, 11, sValue)
        _iPartNo = Long.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 1, sValue)
        _IsFixedPrice = g_GetFieldBoolean(Integer.Parse(sValue.Trim))
        sRemainder = clsWebOrder.ExtractString(sRemainder, 1, sValue)
        _IsMultiQty = g_GetFieldBoolean(Integer.Parse(sValue.Trim))
        ' When a full 200-character comment field is present, only its first 50 characters are
        ' kept, untrimmed, and a 25-wide item price may follow. For example, a 225-character tail
        ' yields a 50-character comment and a parsed _dItemPrice, while a 210-character tail
        ' yields the comment and leaves _dItemPrice at 0.
        If (sRemainder.Length >= 200) Then
            sRemainder = clsWebOrder.ExtractString(sRemainder, 200, sValue)
            If (sValue.Length > 50) Then
                _sComment = sValue.Substring(0, 50)
            Else
                _sComment = sValue
            End If
            If (sRemainder.Length >= 25) Then
                sRemainder = clsWebOrder.ExtractString(sRemainder, 25, sValue)
                _dItemPrice = Decimal.Parse(sValue.Trim, nfi)
            End If
        ElseIf (sRemainder.Length > 0) Then
            If (sRemainder.Length > 50) Then
                _sComment = sRemainder.Substring(0, 50)
            Else
                _sComment = sRemainder
            End If
        End If

        _OLVariation = New List(Of clsWebOrderOLVariation)
        _OLTopping = New List(Of clsWebOrderOLTopping)
        _OLFoodLine = New List(Of clsWebOrderOLFoodLine)
        _OLBundle = New List(Of clsWebOrderOLBundle)
    End Sub
End Class

''' <summary>
''' Links a food variation to an order line. The record is 30 characters: a 20-wide line ID, then a
''' 10-wide variation ID.
''' </summary>
Public Class clsWebOrderOLVariation
    Public _wOrderLineID As Long = 0
    Public _FoodVariationID As Decimal = 0.0

    Private m_sBody As String

    Public Sub New(ByVal sBody As String)
        Dim sRemainder As String = sBody
        Dim sValue As String = ""

        m_sBody = sBody
        sRemainder = clsWebOrder.ExtractString(sRemainder, 20, sValue)
        _wOrderLineID = Long.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 10, sValue)
        _FoodVariationID = Decimal.Parse(sValue.Trim)
    End Sub
End Class

''' <summary>
''' A material entry of an order line, read from 91 characters (20+10+25+1+25+10). _iTimes is a
''' Decimal parsed with ".", so fractional quantities such as "0.5" are accepted.
''' </summary>
Public Class clsWebOrderOLFoodLine
    Public _wOrderLineID As Long = 0
    Public _MaterialID As Decimal = 0.0
    Public _iTimes As Decimal = 0.0
    Public _bInclude As Boolean = False
    Public _dPrice As Decimal = 0.0
    Public _OrigMaterialID As Decimal = 0.0

    Private m_sBody As String

    Public Sub New(ByVal sBody As String)
        Dim sRemainder As String = sBody
        Dim sValue As String = ""
        Dim nfi As New System.Globalization.NumberFormatInfo

        m_sBody = sBody
        nfi.NumberDecimalSeparator = "."

        sRemainder = clsWebOrder.ExtractString(sRemainder, 20, sValue)
        _wOrderLineID = Long.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 10, sValue)
        _MaterialID = Decimal.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 25, sValue)
        _iTimes = Decimal.Parse(sValue.Trim(), nfi)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 1, sValue)
        _bInclude = g_GetFieldBoolean(Integer.Parse(sValue.Trim))
        sRemainder = clsWebOrder.ExtractString(sRemainder, 25, sValue)
        _dPrice = Decimal.Parse(sValue.Trim, nfi)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 10, sValue)
        _OrigMaterialID = Decimal.Parse(sValue.Trim)
    End Sub
End Class

''' <summary>
''' A topping on an order line, read from 66 characters (20+10+25+11).
''' </summary>
Public Class clsWebOrderOLTopping
    Public _wOrderLineID As Long = 0
    Public _ToppingID As Decimal = 0.0
    Public _dPrice As Decimal = 0.0
    Public _iPart As Long = 0

    Private m_sBody As String

    Public Sub New(ByVal sBody As String)
        Dim sRemainder As String = sBody
        Dim sValue As String = ""
        Dim nfi As New System.Globalization.NumberFormatInfo

        m_sBody = sBody
        nfi.NumberDecimalSeparator = "."

        ' Any exception during parsing is caught and not rethrown, so the object is still built.
        ' Fields parsed before the failure keep their values and the rest keep their defaults; for
        ' example, a bad price leaves _dPrice and _iPart at 0 while the line and topping IDs are
        ' already set.
        Try
            sRemainder = clsWebOrder.ExtractString(sRemainder, 20, sValue)
            _wOrderLineID = Long.Parse(sValue.Trim)
            sRemainder = clsWebOrder.ExtractString(sRemainder, 10, sValue)
            _ToppingID = Decimal.Parse(sValue.Trim)
            sRemainder = clsWebOrder.ExtractString(sRemainder, 25, sValue)
            _dPrice = Decimal.Parse(sValue.Trim, nfi)
            sRemainder = clsWebOrder.ExtractString(sRemainder, 11, sValue)
            _iPart = Long.Parse(sValue.Trim)
        Catch ex As Exception
            Dim bParseFailed As Boolean
            bParseFailed = True
        End Try
    End Sub
End Class

''' <summary>
''' Bundle entry of an order line, with the same 30-character layout as a variation: a 20-wide line
''' ID, then a 10-wide ID stored in _FoodVariationID.
''' </summary>
Public Class clsWebOrderOLBundle
    Public _wOrderLineID As Long = 0
    Public _FoodVariationID As Decimal = 0.0

    Private m_sBody As String

    Public Sub New(ByVal sBody As String)
        Dim sRemainder As String = sBody
        Dim sValue As String = ""

        m_sBody = sBody
        sRemainder = clsWebOrder.ExtractString(sRemainder, 20, sValue)
        _wOrderLineID = Long.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 10, sValue)
        _FoodVariationID = Decimal.Parse(sValue.Trim)
    End Sub
End Class
