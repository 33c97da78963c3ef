''' <summary>
''' Maintains the delivery areas (tArea) in a grid bound to a dataset that InitTable rebuilds after
''' every change, with an edit panel filled from the selected row. A change made by the user in the
''' edit panel switches the form into edit mode, which locks the grid and the other buttons until
''' Save or Cancel. Programmatic fills are wrapped in m_bInitControls so that they do not trigger
''' edit mode. Deletion is a flag, refused while non-deleted customer contacts still use the area.
''' Replace mode uses m_DuplicateID: btnDuplicate marks one area, and the next click on another row
''' moves that area's contacts to the clicked area and flags the marked one deleted.
''' </summary>
Public Class frmArea

#Region " members "

    ''' <summary>
    ''' Dataset behind the grid; InitTable disposes it and creates a new one on every reload.
    ''' </summary>
    Public m_Data As New clsData
    ''' <summary>
    ''' ID of the row last copied into the edit controls; btnSave updates this area when not in
    ''' insert mode.
    ''' </summary>
    Private m_SelectedID As Decimal = 0
    ''' <summary>
    ''' Built again in PrepareDataset for each reload; it holds the column layout and supplies the
    ''' table the grid binds to.
    ''' </summary>
    Private m_clsDataManager As clsManageData = Nothing

    ''' <summary>
    ''' True while code fills the edit controls, so that EditControls_Changed does not take those
    ''' changes for user edits and enter edit mode.
    ''' </summary>
    Private m_bInitControls As Boolean = False
    ''' <summary>
    ''' Set by btnAdd, so that btnSave inserts a new tArea instead of updating m_SelectedID; cleared
    ''' again after save, delete and cancel.
    ''' </summary>
    Private m_bInsertMode As Boolean = False
    ''' <summary>
    ''' Set by btnDuplicate: the area to be replaced by the next area clicked in the grid.
    ''' </summary>
    Private m_DuplicateID As Decimal = 0
    ''' <summary>
    ''' Key for the translated strings of this form; it must be set before PrepareDataset and the
    ''' message boxes look strings up by it.
    ''' </summary>
    Private m_LanguageFormID As Decimal = 0

#End Region

#Region "init"
    ''' <summary>
    ''' The flag is raised around InitializeComponent so that designer-set values firing the Changed
    ''' handlers do not enable edit mode.
    ''' </summary>
    Sub New()

        MyBase.New()

        m_bInitControls = True
        InitializeComponent()
        m_bInitControls = False

    End Sub

    Private Sub frmArea_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Resolved first, because InitTable below builds column headers from translated strings
        ' keyed by this ID.
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        m_bInitControls = True

        ' The form opens in browse mode: grid usable, Save and Cancel disabled.
        EnableControlsForEditMode(False)

        ' Binding the grid raises SelectionChanged, which fills the edit controls; the flag raised
        ' above keeps that from counting as an edit.
        InitTable()

        m_bInitControls = False
        g_SetIcon(Me)

    End Sub

    Private Sub grdArea_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdArea.SelectionChanged
        ' Copies the selected row into the edit panel; the column names must match those selected
        ' in InitTable.
        If grdArea.SelectedRows.Count > 0 Then
            Dim r As DataGridViewRow = grdArea.SelectedRows(0)
            If r IsNot Nothing Then
                Try
                    m_bInitControls = True
                    ' The fill runs under m_bInitControls, so setting the controls does not switch
                    ' to edit mode.
                    m_SelectedID = g_GetFieldDecimal(r.Cells("ID").Value)
                    txtDescr.Text = g_GetFieldText(r.Cells("Descr").Value, "")
                    txtFee.Value = g_GetFieldDecimal(r.Cells("Fee").Value)
                    txtMinOrder.Value = g_GetFieldDecimal(r.Cells("dMinOrderTotal").Value)
                    chkIsForWeb.Checked = g_GetFieldBoolean(r.Cells("IsForWeb").Value)
                    m_bInitControls = False
                Catch ex As Exception
                    ' some necessary field can not be evaluated
                    m_bInitControls = False
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' In replace mode (after btnDuplicate) a click on another area offers to move every contact of
    ''' the duplicate to it and to delete the duplicate.
    ''' </summary>
    Private Sub grdArea_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdArea.CellClick
        ' Acts only in replace mode; a click on the column header row has RowIndex -1 and is
        ' ignored.
        If m_DuplicateID = 0 OrElse e.RowIndex < 0 Then Exit Sub

        Dim OriginalID As Decimal = g_GetFieldDecimal(grdArea.Rows(e.RowIndex).Cells("ID").Value)
        ' Clicking the marked area itself returns before SetDuplicateMode(0), so replace mode
        ' stays on.
        If OriginalID = m_DuplicateID Then Exit Sub

        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            ' Both areas come from the same context as the contacts, so the moves and the delete
            ' flag are written by one SubmitChanges.
            Dim oDuplicate As tArea = (From t In db.tAreas Where t.ID = m_DuplicateID Select t).FirstOrDefault
            Dim oOriginal As tArea = (From t In db.tAreas Where t.ID = OriginalID Select t).FirstOrDefault
            If oDuplicate IsNot Nothing AndAlso oOriginal IsNot Nothing Then
                If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "All contacts pointing to the area ") & g_GetFieldText(oDuplicate.Descr, "") &
                                   g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, " are going to change, pointing to ") & g_GetFieldText(oOriginal.Descr, "") & vbNewLine & vbNewLine &
                                   g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Are you sure you want to replace the selected Area?"),
                                   "Replace", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    ' Every contact with the duplicate's AreaID is moved, with no filter on the
                    ' contacts' own deleted flag.
                    For Each oContact As tCustomerContact In (From t In db.tCustomerContacts Where t.AreaID = m_DuplicateID Select t)
                        oContact.AreaID = OriginalID
                    Next
                    ' The duplicate is only flagged deleted, not removed; InitTable's IsDeleted =
                    ' 0 filter then hides it.
                    oDuplicate.IsDeleted = True
                    oDuplicate.IsDirty = True
                    db.SubmitChanges()
                    InitTable()
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("replacing area", ex.Message, "Attention", False)
        End Try

        ' Replace mode ends after any outcome: confirmed, answered No, an area not found, or an
        ' error.
        SetDuplicateMode(0)
    End Sub

    Private Sub grdArea_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles grdArea.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            ' Row height for the grid; set per row because binding does not apply it.
            grdArea.Rows(i).Height = 40
        Next
    End Sub

#End Region

#Region "buttons"

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try
            ' The name is trimmed both for the duplicate check and for what is stored.
            Dim sDescr As String = txtDescr.Text.Trim
            Dim SelectedID As Decimal = m_SelectedID
            ' In insert mode the ID to exclude is 0, so the new name is compared against every
            ' non-deleted area.
            If m_bInsertMode Then SelectedID = 0
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            ' Example: editing area 7 to a name already used by non-deleted area 3 finds area 3
            ' and aborts; keeping area 7's own name matches only ID 7, which is excluded.
            Dim oSameName As tArea = (From t In db.tAreas Where t.Descr = sDescr AndAlso Not t.IsDeleted AndAlso t.ID <> SelectedID Select t).FirstOrDefault
            If oSameName IsNot Nothing Then
                MsgBox(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Area Already Exists in Database."), MsgBoxStyle.OkOnly)
                ' A rejected name drops the user's edits: Cancel reloads the selected row and
                ' returns to browse mode.
                btnCancel_Click(Me, Nothing)
                Exit Sub
            End If

            Dim oArea As tArea
            If m_bInsertMode Then
                oArea = New tArea
                db.tAreas.InsertOnSubmit(oArea)
            Else
                ' In update mode the area is read again by m_SelectedID; if it is gone, nothing is
                ' written.
                oArea = (From t In db.tAreas Where t.ID = SelectedID Select t).FirstOrDefault
            End If
            If oArea IsNot Nothing Then
                oArea.Descr = sDescr
                oArea.Fee = txtFee.Value
                oArea.dMinOrderTotal = txtMinOrder.Value
                oArea.IsForWeb = chkIsForWeb.Checked
                ' Every write on this form sets IsDirty together with the change.
                oArea.IsDirty = True
                db.SubmitChanges()
                ' Reload so that the grid shows the new or renamed area in its Descr order.
                InitTable()
            End If
        Catch ex As Exception
            g_ErrorMessage("saving area", ex.Message, "Attention", False)
        End Try
        ' Whatever happened above, including an error, the form returns to browse mode.
        EnableControlsForEditMode(False)
        m_bInsertMode = False

    End Sub

    ''' <summary>
    ''' One handler serves all four edit controls; only a change made by the user enables Save and
    ''' Cancel and locks the grid.
    ''' </summary>
    Private Sub EditControls_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged, txtFee.ValueChanged, txtMinOrder.ValueChanged, chkIsForWeb.CheckedChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    ''' <summary>
    ''' An area still used by a customer contact is not deleted; the user is told so (replace it
    ''' with btnDuplicate instead). Otherwise it is flagged deleted.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Try
            If grdArea.SelectedRows.Count > 0 Then
                Dim id As Decimal = g_GetFieldDecimal(grdArea.SelectedRows(0).Cells("ID").Value)
                Dim db As New BrabeLioDataContext(g_strConnectionString)
                ' Only non-deleted contacts block the delete; contacts already flagged deleted do
                ' not count.
                If (From t In db.tCustomerContacts Where t.AreaID = id AndAlso Not t.isdeleted Select t).Any() Then
                    MsgBox(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "This item is been used by one or more customer contacts."), MsgBoxStyle.OkOnly)
                ElseIf MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Are you sure you want to delete the selected Area?"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    ' The area is flagged deleted, not removed, so rows that still reference it
                    ' keep a valid AreaID.
                    Dim oArea As tArea = (From t In db.tAreas Where t.ID = id Select t).FirstOrDefault
                    If oArea IsNot Nothing Then
                        oArea.IsDeleted = True
                        oArea.IsDirty = True
                        db.SubmitChanges()
                        InitTable()
                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("deleting area", ex.Message, "Attention", False)
        End Try
        EnableControlsForEditMode(False)
        m_bInsertMode = False

    End Sub

    ''' <summary>
    ''' Edit mode is entered first; the controls are then cleared under the flag, so the reset is
    ''' not seen as an edit. A new area defaults to Fee 0, Min Order 0 and For Web on.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        EnableControlsForEditMode(True)
        m_bInsertMode = True
        m_bInitControls = True
        txtDescr.Text = ""
        txtFee.Value = 0
        txtMinOrder.Value = 0
        chkIsForWeb.Checked = True
        m_bInitControls = False

        txtDescr.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bInsertMode = False
        ' Cancel discards edits by copying the selected row into the controls again; the handler
        ' does not use its arguments, so Nothing is passed.
        grdArea_SelectionChanged(Me, Nothing)
        EnableControlsForEditMode(False)
    End Sub

    ''' <summary>
    ''' Sets the quick fee on the selected area.
    ''' </summary>
    Private Sub btnQuickEditFee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuickEditFee.Click
        ' Writes txtQuickFee straight to the selected area without edit mode; grbQuickEdit is
        ' disabled while an edit is open.
        Try
            If grdArea.SelectedRows.Count > 0 Then
                Dim id As Decimal = g_GetFieldDecimal(grdArea.SelectedRows(0).Cells("ID").Value)
                Dim db As New BrabeLioDataContext(g_strConnectionString)
                Dim oArea As tArea = (From t In db.tAreas Where t.ID = id Select t).FirstOrDefault
                If oArea IsNot Nothing Then
                    oArea.Fee = txtQuickFee.Value
                    oArea.IsDirty = True
                    db.SubmitChanges()
                    InitTable()
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("saving area", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Starts (or, pressed again, ends) replace mode for the selected area.
    ''' </summary>
    Private Sub btnDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicate.Click
        ' A first press marks the selected area; any press while an area is marked, or with no row
        ' selected, ends replace mode.
        If m_DuplicateID = 0 AndAlso grdArea.SelectedRows.Count > 0 Then
            SetDuplicateMode(g_GetFieldDecimal(grdArea.SelectedRows(0).Cells("ID").Value))
        Else
            SetDuplicateMode(0)
        End If
    End Sub

    Private Sub SetDuplicateMode(ByVal DuplicateID As Decimal)
        m_DuplicateID = DuplicateID
        If m_DuplicateID > 0 Then
            ' The coloured background shows that replace mode is on.
            btnDuplicate.BackColor = Color.FromArgb(255, 192, 192)
        Else
            btnDuplicate.BackColor = SystemColors.Control
            ' Restores the button's standard look after the custom colour.
            btnDuplicate.UseVisualStyleBackColor = True
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

#Region "table"
    Private Sub InitTable()

        Dim strSel As String = ""

        ' The grid is unbound before the old dataset is disposed, so it never displays a disposed
        ' table.
        grdArea.DataSource = Nothing
        If m_Data IsNot Nothing Then
            m_Data.Dispose()
        End If

        m_Data = New clsData
        ' Only non-deleted areas are loaded, sorted by name; these field names are the ones read
        ' by Cells(...) in the handlers.
        strSel = " SELECT tArea.ID, tArea.Descr, tArea.Fee, tArea.IsForWeb, tArea.dMinOrderTotal " & _
                 "          FROM   tArea   " & _
                 "   WHERE tArea.IsDeleted = 0 " & _
                 " ORDER BY tArea.Descr"

        ' Fills the dataset with table "tArea" keyed on ID.
        m_Data._AddTable(strSel, "tArea", "ID")

        PrepareDataset(m_Data._DataSet)
        ' The grid binds to the manager's dataset, which PrepareDataset set to m_Data's dataset
        ' just above.
        grdArea.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        m_clsDataManager.SetGridVisuals(grdArea)

    End Sub

    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean

        Dim bRetVal As Boolean = False
        Dim strTable As String = "tArea"

        Try
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.Dispose()
            End If

            ' A new manager for each reload, after the previous one has been disposed.
            m_clsDataManager = clsManageData.GetNewManager(strTable)
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.p_DataSet = ds

                ' Unlike the four named columns, ID is passed False, width 0 and position -1, yet
                ' the handlers still read its cells by the name "ID".
                m_clsDataManager.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("Descr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "Area Name"), True, 200, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("Fee", enumDataType.DecimalType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Fee"), True, 80, "N2", 1, DataGridViewContentAlignment.MiddleRight)
                m_clsDataManager.AddColumn("IsForWeb", enumDataType.BooleanType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "For Web"), True, 70, "", 2, DataGridViewContentAlignment.MiddleCenter)
                m_clsDataManager.AddColumn("dMinOrderTotal", enumDataType.DecimalType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 10, "Min Order"), True, 90, "N2", 3, DataGridViewContentAlignment.MiddleRight)

                grdArea.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
                bRetVal = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return bRetVal

    End Function

#End Region

#Region "Access Enable-control functions used by the various procudures"
    ''' <summary>
    ''' A single switch for both modes: while editing, only Save and Cancel work, and the grid,
    ''' quick edit and replace are locked, so the selection cannot change under unsaved edits.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit
        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit
        grbQuickEdit.Enabled = Not bGoToEdit
        btnDuplicate.Enabled = Not bGoToEdit
        grdArea.Enabled = Not bGoToEdit
    End Sub
#End Region

End Class
