''' <summary>
''' A maintenance screen for the rows of tMetric: it lists the rows that are not deleted in a grid,
''' and lets the user add, rename or soft-delete one, or open a translation dialog for it. InitTable
''' reloads the grid through clsData and clsManageData. Selecting a row copies its Descr and ID into
''' txtDescr and m_SelectedID. Typing switches the form into edit mode, and Save or Cancel switches
''' it back. m_bInsertMode decides whether Save inserts a new row or updates the selected one, and
''' m_bInitControls stops text set by code from being taken as a user edit.
''' </summary>
Public Class frmMetric
    Public m_Data As New clsData
    Dim m_SelectedID As Decimal = 0
    Dim m_clsDataManager As clsManageData = Nothing
    Dim m_bInitControls As Boolean = False
    Dim m_bInsertMode As Boolean = False
    Dim m_LanguageFormID As Decimal = 0

    Private Sub frmMetric_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form's language ID is looked up by its full type name and used as the key for this
        ' form's localized strings 1 to 4, each of which has an English fallback.
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        ' Nothing can be edited or saved until a row is selected or Add is pressed.
        txtDescr.Enabled = False
        btnSave.Enabled = False
        btnCancel.Enabled = False
        InitTable()

        g_SetIcon(Me)
    End Sub

    ''' <summary>
    ''' Cancel also calls this directly with Nothing as arguments, to reload the text box from the
    ''' current row.
    ''' </summary>
    Private Sub grdMetric_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMetric.SelectionChanged
        txtDescr.Enabled = True
        btnDelete.Enabled = True
        If grdMetric.SelectedRows.Count > 0 Then
            Dim r As DataGridViewRow = grdMetric.SelectedRows(0)
            If Not r Is Nothing Then
                Try
                    ' Setting Text raises TextChanged, and this flag keeps that from switching the
                    ' form into edit mode.
                    m_bInitControls = True
                    txtDescr.Text = g_GetFieldText(r.Cells("Descr").Value, "")
                    m_SelectedID = g_GetFieldDecimal(r.Cells("ID").Value)
                    m_bInitControls = False
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub
    Private Sub grdMetric_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdMetric.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            ' The grid gives every row a fixed height of 40 pixels.
            grdMetric.Rows(i).Height = 40
        Next
    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim dc As New BrabeLioDataContext(g_strConnectionString)
            ' Names are compared trimmed and case-insensitive, so " kg" and "KG" clash. Deleted
            ' units are ignored, and an edited unit is excluded so it can be saved under its
            ' own name.
            Dim res = (From t In dc.tMetrics Where _
                                   (t.Descr.Trim.ToUpper = txtDescr.Text.Trim.ToUpper) _
                                   AndAlso (t.IsDeleted = 0) AndAlso (m_bInsertMode OrElse t.ID <> m_SelectedID) Select t).FirstOrDefault

            ' On a clash, Cancel resets insert mode and restores the selected row's text, and then
            ' the lines after this If still leave edit mode.
            If (res IsNot Nothing) Then 'is it already there?
                MsgBox(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Metric Already Exists in Database"))
                btnCancel_Click(Me, Nothing)
            ElseIf m_bInsertMode Then
                ' Each operation opens its own data context instead of reusing the one from the
                ' duplicate query.
                Dim dcAdd As New BrabeLioDataContext(g_strConnectionString)
                Dim newItem As New tMetric
                newItem.Descr = txtDescr.Text
                newItem.IsDirty = True
                dcAdd.tMetrics.InsertOnSubmit(newItem)
                dcAdd.SubmitChanges()
                ' Rebinding the grid raises SelectionChanged, which refills txtDescr and
                ' m_SelectedID from whichever row is selected after the reload.
                InitTable()
            ElseIf grdMetric.SelectedRows.Count > 0 Then
                Dim r As DataGridViewRow = grdMetric.SelectedRows(0)
                If Not r Is Nothing Then
                    Try
                        ' The ID is read again from the grid row; it matches m_SelectedID because
                        ' the grid is disabled during editing.
                        Dim selectedID As Decimal = g_GetFieldDecimal(r.Cells("ID").Value)
                        Dim dcEdit As New BrabeLioDataContext(g_strConnectionString)
                        Dim item As tMetric = (From t In dcEdit.tMetrics Where t.ID = selectedID Select t).FirstOrDefault
                        If item IsNot Nothing Then
                            item.Descr = txtDescr.Text
                            item.IsDirty = True
                            dcEdit.SubmitChanges()
                            InitTable()
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        EnableControlsForEditMode(False)
        m_bInsertMode = False
    End Sub

    Private Sub txtDescr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged
        If Not m_bInitControls Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If grdMetric.SelectedRows.Count > 0 Then
                Dim r As DataGridViewRow = grdMetric.SelectedRows(0)
                If Not r Is Nothing Then
                    Try
                        ' The usage check runs before the confirmation prompt, so a unit that is
                        ' in use is refused without asking.
                        If IsItemUsed(g_GetFieldDecimal(r.Cells("ID").Value)) Then
                            MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "This item is been useds."), "Error")
                        ElseIf MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Are you sure you want to delete the selected Metric?"), "Delete", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                            Dim selectedID As Decimal = g_GetFieldDecimal(r.Cells("ID").Value)
                            Dim dc As New BrabeLioDataContext(g_strConnectionString)
                            Dim item As tMetric = (From t In dc.tMetrics Where t.ID = selectedID Select t).FirstOrDefault
                            If item IsNot Nothing Then
                                ' This is a soft delete. The row stays in the table but drops out
                                ' of InitTable's query and out of Save's duplicate check, so its
                                ' name can be used again.
                                item.IsDeleted = True
                                dc.SubmitChanges()
                                InitTable()
                            End If
                        End If
                    Catch ex As Exception
                        g_ErrorMessage("deleting Metric", ex.Message, "Attention", False)
                    End Try
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


        EnableControlsForEditMode(False)
        m_bInsertMode = False
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Clearing Text below fires TextChanged while m_bInitControls is False, which calls edit
        ' mode again with no further effect.
        EnableControlsForEditMode(True)
        txtDescr.Enabled = True
        m_bInsertMode = True
        txtDescr.Text = ""
        txtDescr.Focus()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bInsertMode = False
        grdMetric_SelectionChanged(Me, Nothing)
        EnableControlsForEditMode(False)
    End Sub

    Private Sub btnTranslate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTranslate.Click
        Try
            ' m_SelectedID stays 0 until a row has been selected, so the translation dialog opens
            ' only for an existing unit. The dialog is given the translation table and the column
            ' that links it to this unit.
            If (m_SelectedID > 0) Then
                Dim frm As New frmWebLang(m_SelectedID)
                frm._DefaultDescr = txtDescr.Text
                frm._LinkField = "MetricID"
                frm._TableName = "tMetricWebLang"
                frm.ShowDialog()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub InitTable()

        Dim strSQL As String = ""
        ' The grid is detached before the old dataset is disposed, so it no longer points at the
        ' disposed table.
        grdMetric.DataSource = Nothing
        If Not m_Data Is Nothing Then m_Data.Dispose()
        m_Data = New clsData

        strSQL = " SELECT tMetric.ID, tMetric.Descr   " & _
        "        FROM   tMetric  " & _
        " WHERE  tMetric.isdeleted = 0 " & _
        "ORDER BY tMetric.Descr"

        m_Data._AddTable(strSQL, "tMetric", "ID")
        ' PrepareDataset must run before the binding below, because that binding reads from the
        ' manager it creates.
        PrepareDataset(m_Data._DataSet)
        grdMetric.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        m_clsDataManager.SetGridVisuals(grdMetric)
    End Sub
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        ' The function returns False unless a manager was created and its columns were registered.
        PrepareDataset = False
        Dim strTableName As String = "tMetric"

        Try
            If Not m_clsDataManager Is Nothing Then
                ' The previous manager is disposed before a new one is made on each reload.
                m_clsDataManager.Dispose()
            End If

            m_clsDataManager = clsManageData.GetNewManager(strTableName)
            If Not m_clsDataManager Is Nothing Then
                m_clsDataManager.p_DataSet = ds

                m_clsDataManager.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                ' The Descr header uses localized string 4, with "Metric" as the fallback.
                m_clsDataManager.AddColumn("Descr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Metric"), True, 150, "", 0, DataGridViewContentAlignment.MiddleLeft)

                'set gray line
                grdMetric.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
                PrepareDataset = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try

    End Function

    ''' <summary>
    ''' Edit mode also disables the grid, so a selection change cannot overwrite the text being
    ''' edited or m_SelectedID.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit
        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit
        grdMetric.Enabled = Not bGoToEdit
        btnTranslate.Enabled = Not bGoToEdit
    End Sub
    Private Function IsItemUsed(ByVal theID As Decimal) As Boolean
        ' The result starts as True, so if the query throws, the unit counts as in use and Delete
        ' refuses it.
        IsItemUsed = True

        Dim ds As New clsData

        Try
            Dim strSQL As String = ""
            ' The four SELECTs are joined with UNION ALL into one result. For example, a single
            ' tTopping row whose MetricID is 5 makes unit 5 count as used.
            strSQL = "  SELECT tFood.ID" & _
"  FROM   tFood  " & _
" WHERE  tFood.MetricID = " & theID.ToString & _
" UNION ALL   " & _
" SELECT tFoodLine.ID" & _
"  FROM   tFoodLine  " & _
" WHERE  tFoodLine.MetricID = " & theID.ToString & _
" UNION ALL   " & _
" SELECT tMaterialMetric.ID" & _
"  FROM   tMaterialMetric  " & _
" WHERE  tMaterialMetric.MetricID = " & theID.ToString & _
" UNION ALL   " & _
" SELECT tTopping.ID" & _
"  FROM   tTopping  " & _
" WHERE  tTopping.MetricID = " & theID.ToString & _
"    "

            ds._AddTable(strSQL, "tFood", "ID")
            ' The unit counts as used if any row comes back from any of the four tables.
            IsItemUsed = ((ds._DataSet.Tables.Count > 0) AndAlso (ds._DataSet.Tables(0).Rows.Count > 0))

        Catch ex As Exception
        Finally
            ' The temporary clsData is disposed whether or not the query succeeded.
            ds.Dispose()
        End Try
    End Function

End Class
