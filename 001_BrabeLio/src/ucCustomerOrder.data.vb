' Loads the customer side of an order into this user control and applies the customer's discount.
' Each loader clears the control's dataset, then queries the customer row, the customer's
' contacts, the order's delivery-fee line and the order header, and copies key fields into the
' control's properties. GetAllData starts from the customer when m_bCustomerOnlyMode is set and
' from the order otherwise. _GetAllDataByCustomerID reloads for a customer already held in
' _CustomerID and always reads the order. Shared filter, buffer and flag fields hold lookup-list
' state for the street, post code, phone, area and full-name lists across all instances, and
' _ResetStatic returns that state to its start.
Partial Public Class ucCustomerOrder
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Offers the customer's stored discount in a dialog and applies it to the order open in the
    ''' main window only if the user confirms. Any exception inside is caught and the method returns
    ''' without further action.
    ''' </summary>
    Public Sub _ApplyDiscount()
        Try
            Using cSelectDiscount As New frmSelectDiscount
                ' The label is _CustomerDiscountID formatted with "##0", followed by the localized
                ' text for control 19. For 15 with the default text it reads "15% DISCOUNT". A
                ' zero still shows "0" because the last digit of the format is mandatory.
                cSelectDiscount._SetDiscountText(Me._CustomerDiscountID.ToString("##0") & g_cLanguage._GetStringByControlID(m_LanguageFormID, 19, "% DISCOUNT"))
                cSelectDiscount._SetNoDiscountText(g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "NO DISCOUNT"))
                cSelectDiscount.ShowDialog()
                ' _bOK is read after ShowDialog returns, so this flag on the dialog, not the
                ' DialogResult, decides whether anything is applied.
                If cSelectDiscount._bOK Then
                    ' The same customer value goes into both the forced discount and the current
                    ' discount. Items are recomputed only after both fields are set.
                    g_MessageProcessor._MainWindow.ucOneOrderControl._dForceDiscount = Me._CustomerDiscountID
                    g_MessageProcessor._MainWindow.ucOneOrderControl._dDiscount = Me._CustomerDiscountID
                    g_MessageProcessor._MainWindow.ucOneOrderControl._RecomputeDiscountOnOrderItems(0)
                End If
            End Using
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Shared fields keep one copy for every instance of the control, and _ResetStatic sets each of
    ''' these filter texts back to an empty string.
    ''' </summary>
    Public Shared s_sStreetFilter As String
    Public Shared s_bStreetRecompute As Boolean
    Public Shared s_sPostCodeFilter As String
    Public Shared s_sPhoneFilter As String
    Public Shared s_bPhoneRecompute As Boolean
    Public Shared s_sAreaFilter As String
    Public Shared s_sFullNameFilter As String

    ''' <summary>
    ''' Visibility flags for the phone and street lists, both returned to False by _ResetStatic.
    ''' </summary>
    Public Shared m_bLstsPhoneVisible As Boolean
    Public Shared m_bLstStreetIDVisible As Boolean

    ''' <summary>
    ''' Working sets for each lookup list: a buffer of loaded items, a list of items to remove and a
    ''' Finished flag.
    ''' </summary>
    Public Shared s_StreetBuffer As List(Of clsStreetItem)
    Public Shared s_StreetToRemove As List(Of clsStreetItem)
    Public Shared s_StreetFinished As Boolean
    Public Shared s_bStreetSearchCustomer As Boolean
    Public Shared m_bStartFillingStreetListBox As Boolean
    Public Shared s_PostCodeBuffer As List(Of clsPostCodeItem)
    Public Shared s_PostCodeToRemove As List(Of clsPostCodeItem)
    Public Shared s_PostCodeFinished As Boolean
    Public Shared s_PhoneBuffer As List(Of clsPhoneItem)
    Public Shared s_PhoneFiltered As List(Of clsPhoneItem)
    Public Shared s_PhoneToRemove As List(Of clsPhoneItem)
    Public Shared s_PhoneFinished As Boolean
    Public Shared s_AreaBuffer As List(Of clsAreaItem)
    Public Shared s_AreaToRemove As List(Of clsAreaItem)
    Public Shared s_AreaFinished As Boolean
    Public Shared s_FullNameBuffer As List(Of clsFullNameItem)
    Public Shared s_FullNameToRemove As List(Of clsFullNameItem)
    Public Shared s_FullNameFinished As Boolean

    ''' <summary>
    ''' Returns the shared lookup fields to their starting state: lists become Nothing, filters
    ''' become empty, and visibility, recompute and search flags become False. Code that reads these
    ''' lists after a reset has to expect Nothing.
    ''' </summary>
    Public Shared Sub _ResetStatic()
        m_bLstsPhoneVisible = False
        m_bLstStreetIDVisible = False
        m_bLstPostCodeIDVisible = False
        m_bLstAreaIDVisible = False
        m_bLstFullNameVisible = False

        s_StreetBuffer = Nothing
        s_StreetFiltered = Nothing
        s_StreetToRemove = Nothing
        s_StreetAbord = False
        ' Each Finished flag is reset to True, unlike every other flag in this method.
        s_StreetFinished = True
        s_sStreetFilter = ""
        s_bStreetRecompute = False
        s_bStreetSearchCustomer = False
        m_bStartFillingStreetListBox = False

        s_PostCodeBuffer = Nothing
        s_PostCodeFiltered = Nothing
        s_PostCodeToRemove = Nothing
        s_PostCodeAbord = False
        s_PostCodeFinished = True
        s_sPostCodeFilter = ""
        s_bPostCodeRecompute = False

        s_PhoneBuffer = Nothing
        s_PhoneFiltered = Nothing
        s_PhoneToRemove = Nothing
        s_PhoneAbord = False
        s_PhoneFinished = True
        s_sPhoneFilter = ""
        s_bPhoneRecompute = False

        s_AreaBuffer = Nothing
        s_AreaFiltered = Nothing
        s_AreaToRemove = Nothing
        s_AreaAbord = False
        s_AreaFinished = True
        s_sAreaFilter = ""
        s_bAreaRecompute = False

        s_FullNameBuffer = Nothing
        s_FullNameFiltered = Nothing
        s_FullNameToRemove = Nothing
        s_FullNameAbord = False
        s_FullNameFinished = True
        s_sFullNameFilter = ""
        s_bFullNameRecompute = False
    End Sub

    ''' <summary>
    ''' Rebuilds the dataset in a fixed order. The customer row comes first; the customer's contacts
    ''' and the order's delivery-fee line follow only if that row was found; the order header comes
    ''' last, outside customer-only mode. Properties whose query returns no row keep their previous
    ''' values, because nothing is assigned in that case.
    ''' </summary>
    Private Sub GetAllData()
        Dim sSelect As String

        ' Clearing first makes the customer table, which is added first below, the one read as
        ' Tables(0). It also keeps tables from an earlier load from being read again.
        Me.m_Data._DataSet.Tables.Clear()

        ' Customer-only mode starts from _CustomerID and picks one contact. It takes the
        ' non-deleted default contact, or, when the customer has none, the non-deleted contact
        ' with the lowest ID. With contacts 12 and 15 and 15 marked default, the query gives 15;
        ' with no default it gives 12. The LEFT JOIN keeps the customer row even when no contact
        ' qualifies, and CustomerContactID is then null.
        If m_bCustomerOnlyMode Then
            ' OrderCount is a single-row count cross-joined onto the customer. It covers orders
            ' placed through any of this customer's contacts, excluding the current order, so a
            ' customer with five orders including this one gets 4.
            sSelect = "" & _
                "  SELECT tCustomer.ID, tCustomer.Descr, tCustomer.CustomerDiscountID, " & _
                "         tCustomerContact.ID CustomerContactID, tOrderCount.OrderCount " & _
                "          FROM tCustomer  " & _
                " LEFT JOIN ( " & _
                "       SELECT CustomerID, ID from tCustomerContact " & _
                "       WHERE isdeleted = 0 AND IsDefault = 1 " & _
                "     UNION ALL " & _
                "      SELECT CustomerID, MIN(ID) ID " & _
                "     FROM tCustomerContact " & _
                "       WHERE IsDeleted = 0 " & _
                "         AND CustomerID NOT IN ( SELECT CustomerID FROM tCustomerContact " & _
                " WHERE IsDeleted = 0 " & _
                " AND IsDefault = 1 ) " & _
                "     GROUP BY CustomerID " & _
                "       )tCustomerContact " & _
                "     on tCustomer.ID = tCustomerContact.CustomerID " & _
                "      CROSS JOIN ( " & _
                "       SELECT COUNT(*) OrderCount FROM tOrder      " & _
                " LEFT JOIN tCustomerContact ON tCustomerContact.ID  = tOrder.CustomerContactID       " & _
                " WHERE tOrder.ID <> " & Me._OrderID.ToString & " AND tCustomerContact.CustomerID = " & Me._CustomerID.ToString & _
                "        ) tOrderCount    " & _
                " WHERE tCustomer.ID = " & Me._CustomerID.ToString & " "
        Else
            ' Order mode starts from the order whose ID is _OrderID and reaches the customer
            ' through the order's contact, so the customer comes from the order. The count is
            ' grouped per customer and left-joined. A customer whose only order is this one has no
            ' group row, so OrderCount is null rather than 0.
            sSelect = "" & _
                "  SELECT tCustomer.ID, tCustomer.Descr, tCustomer.CustomerDiscountID, " & _
                "         tOrder.CustomerContactID, tCustomer.sEmail, tOrderCount.OrderCount " & _
                "          FROM tOrder  " & _
                " LEFT JOIN tCustomerContact on tOrder.CustomerContactID = tCustomerContact.ID " & _
                "   LEFT JOIN tCustomer on tCustomerContact.CustomerID = tCustomer.ID " & _
                "   LEFT JOIN ( " & _
                "       SELECT COUNT(*) OrderCount, tCustomerContact.CustomerID FROM tOrder      " & _
                " LEFT JOIN tCustomerContact ON tCustomerContact.ID  = tOrder.CustomerContactID       " & _
                " WHERE tOrder.ID <> " & Me._OrderID.ToString & _
                "      GROUP BY tCustomerContact.CustomerID " & _
                "         ) tOrderCount" & _
                "        on tOrderCount.CustomerID = tCustomerContact.CustomerID " & _
                "        WHERE tOrder.ID = " & Me._OrderID.ToString & " "
        End If

        Me.m_Data._AddTable(sSelect, "tCustomer", "ID")
        If Me.m_Data._DataSet.Tables.Count > 0 Then
            If Me.m_Data._DataSet.Tables(0).Rows.Count > 0 Then
                ' In order mode these assignments are how the order's customer and contact become
                ' known. In customer-only mode CustomerContactID is the contact chosen by the
                ' query above.
                Me._CustomerID = g_GetFieldDecimal(Me.m_Data._DataSet.Tables(0).Rows(0)("ID"))
                Me._CurrentCustomerContactID = g_GetFieldDecimal(Me.m_Data._DataSet.Tables(0).Rows(0)("CustomerContactID"))

                ' Lists all non-deleted contacts of the customer in ID order, with the post code,
                ' area and street descriptions, fees and minimum order totals joined in. A contact
                ' with no street, area or post code still appears, with those columns null.
                sSelect = "" & _
                    "  SELECT tCustomerContact.ID, tCustomerContact.CustomerID, tCustomerContact.sName, tCustomerContact.sLastName, " & _
                    "         tCustomerContact.sPhone, tCustomerContact.sBell, tCustomerContact.sHouseNumber, tCustomerContact.StreetID, " & _
                    "         tCustomerContact.sAddress2, tCustomerContact.sFloor, tCustomerContact.sComments, " & _
                    "         tCustomerContact.AreaID, tCustomerContact.PostCodeID, tCustomerContact.IsDefault, tCustomerContact.sAddress2, " & _
                    "         tPostCode.Descr PostCodeDescr, tArea.Descr AreaDescr, tStreet.Descr sStreetName, tStreet.Fee, " & _
                    "        tArea.Fee AreaFee, tArea.dMinOrderTotal AreadMinOrderTotal, tPostCode.Fee PostCodeFee, " & _
                    "        tPostCode.dMinOrderTotal PostCodeMinOrderTotal, tCustomerContact.sApartment " & _
                    "              FROM tCustomerContact  " & _
                    " LEFT JOIN tPostCode on tCustomerContact.PostCodeID = tPostCode.ID " & _
                    "   LEFT JOIN tArea on tArea.ID = tCustomerContact.AreaID " & _
                    "   LEFT JOIN tStreet on tCustomerContact.StreetID = tStreet.ID  " & _
                    "    WHERE  tCustomerContact.IsDeleted = 0 AND tCustomerContact.CustomerID = " & Me._CustomerID & "  " & _
                    " ORDER BY tCustomerContact.ID  "
                Me.m_Data._AddTable(sSelect, "tCustomerContact", "ID")

                ' Selects only lines of this order whose iType is the delivery-fee item type. When
                ' several lines match, only the first row returned is used below.
                sSelect = "" & _
                   "  SELECT tOrderDetailDeliveryFee.ID, tOrderDetailDeliveryFee.iType, tOrderDetailDeliveryFee.dTotal " & _
                   "           FROM tOrderLine tOrderDetailDeliveryFee " & _
                   "   WHERE tOrderDetailDeliveryFee.OrderID = " & Me._OrderID.ToString & _
                   "   AND tOrderDetailDeliveryFee.iType = " & Integer.Parse(clsOrderLine.enumItemType.DELIVERY_FEE).ToString & " "
                Me.m_Data._AddTable(sSelect, "tOrderDetailDeliveryFee", "ID")
                ' With no fee line, _OrderDetailDeliveryFeeID and _DeliveryFee keep the values
                ' they held before this call.
                If Me.m_Data._DataSet.Tables("tOrderDetailDeliveryFee").Rows.Count > 0 Then
                    Me._OrderDetailDeliveryFeeID = g_GetFieldDecimal(Me.m_Data._DataSet.Tables("tOrderDetailDeliveryFee").Rows(0)("ID"))
                    Me._DeliveryFee = g_GetFieldDecimal(Me.m_Data._DataSet.Tables("tOrderDetailDeliveryFee").Rows(0)("dTotal"))
                End If

            End If
        End If

        ' The header is read only outside customer-only mode. In that mode the order type, number
        ' and table properties are left untouched.
        If Not m_bCustomerOnlyMode Then
            sSelect = "" & _
           "  SELECT tOrder.ID, tOrder.OrderTypeID, tOrder.sComments, tOrder.OrderNo, tOrderType.iOrderDestination, tOrder.TableID, tTable.Descr TableDescr, " & _
           "          tOrderType.Descr OrderTypeDescr " & _
            "          FROM tOrder  " & _
           "  left join tOrderType on tOrderType.ID = tOrder.OrderTypeID " & _
           "   left join tTable on tTable.ID = tOrder.TableID " & _
           "    WHERE tOrder.ID = " & Me._OrderID.ToString & "    "
            Me.m_Data._AddTable(sSelect, "tOrder", "ID")
            ' The left joins keep the order row even when it has no order type or table, and the
            ' related columns are then null.
            If Me.m_Data._DataSet.Tables("tOrder").Rows.Count > 0 Then
                Me._OrderTypeID = g_GetFieldDecimal(Me.m_Data._DataSet.Tables("tOrder").Rows(0)("OrderTypeID"))
                Me._OrderTypeDescription = g_GetFieldText(Me.m_Data._DataSet.Tables("tOrder").Rows(0)("OrderTypeDescr"), "")
                Me._OrderDestination = g_GetFieldInteger(Me.m_Data._DataSet.Tables("tOrder").Rows(0)("iOrderDestination"))
                Me._OrderNo = g_GetFieldDecimal(Me.m_Data._DataSet.Tables("tOrder").Rows(0)("OrderNo"))
                Me._TableID = g_GetFieldDecimal(Me.m_Data._DataSet.Tables("tOrder").Rows(0)("TableID"))
                Me._TableDescr = g_GetFieldText(Me.m_Data._DataSet.Tables("tOrder").Rows(0)("TableDescr"), "")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Reloads for the customer already set in _CustomerID. Unlike GetAllData, it never reassigns
    ''' _CustomerID or picks a current contact, and it reads the order header in both modes.
    ''' </summary>
    Public Sub _GetAllDataByCustomerID()
        Dim sSelect As String

        Me.m_Data._DataSet.Tables.Clear()

        ' This customer row adds sEmail, which the customer-only query in GetAllData leaves out.
        ' OrderCount counts orders placed through any of this customer's contacts, excluding the
        ' current order.
        sSelect = "" & _
            "  SELECT tCustomer.ID, tCustomer.Descr, tCustomer.CustomerDiscountID, tCustomer.sEmail, tOrderCount.OrderCount " & _
            "            FROM tCustomer" & _
            "      CROSS JOIN ( " & _
            "       SELECT COUNT(*) OrderCount FROM tOrder      " & _
            " LEFT JOIN tCustomerContact ON tCustomerContact.ID  = tOrder.CustomerContactID       " & _
            " WHERE  tOrder.ID <> " & Me._OrderID.ToString & " AND tCustomerContact.CustomerID = " & Me._CustomerID.ToString & _
            "        ) tOrderCount    " & _
            " WHERE tCustomer.ID = " & Me._CustomerID.ToString & " "
        Me.m_Data._AddTable(sSelect, "tCustomer", "ID")
        If Me.m_Data._DataSet.Tables.Count > 0 Then
            ' Contacts and the fee line are loaded only when the customer row exists. Otherwise
            ' those tables are simply absent from the freshly cleared dataset.
            If Me.m_Data._DataSet.Tables(0).Rows.Count > 0 Then

                ' Like GetAllData, this contact query has an IsDeleted condition, so deleted
                ' contacts are not listed.
                sSelect = "" & _
                   "  SELECT tCustomerContact.ID, tCustomerContact.CustomerID, tCustomerContact.sName, tCustomerContact.sLastName, " & _
                   "         tCustomerContact.sPhone, tCustomerContact.sBell, tCustomerContact.sHouseNumber, tCustomerContact.StreetID, " & _
                   "         tCustomerContact.sAddress2, tCustomerContact.sFloor, tCustomerContact.sComments, " & _
                   "         tCustomerContact.AreaID, tCustomerContact.PostCodeID, tCustomerContact.IsDefault, tCustomerContact.sAddress2, " & _
                   "         tPostCode.Descr PostCodeDescr, tArea.Descr AreaDescr, tStreet.Descr sStreetName, tStreet.Fee, " & _
                   "        tArea.Fee AreaFee, tArea.dMinOrderTotal AreadMinOrderTotal, tPostCode.Fee PostCodeFee, tPostCode.dMinOrderTotal PostCodeMinOrderTotal, " & _
                   "           tCustomerContact.sApartment" & _
                    "              FROM tCustomerContact  " & _
                   " LEFT JOIN tPostCode on tCustomerContact.PostCodeID = tPostCode.ID " & _
                   "   LEFT JOIN tArea on tArea.ID = tCustomerContact.AreaID " & _
                   "   LEFT JOIN tStreet on tCustomerContact.StreetID = tStreet.ID  " & _
                    "    WHERE tCustomerContact.IsDeleted = 0 AND tCustomerContact.CustomerID = " & Me._CustomerID & "  " & _
                    " ORDER BY tCustomerContact.ID  "
                Me.m_Data._AddTable(sSelect, "tCustomerContact", "ID")

                sSelect = "" & _
                  "  SELECT tOrderDetailDeliveryFee.ID, tOrderDetailDeliveryFee.iType, tOrderDetailDeliveryFee.dTotal " & _
                  "           FROM tOrderLine tOrderDetailDeliveryFee " & _
                  "   WHERE tOrderDetailDeliveryFee.OrderID = " & Me._OrderID.ToString & _
                  "   AND tOrderDetailDeliveryFee.iType = " & Integer.Parse(clsOrderLine.enumItemType.DELIVERY_FEE).ToString & " "
                Me.m_Data._AddTable(sSelect, "tOrderDetailDeliveryFee", "ID")
                ' The fee is not read back: it stays the one the caller holds (a pick sets the
                ' fee of what was picked before this runs, and UpdateDeliveryFee writes it).
                If Me.m_Data._DataSet.Tables("tOrderDetailDeliveryFee").Rows.Count > 0 Then
                    Me._OrderDetailDeliveryFeeID = g_GetFieldDecimal(Me.m_Data._DataSet.Tables("tOrderDetailDeliveryFee").Rows(0)("ID"))
                End If
            End If

        End If

        ' The order header is read even when no customer row was returned, so the order type,
        ' number and table still follow _OrderID.
        sSelect = "" & _
            "  SELECT tOrder.ID, tOrder.OrderTypeID, tOrder.sComments, tOrder.OrderNo, tOrderType.iOrderDestination, tOrder.TableID, tTable.Descr TableDescr, " & _
            "          tOrderType.Descr OrderTypeDescr " & _
            "             FROM tOrder  " & _
            "  left join tOrderType on tOrderType.ID = tOrder.OrderTypeID " & _
            "   left join tTable on tTable.ID = tOrder.TableID " & _
            "    WHERE tOrder.ID = " & Me._OrderID.ToString & "    "
        Me.m_Data._AddTable(sSelect, "tOrder", "ID")
        ' Makes the same six copies as GetAllData. If the order row is missing, all six properties
        ' keep their old values.
        If Me.m_Data._DataSet.Tables("tOrder").Rows.Count > 0 Then
            Me._OrderTypeID = g_GetFieldDecimal(Me.m_Data._DataSet.Tables("tOrder").Rows(0)("OrderTypeID"))
            Me._OrderTypeDescription = g_GetFieldText(Me.m_Data._DataSet.Tables("tOrder").Rows(0)("OrderTypeDescr"), "")
            Me._OrderDestination = g_GetFieldInteger(Me.m_Data._DataSet.Tables("tOrder").Rows(0)("iOrderDestination"))
            Me._OrderNo = g_GetFieldDecimal(Me.m_Data._DataSet.Tables("tOrder").Rows(0)("OrderNo"))
            Me._TableID = g_GetFieldDecimal(Me.m_Data._DataSet.Tables("tOrder").Rows(0)("TableID"))
            Me._TableDescr = g_GetFieldText(Me.m_Data._DataSet.Tables("tOrder").Rows(0)("TableDescr"), "")
        End If
    End Sub


End Class
