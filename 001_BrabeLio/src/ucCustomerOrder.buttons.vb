' Runs the customer-order panel's buttons and loaders. The contact button picks or creates the
' order's customer contact: it finds the current contact row in the shared dataset and reloads
' data if the row is missing, then opens the contact list, general-customer or link-customer
' dialog, and can end by linking an existing customer through a LINQ data context. Other handlers
' show order history, open a web map search for the address, and move the order to another store
' through the kitchen web service. The loaders reset state, load data, then fill and enable the
' controls. `Option Compare Text` makes string comparisons here case-insensitive.
Option Compare Text

Partial Public Class ucCustomerOrder
    Inherits System.Windows.Forms.UserControl

#Region "Handlers"

    ''' <summary>
    ''' ID of the order the panel shows. It is -1 in customer-only mode, and becomes Nothing, which
    ''' is zero for a Decimal, after the order is moved to another store.
    ''' </summary>
    Public _OrderID As Decimal
    ''' <summary>
    ''' Taken from the integer status passed to _LoadOneOrder.
    ''' </summary>
    Public _iStatus As enumOrderStatus

#End Region

    ''' <summary>
    ''' Resolves the contact in one of three ways: the contact list when the current contact exists,
    ''' the general-customer dialog, or the phone-number link dialog. Any of these can request
    ''' linking to an existing customer, which is handled in the block after them.
    ''' </summary>
    Private Sub btnSelectContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectContact.Click

        Dim frmSCC As frmSelectCustomerContact
        Dim dr As System.Data.DataRow = Nothing
        Dim bLinkToExisting As Boolean = False
        Dim dcContact As tCustomerContact
        Dim dcCustomer As tCustomer

        ' An empty contact table means data has not been loaded yet, so everything is loaded
        ' before searching it.
        If Me.m_Data._DataSet.Tables("tCustomerContact").Rows.Count = 0 Then
            Me.GetAllData()
        End If

        frmSCC = New frmSelectCustomerContact

        If frmSCC._ptStartingPoint = New Point Then
            frmSCC._ptStartingPoint = Cursor.Position
        End If

        ' Linear scan with late-bound comparison; if several rows share the ID, the last one wins.
        For Each drLoop In Me.m_Data._DataSet.Tables("tCustomerContact").Rows
            If drLoop("ID") = Me._CurrentCustomerContactID Then
                dr = drLoop
            End If
        Next

        ' A second search after a full reload catches a contact that was added after the data was
        ' last loaded.
        If dr Is Nothing Then
            Call Me.GetAllData()
            For Each drLoop In Me.m_Data._DataSet.Tables("tCustomerContact").Rows
                If drLoop("ID") = Me._CurrentCustomerContactID Then
                    dr = drLoop
                End If
            Next
        End If

        If Not dr Is Nothing Then
            frmSCC._SelectedContactID = Me._CurrentCustomerContactID
            frmSCC._currDataRow = dr
            frmSCC._LoadList(Me._CustomerID)
            frmSCC.ShowDialog()
            ' On confirmation, the dialog's contact becomes current, the customer's data is
            ' reloaded and the controls are refilled before any delivery fee is applied.
            If frmSCC._bOK Then
                ' Contact has been selected
                Me._CurrentCustomerContactID = frmSCC._ID
                Me._GetAllDataByCustomerID()
                Me._FillControls(True)
                ' The delivery fee is synced only when a minimum-order action is configured. The
                ' fee comes from the area or the post code, depending on the link setting; any
                ' other link type leaves the fee unchanged.
                If g_iMinimumOrderAction <> enumMinimumOrderAction.DoNothing Then
                    Select Case g_eLinkDeliveryFeeTo
                        Case enumLinkDeliveryFeeType.ToArea
                            Me._DeliveryFee = Me._AreaFee
                            g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_SetDeliveryFee, Me._AreaFee, Nothing, Nothing, Nothing)

                        Case enumLinkDeliveryFeeType.ToPostCode
                            Me._DeliveryFee = Me._PostCodeFee
                            g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_SetDeliveryFee, Me._PostCodeFee, Nothing, Nothing, Nothing)

                    End Select
                End If

                Me._EnableControls()

            Else
                ' Even when the list dialog is not confirmed, it can still request a link to an
                ' existing customer, which runs further down.
                bLinkToExisting = frmSCC._bLinkToExistingCustomer

            End If

        Else
            ' No contact found, so new needs to be created
            Dim odt As clsOrderTypeItem = Nothing

            odt = g_OrderType_Array._GetOrderType(Me._OrderTypeID)
            ' The general customer is offered only when the order type has no mandatory fields and
            ' a general customer ID above zero is configured. Otherwise the phone-number link
            ' dialog is shown.
            If Not odt._HasMandatoryFields AndAlso g_GeneralCustomerID > 0 Then
                ' General Cunstomer 
                Dim frmGC As frmSelectGeneralCustomer = New frmSelectGeneralCustomer
                frmGC.ShowDialog()
                If frmGC._ReturnGeneralCustomer Then
                    ' Set Contact to General Customer Contact
                    Me._CustomerID = g_GeneralCustomerID
                    Me._CurrentCustomerContactID = g_GeneralCustomerContactID
                    Me._GetAllDataByCustomerID()
                    Me._FillControls(True)
                    ' Saves straight away so the order is stored against the general customer and
                    ' its contact.
                    Me._Save(True, False)
                End If

            Else
                ' Bring up Form to enter Phone number
                Dim frmLC As frmSelectLinkCustomer = New frmSelectLinkCustomer
                frmLC.ShowDialog()
                If frmLC._ReturnLinkCustomer Then
                    bLinkToExisting = True
                End If

            End If

        End If

        ' Reached from the contact-list dialog or the link dialog. It copies the chosen customer's
        ' address into the panel and attaches a contact to that customer.
        If bLinkToExisting Then
            ' Link to existing Customer (no Contact information)
            Dim frmSC As New frmSelectCustomer

            Call frmSC.ShowDialog()
            If frmSC._OK Then
                ' A customer ID of zero or less leaves the panel unchanged.
                If frmSC._CustomerID > 0 Then
                    Try
                        Dim lnqDB As New BrabeLioDataContext(g_strConnectionString)

                        ' Store Identity Fields
                        Me._CustomerID = frmSC._CustomerID
                        Me._AreaID = frmSC._AreaID
                        Me._PostCodeID = frmSC._PostCodeID
                        Me._StreetID = frmSC._StreetID
                        Me._StreetDescr = frmSC._sStreetDescr
                        Me.txtStreetID.Text = Me._StreetDescr
                        Me._AreaDescr = frmSC._AreaDescr
                        Me.txtAreaID.Text = Me._AreaDescr
                        Me._PostCodeDescr = frmSC._sPostCodeDescr
                        Me.txtPostCodeID.Text = Me._PostCodeDescr


                        ' Document Fields
                        Me.txtsHouseNumber.Text = frmSC._sHouseNumber
                        Me.txtsAddress2.Text = frmSC._sAddress2
                        Me.txtsApartment.Text = frmSC._sApartment
                        Me.txtsBell.Text = frmSC._sBell
                        Me.txtsComments.Text = frmSC._sComments
                        Me.cmbsFloor.Text = frmSC._sFloor
                        Me.txtsLastName.Text = frmSC._sLastName
                        Me.txtsName.Text = frmSC._sName

                        dcCustomer = (From t In lnqDB.tCustomers Where t.ID = Me._CustomerID Select t).FirstOrDefault
                        If Not dcCustomer Is Nothing Then
                            ' The customer keeps its name: _Save writes the panel's description to it.
                            Me.txtDescr.Text = dcCustomer.Descr
                            ' The current contact is reused only when a row was found for it
                            ' earlier and its ID is positive; otherwise a new contact is inserted.
                            If Not dr Is Nothing AndAlso Me._CurrentCustomerContactID > 0 Then
                                dcContact = (From t In lnqDB.tCustomerContacts Where t.ID = Me._CurrentCustomerContactID Select t).FirstOrDefault
                            End If

                            If dcContact Is Nothing Then
                                dcContact = New tCustomerContact
                                lnqDB.tCustomerContacts.InsertOnSubmit(dcContact)
                            End If
                            dcContact.CustomerID = Me._CustomerID
                            dcContact.IsDefault = False
                            dcContact.sApartment = ""
                            ' Changes are submitted before reading dcContact.ID, so a newly
                            ' inserted contact already carries its stored ID when it becomes
                            ' current.
                            lnqDB.SubmitChanges()
                            Me._CurrentCustomerContactID = dcContact.ID
                            Me._Save(True, False)
                            Me.HideListBoxes()
                            Me._GetAllDataByCustomerID()
                        End If

                    Catch ex As Exception
                        ' Any failure while linking shows an error; fields assigned before the
                        ' failure keep their new values.
                        g_ErrorMessage("linking customer", ex.Message, "Attention", False)

                    End Try

                End If

            End If
            frmSC = Nothing
        End If

        ' Runs on every path, including cancelled dialogs, so the controls match whatever state
        ' the panel ended in.
        Me._EnableControls()

    End Sub


    Private Sub btnOrderHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOrderHistory.Click

        ' Listeners receive both the order ID and the customer ID.
        RaiseEvent _Order_History(Me._OrderID, Me._CustomerID)

    End Sub

    ''' <summary>
    ''' Builds a map search URL from the address boxes and opens it. Empty parts are skipped, spaces
    ''' become '+', and parts are joined with ",+".
    ''' </summary>
    Private Sub btnGetMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetMap.Click
        Try

            Dim strStreet As String = ""
            Dim strAddress2 As String = ""
            Dim strArea As String = ""
            Dim strPostCode As String = ""
            Dim strCountry As String = ""
            ' These are the UK defaults; Greece and USA replace the domain, the language suffix
            ' and the country name.
            Dim strStartFull As String = "https://www.google.co.uk/maps/search/"
            Dim strEndFull As String = "/?hl=en"
            Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder

            ' /search
            Select Case g_iPostCodeCountry
                Case enumPostCodeCountry.Greece
                    strCountry = "Ελλαδα"
                    strStartFull = "https://www.google.gr/maps/search/"
                    strEndFull = "/?hl=el"
                Case enumPostCodeCountry.USA
                    strCountry = "USA"
                    strStartFull = "https://www.google.com/maps/search/"
                    strEndFull = "/?hl=en"
                Case Else
                    strCountry = "UK"
            End Select

            strStreet = ""
            strAddress2 = ""
            strArea = ""
            strPostCode = ""

            If Me.txtsHouseNumber.Text.Trim.Length > 0 Then
                strStreet = strStreet & Me.txtsHouseNumber.Text.Trim & " "
            End If
            If Me.txtStreetID.Text.Trim.Length > 0 Then
                ' The street text is not trimmed here, but strStreet is trimmed as a whole on the
                ' next line.
                strStreet = strStreet & Me.txtStreetID.Text
            End If
            strStreet = strStreet.Trim


            If Me.txtAreaID.Text.Trim.Length > 0 Then
                strArea = strArea & Me.txtAreaID.Text.Trim
            End If

            If Me.txtsAddress2.Text.Trim.Length > 0 Then
                strAddress2 = strAddress2 & Me.txtsAddress2.Text.Trim
            End If

            If Me.txtPostCodeID.Text.Trim.Length > 0 Then
                strPostCode = strPostCode & Me.txtPostCodeID.Text.Trim
            End If


            sb.Append(strStartFull)

            If strStreet.Length > 0 Then
                sb.Append(strStreet.Replace(" ", "+") & ",+")
            End If
            If strAddress2.Length > 0 Then
                sb.Append(strAddress2.Replace(" ", "+") & ",+")
            End If
            If strArea.Length > 0 Then
                sb.Append(strArea.Replace(" ", "+") & ",+")
            End If
            If strCountry.Length > 0 Then
                sb.Append(strCountry.Replace(" ", "+") & ",+")
            End If
            If strPostCode.Length > 0 Then
                sb.Append(strPostCode)
            End If
            ' Process.Start with a URL hands it to the shell's default browser; any exception is
            ' shown in the message box below.
            System.Diagnostics.Process.Start(sb.ToString & strEndFull)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Unable to Retrieve Map")
        End Try
    End Sub

    ''' <summary>
    ''' Moves the order to another store through the kitchen web service, then deletes the local
    ''' copy and its dependent rows, but only when the service reports success.
    ''' </summary>
    Private Sub btnMoveOrderToStore_Click(sender As Object, e As EventArgs) Handles btnMoveOrderToStore.Click

        Dim wsSync As KitchenWS.km_server
        Dim strRet As String
        Dim astr_ret() As String = Nothing
        Dim astr_item() As String
        Dim dcOrder As tOrder
        Dim iID As Long
        Dim iStoreNumber As Integer = Nothing

        wsSync = clsSynch._GetWebServer
        Try

            Dim frmS = New frmSelectWebStore(Cursor.Position)
            frmS._Init()

            ' The store list is split on '~' into records of the form "number|name". Records that
            ' do not have exactly two fields are skipped, and so is the current app's own store.
            strRet = wsSync.get_stores(clsSynch._GetVerificationString)
            If strRet.Length > 0 Then
                astr_ret = strRet.Split("~")
                For Each strOneLine As String In astr_ret
                    If strOneLine.Trim.Length > 0 Then
                        astr_item = strOneLine.Split("|")
                        If astr_item.Length = 2 Then
                            Try
                                ' A non-numeric store number is skipped silently by the empty
                                ' inner Catch.
                                iStoreNumber = Integer.Parse(astr_item(0))
                                If iStoreNumber <> g_iCurrentApp_StoreNumber Then
                                    frmS._AddItem(iStoreNumber, astr_item(1), Nothing)
                                End If

                            Catch
                            End Try
                        End If
                    End If
                Next

            End If

            frmS.ShowDialog()
            If frmS._OK Then

                Dim lnqDB As BrabeLioDataContext = New BrabeLioDataContext(g_strConnectionString)
                dcOrder = (From t In lnqDB.tOrders Where t.ID = Me._OrderID Select t).FirstOrDefault
                If Not dcOrder Is Nothing Then
                    ' The order's web-side ID is sent along with the chosen store number.
                    iID = dcOrder.wID.Value
                    strRet = wsSync.move_order_log(iID, frmS._WebStoreNo, clsSynch._GetVerificationString)
                    ' Only the reply "1" counts as success; any other reply leaves the local order
                    ' untouched.
                    If strRet = "1" Then
                        ' Deletions are queued in this order: bundles, food lines, variations and
                        ' toppings of the order's lines, then the lines themselves, money-move
                        ' details, money moves and finally the order. They are committed by the
                        ' single SubmitChanges below.
                        Dim qOLBundle = From t In lnqDB.tOLBundles Where t.tOrderLine.OrderID = Me._OrderID Select t
                        If Not qOLBundle Is Nothing Then
                            lnqDB.tOLBundles.DeleteAllOnSubmit(qOLBundle)
                        End If
                        Dim qOLFoodLine = From t In lnqDB.tOLFoodLines Where t.tOrderLine.OrderID = Me._OrderID Select t
                        If Not qOLFoodLine Is Nothing Then
                            lnqDB.tOLFoodLines.DeleteAllOnSubmit(qOLFoodLine)
                        End If
                        Dim qOLVariation = From t In lnqDB.tOLVariations Where t.tOrderLine.OrderID = Me._OrderID Select t
                        If Not qOLVariation Is Nothing Then
                            lnqDB.tOLVariations.DeleteAllOnSubmit(qOLVariation)
                        End If
                        Dim qOLTopping = From t In lnqDB.tOLToppings Where t.tOrderLine.OrderID = Me._OrderID Select t
                        If Not qOLTopping Is Nothing Then
                            lnqDB.tOLToppings.DeleteAllOnSubmit(qOLTopping)
                        End If
                        Dim qOrderLine = From t In lnqDB.tOrderLines Where t.OrderID = Me._OrderID Select t
                        If Not qOrderLine Is Nothing Then
                            lnqDB.tOrderLines.DeleteAllOnSubmit(qOrderLine)
                        End If
                        Dim qMoneyMoveDetail = From t In lnqDB.tMoneyMoveDetails Where t.tMoneyMove.OrderID = Me._OrderID Select t
                        If Not qMoneyMoveDetail Is Nothing Then
                            lnqDB.tMoneyMoveDetails.DeleteAllOnSubmit(qMoneyMoveDetail)
                        End If
                        Dim qMoneymove = From t In lnqDB.tMoneyMoves Where t.OrderID = Me._OrderID Select t
                        If Not qMoneymove Is Nothing Then
                            lnqDB.tMoneyMoves.DeleteAllOnSubmit(qMoneymove)
                        End If
                        lnqDB.tOrders.DeleteOnSubmit(dcOrder)
                        lnqDB.SubmitChanges()
                        ' The order list is told to reload and reset, and then both this panel and
                        ' the main window's order control drop the order ID.
                        g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.OrderList_Reload, Nothing, Nothing, Nothing, Nothing)
                        g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.OrderList_ResetOneOrder, Nothing, Nothing, Nothing, Nothing)
                        Me._OrderID = Nothing
                        g_MessageProcessor._MainWindow.ucOneOrderControl._OrderID = Nothing
                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("synchronizing", ex.Message, "Attention", False)
        Finally


        End Try

    End Sub

    Private Sub btnMoveContactToStore_Click(sender As Object, e As EventArgs)

    End Sub

