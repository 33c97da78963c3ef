Option Compare Text

''' <summary>
''' One order from the web shop, as order_log returns it for a web order ID: one fixed-width record
''' per line, each line opening with a two-letter record type:
''' "CU" the customer (clsWebOrderCustomer), "CC" one of its addresses (clsWebOrderCustomerContact),
''' "OR" the order (clsWebOrderOrder), "OL" an order line, then the line's "OV" variation,
''' "OT" toppings, "OF" ingredients and "OB" bundle (attached to the last "OL").
''' _CreateOrder turns it into a local tOrder with its lines once the customer is matched.
''' </summary>
Public Class clsWebOrder
    Public _wID As Long = 0
    Public _Customer As clsWebOrderCustomer = Nothing
    Public _Order As clsWebOrderOrder = Nothing

    Public Sub New(ByVal wID As Long, ByVal sOrderLog As String)
        _wID = wID
        For Each sLine As String In sOrderLog.Split(ChrW(10))
            sLine = sLine.Replace(vbCr, "")
            If sLine.Length < 2 Then Continue For
            Dim sBody As String = sLine.Substring(2)
            Select Case sLine.Substring(0, 2).ToUpper
                Case "CU"
                    _Customer = New clsWebOrderCustomer(sBody)
                Case "CC"
                    _Customer._Contact.Add(New clsWebOrderCustomerContact(sBody))
                Case "OR"
                    _Order = New clsWebOrderOrder(sBody)
                Case "OL"
                    _Order._AddNewOrderLine(sBody)
                Case "OV"
                    _Order._AddNewOLVariation(sBody)
                Case "OT"
                    _Order._AddNewOLTopping(sBody)
                Case "OF"
                    _Order._AddNewOLFoodLine(sBody)
                Case "OB"
                    _Order._AddNewOLBundle(sBody)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Cuts the next iLength characters (or what is left, when fewer) off the front of sRemainder
    ''' into sValue and returns the rest.
    ''' </summary>
    Public Shared Function ExtractString(ByVal sRemainder As String, ByVal iLength As Integer, ByRef sValue As String) As String
        If sRemainder.Length <= iLength Then
            sValue = sRemainder
            Return ""
        End If
        sValue = sRemainder.Substring(0, iLength)
        Return sRemainder.Substring(iLength)
    End Function

    ''' <summary>
    ''' Creates the order of today's order day for the customer contact in _Order._CustomerContactID,
    ''' with the web delivery or web pickup order type, its lines with their variations, toppings,
    ''' ingredients and bundles, and a delivery-fee line. _Order._ID receives the new order's ID.
    ''' False when no order day is open or the database refuses.
    ''' </summary>
    Public Function _CreateOrder(ByVal db As BrabeLioDataContext) As Boolean
        Try
            Dim oOrder As New tOrder
            oOrder.OrderDateNo = g_GetTodaysOrderDateNo()
            If oOrder.OrderDateNo <= 0 Then Return False

            oOrder.OrderNo = g_GetNextOrderNo()
            If _Order._CustomerContactID > 0 Then oOrder.CustomerContactID = _Order._CustomerContactID
            oOrder.sComments = ""
            oOrder.dtTime = Now()
            oOrder.UserID = g_SelectedUserID
            oOrder.iStatus = enumOrderStatus.NewOrder
            oOrder.wID = _wID
            oOrder.IsPaid = _Order._IsPaid
            oOrder.dDiscount = _Order._dDiscount
            oOrder.dTotalExVAT = _Order._dTotalExVAT
            oOrder.dVAT = _Order._dVAT
            oOrder.dTotalIncVAT = _Order._dTotalIncVAT
            oOrder.dFinalTotal = _Order._dFinalTotal
            Dim OrderTypeID As Decimal
            If _Order._iOrderDestination = enumOrderDestination.TakeAway Then
                OrderTypeID = g_OrderTypeID_WebPickup
            Else
                OrderTypeID = g_OrderTypeID_WebDelivery
            End If
            If OrderTypeID > 0 Then oOrder.OrderTypeID = OrderTypeID
            db.tOrders.InsertOnSubmit(oOrder)
            db.SubmitChanges()
            _Order._ID = oOrder.ID

            For Each oWebLine As clsWebOrderOrderLine In _Order._OrderLine
                Dim oLine As New tOrderLine
                oLine.OrderID = oOrder.ID
                oLine.FoodID = oWebLine._FoodID
                oLine.dPiece = oWebLine._dPiece
                oLine.dPrice = oWebLine._dPrice
                oLine.dItemPrice = oWebLine._dItemPrice
                oLine.dVAT = oWebLine._dVAT
                oLine.dTotal = oWebLine._dTotal
                oLine.sNote = oWebLine._sComment.Trim
                oLine.iType = enumOrderDetailType.Food
                oLine.iOrder = CInt(oWebLine._iOrder)
                oLine.BundleNo = CInt(oWebLine._BundleNo)
                If oWebLine._BundleID > 0 Then oLine.BundleID = oWebLine._BundleID
                oLine.IsFreeToppings = oWebLine._IsFreeToppings
                oLine.iPartNo = CInt(oWebLine._iPartNo)
                oLine.IsFixedPrice = oWebLine._IsFixedPrice
                oLine.IsMultiQty = oWebLine._IsMultiQty
                oLine.bQuantityComputed = False
                db.tOrderLines.InsertOnSubmit(oLine)
                ' The line's ID is needed by its parts below.
                db.SubmitChanges()

                For Each oWebVariation As clsWebOrderOLVariation In oWebLine._OLVariation
                    Dim oVariation As New tOLVariation
                    oVariation.OrderLineID = oLine.ID
                    oVariation.FoodVariationID = oWebVariation._FoodVariationID
                    db.tOLVariations.InsertOnSubmit(oVariation)
                Next
                For Each oWebTopping As clsWebOrderOLTopping In oWebLine._OLTopping
                    Dim oTopping As New tOLTopping
                    oTopping.OrderLineID = oLine.ID
                    oTopping.ToppingID = oWebTopping._ToppingID
                    oTopping.dPrice = oWebTopping._dPrice
                    oTopping.iPart = CInt(oWebTopping._iPart)
                    db.tOLToppings.InsertOnSubmit(oTopping)
                Next
                For Each oWebFoodLine As clsWebOrderOLFoodLine In oWebLine._OLFoodLine
                    Dim oFoodLine As New tOLFoodLine
                    oFoodLine.OrderLineID = oLine.ID
                    oFoodLine.MaterialID = oWebFoodLine._MaterialID
                    oFoodLine.iTimes = oWebFoodLine._iTimes
                    oFoodLine.bInclude = oWebFoodLine._bInclude
                    oFoodLine.dPrice = oWebFoodLine._dPrice
                    oFoodLine.OriginalMaterialID = oWebFoodLine._OrigMaterialID
                    db.tOLFoodLines.InsertOnSubmit(oFoodLine)
                Next
                For Each oWebBundle As clsWebOrderOLBundle In oWebLine._OLBundle
                    Dim oBundle As New tOLBundle
                    oBundle.OrderLineID = oLine.ID
                    oBundle.FoodVariationID = oWebBundle._FoodVariationID
                    db.tOLBundles.InsertOnSubmit(oBundle)
                Next
            Next

            If _Order._dDeliveryFees <> 0 Then
                Dim oFee As New tOrderLine
                oFee.OrderID = oOrder.ID
                oFee.iType = enumOrderDetailType.DeliveryFee
                oFee.dPrice = _Order._dDeliveryFees
                oFee.dTotal = _Order._dDeliveryFees
                db.tOrderLines.InsertOnSubmit(oFee)
            End If
            db.SubmitChanges()
            Return True
        Catch ex As Exception
            g_ErrorMessage("creating web order", ex.Message, "Attention", False)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The order in a few lines for the cook's time prompt: "2 x Pizza Large  24.00" per line,
    ''' the line's comment under it, the delivery fee and the total.
    ''' </summary>
    Public Function _GetSmallDetailList() As String
        Dim sText As String = ""
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            If _Order._sWebOrderNo.Trim.Length > 0 Then sText &= _Order._sWebOrderNo.Trim & vbCrLf
            For Each oWebLine As clsWebOrderOrderLine In _Order._OrderLine
                Dim FoodID As Decimal = oWebLine._FoodID
                Dim sDescr As String = (From t In db.tFoods Where t.ID = FoodID Select t.Descr).FirstOrDefault
                For Each oWebVariation As clsWebOrderOLVariation In oWebLine._OLVariation
                    Dim FoodVariationID As Decimal = oWebVariation._FoodVariationID
                    Dim sVariation As String = (From t In db.tFoodVariations Where t.ID = FoodVariationID Select t.tVariation.Descr).FirstOrDefault
                    If sVariation IsNot Nothing Then sDescr &= " " & sVariation
                Next
                sText &= oWebLine._dPiece.ToString("0.##") & " x " & sDescr & "  " & oWebLine._dTotal.ToString("0.00") & vbCrLf
                If oWebLine._sComment.Trim.Length > 0 Then sText &= "    " & oWebLine._sComment.Trim & vbCrLf
            Next
            If _Order._dDeliveryFees <> 0 Then sText &= "Delivery Fee  " & _Order._dDeliveryFees.ToString("0.00") & vbCrLf
            sText &= "TOTAL  " & _Order._dFinalTotal.ToString("0.00")
        Catch ex As Exception
            g_ErrorMessage("reading web order", ex.Message, "Attention", False)
        End Try
        Return sText
    End Function
