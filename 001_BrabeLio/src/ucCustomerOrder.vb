' Customer entry panel for an order: phone, name, street and address boxes, with suggestion lists
' that open under the phone and street boxes as the user types. KeyUp handlers compare the new
' text length with the last seen text, clear a list when text shrinks, and set a start-filling
' flag; the AutocompleteTimer started in Load runs every 500 ms. Validated handlers mark _bToSave,
' reset the last-seen text, raise _Value_Changed when a value differs from the selected contact
' row, and copy it into that row. Order properties forward to ucOneOrderControl on the main window
' and fall back to defaults on failure. Option Compare Text makes every = and <> string test here
' case-insensitive.
Option Compare Text

Imports System.Threading

Partial Public Class ucCustomerOrder
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents lblsCommentsOrder As System.Windows.Forms.Label
    Friend WithEvents txtsCommentsOrder As System.Windows.Forms.TextBox
    Friend WithEvents btnOrderHistory As System.Windows.Forms.Button
    Friend WithEvents btnGetMap As System.Windows.Forms.Button
    Friend WithEvents lblsApartment As System.Windows.Forms.Label
    Friend WithEvents txtsApartment As System.Windows.Forms.TextBox
    Friend WithEvents btnMoveOrderToStore As System.Windows.Forms.Button

    Public Event _Value_Changed As _ValueChanged
    Public Event _Order_History As _OrderHistory

