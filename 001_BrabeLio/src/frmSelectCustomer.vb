''' <summary>
''' Picks an existing customer to link an order to. The list holds one row per contact of the
''' customers that are not deleted; the text typed in the search box narrows it down by customer,
''' name, last name, phone or street. After it closes: _OK, the customer, and the address fields of
''' the picked contact.
''' </summary>
Public Class frmSelectCustomer

    ''' <summary>
    ''' Set to True only by btnReturnSelected; Cancel, or closing the form any other way, leaves it
    ''' False.
    ''' </summary>
    Public _OK As Boolean = False
    Public _CustomerID As Decimal = 0
    ''' <summary>
    ''' These fields keep their defaults until a row is returned. Street, area and postcode come
    ''' from left joins, so a contact without one of them gives an empty descriptor.
    ''' </summary>
    Public _AreaID As Decimal = 0
    Public _PostCodeID As Decimal = 0
    Public _StreetID As Decimal = 0
    Public _AreaDescr As String = ""
    Public _sStreetDescr As String = ""
    Public _sPostCodeDescr As String = ""
    Public _sHouseNumber As String = ""
    Public _sAddress2 As String = ""
    Public _sApartment As String = ""
    Public _sBell As String = ""
    Public _sComments As String = ""
    Public _sFloor As String = ""
    Public _sLastName As String = ""
    Public _sName As String = ""

    ''' <summary>
    ''' Dataset behind the grid; InitTable disposes it and replaces it.
    ''' </summary>
    Public m_Data As New clsData
    Private m_clsDataManager As clsManageData = Nothing

    Private Sub frmSelectCustomer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g_cLanguage._ProcessForm(Me)
        InitTable()
        g_SetIcon(Me)
        ' InitTable has already applied any search text, so the user can start typing at once.
        txtSearch.Focus()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Each keystroke only changes the RowFilter of the loaded table; the query is not run
        ' again.
        ApplyFilter()
    End Sub

    Private Sub grdCustomer_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdCustomer.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            ' Binding adds all of its rows in one event, so each row in the added range gets the
            ' height.
            grdCustomer.Rows(i).Height = 38
        Next
    End Sub

    Private Sub grdCustomer_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdCustomer.CellDoubleClick
        ' Double-clicking a data row returns it; header double-clicks (RowIndex -1) are ignored.
        If e.RowIndex >= 0 Then btnReturnSelected_Click(Me, Nothing)
    End Sub

    Private Sub btnReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click
        If grdCustomer.SelectedRows.Count = 0 Then
            MessageBox.Show("Please, select a Customer.", "Attention", MessageBoxButtons.OK)
            Exit Sub
        End If
        Dim r As DataGridViewRow = grdCustomer.SelectedRows(0)
        ' Values are read from the grid cells by column name. The hidden columns added in
        ' PrepareDataset have to exist in the grid for these reads to work.
        _CustomerID = g_GetFieldDecimal(r.Cells("CustomerID").Value)
        _AreaID = g_GetFieldDecimal(r.Cells("AreaID").Value)
        _PostCodeID = g_GetFieldDecimal(r.Cells("PostCodeID").Value)
        _StreetID = g_GetFieldDecimal(r.Cells("StreetID").Value)
        _AreaDescr = g_GetFieldText(r.Cells("AreaDescr").Value, "")
        _sStreetDescr = g_GetFieldText(r.Cells("StreetDescr").Value, "")
        _sPostCodeDescr = g_GetFieldText(r.Cells("PostCodeDescr").Value, "")
        _sHouseNumber = g_GetFieldText(r.Cells("sHouseNumber").Value, "")
        _sAddress2 = g_GetFieldText(r.Cells("sAddress2").Value, "")
        _sApartment = g_GetFieldText(r.Cells("sApartment").Value, "")
        _sBell = g_GetFieldText(r.Cells("sBell").Value, "")
        _sComments = g_GetFieldText(r.Cells("sComments").Value, "")
        _sFloor = g_GetFieldText(r.Cells("sFloor").Value, "")
        _sLastName = g_GetFieldText(r.Cells("sLastName").Value, "")
        _sName = g_GetFieldText(r.Cells("sName").Value, "")
        _OK = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _OK = False
        Me.Close()
    End Sub

    Private Sub InitTable()
        grdCustomer.DataSource = Nothing
        If m_Data IsNot Nothing Then m_Data.Dispose()
        m_Data = New clsData

        ' The inner join and the two deleted flags keep only contacts of customers that exist and
        ' are not deleted. The left joins keep contacts without a street, area or postcode.
        m_Data._AddTable(" SELECT tCustomerContact.ID, tCustomerContact.CustomerID, tCustomer.Descr CustomerDescr, " &
                         "        tCustomerContact.sName, tCustomerContact.sLastName, tCustomerContact.sPhone, " &
                         "        tCustomerContact.StreetID, tStreet.Descr StreetDescr, tCustomerContact.sHouseNumber, " &
                         "        tCustomerContact.AreaID, tArea.Descr AreaDescr, tCustomerContact.PostCodeID, tPostCode.Descr PostCodeDescr, " &
                         "        tCustomerContact.sAddress2, tCustomerContact.sApartment, tCustomerContact.sBell, " &
                         "        tCustomerContact.sFloor, tCustomerContact.sComments " &
                         "   FROM tCustomerContact " &
                         "  INNER JOIN tCustomer ON tCustomer.ID = tCustomerContact.CustomerID " &
                         "   LEFT JOIN tStreet ON tStreet.ID = tCustomerContact.StreetID " &
                         "   LEFT JOIN tArea ON tArea.ID = tCustomerContact.AreaID " &
                         "   LEFT JOIN tPostCode ON tPostCode.ID = tCustomerContact.PostCodeID " &
                         "  WHERE tCustomerContact.isdeleted = 0 AND tCustomer.isdeleted = 0 " &
                         "  ORDER BY tCustomer.Descr, tCustomerContact.sLastName ", "tCustomerContact", "ID")

        PrepareDataset(m_Data._DataSet)
        grdCustomer.DataSource = m_clsDataManager.p_DataSet.Tables("tCustomerContact")
        m_clsDataManager.SetGridVisuals(grdCustomer)
        ' Applies the search text again to the newly loaded table.
        ApplyFilter()
    End Sub

    ''' <summary>
    ''' Keeps the rows whose customer, name, last name, phone or street contains the search text.
    ''' </summary>
    Private Sub ApplyFilter()
        ' Returns when the table is not loaded yet, for example when the search text changes
        ' before InitTable has run.
        If m_Data Is Nothing OrElse Not m_Data._DataSet.Tables.Contains("tCustomerContact") Then Exit Sub
        Dim sText As String = txtSearch.Text.Trim
        If sText.Length = 0 Then
            m_Data._DataSet.Tables("tCustomerContact").DefaultView.RowFilter = ""
        Else
            ' The text becomes a literal of the filter expression: quotes doubled, wildcards bracketed.
            sText = sText.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
            ' Matches the text anywhere in a column. For example, O'Neil gives the filter
            ' CustomerDescr LIKE '%O''Neil%' OR sName LIKE '%O''Neil%' and so on; a null column
            ' does not match its term.
            Dim sLike As String = " LIKE '%" & sText & "%'"
            m_Data._DataSet.Tables("tCustomerContact").DefaultView.RowFilter =
                "CustomerDescr" & sLike & " OR sName" & sLike & " OR sLastName" & sLike & " OR sPhone" & sLike & " OR StreetDescr" & sLike
        End If
    End Sub

    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        Dim bRetVal As Boolean = False
        Try
            ' The previous manager is disposed before a new one is made for the new dataset.
            If m_clsDataManager IsNot Nothing Then m_clsDataManager.Dispose()

            m_clsDataManager = clsManageData.GetNewManager("tCustomerContact")
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.p_DataSet = ds
                m_clsDataManager.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("CustomerID", 1, "CustomerID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("CustomerDescr", 0, "Customer", True, 180, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sName", 0, "First Name", True, 110, "", 1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sLastName", 0, "Last Name", True, 130, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sPhone", 0, "Phone", True, 120, "", 3, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("StreetDescr", 0, "Street", True, 160, "", 4, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sHouseNumber", 0, "House No", True, 70, "", 5, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("AreaDescr", 0, "Area", True, 120, "", 6, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("PostCodeDescr", 0, "Post Code", True, 80, "", 7, DataGridViewContentAlignment.MiddleLeft)
                ' These columns are not shown, but btnReturnSelected reads them from the grid
                ' cells, so they must still be added.
                For Each sHidden As String In New String() {"StreetID", "AreaID", "PostCodeID", "sAddress2", "sApartment", "sBell", "sFloor", "sComments"}
                    m_clsDataManager.AddColumn(sHidden, 0, sHidden, False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                Next
                bRetVal = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return bRetVal
    End Function

End Class
