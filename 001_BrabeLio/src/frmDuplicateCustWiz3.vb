Imports System.ComponentModel
Public Class frmDuplicateCustWiz3

    ''' <summary>
    ''' Set True only in btnNext_Click once a positive master ID has been parsed, and reset to False
    ''' by Cancel, so it is read after the form has closed to learn whether a customer was chosen.
    ''' </summary>
    Private m_bSuccess As Boolean = False
    ''' <summary>
    ''' Set only by the Back button; Back, Next and Cancel all just close the form, so this flag is
    ''' what tells a Back apart from the other two.
    ''' </summary>
    Private m_bBack As Boolean = False
    Private m_DuplicateClass As clsDuplicateCustomers
    ''' <summary>
    ''' ID of the customer picked in the top grid; it stays 0 unless Next parsed a value greater
    ''' than zero.
    ''' </summary>
    Private m_dblMasterID As Double = 0


    ''' <summary>
    ''' Manager bound to the top grid; PrepareDatasetDupl disposes any previous instance before
    ''' creating a new one.
    ''' </summary>
    Public m_clsDataManagerDupl As clsManageData = Nothing
    ''' <summary>
    ''' Manager for the lower address grid, rebuilt and swapped in on every selection change of the
    ''' top grid.
    ''' </summary>
    Public m_clsDataManagerDuplContact As clsManageData = Nothing


    ''' <summary>
    ''' Holds the dataset handed to the constructor: table 0 feeds the customer grid and table 1
    ''' holds address rows linked to customers by their CustomerID column.
    ''' </summary>
    Public m_Duplicate As New clsData

    ''' <summary>
    ''' Setting this after Load does not rebind the grids, because FixGridColumns runs only from the
    ''' Load handler.
    ''' </summary>
    Property DuplicateDataSet() As DataSet
        Get
            DuplicateDataSet = m_Duplicate._DataSet
        End Get
        Set(ByVal Value As DataSet)
            m_Duplicate._DataSet = Value
        End Set
    End Property

    Property bSuccess() As Boolean
        Get
            bSuccess = m_bSuccess
        End Get
        Set(ByVal Value As Boolean)
            m_bSuccess = Value
        End Set
    End Property

    Property bBack() As Boolean
        Get
            bBack = m_bBack
        End Get
        Set(ByVal Value As Boolean)
            m_bBack = Value
        End Set
    End Property

    Property _dblMasterID() As Double
        Get
            _dblMasterID = m_dblMasterID
        End Get
        Set(ByVal value As Double)
            m_dblMasterID = value
        End Set
    End Property

    ''' <summary>
    ''' The dataset must be stored here, before Load fires, because the Load handler reads it to
    ''' fill the customer grid.
    ''' </summary>
    Public Sub New(ByVal DuplicateDataSet As DataSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_Duplicate._DataSet = DuplicateDataSet
        m_DuplicateClass = New clsDuplicateCustomers

    End Sub


    Private Sub frmDuplicateCustWiz3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FixGridColumns()
        g_SetIcon(Me)
    End Sub


    ''' <summary>
    ''' Rebuilds the address grid for the selected customer by copying only that customer's rows
    ''' from table 1 into a separate dataset, so the lower grid never shows addresses of other
    ''' customers; any exception leaves the lower grid as it was.
    ''' </summary>
    Private Sub gridDuplicates_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridDuplicates.SelectionChanged

        If Me.gridDuplicates.SelectedRows.Count > 0 Then
            Dim myrow As DataGridViewRow = Me.gridDuplicates.SelectedRows(0)


            If Not myrow Is Nothing Then
                Try

                    Dim NewRow As DataRow
                    Dim OneCustAddr As DataRow
                    Dim myArrRow() As DataRow
                    Dim FromRow As DataRow

                    ' Create datset to store addresses
                    Dim DS As New clsData
                    ' Starts as the current contact manager so PrepareDatasetDuplContact, which
                    ' takes it ByRef, can dispose it before replacing it.
                    Dim clsDMdummy As clsManageData = m_clsDataManagerDuplContact

                    ' Copy schema from Addresses table
                    DS._DataSet.Tables.Add(m_Duplicate._DataSet.Tables(1).Clone)
                    ' Delete any existing data
                    DS._DataSet.Tables(0).Rows.Clear()
                    ' Get all addreses for the customer
                    myArrRow = g_GetRowArray(m_Duplicate._DataSet, 1, CDbl(myrow.Cells("ID").Value), "CustomerID")


                    ' Move all "wrong" rows to the new ds
                    If myArrRow.Length > 0 Then
                        For Each OneCustAddr In myArrRow

                            ' Each match is looked up again in table 1 by its own ID, and a row
                            ' that is not found is skipped rather than copied.
                            FromRow = g_GetRow(m_Duplicate._DataSet, 1, Convert.ToDouble(g_GetFieldDecimal(OneCustAddr.Item("ID"))), "ID")

                            If Not FromRow Is Nothing Then
                                ' create a copy of the fromrow with the proper schema
                                NewRow = m_DuplicateClass.DuplicateRow(FromRow, DS._DataSet.Tables(0).NewRow)
                                ' copy modified data from old row to the new row
                                DS._DataSet.Tables(0).Rows.Add(NewRow)
                                ' and make sure it doesn't look like we modified this data
                                DS._DataSet.Tables(0).AcceptChanges()
                            End If

                        Next
                    End If


                    ' On return clsDMdummy refers to the newly created manager, which is why it is
                    ' written back to the field on the next line.
                    PrepareDatasetDuplContact(DS._DataSet, clsDMdummy)
                    m_clsDataManagerDuplContact = clsDMdummy

                    gridDuplicatesContact.DataSource = clsDMdummy.p_DataSet.Tables(0)
                    clsDMdummy.SetGridVisuals(gridDuplicatesContact)

                Catch ex As Exception

                End Try

            End If
        End If

    End Sub

    ''' <summary>
    ''' Parses the ID cell through a string to a Double: "17" becomes 17, so the form is marked
    ''' successful and closes, while a value that fails to parse sets the ID to 0, shows a message
    ''' and keeps the form open.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        If Me.gridDuplicates.SelectedRows.Count > 0 Then
            Dim myrow As DataGridViewRow = Me.gridDuplicates.SelectedRows(0)
            Dim ID As Object
            ID = myrow.Cells("ID").Value

            Try
                m_dblMasterID = Double.Parse(CStr(ID))
            Catch ex As Exception
                m_dblMasterID = 0
                MessageBox.Show("The selection failed, please, try again.", "Attention!!", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

            ' An ID of 0 or below keeps the form open; this happens with no message when the cell
            ' parsed cleanly to such a value.
            If m_dblMasterID > 0 Then
                m_bSuccess = True
                Me.Close()
            End If
        Else
            MessageBox.Show("You need to select a row to continue.", "Attention!!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub


    ''' <summary>
    ''' Double-clicking a row acts exactly like pressing Next; the handler ignores both arguments,
    ''' so Nothing is passed for the event data.
    ''' </summary>
    Private Sub gridDuplicates_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridDuplicates.DoubleClick
        Me.btnNext_Click(Me, Nothing)
    End Sub


    ''' <summary>
    ''' Leaves m_bSuccess unchanged and only raises the back flag before closing.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        m_bBack = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bSuccess = False
        Me.Close()
    End Sub


    ''' <summary>
    ''' Builds the customer grid's column setup on the stored dataset and then binds the grid to
    ''' table 0 of that manager's dataset.
    ''' </summary>
    Private Sub FixGridColumns()
        PrepareDatasetDupl(Me.m_Duplicate._DataSet)

        Me.gridDuplicates.DataSource = Me.m_clsDataManagerDupl.p_DataSet.Tables(0)
        Me.m_clsDataManagerDupl.SetGridVisuals(Me.gridDuplicates)

    End Sub


    ''' <summary>
    ''' Returns True only when a manager was created and every column was registered; any exception
    ''' shows the message box and returns False, leaving whatever manager was assigned before the
    ''' failure.
    ''' </summary>
    Function PrepareDatasetDupl(ByVal ds As DataSet) As Boolean
        Dim bOK As Boolean = False
        Dim strTableName As String = "Duplicates"
        Try
            If Not m_clsDataManagerDupl Is Nothing Then
                m_clsDataManagerDupl.Dispose()
            End If
            ' Both grids request a manager under the same name, "Duplicates", but each grid gets
            ' its own separate instance.
            m_clsDataManagerDupl = clsManageData.GetNewManager(strTableName)
            If Not m_clsDataManagerDupl Is Nothing Then
                m_clsDataManagerDupl.p_DataSet = ds
                ' In this call only Descr, Email and Name are passed True with a width of 250 and
                ' a non-negative number (0, 2 and 1); every other column gets False, 0 and -1.
                m_clsDataManagerDupl.AddColumn("ValidateStr", 0, "ValidateStr", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("Descr", 0, "Descr", True, 250, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("CustomerDiscountID", 1, "CustomerDiscountID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("iWebStatus", 4, "iWebStatus", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("sEmail", 0, "Email", True, 250, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("sPassword", 0, "sPassword", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("isdeleted", 2, "Deleted", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDupl.AddColumn("Name", 0, "Name", True, 250, "", 1, DataGridViewContentAlignment.MiddleLeft)
                gridDuplicates.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
                bOK = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical)
        End Try
        Return bOK
    End Function

    ''' <summary>
    ''' The manager is taken ByRef so the caller's variable ends up holding the newly created
    ''' instance after the old one has been disposed.
    ''' </summary>
    Function PrepareDatasetDuplContact(ByVal ds As DataSet, ByRef clsDataManagerDupCont As clsManageData) As Boolean
        Dim bOK As Boolean = False
        Dim strTableName As String = "Duplicates"
        Try
            If Not clsDataManagerDupCont Is Nothing Then
                clsDataManagerDupCont.Dispose()
            End If
            clsDataManagerDupCont = clsManageData.GetNewManager(strTableName)
            If Not clsDataManagerDupCont Is Nothing Then

                clsDataManagerDupCont.p_DataSet = ds
                ' Here the columns passed True are Phone, Last Name, Name, No, Street, Address 2
                ' and Floor, numbered 0 to 6 in that order, with widths from 50 to 160.
                clsDataManagerDupCont.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("CustomerID", 1, "CustomerID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sName", 0, "Name", True, 120, "", 2, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sLastName", 0, "Last Name", True, 160, "", 1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sPhone", 0, "Phone", True, 100, "", 0, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sBell", 0, "sBell", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sHouseNumber", 0, "No", True, 50, "", 3, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("StreetID", 1, "StreetID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sAddress2", 0, "Address 2", True, 140, "", 5, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sFloor", 0, "Floor", True, 80, "", 6, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("sComments", 0, "sComments", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("AreaID", 1, "AreaID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("PostCodeID", 1, "PostCodeID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("IsDefault", 2, "IsDefault", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("isdeleted", 2, "Deleted", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                clsDataManagerDupCont.AddColumn("StreetDescr", 0, "Street", True, 160, "", 4, DataGridViewContentAlignment.MiddleLeft)
                gridDuplicatesContact.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
                bOK = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical)
        End Try
        Return bOK
    End Function

    Private Function GetInnerValidateAddress(ByVal ShipCityText As String, ByVal ShipStateOrProvinceText As String, ByVal ShipPostalCodeText As String, ByVal sCountryCode As String) As Boolean
        Dim strInnerValidationMsg As String = ""


        Return True

    End Function

    Private Sub FillDiscountListGrid(ByVal CustomerID As Decimal)

    End Sub

    Private Sub LoadMultiShippingAddress(ByVal CustomerID As Decimal)

    End Sub

    Private Function GetDiscountString(ByVal CustomerID As Decimal) As String
        Dim strDiscList As String = ""

        Return strDiscList
    End Function

End Class