End Class

''' <summary>
''' The web shop's customer of a web order (record of 180 characters: wID 20, local ID 10, e-mail
''' 100, password 50) with its addresses.
''' </summary>
Public Class clsWebOrderCustomer
    Public _wID As Long = 0
    Public _ID As Decimal = 0
    Public _sEmail As String = ""
    Public _sPassword As String = ""
    Public _Contact As New List(Of clsWebOrderCustomerContact)

    Public Sub New(ByVal sBody As String)
        Dim sRemainder As String = sBody
        Dim sValue As String = ""

        sRemainder = clsWebOrder.ExtractString(sRemainder, 20, sValue)
        _wID = Long.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 10, sValue)
        _ID = Decimal.Parse(sValue.Trim)
        sRemainder = clsWebOrder.ExtractString(sRemainder, 100, sValue)
        _sEmail = sValue.Trim
        sRemainder = clsWebOrder.ExtractString(sRemainder, 50, sValue)
        _sPassword = sValue.Trim
    End Sub

    ''' <summary>
    ''' The phones of all addresses as ",phone,phone,", so that one phone can be looked up as
    ''' ",phone,".
    ''' </summary>
    Public ReadOnly Property _PhoneList() As String
        Get
            Dim sList As String = ","
            For Each oContact As clsWebOrderCustomerContact In _Contact
                If oContact._sPhone.Trim.Length > 0 Then sList &= oContact._sPhone.Trim & ","
            Next
            Return sList
        End Get
    End Property

    ''' <summary>
    ''' The address marked default, else the first one; Nothing without addresses.
    ''' </summary>
    Public Function _GetDefaultContact() As clsWebOrderCustomerContact
        For Each oContact As clsWebOrderCustomerContact In _Contact
            If oContact._IsDefault Then Return oContact
        Next
        If _Contact.Count > 0 Then Return _Contact(0)
        Return Nothing
    End Function
End Class
