Option Compare Text

''' <summary>
''' Shows one customer's email, password, discount ID and reward points. Edits are saved back to
''' tCustomer, and the points can be turned into gift card balance.
''' </summary>
Public Class frmCustomerDetails
    ''' <summary>
    ''' Key of the tCustomer row this form works on. The constructor sets it, and every query,
    ''' update, gift card and web service call uses it.
    ''' </summary>
    Public _CustomerID As Decimal

    Private m_data As clsData = Nothing

    ''' <summary>
    ''' True only while LoadData fills the text boxes, so the TextChanged handlers do not treat
    ''' loaded values as user edits.
    ''' </summary>
    Private m_bInitControls As Boolean = False

    ''' <summary>
    ''' Discount ID as read by the last LoadData, separate from whatever is typed into
    ''' txtCustomerDiscountID.
    ''' </summary>
    Private m_CustomerDiscountID As Decimal = Nothing

    'Language ID resources for the controls of this form:
    Private m_LanguageFormID As Decimal = Nothing

    Public Sub New(ByVal CustomerID As Decimal)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _CustomerID = CustomerID
    End Sub

    ''' <summary>
    ''' The language form ID is looked up before _ProcessForm runs. LoadData fills the fields, then
    ''' the form enters browse mode, so loading never leaves Save or Cancel enabled.
    ''' </summary>
    Private Sub frmCustomerDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sSQL As String = ""

        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)

        g_cLanguage._ProcessForm(Me)

        LoadData()

        EnableControlsForEditMode(False)

        ' A caller that sets _bForceGetEmail before showing the form gets a red email label, and
        ' btnClose then requires a valid email.
        If _bForceGetEmail Then
            lblsEmail.ForeColor = Color.Red
        End If

        g_SetIcon(Me)
    End Sub

    ''' <summary>
    ''' Typing in any of the three editable fields switches to edit mode, which disables Close and
    ''' Synch until Save or Cancel.
    ''' </summary>
    Private Sub txtsEmail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtsEmail.TextChanged
        If (m_bInitControls = False) Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub txtsPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtsPassword.TextChanged
        If (m_bInitControls = False) Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub txtCustomerDiscountID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustomerDiscountID.TextChanged
        If (m_bInitControls = False) Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim dblID As Decimal = 0

        If m_data._DataSet Is Nothing = False Then
            If m_data._DataSet.Tables.Count > 0 Then
                ' Writes email, password and discount ID to the customer's row. Single quotes are
                ' doubled so the text stays inside the SQL literals, e.g. O'Neil becomes O''Neil.
                ' Nothing is written if LoadData produced no dataset.
                g_DoUpdateRow(" ID = " & _CustomerID.ToString(), " sEmail = '" & txtsEmail.Text.Replace("'", "''") & "' ,  sPassword = '" & txtsPassword.Text.Replace("'", "''") & "',  CustomerDiscountID = " & txtCustomerDiscountID.Value.ToString & "", "tCustomer")
            End If
        End If

        EnableControlsForEditMode(False)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Reloads the row from the database, discarding typed changes. LoadData raises
        ' m_bInitControls, so the reload itself does not re-enter edit mode.
        LoadData()
        EnableControlsForEditMode(False)
    End Sub
    ''' <summary>
    ''' Moves the reward points onto a gift card the user picks. If the dialog is cancelled or the
    ''' card is not found, nothing changes.
    ''' </summary>
    Private Sub btnTopUp_Click(sender As Object, e As EventArgs) Handles btnTopUp.Click
        Try
            Dim frmSelGifcard As New frmSelectGiftCard(_CustomerID)
            frmSelGifcard.ShowDialog()

            If frmSelGifcard._OK Then
                Dim dbx As New BrabeLioDataContext(g_strConnectionString)
                Dim dbGiftCard As tGiftCard = (From t As tGiftCard In dbx.tGiftCards Where t.ID = frmSelGifcard._GiftCardID Select t).FirstOrDefault
                If dbGiftCard IsNot Nothing Then
                    Dim dbCardDetail As New tGiftCardDetail

                    dbCardDetail.GiftCardID = dbGiftCard.ID
                    ' Points become money at g_GiftCardOnePointWorth; e.g. 40 points at 0.25 each
                    ' give a current and original amount of 10.
                    dbCardDetail.dCurrentAmount = txtdPointsEarned.Value * g_GiftCardOnePointWorth
                    dbCardDetail.dOriginalAmount = txtdPointsEarned.Value * g_GiftCardOnePointWorth

                    ' The new balance row takes the card's own issue date, not the time of the
                    ' top-up.
                    dbCardDetail.dtDateIssued = dbGiftCard.dtDateIssued

                    dbx.tGiftCardDetails.InsertOnSubmit(dbCardDetail)

                    dbx.SubmitChanges()

                    ' Points are zeroed in tCustomer and on screen only after SubmitChanges
                    ' returns. If the insert throws, control jumps to the Catch and the customer
                    ' keeps the points.
                    g_DoUpdateRow(" ID = " & _CustomerID.ToString(), " dPointsEarned = 0 ", "tCustomer")
                    txtdPointsEarned.Value = 0
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("topping up gift card", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnCreatGiftCard_Click(sender As Object, e As EventArgs) Handles btnCreatGiftCard.Click
        Try
            ' A card can only be created from points when the customer has more than zero.
            If txtdPointsEarned.Value > 0 Then
                Dim frmGiftCardNo As New frmSelectGiftCardNumber("Select Gift Card Number")
                frmGiftCardNo.ShowDialog()

                If frmGiftCardNo._OK AndAlso frmGiftCardNo._Text.Trim.Length > 0 Then
                    Dim dbx As New BrabeLioDataContext(g_strConnectionString)

                    ' The number is trimmed and compared case-insensitively, so "ab12 " matches an
                    ' existing "AB12".
                    Dim dbExistingGiftCard As tGiftCard = (From t As tGiftCard In dbx.tGiftCards Where t.sNo.ToUpper = frmGiftCardNo._Text.Trim.ToUpper Select t).FirstOrDefault

                    If dbExistingGiftCard IsNot Nothing AndAlso dbExistingGiftCard.ID > 0 Then
                        MessageBox.Show("There is already a Gift Card with that number.", "Warning")
                    Else
                        Dim dbGiftCard As New tGiftCard

                        dbGiftCard.CustomerID = _CustomerID
                        dbGiftCard.dtDateIssued = Now
                        dbGiftCard.sNo = frmGiftCardNo._Text.Trim
                        dbGiftCard.IsValid = True
                        dbGiftCard.sPass = ""

                        dbx.tGiftCards.InsertOnSubmit(dbGiftCard)
                        ' The card is submitted before its detail row is built, so the detail
                        ' takes dbGiftCard.ID as it stands after this submit.
                        dbx.SubmitChanges()

                        Dim dbGiftCardDetail As New tGiftCardDetail

                        dbGiftCardDetail.GiftCardID = dbGiftCard.ID
                        dbGiftCardDetail.dCurrentAmount = txtdPointsEarned.Value * g_GiftCardOnePointWorth
                        dbGiftCardDetail.dOriginalAmount = txtdPointsEarned.Value * g_GiftCardOnePointWorth
                        dbGiftCardDetail.dtDateIssued = dbGiftCard.dtDateIssued

                        dbx.tGiftCardDetails.InsertOnSubmit(dbGiftCardDetail)
                        dbx.SubmitChanges()
                        ' As in the top-up, points are reset only after both inserts have been
                        ' submitted.
                        g_DoUpdateRow(" ID = " & _CustomerID.ToString(), " dPointsEarned = 0 ", "tCustomer")
                        txtdPointsEarned.Value = 0
                    End If
                End If

            Else
                MessageBox.Show("The customer has no reward points.", "Warning")
            End If

        Catch ex As Exception
            g_ErrorMessage("creating gift card", ex.Message, "Attention", False)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a gift card with the same number check as btnCreatGiftCard, but with a zero balance.
    ''' Works even when the customer has no points and leaves the points untouched.
    ''' </summary>
    Private Sub btnNewGiftCard_Click(sender As Object, e As EventArgs) Handles btnNewGiftCard.Click
        Try
            Dim frmGiftCardNo As New frmSelectGiftCardNumber("Select Gift Card Number")
            frmGiftCardNo.ShowDialog()

            If frmGiftCardNo._OK AndAlso frmGiftCardNo._Text.Trim.Length > 0 Then
                Dim dbx As New BrabeLioDataContext(g_strConnectionString)

                Dim dbExistingGiftCard As tGiftCard = (From t As tGiftCard In dbx.tGiftCards Where t.sNo.ToUpper = frmGiftCardNo._Text.Trim.ToUpper Select t).FirstOrDefault

                If dbExistingGiftCard IsNot Nothing AndAlso dbExistingGiftCard.ID > 0 Then
                    MessageBox.Show("There is already a Gift Card with that number.", "Warning")
                Else
                    Dim dbGiftCard As New tGiftCard

                    dbGiftCard.CustomerID = _CustomerID
                    dbGiftCard.dtDateIssued = Now
                    dbGiftCard.sNo = frmGiftCardNo._Text.Trim
                    dbGiftCard.IsValid = True
                    dbGiftCard.sPass = ""

                    dbx.tGiftCards.InsertOnSubmit(dbGiftCard)
                    dbx.SubmitChanges()

                    Dim dbGiftCardDetail As New tGiftCardDetail

                    dbGiftCardDetail.GiftCardID = dbGiftCard.ID
                    dbGiftCardDetail.dCurrentAmount = 0
                    dbGiftCardDetail.dOriginalAmount = 0

                    dbGiftCardDetail.dtDateIssued = dbGiftCard.dtDateIssued

                    dbx.tGiftCardDetails.InsertOnSubmit(dbGiftCardDetail)
                    dbx.SubmitChanges()
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("creating gift card", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnSynch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSynch.Click
        Dim ws As KitchenWS.km_server = clsSynch._GetWebServer()

        Try
            Dim sResult As String = ""

            Try
                ' Sends password, email, customer ID and discount ID with a verification string to
                ' the web service. The button is disabled in edit mode, so the values sent are
                ' those shown after the last load or save.
                sResult = ws.set_infomail_onlyparent(txtsPassword.Text, txtsEmail.Text, _CustomerID.ToString, txtCustomerDiscountID.Value.ToString, clsSynch._GetVerificationString())

                If sResult <> _CustomerID.ToString Then
                End If
            Catch ex As Exception
                ' Service errors are reported and swallowed, so the form stays open.
                g_ErrorMessage("synchronizing", ex.Message, "Attention", False)
            End Try

        Finally
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If _bForceGetEmail = False Then
            Me.Close()
        Else
            ' In forced-email mode Close refuses text shorter than 5 characters or failing
            ' g_IsEmailValid, and the form stays open.
            If txtsEmail.Text.Length < 5 OrElse g_IsEmailValid(txtsEmail.Text) = False Then
                MessageBox.Show("Please, provide a valid Email.")
                Exit Sub
            End If

            ' The accepted email is handed to the caller through _sEmail before closing.
            _sEmail = txtsEmail.Text

            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Replaces any previous clsData with a fresh one holding just this customer's row. The form
    ''' closes if the row is missing or loading throws.
    ''' </summary>
    Private Sub LoadData()

        Try
            Dim sSQL As String = ""

            If m_data Is Nothing = False Then
                m_data.Dispose()
                m_data = Nothing
            End If

            m_data = New clsData()

            sSQL = "  SELECT ID, Descr, CustomerDiscountID, sEmail, sPassword, dPointsEarned " & _
                   "   FROM tCustomer" & _
                   "   WHERE ID = " & _CustomerID.ToString()

            m_data._AddTable(sSQL, "tCustomer", "ID")

            If m_data._DataSet Is Nothing = False AndAlso m_data._DataSet.Tables.Count > 0 AndAlso m_data._DataSet.Tables(0).Rows.Count > 0 Then
                ' Suppresses the TextChanged handlers while the row's values are copied into the
                ' controls.
                m_bInitControls = True

                ' g_GetFieldText is given "" as the fallback for these text fields.
                txtsEmail.Text = g_GetFieldText(m_data._DataSet.Tables(0).Rows(0).Item("sEmail"), "")
                txtsPassword.Text = g_GetFieldText(m_data._DataSet.Tables(0).Rows(0).Item("sPassword"), "")
                txtCustomerDiscountID.Text = g_GetFieldDecimal(m_data._DataSet.Tables(0).Rows(0).Item("CustomerDiscountID"))
                txtdPointsEarned.Text = g_GetFieldDecimal(m_data._DataSet.Tables(0).Rows(0).Item("dPointsEarned"))
                m_CustomerDiscountID = g_GetFieldDecimal(m_data._DataSet.Tables(0).Rows(0).Item("CustomerDiscountID"))

                m_bInitControls = False
            Else
                Me.Close()
            End If
        Catch ex As Exception
            g_ErrorMessage("loading data", ex.Message, "Attention", False)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Edit mode enables Save and Cancel and disables Close and Synch; browse mode does the
    ''' reverse. This keeps the user from closing or synchronizing with unsaved edits.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit

        btnClose.Enabled = Not bGoToEdit
        btnSynch.Enabled = Not bGoToEdit
    End Sub

    ''' <summary>
    ''' Set by the caller before the form is shown, to make a valid email mandatory on Close.
    ''' </summary>
    Public _bForceGetEmail As Boolean = False
    ''' <summary>
    ''' Holds the validated email after a forced-email close, for the caller to read.
    ''' </summary>
    Public _sEmail As String = ""
End Class
