''' <summary>
''' Maintains the postcode list (description, delivery fee, minimum order total, web flag) in a
''' grid, with add, edit, soft delete and a replace mode that merges one postcode into another.
''' After every save, delete or replace, InitTable reloads the grid from the postcodes not flagged
''' deleted, and selecting a row copies its values into the edit controls. While the code itself
''' fills those controls, m_bInitControls is raised so that EditControls_Changed does not switch the
''' form into edit mode. A change by the user does switch it, which locks the grid and the other
''' buttons until Save or Cancel. Each write uses its own data context and sets IsDirty on the
''' postcodes it changes.
''' </summary>
Public Class frmPostCode

#Region " members "

    ''' <summary>
    ''' Holds the dataset the grid is bound to; InitTable disposes it and creates a new one on each
    ''' reload.
    ''' </summary>
    Public m_Data As New clsData
    ''' <summary>
    ''' ID of the row last selected in the grid; Save updates this postcode unless the form is in
    ''' insert mode.
    ''' </summary>
    Private m_SelectedID As Decimal = 0
    ''' <summary>
    ''' Column layout for the grid, rebuilt by PrepareDataset on each reload after the previous one
    ''' is disposed.
    ''' </summary>
    Private m_clsDataManager As clsManageData = Nothing

    ''' <summary>
    ''' True while code writes to the edit controls, so their change events do not turn on edit
    ''' mode.
    ''' </summary>
    Private m_bInitControls As Boolean = False
    ''' <summary>
    ''' Set by Add so that Save inserts a new postcode instead of updating m_SelectedID; Save,
    ''' Delete and Cancel clear it.
    ''' </summary>
    Private m_bInsertMode As Boolean = False
    ''' <summary>
    ''' Set by btnDuplicate: the postcode to be replaced by the next postcode clicked in the grid.
    ''' </summary>
    Private m_DuplicateID As Decimal = 0
    ''' <summary>
    ''' Key for this form's translated strings; it is looked up in Load before InitTable needs it
    ''' for the column headers.
    ''' </summary>
    Private m_LanguageFormID As Decimal = 0

#End Region

#Region "init"
    Sub New()

        MyBase.New()

        ' Values set by the designer fire change events here; the flag keeps those events from
        ' entering edit mode.
        m_bInitControls = True
        InitializeComponent()
        m_bInitControls = False

    End Sub

    Private Sub frmPostCode_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        m_bInitControls = True

        ' The form opens in browse state: the grid is usable and Save and Cancel are disabled.
        EnableControlsForEditMode(False)

        InitTable()

        m_bInitControls = False
        g_SetIcon(Me)

    End Sub

    Private Sub grdPostCode_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPostCode.SelectionChanged
        If grdPostCode.SelectedRows.Count > 0 Then
            Dim r As DataGridViewRow = grdPostCode.SelectedRows(0)
            If r IsNot Nothing Then
                Try
                    ' Cells are read by column name, so these names must stay in the select in
                    ' InitTable. Cancel also calls this handler to put back the values of the
                    ' current row.
                    m_bInitControls = True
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
    ''' In replace mode (after btnDuplicate) a click on another postcode offers to move every
    ''' contact of the duplicate to it and to delete the duplicate.
    ''' </summary>
    Private Sub grdPostCode_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPostCode.CellClick
        ' Only acts in replace mode; clicks on the header row (RowIndex -1) are ignored.
        If m_DuplicateID = 0 OrElse e.RowIndex < 0 Then Exit Sub

        Dim OriginalID As Decimal = g_GetFieldDecimal(grdPostCode.Rows(e.RowIndex).Cells("ID").Value)
        ' A click on the duplicate itself returns before SetDuplicateMode(0), so replace mode
        ' stays on and waits for another row.
        If OriginalID = m_DuplicateID Then Exit Sub

        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim oDuplicate As tPostCode = (From t In db.tPostCodes Where t.ID = m_DuplicateID Select t).FirstOrDefault
            Dim oOriginal As tPostCode = (From t In db.tPostCodes Where t.ID = OriginalID Select t).FirstOrDefault
            If oDuplicate IsNot Nothing AndAlso oOriginal IsNot Nothing Then
                If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "All contacts pointing to the Postcode ") & g_GetFieldText(oDuplicate.Descr, "") &
                                   g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, " are going to change, pointing to ") & g_GetFieldText(oOriginal.Descr, "") & vbNewLine & vbNewLine &
                                   g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Are you sure you want to replace the selected Postcode?"),
                                   "Replace", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    ' Takes every contact with the duplicate's ID, whether or not the contact is
                    ' flagged deleted. The moved contacts and the deleted duplicate are stored
                    ' together by the one SubmitChanges below.
                    For Each oContact As tCustomerContact In (From t In db.tCustomerContacts Where t.PostCodeID = m_DuplicateID Select t)
                        oContact.PostCodeID = OriginalID
                    Next
                    oDuplicate.IsDeleted = True
                    oDuplicate.IsDirty = True
                    db.SubmitChanges()
                    InitTable()
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("replacing postcode", ex.Message, "Attention", False)
        End Try

        ' Replace mode ends after a click on any other row, whether the answer was Yes or No and
        ' even after an error.
        SetDuplicateMode(0)
    End Sub

    Private Sub grdPostCode_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles grdPostCode.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            ' Binding adds all of its rows in one event, so the loop runs from RowIndex through
            ' RowIndex + RowCount - 1.
            grdPostCode.Rows(i).Height = 40
        Next
    End Sub

