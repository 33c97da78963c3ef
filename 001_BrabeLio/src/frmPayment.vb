' Collects one or more payments toward an order total, splitting it across cash, credit card,
' debit card, cheque and gift card before the order is marked paid. A payment console picks the
' type and shows the matching panel. Each finalize or approve button calls AddMoneyMove, which
' queues a clsPaymentItem in m_ArrayMove and lowers _RemainingAmount until one payment covers the
' rest. CreateAllMoneyMove then writes a money-move header and its details, draws down gift-card
' balances, marks the order paid, and the form closes with _OK as the result. The caller sets
' _Total and _CustomerID before the form loads, and _OrderID before payment completes; Option
' Compare Text makes string comparisons here case-insensitive.
Option Compare Text
Public Class frmPayment
    ''' <summary>
    ''' One queued payment: cash items carry the change from txtChange, card items carry the typed
    ''' number, and only gift-card items pass a GiftCardID (the others pass Nothing and 0 change).
    ''' </summary>
    Public Class clsPaymentItem
        Public _dAmount As Decimal = 0, _dChange As Decimal = 0
        Public _iType As mainModule.enumPaymentType
        Public _sCrdtNo As String
        Public _GiftCardID As Decimal?
        Public Sub New(ByVal iType As mainModule.enumPaymentType, ByVal dAmount As Decimal, ByVal dChange As Decimal, ByVal sCrdtNo As String, ByVal GiftCardID As Decimal?)
            _iType = iType
            _dAmount = dAmount
            _dChange = dChange
            _sCrdtNo = sCrdtNo
            _GiftCardID = GiftCardID
        End Sub
    End Class

    ''' <summary>
    ''' _OK stays False unless CreateAllMoneyMove returns True. m_DataGiftCard holds this customer's
    ''' cards for the grid; m_DataGiftCardAll holds every valid card with a positive balance and a
    ''' number, used to resolve a typed card number.
    ''' </summary>
    Public _OK As Boolean = False, m_DataGiftCard As New clsData, m_DataGiftCardAll As New clsData
    Private m_clsDataManagerGiftCard As clsManageData = Nothing
    ''' <summary>
    ''' _iSelectedType is -1 while no payment panel is open; the cancel path relies on this to
    ''' decide between closing the panel and closing the form.
    ''' </summary>
    Public _iSelectedType As Integer = -1, _OrderID As Decimal = 0, _CustomerID As Decimal = 0
    ''' <summary>
    ''' While True, txtGiftCardNo_TextChanged returns at once, so text set during Load (including by
    ''' grid selection while binding) does not start a card lookup.
    ''' </summary>
    Private m_InitControls As Boolean = True
    Public _Total As Decimal = 0, _RemainingAmount As Decimal = 0

    ''' <summary>
    ''' TextChanged stores the latest cash text here, and Timer1_Tick recomputes the change from it
    ''' on its next tick.
    ''' </summary>
    Private m_GotFocusCash As Boolean = False, m_btxtCash As Boolean = False, m_txtCash_Text As String
    Private m_GotFocusAmountToCharge As Boolean = False
    Private m_GotFocusAmountToChargeGiftCard As Boolean = False
    ''' <summary>
    ''' m_MinGiftCardLength starts at 100 and InitGiftCards lowers it to the shortest stored card
    ''' number; a typed number is looked up only once it is at least that long. m_ArrayMove keeps
    ''' the queued payments in entry order until they are written or reset.
    ''' </summary>
    Private m_GotFocusGiftCardNo As Boolean = False, m_GiftCardID As Decimal = 0, m_iGiftCardPrevLength As Integer = 0, m_MinGiftCardLength As Integer = 100, m_ArrayMove As New List(Of clsPaymentItem), m_LanguageFormID As Decimal = 0
    ''' <summary>
    ''' Sum of cash amounts written by CreateAllMoneyMove; it adds the tendered amount, so 50 cash
    ''' on a 42 remainder adds 50, not 42.
    ''' </summary>
    Public _CashTransaction As Decimal = 0

    ''' <summary>
    ''' Translates the form, lays the payment console over the whole area below the message label,
    ''' hides every payment panel, loads gift cards and shows the total; _RemainingAmount starts
    ''' equal to _Total.
    ''' </summary>
    Private Sub frmPayment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        g_cLanguage._ProcessForm(UcPaymentConsole1)
        ' Raised again before InitGiftCards so grid binding and selection cannot trigger a
        ' gift-card lookup; cleared at the end of Load.
        m_InitControls = True
        UcPaymentConsole1.Left = 2
        UcPaymentConsole1.Top = lblMessage.Bottom
        UcPaymentConsole1.Height = Me.Height - 12 - lblMessage.Height
        UcPaymentConsole1.Width = Me.Width - 8
        UcPaymentConsole1._Refresh()

        UcCashConsole1.Visible = False
        pnlCash.Visible = False
        pnlCreditCard.Visible = False
        pnlGiftCard.Visible = False
        UcCashConsole1._InitList()
        InitGiftCards()
        ' Selection changes during binding may already have copied a number into txtGiftCardNo;
        ' opening the gift-card panel clears that text again.
        grdGiftCard.ClearSelection() 'remove selection
        lblMessage.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Total") & " = " & _Total.ToString("###,###,##0.00")
        _RemainingAmount = _Total

        m_InitControls = False
        g_SetIcon(Me)
    End Sub
    ''' <summary>
    ''' With bCancel, an open panel is closed and the console regains full height; with no panel
    ''' open the form closes with _OK False. Otherwise the console shrinks to a fifth of the space
    ''' below the label and the chosen panel is placed beneath it.
    ''' </summary>
    Private Sub UcPaymentConsole1__ClickEvent(ByVal iType As mainModule.enumPaymentType, ByVal bCancel As Boolean) Handles UcPaymentConsole1._ClickEvent
        If bCancel Then
            If _iSelectedType >= 0 Then
                _iSelectedType = -1
                UcPaymentConsole1.Height = Me.Height - 12 - lblMessage.Height
                UcPaymentConsole1._Refresh()
                UcCashConsole1.Visible = False
                pnlCash.Visible = False
                pnlCreditCard.Visible = False
                pnlGiftCard.Visible = False
            Else
                _OK = False
                Me.Close()
            End If
        Else
            Select Case iType
                Case mainModule.enumPaymentType.Cash
                    ' Example: form height 600 and label height 40 give a console of (600 - 40) *
                    ' 0.2 = 112.
                    UcPaymentConsole1.Height = (Me.Height - lblMessage.Height) * 0.2
                    UcPaymentConsole1._Arrange()
                    _iSelectedType = iType
                    UcCashConsole1.Visible = True
                    pnlCash.Visible = True
                    UcCashConsole1.Left = UcPaymentConsole1.Left
                    UcCashConsole1.Top = UcPaymentConsole1.Bottom + 4
                    UcCashConsole1.Height = Me.Height - UcPaymentConsole1.Height - 10 - lblMessage.Height
                    ' The cash keypad takes at most 70% of the console width, else whatever leaves
                    ' room for pnlCash plus 10; console 800 and pnlCash 300 give 800 - 300 - 10 =
                    ' 490, below 560, so 490.
                    If (UcPaymentConsole1.Width - pnlCash.Width - 10) > UcPaymentConsole1.Width * 0.7 Then
                        UcCashConsole1.Width = UcPaymentConsole1.Width * 0.7
                    Else
                        UcCashConsole1.Width = UcPaymentConsole1.Width - pnlCash.Width - 10
                    End If
                    UcCashConsole1._Refresh()
                    pnlCash.Top = UcCashConsole1.Top
                    pnlCash.Left = UcCashConsole1.Right + 2
                    ' The cash panel works against the remaining amount, so after a partial
                    ' payment the change is computed against what is still owed.
                    txtRemainAmount.Value = _RemainingAmount
                    txtCash.Value = 0

                Case mainModule.enumPaymentType.CreditCard
                    UcPaymentConsole1.Height = (Me.Height - lblMessage.Height) * 0.2
                    UcPaymentConsole1._Arrange()
                    _iSelectedType = iType
                    pnlCreditCard.Left = Me.Width * 0.1
                    pnlCreditCard.Top = UcPaymentConsole1.Bottom + 4
                    pnlCreditCard.Visible = True
                    ' The charge defaults to the whole remaining amount and cannot exceed it, so a
                    ' card payment may be partial but never more than what is owed.
                    txtRemainAmountCreditCard.Value = _RemainingAmount
                    txtAmountToCharge.Maximum = _RemainingAmount
                    txtAmountToCharge.Value = _RemainingAmount
                    ' The card-number label and box appear only when the credit-card setting asks
                    ' for a number; btnFinalizeCreditCard_Click enforces the same setting.
                    Label5.Visible = g_bPaymentCreditCardAskNumber
                    txtsCreditCardNo.Visible = g_bPaymentCreditCardAskNumber
                    txtsCreditCardNo.Text = ""

                Case mainModule.enumPaymentType.DebitCard
                    UcPaymentConsole1.Height = (Me.Height - lblMessage.Height) * 0.2
                    UcPaymentConsole1._Arrange()
                    _iSelectedType = iType
                    pnlCreditCard.Left = Me.Width * 0.1
                    pnlCreditCard.Top = UcPaymentConsole1.Bottom + 4
                    pnlCreditCard.Visible = True
                    txtRemainAmountCreditCard.Value = _RemainingAmount
                    txtAmountToCharge.Maximum = _RemainingAmount
                    txtAmountToCharge.Value = _RemainingAmount
                    Label5.Visible = g_bPaymentDebitCardAskNumber
                    txtsCreditCardNo.Visible = g_bPaymentDebitCardAskNumber
                    txtsCreditCardNo.Text = ""

                ' A cheque takes its amount on the card panel, without a number.
                Case mainModule.enumPaymentType.Check
                    UcPaymentConsole1.Height = (Me.Height - lblMessage.Height) * 0.2
                    UcPaymentConsole1._Arrange()
                    _iSelectedType = iType
                    pnlCreditCard.Left = Me.Width * 0.1
                    pnlCreditCard.Top = UcPaymentConsole1.Bottom + 4
                    pnlCreditCard.Visible = True
                    txtRemainAmountCreditCard.Value = _RemainingAmount
                    ' Maximum first: a Value above the old Maximum would throw.
                    txtAmountToCharge.Maximum = _RemainingAmount
                    txtAmountToCharge.Value = _RemainingAmount
                    Label5.Visible = False
                    txtsCreditCardNo.Visible = False
                    txtsCreditCardNo.Text = ""

                Case mainModule.enumPaymentType.GiftCard
                    UcPaymentConsole1.Height = (Me.Height - lblMessage.Height) * 0.2
                    UcPaymentConsole1._Arrange()
                    _iSelectedType = iType
                    pnlGiftCard.Left = Me.Width * 0.1
                    pnlGiftCard.Top = UcPaymentConsole1.Bottom + 4
                    pnlGiftCard.Visible = True
                    txtRemainAmountGiftCard.Value = _RemainingAmount
                    txtGiftCardNo.Text = ""
                    ' Approval stays disabled until txtGiftCardNo_TextChanged finds a matching
                    ' card with money on it.
                    btnApproveGiftCard.Enabled = False
            End Select
        End If
    End Sub
    ''' <summary>
    ''' The first click after focus selects the whole text so a keypad or typed entry replaces it;
    ''' LostFocus clears the flag so the next visit selects again. The same pattern repeats for the
    ''' other three entry boxes.
    ''' </summary>
    Private Sub txtCash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCash.Click
        If m_GotFocusCash = False Then
            m_GotFocusCash = True
            txtCash.Select(0, txtCash.Text.Length)
        End If
    End Sub
    Private Sub txtCash_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCash.LostFocus
        m_GotFocusCash = False
    End Sub
    Private Sub txtAmountToCharge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmountToCharge.Click
        If m_GotFocusAmountToCharge = False Then
            m_GotFocusAmountToCharge = True
            txtAmountToCharge.Select(0, txtAmountToCharge.Text.Length)
        End If
    End Sub
    Private Sub txtAmountToCharge_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmountToCharge.LostFocus
        m_GotFocusAmountToCharge = False
    End Sub
    Private Sub txtAmountToChargeGiftCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmountToChargeGiftCard.Click
        If m_GotFocusAmountToChargeGiftCard = False Then
            m_GotFocusAmountToChargeGiftCard = True
            txtAmountToChargeGiftCard.Select(0, txtAmountToChargeGiftCard.Text.Length)
        End If
    End Sub
    Private Sub txtAmountToChargeGiftCard_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAmountToChargeGiftCard.LostFocus
        m_GotFocusAmountToChargeGiftCard = False
    End Sub
    Private Sub txtGiftCardNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGiftCardNo.Click
        If m_GotFocusGiftCardNo = False Then
            m_GotFocusGiftCardNo = True
            txtGiftCardNo.Select(0, txtGiftCardNo.Text.Length)
        End If
    End Sub
    Private Sub txtGiftCardNo_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGiftCardNo.LostFocus
        m_GotFocusGiftCardNo = False
    End Sub
    ''' <summary>
    ''' Clicking or selecting a customer's card copies its number into txtGiftCardNo, which runs the
    ''' lookup in txtGiftCardNo_TextChanged.
    ''' </summary>
    Private Sub grdGiftCard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGiftCard.Click
        If grdGiftCard.SelectedRows.Count > 0 Then
            Dim dID As Decimal = 0
            Dim dRow As DataGridViewRow = grdGiftCard.SelectedRows(0)
            If dRow IsNot Nothing Then
                txtGiftCardNo.Text = dRow.Cells("sNo").Value
            End If
        End If
    End Sub
    Private Sub grdGiftCard_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGiftCard.SelectionChanged
        If grdGiftCard.SelectedRows.Count > 0 Then
            Dim dID As Decimal = 0
            Dim dRow As DataGridViewRow = grdGiftCard.SelectedRows(0)
            If dRow IsNot Nothing Then
                txtGiftCardNo.Text = dRow.Cells("sNo").Value
            End If
        End If
    End Sub
    Private Sub grdGiftCard_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdGiftCard.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdGiftCard.Rows(i).Height = 32
        Next
    End Sub
    ''' <summary>
    ''' Each keypad press adds its amount to the cash box; a negative press that would take the cash
    ''' below zero is ignored, e.g. cash 5 and -10. Change is the excess over the remaining amount:
    ''' remaining 42.50 and cash 50 give 7.50, otherwise 0.
    ''' </summary>
    Private Sub UcCashConsole1__Cash_Click(ByVal dAmount As Decimal) Handles UcCashConsole1._Cash_Click
        If dAmount < 0 AndAlso (txtCash.Value + dAmount) < 0 Then
            Exit Sub
        End If
        txtCash.Value += dAmount
        If txtCash.Value > txtRemainAmount.Value Then
            txtChange.Value = txtCash.Value - txtRemainAmount.Value
        Else
            txtChange.Value = 0
        End If
    End Sub
    ''' <summary>
    ''' Only records the text; parsing and the change update happen in Timer1_Tick, so partial or
    ''' unparsable text is handled there.
    ''' </summary>
    Private Sub txtCash_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCash.TextChanged
        m_btxtCash = True
        m_txtCash_Text = txtCash.Text
    End Sub
    Private Sub txtGiftCardNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGiftCardNo.TextChanged
        ' Once the text is at least the shortest card length, the all-cards table is scanned for
        ' this number with a balance above 0. On a match, approval is enabled and the charge is
        ' capped at the smaller of balance and remaining, e.g. balance 30 with remaining 42 gives
        ' 30, balance 60 gives 42.
        If m_InitControls = True Then Exit Sub
        Dim bID As Boolean = False
        Try
            If txtGiftCardNo.Text.Length >= m_MinGiftCardLength Then
                If m_iGiftCardPrevLength < txtGiftCardNo.Text.Length Then
                    Dim dMoney As Decimal = 0
                    btnApproveGiftCard.Enabled = False
                    For Each dRow As DataRow In m_DataGiftCardAll._DataSet.Tables("tGiftCardAll").Rows
                        dMoney = g_GetFieldDecimal(dRow("Money"))
                        If dRow("sNo").ToString.ToUpper = txtGiftCardNo.Text.ToUpper Then 'search if exists
                            If dMoney > 0 Then
                                btnApproveGiftCard.Enabled = True
                                If dMoney < txtRemainAmountGiftCard.Value Then
                                    txtAmountToChargeGiftCard.Maximum = dMoney
                                    txtAmountToChargeGiftCard.Value = dMoney
                                Else
                                    txtAmountToChargeGiftCard.Maximum = txtRemainAmountGiftCard.Value
                                    txtAmountToChargeGiftCard.Value = txtRemainAmountGiftCard.Value
                                End If
                                ' The matched card's ID is kept for btnApproveGiftCard_Click,
                                ' which looks the rows up again by this ID.
                                m_GiftCardID = g_GetFieldDecimal(dRow("ID"))
                                bID = True
                                Exit For
                            End If
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            Dim iTmp As Integer = 0
        End Try
        ' With no match, the charge is zeroed before its Maximum so the Value never sits above the
        ' new Maximum of 0.
        If bID = False Then
            txtAmountToChargeGiftCard.Value = 0
            txtAmountToChargeGiftCard.Maximum = 0
        End If
    End Sub
    ''' <summary>
    ''' A positive cash amount is queued with its change; a zero amount only fills in the exact
    ''' remaining amount, so a second press then records it.
    ''' </summary>
    Private Sub btnFinilizeCash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinilizeCash.Click
        Try
            If txtCash.Value > 0 Then
                ' The recorded amount is the tendered cash including change, so AddMoneyMove
                ' completes the sale whenever the cash reaches the remaining amount.
                AddMoneyMove(mainModule.enumPaymentType.Cash, txtCash.Value, txtChange.Value, "", Nothing)
            ElseIf txtCash.Value = 0 Then
                txtCash.Value = txtRemainAmount.Value
            End If
        Catch ex As Exception
            g_ErrorMessage("creating payment", ex.Message, "Attention", False)
        End Try
    End Sub
    Private Sub btnFinalizeCreditCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinalizeCreditCard.Click
        Try
            ' Credit and debit cards and cheques share this panel, and _iSelectedType says which
            ' one is recorded. The card number is required only when the matching ask-number
            ' setting is on.
            If _iSelectedType = mainModule.enumPaymentType.Check Then
                AddMoneyMove(mainModule.enumPaymentType.Check, txtAmountToCharge.Value, 0, "", Nothing)
            ElseIf _iSelectedType = mainModule.enumPaymentType.CreditCard Then
                If g_bPaymentCreditCardAskNumber = True AndAlso txtsCreditCardNo.Text.Length = 0 Then
                    MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Please, provide the card number."))
                Else
                    AddMoneyMove(mainModule.enumPaymentType.CreditCard, txtAmountToCharge.Value, 0, txtsCreditCardNo.Text, Nothing)
                End If
            Else
                If g_bPaymentDebitCardAskNumber = True AndAlso txtsCreditCardNo.Text.Length = 0 Then
                    MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Please, provide the card number."))
                Else
                    AddMoneyMove(mainModule.enumPaymentType.DebitCard, txtAmountToCharge.Value, 0, txtsCreditCardNo.Text, Nothing)
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("creating payment", ex.Message, "Attention", False)
        End Try
    End Sub
    Private Sub btnApproveGiftCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApproveGiftCard.Click
        ' The card is found by m_GiftCardID in both datasets; only the all-cards row must exist
        ' for the payment to be queued, and the customer row is adjusted only if this card belongs
        ' to the customer.
        Dim dRow As DataRow = g_GetRow(m_DataGiftCardAll._DataSet, m_GiftCardID, "ID")
        Dim dRowCustomerCard As DataRow = g_GetRow(m_DataGiftCard._DataSet, m_GiftCardID, "ID")
        If dRow IsNot Nothing Then
            AddMoneyMove(mainModule.enumPaymentType.GiftCard, txtAmountToChargeGiftCard.Value, 0, "", m_GiftCardID)
            ' The charged amount is taken off the in-memory balance so a second lookup of the same
            ' card in this sale sees what is left; AcceptChanges leaves the row unmodified. The
            ' database balance is drawn down separately in CreateAllMoneyMove.
            dRow("Money") -= txtAmountToChargeGiftCard.Value
            m_DataGiftCardAll._DataSet.AcceptChanges()
            If dRowCustomerCard IsNot Nothing Then
                dRowCustomerCard("Money") -= txtAmountToChargeGiftCard.Value
                m_DataGiftCard._DataSet.AcceptChanges()
            End If
        End If
    End Sub
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' A single warning is shown if any card payment was queued, because resetting here only
        ' drops queued items and does not reverse card charges.
        For Each cPayment As clsPaymentItem In m_ArrayMove
            If cPayment._iType = mainModule.enumPaymentType.CreditCard OrElse cPayment._iType = mainModule.enumPaymentType.DebitCard Then
                MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Attention!!!!!  There were some Credit/Debit Card transactions that need to be refunded."), "Attention")
                Exit For
            End If
        Next
        ' Gift-card amounts taken in this sale are added back to the in-memory balances.
        For Each tmp As clsPaymentItem In m_ArrayMove
            If tmp._iType = mainModule.enumPaymentType.GiftCard AndAlso tmp._GiftCardID.HasValue Then
                Dim dRow As DataRow = g_GetRow(m_DataGiftCardAll._DataSet, tmp._GiftCardID.Value, "ID")
                If dRow IsNot Nothing Then dRow("Money") += tmp._dAmount
                Dim dRow2 As DataRow = g_GetRow(m_DataGiftCard._DataSet, tmp._GiftCardID.Value, "ID")
                If dRow2 IsNot Nothing Then dRow2("Money") += tmp._dAmount
            End If
        Next
        ' Both datasets accept the restored balances so later lookups and the grid show the
        ' pre-sale amounts.
        m_DataGiftCardAll._DataSet.AcceptChanges()
        m_DataGiftCard._DataSet.AcceptChanges()
        ' The queue is emptied and the remaining amount returns to the full total, discarding
        ' every partial payment.
        m_ArrayMove.Clear()
        lblMessage.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Total") & " = " & _Total.ToString("###,###,##0.00")
        _RemainingAmount = _Total
        ' The cancel path closes the form when no panel is open, so it is called only while a
        ' panel is showing; the Cash type argument is ignored on cancel.
        If _iSelectedType >= 0 Then
            UcPaymentConsole1__ClickEvent(mainModule.enumPaymentType.Cash, True)
        End If
    End Sub
    ''' <summary>
    ''' Change is recomputed from the last recorded cash text: the excess over the remaining amount,
    ''' or 0. Text that does not parse, such as an empty box, leaves the change as it was; the flag
    ''' is cleared either way, so only a new edit triggers another update.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If m_btxtCash = True Then
            Try
                Dim dCash As Decimal = Decimal.Parse(m_txtCash_Text)
                If txtChange.Value <> (dCash - txtRemainAmount.Value) Then
                    If (dCash > txtRemainAmount.Value) Then
                        txtChange.Value = dCash - txtRemainAmount.Value
                    Else
                        txtChange.Value = 0
                    End If
                End If
            Catch ex As Exception
                Dim iTmp As Integer = 0
            End Try
            m_btxtCash = False
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds both gift-card datasets, disposing the previous ones first. A card's balance is the
    ''' sum of dCurrentAmount over its detail rows, and only valid cards with a positive balance are
    ''' returned; the all-cards list also drops blank numbers, and the customer list is filtered by
    ''' _CustomerID and ordered by issue date.
    ''' </summary>
    Private Sub InitGiftCards()
        Dim strSQL As String = ""

        If m_DataGiftCardAll IsNot Nothing Then
            m_DataGiftCardAll.Dispose()
        End If
        m_DataGiftCardAll = New clsData
        strSQL = "    SELECT tGiftCardAll.ID, ISNULL(tGiftCardAll.sNo, '') sNo, Q1.Amnt Money" & _
                 "            FROM tGiftCard  tGiftCardAll" & _
                 "       left join ( SELECT SUM(tGiftCardDetail.dCurrentAmount) Amnt, tGiftCardDetail.GiftCardID, MAX(tGiftCardDetail.dtDateIssued ) lastUpdated" & _
                 "                    FROM tGiftCardDetail GROUP By tGiftCardDetail.GiftCardID ) Q1" & _
                 "              ON Q1.GiftCardID = tGiftCardAll.ID" & _
                 "                    WHERE  tGiftCardAll.IsValid = 1 AND Q1.Amnt > 0 AND ISNULL(tGiftCardAll.sNo, '') <> ''" & _
                 "     ORDER BY tGiftCardAll.sNo     "
        m_DataGiftCardAll._AddTable(strSQL, "tGiftCardAll", "ID")
        ' Example: stored numbers of length 8 and 12 set the minimum to 8, so typing starts
        ' lookups at the eighth character; with no cards it stays 100.
        For Each dRow As DataRow In m_DataGiftCardAll._DataSet.Tables("tGiftCardAll").Rows
            If dRow("sNo").ToString.Length < m_MinGiftCardLength Then
                m_MinGiftCardLength = dRow("sNo").ToString.Length
            End If
        Next

        If m_DataGiftCard IsNot Nothing Then
            m_DataGiftCard.Dispose()
        End If
        m_DataGiftCard = New clsData
        strSQL = "    SELECT tGiftCard.ID, tGiftCard.sNo, Q1.Amnt Money" & _
                 "              FROM tGiftCard     " & _
                 "    left join ( SELECT SUM(tGiftCardDetail.dCurrentAmount) Amnt, tGiftCardDetail.GiftCardID, MAX(tGiftCardDetail.dtDateIssued ) lastUpdated" & _
                 "                    FROM tGiftCardDetail GROUP By tGiftCardDetail.GiftCardID ) Q1" & _
                 "              ON Q1.GiftCardID = tGiftCard.ID" & _
                 "                    WHERE  tGiftCard.IsValid = 1 AND Q1.Amnt > 0" & _
                 " AND tGiftCard.CustomerID =" & _CustomerID & "" & _
                 "    ORDER BY tGiftCard.dtDateIssued     "
        m_DataGiftCard._AddTable(strSQL, "tGiftCard", "ID")

        ' The column manager is built over the customer's dataset and then provides the table the
        ' grid binds to and its visual settings.
        PrepareDatasetGiftCard(m_DataGiftCard._DataSet)
        grdGiftCard.DataSource = m_clsDataManagerGiftCard.p_DataSet.Tables("tGiftCard")
        m_clsDataManagerGiftCard.SetGridVisuals(grdGiftCard)
    End Sub
    ''' <summary>
    ''' Replaces any previous manager with a new one for tGiftCard and defines the ID, number and
    ''' money columns with translated captions, money formatted as N2. Returns True only when the
    ''' manager was created; an exception is shown in a message box and gives False.
    ''' </summary>
    Private Function PrepareDatasetGiftCard(ByVal ds As DataSet) As Boolean
        Dim bReturn As Boolean = False
        Dim strTableName As String = "tGiftCard"
        Try
            If m_clsDataManagerGiftCard IsNot Nothing Then m_clsDataManagerGiftCard.Dispose()
            m_clsDataManagerGiftCard = clsManageData.GetNewManager(strTableName)
            If m_clsDataManagerGiftCard IsNot Nothing Then
                m_clsDataManagerGiftCard.p_DataSet = ds
                m_clsDataManagerGiftCard.AddColumn("ID", enumDataType.IntegerType, "ID", False, 0, "", -1 _
                                                , DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerGiftCard.AddColumn("sNo", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Number"), True, 200, "", 0 _
                                                , DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerGiftCard.AddColumn("Money", enumDataType.IntegerType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Money"), True, 100, "N2", 1 _
                                            , DataGridViewContentAlignment.MiddleLeft)

                bReturn = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return bReturn
    End Function
    ''' <summary>
    ''' Queues the payment, then either finishes the sale when it covers the remaining amount or
    ''' reduces the remainder. Example: total 100, card 60 leaves 40, then cash 50 is at least 40,
    ''' so every queued item is written and the form closes with _OK from CreateAllMoneyMove.
    ''' </summary>
    Private Sub AddMoneyMove(ByVal iType As mainModule.enumPaymentType, ByVal dAmount As Decimal, ByVal dChange As Decimal, ByVal sCrdtNo As String, ByVal GiftCardID As Decimal?)
        Dim cPayment As clsPaymentItem = Nothing

        If cPayment Is Nothing Then
            cPayment = New clsPaymentItem(iType, dAmount, dChange, sCrdtNo, GiftCardID)
            m_ArrayMove.Add(cPayment)
        End If
        If dAmount >= _RemainingAmount Then
            'do payment
            _OK = CreateAllMoneyMove()
            Me.Close()
        Else
            _RemainingAmount -= dAmount
            ' The label shows total and remaining amount, and the cancel path then returns to the
            ' type choice for the next payment.
            lblMessage.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Total") & "=" & _Total.ToString("###,###,##0.00") & "  " & g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Remaining Amount") & "=" & _RemainingAmount.ToString("###,###,##0.00")
            UcPaymentConsole1__ClickEvent(mainModule.enumPaymentType.Cash, True)
        End If
    End Sub

    ''' <summary>
    ''' Writes the queued payments as one money move. The header is submitted alone first so its ID
    ''' is known; the details, gift-card draw-downs and the order's IsPaid flag are then written by
    ''' one SubmitChanges. Returns True once that second submit succeeds.
    ''' </summary>
    Private Function CreateAllMoneyMove() As Boolean
        Dim dbData As New BrabeLioDataContext(g_strConnectionString), dbMoneyMove As tMoneyMove = Nothing, dbMoneyMoveDetail As tMoneyMoveDetail
        Dim dTotal As Decimal = _Total, dbOrder As tOrder, dAmount As Decimal
        Dim bCommitted As Boolean = False
        Try
            dbMoneyMove = New tMoneyMove
            dbMoneyMove.OrderID = _OrderID
            dbData.tMoneyMoves.InsertOnSubmit(dbMoneyMove)
            ' This submit fills dbMoneyMove.ID, which every detail row references below.
            dbData.SubmitChanges()
            For Each cPayment As clsPaymentItem In m_ArrayMove
                dbMoneyMoveDetail = New tMoneyMoveDetail
                dbMoneyMoveDetail.MoneyMoveID = dbMoneyMove.ID
                dbMoneyMoveDetail.iType = cPayment._iType
                dbMoneyMoveDetail.dAmount = cPayment._dAmount
                dbMoneyMoveDetail.dChange = cPayment._dChange
                dbMoneyMoveDetail.sCreditCardNo = cPayment._sCrdtNo
                dbMoneyMoveDetail.GiftCardID = cPayment._GiftCardID
                dbMoneyMoveDetail.dFactor = 1
                dbData.tMoneyMoveDetails.InsertOnSubmit(dbMoneyMoveDetail)
                If cPayment._iType = mainModule.enumPaymentType.GiftCard Then
                    dAmount = cPayment._dAmount
                    ' The card's detail rows with money left are consumed oldest first; paying 30
                    ' against rows of 20 and 50 empties the first (10 left to take) and lowers the
                    ' second to 40.
                    For Each dbGiftCardDetail As tGiftCardDetail In (From t In dbData.tGiftCardDetails Where t.GiftCardID = cPayment._GiftCardID AndAlso t.dCurrentAmount > 0 Order By t.dtDateIssued Select t)
                        If (dbGiftCardDetail.dCurrentAmount > dAmount) Then
                            dbGiftCardDetail.dCurrentAmount -= dAmount
                            dAmount = 0
                        Else
                            dAmount -= dbGiftCardDetail.dCurrentAmount
                            dbGiftCardDetail.dCurrentAmount = 0
                        End If
                        If dAmount = 0 Then Exit For
                    Next
                    ' Gift-card payments are removed from the points base, so loyalty points are
                    ' earned only on what was not paid by gift card.
                    dTotal -= cPayment._dAmount
                ElseIf cPayment._iType = mainModule.enumPaymentType.Cash Then
                    _CashTransaction += cPayment._dAmount
                End If
            Next

            dbOrder = (From t In dbData.tOrders Where t.ID = _OrderID Select t).FirstOrDefault
            If dbOrder IsNot Nothing Then
                dbOrder.IsPaid = True
                dbData.SubmitChanges()
                ' Set right after the submit so that an error in the points update below still
                ' reports the sale as written.
                bCommitted = True
                If g_GiftCardOnePointEveryX > 0 Then 'adding points if gift card
                    ' Example: total 100, gift card 30 and one point every 10 give floor(70 / 10)
                    ' = 7 points added to the customer of the order's contact.
                    Dim dPoints As Decimal = dTotal / g_GiftCardOnePointEveryX
                    dPoints = Math.Floor(dPoints)
                    g_DoUpdateRow(" ID = (SELECT CustomerID FROM tCustomerContact WHERE ID = " & dbOrder.CustomerContactID.ToString & " )", " dPointsEarned = dPointsEarned + " & dPoints.ToString, "tCustomer")
                End If
                Return True
            End If
        Catch ex As Exception
            g_ErrorMessage("creating payment", ex.Message, "Attention", False)
        End Try
        ' Reached on an exception or when no order matches _OrderID. If the sale was already
        ' written, True is returned; otherwise the header inserted above is deleted and False is
        ' returned, so _OK stays False.
        If bCommitted Then Return True
        ' An ID above 0 means the header reached the database. It is deleted through a new context
        ' so the details still pending in dbData are not submitted again; errors in this cleanup
        ' are dropped and False is still returned.
        If dbMoneyMove IsNot Nothing AndAlso g_GetFieldDecimal(dbMoneyMove.ID) > 0 Then
            Try
                Dim dbClean As New BrabeLioDataContext(g_strConnectionString)
                Dim dbHeader As tMoneyMove = (From t In dbClean.tMoneyMoves Where t.ID = dbMoneyMove.ID Select t).FirstOrDefault
                dbClean.tMoneyMoves.DeleteOnSubmit(dbHeader)
                dbClean.SubmitChanges()
            Catch ex As Exception
            End Try
        End If
        Return False
    End Function
    Private Sub EnableControls()
        Select Case _iSelectedType
            Case Else
        End Select
    End Sub
End Class
