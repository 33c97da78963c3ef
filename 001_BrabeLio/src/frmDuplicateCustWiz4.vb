' Runs one step of a duplicate-customer merge wizard. It shows the duplicate customer rows, lets
' the user settle the master customer's description and email, and lets the user split the
' contacts into a keep list and a delete list. The caller passes the dataset to the constructor
' and sets _dblMasterID before the form loads, because Load uses that ID to find the master row.
' Load fills the lookup combos, seeds the master fields and builds the grids. Edits in the detail
' controls are written back to the selected keep-list row when each control is validated. Next or
' Finish saves everything through one LINQ to SQL data context, and the caller then reads bNext,
' bBack and bSuccess.
Option Compare Text
Option Explicit On
Option Strict Off
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports System.Windows.Forms


Public Class frmDuplicateCustWiz4
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The dataset is expected to hold customers in Tables(0) and their contacts in Tables(1), as
    ''' FixGridColumns and SaveChanges read them. The master ID is not set here, so _dblMasterID
    ''' must be assigned before the form is shown.
    ''' </summary>
    Public Sub New(ByVal DuplicateDataSet As DataSet)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' m_Duplicate already exists at this point because field initializers run right after
        ' MyBase.New. The dataset is stored as passed, not copied.
        m_Duplicate._DataSet = DuplicateDataSet
        'Add any initialization after the InitializeComponent() call

        m_DuplicateClass = New clsDuplicateCustomers()
    End Sub


#End Region

    ''' <summary>
    ''' Outcome flags the caller reads after the form closes. Back sets bBack, Next sets bNext and
    ''' bSuccess, Finish sets only bSuccess, and Cancel clears bSuccess.
    ''' </summary>
    Private m_bSuccess As Boolean = False
    Private m_bNext As Boolean = False
    Private m_bBack As Boolean = False
    Private m_DuplicateClass As clsDuplicateCustomers
    ''' <summary>
    ''' Compared against the Decimal customer IDs in SaveChanges and written as CustomerID onto
    ''' every kept contact.
    ''' </summary>
    Private m_dblMasterID As Double = 0
    Private m_MasterRecord As Hashtable
    Private m_CountryID As Double
    Private m_CustomerTypeID As Double
    Private m_JobTitleID As Double
    ''' <summary>
    ''' The duplicates row whose ID equals the master ID. It is used only in Load, to seed the email
    ''' and description boxes.
    ''' </summary>
    Private m_MasterRow As DataRow
    Private m_Addresses As DataSet
    Private m_CurrentAddresses As DataSet = Nothing
    Private m_AddressIDCounter As Decimal = -1
    ''' <summary>
    ''' Lookup lists bound as combo data sources in FillCombos. Each combo displays Descr and stores
    ''' ID.
    ''' </summary>
    Private m_PostCodeList As New DataSet
    Private m_StreetList As New DataSet
    Private m_AreaList As New DataSet
    Private m_FloorList As New DataSet

    ''' <summary>
    ''' Grid managers, one for each grid. Each PrepareDataset method disposes and replaces its
    ''' manager whenever it runs.
    ''' </summary>
    Public m_clsDataManagerDupl As clsManageData = Nothing
    Public m_clsDataManagerDuplContacts As clsManageData = Nothing
    Public m_clsDataManagerDuplContactsDel As clsManageData = Nothing
    ''' <summary>
    ''' m_Duplicate wraps the wizard's dataset. FixGridColumns gives m_ContactsSave and
    ''' m_ContactsDelete each a schema clone of its contact table, so Tables(0) of each is a contact
    ''' table. The two move buttons keep every contact in exactly one of the two.
    ''' </summary>
    Public m_Duplicate As New clsData
    Public m_ContactsSave As New clsData
    Public m_ContactsDelete As New clsData
    ''' <summary>
    ''' The keep-list row that the detail controls edit. It is cleared on every selection change, so
    ''' a write with nothing selected is dropped.
    ''' </summary>
    Private m_SelectedContact As DataRow = Nothing


    'BINDING PROPERTIES
    ' ***********************
    Public Property bNext() As Boolean
        Get
            Return m_bNext
        End Get
        Set(ByVal Value As Boolean)
            m_bNext = Value
        End Set
    End Property
    Public Property bSuccess() As Boolean
        Get
            Return m_bSuccess
        End Get
        Set(ByVal Value As Boolean)
            m_bSuccess = Value
        End Set
    End Property
    Public Property bBack() As Boolean
        Get
            Return m_bBack
        End Get
        Set(ByVal Value As Boolean)
            m_bBack = Value
        End Set
    End Property
    ''' <summary>
    ''' Must be set before Load runs. Otherwise the master row lookup uses the default of 0.
    ''' </summary>
    Public Property _dblMasterID() As Double
        Get
            Return m_dblMasterID
        End Get
        Set(ByVal Value As Double)
            m_dblMasterID = Value
        End Set
    End Property

#Region " WIZARD CONTROL "
    ' **********************************************************************
    ' *********** METHODS LINKED TO THE WIZARD CONTROL *********************
    ' **********************************************************************

    Private Sub frmDuplicateCustWiz4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'fill the necessary combos with all postcodes, streets and areas

        FillCombos()

        'get the master row to be used as a basis for the duplicates
        m_MasterRow = g_GetRow(m_Duplicate._DataSet, m_dblMasterID, "ID")
        ' If no row matches the master ID, both boxes stay empty, and SaveChanges writes whatever
        ' the user types into them.
        If Not m_MasterRow Is Nothing Then
            txtEmail.Text = g_GetFieldText(m_MasterRow.Item("sEmail"), "")
            txtDescr.Text = g_GetFieldText(m_MasterRow.Item("Descr"), "")
        End If

        m_MasterRecord = m_DuplicateClass.Record

        ' Builds all three grids. The contact tables are filled from the wizard dataset before
        ' their managers are prepared.
        FixGridColumns()

        g_SetIcon(Me)

    End Sub

    ''' <summary>
    ''' Mirrors the selected duplicate's description and email into the read-only B boxes, where
    ''' btnName can copy the description to the master.
    ''' </summary>
    Private Sub gridDuplicates_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridDuplicates.SelectionChanged
        Dim dblID As Double
        Dim vID As Object

        ' Cleared first, so an empty selection shows blank boxes rather than the previous
        ' duplicate's data.
        txtDescrB.Text = ""
        txtsEmailB.Text = ""

        If gridDuplicates.SelectedRows.Count > 0 Then
            vID = gridDuplicates.SelectedRows(0).Cells("ID").Value

            Try
                dblID = Double.Parse(vID)
            Catch ex As Exception
                dblID = 0
            End Try

            txtDescrB.Text = g_GetFieldText(gridDuplicates.SelectedRows(0).Cells("Descr").Value, "")
            txtsEmailB.Text = g_GetFieldText(gridDuplicates.SelectedRows(0).Cells("sEmail").Value, "")
        End If
    End Sub

    ''' <summary>
    ''' Loads the detail editors from the selected keep-list row's cells and then finds the backing
    ''' DataRow that later edits go to. Setting Text or SelectedValue here does not raise Validated,
    ''' so loading the editors writes nothing back.
    ''' </summary>
    Private Sub grdSaveContacts_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSaveContacts.SelectionChanged
        Dim dblID As Double
        Dim vID As Object

        ' Reset before the lookup, so any edit made while no contact is selected is ignored by
        ' UpdateContactDataRow.
        m_SelectedContact = Nothing
        If grdSaveContacts.SelectedRows.Count > 0 Then
            vID = grdSaveContacts.SelectedRows(0).Cells("ID").Value

            Try
                dblID = Double.Parse(vID)
            Catch ex As Exception
                dblID = 0
            End Try

            txtsAddress2.Text = g_GetFieldText(grdSaveContacts.SelectedRows(0).Cells("sAddress2").Value, "")
            txtsBell.Text = g_GetFieldText(grdSaveContacts.SelectedRows(0).Cells("sBell").Value, "")
            txtsComments.Text = g_GetFieldText(grdSaveContacts.SelectedRows(0).Cells("sComments").Value, "")
            txtsHouseNumber.Text = g_GetFieldText(grdSaveContacts.SelectedRows(0).Cells("sHouseNumber").Value, "")
            txtsLastName.Text = g_GetFieldText(grdSaveContacts.SelectedRows(0).Cells("sLastName").Value, "")
            txtsName.Text = g_GetFieldText(grdSaveContacts.SelectedRows(0).Cells("sName").Value, "")
            txtsPhone.Text = g_GetFieldText(grdSaveContacts.SelectedRows(0).Cells("sPhone").Value, "")
            cmbAreaID.SelectedValue = g_GetFieldDecimal(grdSaveContacts.SelectedRows(0).Cells("AreaID").Value)
            cmbPostCodeID.SelectedValue = g_GetFieldDecimal(grdSaveContacts.SelectedRows(0).Cells("PostCodeID").Value)
            ' The list holds no blank floor, so a contact without one clears the box instead of
            ' keeping the last contact's floor.
            cmbsFloor.SelectedIndex = cmbsFloor.FindStringExact(g_GetFieldText(grdSaveContacts.SelectedRows(0).Cells("sFloor").Value, ""))
            cmbStreetID.SelectedValue = g_GetFieldDecimal(grdSaveContacts.SelectedRows(0).Cells("StreetID").Value)

            ' The row is looked up by ID in m_ContactsSave, the dataset SaveChanges reads. Edits
            ' therefore reach the save even though the grid is bound through its manager.
            m_SelectedContact = g_GetRow(Me.m_ContactsSave._DataSet, grdSaveContacts.SelectedRows(0).Cells("ID").Value, "ID")
        End If

    End Sub

    ''' <summary>
    ''' Each Validated handler writes one field into the selected contact when focus leaves a
    ''' control that passed validation. Typing alone changes nothing until then.
    ''' </summary>
    Private Sub txtsAddress2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsAddress2.Validated
        UpdateContactDataRow("sAddress2", txtsAddress2.Text)
    End Sub

    Private Sub txtsBell_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsBell.Validated
        UpdateContactDataRow("sBell", txtsBell.Text)
    End Sub

    Private Sub txtsComments_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsComments.Validated
        UpdateContactDataRow("sComments", txtsComments.Text)
    End Sub

    Private Sub txtsHouseNumber_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsHouseNumber.Validated
        UpdateContactDataRow("sHouseNumber", txtsHouseNumber.Text)
    End Sub

    Private Sub txtsLastName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsLastName.Validated
        UpdateContactDataRow("sLastName", txtsLastName.Text)
    End Sub

    Private Sub txtsName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsName.Validated
        UpdateContactDataRow("sName", txtsName.Text)
    End Sub

    Private Sub txtsPhone_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsPhone.Validated
        UpdateContactDataRow("sPhone", txtsPhone.Text)
    End Sub

    ''' <summary>
    ''' Combo values are converted to Decimal, so the Decimal overload of UpdateContactDataRow
    ''' stores them as numbers.
    ''' </summary>
    Private Sub cmbAreaID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAreaID.Validated
        UpdateContactDataRow("AreaID", g_GetFieldDecimal(cmbAreaID.SelectedValue))
    End Sub

    Private Sub cmbPostCodeID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPostCodeID.Validated
        UpdateContactDataRow("PostCodeID", g_GetFieldDecimal(cmbPostCodeID.SelectedValue))
    End Sub
    ''' <summary>
    ''' The floor is stored as its display text, such as "Ground", not as a list index. That matches
    ''' the text lookup in the selection handler.
    ''' </summary>
    Private Sub cmbsFloor_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbsFloor.Validated
        UpdateContactDataRow("sFloor", cmbsFloor.Text)
    End Sub

    Private Sub cmbStreetID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStreetID.Validated
        ' Writes StreetID together with StreetDescr, because the grid shows the Street description
        ' column rather than the ID. Otherwise the visible street would not change.
        UpdateContactDataRow("StreetID", g_GetFieldDecimal(cmbStreetID.SelectedValue), "StreetDescr", cmbStreetID.Text)
    End Sub

    ''' <summary>
    ''' Copies only into the master's box. Nothing is stored until SaveChanges reads txtDescr.
    ''' </summary>
    Private Sub btnName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnName.Click
        txtDescr.Text = txtDescrB.Text
    End Sub


    ''' <summary>
    ''' Setting Text programmatically does not raise Validated, so both swapped fields are written
    ''' to the row explicitly.
    ''' </summary>
    Private Sub btnSwap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwap.Click
        Dim strTmp As String = txtsName.Text
        txtsName.Text = txtsLastName.Text
        txtsLastName.Text = strTmp
        UpdateContactDataRow("sLastName", txtsLastName.Text)
        UpdateContactDataRow("sName", txtsName.Text)
    End Sub

    ''' <summary>
    ''' Moves the selected contact from the keep list to the delete list.
    ''' </summary>
    Private Sub btnRemoveShipAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveShipAddress.Click
        Dim decAddressID As Decimal
        Dim drAddress As DataRow
        Dim drNewAddress As DataRow

        'verifies that an address will be selected from the top grid
        If grdSaveContacts.SelectedRows.Count > 0 Then

            decAddressID = g_GetFieldDecimal(grdSaveContacts.SelectedRows(0).Cells("ID").Value)

            drAddress = g_GetRow(m_ContactsSave._DataSet, 0, decAddressID, "ID")
            If Not drAddress Is Nothing Then
                ' A DataRow can belong to only one DataTable, so the contact is passed through
                ' DuplicateRow with a new row of the delete table instead of being added directly.
                drNewAddress = m_DuplicateClass.DuplicateRow(drAddress, m_ContactsDelete._DataSet.Tables(0).NewRow)
                m_ContactsSave._DataSet.Tables(0).Rows.Remove(drAddress)
                ' AcceptChanges after the remove and again after the add leaves both tables
                ' holding only unchanged rows. SaveChanges just iterates their rows and ignores
                ' row state.
                m_ContactsSave._DataSet.Tables(0).AcceptChanges()
                m_ContactsDelete._DataSet.Tables(0).Rows.Add(drNewAddress)
                m_ContactsDelete._DataSet.Tables(0).AcceptChanges()

                grdDeleteContacts.Refresh()
                grdSaveContacts.Refresh()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves the selected contact back from the delete list to the keep list, with the same copy,
    ''' remove, add and AcceptChanges order as the remove button.
    ''' </summary>
    Private Sub btnAddSelAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSelAddress.Click
        Dim decAddressID As Decimal
        Dim drAddress As DataRow
        Dim drNewAddress As DataRow

        'verifies that an address will be selected from the bottom grid
        If grdDeleteContacts.SelectedRows.Count > 0 Then

            decAddressID = g_GetFieldDecimal(grdDeleteContacts.SelectedRows(0).Cells("ID").Value)

            drAddress = g_GetRow(m_ContactsDelete._DataSet, 0, decAddressID, "ID")
            If Not drAddress Is Nothing Then
                drNewAddress = m_DuplicateClass.DuplicateRow(drAddress, m_ContactsSave._DataSet.Tables(0).NewRow)
                m_ContactsDelete._DataSet.Tables(0).Rows.Remove(drAddress)
                m_ContactsDelete._DataSet.Tables(0).AcceptChanges()
                m_ContactsSave._DataSet.Tables(0).Rows.Add(drNewAddress)
                m_ContactsSave._DataSet.Tables(0).AcceptChanges()

                grdDeleteContacts.Refresh()
                grdSaveContacts.Refresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes without saving. The caller tells Back apart from Cancel by bBack.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        m_bBack = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' The flags are set and the form closes only when the save succeeds. On failure the form stays
    ''' open after the error message.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        If SaveChanges() Then
            m_bNext = True
            m_bSuccess = True
            Me.Close()
        End If


    End Sub

    ''' <summary>
    ''' Same as Next, but bNext stays False so the caller can tell Finish apart from moving on.
    ''' </summary>
    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click

        If SaveChanges() Then
            m_bSuccess = True
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Closes without saving and reports failure.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bSuccess = False
        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Binds the duplicates grid to the wizard's customer table. It then builds the keep and delete
    ''' contact tables and binds each to its grid through its own manager.
    ''' </summary>
    Private Sub FixGridColumns()

        PrepareDatasetDupl(m_Duplicate._DataSet)
        gridDuplicates.DataSource = m_clsDataManagerDupl.p_DataSet.Tables(0)
        m_clsDataManagerDupl.SetGridVisuals(gridDuplicates)

        'Add the necessairy contacts to the dataset.
        m_ContactsSave._DataSet.Tables.Add(m_Duplicate._DataSet.Tables(1).Clone)
        m_ContactsDelete._DataSet.Tables.Add(m_Duplicate._DataSet.Tables(1).Clone)
        m_ContactsDelete._DataSet.Tables(0).Rows.Clear()
        ' Every original contact starts in the keep list. Each one is passed through DuplicateRow
        ' with a new keep-table row, so the wizard's own contact table is not modified here.
        For Each obj As Object In m_Duplicate._DataSet.Tables(1).Rows
            Dim drOld As DataRow = CType(obj, DataRow)
            Dim drNew As DataRow = m_DuplicateClass.DuplicateRow(drOld, m_ContactsSave._DataSet.Tables(0).NewRow)
            m_ContactsSave._DataSet.Tables(0).Rows.Add(drNew)
        Next

        PrepareDatasetDuplContact(m_ContactsSave._DataSet)
        grdSaveContacts.DataSource = m_clsDataManagerDuplContacts.p_DataSet.Tables(0)
        m_clsDataManagerDuplContacts.SetGridVisuals(grdSaveContacts)

        PrepareDatasetDuplContactDel(m_ContactsDelete._DataSet)
        grdDeleteContacts.DataSource = m_clsDataManagerDuplContactsDel.p_DataSet.Tables(0)
        m_clsDataManagerDuplContactsDel.SetGridVisuals(grdDeleteContacts)
    End Sub

    ''' <summary>
    ''' Replaces the duplicates manager and registers its column layout. It returns True only when a
    ''' manager was obtained. It returns False when GetNewManager gives Nothing, or when an
    ''' exception is shown in a message box.
    ''' </summary>
    Public Function PrepareDatasetDupl(ByVal ds As DataSet) As Boolean

        Dim strTable As String = "Duplicates"

        PrepareDatasetDupl = False

        Try
            ' The old manager is detached from its dataset before being disposed.
            If m_clsDataManagerDupl Is Nothing = False Then
                m_clsDataManagerDupl.p_DataSet = Nothing
                m_clsDataManagerDupl.Dispose()
            End If
            m_clsDataManagerDupl = clsManageData.GetNewManager(strTable)

            If m_clsDataManagerDupl Is Nothing = False Then

                m_clsDataManagerDupl.p_DataSet = ds
                ' Only Descr and sEmail are passed True with a width. They carry 0 and 1 in the
                ' seventh argument, while every hidden column carries -1.
                m_clsDataManagerDupl.AddColumn("ValidateStr", 0, "ValidateStr", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("Descr", 0, "Descr", True, 250, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("CustomerDiscountID", 1, "CustomerDiscountID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("iWebStatus", 4, "iWebStatus", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("sEmail", 0, "Email", True, 250, "", 1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("sPassword", 0, "sPassword", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("isdeleted", 2, "Deleted", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("Name", 0, "Name", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                gridDuplicates.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
                Return True
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try


    End Function

    ''' <summary>
    ''' Replaces the keep-list manager with the same shape as PrepareDatasetDupl. Seven columns are
    ''' visible, numbered Phone 0, Last Name 1, Name 2, No 3, Street 4, Address 2 5 and Floor 6. The
    ''' ID columns stay hidden and StreetDescr stands in for StreetID.
    ''' </summary>
    Public Function PrepareDatasetDuplContact(ByVal ds As DataSet) As Boolean

        Dim strTable As String = "tCustomerContact"

        PrepareDatasetDuplContact = False

        Try

            If m_clsDataManagerDuplContacts Is Nothing = False Then
                m_clsDataManagerDuplContacts.Dispose()
            End If
            m_clsDataManagerDuplContacts = clsManageData.GetNewManager(strTable)

            If m_clsDataManagerDuplContacts Is Nothing = False Then

                m_clsDataManagerDuplContacts.p_DataSet = ds
                m_clsDataManagerDuplContacts.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContacts.AddColumn("CustomerID", 1, "CustomerID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContacts.AddColumn("sName", 0, "Name", True, 120, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContacts.AddColumn("sLastName", 0, "Last Name", True, 160, "", 1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContacts.AddColumn("sPhone", 0, "Phone", True, 100, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContacts.AddColumn("sBell", 0, "sBell", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContacts.AddColumn("sHouseNumber", 0, "No", True, 50, "", 3, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContacts.AddColumn("StreetID", 1, "StreetID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContacts.AddColumn("sAddress2", 0, "Address 2", True, 140, "", 5, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContacts.AddColumn("sFloor", 0, "Floor", True, 80, "", 6, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContacts.AddColumn("sComments", 0, "sComments", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContacts.AddColumn("AreaID", 1, "AreaID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContacts.AddColumn("PostCodeID", 1, "PostCodeID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContacts.AddColumn("IsDefault", 2, "IsDefault", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContacts.AddColumn("isdeleted", 2, "Deleted", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContacts.AddColumn("StreetDescr", 0, "Street", True, 160, "", 4, DataGridViewContentAlignment.MiddleLeft)
                grdSaveContacts.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
                Return True
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try


    End Function
    ''' <summary>
    ''' Uses the same column list as the keep grid, so a contact moved between the two grids shows
    ''' the same columns in the same order.
    ''' </summary>
    Public Function PrepareDatasetDuplContactDel(ByVal ds As DataSet) As Boolean

        Dim strTable As String = "tCustomerContact"

        PrepareDatasetDuplContactDel = False

        Try

            If m_clsDataManagerDuplContactsDel Is Nothing = False Then
                m_clsDataManagerDuplContactsDel.Dispose()
            End If
            m_clsDataManagerDuplContactsDel = clsManageData.GetNewManager(strTable)

            If m_clsDataManagerDuplContactsDel Is Nothing = False Then

                m_clsDataManagerDuplContactsDel.p_DataSet = ds
                m_clsDataManagerDuplContactsDel.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContactsDel.AddColumn("CustomerID", 1, "CustomerID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContactsDel.AddColumn("sName", 0, "Name", True, 120, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContactsDel.AddColumn("sLastName", 0, "Last Name", True, 160, "", 1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContactsDel.AddColumn("sPhone", 0, "Phone", True, 100, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContactsDel.AddColumn("sBell", 0, "sBell", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContactsDel.AddColumn("sHouseNumber", 0, "No", True, 50, "", 3, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContactsDel.AddColumn("StreetID", 1, "StreetID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContactsDel.AddColumn("sAddress2", 0, "Address 2", True, 140, "", 5, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContactsDel.AddColumn("sFloor", 0, "Floor", True, 80, "", 6, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContactsDel.AddColumn("sComments", 0, "sComments", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContactsDel.AddColumn("AreaID", 1, "AreaID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContactsDel.AddColumn("PostCodeID", 1, "PostCodeID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContactsDel.AddColumn("IsDefault", 2, "IsDefault", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContactsDel.AddColumn("isdeleted", 2, "Deleted", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDuplContactsDel.AddColumn("StreetDescr", 0, "Street", True, 160, "", 4, DataGridViewContentAlignment.MiddleLeft)
                grdDeleteContacts.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
                Return True
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try


    End Function
    ''' <summary>
    ''' Binds each lookup combo only if its fetch returns True. A failed fetch leaves that combo
    ''' unbound, and selection changes then set SelectedValue on an empty list.
    ''' </summary>
    Private Sub FillCombos()

        Dim dsAreas As New DataSet
        Dim dsStreets As New DataSet
        Dim nCount As Integer

        ' load up the postcodes available
        m_PostCodeList = New DataSet
        If m_DuplicateClass.GetPostCodes(m_PostCodeList) Then
            cmbPostCodeID.DataSource = m_PostCodeList.Tables(0)
            cmbPostCodeID.DisplayMember = "Descr"
            cmbPostCodeID.ValueMember = "ID"
        End If

        ' load up the streets available
        If m_DuplicateClass.GetStreets(m_StreetList) Then
            cmbStreetID.DataSource = m_StreetList.Tables(0)
            cmbStreetID.DisplayMember = "Descr"
            cmbStreetID.ValueMember = "ID"
        End If

        ' load up the areas available
        If m_DuplicateClass.GetAreas(m_AreaList) Then
            cmbAreaID.DataSource = m_AreaList.Tables(0)
            cmbAreaID.DisplayMember = "Descr"
            cmbAreaID.ValueMember = "ID"
        End If

        ' The floor list holds "Ground" followed by ten entries from g_Ordinal(1) to
        ' g_Ordinal(10), eleven items in all. These are the strings FindStringExact matches in the
        ' selection handler.
        cmbsFloor.Items.Add("Ground")
        For nCount = 1 To 10
            cmbsFloor.Items.Add(g_Ordinal(nCount))
        Next


    End Sub
    ''' <summary>
    ''' String overload. The ID check skips the write when the grid selection no longer matches the
    ''' row being edited, so a field typed for one contact is never copied onto another.
    ''' </summary>
    Private Sub UpdateContactDataRow(ByVal sFieldName As String, ByVal sNewValue As String)
        If Not m_SelectedContact Is Nothing Then
            If grdSaveContacts.SelectedRows.Count > 0 Then
                If m_SelectedContact.Item("ID") = grdSaveContacts.SelectedRows(0).Cells("ID").Value Then
                    m_SelectedContact.Item(sFieldName) = sNewValue
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes a numeric ID and its companion text in one step. It is used for the street, so
    ''' StreetID and StreetDescr always change together.
    ''' </summary>
    Private Sub UpdateContactDataRow(ByVal sFieldName As String, ByVal decNewValue As Decimal, ByVal sFieldName2 As String, ByVal sNewValue As String)
        If Not m_SelectedContact Is Nothing Then
            If grdSaveContacts.SelectedRows.Count > 0 Then
                If m_SelectedContact.Item("ID") = grdSaveContacts.SelectedRows(0).Cells("ID").Value Then
                    m_SelectedContact.Item(sFieldName) = decNewValue
                    m_SelectedContact.Item(sFieldName2) = sNewValue
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Decimal overload, used for the area and postcode IDs, with the same selection check.
    ''' </summary>
    Private Sub UpdateContactDataRow(ByVal sFieldName As String, ByVal decNewValue As Decimal)
        If Not m_SelectedContact Is Nothing Then
            If grdSaveContacts.SelectedRows.Count > 0 Then
                If m_SelectedContact.Item("ID") = grdSaveContacts.SelectedRows(0).Cells("ID").Value Then
                    m_SelectedContact.Item(sFieldName) = decNewValue
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads every affected customer and contact through one data context and changes them in
    ''' memory. All of them are submitted with a single SubmitChanges call. An exception before that
    ''' call leaves the database untouched, because the local context is discarded.
    ''' </summary>
    Private Function SaveChanges() As Boolean
        Dim drRow As DataRow
        Dim decRowID As Decimal
        Dim dblID As Double
        Dim msgDesc As String

        Try

            Dim clsDataContext As New BrabeLioDataContext(g_strConnectionString)
            Dim tCust As tCustomer
            Dim tSContact As tCustomerContact

            tCust = Nothing
            ' Customer rows with no matching database record are skipped. For example, with master
            ' 1042 and rows 1042, 1043 and 1050, row 1042 gets the boxes' description and email
            ' while 1043 and 1050 are flagged deleted.
            For Each drRow In m_Duplicate._DataSet.Tables(0).Rows
                decRowID = CType(drRow.Item("ID"), Decimal)
                ' FirstOrDefault runs the query at once, so the lambda reads decRowID while it
                ' still holds this row's ID. A deferred query would see whatever value the loop
                ' assigned last.
                tCust = clsDataContext.tCustomers.Where(Function(t) t.ID = decRowID).FirstOrDefault()
                If tCust Is Nothing = False Then
                    dblID = m_dblMasterID
                    ' decRowID is Decimal and the master ID is Double. Whole-number IDs still
                    ' compare exactly here, for example 1042D = 1042.0.
                    If decRowID = dblID Then
                        'we have reached the master id record
                        'which we going to use
                        tCust.Descr = txtDescr.Text
                        tCust.sEmail = txtEmail.Text
                    Else
                        'the old duplicate customer records are marked
                        'set deleted flag
                        tCust.isdeleted = True
                    End If
                End If
            Next

            'Update the contacts.
            For Each drRow In m_ContactsSave._DataSet.Tables(0).Rows
                decRowID = CType(drRow.Item("ID"), Decimal)

                'see if there is a contact for this record
                tSContact = clsDataContext.tCustomerContacts.Where(Function(t) t.ID = decRowID).FirstOrDefault()
                If tSContact Is Nothing = False Then
                    tSContact.sAddress2 = g_GetFieldText(drRow.Item("sAddress2"), "")
                    tSContact.sBell = g_GetFieldText(drRow.Item("sBell"), "")
                    tSContact.sComments = g_GetFieldText(drRow.Item("sComments"), "")
                    tSContact.sFloor = g_GetFieldText(drRow.Item("sFloor"), "")
                    tSContact.sHouseNumber = g_GetFieldText(drRow.Item("sHouseNumber"), "")
                    tSContact.sLastName = g_GetFieldText(drRow.Item("sLastName"), "")
                    tSContact.sName = g_GetFieldText(drRow.Item("sName"), "")
                    tSContact.sPhone = g_GetFieldText(drRow.Item("sPhone"), "")
                    ' Lookup IDs pass through GetIDValue, so an unset area, postcode or street
                    ' stored as 0 is saved as NULL rather than as a reference to ID 0.
                    tSContact.AreaID = GetIDValue(g_GetFieldDecimal(drRow.Item("AreaID")))
                    tSContact.CustomerID = m_dblMasterID
                    tSContact.PostCodeID = GetIDValue(g_GetFieldDecimal(drRow.Item("PostCodeID")))
                    tSContact.StreetID = GetIDValue(g_GetFieldDecimal(drRow.Item("StreetID")))
                End If
            Next

            'Now mark the old contacts as deleted.
            For Each drRow In m_ContactsDelete._DataSet.Tables(0).Rows
                decRowID = CType(drRow.Item("ID"), Decimal)

                'see if there is a contact for this record
                tSContact = clsDataContext.tCustomerContacts.Where(Function(t) t.ID = decRowID).FirstOrDefault()
                If tSContact Is Nothing = False Then
                    'mark it as deleted.
                    tSContact.isdeleted = True
                End If
            Next

            ' LINQ to SQL runs the whole batch in one transaction by default, so a failure here
            ' applies none of the customer or contact changes.
            clsDataContext.SubmitChanges()
            SaveChanges = True
        Catch e As Exception
            ' The error is shown and False returned. Next and Finish then leave the form open.
            g_ErrorMessage("fix duplicate customers", e.Message, "Attention", False)
            SaveChanges = False
        End Try


    End Function

    ''' <summary>
    ''' Fetches a customer's addresses into a fresh dataset and binds the delete grid to it. On
    ''' failure the field is reset to Nothing and the grid keeps its current data source.
    ''' </summary>
    Private Sub LoadMultiShippingAddress(ByVal CustomerID As Decimal)
        m_CurrentAddresses = New DataSet
        If m_DuplicateClass.GetCustomerAddresses(m_CurrentAddresses, CustomerID) Then
            grdDeleteContacts.DataSource = m_CurrentAddresses

        Else
            m_CurrentAddresses = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Maps nonpositive IDs to a null Nullable. For example, 17 stays 17, while 0 or -1 becomes
    ''' Nothing and is written to the database as NULL.
    ''' </summary>
    Private Function GetIDValue(ByVal decValue As Decimal) As Nullable(Of Decimal)
        If decValue > 0 Then
            Return decValue
        Else
            Return Nothing
        End If
    End Function



End Class
