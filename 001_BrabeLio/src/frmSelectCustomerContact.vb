' A popup dialog that lists one customer's contacts and lets the caller pick a contact, create a
' new contact from a data row, or choose which contact is the default. The caller sets
' _ptStartingPoint and _currDataRow, calls _LoadList with the customer ID, and shows the form.
' After it closes, the caller reads _bOK, _ID and _bLinkToExistingCustomer. While set-default mode
' (m_SetDefaultMode) is on, a contact click saves that contact as the default instead of returning
' it, and the Cancel and new-address buttons stay disabled.
Imports System.Windows.Forms
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Linq
Public Class frmSelectCustomerContact

    Public _bOK As Boolean = False
    Public _bLinkToExistingCustomer As Boolean = False
    Public _ID As Integer = -1
    Public WriteOnly Property _SelectedContactID() As Decimal
        Set(ByVal value As Decimal)
            ucCustContact._SelectedContactID = value
        End Set
    End Property
    Public WriteOnly Property _DefaultContactID() As Decimal
        Set(ByVal value As Decimal)
            ucCustContact._DefaultContactID = value
        End Set
    End Property
    Public _ptStartingPoint As New Point
    Public _currDataRow As DataRow
    Private m_LanguageFormID As Decimal = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
    Private Sub frmSelectCustomerContact_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim nScreenWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Dim nScreenHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height
        ' Centres the form horizontally on the starting point, then shifts it left if it runs past
        ' the screen. For example, width 400, X 1800 and screen width 1920 give Left 1600 and
        ' Right 2000, so Left becomes 1600 - (80 + 2) = 1518.
        Me.Left = CInt(_ptStartingPoint.X - (Me.Width / 2))
        If Me.Right > nScreenWidth Then
            Me.Left = Me.Left - (Me.Right - nScreenWidth + 2)
        End If
        ' Places the form so the starting point sits 80% of the way down its height. A bottom
        ' overflow is then pulled up with a 5-pixel margin.
        Me.Top = CInt(_ptStartingPoint.Y - (Me.Height * 0.8))
        If Me.Bottom > nScreenHeight Then
            Me.Top = Me.Top - (Me.Bottom - nScreenHeight + 5)
        End If
        ' This clamp runs last, so a top of at least 10 wins over the bottom adjustment above.
        If Me.Top < 10 Then
            Me.Top = 10
        End If
        If Not (g_cLanguage Is Nothing) Then
            Me.btnNewShippingAddress.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Create New Address")
            Me.btnSetAsDefault.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Set Default (*)")
            Me.btnCancel.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Cancel")
        End If

        g_SetIcon(Me)
        ' Return Selected is enabled only when the contact list exists and holds at most one
        ' entry.
        btnReturnSelected.Enabled = (Not (ucCustContact Is Nothing) AndAlso Not (ucCustContact._CustomerContactList Is Nothing) AndAlso Not (ucCustContact._CustomerContactList._Count > 1))
    End Sub
    ''' <summary>
    ''' The customer ID must be set before _InitList so the list loads that customer's contacts.
    ''' This function always returns True.
    ''' </summary>
    Public Function _LoadList(ByVal pCustomerID As Decimal) As Boolean
        ucCustContact._CustomerID = pCustomerID
        ucCustContact._InitList()
        Return (True)
    End Function

    Private Sub btnReturnSelected_Click(sender As System.Object, e As System.EventArgs) Handles btnReturnSelected.Click
        ' Leaves _bOK False but sets the link flag, so the caller can tell this outcome apart from
        ' Cancel.
        _bOK = False
        _bLinkToExistingCustomer = True
        _ID = -1
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _bOK = False
        _ID = -1
        Me.Close()
    End Sub
    Private Sub ucCustContact__CustomerContact_Click(ByVal CustContactItem As ucItemCustomerContact) Handles ucCustContact._CustomerContact_Click
        ' In set-default mode, loads every contact whose CustomerID equals the clicked item's
        ' _ExtraID. It marks only the row with the clicked _ID as default and clears the flag on
        ' the others, then saves and reloads the list.
        If m_SetDefaultMode Then
            Try
                Dim db As New BrabeLioDataContext(g_strConnectionString)
                Dim query = From t In db.tCustomerContacts
                    Where t.CustomerID = CustContactItem._ExtraID
                    Select t
                If Not (query Is Nothing) Then
                    For Each row As tCustomerContact In query
                        If (row.ID = CustContactItem._ID) Then
                            row.IsDefault = True
                        Else
                            row.IsDefault = False
                        End If
                    Next row
                    db.SubmitChanges()
                    ucCustContact._InitList()
                End If
            Catch ex As Exception
                g_ErrorMessage("setting default contact", ex.Message, "Attention", False)
            Finally
                ' The Finally block leaves set-default mode and restores the buttons whether or
                ' not the save succeeded.
                btnSetAsDefault.Text = If(g_cLanguage Is Nothing, "Set Default (*)", g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Set Default (*)"))
                m_SetDefaultMode = False
                btnCancel.Enabled = True
                btnNewShippingAddress.Enabled = True
            End Try
        Else
            ' In normal mode a click returns the contact's ID, narrowed from Decimal to Integer,
            ' and closes with _bOK True.
            _ID = CInt(CustContactItem._ID)
            _bOK = True
            Me.Close()
        End If
    End Sub
    Private Sub btnNewShippingAddress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewShippingAddress.Click
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            ' The base phone is the current row's phone, cut at the first "(" when one appears
            ' after position 0, so an existing numeric suffix is dropped.
            Dim strPhone As String = CStr(_currDataRow("sPhone"))
            If (strPhone.IndexOf("(") > 0) Then strPhone = strPhone.Substring(0, strPhone.IndexOf("("))
            Dim query = From t In db.tCustomerContacts
                Where t.sPhone.IndexOf(strPhone) >= 0
                Select t
            If Not (query Is Nothing) Then
                ' Reads the number between "(" and ")" in each matching phone and keeps
                ' nMaxPhoneID one above the largest seen. For example, "555", "555(1)" and
                ' "555(3)" give 1, then 2, then 4, so the new phone is "555(4)".
                Dim nMaxPhoneID As Integer = 1
                For Each row As tCustomerContact In query
                    Dim nIndex1 As Integer = row.sPhone.IndexOf("(")
                    Dim nIndex2 As Integer = row.sPhone.IndexOf(")")
                    Dim nCurrID As Integer = 0
                    If ((nIndex1 > 0) AndAlso (nIndex2 > 0) AndAlso (nIndex1 < nIndex2)) Then
                        Dim strCurrID As String = row.sPhone.Substring(nIndex1 + 1, (nIndex2 - nIndex1 - 1))
                        Int32.TryParse(strCurrID, nCurrID)
                    End If
                    If Not (nCurrID < nMaxPhoneID) Then nMaxPhoneID = nCurrID + 1
                Next row
                strPhone = strPhone & "(" & nMaxPhoneID.ToString & ")"
            End If
            ' The new contact copies area, customer, names and bell from the current row. The
            ' other address fields are blank and it is not the default.
            Dim NewContact As New tCustomerContact()
            NewContact.AreaID = g_GetFieldDecimal(_currDataRow("AreaID"), Nothing)
            NewContact.CustomerID = CType(_currDataRow("CustomerID"), Decimal?)
            NewContact.IsDefault = False
            NewContact.isdeleted = False
            NewContact.sAddress2 = ""
            NewContact.sBell = CStr(_currDataRow("sBell"))
            NewContact.sComments = ""
            NewContact.sFloor = ""
            NewContact.sHouseNumber = ""
            NewContact.sLastName = CStr(_currDataRow("sLastName"))
            NewContact.sName = CStr(_currDataRow("sName"))
            NewContact.sPhone = strPhone
            NewContact.sApartment = ""

            db.tCustomerContacts.InsertOnSubmit(NewContact)
            db.SubmitChanges()
            ' SubmitChanges fills in the generated ID, which becomes the dialog's result.
            _ID = CInt(NewContact.ID)
        Catch ex As Exception
            g_ErrorMessage("creating new contact", ex.Message, "Attention", False)
        End Try
        ' This also runs after the Catch. In that case _ID keeps whatever value it held before.
        _bOK = True
        Me.Close()

    End Sub
    Dim m_SetDefaultMode As Boolean = False
    ''' <summary>
    ''' Each click toggles set-default mode. The button reads Cancel while the mode is active.
    ''' </summary>
    Private Sub btnSetAsDefault_Click(sender As System.Object, e As System.EventArgs) Handles btnSetAsDefault.Click
        If m_SetDefaultMode Then
            btnSetAsDefault.Text = If(g_cLanguage Is Nothing, "Set Default (*)", g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Set Default (*)"))
            m_SetDefaultMode = False
            btnCancel.Enabled = True
            btnNewShippingAddress.Enabled = True
        Else
            m_SetDefaultMode = True
            btnSetAsDefault.Text = If(g_cLanguage Is Nothing, "Cancel", g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Cancel"))
            btnCancel.Enabled = False
            btnNewShippingAddress.Enabled = False
        End If
    End Sub


End Class
