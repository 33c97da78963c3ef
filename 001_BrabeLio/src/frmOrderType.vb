' Maintains order types, each with a list of customer fields that the type forces or asks for,
' through a master grid, a detail grid and editing controls. Selecting an order type fills the
' controls and reloads its fields from the database into m_DataDetail. Detail adds, edits and
' deletes change only that in-memory copy, and btnSave writes the order type and its fields in one
' LINQ to SQL context. m_bInitControls keeps programmatic filling from starting edit mode.
' EnableControlsForEditMode switches between browsing and editing.
Option Compare Text
Imports XTools
Public Class frmOrderType
    ''' <summary>
    ''' Holds the order type rows bound to grdOrderType; InitTable disposes it and replaces it on
    ''' each reload.
    ''' </summary>
    Public m_Data As New clsData
    ''' <summary>
    ''' ID of the order type shown in the editors, or 0 when none is selected or a new one is being
    ''' added; the duplicate-name check and the detail query both read it.
    ''' </summary>
    Private m_SelectedID As Decimal = 0
    Private m_clsDataManager As clsManageData = Nothing
    ''' <summary>
    ''' True while code fills the controls, so their change handlers do not switch to edit mode; it
    ''' starts True so events raised during Load are ignored too.
    ''' </summary>
    Private m_bInitControls As Boolean = True
    ''' <summary>
    ''' Set only by btnAdd and cleared after every save, delete or cancel; it decides whether
    ''' btnSave inserts or updates.
    ''' </summary>
    Private m_bInsertMode As Boolean = False
    Private m_LanguageFormID As Decimal = 0

    ''' <summary>
    ''' Working copy of the selected order type's force fields; detail buttons change only this
    ''' table, and btnSave compares it with the database.
    ''' </summary>
    Public m_DataDetail As New clsData
    Private m_clsDataDetailManager As clsManageData = Nothing
    ''' <summary>
    ''' Source of temporary IDs for detail rows not yet stored; it counts down (-1, -2, ...) so
    ''' these IDs never collide with positive database IDs.
    ''' </summary>
    Private m_decLastNewID As Decimal = -1

    Private Sub frmOrderType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The language ID must be read before FillCombo and InitTable, because both look up
        ' translated strings with it.
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        FillCombo()

        ' Editors and detail buttons stay disabled until a row is selected or Add is pressed.
        txtDescr.Enabled = False
        cmbiOrderDestination.Enabled = False
        chkbPreselectGeneralCustomer.Enabled = False
        btnSave.Enabled = False
        btnCancel.Enabled = False

        btnAddDetail.Enabled = False
        btnEditDetail.Enabled = False
        btnDeleteDetail.Enabled = False

        InitTable()
        ' Cleared only after InitTable, so the selection events raised by binding the grid do not
        ' count as user edits.
        m_bInitControls = False
        FixPosition()
        g_SetIcon(Me)
    End Sub

    ''' <summary>
    ''' Copies the selected grid row into the editors and reloads its force fields; btnCancel also
    ''' calls it to throw away unsaved edits.
    ''' </summary>
    Private Sub grdOrderType_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdOrderType.SelectionChanged
        txtDescr.Enabled = True
        cmbiOrderDestination.Enabled = True
        chkbPreselectGeneralCustomer.Enabled = True
        btnDelete.Enabled = True
        btnAddDetail.Enabled = True
        btnEditDetail.Enabled = True
        btnDeleteDetail.Enabled = True

        ' Reset first, so if reading the row fails the detail query below runs for ID 0 instead of
        ' the previous order type.
        m_SelectedID = 0

        If grdOrderType.SelectedRows.Count > 0 Then
            Dim oRow As DataGridViewRow = grdOrderType.SelectedRows(0)
            If Not oRow Is Nothing Then
                Try
                    m_bInitControls = True
                    txtDescr.Text = g_GetFieldText(oRow.Cells("Descr").Value, "")
                    ' The combo index is the stored iOrderDestination value, so FillCombo's item
                    ' order must match the stored codes (0, 1, 2).
                    cmbiOrderDestination.SelectedIndex = g_GetFieldInteger(oRow.Cells("iOrderDestination").Value)
                    chkbPreselectGeneralCustomer.Checked = g_GetFieldBoolean(oRow.Cells("bPreselectGeneralCustomer").Value)
                    ' Setting Checked to the value it already has raises no CheckedChanged, so the
                    ' handler is called directly to keep the Yes/No caption in step.
                    chkchkbPreselectGeneralCustomer_CheckedChanged(Me, Nothing)
                    m_SelectedID = g_GetFieldDecimal(oRow.Cells("ID").Value)

                    ' Runs after m_SelectedID is set, because the detail query filters on it.
                    InitDetailTable()

                    m_bInitControls = False
                Catch ex As Exception

                End Try
            End If

            ' The web delivery and web pickup order types cannot have their destination changed or
            ' be deleted.
            Dim bItemLocked = (m_SelectedID > 0 AndAlso (m_SelectedID = g_OrderTypeID_WebDelivery OrElse m_SelectedID = g_OrderTypeID_WebPickup))
            cmbiOrderDestination.Enabled = Not bItemLocked
            ' The checkbox can change only while the type has no force fields, and Add Field is
            ' blocked while it is checked, so a type never has both.
            chkbPreselectGeneralCustomer.Enabled = grdOrderTypeForceField.RowCount = 0
            btnAddDetail.Enabled = Not chkbPreselectGeneralCustomer.Checked
            btnDelete.Enabled = Not bItemLocked
        Else
            ' With no selected row the editors are cleared and the detail grid is reloaded for ID
            ' 0.
            m_bInitControls = True
            txtDescr.Enabled = True
            txtDescr.Text = ""
            cmbiOrderDestination.Enabled = True
            chkbPreselectGeneralCustomer.Enabled = True
            btnAddDetail.Enabled = True
            btnEditDetail.Enabled = True
            btnDeleteDetail.Enabled = True
            InitDetailTable()
            m_bInitControls = False
        End If
    End Sub

    Private Sub grdOrderType_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdOrderType.RowsAdded
        ' A fixed row height of 40 pixels makes rows easier to pick on touch screens.
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdOrderType.Rows(i).Height = 40
        Next
    End Sub
    ''' <summary>
    ''' Handles the force-field grid and gives its rows the same 40-pixel height as the order type
    ''' grid.
    ''' </summary>
    Private Sub grdOrderTypeDetail_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdOrderTypeForceField.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdOrderTypeForceField.Rows(i).Height = 40
        Next
    End Sub

    Private Sub txtDescr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged
        ' Only user typing enters edit mode; text set by code while m_bInitControls is True is
        ' ignored.
        If Not m_bInitControls Then
            EnableControlsForEditMode(True)
        End If
    End Sub
    Private Sub cmbiOrderDestination_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbiOrderDestination.SelectedIndexChanged
        If Not m_bInitControls Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub chkchkbPreselectGeneralCustomer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkbPreselectGeneralCustomer.CheckedChanged
        ' The caption is updated on every change, but edit mode starts only for user clicks.
        If Not m_bInitControls Then
            EnableControlsForEditMode(True)
        End If
        If chkbPreselectGeneralCustomer.Checked Then
            chkbPreselectGeneralCustomer.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 16, "Yes")
        Else
            chkbPreselectGeneralCustomer.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "No")
        End If
    End Sub
    ''' <summary>
    ''' Rejects a duplicate name, then inserts or updates the order type and syncs its force fields.
    ''' It always leaves edit mode afterwards, even after an error.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try
            Dim KitchenDb As New BrabeLioDataContext(g_strConnectionString)

            ' The name check ignores case and surrounding spaces and skips soft-deleted rows and
            ' the record being edited. In insert mode m_SelectedID is 0, so every live order type
            ' is compared.
            Dim objOrderType = (From t In KitchenDb.tOrderTypes _
                                    Where (t.Descr.Trim.ToUpper = txtDescr.Text.Trim.ToUpper AndAlso t.IsDeleted = 0 AndAlso t.ID <> m_SelectedID) _
                                    Select t).FirstOrDefault
            If objOrderType IsNot Nothing Then
                MsgBox("Order Type Already Exists in Database")
                ' On a duplicate the editors are reloaded from the selected row, which also ends
                ' edit mode.
                btnCancel_Click(Me, Nothing)
                Exit Sub
            End If

            If m_bInsertMode Then
                Dim KitchenDb1 As New BrabeLioDataContext(g_strConnectionString)

                Dim objNewOrderType As New tOrderType
                objNewOrderType.Descr = txtDescr.Text
                objNewOrderType.iOrderDestination = cmbiOrderDestination.SelectedIndex
                objNewOrderType.bPreselectGeneralCustomer = chkbPreselectGeneralCustomer.Checked


                ' The order type is submitted before its fields, so that objNewOrderType.ID has
                ' the value assigned by this submit when each new field row copies it.
                KitchenDb1.tOrderTypes.InsertOnSubmit(objNewOrderType)
                KitchenDb1.SubmitChanges()

                If (m_DataDetail._DataSet.Tables(0).Rows.Count > 0) Then
                    Dim objRow As DataRow
                    ' Every row that is not deleted becomes a new stored field; the temporary
                    ' negative IDs are not copied.
                    For Each objRow In m_DataDetail._DataSet.Tables(0).Rows
                        If objRow.RowState = DataRowState.Deleted Then
                            Continue For
                        End If

                        Dim objNewForceField As New tOrderTypeForceField
                        objNewForceField.OrderTypeID = objNewOrderType.ID
                        objNewForceField.iCustomerField = g_GetFieldInteger(objRow("iCustomerField"))
                        objNewForceField.iFieldStatus = g_GetFieldInteger(objRow("iFieldStatus"))

                        KitchenDb1.tOrderTypeForceFields.InsertOnSubmit(objNewForceField)
                    Next
                End If

                KitchenDb1.SubmitChanges()

                InitTable()

            Else
                ' Update path: the record is found again by the ID in the selected grid row, not
                ' by m_SelectedID.
                If grdOrderType.SelectedRows.Count > 0 Then
                    Dim oRow As DataGridViewRow = grdOrderType.SelectedRows(0)
                    If Not oRow Is Nothing Then
                        Try
                            Dim decID = g_GetFieldDecimal(oRow.Cells("ID").Value)
                            Dim KitchenDb1 As New BrabeLioDataContext(g_strConnectionString)

                            Dim objEditOrderType = (From t In KitchenDb1.tOrderTypes _
                                                Where (t.ID = decID) _
                                                Select t).FirstOrDefault
                            If objEditOrderType IsNot Nothing Then
                                objEditOrderType.Descr = txtDescr.Text
                                objEditOrderType.iOrderDestination = cmbiOrderDestination.SelectedIndex
                                objEditOrderType.bPreselectGeneralCustomer = chkbPreselectGeneralCustomer.Checked

                                Dim objOrderTypeDetail = (From t In KitchenDb1.tOrderTypeForceFields _
                                                Where (t.OrderTypeID = decID) _
                                                Select t)
                                If objOrderTypeDetail IsNot Nothing Then

                                    ' A stored field whose ID no longer appears in m_DataDetail
                                    ' was removed by the user, so it is queued for deletion.
                                    For Each objStoredForceField In objOrderTypeDetail
                                        Dim oForceFieldRow As DataRow = g_GetRow(m_DataDetail._DataSet, CType(g_GetFieldDecimal(objStoredForceField.ID), Double), "ID")
                                        If oForceFieldRow Is Nothing Then
                                            KitchenDb1.tOrderTypeForceFields.DeleteOnSubmit(objStoredForceField)
                                        End If
                                    Next
                                End If

                                If (m_DataDetail._DataSet.Tables(0).Rows.Count > 0) Then
                                    Dim objRow As DataRow
                                    For Each objRow In m_DataDetail._DataSet.Tables(0).Rows
                                        If objRow.RowState = DataRowState.Deleted Then
                                            Continue For
                                        End If

                                        ' A positive ID points to a stored field that is updated
                                        ' in place. Zero or a temporary ID such as -2 means a
                                        ' field added in this session, so a new record is
                                        ' inserted.
                                        Dim decLinkID = g_GetFieldDecimal(objRow("ID"))
                                        Dim objForceField As tOrderTypeForceField
                                        If decLinkID > 0 Then

                                            objForceField = (From t In KitchenDb1.tOrderTypeForceFields _
                                                        Where (t.ID = decLinkID) _
                                                        Select t).FirstOrDefault

                                            ' If the stored field has vanished from the database
                                            ' meanwhile, it is inserted again rather than lost.
                                            If objForceField Is Nothing Then
                                                objForceField = New tOrderTypeForceField
                                                objForceField.OrderTypeID = objEditOrderType.ID
                                                KitchenDb1.tOrderTypeForceFields.InsertOnSubmit(objForceField)
                                            End If
                                        Else
                                            objForceField = New tOrderTypeForceField
                                            objForceField.OrderTypeID = objEditOrderType.ID
                                            KitchenDb1.tOrderTypeForceFields.InsertOnSubmit(objForceField)
                                        End If

                                        If Not objForceField Is Nothing Then
                                            objForceField.iCustomerField = g_GetFieldInteger(objRow("iCustomerField"))
                                            objForceField.iFieldStatus = g_GetFieldInteger(objRow("iFieldStatus"))
                                        End If
                                    Next
                                End If

                                ' One SubmitChanges applies the order type update and all field
                                ' deletes, inserts and updates together.
                                KitchenDb1.SubmitChanges()

                                InitTable()
                            End If
                        Catch ex As Exception
                            g_ErrorMessage("updating order type", ex.Message, "Attention", False)

                        End Try
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs after success and after a caught error, so the form always returns to browse mode.
        EnableControlsForEditMode(False)
        m_bInsertMode = False
    End Sub
    ''' <summary>
    ''' Soft-deletes the selected order type after checking that no order uses it and asking for
    ''' confirmation.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If grdOrderType.SelectedRows.Count > 0 Then
                Dim oRow As DataGridViewRow = grdOrderType.SelectedRows(0)
                If Not oRow Is Nothing Then
                    Try

                        If IsItemUsed(g_GetFieldDecimal(oRow.Cells("ID").Value)) Then
                            MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "This item is been used by one or more customer contacts."), "Error")
                            ' Exit Try skips the confirmation and delete, but the lines after the
                            ' outer Try still reset edit mode.
                            Exit Try
                        End If

                        If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Are you sure you want to delete the selected order type?"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                            Dim decID = g_GetFieldDecimal(oRow.Cells("ID").Value)
                            Dim KitchenDb As New BrabeLioDataContext(g_strConnectionString)
                            Dim objOrderType = (From t In KitchenDb.tOrderTypes _
                                                Where (t.ID = decID) _
                                                Select t).FirstOrDefault
                            If objOrderType IsNot Nothing Then
                                ' The row is only flagged; InitTable's query filters out flagged
                                ' rows, so the type vanishes from the grid but stays for orders
                                ' that reference it.
                                objOrderType.IsDeleted = True
                                KitchenDb.SubmitChanges()
                                InitTable()
                            End If
                        End If
                    Catch ex2 As Exception
                        g_ErrorMessage("deleting order type", ex2.Message, "Attention", False)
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
    ''' Edit mode is switched on before m_bInitControls is raised, so the resets below cannot
    ''' trigger it again.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        EnableControlsForEditMode(True)
        m_bInitControls = True

        txtDescr.Enabled = True
        cmbiOrderDestination.Enabled = True
        chkbPreselectGeneralCustomer.Enabled = True
        btnAddDetail.Enabled = True
        btnEditDetail.Enabled = True
        btnDeleteDetail.Enabled = True


        m_bInsertMode = True
        ' Index 0 is the first FillCombo entry, Delivery.
        cmbiOrderDestination.SelectedIndex = 0

        chkbPreselectGeneralCustomer.Checked = False
        ' Unchecking an unchecked box raises no event, so the handler is called directly to set
        ' the caption to No.
        chkchkbPreselectGeneralCustomer_CheckedChanged(Me, Nothing)
        txtDescr.Text = ""

        txtDescr.Focus()

        ' With the ID at 0 the detail grid is reloaded for OrderTypeID 0, leaving a new type's
        ' field list blank.
        m_SelectedID = 0
        InitDetailTable()

        m_bInitControls = False
    End Sub

    ''' <summary>
    ''' Shows the field dialog and appends its result to m_DataDetail, rejecting a customer field
    ''' already in the list.
    ''' </summary>
    Private Sub btnAddDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddDetail.Click
        Try
            Dim oFrm As New frmOrderTypeForceField()
            oFrm.ShowDialog()

            If oFrm._OK Then
                ' A customer field may appear only once per order type, so an existing row with
                ' the same iCustomerField blocks the add.
                Dim oForceFieldRow As DataRow = g_GetRow(m_DataDetail._DataSet, CType(oFrm._iCustomerField, Double), "iCustomerField")
                If Not oForceFieldRow Is Nothing Then
                    g_ErrorMessage("adding field", "Duplicate Field.", "Attention", False)
                    Exit Sub
                End If

                Dim oNewRow As DataRow
                oNewRow = m_DataDetail._DataSet.Tables(0).NewRow()
                ' The first field added gets ID -1, the next -2; btnSave treats any ID not above 0
                ' as new.
                oNewRow.Item("ID") = m_decLastNewID
                m_decLastNewID -= 1

                oNewRow.Item("iCustomerField") = oFrm._iCustomerField
                oNewRow.Item("iCustomerFieldDescr") = oFrm._iCustomerFieldDescr
                oNewRow.Item("iFieldStatus") = oFrm._iFieldStatus
                oNewRow.Item("iFieldStatusDescr") = oFrm._iFieldStatusDescr

                m_DataDetail._DataSet.Tables(0).Rows.Add(oNewRow)
                ' AcceptChanges marks the new row Unchanged, which is harmless because btnSave
                ' tells new rows apart by their negative ID, not by RowState.
                m_DataDetail._DataSet.AcceptChanges()
                EnableControlsForEditMode(True)
            End If
        Catch ex As Exception
            g_ErrorMessage("adding order type field", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Edits the selected force field through the dialog, pre-filled with its current values.
    ''' </summary>
    Private Sub btnEditDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditDetail.Click
        Try
            If grdOrderTypeForceField.SelectedRows.Count > 0 Then
                Dim oRow As DataGridViewRow = grdOrderTypeForceField.SelectedRows(0)
                If Not oRow Is Nothing Then
                    Dim oFrm As New frmOrderTypeForceField
                    oFrm._iCustomerField = g_GetFieldInteger(oRow.Cells("iCustomerField").Value)
                    oFrm._iFieldStatus = g_GetFieldInteger(oRow.Cells("iFieldStatus").Value)

                    oFrm.ShowDialog()
                    If oFrm._OK Then
                        Dim oForceFieldRow As DataRow = g_GetRow(m_DataDetail._DataSet, CType(oFrm._iCustomerField, Double), "iCustomerField")
                        ' A matching row is a duplicate only when it is a different row; keeping
                        ' the same customer field on the row being edited is allowed.
                        If Not oForceFieldRow Is Nothing AndAlso oForceFieldRow("ID") <> oRow.Cells("ID").Value Then
                            g_ErrorMessage("adding field", "Duplicate Field.", "Attention", False)
                            Exit Sub
                        End If

                        Dim oEditForceFieldRow As DataRow

                        oEditForceFieldRow = g_GetRow(m_DataDetail._DataSet, CType(g_GetFieldDecimal(oRow.Cells("ID").Value), Double), "ID")
                        ' The row is rewritten and edit mode entered only if the field or status
                        ' actually changed.
                        If Not oEditForceFieldRow Is Nothing AndAlso (g_GetFieldInteger(oEditForceFieldRow("iCustomerField")) <> oFrm._iCustomerField OrElse Not g_GetFieldInteger(oEditForceFieldRow("iFieldStatus")) = oFrm._iFieldStatus) Then
                            oEditForceFieldRow("iCustomerField") = oFrm._iCustomerField
                            oEditForceFieldRow("iCustomerFieldDescr") = oFrm._iCustomerFieldDescr
                            oEditForceFieldRow("iFieldStatus") = oFrm._iFieldStatus
                            oEditForceFieldRow("iFieldStatusDescr") = oFrm._iFieldStatusDescr

                            m_DataDetail._DataSet.AcceptChanges()
                            EnableControlsForEditMode(True)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("editing order type field", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the selected field row Deleted in m_DataDetail; btnSave skips Deleted rows and removes
    ''' the stored record when it no longer finds its ID.
    ''' </summary>
    Private Sub btnDeleteDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteDetail.Click
        Try
            If grdOrderTypeForceField.SelectedRows.Count > 0 Then
                Dim oRow As DataGridViewRow = grdOrderTypeForceField.SelectedRows(0)
                If Not oRow Is Nothing Then
                    If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Are you sure you want to delete the selected field?"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        Dim decContactID = g_GetFieldDecimal(oRow.Cells("ID").Value)
                        Dim oForceFieldRow As DataRow = g_GetRow(m_DataDetail._DataSet, CType(g_GetFieldDecimal(oRow.Cells("ID").Value), Double), "ID")

                        oForceFieldRow.Delete()
                        EnableControlsForEditMode(True)
                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("deleting order type field", ex.Message, "Attention", False)
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the editors and fields from the selected grid row, discarding unsaved changes, then
    ''' leaves insert and edit mode.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        grdOrderType_SelectionChanged(Me, Nothing)
        m_bInsertMode = False
        EnableControlsForEditMode(False)
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Item order defines the stored code: index 0, 1 and 2. InitTable's CASE uses the same codes
    ''' and string numbers 5 to 7.
    ''' </summary>
    Private Sub FillCombo()
        Try
            cmbiOrderDestination.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Delivery"))
            cmbiOrderDestination.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Takeaway"))
            cmbiOrderDestination.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "Sit-in"))

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Doubles single quotes so a translated text can sit inside a SQL string literal, e.g. Chef's
    ''' becomes Chef''s.
    ''' </summary>
    Private Function SqlText(ByVal strValue As String) As String
        Return Replace(strValue, "'", "''")
    End Function
    ''' <summary>
    ''' Rebuilds the order type table from the database, rebinds the grid and highlights the two web
    ''' order types.
    ''' </summary>
    Private Sub InitTable()
        Dim strQry As String = ""

        ' The grid is unbound before the old data object is disposed, so it never shows a disposed
        ' table.
        grdOrderType.DataSource = Nothing
        If Not m_Data Is Nothing Then
            m_Data.Dispose()
        End If

        m_Data = New clsData

        ' The CASE turns each destination code into the same translated text the combo shows. Any
        ' other code reads Unknown.
        strQry = " SELECT tOrderType.ID, tOrderType.Descr, tOrderType.iOrderDestination, tOrderType.bPreselectGeneralCustomer, " & _
        "        CASE tOrderType.iOrderDestination " & _
        "             WHEN 0 THEN '" & SqlText(g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Delivery")) & "' " & _
        "             WHEN 1 THEN '" & SqlText(g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Takeaway")) & "'  " & _
        "             WHEN 2 THEN '" & SqlText(g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "Sit-in")) & "'  " & _
        "             ELSE 'Unknown' END iOrderDestinationDescr " & _
        "          FROM   tOrderType " & _
        "  WHERE  tOrderType.isdeleted = 0 " & _
        "ORDER BY tOrderType.Descr "

        m_Data._AddTable(strQry, "tOrderType", "ID")

        PrepareDataset(m_Data._DataSet)


        ' The grid binds to the manager's dataset, which PrepareDataset set to m_Data's dataset.
        grdOrderType.DataSource = m_clsDataManager.p_DataSet.Tables(0)

        m_clsDataManager.SetGridVisuals(grdOrderType)

        ' Rows for the web delivery and web pickup types get a beige background and bold italic
        ' font, marking them as the locked types.
        For Each oRow As DataGridViewRow In grdOrderType.Rows
            If CType(g_GetFieldInteger(oRow.Cells("ID").Value), Decimal) = g_OrderTypeID_WebDelivery OrElse CType(g_GetFieldInteger(oRow.Cells("ID").Value), Decimal) = g_OrderTypeID_WebPickup Then
                oRow.DefaultCellStyle.BackColor = Color.Beige
                oRow.DefaultCellStyle.Font = New Font(grdOrderType.DefaultCellStyle.Font.Name, grdOrderType.DefaultCellStyle.Font.Size, FontStyle.Italic Or FontStyle.Bold)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces the grid manager for tOrderType and registers the columns. It returns False if no
    ''' manager is created or a step throws.
    ''' </summary>
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        Dim bResult As Boolean = False
        Dim strTableName As String = "tOrderType"
        Try
            If Not m_clsDataManager Is Nothing Then
                m_clsDataManager.Dispose()
            End If
            m_clsDataManager = clsManageData.GetNewManager(strTableName)

            If Not m_clsDataManager Is Nothing Then


                m_clsDataManager.p_DataSet = ds

                ' Only Descr, bPreselectGeneralCustomer and iOrderDestinationDescr get translated
                ' captions and widths; ID and the raw destination code do not.
                m_clsDataManager.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("Descr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Description"), True, 200, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("iOrderDestination", enumDataType.IntegerType, "iOrderDestination", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("bPreselectGeneralCustomer", enumDataType.BooleanType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 15, "Default Customer"), True, 150, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("iOrderDestinationDescr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "Type"), True, 150, "", 1, DataGridViewContentAlignment.MiddleLeft)

                grdOrderType.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.AliceBlue


                bResult = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Reloads m_DataDetail with the stored force fields of m_SelectedID, discarding any unsaved
    ''' detail changes.
    ''' </summary>
    Private Sub InitDetailTable()
        Dim strQry As String = ""

        grdOrderTypeForceField.DataSource = Nothing
        If Not m_DataDetail Is Nothing Then
            m_DataDetail.Dispose()
        End If

        m_DataDetail = New clsData

        ' Two CASE expressions add display texts: customer field codes 0 to 11 map to
        ' enumCustomerField members in the listed order, and status codes 0 to 2 to translated
        ' strings. Rows are sorted by customer field code.
        strQry = " SELECT tOrderTypeForceField.ID, tOrderTypeForceField.iCustomerField, tOrderTypeForceField.iFieldStatus, " & _
"        case tOrderTypeForceField.iCustomerField  " & _
"             WHEN 0 THEN '" & SqlText(g_GetCustomerFieldDescription(enumCustomerField.Phone)) & "' " & _
"             WHEN 1 THEN '" & SqlText(g_GetCustomerFieldDescription(enumCustomerField.Email)) & "' " & _
"             WHEN 2 THEN '" & SqlText(g_GetCustomerFieldDescription(enumCustomerField.Name)) & "' " & _
"             WHEN 3 THEN '" & SqlText(g_GetCustomerFieldDescription(enumCustomerField.LastName)) & "' " & _
"             WHEN 4 THEN '" & SqlText(g_GetCustomerFieldDescription(enumCustomerField.Street)) & "' " & _
"             WHEN 5 THEN '" & SqlText(g_GetCustomerFieldDescription(enumCustomerField.HouseNo)) & "' " & _
"             WHEN 6 THEN '" & SqlText(g_GetCustomerFieldDescription(enumCustomerField.Area)) & "' " & _
"             WHEN 7 THEN '" & SqlText(g_GetCustomerFieldDescription(enumCustomerField.Bell)) & "' " & _
"             WHEN 8 THEN '" & SqlText(g_GetCustomerFieldDescription(enumCustomerField.Floor)) & "' " & _
"             WHEN 9 THEN '" & SqlText(g_GetCustomerFieldDescription(enumCustomerField.PostCode)) & "' " & _
"             WHEN 10 THEN '" & SqlText(g_GetCustomerFieldDescription(enumCustomerField.Address2)) & "' " & _
"             WHEN 11 THEN '" & SqlText(g_GetCustomerFieldDescription(enumCustomerField.Apartment)) & "' " & _
"             ELSE 'Unknown' END iCustomerFieldDescr, " & _
"        case tOrderTypeForceField.iFieldStatus  " & _
"             WHEN 0 THEN '" & SqlText(g_cLanguage._GetStringByControlID(m_LanguageFormID, 12, "Nothing")) & "' " & _
"             WHEN 1 THEN '" & SqlText(g_cLanguage._GetStringByControlID(m_LanguageFormID, 13, "Mandatory")) & "' " & _
"             WHEN 2 THEN '" & SqlText(g_cLanguage._GetStringByControlID(m_LanguageFormID, 14, "Ask")) & "' " & _
"             ELSE 'Unknown' END iFieldStatusDescr " & _
"           FROM   tOrderTypeForceField " & _
"  WHERE  tOrderTypeForceField.OrderTypeID = " & m_SelectedID.ToString() & " " & _
"ORDER BY tOrderTypeForceField.iCustomerField"

        m_DataDetail._AddTable(strQry, "tOrderTypeForceField", "ID")

        PrepareDatasetDetail(m_DataDetail._DataSet)


        grdOrderTypeForceField.DataSource = m_clsDataDetailManager.p_DataSet.Tables(0)

        m_clsDataDetailManager.SetGridVisuals(grdOrderTypeForceField)
    End Sub

    ''' <summary>
    ''' Same steps as PrepareDataset, for the force-field grid and its own manager field.
    ''' </summary>
    Private Function PrepareDatasetDetail(ByVal ds As DataSet) As Boolean
        Dim bResult As Boolean = False
        Dim strTableName As String = "tOrderTypeForceField"
        Try
            If Not m_clsDataDetailManager Is Nothing Then
                m_clsDataDetailManager.Dispose()
            End If
            m_clsDataDetailManager = clsManageData.GetNewManager(strTableName)

            If Not m_clsDataDetailManager Is Nothing Then
                m_clsDataDetailManager.p_DataSet = ds

                m_clsDataDetailManager.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataDetailManager.AddColumn("iCustomerField", enumDataType.IntegerType, "iCustomerField", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataDetailManager.AddColumn("iFieldStatus", enumDataType.IntegerType, "iFieldStatus", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                ' The raw code columns are passed False; only the two description columns get
                ' captions and widths.
                m_clsDataDetailManager.AddColumn("iCustomerFieldDescr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 10, "Field"), True, 180, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataDetailManager.AddColumn("iFieldStatusDescr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, "Status"), True, 100, "", 1, DataGridViewContentAlignment.MiddleLeft)

                grdOrderTypeForceField.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.AliceBlue


                bResult = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Sets every button and editor for edit mode (True) or browse mode (False). The editors depend
    ''' on whether a row is selected or an insert is under way.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        Dim bItemSelectedFromGrid = grdOrderType.SelectedRows.Count > 0
        Dim bItemLocked = (m_SelectedID > 0 AndAlso (m_SelectedID = g_OrderTypeID_WebDelivery OrElse m_SelectedID = g_OrderTypeID_WebPickup))

        ' Editors are usable only with a selected row or in insert mode; the other editor and
        ' detail states follow from this one.
        txtDescr.Enabled = bItemSelectedFromGrid OrElse m_bInsertMode
        cmbiOrderDestination.Enabled = txtDescr.Enabled AndAlso Not bItemLocked
        ' Repeats the rule from grdOrderType_SelectionChanged: the checkbox needs an empty field
        ' list, and adding fields needs the checkbox cleared.
        chkbPreselectGeneralCustomer.Enabled = txtDescr.Enabled AndAlso grdOrderTypeForceField.RowCount = 0
        btnAddDetail.Enabled = txtDescr.Enabled AndAlso Not chkbPreselectGeneralCustomer.Checked
        btnEditDetail.Enabled = txtDescr.Enabled
        btnDeleteDetail.Enabled = txtDescr.Enabled

        ' While editing, only Save and Cancel can end the edit; Add, Delete, Close and the grid
        ' are blocked so the selection cannot change under unsaved changes.
        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit

        btnAdd.Enabled = Not bGoToEdit
        ' Delete also stays off for the two web order types.
        btnDelete.Enabled = Not bGoToEdit AndAlso Not bItemLocked

        btnClose.Enabled = Not bGoToEdit
        grdOrderType.Enabled = Not bGoToEdit
    End Sub
    ''' <summary>
    ''' Reports whether any tOrder row references the order type.
    ''' </summary>
    Private Function IsItemUsed(ByVal theID As Decimal) As Boolean
        ' Starts True, so if the query throws the type counts as used and btnDelete_Click refuses
        ' the delete.
        Dim bIsUsed As Boolean = True


        Dim oData As New clsData
        Try
            Try
                Dim strQry As String = ""

                strQry = "  SELECT tOrder.ID " & _
                "  FROM   tOrder " & _
                "  WHERE  tOrder.OrderTypeID = " & theID.ToString() & " "

                oData._AddTable(strQry, "tOrder", "ID")

                ' Used only when the query produced a table with at least one row.
                bIsUsed = oData._DataSet.Tables.Count > 0 AndAlso oData._DataSet.Tables(0).Rows.Count > 0

            Catch

            End Try
        Finally
            ' The Finally disposes the data object on both paths.
            oData.Dispose()
        End Try

        Return bIsUsed
    End Function

    ''' <summary>
    ''' Centres the form in the primary screen's working area.
    ''' </summary>
    Private Sub FixPosition()
        Dim intWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Dim intHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height

        Me.StartPosition = FormStartPosition.Manual
        ' The / operator gives a Double, which is converted back to Integer on assignment. For a
        ' 1920-pixel area at left 0 and an 800-pixel form, Left = 0 + 960 - 400 = 560.
        Me.Left = Screen.PrimaryScreen.WorkingArea.Left + (((intWidth / 2)) - (Me.Width / 2))
        Me.Top = Screen.PrimaryScreen.WorkingArea.Top + ((intHeight / 2) - (Me.Height / 2))
    End Sub

End Class
