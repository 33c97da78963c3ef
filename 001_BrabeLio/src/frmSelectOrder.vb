''' <summary>
''' Lets the user pick one order of a single order day from a grid and hands its ID back to the
''' caller through public fields. On load, InitTable builds a SQL query for that day's orders and
''' loads it into a fresh clsData. PrepareDataset then hands the dataset to a new clsManageData,
''' which defines the grid columns and becomes the grid's data source. The caller may set
''' _sOrderDateNo before showing the form and should read _OrderID only when _OK is True.
''' </summary>
Public Class frmSelectOrder

    Public m_Data As New clsData
    Private m_clsDataManager As clsManageData = Nothing
    Public _sOrderDateNo As String = ""
    Public _OrderID As Decimal
    Public _OK As Boolean = False

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#Region "Form Handlers"
    Private Sub frmSelectOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An order day given by the caller is kept; only an empty one is replaced by the stored
        ' "OrderDateNumber" parameter.
        If _sOrderDateNo.Length = 0 Then _
            g_DBParameter.GetDBParameter("OrderDateNumber", _sOrderDateNo)

        InitTable()

        g_SetIcon(Me)
    End Sub

    Private Sub grdOrder_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdOrder.RowsAdded
        ' Covers every row in the added block, e.g. RowIndex 5 and RowCount 3 set rows 5, 6 and 7
        ' to 40 pixels.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdOrder.Rows(i).Height = 40
        Next
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' With no row selected the form stays open and _OK remains False.
        If grdOrder.SelectedRows.Count > 0 Then
            Dim dr As DataGridViewRow = grdOrder.SelectedRows(0)
            ' Reads the hidden ID column of the first selected row.
            _OrderID = CDec(dr.Cells("ID").Value)
            _OK = True
            Close()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub

#End Region


#Region "Private Subs"
    Private Sub InitTable()
        Dim sSQL As String = ""
        Dim Additional_Table_Info As String = ""
        ' Unbinds the grid before the old clsData is disposed, so the grid is not left bound to a
        ' table that is being released.
        grdOrder.DataSource = Nothing
        If m_Data IsNot Nothing Then m_Data.Dispose()
        m_Data = New clsData


        ' The day number is spliced into the SQL as literal text, so it must be valid numeric
        ' text. Orders with status 8, 10 or 18 are left out, and only orders with at least one
        ' tMoneyMove row appear. Additional_Table_Info is empty, so it adds no condition. Street
        ' shows "Table:" plus the table name when a table is set, and otherwise house number plus
        ' street. Destination codes other than 0, 1 or 2 give NULL.
        sSQL &= "   SELECT tOrder.ID, tOrder.CustomerContactID, tOrder.OrderNo, tOrder.OrderDateNo, " & _
                "         tOrder.dTotalExVAT, tOrder.dTotalIncVAT, tOrder.dVAT, tOrder.dFinalTotal, " & _
                "         tOrder.dtTime, " & _
                "            isnull(tCustomerContact.sName,'' ) + ' ' + isnull(tCustomerContact.sLastName,'') FullName,  " & _
                "          CASE WHEN isnull(tTable.Descr,'') = '' THEN " & _
                " isnull(tCustomerContact.sHouseNumber, '' ) + ' ' + isnull(tStreet.Descr,'') ELSE 'Table:' + tTable.Descr END Street,  " & _
                "          CASE tOrderType.iOrderDestination WHEN 0 THEN 'Delivery' " & _
                " WHEN 1 THEN 'Take Away' " & _
                " WHEN 2 THEN 'Sitting-In' END sOrderDestination " & _
                "         FROM tOrder " & _
                "   Left Join tOrderType on tOrderType.ID = tOrder.OrderTypeID " & _
                "   Left Join tCustomerContact on tCustomerContact.ID = tOrder.CustomerContactID " & _
                "   Left Join tStreet on tStreet.ID = tCustomerContact.StreetID " & _
                "   Left Join tTable on tTable.ID = tOrder.TableID " & _
                " " & _
                "    WHERE tOrder.iOrderMode = 0 AND ((tOrder.iStatus not in (8, 10, 18 ) " & _
                " AND tOrder.OrderDateNo = " & _sOrderDateNo & " ) " & Additional_Table_Info & " )   " & _
                " AND tOrder.ID in (SELECT tMoneyMove.OrderID FROM tMoneyMove ) " & _
                " ORDER BY tOrder.OrderNo  "


        m_Data._AddTable(sSQL, "tOrder", "ID")

        ' If preparation fails, the grid stays unbound and empty.
        If Not PrepareDataset(m_Data._DataSet) Then Exit Sub



        ' p_DataSet is the dataset of m_Data filled above, so this binds the query result.
        grdOrder.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        m_clsDataManager.SetGridVisuals(grdOrder)

    End Sub
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean


        Dim bOK As Boolean = False
        Dim Table_Name As String = "tOrder"
        Try
            ' Releases any manager from an earlier call before a new one is created.
            If m_clsDataManager IsNot Nothing Then m_clsDataManager.Dispose()
            m_clsDataManager = clsManageData.GetNewManager(Table_Name)
            ' GetNewManager may return Nothing, and then the function returns False with no
            ' message.
            If m_clsDataManager IsNot Nothing Then

                m_clsDataManager.p_DataSet = ds

                m_clsDataManager.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("CustomerContactID", 1, "CustomerContactID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("OrderNo", 0, "Order#", True, 90, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("OrderDateNo", 0, "OrderDateNo", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("dTotalExVAT", 1, "dTotalExVAT", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("dTotalIncVAT", 1, "Total", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("dVAT", 1, "VAT", True, 100, "N2", 4, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("dFinalTotal", 1, "Total", True, 100, "N2", 5, DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManager.AddColumn("dtTime", 3, "dtTime", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("FullName", 0, "FullName", True, 180, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("Street", 0, "Source", True, 180, "", 3, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sOrderDestination", 0, "Type", True, 110, "", 1, DataGridViewContentAlignment.MiddleLeft)

                grdOrder.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                bOK = True
            End If
        Catch ex As Exception
            ' Any failure while setting up the columns is shown to the user and makes the function
            ' return False.
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return bOK
    End Function
#End Region
End Class