#Region "Public property"
    Public Property _CustomerID As Decimal = 0
    Public Property _Descr As String = ""
    Public Property _CurrentCustomerContactID As Decimal = 0
    Public Property _AreaID As Decimal = 0
    Public Property _AreaDescr As String = ""
    Public Property _AreaFee As Decimal = 0
    Public Property _AreadMinOrderTotal As Decimal = 0
    Public Property _PostCodeID As Decimal = 0
    Public Property _PostCodeDescr As String = ""
    Public Property _PostCodeFee As Decimal = 0
    Public Property _StreetFee As Decimal = 0
    Public Property _PostCodedMinOrderTotal As Decimal = 0
    Public Property _StreetID As Decimal = 0
    Public Property _StreetDescr As String = ""

    Public Property _bToSave As Boolean = False
    Public Property _OrderDetailDeliveryFeeID As Decimal = 0

    Public Property _OrderNo As Decimal = 0
    Public Property _sEmail As String = ""
    Public Property _OrderCount As Integer = 0
    Public Property _CustomerDiscountID As Decimal = 0
    Public Property _OrderTypeItem As clsOrderTypeItem = Nothing

    Private m_DeliveryFee As Decimal = 0
    ''' <summary>
    ''' Setting the fee also relabels btnDeliveryFees with the localized caption plus "=" and the
    ''' amount in "###0.00", e.g. 3.5 gives "=3.50" and 1234.5 gives "=1234.50" with no group
    ''' separator; the caption is left alone while g_cLanguage is Nothing.
    ''' </summary>
    Public Property _DeliveryFee As Decimal
        Get
            _DeliveryFee = m_DeliveryFee
        End Get
        Set(value As Decimal)
            m_DeliveryFee = value
            If g_cLanguage IsNot Nothing Then
                btnDeliveryFees.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Delivery Fee") & "=" & m_DeliveryFee.ToString("###0.00")
            End If
        End Set
    End Property

#Region "_Text property"
    ''' <summary>
    ''' Builds a multi-line summary of the entered contact, one labelled line per field, and returns
    ''' an empty string when g_cLanguage is Nothing.
    ''' </summary>
    Public ReadOnly Property _Text As String
        Get
            Dim sText As String = ""
            If g_cLanguage IsNot Nothing Then
                sText &= g_GetStringWithLineFeed(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "phone") & ": ", txtsPhone.Text)
                sText &= g_GetStringWithLineFeed(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "name") & ": ", txtFullName.Text)
                ' The address 1 line joins house number and street, e.g. "12" and "Main St" give
                ' "...1: 12 Main St"; with no house number the street alone is used, and with
                ' neither no address 1 line is written.
                If txtsHouseNumber.Text.Trim.Length > 0 Then
                    sText &= g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "address") & "1: " & txtsHouseNumber.Text.Trim & " " & txtStreetID.Text & vbCrLf
                Else
                    If txtStreetID.Text.Trim.Length > 0 Then
                        sText &= g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "address") & "1: " & txtStreetID.Text & vbCrLf
                    End If
                End If
                sText &= g_GetStringWithLineFeed(g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "address") & "2: ", txtsAddress2.Text)
                sText &= g_GetStringWithLineFeed(g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "area") & ": ", txtAreaID.Text)
                sText &= g_GetStringWithLineFeed(g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "postcode") & ": ", txtPostCodeID.Text)
                sText &= g_GetStringWithLineFeed(g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "bell") & ": ", txtsBell.Text)
                sText &= g_GetStringWithLineFeed(g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "comments") & ": ", txtsComments.Text)
            End If
            Return sText
        End Get
    End Property
#End Region '_Text property

    ''' <summary>
    ''' The getter reads from ucOneOrderControl only while the main window's ucCustomerOrderControl
    ''' has an _OrderID above 0; otherwise, or if any step throws, it returns TakeAway.
    ''' </summary>
    Public Property _OrderDestination As mainModule.enumOrderDestination
        Get
            Try
                If g_MessageProcessor IsNot Nothing AndAlso g_MessageProcessor._MainWindow IsNot Nothing AndAlso
                    g_MessageProcessor._MainWindow.ucCustomerOrderControl IsNot Nothing Then
                    If g_MessageProcessor._MainWindow.ucCustomerOrderControl._OrderID > 0 Then
                        ' Assigning to the property name sets the return value, and Exit Property
                        ' returns it without falling through to the TakeAway default.
                        _OrderDestination = g_MessageProcessor._MainWindow.ucOneOrderControl._OrderDestination

                        Exit Property
                    End If
                End If

                _OrderDestination = enumOrderDestination.TakeAway
            Catch ex As Exception
                _OrderDestination = enumOrderDestination.TakeAway
            End Try
        End Get
        Set(value As enumOrderDestination)
            ' The setter writes straight through without the _OrderID check; if the main window or
            ' order control is Nothing the exception is swallowed and nothing changes.
            Try
                g_MessageProcessor._MainWindow.ucOneOrderControl._OrderDestination = value
            Catch ex As Exception
                Dim i As Integer = 0
            End Try
        End Set
    End Property

    Public Property _OrderTypeDescription As String
        Get
            Try
                If g_MessageProcessor IsNot Nothing AndAlso g_MessageProcessor._MainWindow IsNot Nothing AndAlso
                    g_MessageProcessor._MainWindow.ucCustomerOrderControl IsNot Nothing Then
                    If g_MessageProcessor._MainWindow.ucCustomerOrderControl._OrderID > 0 Then
                        Return g_MessageProcessor._MainWindow.ucOneOrderControl._OrderTypeDescription
                    End If
                End If

                Return ""
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(value As String)
            Try
                g_MessageProcessor._MainWindow.ucOneOrderControl._OrderTypeDescription = value
            Catch ex As Exception
                Dim i As Integer = 0
            End Try
        End Set
    End Property

    Public Property _OrderTypeID As Decimal
        Get
            Try
                If g_MessageProcessor IsNot Nothing AndAlso g_MessageProcessor._MainWindow IsNot Nothing AndAlso
                    g_MessageProcessor._MainWindow.ucCustomerOrderControl IsNot Nothing Then
                    If g_MessageProcessor._MainWindow.ucCustomerOrderControl._OrderID > 0 Then
                        Return g_MessageProcessor._MainWindow.ucOneOrderControl._OrderTypeID
                    End If
                End If

                ' Return Nothing from a Decimal property yields 0, so callers see 0 when no order
                ' is open.
                Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(value As Decimal)
            ' If the write to ucOneOrderControl throws, the _OrderTypeItem lookup after it is
            ' skipped and the item keeps its previous value.
            Try
                g_MessageProcessor._MainWindow.ucOneOrderControl._OrderTypeID = value
                ' The lookup uses the value just assigned, whether or not an order with _OrderID
                ' above 0 is open.
                _OrderTypeItem = g_OrderType_Array._GetOrderType(value)
            Catch ex As Exception
                Dim i As Integer = 0
            End Try
        End Set
    End Property

    Public Property _TableID As Decimal
        Get
            Try
                If g_MessageProcessor IsNot Nothing AndAlso g_MessageProcessor._MainWindow IsNot Nothing AndAlso
                    g_MessageProcessor._MainWindow.ucCustomerOrderControl IsNot Nothing Then
                    If g_MessageProcessor._MainWindow.ucCustomerOrderControl._OrderID > 0 Then
                        Return g_MessageProcessor._MainWindow.ucOneOrderControl._TableID
                    End If
                End If

                ' As with _OrderTypeID, Nothing converts to a table ID of 0.
                Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(value As Decimal)
            Try
                g_MessageProcessor._MainWindow.ucOneOrderControl._TableID = value
            Catch ex As Exception
                Dim i As Integer = 0
            End Try
        End Set
    End Property

    Public Property _TableDescr As String
        Get
            Try
                If g_MessageProcessor IsNot Nothing AndAlso g_MessageProcessor._MainWindow IsNot Nothing AndAlso
                    g_MessageProcessor._MainWindow.ucCustomerOrderControl IsNot Nothing Then
                    If g_MessageProcessor._MainWindow.ucCustomerOrderControl._OrderID > 0 Then
                        Return g_MessageProcessor._MainWindow.ucOneOrderControl._TableDescr
                    End If
                End If

                Return ""
            Catch ex As Exception
                Return ""
            End Try
        End Get
        Set(value As String)
            Try
                g_MessageProcessor._MainWindow.ucOneOrderControl._TableDescr = value
            Catch ex As Exception
                Dim i As Integer = 0
            End Try
        End Set
    End Property
#End Region '#Region "Public property"

#Region "Private properties"
    Private m_bchkSearchingChecked As Boolean = False
    Private m_Data As New clsData

    ''' <summary>
    ''' Last street text seen by KeyUp; its length against the new text tells typing from deleting,
    ''' and Validated empties it so the next keystroke counts as a fresh search.
    ''' </summary>
    Private m_PrevStreetNameText As String = ""

#Region "m_RunningThread"
    Private m_RunningThread As Thread = Nothing
#End Region '#Region "m_RunningThread"

    ''' <summary>
    ''' The phone, area and full-name counterparts of m_PrevStreetNameText.
    ''' </summary>
    Private m_PrevPostcodeText As String = ""
    Private m_PrevPhoneText As String = ""
    Private m_PrevAreaText As String = ""
    Private m_PrevFullNameText As String = ""

