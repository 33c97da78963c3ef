Option Compare Text

Imports System.Data.SqlClient
Imports System.Threading

Partial Public Class ucCustomerOrder
    Inherits System.Windows.Forms.UserControl

#Region "Type-ahead lists"

    ''' <summary>
    ''' The suggestion list the running search (m_RunningThread) fills.
    ''' </summary>
    Private m_FillingListBox As ListBox = Nothing

    ''' <summary>
    ''' The text each list's filtered rows were last found for; its first letter is the one the
    ''' buffer was read for.
    ''' </summary>
    Private Shared s_sPhoneRead, s_sFullNameRead, s_sStreetRead, s_sPostCodeRead, s_sAreaRead As String

    ''' <summary>
    ''' The contacts the phone, name and customer street searches read, with the fees of their
    ''' street, area and post code.
    ''' </summary>
    Private Const s_sContactSelect As String =
        " SELECT tCustomerContact.ID, tCustomerContact.CustomerID, tCustomer.Descr CustomerDescr, tCustomerContact.sPhone, " &
        "        tCustomerContact.sName, tCustomerContact.sLastName, tCustomerContact.StreetID, tStreet.Descr StreetDescr, " &
        "        tStreet.Fee, tArea.Fee AreaFee, tPostCode.Fee PostCodeFee " &
        "   FROM tCustomerContact " &
        "  INNER JOIN tCustomer ON tCustomer.ID = tCustomerContact.CustomerID " &
        "   LEFT JOIN tStreet ON tStreet.ID = tCustomerContact.StreetID " &
        "   LEFT JOIN tArea ON tArea.ID = tCustomerContact.AreaID " &
        "   LEFT JOIN tPostCode ON tPostCode.ID = tCustomerContact.PostCodeID " &
        "  WHERE tCustomerContact.isdeleted = 0 AND tCustomer.isdeleted = 0 "

    ''' <summary>
    ''' Every half second: a search that has ended shows what it found, then the next list the
    ''' typing asked for (the m_bStartFilling flags) is searched on its own thread with the text
    ''' now in its box. One search runs at a time.
    ''' </summary>
    Private Sub AutocompleteTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles AutocompleteTimer.Tick
        If m_AutocompleteTimerTickProcessing Then Exit Sub
        m_AutocompleteTimerTickProcessing = True
        Try
            If m_RunningThread IsNot Nothing Then
                If m_RunningThread.IsAlive Then Exit Sub
                m_RunningThread = Nothing
                ShowFoundItems(m_FillingListBox)
            End If

            If m_bStartFillingPhoneListBox Then
                m_bStartFillingPhoneListBox = False
                s_sPhoneFilter = txtsPhone.Text.Trim
                StartFilling(lstsPhone, AddressOf s_FillPhoneListBox)
            ElseIf m_bStartFillingFullNameListBox Then
                m_bStartFillingFullNameListBox = False
                s_sFullNameFilter = txtFullName.Text.Trim
                StartFilling(lstFullName, AddressOf s_FillFullNameListBox)
            ElseIf m_bStartFillingStreetListBox Then
                m_bStartFillingStreetListBox = False
                ' In search mode the street finds the customers living on it, otherwise only the
                ' streets; a change of mode drops the rows read for the other one.
                If s_bStreetSearchCustomer <> chkSearching.Checked Then
                    s_StreetBuffer = Nothing
                    s_bStreetSearchCustomer = chkSearching.Checked
                End If
                s_sStreetFilter = txtStreetID.Text.Trim
                StartFilling(lstStreetID, AddressOf s_FillStreetListBox)
            ElseIf m_bStartFillingPostCodeListBox Then
                m_bStartFillingPostCodeListBox = False
                s_sPostCodeFilter = txtPostCodeID.Text.Trim
                StartFilling(lstPostCodeID, AddressOf s_FillPostCodeListBox)
            ElseIf m_bStartFillingAreaListBox Then
                m_bStartFillingAreaListBox = False
                s_sAreaFilter = txtAreaID.Text.Trim
                StartFilling(lstAreaID, AddressOf s_FillAreaListBox)
            End If
        Finally
            m_AutocompleteTimerTickProcessing = False
        End Try
    End Sub

    Private Sub StartFilling(ByVal lst As ListBox, ByVal fill As ThreadStart)
        m_FillingListBox = lst
        m_RunningThread = New Thread(fill)
        m_RunningThread.IsBackground = True
        m_RunningThread.Start()
    End Sub

    ''' <summary>
    ''' Puts the found items in their list in the order of the filtered list, which the list's
    ''' click reads by index. A street found in search mode names its customer too.
    ''' </summary>
    Private Sub ShowFoundItems(ByVal lst As ListBox)
        lst.BeginUpdate()
        lst.Items.Clear()
        If lst Is lstsPhone AndAlso s_PhoneFiltered IsNot Nothing Then
            For Each oItem As clsPhoneItem In s_PhoneFiltered
                lst.Items.Add(oItem._PhoneNo & "  " & oItem._CustomerDescr)
            Next
        ElseIf lst Is lstFullName AndAlso s_FullNameFiltered IsNot Nothing Then
            For Each oItem As clsFullNameItem In s_FullNameFiltered
                lst.Items.Add(oItem._FullName.Trim & "  " & oItem._PhoneNo)
            Next
        ElseIf lst Is lstStreetID AndAlso s_StreetFiltered IsNot Nothing Then
            For Each oItem As clsStreetItem In s_StreetFiltered
                If oItem._CustomerID > 0 Then
                    lst.Items.Add(oItem._StreetName & "  " & oItem._CustomerDescr)
                Else
                    lst.Items.Add(oItem._StreetName)
                End If
            Next
        ElseIf lst Is lstPostCodeID AndAlso s_PostCodeFiltered IsNot Nothing Then
            For Each oItem As clsPostCodeItem In s_PostCodeFiltered
                lst.Items.Add(oItem._PostCodeDescr)
            Next
        ElseIf lst Is lstAreaID AndAlso s_AreaFiltered IsNot Nothing Then
            For Each oItem As clsAreaItem In s_AreaFiltered
                lst.Items.Add(oItem._AreaDescr)
            Next
        End If
        lst.EndUpdate()
    End Sub

    ''' <summary>
    ''' Narrows one list the way s_FillAreaListBox does: the rows starting with the first character
    ''' are read into lBuffer when that character is typed, when it differs from the first of sRead
    ''' (the text lFiltered was found for) or when the buffer is empty; a recompute (a text that
    ''' does not go on from sRead, or a fresh read) filters the buffer again, a text that goes on
    ''' from sRead only removes items from lFiltered into lToRemove. bAbort stops at once (an item
    ''' was picked).
    ''' </summary>
    Private Shared Sub s_NarrowList(Of T)(ByVal sFilter As String, ByVal bRecompute As Boolean,
                                        ByRef lBuffer As List(Of T), ByRef lFiltered As List(Of T), ByRef lToRemove As List(Of T), ByRef sRead As String,
                                        ByVal fLoad As Func(Of String, List(Of T)), ByVal fMatches As Func(Of T, Boolean),
                                        ByVal bAbort As Func(Of Boolean))
        If lBuffer Is Nothing OrElse lFiltered Is Nothing Then
            lBuffer = New List(Of T)
            lFiltered = New List(Of T)
            lToRemove = New List(Of T)
        End If
        If sFilter.Length = 0 Then
            lFiltered.Clear()
            sRead = ""
            Exit Sub
        End If

        If sFilter.Length = 1 OrElse lBuffer.Count = 0 OrElse sFilter.Substring(0, 1) <> Strings.Left(sRead, 1) Then
            lBuffer = fLoad(sFilter.Substring(0, 1) & "%")
            bRecompute = True
        End If

        If bRecompute OrElse Not sFilter.StartsWith(sRead, StringComparison.OrdinalIgnoreCase) Then
            lFiltered.Clear()
            lToRemove.Clear()
            For Each oItem As T In lBuffer
                If bAbort() Then Exit For
                If fMatches(oItem) Then lFiltered.Add(oItem)
            Next
        Else
            Dim i As Integer = 0
            Do While i < lFiltered.Count AndAlso Not bAbort()
                If fMatches(lFiltered(i)) Then
                    i += 1
                Else
                    lToRemove.Add(lFiltered(i))
                    lFiltered.RemoveAt(i)
                End If
            Loop
        End If
        sRead = sFilter
    End Sub

    ''' <summary>
    ''' The rows of the SELECT, with @Filter as its one parameter.
    ''' </summary>
    Private Shared Function s_GetRows(ByVal sSQL As String, ByVal sFilter As String) As DataTable
        Dim dt As New DataTable
        Using conn As New SqlConnection(g_strConnectionString), da As New SqlDataAdapter(sSQL, conn)
            da.SelectCommand.Parameters.AddWithValue("@Filter", sFilter)
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' The contacts whose phone starts with s_sPhoneFilter.
    ''' </summary>
    Public Shared Sub s_FillPhoneListBox()
        Try
            s_PhoneFinished = False
            Dim sFilter As String = s_sPhoneFilter
            s_NarrowList(sFilter, s_bPhoneRecompute, s_PhoneBuffer, s_PhoneFiltered, s_PhoneToRemove, s_sPhoneRead,
                         Function(sLike As String)
                             Dim l As New List(Of clsPhoneItem)
                             For Each oRow As DataRow In s_GetRows(s_sContactSelect & " AND tCustomerContact.sPhone LIKE @Filter ORDER BY tCustomerContact.sPhone ", sLike).Rows
                                 l.Add(New clsPhoneItem(g_GetFieldText(oRow("sPhone"), ""), 0, g_GetFieldDecimal(oRow("CustomerID")), g_GetFieldDecimal(oRow("ID")),
                                                        g_GetFieldText(oRow("CustomerDescr"), ""), g_GetFieldDecimal(oRow("Fee")), g_GetFieldDecimal(oRow("AreaFee")), g_GetFieldDecimal(oRow("PostCodeFee"))))
                             Next
                             Return l
                         End Function,
                         Function(o As clsPhoneItem) o._PhoneNo.StartsWith(sFilter, StringComparison.OrdinalIgnoreCase),
                         Function() s_PhoneAbord)
        Catch ex As Exception
        Finally
            s_PhoneFinished = True
            s_PhoneAbord = False
        End Try
    End Sub

    ''' <summary>
    ''' The contacts whose full name ("first last") or last name starts with s_sFullNameFilter.
    ''' </summary>
    Public Shared Sub s_FillFullNameListBox()
        Try
            s_FullNameFinished = False
            Dim sFilter As String = s_sFullNameFilter
            s_NarrowList(sFilter, s_bFullNameRecompute, s_FullNameBuffer, s_FullNameFiltered, s_FullNameToRemove, s_sFullNameRead,
                         Function(sLike As String)
                             Dim l As New List(Of clsFullNameItem)
                             For Each oRow As DataRow In s_GetRows(s_sContactSelect & " AND (tCustomerContact.sName LIKE @Filter OR tCustomerContact.sLastName LIKE @Filter) ORDER BY tCustomerContact.sName, tCustomerContact.sLastName ", sLike).Rows
                                 Dim oItem As New clsFullNameItem(g_GetFieldText(oRow("sName"), ""), g_GetFieldText(oRow("sLastName"), ""), g_GetFieldDecimal(oRow("CustomerID")), g_GetFieldDecimal(oRow("ID")),
                                                                  g_GetFieldText(oRow("CustomerDescr"), ""), 0, g_GetFieldDecimal(oRow("Fee")), g_GetFieldDecimal(oRow("AreaFee")), g_GetFieldDecimal(oRow("PostCodeFee")))
                                 oItem._PhoneNo = g_GetFieldText(oRow("sPhone"), "")
                                 l.Add(oItem)
                             Next
                             Return l
                         End Function,
                         Function(o As clsFullNameItem) o._FullName.Trim.StartsWith(sFilter, StringComparison.OrdinalIgnoreCase) OrElse
                                                         o._LastName.StartsWith(sFilter, StringComparison.OrdinalIgnoreCase),
                         Function() s_FullNameAbord)
        Catch ex As Exception
        Finally
            s_FullNameFinished = True
            s_FullNameAbord = False
        End Try
    End Sub

    ''' <summary>
    ''' The streets starting with s_sStreetFilter; in search mode (s_bStreetSearchCustomer) the
    ''' customers' addresses on those streets.
    ''' </summary>
    Public Shared Sub s_FillStreetListBox()
        Try
            s_StreetFinished = False
            Dim sFilter As String = s_sStreetFilter
            Dim bSearchCustomer As Boolean = s_bStreetSearchCustomer
            s_NarrowList(sFilter, s_bStreetRecompute, s_StreetBuffer, s_StreetFiltered, s_StreetToRemove, s_sStreetRead,
                         Function(sLike As String)
                             Dim l As New List(Of clsStreetItem)
                             If bSearchCustomer Then
                                 For Each oRow As DataRow In s_GetRows(s_sContactSelect & " AND tStreet.Descr LIKE @Filter ORDER BY tStreet.Descr, tCustomer.Descr ", sLike).Rows
                                     l.Add(New clsStreetItem(g_GetFieldText(oRow("StreetDescr"), ""), 0, g_GetFieldDecimal(oRow("StreetID")), g_GetFieldDecimal(oRow("Fee")),
                                                             g_GetFieldText(oRow("CustomerDescr"), ""), g_GetFieldDecimal(oRow("CustomerID")), g_GetFieldDecimal(oRow("ID")),
                                                             g_GetFieldDecimal(oRow("AreaFee")), g_GetFieldDecimal(oRow("PostCodeFee"))))
                                 Next
                             Else
                                 For Each oRow As DataRow In s_GetRows(" SELECT ID, Descr, Fee FROM tStreet WHERE IsDeleted = 0 AND Descr LIKE @Filter ORDER BY Descr ", sLike).Rows
                                     l.Add(New clsStreetItem(g_GetFieldText(oRow("Descr"), ""), 0, g_GetFieldDecimal(oRow("ID")), g_GetFieldDecimal(oRow("Fee")), "", 0, 0, 0, 0))
                                 Next
                             End If
                             Return l
                         End Function,
                         Function(o As clsStreetItem) o._StreetName.StartsWith(sFilter, StringComparison.OrdinalIgnoreCase),
                         Function() s_StreetAbord)
        Catch ex As Exception
        Finally
            s_StreetFinished = True
            s_StreetAbord = False
        End Try
    End Sub

    ''' <summary>
    ''' The post codes starting with s_sPostCodeFilter, spaces left out on both sides (the box
    ''' reformats the code while it is typed).
    ''' </summary>
    Public Shared Sub s_FillPostCodeListBox()
        Try
            s_PostCodeFinished = False
            Dim sFilter As String = s_sPostCodeFilter.Replace(" ", "")
            s_NarrowList(sFilter, s_bPostCodeRecompute, s_PostCodeBuffer, s_PostCodeFiltered, s_PostCodeToRemove, s_sPostCodeRead,
                         Function(sLike As String)
                             Dim l As New List(Of clsPostCodeItem)
                             For Each oRow As DataRow In s_GetRows(" SELECT ID, Descr, Fee, dMinOrderTotal FROM tPostCode WHERE IsDeleted = 0 AND Descr LIKE @Filter ORDER BY Descr ", sLike).Rows
                                 l.Add(New clsPostCodeItem(g_GetFieldDecimal(oRow("ID")), g_GetFieldText(oRow("Descr"), ""), 0, g_GetFieldDecimal(oRow("Fee")), g_GetFieldDecimal(oRow("dMinOrderTotal"))))
                             Next
                             Return l
                         End Function,
                         Function(o As clsPostCodeItem) o._PostCodeDescr.Replace(" ", "").StartsWith(sFilter, StringComparison.OrdinalIgnoreCase),
                         Function() s_PostCodeAbord)
        Catch ex As Exception
        Finally
            s_PostCodeFinished = True
            s_PostCodeAbord = False
        End Try
    End Sub

#End Region

#Region "Buttons"

    ''' <summary>
    ''' Takes the customer off the order: the order keeps no contact, the delivery fee of the old
    ''' address goes, and the empty boxes search again for the next customer typed.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        HideListBoxes()
        _ResetStatic()
        If _OrderID > 0 Then
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim Order As tOrder = (From t In db.tOrders Where t.ID = _OrderID Select t).FirstOrDefault
            If Order IsNot Nothing Then
                Order.CustomerContactID = Nothing
                db.SubmitChanges()
            End If
        End If
        ResetVariables()
        _CustomerID = 0
        ' The fee line goes before the order is read again, which would read its fee back.
        UpdateDeliveryFee()
        GetAllData()
        _FillControls(True)
        If _OrderID > 0 Then
            g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_RefreshRecomputeTotal, Nothing, Nothing, Nothing, Nothing)
        End If
        RaiseEvent _Value_Changed("CustomerContactID", 0)
        _EnableControls()
        If Not m_bCustomerOnlyMode Then txtsPhone.Focus()
    End Sub

    ''' <summary>
    ''' The customer's e-mail, password, standing discount, reward points and gift cards
    ''' (frmCustomerDetails); an order type that needs the e-mail asks for it there. The customer
    ''' is read again afterwards.
    ''' </summary>
    Private Sub btnCustomerDetail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCustomerDetail.Click
        If _CustomerID <= 0 Then Exit Sub
        HideListBoxes()
        Dim frm As New frmCustomerDetails(_CustomerID)
        Dim odt As clsOrderTypeItem = g_OrderType_Array._GetOrderType(_OrderTypeID)
        frm._bForceGetEmail = odt IsNot Nothing AndAlso Not m_bCustomerOnlyMode AndAlso odt._IsFieldMandatory(enumCustomerField.Email)
        frm.ShowDialog()
        _GetAllDataByCustomerID()
        _FillControls(False)
        _EnableControls()
    End Sub

    ''' <summary>
    ''' Sets the order's delivery fee by hand from the fee list (frmSelectDeliveryFee), the current
    ''' fee marked; the pick is sent on as CurrentOrder_SetDeliveryFee.
    ''' </summary>
    Private Sub btnDeliveryFees_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeliveryFees.Click
        HideListBoxes()
        Dim frm As New frmSelectDeliveryFee(clsMessageProcessor.enumType.CurrentOrder_SetDeliveryFee, Cursor.Position)
        frm._ExtraFee = m_DeliveryFee
        frm.ShowDialog()
        _EnableControls()
    End Sub

    ''' <summary>
    ''' Changes the type of the order shown (the phone order types, as for a new order); the
    ''' delivery fee line follows the new destination and the totals are computed again.
    ''' </summary>
    Private Sub btnOrderStatus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOrderStatus.Click
        If _OrderID <= 0 OrElse m_bCustomerOnlyMode Then Exit Sub
        HideListBoxes()
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim frm As New frmSelectOrderType(Cursor.Position, _OrderTypeID)
        frm._Init()
        For Each oOrderType As tOrderType In From t In db.tOrderTypes Where (Not t.IsDeleted) AndAlso t.ID <> g_OrderTypeID_WebDelivery AndAlso t.ID <> g_OrderTypeID_WebPickup Select t
            frm._AddItem(oOrderType.ID, oOrderType.Descr, oOrderType.iOrderDestination, oOrderType.bPreselectGeneralCustomer, Nothing)
        Next
        frm.ShowDialog()
        If frm._OK AndAlso frm._OrderTypeID > 0 AndAlso frm._OrderTypeID <> _OrderTypeID Then
            Dim Order As tOrder = (From t In db.tOrders Where t.ID = _OrderID Select t).FirstOrDefault
            If Order Is Nothing Then Exit Sub
            Order.OrderTypeID = frm._OrderTypeID
            db.SubmitChanges()
            _OrderTypeID = frm._OrderTypeID
            _OrderTypeDescription = frm._OrderTypeDescr
            _OrderDestination = frm._OrderDestination
            If frm._OrderDestination = enumOrderDestination.Delivery AndAlso m_DeliveryFee = 0 Then
                Select Case g_eLinkDeliveryFeeTo
                    Case enumLinkDeliveryFeeType.ToStreet
                        _DeliveryFee = _StreetFee
                    Case enumLinkDeliveryFeeType.ToPostCode
                        _DeliveryFee = _PostCodeFee
                    Case enumLinkDeliveryFeeType.ToArea
                        _DeliveryFee = _AreaFee
                End Select
            End If
            UpdateDeliveryFee()
            g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_RefreshRecomputeTotal, Nothing, Nothing, Nothing, Nothing)
            g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.OrderList_Reload, Nothing, Nothing, Nothing, Nothing)
        End If
        _EnableControls()
    End Sub

    ''' <summary>
    ''' Search mode on: typing looks the customer up; off: the boxes are the customer's details.
    ''' </summary>
    Private Sub chkSearching_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSearching.CheckedChanged
        If Not chkSearching.Checked Then HideListBoxes()
        _EnableControls()
    End Sub

#End Region

End Class
