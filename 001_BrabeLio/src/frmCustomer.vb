''' <summary>
''' Customer editor: adds, edits and deletes customers with their contact (name, phone, address).
''' The list shows each customer with its default contact, or every contact on its own row when
''' "Show each contact separately" is checked; then edits and deletes work on that contact.
''' </summary>
Public Class frmCustomer

#Region " members "

    ''' <summary>
    ''' Holds the dataset behind the grid. InitTable disposes it and builds a new one on each
    ''' reload, and ApplyFilter filters its "tCustomer" table.
    ''' </summary>
    Public m_Data As New clsData
    ''' <summary>
    ''' Rebuilt by PrepareDataset on each reload, with the previous one disposed first; the grid
    ''' binds to the "tCustomer" table of its p_DataSet.
    ''' </summary>
    Private m_clsDataManager As clsManageData = Nothing

    ''' <summary>
    ''' Copied from the selected grid row by grdCustomer_SelectionChanged; Save, Delete and physical
    ''' delete read these IDs instead of the row.
    ''' </summary>
    Private m_SelectedCustomerID As Decimal = 0
    Private m_SelectedContactID As Decimal = 0
    ''' <summary>
    ''' True while code fills the fields or the grid, so the change handlers neither switch to edit
    ''' mode nor reload the table.
    ''' </summary>
    Private m_bInitControls As Boolean = False
    ''' <summary>
    ''' Set by Add and cleared after Save or Cancel; it decides whether Save creates a new customer
    ''' or loads the selected one.
    ''' </summary>
    Private m_bInsertMode As Boolean = False
    ''' <summary>
    ''' Found from the form's type name on load and used to look up the translated delete question.
    ''' </summary>
    Private m_LanguageFormID As Decimal = 0

    ''' <summary>
    ''' IDs behind the combo items; index 0 is the blank item (Nothing).
    ''' </summary>
    Private m_StreetArray As New List(Of Decimal?)
    ''' <summary>
    ''' Like m_StreetArray, each list stays the same length as its combo, so a combo index picks the
    ''' ID at that index.
    ''' </summary>
    Private m_AreaArray As New List(Of Decimal?)
    Private m_PostCodeArray As New List(Of Decimal?)

#End Region

#Region "init"

    ''' <summary>
    ''' Order matters here: the language is applied first, and the combos are filled before
    ''' InitTable, because binding the grid raises SelectionChanged, which looks IDs up in the combo
    ''' lists.
    ''' </summary>
    Private Sub frmCustomer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        m_bInitControls = True
        FillCombos()
        ' The form opens in browse mode, with Save and Cancel off.
        EnableControlsForEditMode(False)
        InitTable()
        m_bInitControls = False
        g_SetIcon(Me)
    End Sub

    ''' <summary>
    ''' Each combo is cleared and refilled together with its ID list, so index i means the same
    ''' entry in both; deleted entries are left out and the rest sorted by description.
    ''' </summary>
    Private Sub FillCombos()
        Dim db As New BrabeLioDataContext(g_strConnectionString)

        cmbStreet.Items.Clear() : m_StreetArray.Clear()
        ' The blank item at index 0 pairs with Nothing, so a contact with no street shows blank
        ' and saving index 0 stores no street.
        cmbStreet.Items.Add(" ") : m_StreetArray.Add(Nothing)
        For Each oStreet As tStreet In (From t In db.tStreets Where Not t.IsDeleted Order By t.Descr Select t)
            cmbStreet.Items.Add(g_GetFieldText(oStreet.Descr, ""))
            m_StreetArray.Add(oStreet.ID)
        Next

        cmbArea.Items.Clear() : m_AreaArray.Clear()
        cmbArea.Items.Add(" ") : m_AreaArray.Add(Nothing)
        For Each oArea As tArea In (From t In db.tAreas Where Not t.IsDeleted Order By t.Descr Select t)
            cmbArea.Items.Add(g_GetFieldText(oArea.Descr, ""))
            m_AreaArray.Add(oArea.ID)
        Next

        cmbPostCode.Items.Clear() : m_PostCodeArray.Clear()
        cmbPostCode.Items.Add(" ") : m_PostCodeArray.Add(Nothing)
        For Each oPostCode As tPostCode In (From t In db.tPostCodes Where Not t.IsDeleted Order By t.Descr Select t)
            cmbPostCode.Items.Add(g_GetFieldText(oPostCode.Descr, ""))
            m_PostCodeArray.Add(oPostCode.ID)
        Next
    End Sub

    Private Sub grdCustomer_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdCustomer.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdCustomer.Rows(i).Height = 38
        Next
    End Sub

    Private Sub grdCustomer_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCustomer.SelectionChanged
        ' With no selected row, for example while the grid is being rebound, the fields keep what
        ' they show.
        If grdCustomer.SelectedRows.Count = 0 Then Exit Sub
        Dim r As DataGridViewRow = grdCustomer.SelectedRows(0)
        Try
            ' Filling the fields raises their change events; the flag stops those from putting the
            ' form into edit mode.
            m_bInitControls = True
            m_SelectedCustomerID = g_GetFieldDecimal(r.Cells("CustomerID").Value)
            m_SelectedContactID = g_GetFieldDecimal(r.Cells("ContactID").Value)
            txtDescr.Text = g_GetFieldText(r.Cells("Descr").Value, "")
            txtsName.Text = g_GetFieldText(r.Cells("sName").Value, "")
            txtsLastName.Text = g_GetFieldText(r.Cells("sLastName").Value, "")
            txtsPhone.Text = g_GetFieldText(r.Cells("sPhone").Value, "")
            txtsHouseNumber.Text = g_GetFieldText(r.Cells("sHouseNumber").Value, "")
            txtsAddress2.Text = g_GetFieldText(r.Cells("sAddress2").Value, "")
            txtsFloor.Text = g_GetFieldText(r.Cells("sFloor").Value, "")
            txtsBell.Text = g_GetFieldText(r.Cells("sBell").Value, "")
            txtsApartment.Text = g_GetFieldText(r.Cells("sApartment").Value, "")
            txtsComments.Text = g_GetFieldText(r.Cells("sComments").Value, "")
            ' IndexOf gives -1 for an ID that isn't in the list, such as a street now flagged
            ' deleted; Math.Max turns that into 0, the blank item.
            cmbStreet.SelectedIndex = Math.Max(0, m_StreetArray.IndexOf(g_GetFieldDecimal(r.Cells("StreetID").Value)))
            cmbArea.SelectedIndex = Math.Max(0, m_AreaArray.IndexOf(g_GetFieldDecimal(r.Cells("AreaID").Value)))
            cmbPostCode.SelectedIndex = Math.Max(0, m_PostCodeArray.IndexOf(g_GetFieldDecimal(r.Cells("PostCodeID").Value)))
        Catch ex As Exception
            ' some necessary field can not be evaluated
        Finally
            ' Reset in Finally, so a failed cell lookup can't leave the change handlers switched
            ' off.
            m_bInitControls = False
        End Try
    End Sub

    ''' <summary>
    ''' Any user edit locks the grid, search and other buttons until Save or Cancel.
    ''' </summary>
    Private Sub EditControls_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged, txtsName.TextChanged, txtsLastName.TextChanged, txtsPhone.TextChanged, txtsHouseNumber.TextChanged, txtsAddress2.TextChanged, txtsFloor.TextChanged, txtsBell.TextChanged, txtsApartment.TextChanged, txtsComments.TextChanged, cmbStreet.SelectedIndexChanged, cmbArea.SelectedIndexChanged, cmbPostCode.SelectedIndexChanged
        If Not m_bInitControls Then EnableControlsForEditMode(True)
    End Sub

    Private Sub chkShowContactSeparately_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowContactSeparately.CheckedChanged
        ' Switching between one row per customer and one row per contact needs a new query, not
        ' just a filter.
        If Not m_bInitControls Then InitTable()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Filters the loaded rows only; nothing is read from the database again.
        ApplyFilter()
    End Sub

#End Region

#Region "buttons"

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Clearing runs under the flag, and edit mode is then turned on once, explicitly.
        m_bInitControls = True
        For Each txt As TextBox In New TextBox() {txtDescr, txtsName, txtsLastName, txtsPhone, txtsHouseNumber, txtsAddress2, txtsFloor, txtsBell, txtsApartment, txtsComments}
            txt.Text = ""
        Next
        cmbStreet.SelectedIndex = 0
        cmbArea.SelectedIndex = 0
        cmbPostCode.SelectedIndex = 0
        m_bInitControls = False
        m_bInsertMode = True
        EnableControlsForEditMode(True)
        txtDescr.Focus()
    End Sub

    ''' <summary>
    ''' A new customer is saved with one default contact. An edit saves the customer's name and the
    ''' shown contact; a customer without a contact gets a default one.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' One data context serves both submits, so the new customer's key is seen when the contact
        ' is linked.
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim oCustomer As tCustomer = Nothing
            Dim oContact As tCustomerContact = Nothing

            ' A new customer starts with an empty email and no contact, so the branch below always
            ' adds its default contact.
            If m_bInsertMode Then
                oCustomer = New tCustomer
                oCustomer.sEmail = ""
                db.tCustomers.InsertOnSubmit(oCustomer)
            Else
                ' The IDs are copied into locals that the LINQ queries use.
                Dim CustomerID As Decimal = m_SelectedCustomerID
                Dim ContactID As Decimal = m_SelectedContactID
                oCustomer = (From t In db.tCustomers Where t.ID = CustomerID Select t).FirstOrDefault
                oContact = (From t In db.tCustomerContacts Where t.ID = ContactID Select t).FirstOrDefault
            End If
            ' When the selected customer is no longer found, nothing is saved and the method
            ' returns here.
            If oCustomer Is Nothing Then Exit Sub

            oCustomer.Descr = txtDescr.Text.Trim
            ' The customer is saved first so that a new one has its key before the contact points to it.
            db.SubmitChanges()

            ' Reached on insert, and on an edit when the lookup found no contact, as for a
            ' customer row with no contact joined.
            If oContact Is Nothing Then
                oContact = New tCustomerContact
                oContact.CustomerID = oCustomer.ID
                oContact.IsDefault = True
                db.tCustomerContacts.InsertOnSubmit(oContact)
            End If
            oContact.sName = txtsName.Text.Trim
            oContact.sLastName = txtsLastName.Text.Trim
            oContact.sPhone = txtsPhone.Text.Trim
            oContact.sHouseNumber = txtsHouseNumber.Text.Trim
            oContact.sAddress2 = txtsAddress2.Text.Trim
            oContact.sFloor = txtsFloor.Text.Trim
            oContact.sBell = txtsBell.Text.Trim
            oContact.sApartment = txtsApartment.Text.Trim
            oContact.sComments = txtsComments.Text.Trim
            ' Math.Max maps SelectedIndex -1 (nothing chosen) to the blank item. Index 3, say,
            ' stores m_StreetArray(3), the third street in description order.
            oContact.StreetID = m_StreetArray(Math.Max(0, cmbStreet.SelectedIndex))
            oContact.AreaID = m_AreaArray(Math.Max(0, cmbArea.SelectedIndex))
            oContact.PostCodeID = m_PostCodeArray(Math.Max(0, cmbPostCode.SelectedIndex))
            db.SubmitChanges()

            ' Only reached when both submits succeeded, so the grid then shows the saved values.
            InitTable()
        Catch ex As Exception
            g_ErrorMessage("saving customer", ex.Message, "Attention", False)
        End Try
        ' Runs after success or a caught error alike, so the form returns to browse mode either
        ' way.
        m_bInsertMode = False
        EnableControlsForEditMode(False)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bInsertMode = False
        ' Re-reads the fields from the still-selected row, dropping the typed text. After Add,
        ' that row is the one selected before.
        grdCustomer_SelectionChanged(Me, Nothing)
        EnableControlsForEditMode(False)
    End Sub

    ''' <summary>
    ''' Flags the shown contact deleted (when contacts are listed separately) or the customer with
    ''' all its contacts.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If grdCustomer.SelectedRows.Count = 0 Then Exit Sub
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim CustomerID As Decimal = m_SelectedCustomerID
            Dim ContactID As Decimal = m_SelectedContactID
            ' In the separate view a row stands for one contact, so only that contact is flagged;
            ' otherwise every contact of the customer is, including those not shown.
            If chkShowContactSeparately.Checked Then
                If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Are you sure you want to delete the selected Customer Contact?"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    Dim oContact As tCustomerContact = (From t In db.tCustomerContacts Where t.ID = ContactID Select t).FirstOrDefault
                    ' Flagged rows stay in the database; InitTable's isdeleted = 0 conditions hide
                    ' them from the list.
                    If oContact IsNot Nothing Then oContact.isdeleted = True
                    db.SubmitChanges()
                    InitTable()
                End If
            Else
                If MessageBox.Show("Are you sure you want to delete the selected Customer?", "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    Dim oCustomer As tCustomer = (From t In db.tCustomers Where t.ID = CustomerID Select t).FirstOrDefault
                    If oCustomer IsNot Nothing Then oCustomer.isdeleted = True
                    For Each oContact As tCustomerContact In (From t In db.tCustomerContacts Where t.CustomerID = CustomerID Select t)
                        oContact.isdeleted = True
                    Next
                    db.SubmitChanges()
                    InitTable()
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("deleting customer", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the customer and its contacts from the database. Orders that point to its
    ''' contacts are unlinked from them first.
    ''' </summary>
    Private Sub btnDeletePhysically_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeletePhysically.Click
        If grdCustomer.SelectedRows.Count = 0 Then Exit Sub
        If MessageBox.Show("Are you sure you want to delete the selected Customer physically?", "Delete", MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim CustomerID As Decimal = m_SelectedCustomerID
            ' The contact IDs are read first, because the orders are matched against them before
            ' the contacts are deleted.
            Dim ContactIDs As List(Of Decimal) = (From t In db.tCustomerContacts Where t.CustomerID = CustomerID Select t.ID).ToList()
            ' Orders pointing to any of these contacts lose the link, and all changes go in the
            ' single SubmitChanges below.
            For Each oOrder As tOrder In (From t In db.tOrders Where ContactIDs.Contains(t.CustomerContactID.GetValueOrDefault()) Select t)
                oOrder.CustomerContactID = Nothing
            Next
            db.tCustomerContacts.DeleteAllOnSubmit(From t In db.tCustomerContacts Where t.CustomerID = CustomerID Select t)
            ' The customer row is deleted along with its contacts, and unlike Delete nothing is
            ' kept.
            db.tCustomers.DeleteAllOnSubmit(From t In db.tCustomers Where t.ID = CustomerID Select t)
            db.SubmitChanges()
            InitTable()
        Catch ex As Exception
            g_ErrorMessage("deleting customer", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

#Region "table"

    Private Sub InitTable()
        ' The grid is unbound before the old dataset is disposed and replaced.
        grdCustomer.DataSource = Nothing
        If m_Data IsNot Nothing Then m_Data.Dispose()
        m_Data = New clsData

        ' Without "separately" only the default contact joins, so there is one row per customer.
        Dim sContactJoin As String = " AND tCustomerContact.IsDefault = 1 "
        ' A customer with three contacts gives three rows when checked, and only its default
        ' contact's row otherwise. The LEFT JOIN still lists a customer with no matching contact,
        ' with empty contact columns.
        If chkShowContactSeparately.Checked Then sContactJoin = ""

        ' The isdeleted check sits in the join, not in WHERE, so a customer whose contacts are all
        ' deleted still gets a row.
        m_Data._AddTable(" SELECT tCustomer.ID CustomerID, tCustomerContact.ID ContactID, tCustomer.Descr, " &
                         "        tCustomerContact.sName, tCustomerContact.sLastName, tCustomerContact.sPhone, " &
                         "        tCustomerContact.StreetID, tStreet.Descr StreetDescr, tCustomerContact.sHouseNumber, " &
                         "        tCustomerContact.AreaID, tArea.Descr AreaDescr, tCustomerContact.PostCodeID, tPostCode.Descr PostCodeDescr, " &
                         "        tCustomerContact.sAddress2, tCustomerContact.sFloor, tCustomerContact.sBell, " &
                         "        tCustomerContact.sApartment, tCustomerContact.sComments " &
                         "   FROM tCustomer " &
                         "   LEFT JOIN tCustomerContact ON tCustomerContact.CustomerID = tCustomer.ID AND tCustomerContact.isdeleted = 0 " & sContactJoin &
                         "   LEFT JOIN tStreet ON tStreet.ID = tCustomerContact.StreetID " &
                         "   LEFT JOIN tArea ON tArea.ID = tCustomerContact.AreaID " &
                         "   LEFT JOIN tPostCode ON tPostCode.ID = tCustomerContact.PostCodeID " &
                         "  WHERE tCustomer.isdeleted = 0 " &
                         "  ORDER BY tCustomer.Descr, tCustomerContact.sLastName ", "tCustomer", "ContactID")

        ' The column setup has to exist before the grid binds to the manager's table.
        PrepareDataset(m_Data._DataSet)
        grdCustomer.DataSource = m_clsDataManager.p_DataSet.Tables("tCustomer")
        m_clsDataManager.SetGridVisuals(grdCustomer)
        ' The new dataset's view starts unfiltered, so the current search text is applied again.
        ApplyFilter()
    End Sub

    ''' <summary>
    ''' Keeps the rows whose customer, name, last name, phone or street contains the search text.
    ''' </summary>
    Private Sub ApplyFilter()
        ' Guards against calls before the first table has been built.
        If m_Data Is Nothing OrElse Not m_Data._DataSet.Tables.Contains("tCustomer") Then Exit Sub
        Dim sText As String = txtSearch.Text.Trim
        If sText.Length = 0 Then
            m_Data._DataSet.Tables("tCustomer").DefaultView.RowFilter = ""
        Else
            ' The text becomes a literal of the filter expression: quotes doubled, wildcards bracketed.
            sText = sText.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
            ' "O'Neil" becomes LIKE '%O''Neil%' and "50%" becomes LIKE '%50[%]%', so the quote and
            ' percent sign match as plain characters.
            Dim sLike As String = " LIKE '%" & sText & "%'"
            m_Data._DataSet.Tables("tCustomer").DefaultView.RowFilter =
                "Descr" & sLike & " OR sName" & sLike & " OR sLastName" & sLike & " OR sPhone" & sLike & " OR StreetDescr" & sLike
        End If
    End Sub

    ''' <summary>
    ''' Sets up the grid columns for the customer table. Visible columns get a caption, width and
    ''' display position; ID and detail columns are defined but hidden. Returns True only when a
    ''' manager could be created.
    ''' </summary>
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        Dim bRetVal As Boolean = False
        Try
            If m_clsDataManager IsNot Nothing Then m_clsDataManager.Dispose()

            m_clsDataManager = clsManageData.GetNewManager("tCustomer")
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.p_DataSet = ds
                ' The ID columns stay in the grid, hidden, because SelectionChanged reads them
                ' from the row by name.
                m_clsDataManager.AddColumn("CustomerID", 1, "CustomerID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("ContactID", 1, "ContactID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("Descr", 0, "Customer", True, 180, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sName", 0, "First Name", True, 110, "", 1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sLastName", 0, "Last Name", True, 130, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sPhone", 0, "Phone", True, 120, "", 3, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("StreetDescr", 0, "Street", True, 160, "", 4, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sHouseNumber", 0, "House No", True, 70, "", 5, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("AreaDescr", 0, "Area", True, 120, "", 6, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("PostCodeDescr", 0, "Post Code", True, 80, "", 7, DataGridViewContentAlignment.MiddleLeft)
                ' These columns are hidden too, but SelectionChanged fills the edit fields and
                ' combos from them.
                For Each sHidden As String In New String() {"StreetID", "AreaID", "PostCodeID", "sAddress2", "sFloor", "sBell", "sApartment", "sComments"}
                    m_clsDataManager.AddColumn(sHidden, 0, sHidden, False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                Next
                grdCustomer.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
                bRetVal = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return bRetVal
    End Function

#End Region

#Region "Access Enable-control functions used by the various procudures"
    ''' <summary>
    ''' In edit mode only Save and Cancel work. The grid, search, checkbox and other buttons are
    ''' off, so the selection and the row IDs can't change under unsaved edits.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit
        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnDeletePhysically.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit
        chkShowContactSeparately.Enabled = Not bGoToEdit
        txtSearch.Enabled = Not bGoToEdit
        grdCustomer.Enabled = Not bGoToEdit
    End Sub
#End Region

End Class
