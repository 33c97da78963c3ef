' Maintains tax tables and their tax-type details. A master grid lists the tax tables that are not
' deleted, and selecting one fills two text boxes and loads its details into a second grid.
' Adding, editing and deleting details only change the in-memory detail DataSet; nothing reaches
' the database until Save, which writes the header and reconciles the details in one data context.
' Typing in the text boxes switches the form into edit mode through EnableControlsForEditMode,
' except while m_bInitControls is set by code that fills the boxes itself. m_bInsertMode decides
' whether Save creates a new tax table or updates the selected one. Option Compare Text makes the
' VB string comparisons in this file case-insensitive.
Option Compare Text
Public Class frmTaxTable
    Public m_Data As New clsData
    ''' <summary>
    ''' Key of the tax table shown in the text boxes. It is 0 when nothing is selected or a new
    ''' table is being entered, and it drives both the detail query and the duplicate check in Save.
    ''' </summary>
    Private m_SelectedID As Decimal = 0
    Private m_clsDataManager As clsManageData = Nothing

    ''' <summary>
    ''' True while code writes the text boxes, so their TextChanged handler does not treat the write
    ''' as a user edit. It starts True so that loading the form does not enter edit mode.
    ''' </summary>
    Private m_bInitControls As Boolean = True
    Private m_bInsertMode As Boolean = False
    ''' <summary>
    ''' Set to True when no food references the selected tax table (FoodCnt is 0), and also when
    ''' nothing is selected.
    ''' </summary>
    Private m_bSelectedTaxTableRow_Editable As Boolean = False
    Private m_LanguageFormID As Decimal = 0

    ''' <summary>
    ''' Local copy of the selected tax table's details. Add, Edit and Delete detail work on it, and
    ''' Save reconciles it with the database.
    ''' </summary>
    Public m_DataDetail As New clsData
    Private m_clsDataDetailManager As clsManageData = Nothing
    ''' <summary>
    ''' Next temporary ID for a detail added in the form. It counts down from -1 so new rows never
    ''' look like stored rows, which Save treats as positive. Two additions give -1 and then -2, and
    ''' the counter is not reset when the detail table reloads.
    ''' </summary>
    Private m_decLastNewID As Decimal = -1
    ''' <summary>
    ''' Sets the language, keeps editing disabled until a row is selected, then loads the grid.
    ''' m_bInitControls is cleared only after InitTable, so filling the grid does not switch the
    ''' form into edit mode.
    ''' </summary>
    Private Sub frmTaxTable_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        txtDescr.Enabled = False
        txtsRegisterMachineVATNo.Enabled = False

        btnSave.Enabled = False
        btnCancel.Enabled = False

        btnAddDetail.Enabled = False
        btnEditDetail.Enabled = False

        btnDeleteDetail.Enabled = False
        InitTable()
        m_bInitControls = False
        FixPosition()
        g_SetIcon(Me)

    End Sub
    ''' <summary>
    ''' Copies the selected row into the text boxes and reloads its details. Cancel also calls this
    ''' with no event args, to discard edits by re-reading the row.
    ''' </summary>
    Private Sub grdTaxTable_SelectionChanged(sender As Object, e As EventArgs) Handles grdTaxTable.SelectionChanged
        txtDescr.Enabled = True
        txtsRegisterMachineVATNo.Enabled = True
        btnDelete.Enabled = True

        btnAddDetail.Enabled = True
        btnEditDetail.Enabled = True

        btnDeleteDetail.Enabled = True
        m_SelectedID = 0
        If grdTaxTable.SelectedRows.Count > 0 Then
            Dim theRow As DataGridViewRow = grdTaxTable.SelectedRows(0)
            If theRow IsNot Nothing Then
                Try
                    m_bInitControls = True

                    txtDescr.Text = g_GetFieldText(theRow.Cells("Descr").Value, "")
                    txtsRegisterMachineVATNo.Text = g_GetFieldText(theRow.Cells("sRegisterMachineVATNo").Value, "")
                    m_SelectedID = g_GetFieldDecimal(theRow.Cells("ID").Value)
                    ' The row counts as editable only when no food uses this tax table.
                    m_bSelectedTaxTableRow_Editable = (g_GetFieldInteger(theRow.Cells("FoodCnt").Value) = 0)

                    InitDetailTable()
                    m_bInitControls = False
                Catch ex As Exception
                    m_bInitControls = False
                    g_ErrorMessage("loading TaxTable row", ex.Message, "Attention", False)
                End Try


            End If
        Else
            ' With no selection the fields are cleared, and since m_SelectedID is 0 the detail
            ' query loads the rows keyed to 0.
            m_bInitControls = True
            txtDescr.Enabled = True
            txtsRegisterMachineVATNo.Enabled = True

            txtDescr.Text = ""
            txtsRegisterMachineVATNo.Text = ""
            m_bSelectedTaxTableRow_Editable = True


            InitDetailTable()
            m_bInitControls = False
        End If

    End Sub
    Private Sub grdTaxTable_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles grdTaxTable.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdTaxTable.Rows(i).Height = 40
        Next
    End Sub

    Private Sub grdTaxTableDetail_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles grdTaxTableDetail.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdTaxTableDetail.Rows(i).Height = 40
        Next

    End Sub
    ''' <summary>
    ''' Rejects a description that matches another live tax table, then inserts or updates depending
    ''' on m_bInsertMode. Either way the form leaves edit mode afterwards, even after an error
    ''' message.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)

            ' The duplicate test ignores case and surrounding spaces and excludes the current row,
            ' so saving a table under its own name passes. In insert mode m_SelectedID is 0, so
            ' every live table counts.
            Dim existing = (From t In db.tTaxTables
                            Where
                            t.Descr.Trim.ToUpper = txtDescr.Text.Trim.ToUpper AndAlso
                            t.IsDeleted = 0 AndAlso
                            t.ID <> m_SelectedID
                            Select t).FirstOrDefault

            If Not existing Is Nothing Then
                MsgBox(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Tax Table Already Exists in Database"))
                ' A duplicate discards the edits by reloading the selected row instead of leaving
                ' them for correction.
                btnCancel_Click(Me, Nothing)
            ElseIf m_bInsertMode Then
                Dim dbInsert As New BrabeLioDataContext(g_strConnectionString)

                Dim entity As New tTaxTable
                entity.Descr = txtDescr.Text
                entity.sRegisterMachineVATNo = txtsRegisterMachineVATNo.Text
                entity.IsDirty = True
                dbInsert.tTaxTables.InsertOnSubmit(entity)
                ' The header is submitted first so that entity.ID holds its database key before
                ' the detail rows below reference it.
                dbInsert.SubmitChanges()


                ' Rows marked Deleted are skipped. The temporary negative IDs are not copied; each
                ' detail becomes a new database row.
                For Each drDetail As DataRow In m_DataDetail._DataSet.Tables(0).Rows
                    If drDetail.RowState <> DataRowState.Deleted Then
                        Dim detailEntity As New tTaxTableDetail
                        detailEntity.TaxTableID = entity.ID
                        detailEntity.TaxTypeID = g_GetFieldDecimal(drDetail("TaxTypeID"))

                        dbInsert.tTaxTableDetails.InsertOnSubmit(detailEntity)
                    End If
                Next
                dbInsert.SubmitChanges()
                InitTable()

            Else
                ' Update path: the key is read from the grid row again, not from m_SelectedID.
                If grdTaxTable.SelectedRows.Count > 0 Then
                    Dim theRow As DataGridViewRow = grdTaxTable.SelectedRows(0)
                    If theRow IsNot Nothing Then
                        Try
                            Dim theID As Decimal = g_GetFieldDecimal(theRow.Cells("ID").Value)
                            Dim dbEdit As New BrabeLioDataContext(g_strConnectionString)

                            Dim detailEntity As tTaxTableDetail = Nothing

                            Dim entity = (From t In dbEdit.tTaxTables
                                          Where t.ID = theID
                                          Select t).FirstOrDefault

                            If Not entity Is Nothing Then
                                entity.Descr = txtDescr.Text
                                entity.sRegisterMachineVATNo = txtsRegisterMachineVATNo.Text
                                entity.IsDirty = True

                                ' Step one: any stored detail of this tax table whose ID is no
                                ' longer found in the local detail table is deleted. Rows that
                                ' were dropped by AcceptChanges after a Delete end up here.
                                Dim lstDetailsToBeDeleted = From t In dbEdit.tTaxTableDetails
                                                 Where
                                                   t.TaxTableID = CType(theID, Decimal?)
                                                 Select t
                                If Not lstDetailsToBeDeleted Is Nothing Then
                                    For Each t In lstDetailsToBeDeleted
                                        Dim dr As DataRow = g_GetRow(m_DataDetail._DataSet, CType(g_GetFieldDecimal(t.ID), Double), "ID")
                                        If dr Is Nothing Then
                                            dbEdit.tTaxTableDetails.DeleteOnSubmit(t)
                                        End If
                                    Next
                                End If
                                ' Step two: each remaining local row updates its stored detail
                                ' when its ID is positive and still exists; otherwise a new detail
                                ' is inserted. For example, a row with ID -2 always inserts, and a
                                ' row with ID 15 whose stored row has vanished is inserted as new.
                                For Each drDetail As DataRow In m_DataDetail._DataSet.Tables(0).Rows
                                    If drDetail.RowState = DataRowState.Deleted Then
                                        ' respect the row status
                                    Else
                                        Dim theDetailID As Decimal = g_GetFieldDecimal(drDetail("ID"))


                                        If theDetailID > 0 Then
                                            detailEntity = (From t In dbEdit.tTaxTableDetails
                                                     Where t.ID = theDetailID
                                                     Select t).FirstOrDefault
                                            If detailEntity Is Nothing Then
                                                detailEntity = New tTaxTableDetail
                                                detailEntity.TaxTableID = entity.ID
                                                dbEdit.tTaxTableDetails.InsertOnSubmit(detailEntity)
                                            End If
                                        Else
                                            detailEntity = New tTaxTableDetail
                                            detailEntity.TaxTableID = entity.ID
                                            dbEdit.tTaxTableDetails.InsertOnSubmit(detailEntity)
                                        End If
                                        If Not detailEntity Is Nothing Then
                                            detailEntity.TaxTypeID = g_GetFieldDecimal(drDetail("TaxTypeID"))
                                        End If
                                    End If
                                Next

                                ' All deletions, updates and inserts are written by this single
                                ' SubmitChanges on dbEdit.
                                dbEdit.SubmitChanges()

                                InitTable()


                            End If

                        Catch ex As Exception
                            g_ErrorMessage("updating TaxTable table", ex.Message, "Attention", False)
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        EnableControlsForEditMode(False)
        m_bInsertMode = False
    End Sub


    ''' <summary>
    ''' Handles both text boxes. Any user edit enters edit mode, which locks the master grid until
    ''' Save or Cancel.
    ''' </summary>
    Private Sub txtDescr_TextChanged(sender As Object, e As EventArgs) Handles txtDescr.TextChanged, txtsRegisterMachineVATNo.TextChanged
        If Not m_bInitControls Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    ''' <summary>
    ''' Refuses when any food references the tax table. Otherwise it sets IsDeleted instead of
    ''' removing the row, and the isdeleted = 0 filter in InitTable then hides it.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Try
            If grdTaxTable.SelectedRows.Count > 0 Then
                Dim theRow As DataGridViewRow = grdTaxTable.SelectedRows(0)
                If theRow IsNot Nothing Then
                    Try
                        ' IsItemUsed also returns True when its query fails, so an error blocks
                        ' the delete.
                        If IsItemUsed(g_GetFieldDecimal(theRow.Cells("ID").Value)) Then
                            MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "This item is been used by one or more foods."), "Error")

                        Else
                            If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Are you sure you want to delete the selected Tax Table"), "Delete", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                                Dim theID As Decimal = g_GetFieldDecimal(theRow.Cells("ID").Value)

                                Dim dbDelete As New BrabeLioDataContext(g_strConnectionString)

                                Dim entity = (From t In dbDelete.tTaxTables
                                             Where t.ID = theID
                                             Select t).FirstOrDefault

                                If Not entity Is Nothing Then
                                    entity.IsDeleted = True
                                    entity.IsDirty = True
                                    dbDelete.SubmitChanges()

                                    InitTable()
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        g_ErrorMessage("deleting TaxTable", ex.Message, "Attention", False)
                    End Try
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        EnableControlsForEditMode(False)
        m_bInsertMode = False
    End Sub
    ''' <summary>
    ''' Enters insert mode with blank fields and a fresh detail set. m_SelectedID is set to 0 before
    ''' InitDetailTable, so the detail query loads the rows keyed to 0.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        EnableControlsForEditMode(True)

        m_bInitControls = True

        txtDescr.Enabled = True
        txtsRegisterMachineVATNo.Enabled = True
        m_bInsertMode = True
        txtDescr.Text = ""
        txtsRegisterMachineVATNo.Text = ""
        txtDescr.Focus()
        m_SelectedID = 0
        InitDetailTable()
        m_bInitControls = False
    End Sub


    ''' <summary>
    ''' Appends the detail chosen in frmTaxTableDetail to the local table only; Save writes it to
    ''' the database.
    ''' </summary>
    Private Sub btnAddDetail_Click(sender As Object, e As EventArgs) Handles btnAddDetail.Click
        Try
            Dim theForm As New frmTaxTableDetail
            theForm._TaxTypeID = Nothing
            theForm.ShowDialog()

            If theForm._OK Then
                Dim dr As DataRow = m_DataDetail._DataSet.Tables(0).NewRow
                dr("ID") = m_decLastNewID
                m_decLastNewID -= 1
                dr("Descr") = theForm._Descr
                dr("TaxTypeID") = theForm._TaxTypeID


                m_DataDetail._DataSet.Tables(0).Rows.Add(dr)
                ' AcceptChanges on the whole DataSet turns the new row Unchanged. It also removes
                ' rows that an earlier Delete marked Deleted, so they leave the table instead of
                ' staying flagged.
                m_DataDetail._DataSet.AcceptChanges()

                EnableControlsForEditMode(True)
            End If
        Catch ex As Exception
            g_ErrorMessage("adding tax table detail", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the tax type of the selected detail in the local table. Choosing the same tax type
    ''' changes nothing and does not enter edit mode.
    ''' </summary>
    Private Sub btnEditDetail_Click(sender As Object, e As EventArgs) Handles btnEditDetail.Click
        Try
            If grdTaxTableDetail.SelectedRows.Count > 0 Then
                Dim theRow As DataGridViewRow = grdTaxTableDetail.SelectedRows(0)
                If theRow IsNot Nothing Then

                    Dim theForm As New frmTaxTableDetail
                    theForm._Descr = g_GetFieldText(theRow.Cells("Descr").Value, "")
                    theForm._TaxTypeID = g_GetFieldDecimal(theRow.Cells("TaxTypeID").Value)
                    theForm.ShowDialog()

                    If theForm._OK Then
                        ' The data row is looked up by ID in the DataSet because the grid row and
                        ' the data row are separate objects.
                        Dim dr As DataRow = g_GetRow(m_DataDetail._DataSet, CType(g_GetFieldDecimal(theRow.Cells("ID").Value), Double), "ID")

                        If Not dr Is Nothing AndAlso g_GetFieldDecimal(dr("TaxTypeID")) <> theForm._TaxTypeID Then
                            dr("Descr") = theForm._Descr
                            dr("TaxTypeID") = theForm._TaxTypeID

                            m_DataDetail._DataSet.AcceptChanges()

                            EnableControlsForEditMode(True)
                        End If

                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("adding tax table detail", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnDeleteDetail_Click(sender As Object, e As EventArgs) Handles btnDeleteDetail.Click
        Try
            If grdTaxTableDetail.SelectedRows.Count > 0 Then
                Dim theRow As DataGridViewRow = grdTaxTableDetail.SelectedRows(0)
                If theRow IsNot Nothing Then

                    If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Are you sure you want to delete the selected detail?"), "Delete", MessageBoxButtons.YesNo) = DialogResult.Yes Then

                        Dim detailID As Decimal = g_GetFieldDecimal(theRow.Cells("ID").Value)
                        Dim dr As DataRow = g_GetRow(m_DataDetail._DataSet, CType(g_GetFieldDecimal(theRow.Cells("ID").Value), Double), "ID")
                        ' This only marks the row Deleted, and Save skips it. The next
                        ' AcceptChanges removes it, after which step one of Save deletes the
                        ' stored detail.
                        dr.Delete()


                        EnableControlsForEditMode(True)
                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("adding tax table detail", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Discards pending edits by re-reading the selected row, then leaves insert and edit mode.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        grdTaxTable_SelectionChanged(Me, Nothing)
        m_bInsertMode = False
        EnableControlsForEditMode(False)

    End Sub


    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Reloads the live tax tables, each with the number of foods that reference it (FoodCnt, 0
    ''' when none), ordered by description. It binds them to the master grid through a fresh
    ''' manager. The grid is unbound first so it never shows the data being disposed.
    ''' </summary>
    Private Sub InitTable()
        Dim strSQL As String = ""
        grdTaxTable.DataSource = Nothing
        If Not m_Data Is Nothing Then
            m_Data.Dispose()
        End If


        m_Data = New clsData

        strSQL =
            " SELECT tTaxTable.ID, tTaxTable.Descr, ISNULL( tFood.FoodCnt, 0 ) FoodCnt, tTaxTable.sRegisterMachineVATNo" &
            "           FROM tTaxTable  " &
            "    LEFT JOIN ( SELECT COUNT(*) FoodCnt, tFood.TaxTableID FROM tFood GROUP BY tFood.TaxTableID ) tFood ON tTaxTable.ID = tFood.TaxTableID    " &
            "           WHERE  tTaxTable.isdeleted = 0 " &
            " ORDER BY tTaxTable.Descr"

        m_Data._AddTable(strSQL, "tTaxTable", "ID")

        PrepareDataset(m_Data._DataSet)

        ' Binds through the manager's DataSet, which PrepareDataset set to the DataSet of m_Data.
        grdTaxTable.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        m_clsDataManager.SetGridVisuals(grdTaxTable)

    End Sub

    ''' <summary>
    ''' Disposes the previous manager, creates one for tTaxTable over ds and registers its four
    ''' columns with localized headers. Returns False when no manager is created or when
    ''' registration throws.
    ''' </summary>
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        PrepareDataset = False
        Dim strTableName As String = "tTaxTable"
        Try
            If Not m_clsDataManager Is Nothing Then
                m_clsDataManager.Dispose()
            End If
            m_clsDataManager = clsManageData.GetNewManager(strTableName)
            If Not m_clsDataManager Is Nothing Then
                m_clsDataManager.p_DataSet = ds
                m_clsDataManager.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("Descr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "TaxTable Description"), True, 200, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("FoodCnt", enumDataType.IntegerType, "FoodCnt", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sRegisterMachineVATNo", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "Reg. VAT No"), True, 80, "", 1, DataGridViewContentAlignment.MiddleLeft)
                grdTaxTable.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
                PrepareDataset = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
    End Function
    ''' <summary>
    ''' Loads the details of m_SelectedID joined to their tax-type descriptions; the LEFT JOIN keeps
    ''' a detail whose tax type is missing. It runs on each selection change and on Add, so the
    ''' local detail table and any unsaved changes in it are replaced each time.
    ''' </summary>
    Private Sub InitDetailTable()
        Dim strSQL As String = ""
        grdTaxTableDetail.DataSource = Nothing
        If Not m_DataDetail Is Nothing Then
            m_DataDetail.Dispose()
        End If


        m_DataDetail = New clsData

        strSQL =
            " SELECT tTaxTableDetail.ID, tTaxTableDetail.TaxTypeID, tTaxType.Descr" &
            "           FROM   tTaxTableDetail  " &
            "   LEFT JOIN tTaxType on tTaxType.ID =  tTaxTableDetail.TaxTypeID  " &
            " WHERE  tTaxTableDetail.TaxTableID = " & m_SelectedID.ToString &
            " ORDER BY tTaxType.Descr"

        m_DataDetail._AddTable(strSQL, "tTaxTableDetail", "ID")

        PrepareDatasetDetail(m_DataDetail._DataSet)

        ' Binds through the detail manager's DataSet, which PrepareDatasetDetail set to the
        ' DataSet of m_DataDetail.
        grdTaxTableDetail.DataSource = m_clsDataDetailManager.p_DataSet.Tables(0)
        m_clsDataDetailManager.SetGridVisuals(grdTaxTableDetail)

    End Sub

    ''' <summary>
    ''' Same pattern as PrepareDataset, applied to the detail manager and its three columns.
    ''' </summary>
    Private Function PrepareDatasetDetail(ByVal ds As DataSet) As Boolean
        PrepareDatasetDetail = False
        Dim strTableName As String = "tTaxTableDetail"
        Try
            If Not m_clsDataDetailManager Is Nothing Then
                m_clsDataDetailManager.Dispose()
            End If
            m_clsDataDetailManager = clsManageData.GetNewManager(strTableName)
            If Not m_clsDataDetailManager Is Nothing Then
                m_clsDataDetailManager.p_DataSet = ds
                m_clsDataDetailManager.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataDetailManager.AddColumn("TaxTypeID", enumDataType.DecimalType, "TaxTypeID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataDetailManager.AddColumn("Descr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Detail"), True, 180, "", 0, DataGridViewContentAlignment.MiddleLeft)

                grdTaxTableDetail.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
                PrepareDatasetDetail = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
    End Function
    ''' <summary>
    ''' The fields and detail buttons follow whether a row is selected or insert mode is on.
    ''' bGoToEdit swaps Save and Cancel against Add, Delete and Close, and disables the master grid
    ''' so the selection cannot change while edits are pending.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        txtDescr.Enabled = grdTaxTable.SelectedRows.Count > 0 OrElse m_bInsertMode
        txtsRegisterMachineVATNo.Enabled = txtDescr.Enabled
        btnAddDetail.Enabled = txtDescr.Enabled
        btnEditDetail.Enabled = txtDescr.Enabled
        btnDeleteDetail.Enabled = txtDescr.Enabled

        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit

        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit

        grdTaxTable.Enabled = Not bGoToEdit

    End Sub

    ''' <summary>
    ''' Starts as True and becomes False only when the query succeeds and returns no rows.
    ''' Exceptions are swallowed, so any failure reports the item as used.
    ''' </summary>
    Private Function IsItemUsed(ByVal theID As Decimal) As Boolean
        IsItemUsed = True
        Dim theData As New clsData
        Try
            Dim strSQL As String = ""

            strSQL = "  SELECT tFood.ID" &
                     "  FROM   tFood " &
                     "  WHERE  tFood.TaxTableID = " & theID.ToString & " "

            theData._AddTable(strSQL, "tFood", "ID")

            IsItemUsed = theData._DataSet.Tables.Count > 0 AndAlso theData._DataSet.Tables(0).Rows.Count > 0
        Catch ex As Exception

        Finally
            theData.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Centers the form in the working area of the primary screen. For a 1920 by 1040 area at 0,0
    ''' and an 800 by 600 form, Left = 960 - 400 = 560 and Top = 520 - 300 = 220.
    ''' </summary>
    Private Sub FixPosition()
        Dim screenWidth As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width
        Dim screenHeight As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height

        StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Left = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Left + (screenWidth / 2 - Me.Width / 2)
        Me.Top = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Top + (screenHeight / 2 - Me.Height / 2)
    End Sub


End Class
