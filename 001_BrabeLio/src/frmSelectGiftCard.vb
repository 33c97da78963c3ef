''' <summary>
''' Lists the valid gift cards of one customer in a grid and lets the user pick one. The caller
''' passes the customer ID to the constructor, shows the form, then reads _OK and _GiftCardID after
''' it closes. On load, InitTable runs a query with a per-card total and latest detail date into a
''' clsData. PrepareDatasetGiftCard then wraps that dataset in a clsManageData that defines the grid
''' columns, and the grid binds to the manager's "tGiftCard" table. Choosing a row copies its hidden
''' ID and sets _OK to True, while Cancel sets _OK to False.
''' </summary>
Public Class frmSelectGiftCard
    Public _CustomerID As Decimal
    Public m_DataGiftCard As clsData = New clsData
    Private m_clsDataManagerGiftCard As clsManageData = Nothing
    Public _OK As Boolean = False
    Public _GiftCardID As Decimal = 0
    Private m_LanguageFormID As Decimal = 0

    Public Sub New(ByVal CustomerID As Decimal)
        InitializeComponent()
        Me._CustomerID = CustomerID
    End Sub

    Private Sub frmSelectGiftCard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitTable()

        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        g_SetIcon(Me)
    End Sub
    Private Sub grdGiftCard_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdGiftCard.RowsAdded
        ' Each bound row gets a fixed height of 32 pixels as it is added.
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            Me.grdGiftCard.Rows(i).Height = 32
        Next
    End Sub

    Private Sub btnReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click
        ' With no selected row the click does nothing and the form stays open.
        If Me.grdGiftCard.SelectedRows.Count > 0 Then
            Dim row As DataGridViewRow
            row = Me.grdGiftCard.SelectedRows(0)
            If Not row Is Nothing Then
                ' The value comes from the "ID" column, which is bound from the query but added to
                ' the grid with its visible flag set to False.
                Me._GiftCardID = row.Cells("ID").Value
                Me._OK = True
                Me.Close()
            Else
                MessageBox.Show("Please, select a food.", "Attention", MessageBoxButtons.OK)
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me._OK = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the data object from scratch, disposing any earlier one first. The left join with
    ''' the per-card aggregate keeps cards that have no detail rows, which then show empty Amnt and
    ''' lastUpdated values. Rows are sorted by issue date.
    ''' </summary>
    Private Sub InitTable()
        Dim sSql As String = ""
        If Not m_DataGiftCard Is Nothing Then
            m_DataGiftCard.Dispose()
        End If
        m_DataGiftCard = New clsData
        sSql = "    SELECT tGiftCard.ID, tGiftCard.sNo, tGiftCard.dtDateIssued , Q1.lastUpdated, Q1.Amnt " _
             & "            FROM tGiftCard         left join ( SELECT SUM(tGiftCardDetail.dCurrentAmount) Amnt, tGiftCardDetail.GiftCardID, MAX(tGiftCardDetail.dtDateIssued ) lastUpdated " _
             & "                   FROM tGiftCardDetail GROUP By tGiftCardDetail.GiftCardID ) Q1 " _
             & "             ON Q1.GiftCardID = tGiftCard.ID " _
             & "                   WHERE  tGiftCard.IsValid = 1 and tGiftCard.CustomerID =" & _CustomerID _
             & "    ORDER BY tGiftCard.dtDateIssued     "
        m_DataGiftCard._AddTable(sSql, "tGiftCard", "ID")
        ' If the manager can't be prepared, the grid is left unbound and stays empty.
        If Not PrepareDatasetGiftCard(m_DataGiftCard._DataSet) Then Exit Sub
        Me.grdGiftCard.DataSource = Me.m_clsDataManagerGiftCard.p_DataSet.Tables("tGiftCard")
        Me.m_clsDataManagerGiftCard.SetGridVisuals(Me.grdGiftCard)
    End Sub
    ''' <summary>
    ''' Returns True only when a manager was obtained and every column was added. Any exception
    ''' shows a message box and leaves the result False.
    ''' </summary>
    Private Function PrepareDatasetGiftCard(ByVal ds As DataSet) As Boolean
        PrepareDatasetGiftCard = False

        Dim sTable As String = "tGiftCard"
        Try
            If Not m_clsDataManagerGiftCard Is Nothing Then
                m_clsDataManagerGiftCard.Dispose()
            End If
            m_clsDataManagerGiftCard = clsManageData.GetNewManager(sTable)
            If Not m_clsDataManagerGiftCard Is Nothing Then
                m_clsDataManagerGiftCard.p_DataSet = ds

                'prepare datagridview        
                m_clsDataManagerGiftCard.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerGiftCard.AddColumn("sNo", enumDataType.StringType, "Number", True, 190, "", 0, DataGridViewContentAlignment.MiddleLeft)
                ' The date format follows the postcode country. USA shows month first
                ' (MM/dd/yyyy), and every other country shows day first (dd/MM/yyyy).
                If g_iPostCodeCountry = enumPostCodeCountry.USA Then
                    m_clsDataManagerGiftCard.AddColumn("dtDateIssued", enumDataType.DateTimeType, "Date Issued", True, 130, "MM/dd/yyyy", 1, DataGridViewContentAlignment.MiddleLeft)
                    m_clsDataManagerGiftCard.AddColumn("lastUpdated", enumDataType.DateTimeType, "Last Updated", True, 130, "MM/dd/yyyy", 2, DataGridViewContentAlignment.MiddleLeft)
                Else
                    m_clsDataManagerGiftCard.AddColumn("dtDateIssued", enumDataType.DateTimeType, "Date Issued", True, 130, "dd/MM/yyyy", 1, DataGridViewContentAlignment.MiddleLeft)
                    m_clsDataManagerGiftCard.AddColumn("lastUpdated", enumDataType.DateTimeType, "Last Updated", True, 130, "dd/MM/yyyy", 2, DataGridViewContentAlignment.MiddleLeft)
                End If
                ' "N2" shows two decimals, so a total of 12.5 appears as 12.50.
                m_clsDataManagerGiftCard.AddColumn("Amnt", enumDataType.DecimalType, "Money", True, 80, "N2", 3, DataGridViewContentAlignment.MiddleLeft)
                PrepareDatasetGiftCard = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.CrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
    End Function
    ''' <summary>
    ''' Centres the form horizontally and puts its top at 15% of the working-area height. For
    ''' example, with a 1920 by 1000 working area and a 600-wide form, Left is 660 and Top is 150.
    ''' </summary>
    Private Sub FixPosition()
        Dim iScreenWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Dim iScreenHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height
        Me.StartPosition = FormStartPosition.Manual
        Me.Left = CInt(iScreenWidth / 2 - Me.Width / 2)
        Me.Top = CInt(iScreenHeight * 0.15)
    End Sub

End Class
