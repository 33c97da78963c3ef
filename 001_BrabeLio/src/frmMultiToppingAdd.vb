' Adds one topping to every non-deleted food of a food group, or updates it where one already
' exists. On load the form fills a material list, a metric list and a grid of the distinct
' variations used by that group's foods, each with an extra price that starts at 0. Selection
' handlers copy the chosen list rows' IDs into the selected-ID fields. btnAdd_Click validates,
' asks for confirmation, then writes the topping for each food and passes its ID to
' CreateVariationChildren for per-variation prices. m_bInitControls is raised whenever controls
' are filled or changed in code, so the selection handlers ignore those events.
Option Explicit On
Public Class frmMultiToppingAdd
    ''' <summary>
    ''' Selected IDs start at 0 and change only through the list selection handlers, so they hold
    ''' the last selection the user made.
    ''' </summary>
    Private m_SelectedMaterialID As Decimal = 0
    Private m_SelectedMetricID As Decimal = 0
    Private m_SelectedToppingMetricID As Decimal = 0

    ''' <summary>
    ''' While True, the list handlers exit at once and the grid handler clears any selection instead
    ''' of opening the price dialog.
    ''' </summary>
    Private m_bInitControls As Boolean = False
    Private m_bRefreshSelection As Boolean = False


    ''' <summary>
    ''' Row order of each table 0 matches the item order of its list, so a list SelectedIndex is
    ''' used directly as a row index.
    ''' </summary>
    Public m_DataMetric As New clsData
    Public m_DataMaterial As New clsData
    Public m_DataToppingVariation As New clsData

    Private m_clsDataManagerToppingVariation As clsManageData = Nothing
    ''' <summary>
    ''' Group whose foods receive the topping; it also filters the variation query.
    ''' </summary>
    Public _dFoodGroupID As Decimal

    ''' <summary>
    ''' Makes only the first click after gaining focus select all the text; later clicks behave
    ''' normally until focus is lost and the flag resets.
    ''' </summary>
    Private m_GotFocus As Boolean = False
    Private m_GotFocusQnty As Boolean = False
    Private m_LanguageFormID As Decimal = 0

    Public Sub New(ByVal dFoodGroupID As Decimal)
        Me.InitializeComponent()
        _dFoodGroupID = dFoodGroupID
    End Sub
    Private Sub frmMultiToppingAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Key used for every localized string on this form; each lookup passes an item number with
        ' an English fallback.
        Me.m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName([GetType]().FullName)
        MainModule.g_cLanguage._ProcessForm(Me)

        ' The flag covers only the three fills, so the metric selection made below still reaches
        ' its handler and sets m_SelectedMetricID.
        Me.m_bInitControls = True

        Me.InitTableMaterial()
        Me.InitTableMetric()
        Me.InitTableToppingVariation()

        Me.m_bInitControls = False

        Me.txtdQty.Value = 1
        Me.chkbForceQuestion.Checked = False

        ' Metric defaults to the first entry, which is the alphabetically first description;
        ' material gets no default, so the user must pick one before ValidateSave passes.
        If lstMetricID.Items.Count > 0 Then lstMetricID.SelectedIndex = 0

        MainModule.g_SetIcon(Me)

    End Sub
    Private Sub txtdPrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdPrice.Click
        If Not m_GotFocus Then
            m_GotFocus = True
            Me.txtdPrice.Select(0, Me.txtdPrice.Text.Length)
        End If
    End Sub
    Private Sub txtdPrice_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdPrice.LostFocus
        m_GotFocus = False
    End Sub

    Private Sub txtdQty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdQty.Click
        If Not m_GotFocusQnty Then
            m_GotFocusQnty = True
            Me.txtdQty.Select(0, Me.txtdQty.Text.Length)
        End If
    End Sub
    Private Sub txtdQty_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdQty.LostFocus
        m_GotFocusQnty = False
    End Sub

    Private Sub lstMaterialID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstMaterialID.SelectedIndexChanged

        If Me.m_bInitControls Then Exit Sub
        ' A negative index means nothing is selected; in that case the previous ID is kept.
        If Me.lstMaterialID.SelectedIndex < 0 Then Exit Sub

        Dim dataRow As DataRow
        dataRow = Me.m_DataMaterial._DataSet.Tables(0).Rows(Me.lstMaterialID.SelectedIndex)
        If dataRow Is Nothing Then Exit Sub

        ' If the ID cannot be read, the exception is swallowed and the earlier selected ID stays
        ' in place.
        Try
            Me.m_SelectedMaterialID = MainModule.g_GetFieldDecimal(dataRow("ID"))
        Catch ex As Exception

        End Try


    End Sub
    Private Sub lstMetricID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstMetricID.SelectedIndexChanged

        If Me.m_bInitControls Then Exit Sub
        If Me.lstMetricID.SelectedIndex < 0 Then Exit Sub

        Dim dataRow As DataRow
        dataRow = Me.m_DataMetric._DataSet.Tables(0).Rows(Me.lstMetricID.SelectedIndex)
        If dataRow Is Nothing Then Exit Sub

        Try
            Me.m_SelectedMetricID = MainModule.g_GetFieldDecimal(dataRow("ID"))
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Selecting a row opens a price dialog for that variation; a confirmed price is written into
    ''' the row's dPrice cell, then the row is deselected so the same row can be clicked again.
    ''' </summary>
    Private Sub grdToppingVariation_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdToppingVariation.SelectionChanged
        If Me.m_bInitControls = False Then

            If grdToppingVariation.SelectedRows.Count > 0 Then

                Dim r As DataGridViewRow
                r = Me.grdToppingVariation.SelectedRows.Item(0)
                If r Is Nothing Then Exit Sub

                Try
                    Dim sf As New frmSelectPrice(CType(r.Cells("VariationDescr").Value, String))
                    sf._Price = CType(r.Cells("dPrice").Value, Decimal)
                    sf.ShowDialog()

                    If sf._OK Then
                        r.Cells("dPrice").Value = sf._Price
                        Me.grdToppingVariation.Refresh()
                    End If
                    sf.Dispose()
                    ' Deselecting raises SelectionChanged again; with the flag set, that nested
                    ' call takes the Else branch rather than the dialog branch.
                    Me.m_bInitControls = True
                    r.Selected = False
                    Me.m_bInitControls = False
                Catch ex As Exception

                End Try


            End If

        Else
            ' While the flag is set, any selection, such as one made when the grid is bound, is
            ' cleared immediately.
            If grdToppingVariation.SelectedRows.Count > 0 Then
                grdToppingVariation.SelectedRows(0).Selected = False
            End If
        End If
    End Sub
    Private Sub grdToppingVariation_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdToppingVariation.RowsAdded
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            ' Gives each added row a height of 40, including the rows added when the grid is
            ' bound.
            Me.grdToppingVariation.Rows.Item(i).Height = 40
        Next
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        If Me.ValidateSave() = False Then Exit Sub
        ' Any answer except Yes leaves the database untouched.
        If MessageBox.Show(MainModule.g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Are you sure you want to add the Topping to all the foods in this group?"), "Add", MessageBoxButtons.YesNo) <> DialogResult.Yes Then Exit Sub
        Try


            ' One DataContext tracks every change in the loop; pending inserts and edits are
            ' committed together at the final SubmitChanges.
            Dim dc As New BrabeLioDataContext(g_strConnectionString)
            Dim foods = (From t In dc.tFoods Where t.FoodGroupID = Me._dFoodGroupID AndAlso t.IsDeleted = False
                         Select t)

            If foods Is Nothing Then Exit Sub

            Dim oTopping As tTopping
            For Each food In foods
                ' An existing (not deleted) topping with the same material on this food is updated,
                ' including its metric, rather than duplicated.
                oTopping = (From t In dc.tToppings _
                            Where t.FoodID = food.ID AndAlso t.MaterialID = Me.m_SelectedMaterialID AndAlso t.IsDeleted = False).FirstOrDefault

                ' Existing toppings are changed only in memory here; they are written by the
                ' SubmitChanges after the loop.
                If Not oTopping Is Nothing Then
                    oTopping.dPrice = MainModule.g_GetFieldDecimal(txtdPrice.Value)
                    oTopping.dQty = MainModule.g_GetFieldDecimal(txtdQty.Value)
                    oTopping.bForceQuestion = chkbForceQuestion.Checked
                    oTopping.MetricID = Me.m_SelectedMetricID

                    Call CreateVariationChildren(dc, food.ID, oTopping.ID)
                Else
                    Dim n As New tTopping
                    n.dPrice = MainModule.g_GetFieldDecimal(txtdPrice.Value)
                    n.dQty = MainModule.g_GetFieldDecimal(txtdQty.Value)
                    n.bForceQuestion = chkbForceQuestion.Checked
                    n.FoodID = food.ID
                    n.MaterialID = Me.m_SelectedMaterialID
                    n.MetricID = Me.m_SelectedMetricID

                    ' The new topping is submitted at once so that n.ID can be passed as the
                    ' ToppingID of its variation rows.
                    dc.tToppings.InsertOnSubmit(n)
                    dc.SubmitChanges()
                    Call CreateVariationChildren(dc, food.ID, n.ID)


                End If

            Next
            ' If an exception occurs partway through, toppings already submitted inside the loop
            ' remain stored, but later pending changes are not committed.
            dc.SubmitChanges()
            MessageBox.Show(MainModule.g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Process finished successfully."), "SUCCESS", MessageBoxButtons.OK)
        Catch ex As Exception
            ' Errors are reported and not rethrown, so the form stays open.
            MainModule.g_ErrorMessage("saving topping", ex.Message, "Attention", False)
        End Try

    End Sub
    ''' <summary>
    ''' Sets one price on every variation row at once; the dialog opens at 0 and nothing changes
    ''' unless it is confirmed.
    ''' </summary>
    Private Sub btnSetVariationValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetVariationValues.Click
        Try
            Dim sf As New frmSelectPrice(MainModule.g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "All Variations"))

            sf._Price = 0
            sf.ShowDialog()

            If sf._OK Then
                ' The flag keeps the grid's selection handler from opening per-row dialogs while
                ' cells are rewritten.
                Me.m_bInitControls = True

                Dim r As DataGridViewRow
                For Each r In Me.grdToppingVariation.Rows
                    r.Cells("dPrice").Value = sf._Price
                Next
                Me.grdToppingVariation.Refresh()
                Me.m_bInitControls = False

            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

#Region " Tables and grids "

    Private Sub InitTableMaterial()
        Dim query As String = ""

        ' Each call clears the list and disposes the previous data object before reloading, so the
        ' list and table never hold mismatched rows.
        Me.lstMaterialID.Items.Clear()
        If Not Me.m_DataMaterial Is Nothing Then Me.m_DataMaterial.Dispose()
        Me.m_DataMaterial = New clsData

        ' Only non-deleted materials are loaded, sorted by Descr, and that order is the list
        ' order.
        query = " SELECT tMaterial.ID, tMaterial.Descr           FROM   tMaterial  " & _
       " WHERE tMaterial.isdeleted = 0 " & _
       " ORDER BY tMaterial.Descr"

        Me.m_DataMaterial._AddTable(query, "tMaterial", "ID")

        Dim dataRow As DataRow

        For Each dataRow In Me.m_DataMaterial._DataSet.Tables(0).Rows
            Me.lstMaterialID.Items.Add(MainModule.g_GetFieldText(dataRow("Descr"), "Error"))
        Next
    End Sub
    Private Sub InitTableMetric()
        Dim query As String = ""

        Me.lstMetricID.Items.Clear()
        If Not Me.m_DataMetric Is Nothing Then Me.m_DataMetric.Dispose()
        Me.m_DataMetric = New clsData

        query = " SELECT tMetric.ID, tMetric.Descr           FROM   tMetric  " & _
              " WHERE  tMetric.isdeleted = 0 " & _
                " ORDER BY tMetric.Descr"

        Me.m_DataMetric._AddTable(query, "tMetric", "ID")

        Dim dataRow As DataRow

        For Each dataRow In Me.m_DataMetric._DataSet.Tables(0).Rows
            Me.lstMetricID.Items.Add(MainModule.g_GetFieldText(dataRow("Descr"), "Error"))
        Next
    End Sub

    Private Sub InitTableToppingVariation()

        Dim query As String = ""

        Me.grdToppingVariation.DataSource = Nothing
        If Not Me.m_DataToppingVariation Is Nothing Then Me.m_DataToppingVariation.Dispose()
        Me.m_DataToppingVariation = New clsData

        ' Returns one row per distinct variation used by the group's non-deleted foods. ID and
        ' dPrice are constant 0.0 columns, so every price starts at zero. For example, two foods
        ' that both use the same variation yield a single row. The group ID is joined into the SQL
        ' text as a number.
        query = " SELECT DISTINCT 0.0 as ID, 0.0 as dPrice,           tFoodVariation.VariationID,  " & _
        "        tVariation.Descr VariationDescr  " & _
          "         FROM   tFoodVariation   " & _
       "  Left Join tVariation on tVariation.ID = tFoodVariation.VariationID  " & _
       "    Left Join tFood on tFood.ID = tFoodVariation.FoodID " & _
       "   WHERE tFoodVariation.IsDeleted = 0 AND tFood.IsDeleted = 0 AND tFoodVariation.VariationID IS NOT NULL AND tFood.FoodGroupID = " + Me._dFoodGroupID.ToString() + _
       " ORDER BY tVariation.Descr"
        Me.m_DataToppingVariation._AddTable(query, "tFoodVariation", "ID")

        Me.PrepareDatasetToppingVariation(Me.m_DataToppingVariation._DataSet)
        ' The grid binds to table 0 of the dataset handed to the manager, so its edits go to that
        ' table.
        Me.grdToppingVariation.DataSource = Me.m_clsDataManagerToppingVariation.p_DataSet.Tables(0)
        Me.m_clsDataManagerToppingVariation.SetGridVisuals(Me.grdToppingVariation)

    End Sub


    Private Function PrepareDatasetToppingVariation(ByVal ds As DataSet) As Boolean
        PrepareDatasetToppingVariation = False
        Dim strNameTable As String = "tFoodVariation"

        Try

            ' A fresh manager is created on each call and the old one is disposed first.
            If Not Me.m_clsDataManagerToppingVariation Is Nothing Then Me.m_clsDataManagerToppingVariation.Dispose()
            Me.m_clsDataManagerToppingVariation = clsManageData.GetNewManager(strNameTable)

            If Not Me.m_clsDataManagerToppingVariation Is Nothing Then
                Me.m_clsDataManagerToppingVariation.p_DataSet = ds

                Call Me.m_clsDataManagerToppingVariation.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                Call Me.m_clsDataManagerToppingVariation.AddColumn("dPrice", 1, MainModule.g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 3, "Extra On Price"), True, 90, "", 1, DataGridViewContentAlignment.MiddleLeft)
                Call Me.m_clsDataManagerToppingVariation.AddColumn("VariationID", 1, "VariationID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                Call Me.m_clsDataManagerToppingVariation.AddColumn("VariationDescr", 0, MainModule.g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 4, "Variation"), True, 150, "", 0, DataGridViewContentAlignment.MiddleLeft)

                ' Returns True only when a manager was obtained and all four columns were added.
                PrepareDatasetToppingVariation = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
    End Function
#End Region

#Region " Validate Save"
    ''' <summary>
    ''' Material is checked before metric, so at most one message appears per attempt.
    ''' </summary>
    Private Function ValidateSave() As Boolean
        If Me.lstMaterialID.SelectedIndex < 0 Then
            Dim sMessage As String
            sMessage = MainModule.g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 5, "Please, select one of the materials.")
            MessageBox.Show(sMessage, "Attention", MessageBoxButtons.OK)
            Return False
        ElseIf Me.lstMetricID.SelectedIndex < 0 Then
            Dim sMessage As String
            sMessage = MainModule.g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 6, "Please, select a metric.")
            MessageBox.Show(sMessage, "Attention", MessageBoxButtons.OK)
            Return False
        End If
        Return True
    End Function