#Region "Start filling the list box variables"
    Private m_bCustomerOnlyMode As Boolean = False
#End Region '#Region "Start filling the list box variables"


    ''' <summary>
    ''' Set by KeyUp handlers to request that the matching suggestion list be filled.
    ''' </summary>
    Private m_bStartFillingPostCodeListBox As Boolean = False
    Private m_bStartFillingPhoneListBox As Boolean = False
    Private m_bStartFillingAreaListBox As Boolean = False
    Private m_bStartFillingFullNameListBox As Boolean = False
    ''' <summary>
    ''' Evaluated once at construction from the full type name; every language lookup in this
    ''' control passes it as the form ID.
    ''' </summary>
    Private m_LanguageFormID As Decimal = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)

#Region "Current selected customer data"
    ''' <summary>
    ''' Contact row loaded for the current customer; Validated handlers compare against it and write
    ''' edits back so the same value is not reported twice.
    ''' </summary>
    Private m_SelectedCustomerContactDataRow As DataRow = Nothing
#End Region '#Region "Current selected customer data"


#Region "AutocompleteTimer"
    Private m_AutocompleteTimerTickProcessing As Boolean = False

#End Region '#Region "AutocompleteTimer"

#End Region '#Region "Private properties"

    Public Property _OrderMode As Boolean = False

    ''' <summary>
    ''' Defaults used until Load replaces them from the OrderTypeCustom01 to 03 DB parameters.
    ''' </summary>
    Private m_sOrderTypeCustom01 As String = "Custom 1"
    Private m_sOrderTypeCustom02 As String = "Custom 2"
    Private m_sOrderTypeCustom03 As String = "Custom 3"
    ''' <summary>
    ''' Keeps the three DB parameter reads to the first non-design Load, since Load can run again
    ''' when the control is re-shown.
    ''' </summary>
    Private m_bOrderTypeCustomDescr_Loaded As Boolean = False

    Public Sub New()
        ' This call is required by the designer.
        Dim sText As String = ""
        InitializeComponent()
        ' FillCombo runs after InitializeComponent because it needs the designer-created controls.
        FillCombo()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ucCustomerOrder_Load(sender As Object, e As EventArgs) Handles Me.Load
        pnlMain.Left = 0
        pnlMain.Top = 0
        VScrollBar1.Top = 0
        ' Scroll range is first sized to the panel; Resize recomputes it once real dimensions are
        ' known.
        VScrollBar1.Maximum = pnlMain.Height
        lstStreetID.Height = 207

        lstPostCodeID.Height = 148
        lstsPhone.Height = 148
        lstAreaID.Height = 148
        lstFullName.Height = 148

        If Not DesignMode Then
            AutocompleteTimer.Interval = 500
            AutocompleteTimer.Start()
            ' The anti-autocomplete timer gets its interval here but is not started.
            AntiAutocompleteTimer.Interval = 500
            chkSearching.Enabled = False

            btnCustomerDetail.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 18, "Customer Detail")
        End If

        If Not DesignMode AndAlso Not m_bOrderTypeCustomDescr_Loaded Then
            g_DBParameter.GetDBParameter("OrderTypeCustom01", m_sOrderTypeCustom01, "Custom 1", False, False)
            g_DBParameter.GetDBParameter("OrderTypeCustom02", m_sOrderTypeCustom02, "Custom 2", False, False)
            g_DBParameter.GetDBParameter("OrderTypeCustom03", m_sOrderTypeCustom03, "Custom 3", False, False)

            m_bOrderTypeCustomDescr_Loaded = True
        End If
    End Sub

    Private Sub ucCustomerOrder_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        pnlMain.Left = 0
        pnlMain.Top = 0
        ' The panel leaves room for the scrollbar and is taller than the control by
        ' txtsName.Bottom, e.g. Height 400 and txtsName.Bottom 120 give a 520 panel, LargeChange
        ' 400 and Maximum 520.
        pnlMain.Width = Me.Width - VScrollBar1.Width + 1
        pnlMain.Height = Me.Height + txtsName.Bottom
        VScrollBar1.Left = Me.Width - VScrollBar1.Width - 2
        VScrollBar1.Height = Me.Height
        ' With those numbers the highest reachable scroll value is Maximum - LargeChange + 1 =
        ' 121, so the panel can move up to Top -121.
        If pnlMain.Height > Me.Height Then
            VScrollBar1.LargeChange = Me.Height
        Else
            VScrollBar1.LargeChange = pnlMain.Height
        End If
        VScrollBar1.Maximum = pnlMain.Height
        _EnableControls()
    End Sub

    Private Sub VScrollBar1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles VScrollBar1.ValueChanged
        Dim iTesta As Integer = 9
        ' Scrolling moves the panel up by the scroll value, e.g. Value 50 puts its Top at -50.
        pnlMain.Top = VScrollBar1.Value * (-1)
    End Sub

