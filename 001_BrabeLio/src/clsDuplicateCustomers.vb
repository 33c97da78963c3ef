Option Compare Text
Imports System.Data.SqlClient

''' <summary>
''' Data side of the duplicate-customer wizard (frmDuplicateCustWiz1-4): loads the customers with
''' their addresses, finds the groups of customers that are the same person, copies rows between
''' the wizard's tables, and loads the street, area and postcode lists.
''' </summary>
Public Class clsDuplicateCustomers

    ''' <summary>
    ''' Index of the customer the duplicate search has reached; Wiz1 shows the result once it is
    ''' near the last row (its Stop button sets it to the last index).
    ''' </summary>
    Public Shared CurrentCustomerCount As Integer = 0
    ''' <summary>
    ''' True while GetAllDuplicates runs on the wizard's worker thread.
    ''' </summary>
    Public Shared m_ProcessRunning As Boolean = False

    ''' <summary>
    ''' Values by column name; frmDuplicateCustWiz4 keeps it as m_MasterRecord and reads nothing
    ''' from it.
    ''' </summary>
    Public Record As New Hashtable

    Private Const CUSTOMER_SQL As String = " SELECT tCustomer.ID, tCustomer.Descr, tCustomer.CustomerDiscountID, tCustomer.iWebStatus, " & _
                                           "        tCustomer.sEmail, tCustomer.sPassword, tCustomer.isdeleted " & _
                                           "   FROM tCustomer " & _
                                           "  WHERE tCustomer.isdeleted = 0 " & _
                                           "  ORDER BY tCustomer.ID "

    Private Const CONTACT_SQL As String = " SELECT tCustomerContact.ID, tCustomerContact.CustomerID, tCustomerContact.sName, tCustomerContact.sLastName, " & _
                                          "        tCustomerContact.sPhone, tCustomerContact.sBell, tCustomerContact.sHouseNumber, tCustomerContact.StreetID, " & _
                                          "        tCustomerContact.sAddress2, tCustomerContact.sFloor, tCustomerContact.sComments, tCustomerContact.AreaID, " & _
                                          "        tCustomerContact.PostCodeID, tCustomerContact.IsDefault, tCustomerContact.isdeleted, tStreet.Descr StreetDescr " & _
                                          "   FROM tCustomerContact " & _
                                          "   LEFT JOIN tStreet ON tStreet.ID = tCustomerContact.StreetID " & _
                                          "   LEFT JOIN tCustomer ON tCustomer.ID = tCustomerContact.CustomerID " & _
                                          "  WHERE tCustomerContact.isdeleted = 0 AND tCustomer.isdeleted = 0 "

    ''' <summary>
    ''' Fills ds with two tables: 0 the customers (plus Name, the default address's name, and
    ''' ValidateStr, the text two duplicates share) and 1 their addresses, linked by CustomerID.
    ''' </summary>
    Public Function GetCustomers(ByRef ds As DataSet) As Boolean
        Try
            If ds Is Nothing Then ds = New DataSet
            If Not FillTable(ds, CUSTOMER_SQL, "tCustomer", Nothing, 0) Then Return False
            If Not FillTable(ds, CONTACT_SQL & " ORDER BY tCustomerContact.CustomerID, tCustomerContact.ID ", "tCustomerContact", Nothing, 0) Then Return False

            Dim dtCustomer As DataTable = ds.Tables(0)
            dtCustomer.Columns.Add("Name", GetType(String))
            dtCustomer.Columns.Add("ValidateStr", GetType(String))
            For Each drCustomer As DataRow In dtCustomer.Rows
                Dim sName As String = ""
                For Each drContact As DataRow In ds.Tables(1).Select("CustomerID = " & g_GetFieldDecimal(drCustomer("ID")).ToString, "IsDefault DESC, ID")
                    sName = (g_GetFieldText(drContact("sName"), "").Trim & " " & g_GetFieldText(drContact("sLastName"), "").Trim).Trim
                    Exit For
                Next
                drCustomer("Name") = sName
                drCustomer("ValidateStr") = g_GetFieldText(drCustomer("Descr"), "").Trim.ToUpper
            Next
            ds.AcceptChanges()
            Return True
        Catch ex As Exception
            g_ErrorMessage("loading customers", ex.Message, "Attention", False)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Fills ds with the addresses of one customer.
    ''' </summary>
    Public Function GetCustomerAddresses(ByRef ds As DataSet, ByVal CustomerID As Decimal) As Boolean
        Return FillTable(ds, CONTACT_SQL & " AND tCustomerContact.CustomerID = @CustomerID ORDER BY tCustomerContact.ID ", "tCustomerContact", "@CustomerID", CustomerID)
    End Function

    Public Function GetAreas(ByRef ds As DataSet) As Boolean
        Return FillTable(ds, " SELECT ID, Descr FROM tArea WHERE IsDeleted = 0 ORDER BY Descr ", "tArea", Nothing, 0)
    End Function

    Public Function GetPostCodes(ByRef ds As DataSet) As Boolean
        Return FillTable(ds, " SELECT ID, Descr FROM tPostCode WHERE IsDeleted = 0 ORDER BY Descr ", "tPostCode", Nothing, 0)
    End Function

    Public Function GetStreets(ByRef ds As DataSet) As Boolean
        Return FillTable(ds, " SELECT ID, Descr FROM tStreet WHERE IsDeleted = 0 ORDER BY Descr ", "tStreet", Nothing, 0)
    End Function

    ''' <summary>
    ''' Copies every column that both rows have from src into dst, which is returned (detached, as
    ''' NewRow made it).
    ''' </summary>
    Public Function DuplicateRow(ByVal src As DataRow, ByVal dst As DataRow) As DataRow
        For Each col As DataColumn In src.Table.Columns
            If dst.Table.Columns.Contains(col.ColumnName) Then
                dst(col.ColumnName) = src(col.ColumnName)
            End If
        Next
        Return dst
    End Function

    ''' <summary>
    ''' Groups the customers of dsCustomers (as GetCustomers loads them) that share the same
    ''' ValidateStr, e-mail or address phone. Each group gets one row in dsTarget table 0 (sEmail,
    ''' Name, CustomerID of its first customer) and one StripedRow per member, whose ProcessedID is
    ''' that CustomerID; dupList receives the group IDs. Returns True when the search ran.
    ''' </summary>
    Public Shared Function GetAllDuplicates(ByVal dsCustomers As DataSet, ByVal dsTarget As DataSet, ByRef list As List(Of StripedRow), ByRef dupList As ArrayList) As Boolean
        m_ProcessRunning = True
        Try
            If list Is Nothing Then list = New List(Of StripedRow)
            If dupList Is Nothing Then dupList = New ArrayList
            list.Clear()
            dupList.Clear()

            If dsTarget.Tables.Count = 0 Then
                Dim dtNew As New DataTable("Duplicates")
                dtNew.Columns.Add("sEmail", GetType(String))
                dtNew.Columns.Add("Name", GetType(String))
                dtNew.Columns.Add("CustomerID", GetType(Decimal))
                dsTarget.Tables.Add(dtNew)
            End If
            Dim dtTarget As DataTable = dsTarget.Tables(0)

            Dim dtCustomer As DataTable = dsCustomers.Tables(0)
            Dim iCount As Integer = dtCustomer.Rows.Count
            ' The keys of each customer: its ValidateStr, its e-mail and its address phones.
            Dim arrKeys(iCount - 1) As List(Of String)
            For i As Integer = 0 To iCount - 1
                Dim drCustomer As DataRow = dtCustomer.Rows(i)
                arrKeys(i) = New List(Of String)
                If g_GetFieldText(drCustomer("ValidateStr"), "").Length > 0 Then arrKeys(i).Add("N:" & g_GetFieldText(drCustomer("ValidateStr"), ""))
                If g_GetFieldText(drCustomer("sEmail"), "").Trim.Length > 0 Then arrKeys(i).Add("E:" & g_GetFieldText(drCustomer("sEmail"), "").Trim.ToUpper)
                If dsCustomers.Tables.Count > 1 Then
                    For Each drContact As DataRow In dsCustomers.Tables(1).Select("CustomerID = " & g_GetFieldDecimal(drCustomer("ID")).ToString)
                        If g_GetFieldText(drContact("sPhone"), "").Trim.Length > 0 Then arrKeys(i).Add("P:" & g_GetFieldText(drContact("sPhone"), "").Trim)
                    Next
                End If
            Next

            Dim bGrouped(iCount - 1) As Boolean
            For i As Integer = 0 To iCount - 1
                CurrentCustomerCount = i
                If bGrouped(i) Then Continue For

                Dim GroupID As Decimal = g_GetFieldDecimal(dtCustomer.Rows(i)("ID"))
                Dim lMembers As New List(Of Integer)
                For j As Integer = i + 1 To iCount - 1
                    If Not bGrouped(j) AndAlso arrKeys(i).Intersect(arrKeys(j)).Any() Then lMembers.Add(j)
                Next

                If lMembers.Count > 0 Then
                    lMembers.Insert(0, i)
                    For Each j As Integer In lMembers
                        bGrouped(j) = True
                        list.Add(New StripedRow(g_GetFieldDecimal(dtCustomer.Rows(j)("ID")), GroupID))
                    Next
                    Dim drNew As DataRow = dtTarget.NewRow
                    drNew("sEmail") = g_GetFieldText(dtCustomer.Rows(i)("sEmail"), "")
                    drNew("Name") = g_GetFieldText(dtCustomer.Rows(i)("Descr"), "")
                    drNew("CustomerID") = GroupID
                    dtTarget.Rows.Add(drNew)
                    dupList.Add(GroupID)
                End If
            Next
            dtTarget.AcceptChanges()
            Return True
        Catch ex As Exception
            g_ErrorMessage("finding duplicate customers", ex.Message, "Attention", False)
        Finally
            m_ProcessRunning = False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Runs one SELECT (with at most one parameter) and adds its rows to ds as table sTableName.
    ''' </summary>
    Private Function FillTable(ByRef ds As DataSet, ByVal sSQL As String, ByVal sTableName As String, ByVal sParamName As String, ByVal ParamValue As Decimal) As Boolean
        Dim ADOSQLClConn As New SqlConnection(g_strConnectionString)
        Dim ADOSQLClComm As New SqlCommand(sSQL, ADOSQLClConn)
        Dim ADOSQLClDataAdapter As New SqlDataAdapter(ADOSQLClComm)
        Try
            If ds Is Nothing Then ds = New DataSet
            If sParamName IsNot Nothing Then ADOSQLClComm.Parameters.AddWithValue(sParamName, ParamValue)
            ADOSQLClConn.Open()
            ADOSQLClDataAdapter.Fill(ds, sTableName)
            Return True
        Catch ex As Exception
            g_ErrorMessage("loading " & sTableName, ex.Message, "Attention", False)
        Finally
            ADOSQLClDataAdapter.Dispose()
            ADOSQLClConn.Close()
            ADOSQLClConn.Dispose()
        End Try
        Return False
    End Function

End Class

''' <summary>
''' One customer found in a duplicate group: dblID is the customer's ID, ProcessedID the ID of the
''' group (its first customer).
''' </summary>
Public Class StripedRow
    Public dblID As Double
    Public ProcessedID As Double

    Public Sub New(ByVal CustomerID As Decimal, ByVal GroupID As Decimal)
        dblID = CDbl(CustomerID)
        ProcessedID = CDbl(GroupID)
    End Sub
End Class
