' Lets the user choose which customers form a duplicate group. It does this by moving customer
' rows, and their detail rows, between a customers DataSet and a duplicates DataSet. Each DataSet
' has customers in table 0 and details in table 1, linked through CustomerID. Load moves in the
' rows whose ProcessedID equals dblID, then binds both lists through clsManageData managers.
' Double-clicks and the Add and Remove buttons move one customer with its details at a time.
' Selecting a row copies its details into a fresh DataSet for the matching contact grid, and the
' caller reads bSuccess, bBack, bExcluded and DuplicateDataSet after the form closes.
Imports System.Data.Sql
Imports System.Data.SqlClient


''' <summary>
''' The two data holders and the two list managers are Shared, so every instance of this form works
''' on the same objects. The constructor replaces the customers DataSet each time, while the
''' duplicates tables persist until Load clears their rows.
''' </summary>
Public Class frmDuplicateCustWiz2
    ''' <summary>
    ''' Table 0 holds customer rows and table 1 their detail rows, matched through the CustomerID
    ''' column; moves remove rows from these tables directly.
    ''' </summary>
    Private Shared m_Customers As New clsData
    ''' <summary>
    ''' Its two tables are cloned from the customer tables on first load, so a row can be copied
    ''' between matching tables in either direction.
    ''' </summary>
    Private Shared m_Duplicate As New clsData
    Private m_LoadSuccess As Boolean = False
    ''' <summary>
    ''' Read only in Load: entries whose ProcessedID equals m_dblID give, through their dblID, the
    ''' customer rows to move in at start.
    ''' </summary>
    Private m_arrCustomerList As List(Of StripedRow)
    ''' <summary>
    ''' Set through dblID before the form loads; zero or less leaves the duplicates list empty at
    ''' start, and a failed move in either grid resets it to 0.
    ''' </summary>
    Private m_dblID As Double = 0
    Private m_DuplicateClass As clsDuplicateCustomers
    ''' <summary>
    ''' Becomes True only in btnNext_Click, and only when at least two customers are in the
    ''' duplicates table.
    ''' </summary>
    Private m_bSuccess As Boolean = False
    ''' <summary>
    ''' Set only by btnBack_Click, after the duplicate rows have been copied back into the customer
    ''' tables.
    ''' </summary>
    Private m_bBack As Boolean = False
    ''' <summary>
    ''' Shared managers for the two main grids; PrepareDatasetCust and PrepareDatasetDupl dispose
    ''' the current one before creating its replacement.
    ''' </summary>
    Private Shared m_clsDataManagerCust As clsManageData = Nothing
    Private Shared m_clsDataManagerDupl As clsManageData = Nothing
    ''' <summary>
    ''' Per-instance managers for the two contact grids, kept between selection changes so each new
    ''' selection disposes the manager built for the previous one.
    ''' </summary>
    Private m_clsDataManagerDupContact As clsManageData = Nothing
    Private m_clsDataManagerCustContact As clsManageData = Nothing


    ''' <summary>
    ''' Load expects either no tables here or at least two: it clones the customer schemas only when
    ''' the count is 0, then uses Tables(0) and Tables(1) directly.
    ''' </summary>
    Public Property DuplicateDataSet() As DataSet
        Get
            Return m_Duplicate._DataSet
        End Get
        Set(ByVal value As DataSet)
            m_Duplicate._DataSet = value
        End Set
    End Property
    Public Property bSuccess() As Boolean
        Get
            Return m_bSuccess
        End Get
        Set(ByVal value As Boolean)
            m_bSuccess = value
        End Set
    End Property
    Public Property bBack() As Boolean
        Get
            Return m_bBack
        End Get
        Set(ByVal value As Boolean)
            m_bBack = value
        End Set
    End Property

    Public Property dblID() As Double
        Get
            Return m_dblID
        End Get
        Set(ByVal value As Double)
            m_dblID = value
        End Set
    End Property

    ''' <summary>
    ''' Only stores the inputs, so dblID must be set before the form is shown for Load to move any
    ''' rows in; m_DuplicateClass supplies the DuplicateRow copy used by every move.
    ''' </summary>
    Public Sub New(ByVal CustomersDataSet As DataSet, ByVal arrCustomerList As List(Of StripedRow))
        MyBase.New
        InitializeComponent()
        ' Replaces the DataSet inside the Shared m_Customers, so this instance works on the
        ' DataSet it was given even if an earlier instance used another.
        m_Customers._DataSet = CustomersDataSet
        m_arrCustomerList = arrCustomerList
        m_DuplicateClass = New clsDuplicateCustomers
    End Sub

    Private Sub frmDuplicateCustWiz2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim drNewRow As DataRow, drCustomer As DataRow
        Dim arrDetailsRows() As DataRow
        Dim drDetailsRow As DataRow
        Dim i As Integer
        Dim strNewTable As String = ""
        Dim oStripedRow As StripedRow

        Try

            'DUPLICATE DATASET (MOVE FROM CUSTOMERS TO DUPLICATES)
            If m_Duplicate._DataSet.Tables.Count = 0 Then
                ' Clone copies the table schema without rows, giving the duplicates tables the
                ' same columns as the customer tables.
                m_Duplicate._DataSet.Tables.Add(m_Customers._DataSet.Tables(0).Clone)
                m_Duplicate._DataSet.Tables.Add(m_Customers._DataSet.Tables(1).Clone)
            End If
            ' Because m_Duplicate is Shared, rows left from an earlier use of the form are dropped
            ' here before the list is rebuilt.
            m_Duplicate._DataSet.Tables(0).Rows.Clear()
            m_Duplicate._DataSet.Tables(1).Rows.Clear()

            ' Zero means no processed group was chosen; the customers list then stays whole and
            ' the user builds the group by hand.
            If m_dblID > 0 Then
                'TRANSFER TO DUPLICATES
                'CUSTOMER BY CUSTOMER
                For Each oStripedRow In m_arrCustomerList
                    ' Example: with dblID 7, each StripedRow whose ProcessedID is 7 has its
                    ' customer, looked up by the entry's own dblID in the ID column, moved across.
                    If oStripedRow.ProcessedID = m_dblID Then

                        'GET THE ASSOCIATED PROCESSED CUSTOMER
                        drCustomer = g_GetRow(Me.m_Customers._DataSet, 0, oStripedRow.dblID, "ID")
                        If drCustomer IsNot Nothing Then
                            ' The copy is made before Rows.Remove because a DataRow removed from
                            ' its table no longer holds data, and reading it afterwards throws.
                            drNewRow = m_DuplicateClass.DuplicateRow(drCustomer, m_Duplicate._DataSet.Tables(0).NewRow)
                            m_Customers._DataSet.Tables(0).Rows.Remove(drCustomer)
                            ' AcceptChanges after each remove and add commits the change, so the
                            ' copied rows end up Unchanged rather than Added and no deleted rows
                            ' stay pending.
                            m_Customers._DataSet.Tables(0).AcceptChanges()
                            m_Duplicate._DataSet.Tables(0).Rows.Add(drNewRow)
                            m_Duplicate._DataSet.Tables(0).AcceptChanges()
                            'NOW LOOK FOR THEIR DETAILS
                            arrDetailsRows = g_GetRowArray(Me.m_Customers._DataSet, 1, oStripedRow.dblID, "CustomerID")

                            ' The detail rows are gathered into an array first, so removing them
                            ' from the table while looping over the array does not disturb the
                            ' loop.
                            If arrDetailsRows.Length > 0 Then
                                'YES HAS DETAILS
                                For Each drDetailsRow In arrDetailsRows
                                    ' Each detail is looked up again by its own ID, converted with
                                    ' g_GetFieldDecimal, and the Nothing check skips one the
                                    ' lookup does not return.
                                    drCustomer = g_GetRow(Me.m_Customers._DataSet, 1, g_GetFieldDecimal(drDetailsRow("ID")), "ID")
                                    If drCustomer IsNot Nothing Then
                                        'CUSTOMER DETAIL FOUND - MOVE TO DUPLICATES
                                        drNewRow = m_DuplicateClass.DuplicateRow(drCustomer, m_Duplicate._DataSet.Tables(1).NewRow)
                                        ' Same order as for the customer row: the copy already
                                        ' exists, so the source detail row can be removed before
                                        ' the copy is added.
                                        m_Customers._DataSet.Tables(1).Rows.Remove(drCustomer)
                                        m_Customers._DataSet.Tables(1).AcceptChanges()
                                        m_Duplicate._DataSet.Tables(1).Rows.Add(drNewRow)
                                        m_Duplicate._DataSet.Tables(1).AcceptChanges()
                                    End If
                                Next
                            End If
                        End If
                    End If
                Next
            End If

            ' Binding comes after the moves, so both grids open on the already split data; an
            ' exception here falls into the same Catch as the moves.
            FixGridColumns()
        Catch ex As Exception
            i = 9
        End Try
        ' Outside the Try, so the icon is set even when building the lists fails.
        g_SetIcon(Me)
    End Sub

    ''' <summary>
    ''' Moves the selected duplicate and all its detail rows back into the customer tables, in the
    ''' same copy, remove, add order as Load; btnRemove_Click calls it too.
    ''' </summary>
    Private Sub gridDuplicates_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles gridDuplicates.DoubleClick
        Dim dgrDataGridViewRow As DataGridViewRow
        Dim drCustomerRow As DataRow
        Dim drNewRow As DataRow

        ' Nothing happens when no row is selected, for example when the duplicates list is empty.
        If Me.gridDuplicates.SelectedRows.Count > 0 Then
            dgrDataGridViewRow = Me.gridDuplicates.SelectedRows.Item(0)
            ' Read before any removal: removing the bound row changes the grid's rows, so the ID
            ' needed for the detail lookup is saved first.
            Dim dLinkID As Object = dgrDataGridViewRow.Cells("ID").Value
            Try
                drCustomerRow = g_GetRow(Me.m_Duplicate._DataSet, 0, dgrDataGridViewRow.Cells("ID").Value, "ID")
                If drCustomerRow IsNot Nothing Then
                    ' Copied before the source row is removed, since a removed row can no longer
                    ' be read.
                    drNewRow = m_DuplicateClass.DuplicateRow(drCustomerRow, m_Customers._DataSet.Tables(0).NewRow)
                    'DELETE FROM DUPLICATE, COPY BACK TO CUSTOMER
                    m_Duplicate._DataSet.Tables(0).Rows.Remove(drCustomerRow)
                    m_Duplicate._DataSet.Tables(0).AcceptChanges()
                    m_Customers._DataSet.Tables(0).Rows.Add(drNewRow)
                    m_Customers._DataSet.Tables(0).AcceptChanges()

                    'NOW GET THE DETAILS
                    Dim drDetList() As DataRow
                    ' Details are matched on CustomerID against the ID saved before the customer
                    ' row was moved.
                    drDetList = g_GetRowArray(Me.m_Duplicate._DataSet, 1, dLinkID, "CustomerID")
                    If drDetList.Length > 0 Then
                        For Each drDetRow As DataRow In drDetList
                            'DELETE FROM DUPLICATE, COPY BACK TO CUSTOMER
                            drCustomerRow = g_GetRow(Me.m_Duplicate._DataSet, 1, g_GetFieldDecimal(drDetRow("ID")), "ID")
                            If drCustomerRow IsNot Nothing Then
                                drNewRow = m_DuplicateClass.DuplicateRow(drCustomerRow, m_Customers._DataSet.Tables(1).NewRow)
                                'DELETE FROM DUPLICATE, COPY BACK TO CUSTOMER
                                m_Duplicate._DataSet.Tables(1).Rows.Remove(drCustomerRow)
                                m_Duplicate._DataSet.Tables(1).AcceptChanges()
                                m_Customers._DataSet.Tables(1).Rows.Add(drNewRow)
                                m_Customers._DataSet.Tables(1).AcceptChanges()
                            End If
                        Next
                    End If
                End If
                ' Both grids are bound to the tables that were just changed; Refresh repaints them
                ' after the move.
                gridDuplicates.Refresh()
                gridCustomers.Refresh()
            Catch ex As Exception
                'UNLESS SOMETHING IS MISCONFIGURED
                m_dblID = 0
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Reverse of gridDuplicates_DoubleClick: moves the selected customer and its detail rows into
    ''' the duplicates tables; btnAdd_Click calls it too. If an exception stops it part way, rows
    ''' already moved stay where they are and m_dblID is reset.
    ''' </summary>
    Private Sub gridCustomres_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles gridCustomers.DoubleClick
        Dim dgrDataGridViewRow As DataGridViewRow
        Dim drCustomerRow As DataRow
        Dim drNewRow As DataRow

        If Me.gridCustomers.SelectedRows.Count > 0 Then
            dgrDataGridViewRow = Me.gridCustomers.SelectedRows.Item(0)
            ' Saved up front for the detail lookup, for the same reason as in
            ' gridDuplicates_DoubleClick.
            Dim dLinkID As Object = dgrDataGridViewRow.Cells("ID").Value
            Try
                drCustomerRow = g_GetRow(Me.m_Customers._DataSet, 0, dgrDataGridViewRow.Cells("ID").Value, "ID")
                If Not drCustomerRow Is Nothing Then
                    drNewRow = m_DuplicateClass.DuplicateRow(drCustomerRow, m_Duplicate._DataSet.Tables(0).NewRow)
                    'DELETE FROM CUSTOMER, COPY TO DUPLICATE
                    m_Customers._DataSet.Tables(0).Rows.Remove(drCustomerRow)
                    m_Customers._DataSet.Tables(0).AcceptChanges()
                    m_Duplicate._DataSet.Tables(0).Rows.Add(drNewRow)
                    m_Duplicate._DataSet.Tables(0).AcceptChanges()

                    'NOW GET THE DETAILS
                    Dim drDetList() As DataRow
                    ' The array is built before any detail is removed, so the loop below walks a
                    ' fixed set of rows.
                    drDetList = g_GetRowArray(Me.m_Customers._DataSet, 1, dLinkID, "CustomerID")
                    If drDetList.Length > 0 Then
                        For Each drDetRow As DataRow In drDetList
                            'DELETE FROM CUSTOMER, COPY TO DUPLICATE
                            drCustomerRow = g_GetRow(Me.m_Customers._DataSet, 1, g_GetFieldDecimal(drDetRow("ID")), "ID")
                            If drCustomerRow IsNot Nothing Then
                                drNewRow = m_DuplicateClass.DuplicateRow(drCustomerRow, m_Duplicate._DataSet.Tables(1).NewRow)
                                'DELETE FROM CUSTOMER, COPY TO DUPLICATE
                                m_Customers._DataSet.Tables(1).Rows.Remove(drCustomerRow)
                                m_Customers._DataSet.Tables(1).AcceptChanges()
                                m_Duplicate._DataSet.Tables(1).Rows.Add(drNewRow)
                                m_Duplicate._DataSet.Tables(1).AcceptChanges()
                            End If
                        Next
                    End If
                End If
                gridDuplicates.Refresh()
                gridCustomers.Refresh()
            Catch ex As Exception
                'UNLESS SOMETHING IS MISCONFIGURED
                m_dblID = 0
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows the details of the selected duplicate in gridDuplicatesContact. They are copied into a
    ''' new DataSet instead of filtered in place, so the contact grid shows only this customer's
    ''' rows and its manager never holds the duplicates tables.
    ''' </summary>
    Private Sub gridDuplicates_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles gridDuplicates.SelectionChanged
        If Me.gridDuplicates.SelectedRows.Count > 0 Then
            Dim dgrSelectedRow As DataGridViewRow = Me.gridDuplicates.SelectedRows(0)
            If dgrSelectedRow IsNot Nothing Then
                Try
                    Dim _clsDataDupContact As New clsData
                    Dim clsDataManagerDupContact As clsManageData = m_clsDataManagerDupContact
                    Dim drNewRowContact As DataRow
                    Dim drCustomerDetRow As DataRow
                    ' Clone gives the new table the detail schema without rows, so the Rows.Clear
                    ' after it acts on an empty table.
                    _clsDataDupContact._DataSet.Tables.Add(m_Duplicate._DataSet.Tables(1).Clone)
                    _clsDataDupContact._DataSet.Tables(0).Rows.Clear()

                    ' A customer with no details yields an empty array, so the grid is rebound to
                    ' an empty table instead of keeping the previous customer's contacts.
                    Dim arrDetailsRows() As DataRow = g_GetRowArray(Me.m_Duplicate._DataSet, 1, dgrSelectedRow.Cells("ID").Value, "CustomerID")
                    If arrDetailsRows.Length > 0 Then
                        'YES HAS DETAILS
                        For Each drDetail As DataRow In arrDetailsRows
                            drCustomerDetRow = g_GetRow(Me.m_Duplicate._DataSet, 1, g_GetFieldDecimal(drDetail("ID")), "ID")
                            If drCustomerDetRow IsNot Nothing Then
                                drNewRowContact = m_DuplicateClass.DuplicateRow(drCustomerDetRow, _clsDataDupContact._DataSet.Tables(0).NewRow)
                                ' Only the copies go into the new table; the detail rows in
                                ' m_Duplicate are read, not moved.
                                _clsDataDupContact._DataSet.Tables(0).Rows.Add(drNewRowContact)
                                _clsDataDupContact._DataSet.Tables(0).AcceptChanges()
                            End If
                        Next

                    End If
                    ' The manager variable starts as the previous manager, so that one is disposed
                    ' here. If no manager is created, binding throws and the empty Catch leaves
                    ' the grid as it was.
                    PrepareDatasetDuplContact(_clsDataDupContact._DataSet, clsDataManagerDupContact)
                    ' Stored so that the next selection change disposes this manager before
                    ' building another.
                    m_clsDataManagerDupContact = clsDataManagerDupContact
                    Me.gridDuplicatesContact.DataSource = clsDataManagerDupContact.p_DataSet.Tables(0)
                    clsDataManagerDupContact.SetGridVisuals(Me.gridDuplicatesContact)
                Catch ex As Exception
                End Try

            End If
        End If
    End Sub
    ''' <summary>
    ''' Same steps as gridDuplicates_SelectionChanged, but reads details from the customers DataSet
    ''' and fills gridCisomerContact. The schema is cloned from the duplicates detail table, which
    ''' Load cloned from the customers detail table, so the columns match.
    ''' </summary>
    Private Sub gridCustomers_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles gridCustomers.SelectionChanged
        If Me.gridCustomers.SelectedRows.Count > 0 Then
            Dim dgrSelectedRow As DataGridViewRow = Me.gridCustomers.SelectedRows(0)
            If dgrSelectedRow IsNot Nothing Then
                Try
                    Dim _clsDataDupContact As New clsData
                    Dim clsDataManagerDupContact As clsManageData = m_clsDataManagerCustContact
                    Dim drNewRowContact As DataRow
                    Dim drCustomerDetRow As DataRow
                    _clsDataDupContact._DataSet.Tables.Add(m_Duplicate._DataSet.Tables(1).Clone)
                    _clsDataDupContact._DataSet.Tables(0).Rows.Clear()
                    Dim arrDetailsRows() As DataRow = g_GetRowArray(Me.m_Customers._DataSet, 1, dgrSelectedRow.Cells("ID").Value, "CustomerID")
                    If arrDetailsRows.Length > 0 Then
                        'YES HAS DETAILS
                        For Each drDetail As DataRow In arrDetailsRows
                            drCustomerDetRow = g_GetRow(Me.m_Customers._DataSet, 1, g_GetFieldDecimal(drDetail("ID")), "ID")
                            If drCustomerDetRow IsNot Nothing Then
                                drNewRowContact = m_DuplicateClass.DuplicateRow(drCustomerDetRow, _clsDataDupContact._DataSet.Tables(0).NewRow)
                                _clsDataDupContact._DataSet.Tables(0).Rows.Add(drNewRowContact)
                                _clsDataDupContact._DataSet.Tables(0).AcceptChanges()
                            End If
                        Next

                    End If
                    PrepareDatasetDuplContact(_clsDataDupContact._DataSet, clsDataManagerDupContact)
                    ' Kept apart from m_clsDataManagerDupContact so each contact grid disposes
                    ' only its own previous manager.
                    m_clsDataManagerCustContact = clsDataManagerDupContact
                    Me.gridCisomerContact.DataSource = clsDataManagerDupContact.p_DataSet.Tables(0)
                    clsDataManagerDupContact.SetGridVisuals(Me.gridCisomerContact)
                Catch ex As Exception
                End Try

            End If
        End If
    End Sub


    ''' <summary>
    ''' Acts on the current selection in the customers grid, exactly as a double-click there would.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        gridCustomres_DoubleClick(sender, e)
    End Sub

    ''' <summary>
    ''' Acts on the current selection in the duplicates grid, exactly as a double-click there would.
    ''' </summary>
    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        gridDuplicates_DoubleClick(sender, e)
    End Sub

    ''' <summary>
    ''' Set only by btnAddExclusion_Click, which closes without touching m_bSuccess, so the caller
    ''' can tell an exclusion close from a Next close.
    ''' </summary>
    Public bExcluded As Boolean = False
    Private Sub btnAddExclusion_Click(sender As Object, e As EventArgs) Handles btnAddExclusion.Click
        bExcluded = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Count &gt; 1 means at least two customers: with one duplicate row the message shows and the
    ''' form stays open; with two, bSuccess is set and the form closes.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        If Me.m_Duplicate._DataSet.Tables(0).Rows.Count > 1 Then
            m_bSuccess = True
            Me.Close()
        Else
            MessageBox.Show("You need to select at least 2 rows to continue.", "Attention!!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Copies every customer row in the duplicates list, and every detail row, back into the
    ''' customers tables. The duplicates rows are not removed here.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        Dim drNewRow As DataRow
        For Each drRow As DataRow In m_Duplicate._DataSet.Tables(0).Rows
            ' AcceptChanges after each Add leaves the copied rows Unchanged, as the moves
            ' elsewhere in the form do.
            drNewRow = m_DuplicateClass.DuplicateRow(drRow, m_Customers._DataSet.Tables(0).NewRow)
            m_Customers._DataSet.Tables(0).Rows.Add(drNewRow)
            m_Customers._DataSet.Tables(0).AcceptChanges()
        Next
        For Each drRow As DataRow In m_Duplicate._DataSet.Tables(1).Rows
            drNewRow = m_DuplicateClass.DuplicateRow(drRow, m_Customers._DataSet.Tables(1).NewRow)
            m_Customers._DataSet.Tables(1).Rows.Add(drNewRow)
            m_Customers._DataSet.Tables(1).AcceptChanges()
        Next
        ' The caller reads bBack to tell a Back close from a Cancel close; m_bSuccess is left as
        ' it was.
        m_bBack = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rows already moved stay where they are; only bSuccess being False tells the caller the step
    ''' ended without a selection.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        m_bSuccess = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Binds the duplicates grid first, then the customers grid. Each grid is bound to Tables(0) of
    ''' its manager's p_DataSet, which was set from the DataSet just passed, so the grid lists the
    ''' table the moves work on.
    ''' </summary>
    Private Sub FixGridColumns()
        'fix the gridcolumns
        PrepareDatasetDupl(m_Duplicate._DataSet)
        gridDuplicates.DataSource = m_clsDataManagerDupl.p_DataSet.Tables(0)
        m_clsDataManagerDupl.SetGridVisuals(Me.gridDuplicates)

        PrepareDatasetCust(m_Customers._DataSet)
        gridCustomers.DataSource = m_clsDataManagerCust.p_DataSet.Tables(0)
        m_clsDataManagerCust.SetGridVisuals(Me.gridCustomers)
    End Sub

    ''' <summary>
    ''' Replaces the Shared duplicates grid manager, disposing the old one first, which may have
    ''' been built by an earlier instance of this form. Returns True only when GetNewManager returns
    ''' a manager and every column is added. Otherwise it returns False, after a message box if an
    ''' exception occurred.
    ''' </summary>
    Public Function PrepareDatasetDupl(ds As DataSet) As Boolean
        Dim bRes As Boolean = False

        Dim strTable As String = "Duplicates"
        Try
            If m_clsDataManagerDupl IsNot Nothing Then
                m_clsDataManagerDupl.Dispose()
            End If
            m_clsDataManagerDupl = clsManageData.GetNewManager(strTable)
            If m_clsDataManagerDupl IsNot Nothing Then
                m_clsDataManagerDupl.p_DataSet = ds
                ' Of these columns only Descr, sEmail and Name are passed True, with 250 and the
                ' numbers 0, 2 and 1; the rest are passed False, 0 and -1.
                m_clsDataManagerDupl.AddColumn("ValidateStr", enumDataType.StringType, "ValidateStr", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("ID", enumDataType.IntegerType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("Descr", enumDataType.StringType, "Descr", True, 250, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("CustomerDiscountID", enumDataType.IntegerType, "CustomerDiscountID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("iWebStatus", enumDataType.IntegerType, "iWebStatus", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("sEmail", enumDataType.StringType, "Email", True, 250, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("sPassword", enumDataType.StringType, "sPassword", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("isdeleted", enumDataType.BooleanType, "Deleted", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("Name", enumDataType.StringType, "Name", True, 250, "", 1, DataGridViewContentAlignment.MiddleLeft)

                Me.gridDuplicates.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                bRes = True
            End If

        Catch ex As Exception
            ' An exception after GetNewManager leaves the new manager in m_clsDataManagerDupl but
            ' returns False.
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return bRes
    End Function

    ''' <summary>
    ''' Builds a manager for a contact grid and hands it back through the ByRef argument, after
    ''' disposing the one that argument held. The caller must store the returned manager, as both
    ''' SelectionChanged handlers do, for it to be disposed on the next call.
    ''' </summary>
    Public Function PrepareDatasetDuplContact(ds As DataSet, ByRef clsDataManagerDupCont As clsManageData) As Boolean
        Dim bRes As Boolean = False

        Dim strTable As String = "Duplicates"
        Try
            If clsDataManagerDupCont IsNot Nothing Then
                clsDataManagerDupCont.Dispose()
            End If
            clsDataManagerDupCont = clsManageData.GetNewManager(strTable)
            If clsDataManagerDupCont IsNot Nothing Then
                clsDataManagerDupCont.p_DataSet = ds
                clsDataManagerDupCont.AddColumn("ID", enumDataType.IntegerType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("CustomerID", enumDataType.IntegerType, "CustomerID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                ' The seven columns passed True are numbered 0 to 6: Phone, Last Name, Name, No,
                ' Street, Address 2, Floor; the other nine are passed False and -1.
                clsDataManagerDupCont.AddColumn("sName", enumDataType.StringType, "Name", True, 80, "", 2, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sLastName", enumDataType.StringType, "Last Name", True, 100, "", 1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sPhone", enumDataType.StringType, "Phone", True, 100, "", 0, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sBell", enumDataType.StringType, "sBell", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sHouseNumber", enumDataType.StringType, "No", True, 40, "", 3, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("StreetID", enumDataType.IntegerType, "StreetID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sAddress2", enumDataType.StringType, "Address 2", True, 80, "", 5, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sFloor", enumDataType.StringType, "Floor", True, 50, "", 6, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sComments", enumDataType.StringType, "sComments", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("AreaID", enumDataType.IntegerType, "AreaID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("PostCodeID", enumDataType.IntegerType, "PostCodeID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("IsDefault", enumDataType.BooleanType, "IsDefault", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("isdeleted", enumDataType.BooleanType, "Deleted", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("StreetDescr", enumDataType.StringType, "Street", True, 100, "", 4, DataGridViewContentAlignment.MiddleLeft)

                Me.gridDuplicatesContact.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                bRes = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return bRes
    End Function
    ''' <summary>
    ''' Same steps as PrepareDatasetDupl, for the Shared customers grid manager, using the tCustomer
    ''' table name and the same nine columns.
    ''' </summary>
    Public Function PrepareDatasetCust(ds As DataSet) As Boolean
        Dim bRes As Boolean = False

        Dim strTable As String = "tCustomer"
        Try
            If m_clsDataManagerCust IsNot Nothing Then
                m_clsDataManagerCust.Dispose()
            End If
            m_clsDataManagerCust = clsManageData.GetNewManager(strTable)
            If m_clsDataManagerCust IsNot Nothing Then
                m_clsDataManagerCust.p_DataSet = ds
                m_clsDataManagerCust.AddColumn("ValidateStr", enumDataType.StringType, "ValidateStr", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerCust.AddColumn("ID", enumDataType.IntegerType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerCust.AddColumn("Descr", enumDataType.StringType, "Descr", True, 250, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerCust.AddColumn("CustomerDiscountID", enumDataType.IntegerType, "CustomerDiscountID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerCust.AddColumn("iWebStatus", enumDataType.IntegerType, "iWebStatus", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerCust.AddColumn("sEmail", enumDataType.StringType, "Email", True, 250, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerCust.AddColumn("sPassword", enumDataType.StringType, "sPassword", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerCust.AddColumn("isdeleted", enumDataType.BooleanType, "Deleted", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerCust.AddColumn("Name", enumDataType.StringType, "Name", True, 250, "", 1, DataGridViewContentAlignment.MiddleLeft)

                Me.gridCustomers.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                bRes = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return bRes
    End Function

    ''' <summary>
    ''' Sets up the same sixteen contact columns as PrepareDatasetDuplContact and likewise returns
    ''' the new manager through its ByRef argument, disposing the one passed in.
    ''' </summary>
    Public Function PrepareDatasetCustomerContact(ds As DataSet, ByRef clsDataManagerDupCont As clsManageData) As Boolean
        Dim bRes As Boolean = False

        Dim strTable As String = "Duplicates"
        Try
            If clsDataManagerDupCont IsNot Nothing Then
                clsDataManagerDupCont.Dispose()
            End If
            clsDataManagerDupCont = clsManageData.GetNewManager(strTable)
            If clsDataManagerDupCont IsNot Nothing Then
                clsDataManagerDupCont.p_DataSet = ds
                clsDataManagerDupCont.AddColumn("ID", enumDataType.IntegerType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("CustomerID", enumDataType.IntegerType, "CustomerID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sName", enumDataType.StringType, "Name", True, 80, "", 2, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sLastName", enumDataType.StringType, "Last Name", True, 100, "", 1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sPhone", enumDataType.StringType, "Phone", True, 100, "", 0, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sBell", enumDataType.StringType, "sBell", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sHouseNumber", enumDataType.StringType, "No", True, 40, "", 3, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("StreetID", enumDataType.IntegerType, "StreetID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sAddress2", enumDataType.StringType, "Address 2", True, 80, "", 5, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sFloor", enumDataType.StringType, "Floor", True, 50, "", 6, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sComments", enumDataType.StringType, "sComments", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("AreaID", enumDataType.IntegerType, "AreaID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("PostCodeID", enumDataType.IntegerType, "PostCodeID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("IsDefault", enumDataType.BooleanType, "IsDefault", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("isdeleted", enumDataType.BooleanType, "Deleted", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("StreetDescr", enumDataType.StringType, "Street", True, 100, "", 4, DataGridViewContentAlignment.MiddleLeft)

                Me.gridDuplicatesContact.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                bRes = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return bRes
    End Function


End Class