#Region "_HideListBoxes"
    ''' <summary>
    ''' Clicking any entry box closes open suggestion lists so they don't cover the box being
    ''' edited.
    ''' </summary>
    Private Sub topTwoControls_Click(sender As System.Object, e As System.EventArgs) Handles txtsPhone.Click, txtsHouseNumber.Click, txtFullName.Click, txtStreetID.Click
        HideListBoxes()
    End Sub

    Private Sub txtsName_Click(sender As System.Object, e As System.EventArgs) Handles txtsName.Click, txtsLastName.Click
        HideListBoxes()
    End Sub

    Private Sub txtsAddress2_Click(sender As System.Object, e As System.EventArgs) Handles txtsAddress2.Click, txtsApartment.Click
        HideListBoxes()
    End Sub

    Private Sub cmbsFloor_Click(sender As System.Object, e As System.EventArgs) Handles cmbsFloor.Click
        HideListBoxes()
        ' Selecting the whole text lets the next keystroke replace the floor value.
        cmbsFloor.Select(0, cmbsFloor.Text.Length)
    End Sub

    Private Sub txtsComments_Click(sender As System.Object, e As System.EventArgs) Handles txtsComments.Click
        HideListBoxes()
    End Sub

    Private Sub txtsBell_Click(sender As System.Object, e As System.EventArgs) Handles txtsBell.Click
        HideListBoxes()
        txtsBell.Select(0, txtsBell.Text.Length)
    End Sub
