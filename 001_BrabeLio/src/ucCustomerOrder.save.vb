' Saves the order screen's customer details. The post code, street and area text are first turned
' into lookup rows: a remembered ID is reused, otherwise a row is matched by text, then by a
' spaceless match, and otherwise a new row is inserted. The code then picks or creates a customer
' and contact, copies the form fields onto them, links the order to the contact and asks the order
' list to reload. The ID fields are both read and rewritten here, so later saves reuse the rows
' resolved now. New lookup rows and customers are submitted at once because their generated IDs
' are needed by later steps.
Option Compare Text

Partial Public Class ucCustomerOrder
    Inherits System.Windows.Forms.UserControl


#Region " Windows Form Designer generated code "

#End Region

#Region "Events region"

#End Region

#Region "Procedures and functions region"

    ''' <summary>
    ''' Returns True only when the guard passes and either an order with _OrderID exists or the
    ''' control is in customer-only mode. Otherwise it returns False, and it also returns False
    ''' after any exception has been reported.
    ''' </summary>
    Public Function _Save(ByVal bShowMessage As Boolean, Optional ByVal bValidatePhone As Boolean = False) As Boolean
        'validate data, if return false - disable save buttons
        Try
            ' _ValidateForSave runs only when a phone is typed or bValidatePhone is set. The
            ' general customer always passes without validation. For example, an empty phone with
            ' bValidatePhone False saves nothing for a normal customer and returns False.
            If ((txtsPhone.Text.Trim.Length > 0 OrElse bValidatePhone) AndAlso _ValidateForSave(bShowMessage, bValidatePhone)) OrElse _CustomerID = g_GeneralCustomerID Then
                Dim Customer As tCustomer = Nothing
                Dim sRemoveSpacesDescr As String = ""
                Dim CustomerContact As tCustomerContact, CustomerContact2 As tCustomerContact
                Dim Order As tOrder
                Dim PostCode As tPostCode, Street As tStreet, Area As tArea
                Dim bCreatedNew As Boolean = False
                ' One data context serves the whole save, so changes made to loaded rows are
                ' written by the later SubmitChanges calls.
                Dim jsBrabeLio As New BrabeLioDataContext(g_strConnectionString)
                With jsBrabeLio
                    ' Order may be Nothing here. That only matters outside customer-only mode.
                    Order = (From t In .tOrders Where t.ID = _OrderID Select t).FirstOrDefault
                    ' The general customer skips all address lookups and keeps its current IDs.
                    If _CustomerID <> g_GeneralCustomerID Then
                        _PostCodeDescr = txtPostCodeID.Text.Trim
                        ' A remembered ID is kept only if its row still exists with the same text
                        ' as the box. Option Compare Text makes this comparison case-insensitive,
                        ' so "ab1 2cd" still matches "AB1 2CD".
                        If _PostCodeID > 0 Then
                            PostCode = (From t In .tPostCodes Where t.ID = _PostCodeID Select t).FirstOrDefault
                            If PostCode Is Nothing OrElse PostCode.Descr <> _PostCodeDescr Then
                                'PostCode table was modified?
                                PostCode = Nothing
                                _PostCodeID = 0
                                'PostCode Descr was changed without selecting a PostCode from a grid, find a record by new Descr
                            End If
                        End If
                        ' The exact text is tried first and then the text without spaces. If
                        ' neither matches, a new post code is inserted and submitted so that its
                        ' ID is set before it is used below.
                        If _PostCodeID = 0 AndAlso _PostCodeDescr.Trim.Length > 0 Then
                            PostCode = (From t In .tPostCodes Where t.Descr = _PostCodeDescr Select t).FirstOrDefault
                            If PostCode Is Nothing Then
                                sRemoveSpacesDescr = _PostCodeDescr.Replace(" ", "")
                                'ensure if not existing postcode with spaces inserted
                                PostCode = (From t In .tPostCodes Where t.Descr = sRemoveSpacesDescr Select t).FirstOrDefault
                                If PostCode Is Nothing Then
                                    PostCode = New tPostCode
                                    PostCode.Descr = _PostCodeDescr
                                    .tPostCodes.InsertOnSubmit(PostCode)
                                    .SubmitChanges()
                                Else
                                    'found postcode without spaces
                                    If Not g_bValidPostCode(sRemoveSpacesDescr) AndAlso g_bValidPostCode(_PostCodeDescr) Then
                                        'update postcode by formated (with spaces)
                                        PostCode.Descr = _PostCodeDescr
                                    End If
                                End If
                            End If
                            _PostCodeID = PostCode.ID
                        End If
                        _StreetDescr = txtStreetID.Text.Trim
                        ' Street text of one character or fewer counts as empty, and the box, ID
                        ' and description are cleared.
                        If _StreetDescr.Length > 1 Then
                            If _StreetID > 0 Then
                                Street = (From t In .tStreets Where t.ID = _StreetID Select t).FirstOrDefault
                                If Street Is Nothing OrElse Street.Descr <> _StreetDescr Then
                                    'Street table was modified?
                                    Street = Nothing
                                    _StreetID = 0
                                    'Street Descr was changed without selecting a Street from a grid, find a record by new Descr
                                Else
                                    ' When fees are linked to streets, a listed street with no fee
                                    ' takes the current delivery fee, but only for a delivery
                                    ' order. A nonzero fee is left unchanged.
                                    If g_eLinkDeliveryFeeTo = enumLinkDeliveryFeeType.ToStreet Then
                                        If m_DeliveryFee > 0 AndAlso Street.Fee = 0 AndAlso Street.Fee <> m_DeliveryFee AndAlso _OrderDestination = enumOrderDestination.Delivery Then
                                            Street.Fee = m_DeliveryFee
                                        End If
                                    End If
                                End If
                            End If

                            ' Streets are created from typed text only when g_bAutoCreateNewStreet
                            ' is on. The second match removes spaces on both sides, so "High
                            ' Street" finds a stored "High Street".
                            If _StreetID = 0 AndAlso _StreetDescr.Trim.Length > 0 AndAlso g_bAutoCreateNewStreet Then
                                Street = (From t In .tStreets Where t.Descr = _StreetDescr Select t).FirstOrDefault
                                If Street Is Nothing Then
                                    sRemoveSpacesDescr = _StreetDescr.Replace(" ", "")
                                    'ensure if not existing street with spaces inserted
                                    Street = (From t In .tStreets Where t.Descr.Replace(" ", "") = sRemoveSpacesDescr Select t).FirstOrDefault
                                    If Street Is Nothing Then
                                        Street = New tStreet
                                        Street.Descr = _StreetDescr
                                        .tStreets.InsertOnSubmit(Street)
                                        .SubmitChanges()
                                    Else
                                        'found street without spaces
                                        Street.Descr = _StreetDescr
                                    End If
                                    ' This runs only for streets found by the spaceless match or
                                    ' newly created. Any positive delivery fee overwrites a
                                    ' different fee here, even a nonzero one.
                                    If g_eLinkDeliveryFeeTo = enumLinkDeliveryFeeType.ToStreet Then
                                        If m_DeliveryFee > 0 AndAlso Street.Fee <> m_DeliveryFee Then
                                            Street.Fee = m_DeliveryFee
                                        End If
                                    End If
                                End If
                                _StreetID = Street.ID
                            ElseIf _StreetID = 0 AndAlso _StreetDescr.Trim.Length > 0 Then
                                'Street w/o Town fixed, clear it
                                _StreetDescr = ""
                                lstStreetID.Text = ""
                            End If
                        Else
                            txtStreetID.Text = ""
                            _StreetID = 0
                            _StreetDescr = ""
                        End If
                        ' The area text is not trimmed, so leading and trailing spaces affect
                        ' matching and the description of a new area. Areas are always created
                        ' when nothing matches.
                        _AreaDescr = txtAreaID.Text
                        If _AreaID > 0 Then
                            Area = (From t In .tAreas Where t.ID = _AreaID Select t).FirstOrDefault
                            If Area Is Nothing OrElse Area.Descr <> _AreaDescr Then
                                'Area table was modified?
                                Area = Nothing
                                _AreaID = 0
                                'Area Descr was changed without selecting a Area from a grid, find a record by new Descr
                            End If
                        End If
                        If _AreaID = 0 AndAlso _AreaDescr.Trim.Length > 0 Then
                            Area = (From t In .tAreas Where t.Descr = _AreaDescr Select t).FirstOrDefault
                            If Area Is Nothing Then
                                sRemoveSpacesDescr = _AreaDescr.Replace(" ", "")
                                'ensure if not existing Area with spaces inserted
                                Area = (From t In .tAreas Where t.Descr.Replace(" ", "") = sRemoveSpacesDescr Select t).FirstOrDefault
                                If Area Is Nothing Then
                                    Area = New tArea
                                    Area.Descr = _AreaDescr
                                    .tAreas.InsertOnSubmit(Area)
                                    .SubmitChanges()
                                Else
                                    'found Area without spaces
                                    Area.Descr = _AreaDescr
                                End If
                            End If
                            _AreaID = Area.ID
                        End If
                    End If 'If _CustomerID <> g_GeneralCustomerID Then
                    ' In order mode an existing order is required. In customer-only mode the order
                    ' is never touched.
                    If Not Order Is Nothing OrElse m_bCustomerOnlyMode Then
                        If Not m_bCustomerOnlyMode Then
                            Order.sComments = g_GetFieldText(txtsCommentsOrder.Text, "")
                            Order.TableID = _TableID
                            ' The same context is passed, so the fee changes go in with this
                            ' save's submits.
                            UpdateDeliveryFee(jsBrabeLio, Order)
                            ' If a new contact's phone matches an existing contact (trimmed,
                            ' case-insensitive), that contact and its customer are adopted.
                            ' bCreatedNew then skips the phone-change check below.
                            If _CurrentCustomerContactID = 0 AndAlso g_bPreventDuplicatePhones AndAlso txtsPhone.Text.Trim.Length > 0 Then
                                CustomerContact = (From t In .tCustomerContacts Where t.sPhone.Trim.ToUpper = txtsPhone.Text.Trim.ToUpper Select t).FirstOrDefault
                                If Not CustomerContact Is Nothing Then
                                    _CurrentCustomerContactID = CustomerContact.ID
                                    _CustomerID = CustomerContact.CustomerID
                                    bCreatedNew = True
                                End If
                            End If

                        End If
                        ' The new customer is submitted first so its ID can be placed on the new
                        ' default contact. The contact itself is inserted by the submit further
                        ' down.
                        If _CurrentCustomerContactID = 0 Then
                            'If Customer is General or was not selected by Combos then Add new Customer and CustomerContact
                            Customer = New tCustomer
                            .tCustomers.InsertOnSubmit(Customer)
                            .SubmitChanges()
                            _CustomerID = Customer.ID
                            CustomerContact = New tCustomerContact
                            .tCustomerContacts.InsertOnSubmit(CustomerContact)
                            CustomerContact.CustomerID = Customer.ID
                            CustomerContact.IsDefault = True
                            CustomerContact.sApartment = ""
                        Else
                            'existing Customer
                            CustomerContact = (From t In .tCustomerContacts Where t.ID = _CurrentCustomerContactID Select t).FirstOrDefault
                            If Not CustomerContact Is Nothing Then
                                ' When the phone of a picked contact is edited to one another
                                ' contact already has, that contact is used instead, along with
                                ' its customer. A contact linked to an existing customer has no
                                ' phone yet.
                                If _CustomerID <> g_GeneralCustomerID AndAlso Not bCreatedNew AndAlso g_bPreventDuplicatePhones AndAlso g_GetFieldText(CustomerContact.sPhone, "").Trim.ToUpper <> txtsPhone.Text.Trim.ToUpper Then
                                    'find duplicate
                                    CustomerContact2 = (From t In .tCustomerContacts Where t.sPhone.Trim.ToUpper = txtsPhone.Text.Trim.ToUpper AndAlso t.ID <> _CurrentCustomerContactID Select t).FirstOrDefault
                                    If Not CustomerContact2 Is Nothing Then
                                        _CurrentCustomerContactID = CustomerContact2.ID
                                        CustomerContact = CustomerContact2
                                    End If
                                End If

                                _CustomerID = CustomerContact.CustomerID
                                ' The customer is reloaded from the contact's CustomerID so it
                                ' matches any adopted contact. If the contact ID no longer exists,
                                ' nothing is written, yet the method still returns True.
                                Customer = (From t In .tCustomers Where t.ID = _CustomerID Select t).FirstOrDefault

                                ' In order mode, a non-default contact becomes the default only
                                ' when its customer has no default contact.
                                If Not CustomerContact.IsDefault AndAlso _OrderMode Then
                                    Dim CustomerContactDef As tCustomerContact = (From t In .tCustomerContacts Where t.CustomerID = _CustomerID AndAlso t.IsDefault Select t).FirstOrDefault
                                    If CustomerContactDef Is Nothing Then
                                        CustomerContact.IsDefault = True
                                    End If
                                End If
                            End If
                        End If
                        ' The form values overwrite every listed contact field. An area, post code
                        ' or street ID of zero is stored as NULL.
                        If Not Customer Is Nothing AndAlso Not CustomerContact Is Nothing Then
                            Customer.Descr = txtDescr.Text
                            CustomerContact.sHouseNumber = txtsHouseNumber.Text
                            CustomerContact.sAddress2 = txtsAddress2.Text
                            CustomerContact.sApartment = txtsApartment.Text
                            CustomerContact.sBell = txtsBell.Text
                            CustomerContact.sComments = txtsComments.Text
                            CustomerContact.sFloor = cmbsFloor.Text
                            CustomerContact.sLastName = txtsLastName.Text
                            CustomerContact.sName = txtsName.Text
                            CustomerContact.sPhone = txtsPhone.Text
                            If _AreaID = 0 Then
                                CustomerContact.AreaID = Nothing
                            Else
                                CustomerContact.AreaID = _AreaID
                            End If
                            If _PostCodeID = 0 Then
                                CustomerContact.PostCodeID = Nothing
                            Else
                                CustomerContact.PostCodeID = _PostCodeID
                            End If
                            If _StreetID = 0 Then
                                CustomerContact.StreetID = Nothing
                            Else
                                CustomerContact.StreetID = _StreetID
                            End If
                            ' This first submit inserts a new contact and fills in its ID. The
                            ' second submit then writes that ID onto the order.
                            .SubmitChanges()
                            _CurrentCustomerContactID = CustomerContact.ID
                            If Not m_bCustomerOnlyMode Then
                                Order.CustomerContactID = _CurrentCustomerContactID
                            End If
                            .SubmitChanges()
                            ' Tells the order list to reload so it shows the saved customer.
                            g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.OrderList_Reload, Nothing, Nothing, Nothing, Nothing)
                        End If
                        ' Clears the pending-save flag only after a successful write path.
                        _bToSave = False
                        Return True
                    End If
                End With
            End If
        Catch ex As Exception
            ' The error is shown and swallowed, and the method returns False. Rows already
            ' submitted earlier in this save stay in the database, because each SubmitChanges
            ' commits on its own.
            g_ErrorMessage("saving Order", ex.Message, "Attention", False)
        End Try
        Return False
    End Function


#End Region

End Class
