' Edits the toppings of one food item, whose ID is passed to the constructor and filters every
' query. InitTable loads the food's live toppings into grdTopping. Selecting a row copies its
' price, quantity and flag into the editors, then reloads the material list, the metric list and
' the per-variation price grid, because those queries depend on the selected IDs. Any user edit
' calls EnableControlsForEditMode(True), which locks the grid until Save or Cancel;
' m_bInitControls keeps code-driven control changes from doing the same. Save inserts or updates
' the topping and its variation prices through LINQ to SQL contexts, and Delete removes the
' variation rows and flags the topping deleted.
Imports XTools

Public Class frmTopping

    '----------------------local variables------------------------------------------------------
    Public m_Data As New clsData
    ''' <summary>
    ''' ID of the topping row chosen in grdTopping, or 0 after Add. InitTableToppingVariation
    ''' splices it into its join, so existing prices for that topping come back with their row IDs.
    ''' In update mode, Save also uses it as ToppingID for newly inserted variation rows.
    ''' </summary>
    Dim m_SelectedID As Decimal = 0
    ''' <summary>
    ''' Set from the grid row or from a user pick in the list, and written to the topping on save.
    ''' InitTableMaterial also uses it to keep the current material listed even when it is deleted
    ''' or already used.
    ''' </summary>
    Dim m_SelectedMaterialID As Decimal = 0
    ''' <summary>
    ''' Set from the grid row or from a user pick in the metric list. InitTableMetric uses it to
    ''' keep a deleted metric listed when it is the current one.
    ''' </summary>
    Dim m_SelectedMetricID As Decimal = 0
    Dim m_SelectedToppingMetricID As Decimal = 0
    ''' <summary>
    ''' Rebuilt by PrepareDataset on each InitTable; its p_DataSet is what grdTopping is bound to.
    ''' </summary>
    Dim m_clsDataManager As clsManageData = Nothing
    ''' <summary>
    ''' Guard flag. While it is True, the change handlers do not enter edit mode, and
    ''' grdToppingVariation clears its selection instead of opening the price dialog. The
    ''' constructor sets it before InitializeComponent so that events raised while the form is built
    ''' are ignored.
    ''' </summary>
    Dim m_bInitControls As Boolean = False
    ''' <summary>
    ''' True from Add until Save, Delete or Cancel. btnSave_Click picks insert or update by this
    ''' flag.
    ''' </summary>
    Dim m_bInsertMode As Boolean = False
    Dim m_bRefreshSelection As Boolean = False

    ''' <summary>
    ''' The metric list, material list and variation grid each read from one of these holders. Every
    ''' reload disposes the holder and replaces it, so list and grid indexes always match the newest
    ''' table.
    ''' </summary>
    Public m_DataMetric As New clsData
    Public m_DataMaterial As New clsData
    Public m_DataToppingVariation As New clsData
    ''' <summary>
    ''' Column setup for grdToppingVariation, rebuilt on every InitTableToppingVariation.
    ''' </summary>
    Dim m_clsDataManagerToppingVariation As clsManageData = Nothing
    ''' <summary>
    ''' The food whose toppings are shown. It is spliced into every query and becomes FoodID on
    ''' insert.
    ''' </summary>
    Public _dFoodID As Decimal
    ''' <summary>
    ''' Shared by both numeric boxes. The first click after focus selects all of the text so typing
    ''' replaces it. Later clicks place the caret normally until LostFocus clears the flag.
    ''' </summary>
    Dim m_GotFocus As Boolean = False
    '--------------------myform variables-------------------------
    Dim m_LanguageFormID As Decimal

    Public Sub New(dFoodID As Decimal)

        m_bInitControls = True
        InitializeComponent()
        _dFoodID = dFoodID

    End Sub

    Private Sub frmTopping_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Looked up before InitTable, because the grid captions built in PrepareDataset read this
        ' ID.
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType().FullName)
        g_cLanguage._ProcessForm(Me)
        ' The editors and Save/Cancel start disabled. They are turned on by a grid selection,
        ' which EnableControls(True) follows, or by Add.
        EnableControls(False)
        btnSave.Enabled = False
        btnCancel.Enabled = False
        InitTable()
        ' Cleared only after the first load, so that later user edits switch the form into edit
        ' mode.
        m_bInitControls = False
        g_SetIcon(Me)
    End Sub

    Private Sub txtdPrice_Click(sender As Object, e As EventArgs) Handles txtdPrice.Click
        ' The check runs only on the first click since focus was gained. Without it, every click
        ' would reselect the whole text.
        If Not m_GotFocus Then
            m_GotFocus = True
            txtdPrice.Select(0, txtdPrice.Text.Length)
        End If
    End Sub

    Private Sub txtdPrice_LostFocus(sender As Object, e As EventArgs) Handles txtdPrice.LostFocus
        m_GotFocus = False
    End Sub

    Private Sub txtdQty_Click(sender As Object, e As EventArgs) Handles txtdQty.Click
        If Not m_GotFocus Then
            m_GotFocus = True
            txtdQty.Select(0, txtdQty.Text.Length)
        End If
    End Sub

    Private Sub txtdQty_LostFocus(sender As Object, e As EventArgs) Handles txtdQty.LostFocus
        m_GotFocus = False
    End Sub

    '-------------------------------control methods-------------------------------------------

    Private Sub grdTopping_SelectionChanged(sender As Object, e As EventArgs) Handles grdTopping.SelectionChanged
        ' Raised by the user, by rebinding in InitTable, and by btnCancel_Click, which passes
        ' Nothing.
        Dim Rw As DataGridViewRow = Nothing
        EnableControls(True)
        If grdTopping.SelectedRows.Count > 0 Then
            Rw = grdTopping.SelectedRows(0)
            If Rw IsNot Nothing Then
                Try
                    ' Held True while the fields and lists are refilled, so their change events do
                    ' not enter edit mode.
                    m_bInitControls = True

                    With Rw
                        txtdQty.Value = g_GetFieldDecimal(Rw.Cells("dQty").Value)
                        txtdPrice.Value = g_GetFieldDecimal(Rw.Cells("dPrice").Value)
                        chkbForceQuestion.Checked = g_GetFieldBoolean(Rw.Cells("bForceQuestion").Value)
                        m_SelectedID = g_GetFieldDecimal(Rw.Cells("ID").Value)
                        ' The IDs must be stored before the three InitTable calls below, because
                        ' those queries are built from them.
                        m_SelectedMetricID = g_GetFieldDecimal(Rw.Cells("MetricID").Value)
                        m_SelectedMaterialID = g_GetFieldDecimal(Rw.Cells("MaterialID").Value)

                        ' The lists are reloaded for each row because the material query hides
                        ' materials that other toppings of this food already use, while keeping
                        ' this row's own material.
                        InitTableMetric()
                        InitTableMaterial()
                        InitTableToppingVariation()
                        ' Runs after the reload, because a list index maps to a row of the newly
                        ' loaded table.
                        Me.SelectMaterialRowByID(m_SelectedMaterialID)
                        Me.SelectMetricRowByID(m_SelectedMetricID)
                    End With
                    m_bInitControls = False
                Catch ex As Exception
                    ' Cleared on the error path too; otherwise every later user edit would be
                    ' ignored.
                    m_bInitControls = False
                    g_ErrorMessage("loading topping", ex.Message, "Attention", False)
                End Try
            End If
        End If
    End Sub

    Private Sub grdTopping_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles grdTopping.RowsAdded
        ' Covers every row in the event's range, since binding can add many rows at once.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdTopping.Rows(i).Height = 40
        Next
    End Sub

    ''' <summary>
    ''' A user pick reads the ID from the row at the same index as the list item. This works because
    ''' InitTableMaterial adds items in table order: index 2 means the third row's ID.
    ''' </summary>
    Private Sub lstMaterialID_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstMaterialID.SelectedIndexChanged
        If Not m_bInitControls Then
            If lstMaterialID.SelectedIndex >= 0 Then
                Dim Rw As DataRow = Nothing
                Dim strName As String = ""
                Rw = m_DataMaterial._DataSet.Tables(0).Rows(lstMaterialID.SelectedIndex)
                If Rw IsNot Nothing Then
                    Try
                        m_SelectedMaterialID = g_GetFieldDecimal(Rw("ID"))

                    Catch ex As Exception

                    End Try
                End If
            End If
            ' Edit mode is entered even when SelectedIndex is -1.
            EnableControlsForEditMode(True)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the material handler. The list index is the row index into m_DataMetric's table.
    ''' </summary>
    Private Sub lstMetricID_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstMetricID.SelectedIndexChanged
        If Not m_bInitControls Then
            If lstMetricID.SelectedIndex >= 0 Then
                Dim Rw As DataRow = Nothing
                Dim strName As String = ""
                Rw = m_DataMetric._DataSet.Tables(0).Rows(lstMetricID.SelectedIndex)
                If Rw IsNot Nothing Then
                    Try
                        m_SelectedMetricID = g_GetFieldDecimal(Rw("ID"))

                    Catch ex As Exception

                    End Try
                End If
            End If
            EnableControlsForEditMode(True)
        End If
    End Sub

    ''' <summary>
    ''' Only user typing enters edit mode. Code-driven value changes happen under m_bInitControls.
    ''' </summary>
    Private Sub txtdPrice_TextChanged(sender As Object, e As EventArgs) Handles txtdPrice.TextChanged
        If Not m_bInitControls Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub txtdQty_TextChanged(sender As Object, e As EventArgs) Handles txtdQty.TextChanged
        If Not m_bInitControls Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub chkbForceQuestion_CheckedChanged(sender As Object, e As EventArgs) Handles chkbForceQuestion.CheckedChanged
        If Not m_bInitControls Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    ''' <summary>
    ''' A user pick opens frmSelectPrice with the row's variation name and current price. On OK, the
    ''' new price goes into the cell and therefore into the bound DataTable row, which Save later
    ''' writes out.
    ''' </summary>
    Private Sub grdToppingVariation_SelectionChanged(sender As Object, e As EventArgs) Handles grdToppingVariation.SelectionChanged
        If Not m_bInitControls Then
            If grdToppingVariation.SelectedRows.Count > 0 Then
                Dim row As DataGridViewRow = Nothing
                row = grdToppingVariation.SelectedRows(0)
                If row IsNot Nothing Then
                    Try
                        Dim frmPrice As New frmSelectPrice(row.Cells("VariationDescr").Value)
                        frmPrice._Price = row.Cells("dPrice").Value
                        frmPrice.ShowDialog()
                        If (frmPrice._OK) Then
                            row.Cells("dPrice").Value = frmPrice._Price
                            grdToppingVariation.Refresh()
                            ' Deselecting fires this handler again. With the flag set, that call
                            ' takes the Else branch and only clears the selection, so picking the
                            ' same row again reopens the dialog.
                            m_bInitControls = True
                            row.Selected = False
                            m_bInitControls = False
                            EnableControlsForEditMode(True)
                        End If
                        ' A dialog opens on each row picked, so each one is disposed here.
                        frmPrice.Dispose()

                    Catch ex As Exception
                    End Try

                End If
            End If
        Else
            ' When a row gets selected during binding or a guarded refill, it is deselected so
            ' that no row looks picked and no dialog opens.
            If grdToppingVariation.SelectedRows.Count > 0 Then
                grdToppingVariation.SelectedRows(0).Selected = False
            End If
        End If
    End Sub

    Private Sub grdToppingVariation_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles grdToppingVariation.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdToppingVariation.Rows(i).Height = 40
        Next
    End Sub

    ''' <summary>
    ''' Sets one price, which starts at 0 in the dialog, on every variation row. Only the bound
    ''' table changes here; nothing is stored until Save.
    ''' </summary>
    Private Sub btnSetVariationValues_Click(sender As Object, e As EventArgs) Handles btnSetVariationValues.Click
        Try
            Dim frmPrice As New frmSelectPrice(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "All Variations"))
            frmPrice._Price = 0
            frmPrice.ShowDialog()
            If (frmPrice._OK) Then
                m_bInitControls = True
                For Each row As DataGridViewRow In grdToppingVariation.Rows
                    row.Cells("dPrice").Value = frmPrice._Price
                Next
                grdToppingVariation.Refresh()
                m_bInitControls = False
                EnableControlsForEditMode(True)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs only after ValidateSave has confirmed that a material and a metric are chosen. Both
    ''' branches end by reloading the grid, and the form leaves edit mode even after an error.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If ValidateSave() Then
            Try
                Dim DC As New BrabeLioDataContext(g_strConnectionString)
                If m_bInsertMode Then
                    ' The food is loaded in the same context that inserts the topping, so IsDirty
                    ' and the new rows are submitted together.
                    Dim DCFood As New BrabeLioDataContext(g_strConnectionString)
                    Dim Food As tFood = (From t In DCFood.tFoods Where t.ID = _dFoodID).FirstOrDefault
                    ' If the food is not found, nothing is inserted, but InitTable still reloads
                    ' and edit mode still ends.
                    If Food IsNot Nothing Then
                        Food.IsDirty = True
                        Dim Topping As New tTopping
                        Topping.dPrice = g_GetFieldDecimal(txtdPrice.Value)
                        Topping.dQty = g_GetFieldDecimal(txtdQty.Value)
                        Topping.bForceQuestion = chkbForceQuestion.Checked
                        Topping.FoodID = _dFoodID
                        Topping.MaterialID = m_SelectedMaterialID
                        Topping.MetricID = m_SelectedMetricID


                        DCFood.tToppings.InsertOnSubmit(Topping)
                        ' Submitted before the variation rows are built, because they read
                        ' Topping.ID as their ToppingID.
                        DCFood.SubmitChanges()
                        If m_DataToppingVariation._DataSet.Tables.Count > 0 Then
                            If m_DataToppingVariation._DataSet.Tables(0).Rows.Count > 0 Then
                                ' In insert mode, every variation row becomes a new
                                ' tToppingVariation, carrying the price that was typed or
                                ' defaulted to 0.
                                For Each Rw As DataRow In m_DataToppingVariation._DataSet.Tables(0).Rows
                                    Dim VariationToppingOption As New tToppingVariation
                                    VariationToppingOption.ToppingID = Topping.ID
                                    VariationToppingOption.VariationID = Rw("VariationID")
                                    VariationToppingOption.dPrice = Rw("dPrice")
                                    DCFood.tToppingVariations.InsertOnSubmit(VariationToppingOption)

                                Next
                                DCFood.SubmitChanges()
                            End If
                        End If
                    End If

                    Me.InitTable()
                Else

                    'here I will save 

                    If grdTopping.SelectedRows.Count > 0 Then
                        ' The update uses the grid's selected row. The grid is locked during edit
                        ' mode, so this is the row whose values were loaded into the editors.
                        Dim Rw As DataGridViewRow = grdTopping.SelectedRows(0)
                        If Rw IsNot Nothing Then
                            Try
                                Dim lID As Decimal = g_GetFieldDecimal(Rw.Cells("ID").Value)
                                Dim DCTopp As New BrabeLioDataContext(g_strConnectionString)
                                Dim Topp As tTopping = (From t In DCTopp.tToppings Where t.ID = lID).FirstOrDefault
                                If Topp IsNot Nothing Then
                                    Topp.dPrice = g_GetFieldDecimal(txtdPrice.Value)
                                    Topp.dQty = g_GetFieldDecimal(txtdQty.Value)
                                    Topp.bForceQuestion = chkbForceQuestion.Checked
                                    Topp.MaterialID = m_SelectedMaterialID
                                    Topp.MetricID = m_SelectedMetricID
                                    If m_DataToppingVariation._DataSet.Tables.Count > 0 Then
                                        If m_DataToppingVariation._DataSet.Tables(0).Rows.Count > 0 Then
                                            For Each VarRw As Object In m_DataToppingVariation._DataSet.Tables(0).Rows
                                                ' A variation row whose ID reads as 0 came from the
                                                ' left join without an existing link, so it is
                                                ' inserted. Any other row updates the stored price
                                                ' of its link. For example, rows with IDs 0 and 12
                                                ' lead to one insert and one price update, both in
                                                ' the single submit below.
                                                If (g_GetFieldDecimal(VarRw.Item("ID")) = 0) Then
                                                    Dim VariationToppingOption As New tToppingVariation
                                                    VariationToppingOption.ToppingID = m_SelectedID
                                                    VariationToppingOption.VariationID = VarRw.Item("VariationID")
                                                    VariationToppingOption.dPrice = VarRw.Item("dPrice")
                                                    DCTopp.tToppingVariations.InsertOnSubmit(VariationToppingOption)
                                                Else
                                                    Dim lVariationToppingID As Decimal = VarRw.Item("ID")
                                                    Dim VariationToppingOption As tToppingVariation = (From t In DCTopp.tToppingVariations Where t.ID = lVariationToppingID).FirstOrDefault
                                                    VariationToppingOption.dPrice = VarRw.Item("dPrice")
                                                End If
                                            Next
                                        End If
                                    End If
                                    ' One submit writes the topping fields, the inserts and the
                                    ' price updates together.
                                    DCTopp.SubmitChanges()
                                    Me.InitTable()
                                End If
                            Catch ex As Exception
                                g_ErrorMessage("saving topping", ex.Message, "Attention", False)
                            End Try

                        End If

                    End If


                End If
            Catch ex As Exception
                g_ErrorMessage("saving topping", ex.Message, "Attention", False)
            End Try

            ' Reached after success or a caught error, so the form always returns to browse mode
            ' after validation passes.
            EnableControlsForEditMode(False)
            m_bInsertMode = False
        End If
    End Sub

    ''' <summary>
    ''' Clears the editors to price 0 and quantity 1, and sets all IDs to 0. With the IDs at 0, the
    ''' material list shows only materials not yet used by this food's live toppings. The variation
    ''' grid lists each of the food's variations with price 0 and no link ID.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click

        m_bInitControls = True
        m_bInsertMode = True
        txtdPrice.Value = 0
        txtdQty.Value = 1
        chkbForceQuestion.Checked = False
        m_SelectedMaterialID = 0
        m_SelectedMetricID = 0
        m_SelectedID = 0
        Me.InitTableMetric()
        Me.InitTableMaterial()
        Me.InitTableToppingVariation()
        ' Cleared before the metric preselect below, so that change reaches
        ' lstMetricID_SelectedIndexChanged and sets m_SelectedMetricID from the first list row.
        m_bInitControls = False


        EnableControlsForEditMode(True)
        EnableControls(True)
        ' No material is preselected, so ValidateSave blocks Save until the user picks one.
        Me.lstMetricID.SelectedIndex = 0
        txtdPrice.Focus()
    End Sub

    ''' <summary>
    ''' After a Yes, deletes every stored variation link in the loaded variation table, which
    ''' belongs to the selected topping. Then it flags the topping IsDeleted and submits once.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Try

            Dim Rw As DataGridViewRow = Nothing
            If grdTopping.SelectedRows.Count > 0 Then
                Rw = grdTopping.SelectedRows(0)
                If Rw IsNot Nothing Then
                    Try
                        If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Are you sure you want to delete the selected Topping?"), "Delete", MessageBoxButtons.YesNo) = DialogResult.Yes Then

                            Dim lID As Decimal = g_GetFieldDecimal(Rw.Cells("ID").Value)
                            Dim DC As New BrabeLioDataContext(g_strConnectionString)
                            Dim topping As tTopping = (From t In DC.tToppings Where t.ID = lID).FirstOrDefault
                            If topping IsNot Nothing Then
                                If m_DataToppingVariation._DataSet.Tables.Count > 0 Then
                                    If m_DataToppingVariation._DataSet.Tables(0).Rows.Count > 0 Then
                                        For Each VarRw As Object In m_DataToppingVariation._DataSet.Tables(0).Rows
                                            ' Only rows with an ID above 0 have stored links. Rows
                                            ' that came from the join with no link are skipped.
                                            If (g_GetFieldDecimal(VarRw.Item("ID")) > 0) Then

                                                Dim lVariationToppingID As Decimal = VarRw.Item("ID")
                                                Dim VariationToppingOption As tToppingVariation = (From t In DC.tToppingVariations Where t.ID = lVariationToppingID).FirstOrDefault
                                                If VariationToppingOption IsNot Nothing Then
                                                    DC.tToppingVariations.DeleteOnSubmit(VariationToppingOption)
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                                ' A flagged topping drops out of InitTable's IsDeleted = 0 filter.
                                ' Its material also leaves the exclusion subquery, so it can be
                                ' chosen again.
                                topping.IsDeleted = True
                                DC.SubmitChanges()
                                Me.InitTable()
                            End If
                        End If

                    Catch ex As Exception
                        g_ErrorMessage("deleting topping", ex.Message, "Attention", False)
                    End Try

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs whatever the user answered, so Delete also ends edit and insert mode.
        EnableControlsForEditMode(False)
        m_bInsertMode = False
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        m_bInsertMode = False
        ' Replays the selection handler, which refills the editors, the lists and the variation
        ' prices from the selected row's stored data. Unsaved edits and dialog prices are
        ' discarded.
        grdTopping_SelectionChanged(Me, Nothing)
        EnableControlsForEditMode(False)
        ' With an empty grid there is nothing to edit, so the editors stay disabled.
        EnableControls(grdTopping.Rows.Count > 0)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    '-----------------------------procedural methods---------------------------------------

    Private Sub InitTable()
        Dim strSQL As String = ""
        ' The grid is unbound before the old data holder is disposed.
        grdTopping.DataSource = Nothing

        If m_Data IsNot Nothing Then
            m_Data.Dispose()
        End If

        m_Data = New clsData

        ' The left joins keep a topping whose material or metric row is missing; its description
        ' columns come back empty. Rows are sorted by material description.
        strSQL = " SELECT tTopping.ID, tTopping.dPrice, tTopping.dQty, tTopping.bForceQuestion, " &
        "        tTopping.MaterialID, tTopping.MetricID,  " &
        "        tMaterial.Descr MaterialDescr, tMetric.Descr MetricDescr   " &
        "        FROM   tTopping   " &
        "Left Join tMaterial on tMaterial.ID = tTopping.MaterialID  " &
        "  Left Join tMetric on tMetric.ID = tTopping.MetricID " &
        "  WHERE  tTopping.IsDeleted = 0 AND tTopping.FoodID = " & _dFoodID.ToString &
        " ORDER BY tMaterial.Descr"
        m_Data._AddTable(strSQL, "tTopping", "ID")

        ' PrepareDataset attaches m_Data's DataSet to a new manager, so the grid below binds to
        ' that manager's first table.
        PrepareDataset(m_Data._DataSet)
        grdTopping.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        m_clsDataManager.SetGridVisuals(grdTopping)

    End Sub

    ''' <summary>
    ''' Disposes the previous manager, asks clsManageData.GetNewManager for one keyed by the table
    ''' name, attaches the DataSet and registers the grid columns. It returns True only when a
    ''' manager was created without an exception.
    ''' </summary>
    Private Function PrepareDataset(ds As DataSet) As Boolean
        Dim _Ret As Boolean = False
        Dim strTable As String = "tTopping"

        Try
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.Dispose()
            End If
            m_clsDataManager = clsManageData.GetNewManager(strTable)
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.p_DataSet = ds

                ' The ID columns get False, width 0 and -1 in the seventh argument. The shown
                ' columns get True, a width and 0 to 4 in the seventh argument: MaterialDescr 0,
                ' dPrice 1, dQty 2, bForceQuestion 3, MetricDescr 4.
                m_clsDataManager.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("dPrice", 1, g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Price"), True, 90, "", 1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("dQty", 1, g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Qty"), True, 90, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("bForceQuestion", 2, g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Force Question"), True, 90, "", 3, DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManager.AddColumn("MaterialID", 1, "MetricID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("MetricID", 1, "MetricID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("MaterialDescr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Material"), True, 150, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("MetricDescr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "Metric"), True, 90, "", 4, DataGridViewContentAlignment.MiddleLeft)

                _Ret = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return _Ret
    End Function

    Private Sub InitTableMaterial()
        Dim strSQL As String = ""
        ' The items are cleared before the reload, so SelectedIndex is -1 until
        ' SelectMaterialRowByID sets it.
        lstMaterialID.Items.Clear()
        If m_DataMaterial IsNot Nothing Then
            m_DataMaterial.Dispose()
        End If

        m_DataMaterial = New clsData

        ' Keeps a material if it is not deleted or is the current one, and it is not used by
        ' another live topping of this food. For example, if the food's toppings use materials 5
        ' and 7, selecting the topping with 7 lists 7 but not 5, and Add hides both.
        strSQL = " SELECT tMaterial.ID, tMaterial.Descr " &
        "          FROM   tMaterial " &
        "  WHERE (tMaterial.isdeleted = 0 OR tMaterial.ID = " & m_SelectedMaterialID.ToString & ") " &
        "  AND (tMaterial.ID NOT IN (SELECT MaterialID FROM tTopping WHERE tTopping.IsDeleted = 0 AND FoodID = " & _dFoodID.ToString & ") " &
        " OR         tMaterial.ID = " & m_SelectedMaterialID.ToString & " )  " &
        "  ORDER BY tMaterial.Descr"

        m_DataMaterial._AddTable(strSQL, "tMaterial", "ID")

        ' Items are added in table order, so list index i is row i. The selection handlers and
        ' SelectMaterialRowByID depend on this.
        For Each Rw As DataRow In m_DataMaterial._DataSet.Tables(0).Rows
            lstMaterialID.Items.Add(g_GetFieldText(Rw("Descr"), "Error"))
        Next

    End Sub

    Private Sub InitTableMetric()
        Dim strSQL As String = ""
        lstMetricID.Items.Clear()
        If m_DataMetric IsNot Nothing Then
            m_DataMetric.Dispose()
        End If

        m_DataMetric = New clsData

        ' Metrics are not excluded by use. A deleted metric appears only when it is the current
        ' one.
        strSQL = " SELECT tMetric.ID, tMetric.Descr " &
        "          FROM   tMetric " &
        "  WHERE  tMetric.isdeleted = 0 or tMetric.ID = " & m_SelectedMetricID.ToString &
        " ORDER BY tMetric.Descr"

        m_DataMetric._AddTable(strSQL, "tMetric", "ID")

        For Each Rw As DataRow In m_DataMetric._DataSet.Tables(0).Rows
            lstMetricID.Items.Add(g_GetFieldText(Rw("Descr"), "Error"))
        Next
    End Sub


    Private Sub InitTableToppingVariation()
        Dim strSQL As String = ""
        grdToppingVariation.DataSource = Nothing
        If m_DataToppingVariation IsNot Nothing Then
            m_DataToppingVariation.Dispose()
        End If

        m_DataToppingVariation = New clsData

        ' Driven from tFoodVariation, so there is one row per live variation of this food. The
        ' left join adds the selected topping's stored link, giving its ID and price; ISNULL turns
        ' a missing price into 0.
        strSQL = " SELECT tToppingVariation.ID, ISNULL(tToppingVariation.dPrice,0) dPrice, " &
          "          tToppingVariation.ToppingID, tFoodVariation.VariationID, " &
          "         tVariation.Descr VariationDescr " &
          "          FROM   tFoodVariation " &
          "  Left Join tVariation on tVariation.ID = tFoodVariation.VariationID  " &
          "  Left Join tToppingVariation on tFoodVariation.VariationID = tToppingVariation.VariationID AND tToppingVariation.ToppingID = " & m_SelectedID.ToString &
          " WHERE tFoodVariation.IsDeleted = 0 AND ISNULL(tFoodVariation.VariationID,0) > 0  AND  tFoodVariation.FoodID = " & _dFoodID.ToString &
          " ORDER BY tVariation.Descr"

        ' Loaded under the table name tFoodVariation with key ID.
        m_DataToppingVariation._AddTable(strSQL, "tFoodVariation", "ID")
        PrepareDatasetToppingVariation(m_DataToppingVariation._DataSet)
        grdToppingVariation.DataSource = m_clsDataManagerToppingVariation.p_DataSet.Tables(0)
        m_clsDataManagerToppingVariation.SetGridVisuals(grdToppingVariation)

    End Sub

    ''' <summary>
    ''' Follows the same steps as PrepareDataset for the variation grid. Only dPrice and
    ''' VariationDescr get True and a width.
    ''' </summary>
    Private Function PrepareDatasetToppingVariation(ds As DataSet) As Boolean
        Dim _Ret As Boolean = False
        Dim strTable As String = "tToppingVariation"

        Try
            If m_clsDataManagerToppingVariation IsNot Nothing Then
                m_clsDataManagerToppingVariation.Dispose()
            End If
            m_clsDataManagerToppingVariation = clsManageData.GetNewManager(strTable)
            If m_clsDataManagerToppingVariation IsNot Nothing Then
                m_clsDataManagerToppingVariation.p_DataSet = ds
                m_clsDataManagerToppingVariation.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerToppingVariation.AddColumn("dPrice", 1, g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Extra On Price"), True, 110, "", 1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerToppingVariation.AddColumn("ToppingID", 1, "ToppingID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerToppingVariation.AddColumn("VariationID", 1, "VariationID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerToppingVariation.AddColumn("VariationDescr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "Variation"), True, 150, "", 0, DataGridViewContentAlignment.MiddleLeft)

                _Ret = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return _Ret
    End Function

    ''' <summary>
    ''' The material is checked before the metric, and one message is shown per attempt.
    ''' </summary>
    Private Function ValidateSave() As Boolean
        ValidateSave = True
        If lstMaterialID.SelectedIndex < 0 Then
            MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 10, "Please, select one of the materials."), "Attention", MessageBoxButtons.OK)
            ValidateSave = False
        ElseIf lstMetricID.SelectedIndex < 0 Then
            MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, "Please, select a metric."), "Attention", MessageBoxButtons.OK)
            ValidateSave = False

        End If
    End Function

    ''' <summary>
    ''' Linear search over the reloaded table. When the ID is not listed, the list keeps index -1,
    ''' so ValidateSave blocks Save until a new pick is made.
    ''' </summary>
    Private Sub SelectMaterialRowByID(ByVal ID As Decimal)
        Dim Rw As DataRow = Nothing
        Dim i As Integer = 0
        For i = 0 To m_DataMaterial._DataSet.Tables(0).Rows.Count - 1
            Rw = m_DataMaterial._DataSet.Tables(0).Rows.Item(i)
            If g_GetFieldDecimal(Rw("ID")) = ID Then
                lstMaterialID.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same search over the metric table. It is called under m_bInitControls, so setting the index
    ''' does not enter edit mode.
    ''' </summary>
    Private Sub SelectMetricRowByID(ByVal ID As Decimal)
        Dim Rw As DataRow = Nothing
        Dim i As Integer = 0
        For i = 0 To m_DataMetric._DataSet.Tables(0).Rows.Count - 1
            Rw = m_DataMetric._DataSet.Tables(0).Rows.Item(i)
            If g_GetFieldDecimal(Rw("ID")) = ID Then
                lstMetricID.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub


    ''' <summary>
    ''' The variation grid is greyed as well as disabled, so its prices read as inactive.
    ''' </summary>
    Private Sub EnableControls(bEnable As Boolean)
        txtdPrice.Enabled = bEnable
        txtdQty.Enabled = bEnable
        chkbForceQuestion.Enabled = bEnable
        lstMaterialID.Enabled = bEnable
        lstMetricID.Enabled = bEnable
        grdToppingVariation.Enabled = bEnable
        If bEnable Then
            grdToppingVariation.ForeColor = Color.Black
        Else
            grdToppingVariation.ForeColor = Color.LightGray
        End If
    End Sub

    ''' <summary>
    ''' In edit mode, Save and Cancel are enabled, while Add, Delete, Close and the topping grid are
    ''' locked, so the selected row cannot change mid-edit. It leaves m_bInitControls False whatever
    ''' its value was on entry. Every caller invokes it outside its own guarded block.
    ''' </summary>
    Private Sub EnableControlsForEditMode(bGoToEdit As Boolean)
        m_bInitControls = True

        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit
        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit
        grdTopping.Enabled = Not bGoToEdit

        If bGoToEdit Then
            grdTopping.ForeColor = Color.LightGray
        Else
            grdTopping.ForeColor = Color.Black
        End If

        m_bInitControls = False
    End Sub

End Class