#End Region '#Region "_HideListBoxes"

#Region "txtsPhone_KeyUp"
    Private Sub txtsPhone_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtsPhone.KeyUp
        ' An empty last-seen text means a new search, so the abort flag set by a list click is
        ' cleared.
        If m_PrevPhoneText.Length = 0 Then
            s_PhoneAbord = False
        End If

        ' Suggestions run only while no contact is chosen and searching is checked; the last-seen
        ' text is updated only inside this block.
        If _CurrentCustomerContactID = 0 AndAlso chkSearching.Checked Then
            If txtsPhone.Text.Trim.Length > 0 Then
                ' Equal lengths, e.g. an arrow key or a same-length edit, do nothing; "123" to
                ' "12" sets recompute and empties the list, "12" to "123" keeps it and just
                ' requests filling.
                If m_PrevPhoneText.Length <> txtsPhone.Text.Length Then
                    s_bPhoneRecompute = False
                    If m_PrevPhoneText.Length > txtsPhone.Text.Length Then
                        s_bPhoneRecompute = True
                    End If
                    If Not m_bLstsPhoneVisible Then
                        m_bLstsPhoneVisible = True
                        lstsPhone.Visible = True
                        ' The list opens just under the phone group box the first time it is
                        ' shown.
                        lstsPhone.Top = grbsPhone.Bottom + 1
                    End If
                    If s_bPhoneRecompute Then
                        lstsPhone.Items.Clear()
                    End If
                    m_bStartFillingPhoneListBox = True
                End If
            Else
                ' Blank phone text hides and empties the list.
                lstsPhone.Items.Clear()
                lstsPhone.Visible = False
                m_bLstsPhoneVisible = False
            End If
            m_PrevPhoneText = txtsPhone.Text
        End If
    End Sub
#End Region '#Region "txtsPhone_KeyUp"

#Region "txtsPhone_Validated"
    Private Sub txtsPhone_Validated(sender As Object, e As System.EventArgs) Handles txtsPhone.Validated
        _bToSave = True
        m_PrevPhoneText = ""

        ' More than five characters with no customer chosen, e.g. "555123", turns off searching so
        ' a new number is not looked up again.
        If txtsPhone.Text.Trim.Length > 5 AndAlso _CustomerID = 0 AndAlso chkSearching.Checked Then
            chkSearching.Checked = False
        End If
        If m_SelectedCustomerContactDataRow IsNot Nothing Then
            ' With Option Compare Text this test ignores case; writing the new value into the row
            ' means a second Validated with the same text raises nothing.
            If g_GetFieldText(m_SelectedCustomerContactDataRow("sPhone"), "") <> txtsPhone.Text Then
                RaiseEvent _Value_Changed("sPhone", txtsPhone.Text)

                m_SelectedCustomerContactDataRow("sPhone") = txtsPhone.Text
            End If
        Else
            ' Without a selected contact row every validation reports the phone as changed.
            RaiseEvent _Value_Changed("sPhone", txtsPhone.Text)
        End If
        _EnableControls()
    End Sub
