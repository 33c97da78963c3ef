Option Compare Text

Partial Public Module mainModule

#Region " Order status "

    ''' <summary>
    ''' Orders below this status still wait to be completed; Delivered (5) and every later status
    ''' (voided, closed, after the end of day) are done.
    ''' </summary>
    Public Const g_PickStatus As Integer = enumOrderStatus.Delivered

    ''' <summary>
    ''' Stores the order's new status. bAccepted marks the moment the order is taken on (start of
    ''' preparing, or completed straight away): it stamps dtAcceptTime unless the order already
    ''' has one. A Delivered order gets its delivery time, which the order history sorts by.
    ''' </summary>
    Public Function g_ChangeOrderState(ByVal OrderID As Decimal, ByVal iStatus As Integer, ByVal bAccepted As Boolean) As Boolean
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim rec As tOrder = (From t In db.tOrders Where t.ID = OrderID Select t).FirstOrDefault

            If rec Is Nothing Then Return False

            rec.iStatus = iStatus
            If bAccepted AndAlso Not rec.dtAcceptTime.HasValue Then rec.dtAcceptTime = Now
            If iStatus = enumOrderStatus.Delivered Then rec.dtDeliveredTime = Now
            db.SubmitChanges()
            Return True

        Catch ex As Exception
            g_ErrorMessage("changing the order status", ex.Message, "Attention", False)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Whether an order may go from oldStatus to newStatus: never to the same or an unknown
    ''' status, never out of a voided or after-end-of-day order. The time rule: once the editing
    ''' limit (g_ForbitOrderEditingMinutes, off when negative) has passed since dtAccept, the order
    ''' can no longer be voided, unless bIgnoreTimeLimit; in POS mode a paid order is never voided.
    ''' </summary>
    Public Function g_IsOrderStatusEnabled(ByVal dtAccept As Date, ByVal oldStatus As enumOrderStatus, ByVal newStatus As enumOrderStatus,
                                           ByVal bPaid As Boolean, ByVal bIgnoreTimeLimit As Boolean) As Boolean

        If newStatus = oldStatus OrElse newStatus = enumOrderStatus.Unknown Then Return False

        If oldStatus = enumOrderStatus.Voided OrElse oldStatus = enumOrderStatus.TheVoided OrElse oldStatus = enumOrderStatus.AfterEndOfDay Then Return False

        If newStatus = enumOrderStatus.Voided Then
            If g_bPOSMode AndAlso bPaid Then Return False
            If Not bIgnoreTimeLimit AndAlso g_ForbitOrderEditingMinutes >= 0 AndAlso Now.Subtract(dtAccept).TotalMinutes > g_ForbitOrderEditingMinutes Then Return False
        End If

        Return True
    End Function
#End Region

#Region " Numbering "
    ' The numbers of the current business day live in tParameter: OrderDateNumber (the day as
    ' yyyyMMdd, empty until the first order of the day), OrderDayCurrentNo and MoneyMoveDayCurrentNo
    ' (the last number given out). Closing the day empties the first and zeroes the counters.

    ''' <summary>
    ''' The date as the number yyyyMMdd, e.g. 20240131.
    ''' </summary>
    Public Function g_ConvertDateToOrderNumber(ByVal dtDate As Date) As Decimal
        Return dtDate.Year * 10000 + dtDate.Month * 100 + dtDate.Day
    End Function

    ''' <summary>
    ''' The date number of the business day now open. The first call after a day close opens the
    ''' day with today's date, which stays until the next close, past midnight too.
    ''' </summary>
    Public Function g_GetTodaysOrderDateNo() As Decimal
        Dim sValue As String = ""
        g_DBParameter.GetDBParameter("OrderDateNumber", sValue, "", False, False)

        Dim dDateNo As Decimal
        If Not Decimal.TryParse(sValue, dDateNo) OrElse dDateNo = 0 Then
            dDateNo = g_ConvertDateToOrderNumber(Now)
            g_DBParameter.SetDBParameter("OrderDateNumber", dDateNo.ToString("0"), False, False)
        End If

        Return dDateNo
    End Function

    ''' <summary>
    ''' Reads a day counter (adding it as 0 when missing).
    ''' </summary>
    Private Function GetDayCounter(ByVal sParamName As String) As Decimal
        Dim sValue As String = "0"
        g_DBParameter.GetDBParameter(sParamName, sValue, "0", False, False)

        Dim dNo As Decimal = 0
        Decimal.TryParse(sValue, dNo)
        Return dNo
    End Function

    ''' <summary>
    ''' The next order number of the day; it is counted as given out at once.
    ''' </summary>
    Public Function g_GetNextOrderNo() As Decimal
        Dim dNo As Decimal = GetDayCounter("OrderDayCurrentNo") + 1
        g_DBParameter.SetDBParameter("OrderDayCurrentNo", dNo.ToString("0"), False, False)
        Return dNo
    End Function

    ''' <summary>
    ''' Gives an order number back when it is the last one given out, so the next order reuses
    ''' it. True when the counter went back.
    ''' </summary>
    Public Function g_RollBackOrderNo(ByVal OrderNo As Decimal) As Boolean
        Dim dNo As Decimal = GetDayCounter("OrderDayCurrentNo")
        If dNo <> OrderNo OrElse dNo <= 0 Then Return False
        Return g_DBParameter.SetDBParameter("OrderDayCurrentNo", (dNo - 1).ToString("0"), False, False)
    End Function

    ''' <summary>
    ''' The next money move number of the day; it is counted as given out at once.
    ''' </summary>
    Public Function g_GetNextMoneyMove() As Decimal
        Dim dNo As Decimal = GetDayCounter("MoneyMoveDayCurrentNo") + 1
        g_DBParameter.SetDBParameter("MoneyMoveDayCurrentNo", dNo.ToString("0"), False, False)
        Return dNo
    End Function

    ''' <summary>
    ''' The number of the Z report being printed (Next_Z_Number, 1 at first); the stored number
    ''' moves on to the next one.
    ''' </summary>
    Public Function g_GetNext_Z_Number() As Decimal
        Dim oValue As Object = 1.0
        g_DBParameter.GetDBParameter("Next_Z_Number", oValue, 1.0, False, False)

        Dim dNo As Decimal = CDec(oValue)
        g_DBParameter.SetDBParameter("Next_Z_Number", (dNo + 1).ToString("0"), False, False)
        Return dNo
    End Function
#End Region

#Region " Lookup lists "

    ''' <summary>
    ''' Loads every tax table with its rates (tTaxType.dValue, in percent) into g_TaxTable_Array,
    ''' which computes the VAT rows of order lines.
    ''' </summary>
    Public Sub g_GetVATArrays()
        Dim l_cData As New clsData
        Dim l_TaxTableList As New clsTaxTableList

        l_cData._AddTable("SELECT ID, Descr FROM tTaxTable ORDER BY ID", "tTaxTable", "ID")
        l_cData._AddTable("SELECT tTaxTableDetail.ID, tTaxTableDetail.TaxTableID, tTaxTableDetail.TaxTypeID, tTaxType.Descr, tTaxType.dValue " &
                          " FROM tTaxTableDetail " &
                          " LEFT JOIN tTaxType ON tTaxType.ID = tTaxTableDetail.TaxTypeID " &
                          " ORDER BY tTaxTableDetail.ID", "tTaxTableDetail", "ID")

        For Each drTable As DataRow In l_cData._DataSet.Tables("tTaxTable").Rows
            l_TaxTableList._AddTaxTable(g_GetFieldDecimal(drTable("ID")), g_GetFieldText(drTable("Descr")))
        Next
        For Each drDetail As DataRow In l_cData._DataSet.Tables("tTaxTableDetail").Rows
            Dim oTaxTable As clsTaxTable = l_TaxTableList._GetTaxTableByID(g_GetFieldDecimal(drDetail("TaxTableID")))
            If oTaxTable IsNot Nothing Then
                oTaxTable._AddDetail(g_GetFieldDecimal(drDetail("ID")), g_GetFieldText(drDetail("Descr")),
                                     g_GetFieldDecimal(drDetail("dValue")), g_GetFieldDecimal(drDetail("TaxTypeID")))
            End If
        Next

        l_cData.Dispose()
        g_TaxTable_Array = l_TaxTableList
    End Sub

    ''' <summary>
    ''' Fills g_OrderType_Array with every order type and the customer fields its orders must or
    ''' may ask for (tOrderTypeForceField).
    ''' </summary>
    Public Sub g_GetOrderTypeArrays()
        Dim db As New BrabeLioDataContext(g_strConnectionString)

        For Each rType As tOrderType In (From t In db.tOrderTypes Order By t.ID Select t)
            Dim oItem As clsOrderTypeItem = g_OrderType_Array._AddOrderType(rType.ID)
            Dim l_TypeID As Decimal = rType.ID
            For Each rField As tOrderTypeForceField In (From f In db.tOrderTypeForceFields Where f.OrderTypeID = l_TypeID Order By f.iCustomerField Select f)
                oItem._AddOrderTypeFiled(rField.ID, CType(rField.iCustomerField, enumCustomerField), CType(rField.iFieldStatus, enumOrderTypeFieldStatus))
            Next
        Next
    End Sub
#End Region

#Region " Catalog checks "

    ''' <summary>
    ''' For a food that tracks its stock: dQty gets the quantity left, and True means some is
    ''' left. An unknown food has none.
    ''' </summary>
    Public Function g_HasEnoughtQuantity(ByVal FoodID As Decimal, ByRef dQty As Decimal) As Boolean
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim rec As tFood = (From t In db.tFoods Where t.ID = FoodID Select t).FirstOrDefault

        dQty = 0
        If rec Is Nothing Then Return False
        dQty = rec.dAvailableQty
        Return dQty > 0
    End Function

    ''' <summary>
    ''' True when a topping of a food with two or more variations has no price row
    ''' (tToppingVariation) for one of them: the case frmCrossCheckToppingVariation lists and fixes.
    ''' </summary>
    Public Function g_HasToppingVariationWithoutPrice() As Boolean
        Dim l_cData As New clsData
        Dim sSQL As String = " SELECT COUNT(*) cnt " &
            " FROM tTopping " &
            " RIGHT JOIN ( SELECT tFoodVariation.* FROM tFoodVariation " &
            "              WHERE tFoodVariation.IsDeleted = 0 AND " &
            "                    FoodID IN ( SELECT FoodID FROM tFoodVariation WHERE tFoodVariation.IsDeleted = 0 GROUP BY FoodID HAVING COUNT(*)>1) " &
            " ) q1 ON q1.FoodID = tTopping.FoodID " &
            " LEFT JOIN tToppingVariation ON tToppingVariation.ToppingID = tTopping.ID AND tToppingVariation.VariationID = q1.VariationID " &
            " WHERE tTopping.IsDeleted = 0 AND tToppingVariation.ID IS NULL "

        Dim bRes As Boolean = False
        If l_cData._AddTable(sSQL, "tTopping", "cnt") AndAlso l_cData._DataSet.Tables(0).Rows.Count > 0 Then
            bRes = g_GetFieldDecimal(l_cData._DataSet.Tables(0).Rows(0)("cnt")) > 0
        End If
        l_cData.Dispose()
        Return bRes
    End Function
#End Region

End Module