#End Region

    ''' <summary>
    ''' For each grid variation, writes this topping's price only if the food has that variation as
    ''' a non-deleted tFoodVariation row. An existing topping-variation for the same topping and
    ''' variation gets its price updated; otherwise a new one is queued for insert. For example, if
    ''' the group uses Small and Large but this food has only Small, one row is written. Variations
    ''' this food does not use are skipped.
    ''' </summary>
    Private Sub CreateVariationChildren(ByVal dc As BrabeLioDataContext, ByVal FoodID As Decimal, ByVal ToppingID As Decimal)
        Dim varid As Decimal = CDec(0)
        Dim oTopping As tToppingVariation
        For Each dRow In Me.m_DataToppingVariation._DataSet.Tables(0).Rows
            ' Each row's value is read late-bound from the untyped DataRow and converted to
            ' Decimal.
            varid = dRow("VariationID")

            Dim vs = (From t In dc.tFoodVariations
                         Where t.VariationID = varid AndAlso t.FoodID = FoodID AndAlso t.IsDeleted = False).FirstOrDefault

            If Not vs Is Nothing Then
                'get the topping variation if it exists
                oTopping = (From t In dc.tToppingVariations
                              Where t.ToppingID = ToppingID AndAlso t.VariationID = varid).FirstOrDefault
                If oTopping Is Nothing Then
                    oTopping = New tToppingVariation
                    oTopping.ToppingID = ToppingID
                    oTopping.VariationID = dRow("VariationID")
                    oTopping.dPrice = dRow("dPrice")
                    dc.tToppingVariations.InsertOnSubmit(oTopping)
                Else
                    oTopping.dPrice = dRow("dPrice")
                End If
            Else

            End If
        Next
    End Sub
End Class
