' Drives the name and address part of a customer order control: quick-search boxes for full name,
' post code and area that show drop-down lists, list clicks that copy the picked entry into the
' order, and Validated handlers that write edited fields back into the selected contact row. The
' key-up handlers do not fill the lists; they show the list, set the shared Recompute flag and
' raise an m_bStartFilling flag. A list click reads the matching entry from the shared filtered
' list by SelectedIndex, sets the Abord flag, then updates fees, saves and hides the lists. The
' Validated handlers set _bToSave and raise _Value_Changed with the field name and new value.
' Option Compare Text makes every = and <> on strings here case-insensitive, so a change of case
' alone raises no _Value_Changed.
Option Compare Text

Partial Public Class ucCustomerOrder
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' True when the last post code key-up shortened the text, which makes the key-up handler clear
    ''' the list items. Being Shared, this and the flags below hold one value for every instance of
    ''' the control.
    ''' </summary>
    Public Shared s_bPostCodeRecompute As Boolean

    ''' <summary>
    ''' Same meaning as s_bPostCodeRecompute, for the area box.
    ''' </summary>
    Public Shared s_bAreaRecompute As Boolean

    ''' <summary>
    ''' Same meaning as s_bPostCodeRecompute, for the full name box.
    ''' </summary>
    Public Shared s_bFullNameRecompute As Boolean

    'quick search
    Public Shared m_bLstPostCodeIDVisible As Boolean
    ''' <summary>
    ''' Tracks whether lstAreaID is shown, so the key-up handler positions the list only the first
    ''' time it opens.
    ''' </summary>
    Public Shared m_bLstAreaIDVisible As Boolean
    ''' <summary>
    ''' Tracks whether lstFullName is shown, for the same reason.
    ''' </summary>
    Public Shared m_bLstFullNameVisible As Boolean

    ''' <summary>
    ''' Read by position with lstStreetID.SelectedIndex, so its order must match the items of
    ''' lstStreetID one to one.
    ''' </summary>
    Public Shared s_StreetFiltered As List(Of clsStreetItem)
    ''' <summary>
    ''' Set True when a street entry is picked and set False only by the street clear button.
    ''' </summary>
    Public Shared s_StreetAbord As Boolean

    ''' <summary>
    ''' Indexed by lstPostCodeID.SelectedIndex, so it must stay aligned with the list items.
    ''' </summary>
    Public Shared s_PostCodeFiltered As List(Of clsPostCodeItem)
    Public Shared s_PostCodeAbord As Boolean

    ''' <summary>
    ''' Reset to False by the phone clear button.
    ''' </summary>
    Public Shared s_PhoneAbord As Boolean

    ''' <summary>
    ''' Indexed by lstAreaID.SelectedIndex, so it must stay aligned with the list items.
    ''' </summary>
    Public Shared s_AreaFiltered As List(Of clsAreaItem)
    Public Shared s_AreaAbord As Boolean

    ''' <summary>
    ''' Indexed by lstFullName.SelectedIndex; in search mode lstStreetID is also read through
    ''' s_StreetFiltered, not through this list.
    ''' </summary>
    Public Shared s_FullNameFiltered As List(Of clsFullNameItem)
    Public Shared s_FullNameAbord As Boolean

    Private Sub lstStreet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstStreetID.Click

        ' A click on empty space gives SelectedIndex -1. Nothing runs then, and the lists stay
        ' open.
        If lstStreetID.SelectedIndex >= 0 Then
            Try
                s_StreetAbord = True

                ' With searching on, the street row stands for a whole customer, so the customer
                ' and contact are loaded and every control is refilled. With searching off, only
                ' the street is taken.
                If chkSearching.Checked Then
                    With s_StreetFiltered(lstStreetID.SelectedIndex)
                        _CustomerID = ._CustomerID
                        _CurrentCustomerContactID = ._CustomerContactID
                        _DeliveryFee = 0
                        ' Picks which fee stored on the row becomes the order delivery fee. If
                        ' g_eLinkDeliveryFeeTo matches no case, the fee stays 0.
                        Select Case g_eLinkDeliveryFeeTo
                            Case enumLinkDeliveryFeeType.ToStreet
                                _DeliveryFee = s_StreetFiltered(lstStreetID.SelectedIndex)._Fee
                            Case enumLinkDeliveryFeeType.ToPostCode
                                _DeliveryFee = s_StreetFiltered(lstStreetID.SelectedIndex)._PostCodeFee
                            Case enumLinkDeliveryFeeType.ToArea
                                _DeliveryFee = s_StreetFiltered(lstStreetID.SelectedIndex)._AreaFee
                        End Select

                        _StreetID = s_StreetFiltered(lstStreetID.SelectedIndex)._StreetID
                        _StreetDescr = s_StreetFiltered(lstStreetID.SelectedIndex)._StreetName

                        ' Loads the customer's data before _FillControls(True) shows it. A
                        ' discount is applied only for a positive _CustomerDiscountID.
                        _GetAllDataByCustomerID()
                        _FillControls(True)

                        If _CustomerDiscountID > 0 Then
                            _ApplyDiscount()
                        End If
                    End With
                Else
                    txtStreetID.Text = lstStreetID.SelectedItem
                    _StreetID = s_StreetFiltered(lstStreetID.SelectedIndex)._StreetID
                    _StreetDescr = s_StreetFiltered(lstStreetID.SelectedIndex)._StreetName
                    ' Outside search mode the street fee is always used, whatever
                    ' g_eLinkDeliveryFeeTo says.
                    _DeliveryFee = s_StreetFiltered(lstStreetID.SelectedIndex)._Fee
                End If
                ' The fee is pushed first, then the order total is recomputed through the message
                ' processor, then the order is saved. This way the saved total includes the new
                ' fee.
                UpdateDeliveryFee()

                g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_RefreshRecomputeTotal, Nothing, Nothing, Nothing, Nothing)

                _Save(True, False)

                _bToSave = True

                RaiseEvent _Value_Changed("StreetID", _StreetID)

                If m_bCustomerOnlyMode = False Then
                    If txtsHouseNumber.Text.Length = 0 Then
                        txtsHouseNumber.Focus()
                    Else
                        txtsAddress2.Focus()
                    End If
                End If
            Catch ex As Exception
            End Try

            ' Any exception in the block above is caught and dropped, so the lists are still
            ' hidden after a failure.
            HideListBoxes()
        End If
    End Sub


    'QUICK SEARCH
    Private Sub txtFullName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFullName.KeyUp

        ' An empty previous text marks the start of a new search, so the abort flag set by an
        ' earlier pick is cleared.
        If m_PrevFullNameText.Length = 0 Then
            s_FullNameAbord = False
        End If

        If (txtFullName.Text.Trim.Length > 0) AndAlso (chkSearching.Checked = True) Then
            ' Only a change in length counts as an edit. Caret moves, or typing over a selection
            ' with text of the same length, start no new search.
            If m_PrevFullNameText.Length <> txtFullName.Text.Length Then
                ' A single-character entry is upper-cased, and the caret is put back after it,
                ' since setting Text moves the caret.
                If txtFullName.Text.Trim.Length = 1 Then
                    txtFullName.Text = txtFullName.Text.ToUpper
                    txtFullName.SelectionStart = 1
                    txtFullName.SelectionLength = 0
                End If

                If chkSearching.Checked = True Then
                    ' True only when the text got shorter. For example "Smi" to "Sm" gives 3 > 2,
                    ' so the old items are cleared. "Sm" to "Smi" gives False, and the current
                    ' items are kept for narrowing.
                    s_bFullNameRecompute = (m_PrevFullNameText.Length > txtFullName.Text.Length)

                    If m_bLstFullNameVisible = False Then
                        lstFullName.Visible = True
                        m_bLstFullNameVisible = True
                        ' Places the drop-down just under the group box so it covers the fields
                        ' below it.
                        lstFullName.Top = grbFullName.Bottom + 1
                    End If

                    If s_bFullNameRecompute = True Then
                        lstFullName.Items.Clear()
                    End If

                    m_bStartFillingFullNameListBox = True
                End If

            End If
        Else
            ' Reached when the box is blank or searching is off. The list is emptied and hidden,
            ' but a lone character is still upper-cased.
            If txtFullName.Text.Trim.Length = 1 Then
                txtFullName.Text = txtFullName.Text.ToUpper
                txtFullName.SelectionStart = 1
                txtFullName.SelectionLength = 0
            End If
            lstFullName.Items.Clear()
            lstFullName.Visible = False
            m_bLstFullNameVisible = False
        End If
        ' Stored after any upper-casing, so the next key-up compares against what the box really
        ' holds.
        m_PrevFullNameText = txtFullName.Text

        _EnableControls()

    End Sub

    Private Sub txtFullName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFullName.KeyPress
        Dim iPos As Integer

        iPos = txtFullName.Text.Length

        With txtFullName
            ' When the caret sits right after a trailing space, the typed character is inserted
            ' here in upper case and the default insertion is suppressed, so each new word starts
            ' with a capital. Backspace and the other control keys (Enter, Escape) go through
            ' unchanged, so none of them is added to the name.
            If iPos > 0 AndAlso .Text.Chars(iPos - 1) = " " AndAlso .SelectionStart = iPos Then
                If Not Char.IsControl(e.KeyChar) Then
                    e.Handled = True
                    ' A box that holds only a space is replaced by the letter. For example, " "
                    ' plus "a" becomes "A", not " A".
                    If txtFullName.Text = " " Then
                        .Text = e.KeyChar.ToString.ToUpper
                    Else
                        .Text &= (e.KeyChar.ToString).ToUpper
                    End If
                    .SelectionStart = iPos + 1
                    ' Runs the search step right away, since the default insertion was suppressed.
                    ' When the key-up event fires later, the stored previous text already has the
                    ' new length, so the work is not repeated.
                    txtFullName_KeyUp(Me, Nothing)
                End If
            End If
        End With

    End Sub

    Private Sub lstFullName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFullName.Click

        ' Set even when nothing is selected.
        s_FullNameAbord = True

        If lstFullName.SelectedIndex >= 0 Then
            ' Same customer load and fee choice as in the street list click in search mode.
            With s_FullNameFiltered(lstFullName.SelectedIndex)
                _CustomerID = ._CustomerID
                _CurrentCustomerContactID = ._CustomerContactID
                _DeliveryFee = 0
                Select Case g_eLinkDeliveryFeeTo
                    Case enumLinkDeliveryFeeType.ToStreet
                        _DeliveryFee = s_FullNameFiltered(lstFullName.SelectedIndex)._Fee
                    Case enumLinkDeliveryFeeType.ToPostCode
                        _DeliveryFee = s_FullNameFiltered(lstFullName.SelectedIndex)._PostCodeFee
                    Case enumLinkDeliveryFeeType.ToArea
                        _DeliveryFee = s_FullNameFiltered(lstFullName.SelectedIndex)._AreaFee
                End Select
                _GetAllDataByCustomerID()
                _FillControls(True)

                If _CustomerDiscountID > 0 Then
                    _ApplyDiscount()
                End If

                ' Written after _FillControls so the box shows the chosen name. Setting Text in
                ' code does not fire KeyUp, so no new search starts.
                txtFullName.Text = ._FirstName & " " & ._LastName


                UpdateDeliveryFee()

                g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_RefreshRecomputeTotal, Nothing, Nothing, Nothing, Nothing)
                _Save(True, False)
            End With
        End If

        ' Focus goes to the house number when it is empty, or else to the street box.
        If m_bCustomerOnlyMode = False Then
            If txtsHouseNumber.Text.Length = 0 Then
                txtsHouseNumber.Focus()
            Else
                txtStreetID.Focus()
            End If
        End If

        HideListBoxes()
    End Sub

    ''' <summary>
    ''' Splits the typed full name into first and last name, then fills the description and bell
    ''' fields when they are empty and reports the last name.
    ''' </summary>
    Private Sub txtFullName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFullName.Validated

        Dim arrString() As String

        Dim sWord As String
        Dim sFirstName As String = ""
        Dim sLastName As String = ""

        With txtFullName.Text
            ' A single word becomes the last name only. The first name box is left as it was.
            If .Trim.IndexOf(" ") < 0 Then
                txtsLastName.Text = .Trim
            Else
                arrString = .Trim.Split(New Char() {" "c})

                For Each sWord In arrString
                    If sWord.Trim.Length > 0 Then
                        If sFirstName.Length = 0 Then
                            sFirstName = sWord
                        Else
                            ' Every word after the first goes to the last name with a trailing
                            ' space, cut below. Example: "John Paul Smith" gives first name "John"
                            ' and last name "Paul Smith". Runs of spaces produce empty pieces, which
                            ' the check above skips.
                            sLastName &= sWord & " "
                        End If
                    End If
                Next

                If sLastName.Length > 0 Then
                    txtsName.Text = sFirstName
                    txtsLastName.Text = sLastName.TrimEnd
                Else
                    txtsLastName.Text = sFirstName
                End If
            End If
        End With

        ' The description follows the full name for a new contact (_CurrentCustomerContactID = 0)
        ' or when the description is blank. It is never overwritten otherwise.
        If _CurrentCustomerContactID = 0 OrElse txtDescr.Text.Trim.Length = 0 Then
            txtDescr.Text = txtFullName.Text.Trim
        End If

        If txtsBell.Text.Trim.Length = 0 Then
            txtsBell.Text = txtFullName.Text.Trim
        End If
        _bToSave = True

        ' With a loaded contact row, the event is raised and the row updated only when the last
        ' name differs, ignoring case. With no row, the event is raised on every validation.
        If m_SelectedCustomerContactDataRow IsNot Nothing Then
            If g_GetFieldText(m_SelectedCustomerContactDataRow("sLastName"), "") <> txtsLastName.Text Then
                RaiseEvent _Value_Changed("sLastName", txtsLastName.Text)
                m_SelectedCustomerContactDataRow("sLastName") = txtsLastName.Text
            End If
        Else
            RaiseEvent _Value_Changed("sLastName", txtsLastName.Text)
        End If

        _EnableControls()
    End Sub

    ''' <summary>
    ''' Handles both name boxes and rebuilds the full name from them. For example, name "Jan" and
    ''' last name "Smit" give "Jan Smit"; a blank name gives just "Smit".
    ''' </summary>
    Private Sub txtsLastName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsLastName.Validated,
                                                                                                  txtsName.Validated
        If txtsName.Text.Trim.Length > 0 Then
            txtFullName.Text = txtsName.Text.Trim & " " & txtsLastName.Text.Trim
        Else
            txtFullName.Text = txtsLastName.Text.Trim
        End If

        If _CurrentCustomerContactID = 0 OrElse txtDescr.Text.Trim.Length = 0 Then
            txtDescr.Text = txtFullName.Text.Trim
        End If

        If txtsBell.Text.Trim.Length = 0 Then
            txtsBell.Text = txtFullName.Text.Trim
        End If
        _bToSave = True

        If m_SelectedCustomerContactDataRow IsNot Nothing Then
            If g_GetFieldText(m_SelectedCustomerContactDataRow("sLastName"), "") <> txtsLastName.Text Then
                RaiseEvent _Value_Changed("sLastName", txtsLastName.Text)
                m_SelectedCustomerContactDataRow("sLastName") = txtsLastName.Text
            End If
        Else
            RaiseEvent _Value_Changed("sLastName", txtsLastName.Text)
        End If

        _EnableControls()
    End Sub

    ''' <summary>
    ''' Clearing in code fires no KeyUp. The abort flag is reset here so the next search is not
    ''' blocked.
    ''' </summary>
    Private Sub btnClearFullName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearFullName.Click
        txtFullName.Text = ""
        If m_bCustomerOnlyMode = False Then
            txtFullName.Focus()
        End If
        HideListBoxes()
        ' Re-enables full name search after a pick had set the flag.
        s_FullNameAbord = False
    End Sub

    ''' <summary>
    ''' Copies the full name into the description unconditionally and reports it, unlike the
    ''' Validated handlers, which do so only when the description is empty.
    ''' </summary>
    Private Sub btnUpdateMainDescr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateMainDescr.Click
        txtDescr.Text = txtFullName.Text
        _bToSave = True
        RaiseEvent _Value_Changed("Descr", txtDescr.Text)
    End Sub

    Private Sub btnClearPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearPhone.Click
        txtsPhone.Text = ""
        If m_bCustomerOnlyMode = False Then
            txtsPhone.Focus()
        End If
        HideListBoxes()
        s_PhoneAbord = False
    End Sub

    ''' <summary>
    ''' Clears the house number along with the street. A street ID of 0 means no street is chosen.
    ''' </summary>
    Private Sub btnClearStreet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearStreet.Click
        txtsHouseNumber.Text = ""
        txtStreetID.Text = ""
        _StreetID = 0
        _StreetDescr = ""

        If m_bCustomerOnlyMode = False Then
            txtStreetID.Focus()
        End If
        HideListBoxes()
        s_StreetAbord = False
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        HideListBoxes()
    End Sub

    ''' <summary>
    ''' Swaps the first and last name parts and lets the full name validation split them again.
    ''' </summary>
    Private Sub btnSwap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwap.Click
        Dim sName As String = ""

        HideListBoxes()
        sName = txtsName.Text
        ' Puts the last name first and reruns the split, so the first word becomes the first name
        ' and the rest becomes the last name. Example: name "Jan" and last name "Van Dam" give
        ' "Van Dam Jan", which splits into name "Van" and last name "Dam Jan". With an empty name
        ' box only the last name remains.
        txtFullName.Text = txtsLastName.Text & " " & txtsName.Text
        ' Called directly so the split, the description/bell defaults and the last-name event all
        ' run as if the user had left the box.
        txtFullName_Validated(Me, Nothing)
    End Sub

    Private Sub txtDescr_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescr.Validated
        _bToSave = True

        ' With no loaded dataset, or one without rows, the change is reported without comparing.
        ' Otherwise the description is checked against the tCustomer row.
        If m_Data IsNot Nothing AndAlso m_Data._DataSet IsNot Nothing AndAlso m_Data._DataSet.Tables.Count > 0 AndAlso m_Data._DataSet.Tables(0).Rows.Count > 0 Then
            If g_GetFieldText(m_Data._DataSet.Tables("tCustomer").Rows(0)("Descr"), "") <> g_GetFieldText(txtDescr.Text, "") Then
                RaiseEvent _Value_Changed("Descr", txtDescr.Text)
                m_Data._DataSet.Tables("tCustomer").Rows(0)("Descr") = g_GetFieldText(txtDescr.Text, "")
                ' Commits the edit inside the dataset, so the row no longer counts as modified.
                m_Data._DataSet.AcceptChanges()
            End If
        Else
            RaiseEvent _Value_Changed("Descr", txtDescr.Text)
        End If

    End Sub

    ''' <summary>
    ''' The fields below follow one pattern. Compare the box with the contact row; on a difference,
    ''' raise _Value_Changed and write it into the row. With no row, raise the event on every
    ''' validation.
    ''' </summary>
    Private Sub txtsAddress2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsAddress2.Validated
        _bToSave = True
        If m_SelectedCustomerContactDataRow IsNot Nothing Then
            ' g_GetFieldText is applied to both sides, so the row value and the box text are
            ' compared in the same form.
            If g_GetFieldText(m_SelectedCustomerContactDataRow("sAddress2"), "") <> g_GetFieldText(txtsAddress2.Text, "") Then
                RaiseEvent _Value_Changed("sAddress2", txtsAddress2.Text)
                m_SelectedCustomerContactDataRow("sAddress2") = g_GetFieldText(txtsAddress2.Text, "")
            End If
        Else
            RaiseEvent _Value_Changed("sAddress2", txtsAddress2.Text)
        End If

        _EnableControls()
    End Sub

    Private Sub txtApartment_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsApartment.Validated
        _bToSave = True
        If m_SelectedCustomerContactDataRow IsNot Nothing Then
            If g_GetFieldText(m_SelectedCustomerContactDataRow("sApartment"), "") <> g_GetFieldText(txtsApartment.Text, "") Then
                RaiseEvent _Value_Changed("sApartment", txtsApartment.Text)
                m_SelectedCustomerContactDataRow("sApartment") = g_GetFieldText(txtsApartment.Text, "")
            End If
        Else
            RaiseEvent _Value_Changed("sApartment", txtsApartment.Text)
        End If

        _EnableControls()
    End Sub

    Private Sub txtsBell_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsBell.Validated
        _bToSave = True
        If m_SelectedCustomerContactDataRow IsNot Nothing Then
            If g_GetFieldText(m_SelectedCustomerContactDataRow("sBell"), "") <> g_GetFieldText(txtsBell.Text, "") Then
                RaiseEvent _Value_Changed("sBell", txtsBell.Text)
                m_SelectedCustomerContactDataRow("sBell") = g_GetFieldText(txtsBell.Text, "")
            End If
        Else
            RaiseEvent _Value_Changed("sBell", txtsBell.Text)
        End If

        _EnableControls()
    End Sub

    Private Sub txtsComments_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsComments.Validated
        _bToSave = True
        If m_SelectedCustomerContactDataRow IsNot Nothing Then
            ' Unlike its neighbours, this handler ends without calling _EnableControls.
            If g_GetFieldText(m_SelectedCustomerContactDataRow("sComments"), "") <> g_GetFieldText(txtsComments.Text, "") Then
                RaiseEvent _Value_Changed("sComments", txtsComments.Text)
                m_SelectedCustomerContactDataRow("sComments") = g_GetFieldText(txtsComments.Text, "")
            End If
        Else
            RaiseEvent _Value_Changed("sComments", txtsComments.Text)
        End If

    End Sub

    Private Sub txtsHouseNumber_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsHouseNumber.Validated
        _bToSave = True
        If m_SelectedCustomerContactDataRow IsNot Nothing Then
            If g_GetFieldText(m_SelectedCustomerContactDataRow("sHouseNumber"), "") <> g_GetFieldText(txtsHouseNumber.Text, "") Then
                RaiseEvent _Value_Changed("sHouseNumber", txtsHouseNumber.Text)
                m_SelectedCustomerContactDataRow("sHouseNumber") = g_GetFieldText(txtsHouseNumber.Text, "")
            End If
        Else
            RaiseEvent _Value_Changed("sHouseNumber", txtsHouseNumber.Text)
        End If


        _EnableControls()
    End Sub


    Private Sub cmbsFloor_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbsFloor.Validated
        Dim iFloor As Integer = 1

        ' A whole number typed into the floor box is replaced by the g_Ordinal text for it before
        ' comparing and saving. Any other text is kept as typed.
        If Integer.TryParse(cmbsFloor.Text.Trim, iFloor) Then
            cmbsFloor.Text = g_Ordinal(iFloor)
        End If

        _bToSave = True
        If m_SelectedCustomerContactDataRow IsNot Nothing Then
            If g_GetFieldText(m_SelectedCustomerContactDataRow("sFloor"), "") <> g_GetFieldText(cmbsFloor.Text, "") Then
                RaiseEvent _Value_Changed("sFloor", cmbsFloor.Text)
                m_SelectedCustomerContactDataRow("sFloor") = g_GetFieldText(cmbsFloor.Text, "")
            End If
        Else
            RaiseEvent _Value_Changed("sFloor", cmbsFloor.Text)
        End If


        _EnableControls()
    End Sub

    Private Sub txtPostCodeID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPostCodeID.Click
        HideListBoxes()
    End Sub

    Private Sub txtPostCodeID_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPostCodeID.KeyUp

        ' Unlike the full name box, post code search does not check chkSearching; any non-blank
        ' text triggers it.
        If (txtPostCodeID.Text.Trim.Length > 0) Then
            If m_PrevPostcodeText.Length <> txtPostCodeID.Text.Length Then
                ' The text is reformatted on each length change, with the caret moved to the end.
                ' Because the formatted text is stored as the previous text, later length checks
                ' compare formatted with formatted.
                txtPostCodeID.Text = GetPostCodeFormated(txtPostCodeID.Text)
                txtPostCodeID.SelectionStart = txtPostCodeID.Text.Length
                txtPostCodeID.SelectionLength = 0

                ' Worked out after formatting, so a shrink caused only by reformatting also clears
                ' the list.
                s_bPostCodeRecompute = (m_PrevPostcodeText.Length > txtPostCodeID.Text.Length)

                If m_bLstPostCodeIDVisible = False Then
                    lstPostCodeID.Visible = True
                    m_bLstPostCodeIDVisible = True
                    lstPostCodeID.Top = txtPostCodeID.Bottom + 1
                End If

                If s_bPostCodeRecompute = True Then
                    lstPostCodeID.Items.Clear()
                End If

                m_bStartFillingPostCodeListBox = True
            End If
        Else
            lstPostCodeID.Items.Clear()
            lstPostCodeID.Visible = False
            m_bLstPostCodeIDVisible = False
        End If
        m_PrevPostcodeText = txtPostCodeID.Text

    End Sub

    Private Sub lstPostCodeID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPostCodeID.Click

        s_PostCodeAbord = True

        If lstPostCodeID.SelectedIndex >= 0 Then
            txtPostCodeID.Text = lstPostCodeID.SelectedItem
            ' All post code values come from the filtered entry at the clicked position, with the
            ' text box showing the list item itself.
            _PostCodeID = s_PostCodeFiltered(lstPostCodeID.SelectedIndex)._PostCodeID
            _PostCodeDescr = s_PostCodeFiltered(lstPostCodeID.SelectedIndex)._PostCodeDescr
            _PostCodeFee = s_PostCodeFiltered(lstPostCodeID.SelectedIndex)._Fee
            _PostCodedMinOrderTotal = s_PostCodeFiltered(lstPostCodeID.SelectedIndex)._dMinOrderTotal

            ' The post code fee becomes the delivery fee only when a minimum-order action is
            ' configured and fees are linked to post codes. Otherwise _PostCodeFee is stored but
            ' the order fee is left unchanged.
            Select Case g_iMinimumOrderAction
                Case enumMinimumOrderAction.None
                    'Do nothing
                Case Else
                    Select Case g_eLinkDeliveryFeeTo
                        Case enumLinkDeliveryFeeType.ToPostCode
                            _DeliveryFee = _PostCodeFee
                            ' Sends the new fee to the current order through the message
                            ' processor, in addition to setting _DeliveryFee here.
                            g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_SetDeliveryFee, _PostCodeFee, Nothing, Nothing, Nothing)
                        Case Else
                            'nothing else to do here
                    End Select
            End Select

            _bToSave = True
            If m_SelectedCustomerContactDataRow IsNot Nothing Then
                ' Compared as decimals, so a null or differently typed row value is read through
                ' g_GetFieldDecimal before comparing with the ID.
                If g_GetFieldDecimal(m_SelectedCustomerContactDataRow("PostCodeID")) <> _PostCodeID Then
                    RaiseEvent _Value_Changed("PostCodeID", _PostCodeID)
                    m_SelectedCustomerContactDataRow("PostCodeID") = _PostCodeID
                End If
            Else
                RaiseEvent _Value_Changed("PostCodeID", _PostCodeID)
            End If

            ' After a post code pick, the caret goes to the bell field unless in customer-only
            ' mode.
            If m_bCustomerOnlyMode = False Then txtsBell.Focus()
        End If
        HideListBoxes()
    End Sub

    Private Sub txtPostCodeID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPostCodeID.Validated


        ' Clearing the previous text makes the next non-blank key-up count as a change, so a fresh
        ' search starts when the user comes back. Recompute is False then, so the list is not
        ' cleared by that key-up.
        m_PrevPostcodeText = ""
        _bToSave = True
        If m_SelectedCustomerContactDataRow IsNot Nothing Then
            ' Reports _PostCodeID as it stands, which a list click sets; typing alone does not
            ' change it in this handler.
            If g_GetFieldDecimal(m_SelectedCustomerContactDataRow("PostCodeID")) <> _PostCodeID Then
                RaiseEvent _Value_Changed("PostCodeID", _PostCodeID)
                m_SelectedCustomerContactDataRow("PostCodeID") = _PostCodeID
            End If
        Else
            RaiseEvent _Value_Changed("PostCodeID", _PostCodeID)
        End If


        _EnableControls()
    End Sub

    Private Sub txtAreaID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAreaID.Click
        HideListBoxes()
    End Sub

    ''' <summary>
    ''' Works like the post code key-up without the formatting step. A one-character entry is
    ''' upper-cased instead.
    ''' </summary>
    Private Sub txtAreaID_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAreaID.KeyUp

        If (txtAreaID.Text.Trim.Length > 0) Then

            If m_PrevAreaText.Length <> txtAreaID.Text.Length Then
                If txtAreaID.Text.Trim.Length = 1 Then
                    txtAreaID.Text = txtAreaID.Text.ToUpper
                    txtAreaID.SelectionStart = 1
                    txtAreaID.SelectionLength = 0
                End If

                ' True when the area text got shorter. For example "Nor" to "No" gives 3 > 2, so
                ' the list is cleared.
                s_bAreaRecompute = (m_PrevAreaText.Length > txtAreaID.Text.Length)

                If m_bLstAreaIDVisible = False Then
                    lstAreaID.Visible = True
                    m_bLstAreaIDVisible = True
                    lstAreaID.Top = txtAreaID.Bottom + 1
                End If

                If s_bAreaRecompute = True Then
                    lstAreaID.Items.Clear()
                End If

                m_bStartFillingAreaListBox = True
            End If
        Else
            lstAreaID.Items.Clear()
            lstAreaID.Visible = False
            m_bLstAreaIDVisible = False
        End If
        m_PrevAreaText = txtAreaID.Text

    End Sub

    Private Sub lstAreaID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAreaID.Click
        s_AreaAbord = True

        If lstAreaID.SelectedIndex >= 0 Then
            txtAreaID.Text = lstAreaID.SelectedItem
            _AreaID = s_AreaFiltered(lstAreaID.SelectedIndex)._AreaID
            _AreaDescr = s_AreaFiltered(lstAreaID.SelectedIndex)._AreaDescr
            _AreaFee = s_AreaFiltered(lstAreaID.SelectedIndex)._Fee
            _AreadMinOrderTotal = s_AreaFiltered(lstAreaID.SelectedIndex)._dMinOrderTotal

            ' The area fee becomes the delivery fee only when a minimum-order action is set and
            ' fees are linked to areas; otherwise only _AreaFee is stored.
            Select Case g_iMinimumOrderAction
                Case enumMinimumOrderAction.None
                    'do nothing
                Case Else
                    Select Case g_eLinkDeliveryFeeTo
                        Case enumLinkDeliveryFeeType.ToArea
                            _DeliveryFee = _AreaFee
                            g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.CurrentOrder_SetDeliveryFee, _AreaFee, Nothing, Nothing, Nothing)
                        Case Else
                            'DO nothing
                    End Select
            End Select

            _bToSave = True
            If m_SelectedCustomerContactDataRow IsNot Nothing Then
                If g_GetFieldDecimal(m_SelectedCustomerContactDataRow("AreaID")) <> _AreaID Then
                    RaiseEvent _Value_Changed("AreaID", _AreaID)
                    m_SelectedCustomerContactDataRow("AreaID") = _AreaID
                End If
            Else
                RaiseEvent _Value_Changed("AreaID", _AreaID)
            End If

            If m_bCustomerOnlyMode = False Then txtsBell.Focus()
        End If

        HideListBoxes()
    End Sub

    Private Sub txtAreaID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAreaID.Validated
        ' Reset so the next non-blank key-up in the area box starts a new search.
        m_PrevAreaText = ""
        _bToSave = True

        If m_SelectedCustomerContactDataRow IsNot Nothing Then
            If g_GetFieldDecimal(m_SelectedCustomerContactDataRow("AreaID")) <> _AreaID Then
                RaiseEvent _Value_Changed("AreaID", _AreaID)
                m_SelectedCustomerContactDataRow("AreaID") = _AreaID
            End If
        Else
            RaiseEvent _Value_Changed("AreaID", _AreaID)
        End If

        _EnableControls()
    End Sub
End Class
