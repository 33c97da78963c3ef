Option Compare Text

Partial Public Class ucCustomerOrder
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Shared flag read by lstStreetID_VisibleChanged, which clears it.
    ''' </summary>
    Public Shared s_sssss As Boolean = False

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the five suggestion lists (phone, full name, street, post code, area).
    ''' </summary>
    Public Sub HideListBoxes()
        lstsPhone.Visible = False
        m_bLstsPhoneVisible = False
        lstFullName.Visible = False
        m_bLstFullNameVisible = False
        lstStreetID.Visible = False
        m_bLstStreetIDVisible = False
        lstPostCodeID.Visible = False
        m_bLstPostCodeIDVisible = False
        lstAreaID.Visible = False
        m_bLstAreaIDVisible = False
    End Sub

    ''' <summary>
    ''' Clears the customer, contact, address and fee values before another order or customer is
    ''' loaded, and the suggestion lists' rows, whose found items _ResetStatic dropped. _OrderID,
    ''' _CustomerID and the customer-only flag are set by the caller and kept.
    ''' </summary>
    Private Sub ResetVariables()
        _CurrentCustomerContactID = 0
        _Descr = ""
        _sEmail = ""
        _OrderCount = 0
        _CustomerDiscountID = 0
        _AreaID = 0
        _AreaDescr = ""
        _AreaFee = 0
        _AreadMinOrderTotal = 0
        _PostCodeID = 0
        _PostCodeDescr = ""
        _PostCodeFee = 0
        _PostCodedMinOrderTotal = 0
        _StreetID = 0
        _StreetDescr = ""
        _StreetFee = 0
        _OrderDetailDeliveryFeeID = 0
        _DeliveryFee = 0
        _bToSave = False
        m_SelectedCustomerContactDataRow = Nothing
        m_PrevPhoneText = ""
        m_PrevFullNameText = ""
        m_PrevStreetNameText = ""
        m_PrevPostcodeText = ""
        m_PrevAreaText = ""
        lstsPhone.Items.Clear()
        lstFullName.Items.Clear()
        lstStreetID.Items.Clear()
        lstPostCodeID.Items.Clear()
        lstAreaID.Items.Clear()
    End Sub

    ''' <summary>
    ''' Shows the loaded customer (m_Data): its description and the contact _CurrentCustomerContactID
    ''' with its address, area, post code and street fees. Without a contact the boxes are emptied
    ''' and searching is on. With bFillOrder the order comment of the loaded order is shown too.
    ''' </summary>
    Public Sub _FillControls(ByVal bFillOrder As Boolean)
        Dim dr As DataRow = Nothing

        m_SelectedCustomerContactDataRow = Nothing
        If m_Data._DataSet.Tables.Contains("tCustomer") AndAlso m_Data._DataSet.Tables("tCustomer").Rows.Count > 0 Then
            Dim drCustomer As DataRow = m_Data._DataSet.Tables("tCustomer").Rows(0)
            _Descr = g_GetFieldText(drCustomer("Descr"), "")
            _CustomerDiscountID = g_GetFieldDecimal(drCustomer("CustomerDiscountID"))
            _OrderCount = g_GetFieldInteger(drCustomer("OrderCount"))
            If drCustomer.Table.Columns.Contains("sEmail") Then _sEmail = g_GetFieldText(drCustomer("sEmail"), "")
        Else
            _Descr = ""
        End If
        txtDescr.Text = _Descr

        If _CurrentCustomerContactID > 0 AndAlso m_Data._DataSet.Tables.Contains("tCustomerContact") Then
            For Each drLoop As DataRow In m_Data._DataSet.Tables("tCustomerContact").Rows
                If g_GetFieldDecimal(drLoop("ID")) = _CurrentCustomerContactID Then
                    dr = drLoop
                    Exit For
                End If
            Next
        End If
        m_SelectedCustomerContactDataRow = dr

        If dr IsNot Nothing Then
            txtsPhone.Text = g_GetFieldText(dr("sPhone"), "")
            txtsName.Text = g_GetFieldText(dr("sName"), "")
            txtsLastName.Text = g_GetFieldText(dr("sLastName"), "")
            txtsHouseNumber.Text = g_GetFieldText(dr("sHouseNumber"), "")
            txtsAddress2.Text = g_GetFieldText(dr("sAddress2"), "")
            txtsApartment.Text = g_GetFieldText(dr("sApartment"), "")
            cmbsFloor.Text = g_GetFieldText(dr("sFloor"), "")
            txtsBell.Text = g_GetFieldText(dr("sBell"), "")
            txtsComments.Text = g_GetFieldText(dr("sComments"), "")

            _StreetID = g_GetFieldDecimal(dr("StreetID"))
            _StreetDescr = g_GetFieldText(dr("sStreetName"), "")
            _StreetFee = g_GetFieldDecimal(dr("Fee"))
            _AreaID = g_GetFieldDecimal(dr("AreaID"))
            _AreaDescr = g_GetFieldText(dr("AreaDescr"), "")
            _AreaFee = g_GetFieldDecimal(dr("AreaFee"))
            _AreadMinOrderTotal = g_GetFieldDecimal(dr("AreadMinOrderTotal"))
            _PostCodeID = g_GetFieldDecimal(dr("PostCodeID"))
            _PostCodeDescr = g_GetFieldText(dr("PostCodeDescr"), "")
            _PostCodeFee = g_GetFieldDecimal(dr("PostCodeFee"))
            _PostCodedMinOrderTotal = g_GetFieldDecimal(dr("PostCodeMinOrderTotal"))
        Else
            txtsPhone.Text = ""
            txtsName.Text = ""
            txtsLastName.Text = ""
            txtsHouseNumber.Text = ""
            txtsAddress2.Text = ""
            txtsApartment.Text = ""
            cmbsFloor.Text = ""
            txtsBell.Text = ""
            txtsComments.Text = ""
        End If

        If txtsName.Text.Trim.Length > 0 Then
            txtFullName.Text = txtsName.Text.Trim & " " & txtsLastName.Text.Trim
        Else
            txtFullName.Text = txtsLastName.Text.Trim
        End If
        txtStreetID.Text = _StreetDescr
        txtAreaID.Text = _AreaDescr
        txtPostCodeID.Text = _PostCodeDescr

        If bFillOrder Then
            If m_Data._DataSet.Tables.Contains("tOrder") AndAlso m_Data._DataSet.Tables("tOrder").Rows.Count > 0 Then
                txtsCommentsOrder.Text = g_GetFieldText(m_Data._DataSet.Tables("tOrder").Rows(0)("sComments"), "")
            Else
                txtsCommentsOrder.Text = ""
            End If
        End If

        ' A new customer is looked up while typing; a loaded contact is edited as it is.
        chkSearching.Checked = (_CurrentCustomerContactID = 0)

        ' Rewrites the fee button caption with the fee loaded.
        _DeliveryFee = m_DeliveryFee
        HideListBoxes()
    End Sub

    ''' <summary>
    ''' Enables the customer panel only while an order (or a customer alone) is loaded and the
    ''' order is not closed, and sets the captions of the search toggle and the order type button.
    ''' </summary>
    Public Sub _EnableControls()
        Dim bLoaded As Boolean = _OrderID > 0 OrElse m_bCustomerOnlyMode
        Dim bOpen As Boolean = bLoaded AndAlso (m_bCustomerOnlyMode OrElse Not IsOrderClosed())

        pnlMain.Enabled = bOpen
        chkSearching.Enabled = bOpen
        btnSelectContact.Enabled = bOpen
        btnOrderHistory.Enabled = bOpen AndAlso _CustomerID > 0
        btnCustomerDetail.Enabled = bOpen AndAlso _CustomerID > 0
        btnGetMap.Enabled = bLoaded AndAlso txtStreetID.Text.Trim.Length > 0
        btnDeliveryFees.Enabled = bOpen AndAlso Not m_bCustomerOnlyMode AndAlso _OrderDestination = enumOrderDestination.Delivery
        btnMoveOrderToStore.Enabled = bOpen AndAlso Not m_bCustomerOnlyMode
        txtsCommentsOrder.Enabled = Not m_bCustomerOnlyMode
        btnUpdateMainDescr.Enabled = bOpen AndAlso txtDescr.Text <> txtFullName.Text

        If g_cLanguage Is Nothing Then Exit Sub

        If chkSearching.Checked Then
            chkSearching.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "Searching Mode")
        Else
            chkSearching.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 10, "Is NOT Searching")
        End If

        ' The web order types have their own names; the others are named by their destination.
        If Not bLoaded OrElse m_bCustomerOnlyMode Then
            btnOrderStatus.Text = ""
        ElseIf _OrderTypeID > 0 AndAlso _OrderTypeID = g_OrderTypeID_WebDelivery Then
            btnOrderStatus.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 22, "Internet Delivery")
        ElseIf _OrderTypeID > 0 AndAlso _OrderTypeID = g_OrderTypeID_WebPickup Then
            btnOrderStatus.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 15, "Pickup")
        Else
            Select Case _OrderDestination
                Case enumOrderDestination.Delivery
                    btnOrderStatus.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 14, "Delivery")
                Case enumOrderDestination.TakeAway
                    btnOrderStatus.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 16, "Take Away")
                Case enumOrderDestination.SittingIn
                    If _TableID > 0 Then
                        btnOrderStatus.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 26, "Table ") & _TableDescr
                    Else
                        btnOrderStatus.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Sitting In")
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Voided, closed and day-closed orders are not edited or saved any more.
    ''' </summary>
    Private Function IsOrderClosed() As Boolean
        Select Case _iStatus
            Case enumOrderStatus.Voided, enumOrderStatus.Closed, enumOrderStatus.AfterEndOfDay, enumOrderStatus.TheVoided
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Checks before a save: the order must not be closed, a phone is required when asked for
    ''' (except for the general customer), and a UK post code must be a valid one.
    ''' </summary>
    Private Function _ValidateForSave(ByVal bShowMessage As Boolean, ByVal bValidatePhone As Boolean) As Boolean
        If Not m_bCustomerOnlyMode AndAlso IsOrderClosed() Then Return False

        ' The general customer has no phone of its own.
        If bValidatePhone AndAlso txtsPhone.Text.Trim.Length = 0 AndAlso Not (g_GeneralCustomerID > 0 AndAlso _CustomerID = g_GeneralCustomerID) Then
            If bShowMessage Then MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 13, "Please, enter a phone number."), "Attention", MessageBoxButtons.OK)
            txtsPhone.Focus()
            Return False
        End If

        If g_iPostCodeCountry = enumPostCodeCountry.UK AndAlso txtPostCodeID.Text.Trim.Length > 0 AndAlso Not g_bValidPostCode(txtPostCodeID.Text.Trim) Then
            If bShowMessage Then MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 12, "Wrong Postal Code"), "Attention", MessageBoxButtons.OK)
            txtPostCodeID.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Checks the customer fields the order type makes mandatory before the order is accepted. The
    ''' general customer has no details, so it is refused for an order type with mandatory fields.
    ''' </summary>
    Public Function _ValidateFields() As Boolean
        Dim odt As clsOrderTypeItem = g_OrderType_Array._GetOrderType(_OrderTypeID)
        If odt Is Nothing Then Return True

        If g_GeneralCustomerID > 0 AndAlso _CustomerID = g_GeneralCustomerID Then
            If odt._HasMandatoryFields Then
                MessageBox.Show(_OrderTypeDescription & g_cLanguage._GetStringByControlID(m_LanguageFormID, 27, " CANNOT be selected with General Customer."), "Attention", MessageBoxButtons.OK)
                Return False
            End If
            Return True
        End If

        For Each iField As enumCustomerField In [Enum].GetValues(GetType(enumCustomerField))
            If odt._IsFieldMandatory(iField) Then
                Dim ctrl As Control = Nothing
                Dim sValue As String = GetCustomerFieldValue(iField, ctrl)
                If sValue.Trim.Length = 0 Then
                    MessageBox.Show(g_GetCustomerFieldDescription(iField), "Attention", MessageBoxButtons.OK)
                    If ctrl IsNot Nothing Then ctrl.Focus()
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' The value typed for a customer field and the box that holds it (none for the e-mail, which
    ''' comes from the customer record).
    ''' </summary>
    Private Function GetCustomerFieldValue(ByVal iField As enumCustomerField, ByRef ctrl As Control) As String
        Select Case iField
            Case enumCustomerField.Phone : ctrl = txtsPhone
            Case enumCustomerField.Email : Return _sEmail
            Case enumCustomerField.Name : ctrl = txtsName
            Case enumCustomerField.LastName : ctrl = txtsLastName
            Case enumCustomerField.Street : ctrl = txtStreetID
            Case enumCustomerField.HouseNo : ctrl = txtsHouseNumber
            Case enumCustomerField.Area : ctrl = txtAreaID
            Case enumCustomerField.Bell : ctrl = txtsBell
            Case enumCustomerField.Floor : ctrl = cmbsFloor
            Case enumCustomerField.PostCode : ctrl = txtPostCodeID
            Case enumCustomerField.Address2 : ctrl = txtsAddress2
            Case enumCustomerField.Apartment : ctrl = txtsApartment
        End Select
        If ctrl Is Nothing Then Return ""
        Return ctrl.Text
    End Function

    ''' <summary>
    ''' Upper-cases a post code; a UK one also gets the space before its last three characters,
    ''' e.g. "sw1a1aa" gives "SW1A 1AA".
    ''' </summary>
    Private Function GetPostCodeFormated(ByVal sPostCode As String) As String
        Dim sRet As String = sPostCode.ToUpper
        If g_iPostCodeCountry = enumPostCodeCountry.UK Then
            Dim sNoSpaces As String = sRet.Replace(" ", "")
            If sNoSpaces.Length >= 5 AndAlso sNoSpaces.Length <= 7 Then
                sRet = sNoSpaces.Substring(0, sNoSpaces.Length - 3) & " " & sNoSpaces.Substring(sNoSpaces.Length - 3)
            End If
        End If
        Return sRet
    End Function

    ''' <summary>
    ''' Writes the delivery fee of the control to the loaded order at once.
    ''' </summary>
    Public Sub UpdateDeliveryFee()
        If _OrderID <= 0 Then Exit Sub
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim Order As tOrder = (From t In db.tOrders Where t.ID = _OrderID Select t).FirstOrDefault
            If Order IsNot Nothing Then
                UpdateDeliveryFee(db, Order)
                db.SubmitChanges()
            End If
        Catch ex As Exception
            g_ErrorMessage("updating delivery fee", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the delivery fee line (tOrderLine of type DELIVERY_FEE) of a delivery order equal to
    ''' the fee of the control: created, updated, or deleted when the fee is 0 or the order is not
    ''' a delivery. The caller submits the changes.
    ''' </summary>
    Private Sub UpdateDeliveryFee(ByVal db As BrabeLioDataContext, ByVal Order As tOrder)
        Dim iFeeType As Integer = CInt(clsOrderLine.enumItemType.DELIVERY_FEE)
        Dim OrderID As Decimal = Order.ID
        Dim drOrderLine As tOrderLine = (From t In db.tOrderLines Where t.OrderID = OrderID AndAlso t.iType = iFeeType Select t).FirstOrDefault

        If m_DeliveryFee <> 0 AndAlso _OrderDestination = enumOrderDestination.Delivery Then
            If drOrderLine Is Nothing Then
                drOrderLine = New tOrderLine
                drOrderLine.OrderID = OrderID
                drOrderLine.iType = iFeeType
                db.tOrderLines.InsertOnSubmit(drOrderLine)
            End If
            drOrderLine.dPrice = m_DeliveryFee
            drOrderLine.dTotal = m_DeliveryFee
            _OrderDetailDeliveryFeeID = drOrderLine.ID
        ElseIf drOrderLine IsNot Nothing Then
            db.tOrderLines.DeleteOnSubmit(drOrderLine)
            _OrderDetailDeliveryFeeID = 0
        End If
    End Sub

End Class
