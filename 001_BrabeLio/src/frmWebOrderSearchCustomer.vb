''' <summary>
''' Links a web order to a customer of the shop. The order's customer data is shown beside a list
''' of the shop's customer contacts: those with the web customer's last name or one of its phones,
''' or all of them with "Show All Customers". After it closes: _bOK, _SelectedCustomerID and
''' _SelectedCustomerContactID; "I can't find the customer." closes with _bOK False.
''' </summary>
Public Class frmWebOrderSearchCustomer

    ''' <summary>
    ''' Must be set before the form loads.
    ''' </summary>
    Public _WebOrder As clsWebOrder
    ''' <summary>
    ''' Set True only by Link to Customer; Cancel, or closing the window any other way, leaves it
    ''' False.
    ''' </summary>
    Public _bOK As Boolean = False
    ''' <summary>
    ''' Owner customer of the chosen contact row; stays 0 unless a row was linked.
    ''' </summary>
    Public _SelectedCustomerID As Decimal = 0
    ''' <summary>
    ''' tCustomerContact ID of the chosen row; stays 0 unless a row was linked.
    ''' </summary>
    Public _SelectedCustomerContactID As Decimal = 0

    ''' <summary>
    ''' Replaced by InitTable; the grid binds to its table, and a DataTable bound this way shows its
    ''' DefaultView, so ApplyFilter narrows the grid.
    ''' </summary>
    Public m_Data As New clsData
    ''' <summary>
    ''' Rebuilt by PrepareDataset on each InitTable, after the previous one is disposed.
    ''' </summary>
    Private m_clsDataManager As clsManageData = Nothing
    ''' <summary>
    ''' Key for this form's localized strings, read first in Load.
    ''' </summary>
    Private m_LanguageFormID As Decimal = 0

    Private Sub frmWebOrderSearchCustomer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        ' The summary shows only the default contact, so _WebOrder and its _Customer must be set
        ' before the form loads.
        Dim oDefaultContact As clsWebOrderCustomerContact = _WebOrder._Customer._GetDefaultContact()
        Dim sText As String = _WebOrder._Customer._sEmail & vbCrLf
        sText &= oDefaultContact._sName & " " & oDefaultContact._sLastName & vbCrLf
        sText &= oDefaultContact._sPhone & vbCrLf
        sText &= oDefaultContact._sHouseNumber & " " & oDefaultContact._StreetID_Descr & vbCrLf
        ' Optional address lines are added only when non-empty, so no blank lines appear inside
        ' the address.
        If oDefaultContact._sAddress2.Length > 0 Then sText &= oDefaultContact._sAddress2 & vbCrLf
        sText &= oDefaultContact._AreaID_Descr & vbCrLf
        If oDefaultContact._PostCodeID_Descr.Length > 0 Then sText &= oDefaultContact._PostCodeID_Descr & vbCrLf
        ' A blank line separates the customer data from the order details.
        sText &= vbCrLf & _WebOrder._GetSmallDetailList()
        txtOrderData.Text = sText

        InitTable()
        g_SetIcon(Me)
    End Sub

    Private Sub chkShowAllCustomers_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowAllCustomers.CheckedChanged
        ' Re-filters the rows already loaded; the database is not read again.
        ApplyFilter()
    End Sub

    Private Sub grdCustomer_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdCustomer.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdCustomer.Rows(i).Height = 36
        Next
    End Sub

    Private Sub btnLinkToCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLinkToCustomer.Click
        ' With no row selected the form stays open and nothing is returned.
        If grdCustomer.SelectedRows.Count = 0 Then
            MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Please, select a Customer."), "Attention", MessageBoxButtons.OK)
            Exit Sub
        End If
        ' Both IDs come from the same selected row, so the customer is always the contact's owner.
        _SelectedCustomerID = g_GetFieldDecimal(grdCustomer.SelectedRows(0).Cells("CustomerID").Value)
        _SelectedCustomerContactID = g_GetFieldDecimal(grdCustomer.SelectedRows(0).Cells("ID").Value)
        _bOK = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _bOK = False
        Me.Close()
    End Sub

    Private Sub InitTable()
        grdCustomer.DataSource = Nothing
        If m_Data IsNot Nothing Then m_Data.Dispose()
        m_Data = New clsData

        ' Only undeleted contacts of undeleted customers; streets and areas are left-joined, so a
        ' contact without one still appears, with that column empty.
        m_Data._AddTable(" SELECT tCustomerContact.ID, tCustomerContact.CustomerID, tCustomer.Descr CustomerDescr, " &
                         "        tCustomerContact.sName, tCustomerContact.sLastName, tCustomerContact.sPhone, " &
                         "        tStreet.Descr StreetDescr, tCustomerContact.sHouseNumber, tArea.Descr AreaDescr, tCustomerContact.sAddress2 " &
                         "   FROM tCustomerContact " &
                         "  INNER JOIN tCustomer ON tCustomer.ID = tCustomerContact.CustomerID " &
                         "   LEFT JOIN tStreet ON tStreet.ID = tCustomerContact.StreetID " &
                         "   LEFT JOIN tArea ON tArea.ID = tCustomerContact.AreaID " &
                         "  WHERE tCustomerContact.isdeleted = 0 AND tCustomer.isdeleted = 0 " &
                         "  ORDER BY tCustomer.Descr, tCustomerContact.sLastName ", "tCustomerContact", "ID")

        PrepareDataset(m_Data._DataSet)
        grdCustomer.DataSource = m_clsDataManager.p_DataSet.Tables("tCustomerContact")
        m_clsDataManager.SetGridVisuals(grdCustomer)
        ' The filter is applied after binding, so the grid opens already narrowed to the likely
        ' matches.
        ApplyFilter()
    End Sub

    ''' <summary>
    ''' Unless all customers are shown, keeps the contacts with the web customer's last name or one
    ''' of its phones.
    ''' </summary>
    Private Sub ApplyFilter()
        ' The checkbox handler can call this before InitTable has loaded the table, and then
        ' nothing is done.
        If m_Data Is Nothing OrElse Not m_Data._DataSet.Tables.Contains("tCustomerContact") Then Exit Sub
        Dim dv As DataView = m_Data._DataSet.Tables("tCustomerContact").DefaultView
        If chkShowAllCustomers.Checked Then
            dv.RowFilter = ""
            Exit Sub
        End If
        ' Each value becomes a literal of the filter expression, with its quotes doubled.
        Dim sFilter As String = "sLastName = '" & _WebOrder._Customer._GetDefaultContact()._sLastName.Trim.Replace("'", "''") & "'"
        For Each sPhone As String In _WebOrder._Customer._PhoneList.Split(","c)
            ' Empty pieces, such as those left by a trailing comma, add no condition; phones must
            ' match exactly after trimming.
            If sPhone.Trim.Length > 0 Then sFilter &= " OR sPhone = '" & sPhone.Trim.Replace("'", "''") & "'"
        Next
        dv.RowFilter = sFilter
    End Sub

    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        Dim bRetVal As Boolean = False
        Try
            If m_clsDataManager IsNot Nothing Then m_clsDataManager.Dispose()

            ' A new manager for every load; the previous one was disposed just above.
            m_clsDataManager = clsManageData.GetNewManager("tCustomerContact")
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.p_DataSet = ds
                ' ID and CustomerID carry no width, but btnLinkToCustomer reads both cells, so
                ' they must stay in the table.
                m_clsDataManager.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("CustomerID", 1, "CustomerID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("CustomerDescr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Customer"), True, 160, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sName", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Firtst Name"), True, 100, "", 1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sLastName", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Last Name"), True, 120, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sPhone", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Phone"), True, 110, "", 3, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("StreetDescr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Street"), True, 150, "", 4, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sHouseNumber", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "House No"), True, 60, "", 5, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("AreaDescr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Area"), True, 110, "", 6, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sAddress2", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "Address 2"), True, 110, "", 7, DataGridViewContentAlignment.MiddleLeft)
                bRetVal = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return bRetVal
    End Function

End Class
