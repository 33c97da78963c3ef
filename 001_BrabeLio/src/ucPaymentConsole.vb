''' <summary>
''' Shows a vertical column of payment-method buttons and stacks them evenly down the control. Which
''' buttons appear depends on global allow flags, with a separate set of flags for refunds. _Refresh
''' rebuilds the ordered list of visible buttons and then calls _Arrange, which sizes and positions
''' each button from that list in order. Pressing a method button cuts the list to that button plus
''' Cancel, disables it, hides the other methods and raises _ClickEvent with its payment type. The
''' click handlers do not call _Arrange, so the remaining buttons keep their old positions until
''' _Arrange is called again.
''' </summary>
Public Class ucPaymentConsole
    ''' <summary>
    ''' The order of this list is the top-to-bottom screen order used by _Arrange, and _Refresh
    ''' always puts Cash first and Cancel last.
    ''' </summary>
    Public _VisibleButtonArray As New List(Of Button)
    ''' <summary>
    ''' Read only by _Refresh to pick the refund flags over the sale flags, so set it before calling
    ''' _Refresh.
    ''' </summary>
    Public _IsRefund As Boolean = False

    ''' <summary>
    ''' When bCancel is True the Cancel button was pressed and iType is always Cash, so listeners
    ''' should check bCancel before iType.
    ''' </summary>
    Public Delegate Sub _Click(ByVal iType As enumPaymentType, ByVal bCancel As Boolean)

    Public Event _ClickEvent As _Click

    Private Sub ucPaymentConsole_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If (Not Me.DesignMode) Then

        End If
    End Sub

    Public Sub _Refresh()
        ' Clearing first stops repeated _Refresh calls from adding the same buttons twice.
        If _VisibleButtonArray.Count > 0 Then
            _VisibleButtonArray.RemoveRange(0, _VisibleButtonArray.Count)
        End If

        ' Cash is shown in both sale and refund mode, with no allow flag.
        _VisibleButtonArray.Add(btnCash)
        btnCash.Visible = True

        If (_IsRefund = False) Then
            'sale
            If (g_bPaymentAllowCreditCard) Then
                _VisibleButtonArray.Add(btnCrediCard)
                btnCrediCard.Visible = True
            Else
                btnCrediCard.Visible = False
            End If

            If (g_bPaymentAllowDebitCard) Then
                _VisibleButtonArray.Add(btnDebitCard)
                btnDebitCard.Visible = True
            Else
                btnDebitCard.Visible = False
            End If

            If (g_bPaymentAllowCheck) Then
                _VisibleButtonArray.Add(btnCheck)
                btnCheck.Visible = True
            Else
                btnCheck.Visible = False
            End If

            If (g_bPaymentAllowGiftCard) Then
                _VisibleButtonArray.Add(btnGiftCard)
                btnGiftCard.Visible = True
            Else
                btnGiftCard.Visible = False
            End If
            ' Cancel goes last so it sits at the bottom of the stack.
            _VisibleButtonArray.Add(btnCancel)
        Else
            'refund
            If (g_bPaymentAllowCreditCardRefund) Then
                _VisibleButtonArray.Add(btnCrediCard)
                btnCrediCard.Visible = True
            Else
                btnCrediCard.Visible = False
            End If

            If (g_bPaymentAllowDebitCardRefund) Then
                _VisibleButtonArray.Add(btnDebitCard)
                btnDebitCard.Visible = True
            Else
                btnDebitCard.Visible = False
            End If

            If (g_bPaymentAllowCheckRefund) Then
                _VisibleButtonArray.Add(btnCheck)
                btnCheck.Visible = True
            Else
                btnCheck.Visible = False
            End If

            If (g_bPaymentAllowGiftCardRefund) Then
                _VisibleButtonArray.Add(btnGiftCard)
                btnGiftCard.Visible = True
            Else
                btnGiftCard.Visible = False
            End If
            _VisibleButtonArray.Add(btnCancel)
        End If

        ' A method click disables the chosen button, so every method button is re-enabled here for
        ' the next payment.
        btnCash.Enabled = True
        btnCrediCard.Enabled = True
        btnDebitCard.Enabled = True
        btnCheck.Enabled = True
        btnGiftCard.Enabled = True

        _Arrange()
    End Sub

    Private Sub btnCash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCash.Click
        ' After this the list holds two entries, so a later _Arrange gives each button roughly
        ' half the height.
        _VisibleButtonArray.RemoveRange(0, _VisibleButtonArray.Count)
        _VisibleButtonArray.Add(btnCash)
        _VisibleButtonArray.Add(btnCancel)

        ' Disabling the pressed button stops a second click from raising the event again.
        btnCash.Enabled = False
        btnCrediCard.Visible = False
        btnDebitCard.Visible = False
        btnCheck.Visible = False
        btnGiftCard.Visible = False

        RaiseEvent _ClickEvent(enumPaymentType.Cash, False)
    End Sub

    Private Sub btnCrediCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCrediCard.Click
        _VisibleButtonArray.RemoveRange(0, _VisibleButtonArray.Count)
        _VisibleButtonArray.Add(btnCrediCard)
        _VisibleButtonArray.Add(btnCancel)

        btnCrediCard.Enabled = False
        btnCash.Visible = False
        btnDebitCard.Visible = False
        btnCheck.Visible = False
        btnGiftCard.Visible = False

        RaiseEvent _ClickEvent(enumPaymentType.CreditCard, False)
    End Sub

    Private Sub btnDebitCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDebitCard.Click
        _VisibleButtonArray.RemoveRange(0, _VisibleButtonArray.Count)
        _VisibleButtonArray.Add(btnDebitCard)
        _VisibleButtonArray.Add(btnCancel)

        btnDebitCard.Enabled = False
        btnCash.Visible = False
        btnCrediCard.Visible = False
        btnCheck.Visible = False
        btnGiftCard.Visible = False

        RaiseEvent _ClickEvent(enumPaymentType.DebitCard, False)
    End Sub

    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        _VisibleButtonArray.RemoveRange(0, _VisibleButtonArray.Count)
        _VisibleButtonArray.Add(btnCheck)
        _VisibleButtonArray.Add(btnCancel)

        btnCheck.Enabled = False
        btnCash.Visible = False
        btnCrediCard.Visible = False
        btnDebitCard.Visible = False
        btnGiftCard.Visible = False

        RaiseEvent _ClickEvent(enumPaymentType.Check, False)
    End Sub

    Private Sub btnGiftCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGiftCard.Click
        _VisibleButtonArray.RemoveRange(0, _VisibleButtonArray.Count)
        _VisibleButtonArray.Add(btnGiftCard)
        _VisibleButtonArray.Add(btnCancel)

        btnGiftCard.Enabled = False
        btnCash.Visible = False
        btnCrediCard.Visible = False
        btnDebitCard.Visible = False
        btnCheck.Visible = False

        RaiseEvent _ClickEvent(enumPaymentType.GiftCard, False)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The Cancel list and visibility are left unchanged here.
        RaiseEvent _ClickEvent(enumPaymentType.Cash, True)
    End Sub

    Public Sub _Arrange()
        ' Height takes 90% of the control less 10 pixels, split by the button count. For example,
        ' a height of 410 with 5 buttons gives (400 * 0.9) / 5 = 72.
        Dim iButtonHeight As Long = ((Me.Height - 10) * 0.9) / System.Convert.ToDouble(Decimal.Parse(CStr(_VisibleButtonArray.Count)))
        ' The width is 92% and the left offset is 4%, leaving an equal 4% margin on each side.
        Dim iButtonWidth As Long = Me.Width * 0.92
        Dim iButtonLeft As Long
        ' The gap is 8% of the height spread over count + 1 spaces, one above each button and one
        ' below the last. For 410 and 5 buttons, 32.8 / 6 ≈ 5.47 becomes 5 when stored in a Long.
        Dim iButtonTop As Long = (Me.Height * 0.08) / System.Convert.ToDouble(Decimal.Parse(CStr(_VisibleButtonArray.Count + 1)))
        iButtonLeft = Me.Width * 0.04
        Dim iIndex As Int32

        For iIndex = 0 To _VisibleButtonArray.Count - 1
            ' Each button sits one gap plus one button height below the previous one. With gap 5
            ' and height 72, index 2 gets (5 + 72) * 2 + 5 = 159, and the fifth button ends at
            ' 385.
            _VisibleButtonArray(iIndex).Top = (iButtonTop + iButtonHeight) * iIndex + iButtonTop
            _VisibleButtonArray(iIndex).Left = iButtonLeft
            _VisibleButtonArray(iIndex).Width = iButtonWidth
            _VisibleButtonArray(iIndex).Height = iButtonHeight
        Next
    End Sub

End Class