#End Region '#Region "txtsPhone_Validated"

#Region "lstsPhone_Click"
    Private Sub lstsPhone_Click(sender As Object, e As System.EventArgs) Handles lstsPhone.Click
        Dim oPhoneItem As clsPhoneItem
        ' Marks the phone search as aborted; KeyUp clears this only once the phone box was
        ' emptied.
        s_PhoneAbord = True
        If lstsPhone.SelectedIndex >= 0 Then
            ' The list index is used directly on s_PhoneFiltered, so the list items must stay in
            ' the same order as that collection.
            oPhoneItem = s_PhoneFiltered(lstsPhone.SelectedIndex)
            _CustomerID = oPhoneItem._CustomerID
            _CurrentCustomerContactID = oPhoneItem._CustomerContactID

            ' The fee follows g_eLinkDeliveryFeeTo; any other setting leaves it at 0.
            _DeliveryFee = 0
            Select Case g_eLinkDeliveryFeeTo
                Case mainModule.enumLinkDeliveryFeeType.ToStreet
                    _DeliveryFee = s_PhoneFiltered(lstsPhone.SelectedIndex)._Fee
                Case mainModule.enumLinkDeliveryFeeType.ToPostCode
                    _DeliveryFee = s_PhoneFiltered(lstsPhone.SelectedIndex)._PostCodeFee
                Case mainModule.enumLinkDeliveryFeeType.ToArea
                    _DeliveryFee = s_PhoneFiltered(lstsPhone.SelectedIndex)._AreaFee
            End Select

            ' Customer data is loaded and pushed into the controls before the discount, so the
            ' discount sees the loaded _CustomerDiscountID.
            _GetAllDataByCustomerID()
            _FillControls(True)

            If _CustomerDiscountID > 0 Then
                _ApplyDiscount()
            End If

            ' The clicked number is written back after _FillControls so the box shows the chosen
            ' phone rather than whatever the fill put there.
            txtsPhone.Text = oPhoneItem._PhoneNo


            UpdateDeliveryFee()

            ' Totals are recomputed after the fee update and before saving, so the saved order
            ' carries the new fee.
            g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_RefreshRecomputeTotal, Nothing, Nothing, Nothing, Nothing)

            _Save(True, False)


        End If

        ' Runs even when no item was selected, so a click on empty list space still marks the
        ' phone for saving and raises the event.
        _bToSave = True
        RaiseEvent _Value_Changed("sPhone", txtsPhone.Text)

        ' In customer-only mode focus stays where it is instead of jumping to the name box.
        If Not m_bCustomerOnlyMode Then
            txtFullName.Focus()
        End If
        HideListBoxes()
        _EnableControls()

    End Sub
#End Region '#Region "lstsPhone_Click"

#Region "txtStreetID_KeyUp"
    Private Sub txtStreetID_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtStreetID.KeyUp
        If m_PrevStreetNameText.Length = 0 Then
            s_StreetAbord = False
        End If

        If txtStreetID.Text.Trim.Length > 0 Then
            If m_PrevStreetNameText.Length <> txtStreetID.Text.Length Then
                ' The first letter is uppercased, e.g. "m" becomes "M", with the caret put back
                ' after it.
                If txtStreetID.Text.Trim.Length = 1 Then
                    txtStreetID.Text = txtStreetID.Text.ToUpper
                    txtStreetID.SelectionStart = 1
                    txtStreetID.SelectionLength = 0
                End If

                s_bStreetRecompute = False
                ' Recompute on deletion or on the first character, e.g. "" to "M", so the list is
                ' rebuilt from scratch; longer text only narrows it.
                If m_PrevStreetNameText.Length > txtStreetID.Text.Length OrElse
                            (m_PrevStreetNameText.Length = 0 AndAlso txtStreetID.Text.Length > 0) Then
                    s_bStreetRecompute = True
                End If
                If Not m_bLstStreetIDVisible Then
                    m_bLstStreetIDVisible = True
                    lstStreetID.Visible = True
                    ' The street list opens just under the address 1 group box.
                    lstStreetID.Top = grbAddress1.Bottom + 1
                End If
                If s_bStreetRecompute Then
                    lstStreetID.Items.Clear()
                End If
                m_bStartFillingStreetListBox = True
            End If
        Else
            lstStreetID.Items.Clear()
            lstStreetID.Visible = False
            m_bLstStreetIDVisible = False
            ' Clearing the street text also drops the cached street results so the next search
            ' starts fresh.
            If s_StreetBuffer IsNot Nothing Then
                s_StreetBuffer.Clear()
            End If
            If s_StreetFiltered IsNot Nothing Then
                s_StreetFiltered.Clear()
            End If
        End If
        ' Unlike the phone handler, the last-seen street text is updated on every key.
        m_PrevStreetNameText = txtStreetID.Text
    End Sub
