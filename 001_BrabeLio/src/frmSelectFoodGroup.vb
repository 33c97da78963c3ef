''' <summary>
''' Picks the food group a food is moved or copied to. _ExcludeID (the group the food is in) is
''' left out of the list. After it closes: _bOK, the picked group _SelID, and _MaxOrder, the highest
''' iOrder among that group's foods (0 when it has none).
''' </summary>
Public Class frmSelectFoodGroup

    ''' <summary>
    ''' Rows with this ID are taken out of the loaded list before it is shown.
    ''' </summary>
    Public _ExcludeID As Decimal = 0
    Public _SelID As Decimal = 0
    ''' <summary>
    ''' Computed when a group is returned: the highest iOrder among the group's foods that are not
    ''' deleted.
    ''' </summary>
    Public _MaxOrder As Integer = 0
    Public _bOK As Boolean = False

    Public m_Data As New clsData
    Private m_clsDataManager As clsManageData = Nothing
    Private m_LanguageFormID As Decimal = 0

    Private Sub frmSelectFoodGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The language ID is needed before InitTable because PrepareDataset uses it for the column
        ' headers.
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        InitTable()
        g_SetIcon(Me)
    End Sub

    Private Sub grdFoodGroup_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdFoodGroup.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            ' Binding adds all of its rows in one event, so each added row gets the height.
            grdFoodGroup.Rows(i).Height = 40
        Next
    End Sub

    Private Sub grdFoodGroup_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdFoodGroup.CellDoubleClick
        ' Double-clicking a data row returns it; header double-clicks are ignored.
        If e.RowIndex >= 0 Then btnReturnSelected_Click(Me, Nothing)
    End Sub

    Private Sub btnReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click
        ' With nothing selected the click does nothing, and the form stays open.
        If grdFoodGroup.SelectedRows.Count = 0 Then Exit Sub
        Try
            _SelID = g_GetFieldDecimal(grdFoodGroup.SelectedRows(0).Cells("ID").Value)
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            ' Max over nullable integers ignores null iOrder values and gives Nothing for a group
            ' with no foods, which GetValueOrDefault turns into 0. For example, foods with iOrder
            ' 3 and 7 give 7.
            _MaxOrder = (From t In db.tFoods Where t.FoodGroupID = _SelID AndAlso Not t.IsDeleted Select CType(t.iOrder, Integer?)).Max().GetValueOrDefault()
            _bOK = True
            Me.Close()
        Catch ex As Exception
            g_ErrorMessage("selecting food group", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _bOK = False
        ' _SelID is reset, so after a cancel no group is returned.
        _SelID = 0
        Me.Close()
    End Sub

    Private Sub InitTable()
        grdFoodGroup.DataSource = Nothing
        If m_Data IsNot Nothing Then m_Data.Dispose()
        m_Data = New clsData

        ' Active and inactive groups are both listed, sorted by iOrder; only deleted groups are
        ' left out.
        m_Data._AddTable(" SELECT tFoodGroup.ID, tFoodGroup.Descr, tFoodGroup.bActive, tFoodGroup.IsForWeb, tFoodGroup.iOrder " &
                         "   FROM tFoodGroup " &
                         "  WHERE tFoodGroup.IsDeleted = 0 " &
                         "  ORDER BY tFoodGroup.iOrder ", "tFoodGroup", "ID")

        ' The food's own group is taken out of the list.
        Dim dt As DataTable = m_Data._DataSet.Tables("tFoodGroup")
        ' Runs backwards so that removing a row does not shift the rows not yet checked. The row
        ' leaves only the loaded table; the database is not touched.
        For i As Integer = dt.Rows.Count - 1 To 0 Step -1
            If g_GetFieldDecimal(dt.Rows(i)("ID")) = _ExcludeID Then dt.Rows.RemoveAt(i)
        Next

        PrepareDataset(m_Data._DataSet)
        grdFoodGroup.DataSource = m_clsDataManager.p_DataSet.Tables("tFoodGroup")
        m_clsDataManager.SetGridVisuals(grdFoodGroup)
    End Sub

    ''' <summary>
    ''' Disposes any previous manager and builds the grid columns over ds. Returns True only when a
    ''' manager was created and every column was added.
    ''' </summary>
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        Dim bRetVal As Boolean = False
        Try
            If m_clsDataManager IsNot Nothing Then m_clsDataManager.Dispose()

            m_clsDataManager = clsManageData.GetNewManager("tFoodGroup")
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.p_DataSet = ds
                m_clsDataManager.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("Descr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Food Group"), True, 260, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("bActive", 2, g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Active"), True, 70, "", 1, DataGridViewContentAlignment.MiddleCenter)
                m_clsDataManager.AddColumn("IsForWeb", 2, g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "For Web"), True, 70, "", 2, DataGridViewContentAlignment.MiddleCenter)
                m_clsDataManager.AddColumn("iOrder", 4, g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Order"), True, 70, "", 3, DataGridViewContentAlignment.MiddleRight)
                bRetVal = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return bRetVal
    End Function

End Class
