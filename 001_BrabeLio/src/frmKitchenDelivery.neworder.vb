' Handles the kitchen form's two new-order buttons by letting the user pick an entry from the
' shared stack of incoming phone calls and web orders, then either discarding it or turning it
' into a stored order. A phone entry becomes a new tOrder linked to a customer contact found or
' created from the caller's number, with its order type taken from a database default or a
' selection dialog. A web entry is first reconciled with local records: its customer and each
' contact's street, area and post code are matched by web ID, name or phone, or created when
' missing, and the local IDs are reported back to the web server through km_server calls. Only
' after that does the web data create its own order, and in both paths the new order is then
' opened in the single-order view.
Option Compare Text

Partial Public Class frmKitchenDelivery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for both new-order buttons. The processing flag set below is reset in each Finally
    ''' block and once more at the end, so a cancelled dialog, which enters neither Try, also clears
    ''' it.
    ''' </summary>
    Private Sub btnNewModemOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewModemOrder.Click, btnNewModemOrder1.Click
        m_bProcessingOrder = True
        ' The dialog's start point is taken from the cursor only while it still holds the default
        ' empty point, so later clicks reuse the first position.
        If _frmSelectIncomeCall._ptStartingPoint = Nothing Then _frmSelectIncomeCall._ptStartingPoint = Cursor.Position
        s_bRngingWebOrder = False
        ' Modal; the result is read back from the dialog's fields: _bOK for confirmation, _iIndex
        ' for the chosen stack entry and _bRemove for a discard request. A negative index means
        ' nothing was chosen, and the handler only clears the flag.
        _frmSelectIncomeCall.ShowDialog()
        If _frmSelectIncomeCall._bOK = True AndAlso _frmSelectIncomeCall._iIndex >= 0 Then
            If _frmSelectIncomeCall._bRemove = True Then
                Try
                    Dim sPhone As String = s_PhoneNumberAndWebStack(_frmSelectIncomeCall._iIndex)._Descr
                    ' The entry is removed from the shared stack and the dialog list is reloaded
                    ' from it, so the dialog and the order buttons stay in step with the stack.
                    s_PhoneNumberAndWebStack.RemoveAt(_frmSelectIncomeCall._iIndex)
                    _frmSelectIncomeCall._LoadList(s_PhoneNumberAndWebStack)
                    RefreshOrderButtons()
                    ' PerformClick re-enters this handler and reopens the dialog so the next
                    ' pending entry can be handled straight away; the nested call sets and clears
                    ' the flag itself, and this Finally clears it again afterwards. With a count
                    ' of 1 after removal the dialog reopens; at 0 it does not.
                    If s_PhoneNumberAndWebStack.Count > 0 Then btnNewModemOrder.PerformClick()
                Catch ex As Exception
                Finally
                    m_bProcessingOrder = False
                End Try
            Else
                Try

                    ' This context serves the phone path's contact lookup and insert and the whole
                    ' web reconciliation, though the phone path may replace it below.
                    Dim db As New BrabeLioDataContext(g_strConnectionString)
                    Dim sPhone As String = s_PhoneNumberAndWebStack(_frmSelectIncomeCall._iIndex)._Descr
                    Dim dtTimeCalled As DateTime = s_PhoneNumberAndWebStack(_frmSelectIncomeCall._iIndex)._TimeStamp
                    Dim objWebOrder As clsIncomeCallData = s_PhoneNumberAndWebStack(_frmSelectIncomeCall._iIndex)
                    ' Phone, time and the entry object are read before RemoveAt because removal
                    ' shifts later indexes; from here on the entry exists only in objWebOrder, and
                    ' a failure further on does not return it to the stack.
                    s_PhoneNumberAndWebStack.RemoveAt(_frmSelectIncomeCall._iIndex)
                    _frmSelectIncomeCall._LoadList(s_PhoneNumberAndWebStack)
                    RefreshOrderButtons()
                    ' A null _WebData marks an entry that came from a phone call rather than the
                    ' web site.
                    If objWebOrder._WebData Is Nothing Then
                        '==========================
                        '== Not from the web site
                        Dim sOrderTypeID As String = ""
                        Dim OrderTypeID As Decimal = 0
                        Dim Order As New tOrder
                        Order.sComments = ""
                        Order.dtTime = Now()
                        Order.UserID = g_SelectedUserID

                        ' An order number is issued only when today's date number is positive;
                        ' otherwise nothing is inserted and an error is shown.
                        Order.OrderDateNo = g_GetTodaysOrderDateNo()
                        ' When types are not asked for on every new order, the stored
                        ' DefaultOrderTypeID is used, with "0" as the parameter's fallback.
                        If g_bOnNewOrderAskForType = False Then
                            g_DBParameter.GetDBParameter("DefaultOrderTypeID", sOrderTypeID, "0", True, False)
                            Try
                                ' A value that fails to parse, such as "abc", throws, and the
                                ' empty Catch leaves OrderTypeID at 0, which sends the user to the
                                ' type dialog below.
                                OrderTypeID = Decimal.Parse(sOrderTypeID)
                            Catch ex As Exception

                            End Try
                        End If
                        ' Reached when types are always asked for or no usable default exists.
                        If OrderTypeID = 0 Then
                            Dim _frmSelectOrderType As New frmSelectOrderType(Cursor.Position, 0)
                            _frmSelectOrderType._Init()
                            Try
                                ' A fresh context replaces db here, so the contact lookup and
                                ' order insert further down use this newer context rather than the
                                ' one created at the top.
                                db = New BrabeLioDataContext(g_strConnectionString)
                                ' Deleted types and the two web types (web delivery and web
                                ' pickup) are left out, so a phone order cannot get a web order
                                ' type. A query failure is swallowed and the dialog opens with
                                ' whatever items were already added.
                                Dim oOrderTypes = From t In db.tOrderTypes Where (Not t.IsDeleted) AndAlso (Not t.ID = g_OrderTypeID_WebDelivery) AndAlso (Not t.ID = g_OrderTypeID_WebPickup) _
                                                  Select t
                                For Each oOrderType In oOrderTypes
                                    _frmSelectOrderType._AddItem(oOrderType.ID, oOrderType.Descr, oOrderType.iOrderDestination, oOrderType.bPreselectGeneralCustomer, Nothing)
                                Next
                            Catch ex As Exception

                            End Try
                            ' Cancel is disabled so the user has to pick a type; if _OK is still
                            ' False the order gets no type, because only a positive ID is assigned
                            ' below.
                            _frmSelectOrderType.btnCancel.Enabled = False
                            _frmSelectOrderType.ShowDialog()
                            If _frmSelectOrderType._OK = True Then
                                OrderTypeID = _frmSelectOrderType._OrderTypeID
                            End If
                        End If
                        If OrderTypeID > 0 Then Order.OrderTypeID = OrderTypeID
                        ucCustomerOrder._ResetStatic()
                        If Order.OrderDateNo > 0 Then
                            ' The next order number and the contact found or created for the
                            ' caller's phone are filled in before the insert; SubmitChanges then
                            ' assigns Order.ID, which is needed to find the new row in the
                            ' refreshed list.
                            Order.OrderNo = g_GetNextOrderNo()
                            Order.CustomerContactID = GetCreate_CustomerContactID(db, sPhone)
                            db.tOrders.InsertOnSubmit(Order)
                            db.SubmitChanges()

                            ' Switches to the second tab and shows the single-order control if
                            ' hidden, then reloads the order list so the item for the new ID
                            ' exists before _GetItemByID looks it up.
                            TabControl1.SelectedIndex = 1
                            If ucCustomerOrderControl.Visible = False Then lblOneOrderLowerDescr_Click(Me, Nothing)
                            ucAllOrderListControl._OrderList._RefreshList(True)
                            Dim ucItemOrder As ucItemOrder = ucAllOrderListControl._OrderList._GetItemByID(Order.ID)
                            _SetOneOrderControls(ucItemOrder, True)
                            ' A customer carrying a discount has it applied right away to the
                            ' newly shown order.
                            If ucCustomerOrderControl._CustomerDiscountID > 0 Then ucCustomerOrderControl._ApplyDiscount()
                        Else
                            MessageBox.Show("ERROR", "Fail to create the new order")
                        End If
                    Else
                        '======================
                        '== From the web site
                        Dim km As KitchenWS.km_server = clsSynch._GetWebServer()
                        Dim sDB_StoreID_Descr As String
                        ' The default contact supplies the name used if a new local customer has
                        ' to be created below.
                        Dim objWebOrderCustomerContact As clsWebOrderCustomerContact = objWebOrder._WebData._Customer._GetDefaultContact()
                        ' Set only when a customer row is inserted below; a new customer always
                        ' gets new contact rows, each marked as default.
                        Dim bNewCustomer As Boolean = False

                        ' Starts from the ID carried in the web data and is replaced as soon as a
                        ' local customer is matched or created.
                        Dim iCustomerID As Decimal = objWebOrder._WebData._Customer._ID
                        Dim oCustomer As tCustomer
                        Dim CustomerContact As tCustomerContact
                        Dim iCustomerWID As Long = 0
                        ' Reconciliation and order creation run only when the web data holds an
                        ' order; otherwise the server is flagged with status code 8 and an error
                        ' is shown.
                        If Not objWebOrder._WebData._Order Is Nothing Then

                            ' First match: a non-deleted local customer with the same web ID. A
                            ' hit skips both the dialogs and the update_c_log report.
                            oCustomer = (From t In db.tCustomers Where t.wID = objWebOrder._WebData._Customer._wID AndAlso (Not t.isdeleted) Select t).FirstOrDefault
                            If Not oCustomer Is Nothing Then
                                objWebOrder._WebData._Customer._ID = oCustomer.ID
                                iCustomerID = oCustomer.ID
                            Else
                                Dim _frmOrderCustomer As frmWebOrderCustomer = Nothing


                                ' Second match: the same email ignoring case. This also skips the
                                ' dialogs, but the ID pairing is still reported to the server
                                ' below.
                                oCustomer = (From t In db.tCustomers Where t.sEmail.ToUpper = objWebOrder._WebData._Customer._sEmail.ToUpper AndAlso (Not t.isdeleted) Select t).FirstOrDefault
                                If Not oCustomer Is Nothing Then
                                    iCustomerID = oCustomer.ID
                                    iCustomerWID = CType(oCustomer.wID, Long)
                                Else
                                    ' Third match: a live contact of a live customer whose phone,
                                    ' trimmed and wrapped in commas, occurs in _PhoneList. This
                                    ' needs _PhoneList to be comma-delimited with commas at both
                                    ' ends; for example ",5551234,5559876," contains ",5559876,",
                                    ' so a contact with phone "5559876 " matches.
                                    Dim CustomerContactByPhone = (From t In db.tCustomerContacts Where objWebOrder._WebData._Customer._PhoneList.IndexOf(String.Concat(",", t.sPhone.Trim, ",")) >= 0 AndAlso (Not t.isdeleted) AndAlso (Not t.tCustomer.isdeleted) Select t).FirstOrDefault
                                    If Not CustomerContactByPhone Is Nothing Then
                                        ' The contact's customer is loaded again with a deleted
                                        ' check; if it cannot be loaded, the user has to resolve
                                        ' the customer by dialog.
                                        oCustomer = (From t In db.tCustomers Where t.ID = CustomerContactByPhone.CustomerID AndAlso (Not t.isdeleted) Select t).FirstOrDefault
                                        If Not oCustomer Is Nothing Then
                                            iCustomerID = oCustomer.ID
                                        Else
                                            _frmOrderCustomer = New frmWebOrderCustomer
                                            _frmOrderCustomer._WebOrder = objWebOrder._WebData
                                        End If
                                    Else
                                        ' No match by web ID, email or phone, so the user decides
                                        ' through frmWebOrderCustomer.
                                        _frmOrderCustomer = New frmWebOrderCustomer
                                        _frmOrderCustomer._WebOrder = objWebOrder._WebData
                                    End If
                                End If

                                ' Repeats until a customer is resolved; it runs only when a dialog
                                ' was prepared, so matches by email or phone skip it. Cancelling
                                ' the search dialog leaves oCustomer unset and shows the
                                ' new-or-search choice again.
                                While (iCustomerID = 0 OrElse oCustomer Is Nothing) AndAlso Not _frmOrderCustomer Is Nothing
                                    _frmOrderCustomer.ShowDialog()
                                    If _frmOrderCustomer._bNewCustomer = True Then
                                        oCustomer = New tCustomer
                                        oCustomer.CustomerDiscountID = 0
                                        ' The new customer takes its name from the default contact
                                        ' and its email, password and web ID from the web data;
                                        ' SubmitChanges assigns the ID used for the contacts
                                        ' below.
                                        oCustomer.Descr = String.Concat(objWebOrderCustomerContact._sName.Trim, " ", objWebOrderCustomerContact._sLastName)
                                        oCustomer.iWebStatus = 0
                                        oCustomer.sEmail = objWebOrder._WebData._Customer._sEmail
                                        oCustomer.sPassword = objWebOrder._WebData._Customer._sPassword
                                        oCustomer.wID = objWebOrder._WebData._Customer._wID
                                        db.tCustomers.InsertOnSubmit(oCustomer)
                                        db.SubmitChanges()
                                        iCustomerID = oCustomer.ID
                                        bNewCustomer = True
                                    Else
                                        Dim _frmSearchCust As New frmWebOrderSearchCustomer
                                        _frmSearchCust._WebOrder = objWebOrder._WebData
                                        _frmSearchCust.ShowDialog()
                                        ' Only a confirmed pick with both a customer and a contact
                                        ' selected counts; anything else loops back to the choice.
                                        If _frmSearchCust._bOK = True AndAlso _frmSearchCust._SelectedCustomerID > 0 AndAlso _frmSearchCust._SelectedCustomerContactID > 0 Then
                                            iCustomerID = _frmSearchCust._SelectedCustomerID


                                            ' The chosen customer takes over the web email and
                                            ' password, so a later lookup by email finds it; its
                                            ' web ID is not changed.
                                            oCustomer = (From t In db.tCustomers Where t.ID = iCustomerID Select t).FirstOrDefault
                                            If Not oCustomer Is Nothing Then
                                                oCustomer.iWebStatus = 0
                                                oCustomer.sEmail = objWebOrder._WebData._Customer._sEmail
                                                oCustomer.sPassword = objWebOrder._WebData._Customer._sPassword
                                                db.SubmitChanges()
                                            End If


                                        End If
                                    End If
                                End While
                                ' The resolved local ID is written back into the web data and
                                ' reported with the web ID to the server through update_c_log.
                                objWebOrder._WebData._Customer._ID = iCustomerID
                                sDB_StoreID_Descr = km.update_c_log(objWebOrder._WebData._Customer._wID.ToString(), iCustomerID.ToString(), clsSynch._GetVerificationString())
                            End If

                            ' Each web contact is reconciled in turn, and the local IDs found or
                            ' created are stored on the web contact object itself.
                            For Each objWebOrderCustomerContact In objWebOrder._WebData._Customer._Contact
                                ' iStreetWID holds the street's web ID for the update_cc_log
                                ' report at the end of this iteration; the steps below may replace
                                ' it.
                                Dim iStreetWID As Long = g_GetFieldLong(objWebOrderCustomerContact._StreetWID)
                                Dim iPostCodeID As Decimal = 0
                                Dim iContactWID As Long = objWebOrderCustomerContact._wID
                                Dim street As tStreet = Nothing
                                Dim oPostCode As tPostCode = Nothing
                                Dim bStreetCreated As Boolean = False
                                ' A street known by web ID but lacking a local ID is looked up by
                                ' web ID first.
                                If iStreetWID > 0 AndAlso g_GetFieldDecimal(objWebOrderCustomerContact._StreetID) = 0 Then
                                    street = (From t In db.tStreets Where t.wID = CType(iStreetWID, Decimal) Select t).FirstOrDefault
                                    If Not street Is Nothing Then
                                        objWebOrderCustomerContact._StreetID = street.ID
                                    End If
                                End If
                                ' With a web ID but no street name, the name is fetched from the
                                ' server. A reply starting with "||" counts as success and the
                                ' text after it is the name; any other reply makes this step do
                                ' nothing.
                                If g_GetFieldLong(objWebOrderCustomerContact._StreetWID) > 0 AndAlso objWebOrderCustomerContact._sStreet.Length = 0 Then
                                    Dim sNewDescr As String = km.get_street(g_GetFieldLong(objWebOrderCustomerContact._StreetWID), clsSynch._GetVerificationString())
                                    If sNewDescr.Length > 2 AndAlso sNewDescr.Substring(0, 2) = "||" Then
                                        Dim sDescr As String = sNewDescr.Substring(2)
                                        objWebOrderCustomerContact._sStreet = sDescr

                                        ' Matched by exact name first, otherwise a new local
                                        ' street is inserted carrying the web ID. Either way
                                        ' bStreetCreated skips the web ID check below.
                                        street = (From t In db.tStreets Where t.Descr = sDescr Select t).FirstOrDefault
                                        If Not street Is Nothing Then
                                            objWebOrderCustomerContact._StreetID = street.ID
                                        Else
                                            street = New tStreet
                                            street.wID = objWebOrderCustomerContact._StreetWID
                                            street.Descr = sDescr
                                            db.tStreets.InsertOnSubmit(street)
                                            db.SubmitChanges()
                                            objWebOrderCustomerContact._StreetID = street.ID
                                        End If
                                        bStreetCreated = True
                                    End If
                                End If
                                If bStreetCreated = False Then
                                    ' When both IDs are present, the web ID is checked against
                                    ' local streets; if no local row has it, a street is inserted,
                                    ' named from _StreetID_Descr or, if that is empty, from
                                    ' _sStreet, and the contact takes that row's ID.
                                    If g_GetFieldLong(objWebOrderCustomerContact._StreetWID) > 0 AndAlso g_GetFieldDecimal(objWebOrderCustomerContact._StreetID) > 0 Then
                                        '== Verify if the ID on the web class match with the ID on local data base
                                        Dim oStreet As tStreet = (From t In db.tStreets Where t.wID = CType(iStreetWID, Decimal) Select t).FirstOrDefault
                                        If oStreet Is Nothing Then
                                            '== Wrong wID
                                            oStreet = New tStreet
                                            oStreet.wID = objWebOrderCustomerContact._StreetWID
                                            oStreet.Descr = objWebOrderCustomerContact._StreetID_Descr
                                            If oStreet.Descr.Length = 0 Then oStreet.Descr = objWebOrderCustomerContact._sStreet
                                            db.tStreets.InsertOnSubmit(oStreet)
                                            db.SubmitChanges()
                                        End If
                                        objWebOrderCustomerContact._StreetID = oStreet.ID
                                    End If
                                End If

                                ' A street still missing its web ID or local ID goes to
                                ' frmWebVerifyNewStreet, whose chosen local ID replaces the
                                ' contact's.
                                If g_GetFieldLong(objWebOrderCustomerContact._StreetWID) <= 0 OrElse g_GetFieldDecimal(objWebOrderCustomerContact._StreetID) <= 0 Then
                                    '== Need to create a new street
                                    Dim _frmVerifyNewStreet As New frmWebVerifyNewStreet
                                    _frmVerifyNewStreet._NewStreetName = objWebOrderCustomerContact._sStreet
                                    _frmVerifyNewStreet.ShowDialog()
                                    objWebOrderCustomerContact._StreetID = _frmVerifyNewStreet._StreetID
                                    ' A newly created street, or one without a web ID, is
                                    ' registered with the server. A "||" reply carries the new web
                                    ' ID, so "||42" gives 42, which is stored on the local street;
                                    ' a reply that does not parse is ignored.
                                    If _frmVerifyNewStreet._bNewStreetCreated = True OrElse _frmVerifyNewStreet._StreetWID <= 0 Then
                                        Dim sWebStation_DB_StoreID_Descr As String = km.set_street("0", 0, _frmVerifyNewStreet._NewStreetName, 0, 0, clsSynch._GetVerificationString())
                                        If sWebStation_DB_StoreID_Descr.Length > 2 AndAlso sWebStation_DB_StoreID_Descr.Substring(0, 2) = "||" Then
                                            Dim oNewStreet As tStreet = (From t In db.tStreets Where t.ID = _frmVerifyNewStreet._StreetID Select t).FirstOrDefault
                                            If Not oNewStreet Is Nothing Then
                                                Try
                                                    iStreetWID = Long.Parse(sWebStation_DB_StoreID_Descr.Substring(2))
                                                    oNewStreet.wID = iStreetWID
                                                    db.SubmitChanges()
                                                Catch ex As Exception

                                                End Try
                                            End If
                                        End If
                                        '== Need to copy StreetID to iStreetID and to update WebStation
                                    Else
                                        ' Otherwise the dialog's web ID is adopted for both the
                                        ' server report and the contact.
                                        If _frmVerifyNewStreet._StreetWID > 0 Then
                                            iStreetWID = _frmVerifyNewStreet._StreetWID
                                            objWebOrderCustomerContact._StreetWID = _frmVerifyNewStreet._StreetWID
                                        End If
                                    End If
                                End If

                                ' An area without a local ID goes to frmWebVerifyNewArea; only a
                                ' newly created area is sent to the server, together with this
                                ' store's number.
                                If g_GetFieldDecimal(objWebOrderCustomerContact._AreaID) <= 0 Then
                                    '== Need to create a new area
                                    Dim _frmVerifyNewArea As New frmWebVerifyNewArea
                                    _frmVerifyNewArea._NewAreaName = objWebOrderCustomerContact._sArea
                                    _frmVerifyNewArea.ShowDialog()
                                    objWebOrderCustomerContact._AreaID = _frmVerifyNewArea._AreaID
                                    If _frmVerifyNewArea._bNewAreaCreated = True Then
                                        '== Need to copy AreaID to objWebOrderCustomerContact._AreaID and to update WebStation
                                        km.set_area(objWebOrderCustomerContact._AreaID.ToString(), _frmVerifyNewArea._NewAreaName, 0, 0, 0, g_iCurrentApp_StoreNumber, clsSynch._GetVerificationString())
                                    End If
                                End If


                                ' The post code is looked up by web ID first; a lookup error is
                                ' swallowed and the description match below is tried.
                                If objWebOrderCustomerContact._PostCodeWID > 0 Then
                                    Try
                                        oPostCode = (From t In db.tPostCodes Where t.wID = CType(objWebOrderCustomerContact._PostCodeWID, Decimal) Select t).FirstOrDefault
                                        If Not oPostCode Is Nothing Then
                                            objWebOrderCustomerContact._PostCodeID = oPostCode.ID
                                        End If
                                    Catch ex As Exception

                                    End Try
                                End If
                                ' Then by exact description. A missing code is inserted with zero
                                ' fee, described by _PostCodeWID_Descr when present or else
                                ' _PostCodeID_Descr, and reported to the server; an existing one
                                ' takes the web ID. Errors here are shown, and processing of the
                                ' contact goes on.
                                If oPostCode Is Nothing AndAlso objWebOrderCustomerContact._PostCodeID_Descr.Length > 0 Then
                                    Try
                                        oPostCode = (From t In db.tPostCodes Where t.Descr = objWebOrderCustomerContact._PostCodeID_Descr Select t).FirstOrDefault
                                        If oPostCode Is Nothing Then
                                            '== Need to create
                                            oPostCode = New tPostCode
                                            oPostCode.Descr = objWebOrderCustomerContact._PostCodeID_Descr
                                            If objWebOrderCustomerContact._PostCodeWID_Descr.Length > 0 Then oPostCode.Descr = objWebOrderCustomerContact._PostCodeWID_Descr
                                            oPostCode.Fee = 0
                                            oPostCode.wID = objWebOrderCustomerContact._PostCodeWID
                                            db.tPostCodes.InsertOnSubmit(oPostCode)
                                            db.SubmitChanges()
                                            objWebOrderCustomerContact._PostCodeID = oPostCode.ID
                                            Dim sServerVerificationID As String = clsSynch._GetVerificationString()
                                            km.set_postcode(objWebOrderCustomerContact._PostCodeID.ToString(), objWebOrderCustomerContact._PostCodeWID, objWebOrderCustomerContact._PostCodeID_Descr, 0, 0, 0, sServerVerificationID)
                                        Else
                                            objWebOrderCustomerContact._PostCodeID = oPostCode.ID
                                            oPostCode.wID = objWebOrderCustomerContact._PostCodeWID
                                        End If

                                        db.SubmitChanges()
                                    Catch ex As Exception
                                        g_ErrorMessage("creating postal code", ex.Message, "Attention", False)
                                    End Try
                                End If


                                ' The local contact is matched by web ID among non-deleted rows; a
                                ' match sets the web contact's local ID.
                                CustomerContact = (From t In db.tCustomerContacts Where t.wID = objWebOrderCustomerContact._wID AndAlso (Not t.isdeleted) Select t).FirstOrDefault
                                If Not CustomerContact Is Nothing Then
                                    objWebOrderCustomerContact._ID = CustomerContact.ID
                                End If
                                Dim bNewContact As Boolean = False
                                ' A new row is needed if there is no match or the web contact
                                ' carries no local ID. For a new customer a row is always
                                ' inserted.
                                If g_GetFieldDecimal(objWebOrderCustomerContact._ID) = 0 OrElse CustomerContact Is Nothing Then
                                    '== New
                                    bNewContact = True
                                    If bNewCustomer = True Then
                                        CustomerContact = New tCustomerContact
                                        CustomerContact.sApartment = ""
                                        db.tCustomerContacts.InsertOnSubmit(CustomerContact)
                                    Else

                                        ' Otherwise a contact with the same phone is reused only
                                        ' if area, street, house number, floor and name (ignoring
                                        ' case) all agree, and any difference inserts a new row.
                                        ' This phone lookup does not filter out deleted rows.
                                        CustomerContact = (From t In db.tCustomerContacts Where t.sPhone = objWebOrderCustomerContact._sPhone Select t).FirstOrDefault
                                        If Not CustomerContact Is Nothing Then
                                            If CustomerContact.AreaID = objWebOrderCustomerContact._AreaID AndAlso CustomerContact.StreetID = objWebOrderCustomerContact._StreetID AndAlso CustomerContact.sHouseNumber = objWebOrderCustomerContact._sHouseNumber AndAlso CustomerContact.sFloor = objWebOrderCustomerContact._sFloor AndAlso CustomerContact.sName.ToUpper = objWebOrderCustomerContact._sName.ToUpper Then
                                            Else
                                                CustomerContact = New tCustomerContact
                                                db.tCustomerContacts.InsertOnSubmit(CustomerContact)
                                            End If
                                        Else
                                            CustomerContact = New tCustomerContact
                                            CustomerContact.sApartment = ""
                                            db.tCustomerContacts.InsertOnSubmit(CustomerContact)
                                        End If
                                    End If
                                Else
                                    bNewContact = False
                                End If
                                ' All fields are then copied from the web contact, overwriting a
                                ' reused row. IsDefault is True when the web marks it default or
                                ' the customer is new, and the post code is set only when one was
                                ' found or created.
                                CustomerContact.AreaID = objWebOrderCustomerContact._AreaID
                                CustomerContact.CustomerID = iCustomerID
                                CustomerContact.IsDefault = If(objWebOrderCustomerContact._IsDefault = True, True, bNewCustomer)
                                If Not oPostCode Is Nothing Then CustomerContact.PostCodeID = oPostCode.ID
                                CustomerContact.sAddress2 = objWebOrderCustomerContact._sAddress2
                                CustomerContact.sBell = objWebOrderCustomerContact._sBell
                                CustomerContact.sComments = objWebOrderCustomerContact._sComments
                                CustomerContact.sFloor = objWebOrderCustomerContact._sFloor
                                CustomerContact.sHouseNumber = objWebOrderCustomerContact._sHouseNumber
                                CustomerContact.sLastName = objWebOrderCustomerContact._sLastName
                                CustomerContact.sName = objWebOrderCustomerContact._sName
                                CustomerContact.sPhone = objWebOrderCustomerContact._sPhone
                                CustomerContact.StreetID = objWebOrderCustomerContact._StreetID
                                CustomerContact.sApartment = objWebOrderCustomerContact._sApartment
                                CustomerContact.wID = objWebOrderCustomerContact._wID
                                ' After saving, the server receives the contact's web ID with the
                                ' street web ID, the area ID and the post code web ID.
                                db.SubmitChanges()
                                km.update_cc_log(objWebOrderCustomerContact._wID, iStreetWID, objWebOrderCustomerContact._AreaID.ToString(), objWebOrderCustomerContact._PostCodeWID, clsSynch._GetVerificationString())
                                ' The contact the web order points to has its local ID copied onto
                                ' the web order before _CreateOrder runs.
                                If objWebOrder._WebData._Order._wCustomerContactID = objWebOrderCustomerContact._wID Then
                                    objWebOrder._WebData._Order._CustomerContactID = CustomerContact.ID
                                End If
                            Next
                            ' The order is created only after every contact has been reconciled.
                            ' On success the user picks a number of minutes from a summary of the
                            ' order, and the server is flagged with status code 2 and those
                            ' minutes before the order is opened as in the phone path.
                            If objWebOrder._WebData._CreateOrder(db) = True Then
                                Dim msg As New frmSelectMinutes
                                msg._OrderText = objWebOrder._WebData._GetSmallDetailList()
                                msg.ShowDialog()
                                km.flag_order_log(objWebOrder._WebData._wID.ToString(), "0", "2", msg._iMinutes.ToString(), clsSynch._GetVerificationString())


                                TabControl1.SelectedIndex = 1
                                If ucCustomerOrderControl.Visible = False Then lblOneOrderLowerDescr_Click(Me, Nothing)
                                ucAllOrderListControl._OrderList._RefreshList(True)
                                Dim ucItemOrder As ucItemOrder = ucAllOrderListControl._OrderList._GetItemByID(objWebOrder._WebData._Order._ID)
                                _SetOneOrderControls(ucItemOrder, True)
                            Else
                                ' The error text comes from language entry 12 with an English
                                ' fallback, and the web order ID is appended in parentheses.
                                MessageBox.Show("ERROR", g_cLanguage._GetStringByControlID(m_LanguageFormID, 12, "Fail to create the new order") & "(" & g_GetFieldDecimal(objWebOrder._WebData._wID).ToString() & ")")

                            End If
                        Else
                            km.flag_order_log(objWebOrder._WebData._wID.ToString(), "0", "8", "0", clsSynch._GetVerificationString())
                            MessageBox.Show("ERROR", g_cLanguage._GetStringByControlID(m_LanguageFormID, 12, "Fail to create the new order") & "(" & g_GetFieldDecimal(objWebOrder._WebData._wID).ToString() & ")")
                        End If
                    End If
                Catch ex As Exception
                    ' A failure in either path ends here with a message; rows already saved by
                    ' earlier SubmitChanges calls stay in the database.
                    g_ErrorMessage("creating order", ex.Message, "Attention", False)
                Finally
                    m_bProcessingOrder = False
                End Try
            End If
        End If


        m_bProcessingOrder = False

    End Sub

End Class