#End Region '#Region "txtStreetID_KeyUp"
    Private Sub txtStreetID_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtStreetID.KeyPress
        Dim iLen As Integer = txtStreetID.Text.Length
        Dim sText As String = txtStreetID.Text


        ' A character typed at the end right after a space is uppercased, e.g. "main " plus "s"
        ' gives "main S". Backspace and other control characters are excluded so deleting still works.
        If iLen > 0 AndAlso sText(iLen - 1) = " " AndAlso txtStreetID.SelectionStart = iLen AndAlso
           Not Char.IsControl(e.KeyChar) Then

            ' Handled stops the TextBox inserting the key itself, since the uppercase character is
            ' appended manually.
            e.Handled = True
            txtStreetID.Text += e.KeyChar.ToString.ToUpper
            txtStreetID.SelectionStart = iLen + 1

            ' KeyUp is called directly with Nothing for its arguments, which it never reads; when
            ' the real KeyUp follows, the length already matches m_PrevStreetNameText so it does
            ' nothing more.
            txtStreetID_KeyUp(Me, Nothing)
        End If
    End Sub

    Private Sub txtStreetID_VisibleChanged(sender As Object, e As System.EventArgs) Handles txtStreetID.VisibleChanged

    End Sub

    Private Sub lstStreetID_VisibleChanged(sender As Object, e As System.EventArgs) Handles lstStreetID.VisibleChanged
        ' Whatever its value before, s_sssss is False after any visibility change of the street
        ' list.
        If s_sssss Then
            s_sssss = Not s_sssss
        End If
    End Sub

#Region "txtStreetID_Validated"
    Private Sub txtStreetID_Validated(sender As Object, e As System.EventArgs) Handles txtStreetID.Validated

        _bToSave = True
        m_PrevStreetNameText = ""

        If m_SelectedCustomerContactDataRow IsNot Nothing Then
            ' The change is reported with _StreetID, the value selected from the list, not with
            ' the typed text.
            If g_GetFieldDecimal(m_SelectedCustomerContactDataRow("StreetID")) <> _StreetID Then
                RaiseEvent _Value_Changed("StreetID", _StreetID)

                m_SelectedCustomerContactDataRow("StreetID") = _StreetID
            End If
        Else
            RaiseEvent _Value_Changed("StreetID", _StreetID)
        End If

        ' With auto-create off, text that does not match the chosen street is reverted, e.g.
        ' _StreetID 7 with "Oak" restores "Oak Rd" and _StreetID 0 with "Elm" clears the box; "oak
        ' rd" is kept as typed since the compare ignores case.
        If Not g_bAutoCreateNewStreet Then
            If _StreetID = 0 OrElse _StreetDescr <> txtStreetID.Text Then
                If _StreetID > 0 Then
                    txtStreetID.Text = _StreetDescr
                Else
                    txtStreetID.Text = ""
                    _StreetID = 0
                    _StreetDescr = ""
                End If

            End If
        End If
        _EnableControls()
    End Sub
#End Region '#Region "txtStreetID_Validated"

End Class
