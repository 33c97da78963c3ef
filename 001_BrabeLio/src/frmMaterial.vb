' A Windows Forms editor for materials. The grid lists non-deleted materials, each left-joined to
' its optional metric link, and the list box offers the metrics to choose from. Selecting a grid
' row copies its description, ID, metric ID and link ID into the form fields. Add, Save, Delete
' and Cancel then work from those fields, writing through LINQ to SQL data contexts and reloading
' the grid with InitTable afterwards. m_bInitControls is raised while the code fills controls
' itself, so change handlers do not switch the form into edit mode, and m_bInsertMode decides
' whether Save inserts or updates.
Option Compare Text
Public Class frmMaterial
    Public m_Data As New clsData
    ''' <summary>
    ''' ID of the material in the selected grid row, or 0 before any selection. Translate needs it
    ''' above 0, and Save's duplicate check excludes it when editing.
    ''' </summary>
    Private m_SelectedID As Decimal = 0
    ''' <summary>
    ''' Metric to link on Save. It comes from the selected grid row or from the list box, and 0
    ''' means no link is written.
    ''' </summary>
    Private m_SelectedMetricID As Decimal = 0
    ''' <summary>
    ''' ID of the existing tMaterialMetric row for the selected material. 0 tells Save to insert a
    ''' new link rather than update one.
    ''' </summary>
    Private m_SelectedMaterialMetricID As Decimal = 0
    Private m_clsDataManager As clsManageData = Nothing
    ''' <summary>
    ''' True while code sets controls itself, so that TextChanged and SelectedIndexChanged do not
    ''' treat the change as a user edit.
    ''' </summary>
    Private m_bInitControls As Boolean = False
    Private m_bInsertMode As Boolean = False
    Private m_bRefreshSelection As Boolean = False
    'data for metric
    Public m_DataMetric As New clsData
    Private m_clsDataManagerMetric As clsManageData = Nothing

    Private m_LanguageFormID As Decimal = 0
    ''' <summary>
    ''' The language form ID is fetched first because every translated string and column caption
    ''' below is looked up with it.
    ''' </summary>
    Private Sub frmMaterial_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        ' Editing stays disabled until a grid row is selected or Add is pressed.
        txtDescr.Enabled = False
        btnSave.Enabled = False
        btnCancel.Enabled = False
        Call InitTable()


        Call g_SetIcon(Me)
    End Sub

    ''' <summary>
    ''' Copies the selected row into the form state. Save, Cancel and Translate all rely on these
    ''' fields matching the highlighted row.
    ''' </summary>
    Private Sub grdMaterial_SelectionChanged(sender As Object, e As EventArgs) Handles grdMaterial.SelectionChanged
        txtDescr.Enabled = True
        btnDelete.Enabled = True
        If grdMaterial.SelectedRows.Count > 0 Then
            Dim selectedrow As DataGridViewRow = grdMaterial.SelectedRows(0)

            If Not selectedrow Is Nothing Then
                Try
                    m_bInitControls = True
                    txtDescr.Text = g_GetFieldText(selectedrow.Cells("Descr").Value, "")
                    m_SelectedID = g_GetFieldDecimal(selectedrow.Cells("ID").Value)

                    m_SelectedMetricID = g_GetFieldDecimal(selectedrow.Cells("MetricID").Value)
                    ' The metric list is rebuilt for each row, because its query also includes
                    ' this row's metric even when that metric is deleted.
                    Call InitTableMetric()
                    ' Setting the list box index raises SelectedIndexChanged, which ignores it
                    ' because m_bInitControls is still True here.
                    Call SelectGridRowByID(m_SelectedMetricID)

                    m_SelectedMaterialMetricID = g_GetFieldDecimal(selectedrow.Cells("MaterialMetricID").Value)

                    m_bInitControls = False

                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    Private Sub grdMaterial_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdMaterial.RowsAdded
        ' Taller rows to match the 12-point cell font.
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            Me.grdMaterial.Rows(i).Height = 40
        Next
    End Sub

    ''' <summary>
    ''' The list index doubles as a row index into the metric table, since InitTableMetric adds one
    ''' item per row in the same order.
    ''' </summary>
    Private Sub lstMetric_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstMetric.SelectedIndexChanged
        If Not m_bInitControls Then
            If lstMetric.SelectedIndex >= 0 Then
                Dim theRow As DataRow = m_DataMetric._DataSet.Tables(0).Rows(lstMetric.SelectedIndex)
                If Not theRow Is Nothing Then
                    Try
                        m_SelectedMetricID = g_GetFieldDecimal(theRow("ID"))
                    Catch ex As Exception

                    End Try
                End If
            End If
            ' Any user change of metric enters edit mode, even when nothing is selected.
            Call EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            ' This context only checks for duplicates. The compare trims and ignores case, so "
            ' steel" clashes with an existing "Steel". When editing, the material's own row is
            ' excluded, which lets a row be saved under its unchanged name.
            Dim db As BrabeLioDataContext = New BrabeLioDataContext(g_strConnectionString)

            'only check existence
            Dim item As tMaterial = (From t In db.tMaterials Where t.Descr.Trim().ToUpper() = Me.txtDescr.Text.Trim().ToUpper() _
                           And t.IsDeleted = 0 _
                           And (m_bInsertMode OrElse t.ID <> m_SelectedID)).FirstOrDefault()

            If Not item Is Nothing Then 'same description item already exists
                ' Cancel reloads the selected row's values and leaves insert and edit mode, so the
                ' return below skips nothing that matters.
                MsgBox(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Material Already Exists in Database"))
                Call btnCancel_Click(Me, Nothing)
                Exit Sub
            End If

            If m_bInsertMode Then
                Dim theMaterial As New tMaterial
                Dim dbAdd As BrabeLioDataContext = New BrabeLioDataContext(g_strConnectionString)
                theMaterial = New tMaterial
                theMaterial.Descr = txtDescr.Text
                theMaterial.IsDirty = True
                dbAdd.tMaterials.InsertOnSubmit(theMaterial)
                ' The first submit comes before the link is built, because the link row takes
                ' theMaterial.ID.
                dbAdd.SubmitChanges()

                ' Add does not reset m_SelectedMetricID, so the new material gets the previously
                ' selected row's metric unless another one is picked.
                If m_SelectedMetricID > 0 Then
                    Dim theMaterialMetric As New tMaterialMetric
                    theMaterialMetric.MaterialID = theMaterial.ID
                    theMaterialMetric.MetricID = m_SelectedMetricID
                    dbAdd.tMaterialMetrics.InsertOnSubmit(theMaterialMetric)
                    dbAdd.SubmitChanges()
                End If

                Call InitTable()
            Else
                If grdMaterial.SelectedRows.Count > 0 Then
                    Dim selectedrow As DataGridViewRow = grdMaterial.SelectedRows(0)

                    If Not selectedrow Is Nothing Then
                        Try
                            ' The ID is read again from the grid row rather than from
                            ' m_SelectedID. Both come from the same row, because the grid is
                            ' disabled while editing.
                            Dim lcMaterialID As Decimal = g_GetFieldDecimal(selectedrow.Cells("ID").Value)

                            Dim dbEdit As BrabeLioDataContext = New BrabeLioDataContext(g_strConnectionString)
                            Dim editMaterial As tMaterial = (From t In dbEdit.tMaterials Where t.ID = lcMaterialID).FirstOrDefault()
                            If Not editMaterial Is Nothing Then
                                editMaterial.Descr = txtDescr.Text
                                editMaterial.IsDirty = True

                                If m_SelectedMetricID > 0 Then
                                    Dim theMaterialMetric As tMaterialMetric
                                    ' 0 means the grid row's left join found no link row for this
                                    ' material.
                                    If m_SelectedMaterialMetricID = 0 Then
                                        'insert
                                        theMaterialMetric = New tMaterialMetric
                                        theMaterialMetric.MaterialID = lcMaterialID
                                        theMaterialMetric.MetricID = m_SelectedMetricID
                                        dbEdit.tMaterialMetrics.InsertOnSubmit(theMaterialMetric)
                                    Else
                                        'update
                                        theMaterialMetric = (From t In dbEdit.tMaterialMetrics Where t.ID = m_SelectedMaterialMetricID).FirstOrDefault()
                                        If Not theMaterialMetric Is Nothing Then
                                            theMaterialMetric.MetricID = m_SelectedMetricID
                                        End If

                                    End If

                                End If

                                ' A single submit writes the description change together with any
                                ' link insert or update.
                                dbEdit.SubmitChanges()
                                Call InitTable()
                            End If
                        Catch ex As Exception
                            g_ErrorMessage("saving material", ex.Message, "Attention", False)
                        End Try
                    End If
                End If
            End If

        Catch ex As Exception
            g_ErrorMessage("saving material", ex.Message, "Attention", False)
        End Try

        ' Both success and error paths end by leaving edit mode, so the grid and the Add, Delete
        ' and Close buttons are usable again.
        Call EnableControlsForEditMode(False)
        m_bInsertMode = False
    End Sub

    Private Sub txtDescr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged
        If Not m_bInitControls Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    ''' <summary>
    ''' Deletion is blocked while the material is referenced. Otherwise it is a soft delete after
    ''' confirmation.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Try
            If grdMaterial.SelectedRows.Count > 0 Then
                Dim selectedrow As DataGridViewRow = grdMaterial.SelectedRows(0)
                If Not selectedrow Is Nothing Then
                    Try
                        Dim lcMaterialID As Decimal = g_GetFieldDecimal(selectedrow.Cells("ID").Value)

                        If IsItemUsed(lcMaterialID) Then
                            MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "This item is been useds."), "Error")
                        Else
                            If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Are you sure you want to delete the selected Material?"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                Dim db As BrabeLioDataContext = New BrabeLioDataContext(g_strConnectionString)
                                Dim item As tMaterial = (From t In db.tMaterials Where t.ID = lcMaterialID).FirstOrDefault()
                                If Not item Is Nothing Then
                                    ' Only flags are set. InitTable's query filters on isDeleted =
                                    ' 0, so the row drops out of the grid on reload.
                                    item.IsDeleted = True
                                    item.IsDirty = True
                                    db.SubmitChanges()
                                    Call InitTable()
                                End If
                            End If
                        End If

                    Catch ex As Exception
                        g_ErrorMessage("deleting material", ex.Message, "Attention", False)
                    End Try
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("deleting material", ex.Message, "Attention", False)
        End Try

        Call EnableControlsForEditMode(False)
        m_bInsertMode = False
    End Sub

    ''' <summary>
    ''' Clearing the text raises TextChanged, which calls EnableControlsForEditMode(True) a second
    ''' time with the same result.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Call EnableControlsForEditMode(True)
        txtDescr.Enabled = True
        m_bInsertMode = True
        txtDescr.Text = ""
        txtDescr.Focus()
    End Sub

    ''' <summary>
    ''' Re-running the selection handler restores the text and metric from the still-selected row,
    ''' discarding the edit.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        m_bInsertMode = False
        Call grdMaterial_SelectionChanged(Me, Nothing)
        Call EnableControlsForEditMode(False)
    End Sub

    ''' <summary>
    ''' Only a saved material (ID above 0) can be translated. frmWebLang receives the ID, the table
    ''' name and the link field, and the current text as its default.
    ''' </summary>
    Private Sub btnTranslate_Click(sender As Object, e As EventArgs) Handles btnTranslate.Click
        Try
            If m_SelectedID > 0 Then
                Dim wlfrm As frmWebLang
                wlfrm = New frmWebLang(m_SelectedID)
                wlfrm._DefaultDescr = txtDescr.Text
                wlfrm._LinkField = "MaterialID"
                wlfrm._TableName = "tMaterialWebLang"
                wlfrm.ShowDialog()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#Region "Init Tables and Dataset"


    ''' <summary>
    ''' The grid is detached before m_Data is disposed, so it never shows a disposed table. Because
    ''' of the left join, a material without a link gets empty MetricID and MaterialMetricID cells.
    ''' </summary>
    Private Sub InitTable()
        Dim strQuery As String = ""

        grdMaterial.DataSource = Nothing
        If m_Data IsNot Nothing Then
            m_Data.Dispose()
        End If
        m_Data = New clsData

        strQuery = " SELECT tMaterial.ID, tMaterial.Descr, tMaterialMetric.MetricID, " & _
                   "         tMaterialMetric.ID MaterialMetricID  " & _
                   "         FROM   tMaterial  " & _
                   " Left Join tMaterialMetric on tMaterialMetric.MaterialID = tMaterial.ID " & _
                   " and tMaterialMetric.isDeleted = 0 " & _
                   " WHERE  tMaterial.isDeleted = 0 ORDER BY tMaterial.Descr"
        m_Data._AddTable(strQuery, "tMaterial", "ID")

        Call PrepareDataset(m_Data._DataSet)

        ' The grid binds through the manager, whose p_DataSet was set to m_Data._DataSet by
        ' PrepareDataset.
        grdMaterial.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        m_clsDataManager.SetGridVisuals(grdMaterial)

    End Sub

    ''' <summary>
    ''' Disposes the previous tMaterial manager and creates a new one for the fresh dataset, then
    ''' registers the grid columns. It returns True only when a manager was created and the columns
    ''' were added.
    ''' </summary>
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        Dim bRet As Boolean = False
        Dim strTableName As String = "tMaterial"
        Try

            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.Dispose()
            End If

            m_clsDataManager = clsManageData.GetNewManager(strTableName)

            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.p_DataSet = ds

                m_clsDataManager.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("Descr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Material Description"), True, 250, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("MetricID", 1, "MetricID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("MaterialMetricID", 1, "MaterialMetricID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                grdMaterial.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                bRet = True
            End If


        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' The OR clause keeps the current material's metric in the list even after that metric is
    ''' deleted. For example, with m_SelectedMetricID = 7 and metric 7 deleted, metric 7 still
    ''' appears and can be selected.
    ''' </summary>
    Private Sub InitTableMetric()
        Dim strQuery As String = ""

        lstMetric.Items.Clear()
        If m_DataMetric IsNot Nothing Then
            m_DataMetric.Dispose()
        End If
        m_DataMetric = New clsData

        strQuery = " SELECT tMetric.ID, tMetric.Descr  " & _
                   "         FROM   tMetric  " & _
                   " WHERE  tMetric.isdeleted = 0 or tMetric.ID = " & m_SelectedMetricID.ToString & _
                   " ORDER BY tMetric.Descr"
        m_DataMetric._AddTable(strQuery, "tMetric", "ID")

        Call PrepareDatasetMetric(m_DataMetric._DataSet)

        Dim theRow As DataRow


        ' Items are added in row order. Both lstMetric_SelectedIndexChanged and SelectGridRowByID
        ' depend on item index equalling row index.
        For Each theRow In m_DataMetric._DataSet.Tables(0).Rows

            lstMetric.Items.Add(g_GetFieldText(theRow("Descr"), "Error"))
        Next

    End Sub

    ''' <summary>
    ''' Does the same as PrepareDataset, but for the tMetric manager. The dataset it holds is read
    ''' by index, not bound to a control.
    ''' </summary>
    Private Function PrepareDatasetMetric(ByVal ds As DataSet) As Boolean
        Dim bRet As Boolean = False
        Dim strTableName As String = "tMetric"


        Try

            If m_clsDataManagerMetric IsNot Nothing Then
                m_clsDataManagerMetric.Dispose()
            End If

            m_clsDataManagerMetric = clsManageData.GetNewManager(strTableName)

            If m_clsDataManagerMetric IsNot Nothing Then
                m_clsDataManagerMetric.p_DataSet = ds

                m_clsDataManagerMetric.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerMetric.AddColumn("Descr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Selected Metric"), True, 100, "", 0, DataGridViewContentAlignment.MiddleLeft)


                bRet = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Despite its name, this selects in the metric list box. It picks the first row whose ID
    ''' matches. When nothing matches, the list keeps no selection, because InitTableMetric has just
    ''' cleared it.
    ''' </summary>
    Private Sub SelectGridRowByID(ByVal ID As Decimal)
        Dim i As Integer
        For i = 0 To m_DataMetric._DataSet.Tables(0).Rows.Count - 1
            Dim theRow As DataRow
            theRow = m_DataMetric._DataSet.Tables(0).Rows(i)
            If g_GetFieldDecimal(theRow("ID")) = ID Then
                lstMetric.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub

#End Region

    ''' <summary>
    ''' In edit mode the grid is disabled, so the selection and the selected-row fields cannot
    ''' change until Save or Cancel. txtDescr is left as it is.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        m_bInitControls = True


        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit
        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit
        grdMaterial.Enabled = Not bGoToEdit
        Me.btnTranslate.Enabled = Not bGoToEdit

        m_bInitControls = False
    End Sub

    Private Function IsItemUsed(ByVal theID As Decimal) As Boolean
        ' The result starts as True, so a failed query counts as "used" and blocks deletion.
        Dim bRet As Boolean = True
        Dim local_Data As New clsData
        Try

            Dim strQuery As String = ""
            ' UNION ALL returns one row per referencing food line or topping. For example, one
            ' food line and two toppings with MaterialID 12 give 3 rows, so the material counts as
            ' used.
            strQuery = "  SELECT tFoodLine.ID " & _
                       " FROM   tFoodLine  " & _
                       " WHERE  tFoodLine.MaterialID = " & theID.ToString & _
                       " UNION ALL   " & _
                       " SELECT tTopping.ID " & _
                       " FROM   tTopping  " & _
                       " WHERE  tTopping.MaterialID = " & theID.ToString & " " & _
                       "   "
            local_Data._AddTable(strQuery, "tOLFoodLine", "ID")
            bRet = local_Data._DataSet.Tables.Count > 0 AndAlso local_Data._DataSet.Tables(0).Rows.Count > 0
        Catch ex As Exception
        Finally
            local_Data.Dispose()
        End Try
        Return bRet

    End Function
End Class
