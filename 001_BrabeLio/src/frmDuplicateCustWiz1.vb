''' <summary>
''' Lets the user pick one customer from a list of suspected duplicates and hands its CustomerID
''' back to the caller through dblID and bSuccess. The start button loads customers through
''' clsDuplicateCustomers.GetCustomers, then runs ProcessAll on a separate thread, which fills the
''' shared duplicate DataSet via GetAllDuplicates and sets the shared m_LoadSuccess and m_SearchDone
''' flags. A one-second timer polls those flags and the shared CurrentCustomerCount to decide when
''' to bind the grid through a clsManageData instance and give the buttons back. The search state is
''' Shared, so the worker thread and the UI thread both read and write it. RemoveProcessed drops the
''' handled customer's row from the duplicate set.
''' </summary>
Public Class frmDuplicateCustWiz1

    Public Sub New(ByVal CustomersDataSet As DataSet, ByVal DuplicateDataSet As DataSet, ByVal arrCustomerList As List(Of StripedRow))
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_CustomersDataSet = CustomersDataSet
        ' m_Data is Shared, so this replaces the duplicate set for every instance; a set that
        ' already has rows makes btnStart skip the search.
        m_Data._DataSet = DuplicateDataSet
        ' The designer text is kept so the timer can restore it after "PLEASE WAIT" was shown.
        m_LabelMessage = Me.lblMessage.Text
        m_arrCustomerList = arrCustomerList
        m_DuplicateClass = New clsDuplicateCustomers()

    End Sub

    Dim m_LabelMessage As String
    ''' <summary>
    ''' The worker thread sets these flags in FillDuplicateGrid and the timer reads them.
    ''' m_SearchDone becomes True whatever the outcome, and m_LoadSuccess only when GetAllDuplicates
    ''' returns True.
    ''' </summary>
    Private Shared m_LoadSuccess As Boolean = False
    Private Shared m_SearchDone As Boolean = False
    Private Shared m_Data As New clsData

    Private Shared m_clsDataManager As clsManageData = Nothing    ' Class object used to control the grid.

    Private Shared m_CustomersDataSet As DataSet
    Private Shared m_arrCustomerList As List(Of StripedRow)

    Private m_DuplicateClass As clsDuplicateCustomers
    Private m_bSuccess As Boolean = False

    ''' <summary>
    ''' CustomerID of the chosen row; RemoveProcessed resets it to 0 once that row is removed.
    ''' </summary>
    Private m_dblID As Double = 0
    Public Property dblID() As Double
        Get
            Return m_dblID
        End Get
        Set(ByVal Value As Double)
            m_dblID = Value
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
    Public Property _CustomersDataSet() As DataSet
        Get
            Return m_CustomersDataSet
        End Get
        Set(ByVal Value As DataSet)
            m_CustomersDataSet = Value
        End Set
    End Property


    Private Sub frmDuplicateCustWiz1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        btnStop.Visible = False
        g_SetIcon(Me)

    End Sub

    Private Sub frmDuplicateCustWiz1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

    End Sub

    Private Sub gridDuplicates_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridDuplicates.DoubleClick
        Dim myDataGridRow As DataGridViewRow

        ' Only the first selected row is used; with no selection nothing happens and the form
        ' stays open, which also holds for btnNext.
        If gridDuplicates.SelectedRows.Count() > 0 Then


            myDataGridRow = gridDuplicates.SelectedRows(0)

            If Not myDataGridRow Is Nothing Then
                m_dblID = g_GetFieldDecimal(myDataGridRow.Cells("CustomerID").Value)
                m_bSuccess = True
                Me.Close()
            End If
        End If

    End Sub

    Private Sub InnerTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles InnerTimer.Tick
        ' Results are shown only once the search succeeded, found at least one row, and the shared
        ' counter has reached two below the customer row count. With 500 customers the counter
        ' must reach 498. A search that ended with nothing to show gives the buttons back too.
        Dim bShowResults As Boolean = m_LoadSuccess AndAlso m_Data._DataSet.Tables.Count > 0 AndAlso m_Data._DataSet.Tables(0).Rows.Count > 0 AndAlso clsDuplicateCustomers.CurrentCustomerCount >= m_CustomersDataSet.Tables(0).Rows.Count - 2
        If bShowResults OrElse m_SearchDone Then
            If bShowResults Then
                PrepareDataset(m_Data._DataSet)
                ' PrepareDataset gave the manager m_Data._DataSet, so the grid shows table 0 of
                ' the shared duplicate set.
                gridDuplicates.DataSource = m_clsDataManager.p_DataSet.Tables(0)
                m_clsDataManager.SetGridVisuals(gridDuplicates)
            End If

            Me.lblMessage.Text = m_LabelMessage
            Me.lblMessage.Refresh()

            Me.InnerTimer.Stop()
            btnNewDuplicate.Enabled = True
            btnNext.Enabled = True
            btnCancel.Enabled = True
            Me.btnStop.Visible = False

        Else
            btnStop.Visible = True
            Me.lblMessage.Refresh()
        End If


        ' This runs on every tick, including the one that stops the timer, so it overrides the
        ' enable above while clsDuplicateCustomers reports a running process.
        Me.btnCancel.Enabled = Not clsDuplicateCustomers.m_ProcessRunning

    End Sub

    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStop.Click
        ' Sets the shared counter to one below the row count, which meets the timer's threshold of
        ' count minus two; with 500 customers it becomes 499, above 498.
        clsDuplicateCustomers.CurrentCustomerCount = m_CustomersDataSet.Tables(0).Rows.Count - 1
    End Sub


    Private Sub btnNewDuplicate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewDuplicate.Click

        ' Loads a fresh customer set and closes the form; bSuccess reports whether the load
        ' worked, and dblID keeps its value.
        m_CustomersDataSet = New DataSet
        If Not m_DuplicateClass.GetCustomers(m_CustomersDataSet) Then
            m_bSuccess = False
        Else
            m_bSuccess = True
        End If

        Me.Close()

    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click

        gridDuplicates_DoubleClick(Me, Nothing)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bSuccess = False
        Me.Close()
    End Sub
    Public Shared Sub FillDuplicateGrid()
        Dim DuplicateList As New ArrayList
        ' Clear empties every table but keeps the tables, so the timer's Tables.Count check still
        ' passes when the search finds no rows.
        m_Data._DataSet.Clear()
        If clsDuplicateCustomers.GetAllDuplicates(m_CustomersDataSet, m_Data._DataSet, m_arrCustomerList, DuplicateList) Then
            m_LoadSuccess = True
        End If
        m_SearchDone = True
    End Sub
    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStart.Click

        ' The timer starts before the branch, so it also runs when an existing set is reused and
        ' restores the label and buttons on its first tick.
        InnerTimer.Interval = 1000
        InnerTimer.Start()
        btnStop.Visible = False

        ' Create a thread object that runs the duplicate search.
        Dim t As New System.Threading.Thread(AddressOf ProcessAll)

        ' The thread is created on both paths but started only here, when the duplicate set is
        ' empty.
        If m_Data._DataSet.Tables.Count = 0 OrElse m_Data._DataSet.Tables(0).Rows.Count = 0 Then
            Me.lblMessage.Text = vbCrLf & "PLEASE WAIT"
            Me.lblMessage.Refresh()
            btnNewDuplicate.Enabled = False
            btnNext.Enabled = False

            m_CustomersDataSet = New DataSet
            ' If customers can't be loaded, the timer started above is stopped before the form
            ' closes.
            If Not m_DuplicateClass.GetCustomers(m_CustomersDataSet) Then
                Me.InnerTimer.Stop()
                Me.Close()
                Return
            End If

            ' The flags are reset before the thread starts so the timer can't act on an earlier
            ' run's result.
            m_LoadSuccess = False
            m_SearchDone = False
            Me.btnCancel.Enabled = Not clsDuplicateCustomers.m_ProcessRunning

            t.Start()
        Else
            btnNewDuplicate.Enabled = True
            btnNext.Enabled = True
            btnCancel.Enabled = True
            Me.btnStop.Visible = False
        End If


        Me.btnStart.Visible = False

    End Sub

    ''' <summary>
    ''' Thread entry point; it is Shared because it works only on the shared fields.
    ''' </summary>
    Public Shared Sub ProcessAll()
        FillDuplicateGrid()
    End Sub

    Public Sub RemoveProcessed()
        ' Finds the row whose CustomerID equals the last chosen dblID; if none matches, dblID is
        ' kept.
        Dim myDataRow As DataRow = g_GetRow(m_Data._DataSet, m_dblID, "CustomerID")
        If Not myDataRow Is Nothing Then
            m_Data._DataSet.Tables(0).Rows.Remove(myDataRow)
            m_Data._DataSet.Tables(0).AcceptChanges()
            m_dblID = 0
        End If
        gridDuplicates.Refresh()
    End Sub

    Public Function PrepareDataset(ByVal ds As DataSet) As Boolean

        Dim bResult As Boolean = False
        Dim sEntryName As String = "Duplicates"

        Try

            ' Each time results are shown, the earlier manager is disposed before a new one is
            ' made.
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.Dispose()
            End If

            m_clsDataManager = clsManageData.GetNewManager(sEntryName)

            If Not m_clsDataManager Is Nothing Then
                m_clsDataManager.p_DataSet = ds

                ' Set Manager Properties
                m_clsDataManager.AddColumn("sEmail", 0, "Email", True, 250, "", 1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("Name", 0, "Name", True, 250, "", 0, DataGridViewContentAlignment.MiddleLeft)
                ' CustomerID is added as a column because the double-click handler reads it from
                ' the grid row.
                m_clsDataManager.AddColumn("CustomerID", 1, "CustomerID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                gridDuplicates.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                bResult = True
            End If

        Catch e As Exception
            ' On any exception a message box is shown and False is returned; bResult also stays
            ' False when GetNewManager returns Nothing.
            MsgBox(e.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return bResult

    End Function

End Class