#Region "Language"
    ''' <summary>
    ''' Any translation error is swallowed, so the panel keeps its untranslated texts.
    ''' </summary>
    Public Sub _InitLanguage()
        ' Called to process the form with translations
        Try
            g_cLanguage._ProcessForm(Me)
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Fills the floor combo with 11 entries: "Ground", then g_Ordinal for floors 1 to 10.
    ''' </summary>
    Private Sub FillCombo()
        Me.cmbsFloor.Items.Add("Ground")
        For iFloor As Integer = 1 To 10
            Me.cmbsFloor.Items.Add(g_Ordinal(iFloor))
        Next

    End Sub

    ''' <summary>
    ''' Returns False when saving pending changes fails or when loading throws. The save comes
    ''' first, then resetting, loading, filling, enabling and focusing the phone box.
    ''' </summary>
    Public Function _LoadOneOrder(ByVal OrderID As Decimal, ByVal iStatus As Integer) As Boolean
        Dim bRet As Boolean
        Me._ResetStatic()

        Me.HideListBoxes()
        ' Pending changes are saved only for a real order (ID above zero). If that save fails,
        ' loading stops and the previous order stays in the panel.
        If Me._bToSave AndAlso Me._OrderID > 0 Then
            If Not Me._Save(True, False) Then
                Return False
            End If
        End If

        ' Assigned before the Try, so even a failed load leaves _OrderID pointing at the requested
        ' order.
        Me._OrderID = OrderID

        Try

            Me.ResetVariables()
            Me._iStatus = iStatus

            Me.GetAllData()
            Me._FillControls(True)
            Me._EnableControls()
            Me.txtsPhone.Focus()
            bRet = True
        Catch ex As Exception
            bRet = False
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Loads a customer without an order: _OrderID becomes -1 and customer-only mode is set. Unlike
    ''' _LoadOneOrder, pending changes are not saved and no status is assigned. Returns False if
    ''' loading throws.
    ''' </summary>
    Public Function _LoadCustomerOnly(ByVal CustomerID As Decimal) As Boolean
        Dim bRet As Boolean

        Me._ResetStatic()

        Me.HideListBoxes()
        Me._OrderID = -1
        Me._CustomerID = CustomerID
        m_bCustomerOnlyMode = True
        Try
            Me.ResetVariables()

            Me.GetAllData()
            Me._FillControls(True)
            Me._EnableControls()
            bRet = True
        Catch ex As Exception
            bRet = False
        End Try

        Return bRet
    End Function


#End Region



End Class