#End Region

#Region "buttons"

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try
            Dim sDescr As String = txtDescr.Text.Trim
            Dim SelectedID As Decimal = m_SelectedID
            ' In insert mode the ID is 0, so the name check compares against every postcode not
            ' flagged deleted. When editing ID 7, for example, a row other than 7 with the same
            ' Descr blocks the save, but keeping the row's own name passes.
            If m_bInsertMode Then SelectedID = 0
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim oExisting As tPostCode = (From t In db.tPostCodes Where t.Descr = sDescr AndAlso Not t.IsDeleted AndAlso t.ID <> SelectedID Select t).FirstOrDefault
            If oExisting IsNot Nothing Then
                MsgBox(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Postcode Already Exists in Database."), MsgBoxStyle.OkOnly)
                ' A name that already exists cancels the edit: the values of the selected row come
                ' back, insert mode is cleared and edit mode ends.
                btnCancel_Click(Me, Nothing)
                Exit Sub
            End If

            Dim oPostCode As tPostCode
            If m_bInsertMode Then
                oPostCode = New tPostCode
                db.tPostCodes.InsertOnSubmit(oPostCode)
            Else
                ' If the row being edited is no longer in the table, nothing is saved, but edit
                ' mode still ends below.
                oPostCode = (From t In db.tPostCodes Where t.ID = SelectedID Select t).FirstOrDefault
            End If
            If oPostCode IsNot Nothing Then
                oPostCode.Descr = sDescr
                oPostCode.Fee = txtFee.Value
                oPostCode.dMinOrderTotal = txtMinOrder.Value
                oPostCode.IsForWeb = chkIsForWeb.Checked
                oPostCode.IsDirty = True
                db.SubmitChanges()
                ' Rebinding changes the grid selection, and that refills the edit controls from
                ' the reloaded rows.
                InitTable()
            End If
        Catch ex As Exception
            g_ErrorMessage("saving postcode", ex.Message, "Attention", False)
        End Try
        ' Edit mode ends even when the save failed; the values typed by the user stay in the
        ' controls.
        EnableControlsForEditMode(False)
        m_bInsertMode = False

    End Sub

    Private Sub EditControls_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged, txtFee.ValueChanged, txtMinOrder.ValueChanged, chkIsForWeb.CheckedChanged
        ' Only a change made by the user enters edit mode.
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    ''' <summary>
    ''' A postcode still used by a customer contact is not deleted; the user is told so (replace it
    ''' with btnDuplicate instead). Otherwise it is flagged deleted.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Try
            If grdPostCode.SelectedRows.Count > 0 Then
                Dim id As Decimal = g_GetFieldDecimal(grdPostCode.SelectedRows(0).Cells("ID").Value)
                Dim db As New BrabeLioDataContext(g_strConnectionString)
                ' Only contacts that are not flagged deleted block the delete. The check runs
                ' before the confirmation is asked.
                If (From t In db.tCustomerContacts Where t.PostCodeID = id AndAlso Not t.isdeleted Select t).Any() Then
                    MsgBox(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "This item is been used by one or more customer contacts."), MsgBoxStyle.OkOnly)
                ElseIf MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Are you sure you want to delete the selected Postcode?"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    Dim oPostCode As tPostCode = (From t In db.tPostCodes Where t.ID = id Select t).FirstOrDefault
                    If oPostCode IsNot Nothing Then
                        oPostCode.IsDeleted = True
                        oPostCode.IsDirty = True
                        db.SubmitChanges()
                        InitTable()
                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("deleting postcode", ex.Message, "Attention", False)
        End Try
        EnableControlsForEditMode(False)
        m_bInsertMode = False

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Edit mode starts first. The controls are then cleared under m_bInitControls so that
        ' clearing them does not run EditControls_Changed again.
        EnableControlsForEditMode(True)
        m_bInsertMode = True
        m_bInitControls = True
        txtDescr.Text = ""
        txtFee.Value = 0
        txtMinOrder.Value = 0
        ' A new postcode defaults to being offered on the web.
        chkIsForWeb.Checked = True
        m_bInitControls = False

        txtDescr.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bInsertMode = False
        ' Re-reads the selected row to throw away the values typed by the user.
        grdPostCode_SelectionChanged(Me, Nothing)
        EnableControlsForEditMode(False)
    End Sub

    ''' <summary>
    ''' Starts (or, pressed again, ends) replace mode for the selected postcode.
    ''' </summary>
    Private Sub btnDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicate.Click
        ' The first press takes the selected postcode as the duplicate; a press while replace mode
        ' is on ends it.
        If m_DuplicateID = 0 AndAlso grdPostCode.SelectedRows.Count > 0 Then
            SetDuplicateMode(g_GetFieldDecimal(grdPostCode.SelectedRows(0).Cells("ID").Value))
        Else
            SetDuplicateMode(0)
        End If
    End Sub

    Private Sub SetDuplicateMode(ByVal DuplicateID As Decimal)
        m_DuplicateID = DuplicateID
        If m_DuplicateID > 0 Then
            ' The coloured button shows that replace mode is on; an ID of 0 ends the mode and
            ' gives the button back its normal look.
            btnDuplicate.BackColor = Color.FromArgb(255, 192, 192)
        Else
            btnDuplicate.BackColor = SystemColors.Control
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

        ' The grid is unbound before the old dataset is disposed, then bound to the newly loaded
        ' one.
        grdPostCode.DataSource = Nothing
        If m_Data IsNot Nothing Then
            m_Data.Dispose()
        End If

        m_Data = New clsData
        strSel = " SELECT tPostCode.ID, tPostCode.Descr, tPostCode.Fee, tPostCode.IsForWeb, tPostCode.dMinOrderTotal " & _
                 "          FROM   tPostCode   " & _
                 "   WHERE tPostCode.IsDeleted = 0 " & _
                 " ORDER BY tPostCode.Descr"

        ' Loads the postcodes not flagged deleted, sorted by description, into table tPostCode
        ' with ID as its key.
        m_Data._AddTable(strSel, "tPostCode", "ID")

        PrepareDataset(m_Data._DataSet)
        grdPostCode.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        m_clsDataManager.SetGridVisuals(grdPostCode)

    End Sub

    ''' <summary>
    ''' Disposes any previous manager, then builds a new one over ds with the grid columns. Returns
    ''' True only when a manager was created and every column was added.
    ''' </summary>
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean

        Dim bRetVal As Boolean = False
        Dim strTable As String = "tPostCode"

        Try
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.Dispose()
            End If

            m_clsDataManager = clsManageData.GetNewManager(strTable)
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.p_DataSet = ds

                m_clsDataManager.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                ' Headers come from the form's language strings, with English defaults for strings
                ' 7 to 10.
                m_clsDataManager.AddColumn("Descr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "PostCode Name"), True, 200, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("Fee", 1, g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "Fee"), True, 80, "N2", 1, DataGridViewContentAlignment.MiddleRight)
                m_clsDataManager.AddColumn("IsForWeb", 2, g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "For Web"), True, 70, "", 2, DataGridViewContentAlignment.MiddleCenter)
                m_clsDataManager.AddColumn("dMinOrderTotal", 1, g_cLanguage._GetStringByControlID(m_LanguageFormID, 10, "Min Order"), True, 90, "N2", 3, DataGridViewContentAlignment.MiddleRight)

                grdPostCode.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
                bRetVal = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return bRetVal

    End Function

#End Region

#Region "Access Enable-control functions used by the various procudures"
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        ' In edit mode only Save and Cancel work, and the grid is disabled so a change of
        ' selection cannot overwrite the typed values. Browse mode is the reverse.
        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit
        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit
        btnDuplicate.Enabled = Not bGoToEdit
        grdPostCode.Enabled = Not bGoToEdit
    End Sub
#End Region

End Class
