Option Compare Text
Imports System.Data.SqlClient

''' <summary>
''' One bought item (a tOrderLine row of iType 0) as a button in the current order. clsItemPurchasedList
''' creates, groups and places it; _LoadData reads its line with the food, variation, tax, food
''' line (ingredient) and topping rows into _Data. Equal items fold into one group button when
''' auto grouping is on: the first keeps the others in _DuplicateItemList and shows their count.
''' </summary>
Public Class ucItemPurchased
    Inherits ucItemBase

    Public _Data As New clsData

    ' The order line as _LoadData read it.
    Public _FoodID As Decimal = 0
    Public _FoodVariationID As Decimal = 0
    Public _VariationID As Decimal = 0
    Public _VariationDescr As String = ""
    Public _TaxTableID As Decimal = 0
    Public _sNote As String = ""
    Public _dQuantity As Decimal = 0
    ''' <summary>
    ''' tOrderLine.dPrice: the net price of the line.
    ''' </summary>
    Public _dPrice As Decimal = 0
    Public _dVAT As Decimal = 0
    Public _dTotal As Decimal = 0
    ''' <summary>
    ''' The price of the chosen variation (tFoodVariation.dPrice).
    ''' </summary>
    Public _dVariationPrice As Decimal = 0
    ''' <summary>
    ''' The food's VAT rate as a fraction (tFood.dVAT, 0.24 for 24%).
    ''' </summary>
    Public _FoodVAT As Decimal = 0
    ''' <summary>
    ''' The VAT rate in percent of the food's tax table, and that table's code on the fiscal
    ''' register; both go on the Greek register receipt.
    ''' </summary>
    Public _dVATValue As Decimal = 0
    Public _sRegisterMachineVATNo As String = ""
    Public _dPrintOrder As Decimal = 0
    Public _dFreeEvery As Decimal = 0
    Public _dFreeQty As Decimal = 0
    Public _iPartNo As Integer = 0
    Public _BundleNo As Integer = 0
    Public _IsFixedPrice As Boolean = False
    Public _IsMultiQty As Boolean = False
    Public _bQuantityComputed As Boolean = False
    Public _hasQtyAvailability As Boolean = False
    Public _hasKitchenQueueRecords As Boolean = False
    ''' <summary>
    ''' The tax rows of the line as last computed (USA, where tax is added on top of the price).
    ''' </summary>
    Public _VATArray As List(Of tOLVAT) = Nothing

    ' Bundles and groups.
    Public _BundleConditionFound As Boolean = False
    Public _DoesExistInAGroup As Boolean = False
    Public _DuplicateItemList As New List(Of ucItemPurchased)
    Public _IsVisible As Boolean = True

    ' Layout and links.
    Public _iColumn As Integer = 1
    Public _iOrder As Integer = 0
    Public _ParentGroupList As clsItemPurchasedList = Nothing
    Public _ParentOrder As ucOneOrder = Nothing

    Private m_sFoodDescr As String = ""

    ''' <summary>
    ''' A group button stands for itself and the equal items folded into it.
    ''' </summary>
    Public ReadOnly Property _IsGroup() As Boolean
        Get
            Return _DuplicateItemList.Count > 0
        End Get
    End Property

    Public ReadOnly Property _iGroupQuantity() As Integer
        Get
            Return _DuplicateItemList.Count + 1
        End Get
    End Property

    Public Overrides Sub _InitControl()
        MyBase._InitControl()
        Text = _SetItemDescription()
    End Sub

    ''' <summary>
    ''' Sets and returns the caption (_Descr): food, variation (without a leading "1." style
    ''' number) and total, as in "Pizza Large (12.00)"; a group shows its count and the total of
    ''' its items, as in "[X3] Pizza Large (36.00)", a multi-quantity line its quantity.
    ''' </summary>
    Public Function _SetItemDescription() As String
        Dim dTotal As Decimal = _dTotal
        Dim sPrefix As String = ""
        If _IsGroup Then
            For Each item As ucItemPurchased In _DuplicateItemList
                dTotal += item._dTotal
            Next
            sPrefix = "[X" & _iGroupQuantity.ToString("0") & "] "
        ElseIf _IsMultiQty Then
            sPrefix = "[X" & _dQuantity.ToString("0.##") & "] "
        End If
        Dim sDescr As String = sPrefix & m_sFoodDescr & " " & m_GetVariationText() & " (" & dTotal.ToString("0.00") & ")"
        _Descr = sDescr.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")
        Return _Descr
    End Function

    Private Function m_GetVariationText() As String
        Dim sNumbers As String = "0123456789"
        If _VariationDescr.Length > 2 AndAlso _VariationDescr.Substring(1, 1) = "." AndAlso sNumbers.IndexOf(_VariationDescr.Substring(0, 1)) >= 0 Then
            Return _VariationDescr.Substring(2)
        End If
        Return _VariationDescr
    End Function

    ''' <summary>
    ''' Reads the order line _ID into _Data: table "tOrderLine" (the line with its food, group,
    ''' variation and tax), "tOLFoodLine" (its ingredients, with the material and the original
    ''' material names) and "tOLTopping" (its toppings), and sets the fields from the line.
    ''' </summary>
    Public Sub _LoadData()
        Try
            m_FillTable("tOrderLine",
                "   SELECT tOrderLine.ID, tOrderLine.FoodID, tOrderLine.dPiece, tOrderLine.dPrice, tOrderLine.dVAT, tOrderLine.dTotal, " &
                "          tOrderLine.dItemPrice, tOrderLine.sNote, tOrderLine.iPartNo, tOrderLine.BundleNo, tOrderLine.IsFreeToppings, " &
                "          tFood.Descr FoodDescr, isnull(tFoodGroup.Descr,'') FoodGroupDescr, tFoodGroup.dPrintOrder, tFood.dVAT FoodVAT, " &
                "          tOLVariation.FoodVariationID, tFoodVariation.VariationID, tVariation.Descr VariationDescr, tFoodVariation.dPrice VariationPrice, " &
                "          CASE WHEN ISNULL( BundleFood.TaxTableID, 0) > 0 THEN BundleFood.TaxTableID ELSE  tFood.TaxTableID END TaxTableID, " &
                "          tTaxTable.sRegisterMachineVATNo, TaxSum.dVATValue " &
                "     FROM tOrderLine " &
                "     left join tFood on tOrderLine.FoodID = tFood.ID " &
                "     left join tFoodGroup on tFoodGroup.ID = tFood.FoodGroupID " &
                "     left join tOLVariation on tOLVariation.OrderLineID = tOrderLine.ID " &
                "     left join tFoodVariation on tOLVariation.FoodVariationID = tFoodVariation.ID " &
                "     left join tVariation on tFoodVariation.VariationID = tVariation.ID " &
                "     left join tFood BundleFood on tOrderLine.BundleID = BundleFood.ID " &
                "     left join tTaxTable on tTaxTable.ID = tFood.TaxTableID " &
                "     left join (SELECT tTaxTableDetail.TaxTableID, SUM(tTaxType.dValue) dVATValue FROM tTaxTableDetail " &
                "                  left join tTaxType on tTaxType.ID = tTaxTableDetail.TaxTypeID GROUP BY tTaxTableDetail.TaxTableID) TaxSum " &
                "            on TaxSum.TaxTableID = tFood.TaxTableID " &
                "    WHERE tOrderLine.ID = @OrderLineID ")

            m_FillTable("tOLFoodLine",
                "   SELECT tOLFoodLine.ID, tOLFoodLine.OrderLineID, tOLFoodLine.MaterialID, tOLFoodLine.iTimes, tOLFoodLine.bInclude, " &
                "          tOLFoodLine.OriginalMaterialID, tOLFoodLine.dPrice, tMaterial.Descr MaterialDescr, origMaterial.Descr OrigMaterialDescr " &
                "     FROM tOLFoodLine " &
                "     left join tMaterial on tOLFoodLine.MaterialID = tMaterial.ID " &
                "     left join tMaterial origMaterial on tOLFoodLine.OriginalMaterialID = origMaterial.ID " &
                "    WHERE tOLFoodLine.OrderLineID = @OrderLineID " &
                "    ORDER BY tOLFoodLine.ID ")

            m_FillTable("tOLTopping",
                "   SELECT tOLTopping.ID, tOLTopping.OrderLineID, tOLTopping.ToppingID, tOLTopping.dPrice, tOLTopping.iPart, " &
                "          tMaterial.Descr MaterialDescr, tTopping.MaterialID " &
                "     FROM tOLTopping " &
                "     left join tTopping on tTopping.ID = tOLTopping.ToppingID " &
                "     left join tMaterial on tTopping.MaterialID = tMaterial.ID " &
                "    WHERE tOLTopping.OrderLineID = @OrderLineID " &
                "    ORDER BY tOLTopping.iPart, tOLTopping.ID ")

            If _Data._DataSet.Tables("tOrderLine").Rows.Count > 0 Then
                Dim row As DataRow = _Data._DataSet.Tables("tOrderLine").Rows(0)
                _FoodID = g_GetFieldDecimal(row("FoodID"))
                _FoodVariationID = g_GetFieldDecimal(row("FoodVariationID"))
                _VariationID = g_GetFieldDecimal(row("VariationID"))
                _VariationDescr = g_GetFieldText(row("VariationDescr"), "")
                _TaxTableID = g_GetFieldDecimal(row("TaxTableID"))
                _sNote = g_GetFieldText(row("sNote"), "")
                _dQuantity = g_GetFieldDecimal(row("dPiece"))
                _dPrice = g_GetFieldDecimal(row("dPrice"))
                _dVAT = g_GetFieldDecimal(row("dVAT"))
                _dTotal = g_GetFieldDecimal(row("dTotal"))
                _dVariationPrice = g_GetFieldDecimal(row("VariationPrice"))
                _FoodVAT = g_GetFieldDecimal(row("FoodVAT"))
                _dVATValue = g_GetFieldDecimal(row("dVATValue"))
                _sRegisterMachineVATNo = g_GetFieldText(row("sRegisterMachineVATNo"), "").Trim
                _dPrintOrder = g_GetFieldDecimal(row("dPrintOrder"))
                _iPartNo = g_GetFieldInteger(row("iPartNo"))
                _BundleNo = g_GetFieldInteger(row("BundleNo"))
                m_sFoodDescr = g_GetFieldText(row("FoodDescr"), "")
                _SetItemDescription()
            End If
        Catch ex As Exception
            g_ErrorMessage("loading item", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Puts the rows of sSQL (which reads @OrderLineID, this line) into _Data as table sTableName,
    ''' in place of what an earlier load left there.
    ''' </summary>
    Private Sub m_FillTable(ByVal sTableName As String, ByVal sSQL As String)
        Dim ADOSQLClConn As New SqlConnection(g_strConnectionString)
        Dim ADOSQLClComm As New SqlCommand(sSQL, ADOSQLClConn)
        Dim ADOSQLClDataAdapter As New SqlDataAdapter(ADOSQLClComm)
        Try
            ADOSQLClComm.Parameters.AddWithValue("@OrderLineID", _ID)
            If _Data._DataSet Is Nothing Then _Data._DataSet = New DataSet
            If _Data._DataSet.Tables.Contains(sTableName) Then _Data._DataSet.Tables.Remove(sTableName)
            ADOSQLClConn.Open()
            ADOSQLClDataAdapter.Fill(_Data._DataSet, sTableName)
        Finally
            ADOSQLClDataAdapter.Dispose()
            ADOSQLClConn.Close()
            ADOSQLClConn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works out the VAT of the line. In the USA the tax is added on top of the net price
    ''' (_dPrice) from the food's tax table, and _VATArray holds one row per tax type; elsewhere it
    ''' is the share of the VAT-inclusive total at the food's rate. With bSave the line's dVAT,
    ''' dPrice and dTotal (and in the USA its tOLVAT rows) are written back.
    ''' </summary>
    Public Sub _ComputeVAT(ByVal bSave As Boolean)
        Try
            If g_iPostCodeCountry = enumPostCodeCountry.USA Then
                Dim dNewTax As Decimal = 0
                _VATArray = Nothing
                If _TaxTableID > 0 Then
                    _VATArray = g_TaxTable_Array._GetCreateVATRows(_dPrice, dNewTax, _TaxTableID)
                End If
                _dVAT = dNewTax
                _dTotal = _dPrice + _dVAT
            Else
                _dVAT = Math.Round((1 - 1 / (1 + _FoodVAT)) * _dTotal, 2)
                _dPrice = _dTotal - _dVAT
            End If

            If bSave Then m_SaveLine()
        Catch ex As Exception
            g_ErrorMessage("computing VAT", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the line total from its parts (g_GetOrderLineSum: the variation price, or for a
    ''' bundle line the bundle's price when the line carries it, plus paid toppings and ingredient
    ''' extras, times the pieces), less the free pieces of a multi-quantity offer and the order's
    ''' discount, then its VAT, and writes them to the line. A fixed-price line keeps its total.
    ''' </summary>
    Public Sub _UpdateTotalInOrderLine(ByVal bBundle As Boolean)
        Try
            If Not _IsFixedPrice Then
                Dim dSum As Decimal = g_GetOrderLineSum(_ID, bBundle)
                If _IsMultiQty AndAlso _dFreeEvery >= 1 Then
                    dSum -= Math.Floor(_dQuantity / _dFreeEvery) * _dVariationPrice
                End If
                Dim dDiscount As Decimal = 0
                If _ParentOrder IsNot Nothing Then dDiscount = _ParentOrder._dDiscount
                dSum = Math.Round(dSum * (1 - dDiscount / 100), 2)

                If g_iPostCodeCountry = enumPostCodeCountry.USA Then
                    _dPrice = dSum
                Else
                    _dTotal = dSum
                End If
            End If
            _ComputeVAT(True)
        Catch ex As Exception
            g_ErrorMessage("updating item total", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes dPrice, dVAT and dTotal to the line; in the USA its tOLVAT rows are replaced by
    ''' _VATArray.
    ''' </summary>
    Private Sub m_SaveLine()
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim rec As tOrderLine = (From t In db.tOrderLines Where t.ID = _ID).FirstOrDefault
        If rec Is Nothing Then Return

        rec.dPrice = _dPrice
        rec.dVAT = _dVAT
        rec.dTotal = _dTotal

        If g_iPostCodeCountry = enumPostCodeCountry.USA Then
            db.tOLVATs.DeleteAllOnSubmit(From t In db.tOLVATs Where t.OrderLineID = _ID)
            If _VATArray IsNot Nothing Then
                For Each VAT_row As tOLVAT In _VATArray
                    VAT_row.OrderLineID = _ID
                    db.tOLVATs.InsertOnSubmit(VAT_row)
                Next
            End If
        End If
        db.SubmitChanges()
    End Sub

    ''' <summary>
    ''' Removes one topping (its tOLTopping row) from the line and recomputes the line total.
    ''' </summary>
    Public Sub _DeleteTopping(ByVal OLToppingID As Decimal)
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim oTopping As tOLTopping = (From t In db.tOLToppings Where t.ID = OLToppingID AndAlso t.OrderLineID = _ID).FirstOrDefault
            If oTopping IsNot Nothing Then
                db.tOLToppings.DeleteOnSubmit(oTopping)
                db.SubmitChanges()
                _UpdateTotalInOrderLine(_BundleNo > 0)
            End If
        Catch ex As Exception
            g_ErrorMessage("deleting topping", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Two lines fold into one group when they are the same plain item: same food and variation,
    ''' outside any bundle, not multi-quantity, same price, note, part count and kitchen state, with
    ''' the same toppings and the same ingredient changes.
    ''' </summary>
    Public Function _IsItemDuplicate(ByVal Item As ucItemPurchased) As Boolean
        If Item Is Nothing OrElse Item Is Me Then Return False
        If _BundleNo <> 0 OrElse Item._BundleNo <> 0 Then Return False
        If _IsMultiQty OrElse Item._IsMultiQty Then Return False
        If _FoodID <> Item._FoodID OrElse _FoodVariationID <> Item._FoodVariationID Then Return False
        If _dTotal <> Item._dTotal OrElse _iPartNo <> Item._iPartNo Then Return False
        If _sNote.Trim <> Item._sNote.Trim Then Return False
        If _hasKitchenQueueRecords <> Item._hasKitchenQueueRecords Then Return False
        If m_GetExtrasKey() <> Item.m_GetExtrasKey() Then Return False
        Return True
    End Function

    ''' <summary>
    ''' The toppings (topping and part) and the changed ingredients (material, original material,
    ''' included) of the line as one sorted text, to compare lines.
    ''' </summary>
    Private Function m_GetExtrasKey() As String
        Dim lKeys As New List(Of String)
        If _Data._DataSet IsNot Nothing Then
            If _Data._DataSet.Tables.Contains("tOLTopping") Then
                For Each row As DataRow In _Data._DataSet.Tables("tOLTopping").Rows
                    lKeys.Add("T" & g_GetFieldDecimal(row("ToppingID")).ToString & "/" & g_GetFieldInteger(row("iPart")).ToString)
                Next
            End If
            If _Data._DataSet.Tables.Contains("tOLFoodLine") Then
                For Each row As DataRow In _Data._DataSet.Tables("tOLFoodLine").Rows
                    If g_GetFieldBoolean(row("bInclude")) = False OrElse g_GetFieldDecimal(row("MaterialID")) <> g_GetFieldDecimal(row("OriginalMaterialID")) Then
                        lKeys.Add("F" & g_GetFieldDecimal(row("OriginalMaterialID")).ToString & ">" & g_GetFieldDecimal(row("MaterialID")).ToString & "/" & g_GetFieldBoolean(row("bInclude")).ToString)
                    End If
                Next
            End If
        End If
        lKeys.Sort()
        Return String.Join(",", lKeys.ToArray)
    End Function

    ''' <summary>
    ''' Folds Item into this group button: Item is hidden behind it and counted in its caption.
    ''' </summary>
    Public Sub _AddGroupChild(ByVal Item As ucItemPurchased)
        _DuplicateItemList.Add(Item)
        Item._DoesExistInAGroup = True
        Text = _SetItemDescription()
    End Sub

End Class
