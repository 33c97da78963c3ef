' A Windows Forms editor for the tax type table. The grid lists rows loaded through clsData and
' laid out by clsManageData, and selecting a row copies its description, value and ID into the
' edit fields. Typing in either field, or pressing Add, puts the form into edit mode, which locks
' the grid, Add, Delete and Close until Save or Cancel. Save rejects a description that another
' row already uses, ignoring case and outer spaces, then inserts or updates through a LINQ to SQL
' data context and reloads the grid. The m_bInitControls flag marks changes made by code, so that
' filling the fields does not start edit mode.
Option Compare Text

Public Class frmTaxType
    ''' <summary>
    ''' Holds the grid's dataset; InitTable disposes it and builds a new one on every reload.
    ''' </summary>
    Public m_Data As New clsData
    ''' <summary>
    ''' ID of the row shown in the fields, or 0 after Add or when nothing is selected. Save's
    ''' duplicate check skips this ID, so a row can keep its own name.
    ''' </summary>
    Private m_SelectedID As Decimal = 0
    '-----------------------------------
    Private m_clsDataManager As clsManageData = Nothing
    ''' <summary>
    ''' True while code is setting field values, so the TextChanged handlers do not treat those
    ''' changes as user edits. It stays True until Load has built the table.
    ''' </summary>
    Private m_bInitControls As Boolean = True
    ''' <summary>
    ''' Decides whether Save inserts or updates. Add sets it; Save and Cancel clear it.
    ''' </summary>
    Private m_bInsertMode As Boolean = False
    ''' <summary>
    ''' Makes the first click into the value field select all of its text. Leaving the field resets
    ''' it.
    ''' </summary>
    Private m_GotFocusValue As Boolean = False
    Private m_GotFocusdMinOrderTotal As Boolean = False
    Private m_GotFocusFeeQuickEdit As Boolean = False

    ''' <summary>
    ''' Form key used to look up translated message and column texts.
    ''' </summary>
    Private m_LanguageFormID As Decimal = 0

    ''' <summary>
    ''' The edit fields and Save/Cancel start disabled until a row is selected or Add is pressed.
    ''' </summary>
    Private Sub frmTaxType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        '--
        txtDescr.Enabled = False
        txtdValue.Enabled = False

        btnSave.Enabled = False
        btnCancel.Enabled = False
        '-----------------------
        InitTable()
        ' Cleared only after the grid is bound, so values loaded during binding do not count as
        ' edits.
        m_bInitControls = False

        g_SetIcon(Me)
    End Sub
    Private Sub txtdValue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdValue.Click
        ' Only the first click after focus selects the whole number so typing replaces it; later
        ' clicks just place the caret.
        If Not m_GotFocusValue Then
            m_GotFocusValue = True
            txtdValue.Select(0, txtdValue.Text.Length)
        End If
    End Sub
    Private Sub txtdValue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdValue.LostFocus
        m_GotFocusValue = False
    End Sub
    ''' <summary>
    ''' Also called by Cancel with Nothing arguments to reload the fields from the current row.
    ''' </summary>
    Private Sub grdTaxType_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTaxType.SelectionChanged
        txtDescr.Enabled = True
        btnDelete.Enabled = True
        txtdValue.Enabled = True

        ' Reset first, so it stays 0 if reading the row's cells throws.
        m_SelectedID = 0
        If grdTaxType.SelectedRows.Count > 0 Then
            Dim oRow = grdTaxType.SelectedRows.Item(0)
            If Not oRow Is Nothing Then
                Try
                    m_bInitControls = True
                    txtdValue.Value = g_GetFieldDecimal(oRow.Cells("dValue").Value)
                    txtDescr.Text = g_GetFieldText(oRow.Cells("Descr").Value, "")
                    m_SelectedID = g_GetFieldDecimal(oRow.Cells("ID").Value)
                    m_bInitControls = False
                Catch ex As Exception
                End Try
            End If
        Else
            ' With no selected row, the fields are cleared and disabled under the init flag, so
            ' clearing them does not start edit mode.
            m_bInitControls = True
            txtDescr.Enabled = False
            txtdValue.Enabled = False
            txtDescr.Text = ""
            txtdValue.Value = 0
            m_bInitControls = False
        End If
    End Sub
    Private Sub grdTaxType_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdTaxType.RowsAdded
        ' Sets the height of each newly added row to 40. For example, 3 rows added at index 5
        ' cover rows 5 to 7.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdTaxType.Rows(i).Height = 40
        Next
    End Sub
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim dbk As New BrabeLioDataContext(g_strConnectionString)
            ' Compares trimmed, upper-cased names and excludes the current ID. For example, " vat"
            ' matches an existing "VAT". In insert mode the ID is 0, so every row with a nonzero
            ' ID is checked.
            Dim oExisting = (From tt In dbk.tTaxTypes Where tt.Descr.Trim.ToUpper = txtDescr.Text.Trim.ToUpper AndAlso tt.ID <> m_SelectedID Select tt).FirstOrDefault
            If Not oExisting Is Nothing Then
                MsgBox(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Tax Type Already Exists in Database"))
                ' On a duplicate, Cancel restores the selected row's values. Exit Try then skips
                ' the save, but the closing calls below still run.
                btnCancel_Click(Me, Nothing)
                Exit Try
            End If

            If m_bInsertMode Then
                Dim db As New BrabeLioDataContext(g_strConnectionString)
                Dim oTax As New tTaxType
                oTax.Descr = txtDescr.Text
                oTax.dValue = g_GetFieldDecimal(txtdValue.Value)
                ' IsDirty is set on both insert and update.
                oTax.IsDirty = True
                db.tTaxTypes.InsertOnSubmit(oTax)
                db.SubmitChanges()
                ' Reloads from the database, so the new row appears with its stored ID.
                InitTable()
            Else
                If grdTaxType.SelectedRows.Count > 0 Then
                    Dim oRow = grdTaxType.SelectedRows.Item(0)
                    If Not oRow Is Nothing Then
                        Try
                            ' The update uses the ID from the grid's selected row, loads that
                            ' entity in a fresh context and lets SubmitChanges write the changed
                            ' fields.
                            Dim tid = g_GetFieldDecimal(oRow.Cells("ID").Value)
                            Dim db As New BrabeLioDataContext(g_strConnectionString)
                            Dim oTax = (From tt In db.tTaxTypes Where tt.ID = tid Select tt).FirstOrDefault
                            If Not oTax Is Nothing Then
                                oTax.Descr = txtDescr.Text
                                oTax.dValue = g_GetFieldDecimal(txtdValue.Value)
                                oTax.IsDirty = True
                                db.SubmitChanges()
                                InitTable()
                            End If
                        Catch ex As Exception
                            g_ErrorMessage("updating TaxType table", ex.Message, "Attention", False)
                        End Try
                    End If
                End If
            End If
        Catch ex1 As Exception
            MsgBox(ex1.Message)
        End Try
        '--
        EnableControlsForEditMode(False)
        ' Reached after success, a duplicate, or any caught error, so the form leaves edit mode in
        ' every case.
        m_bInsertMode = False
    End Sub
    ''' <summary>
    ''' Only user edits switch to edit mode; code changes under m_bInitControls are ignored.
    ''' </summary>
    Private Sub txtDescr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged
        If Not m_bInitControls Then
            EnableControlsForEditMode(True)
        End If
    End Sub
    ''' <summary>
    ''' When the trimmed text has exactly one character, the text is upper-cased and the caret is
    ''' placed at position 1. For example, "t" becomes "T".
    ''' </summary>
    Private Sub txtDescr_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescr.KeyUp
        '--if first letter is small letter convert to CAPITAL
        If txtDescr.Text.Trim.Length > 0 Then
            If txtDescr.Text.Trim.Length = 1 Then
                txtDescr.Text = txtDescr.Text.ToUpper
                txtDescr.SelectionStart = 1
                txtDescr.SelectionLength = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' When the text ends in a space and the caret is at the end, the next printable key
    ''' is upper-cased and appended here. e.Handled stops the normal insert, so the character is not
    ''' added twice.
    ''' </summary>
    Private Sub txtDescr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDescr.KeyPress
        Dim iTextLen As Integer = txtDescr.Text.Length
        Dim strTemp As String = txtDescr.Text
        If iTextLen > 0 Then
            If strTemp(iTextLen - 1) = " " Then
                If txtDescr.SelectionStart = iTextLen Then
                    If Not Char.IsControl(e.KeyChar) Then
                        e.Handled = True
                        ' Assigning Text moves the caret, so the next step puts it after the new
                        ' character. For example, "sales " plus 't' gives "sales T" with the caret
                        ' at 7.
                        txtDescr.Text += e.KeyChar.ToString.ToUpper    'display pressed keyChar
                        '------set cursor to end ------
                        txtDescr.SelectionStart = iTextLen + 1
                        '--- call key up
                        txtDescr_KeyUp(Me, Nothing)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the description field: value changes made by code do not start edit mode.
    ''' </summary>
    Private Sub txtdValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdValue.TextChanged
        If Not m_bInitControls Then
            EnableControlsForEditMode(True)
        End If
    End Sub
    ''' <summary>
    ''' Enters edit mode first, then clears both fields while the init flag is set. m_SelectedID 0
    ''' makes the duplicate check cover all rows.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        EnableControlsForEditMode(True)
        m_bInitControls = True
        txtDescr.Enabled = True
        txtdValue.Enabled = True
        m_bInsertMode = True
        m_SelectedID = 0
        txtDescr.Text = ""
        txtdValue.Value = 0
        txtDescr.Focus()
        m_bInitControls = False
    End Sub
    ''' <summary>
    ''' Discards unsaved typing by reloading the fields from the grid's current selection, then
    ''' leaves edit mode.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bInsertMode = False
        grdTaxType_SelectionChanged(Me, Nothing)
        EnableControlsForEditMode(False)
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    '==============================================================================================================================================================================
    Private Sub InitTable()
        ' Unbinds the grid before the old data is disposed, so the grid is never attached to a
        ' disposed table.
        Dim sSQL As String = ""
        '---
        grdTaxType.DataSource = Nothing
        If Not m_Data Is Nothing Then m_Data.Dispose()
        m_Data = New clsData
        ' Rows come back sorted by description, which sets the grid's display order.
        sSQL = " SELECT tTaxType.ID, tTaxType.Descr, tTaxType.dValue " & _
          "          FROM   tTaxType  " & _
          " ORDER BY tTaxType.Descr"
        '-----------------------------------------------------------------------
        m_Data._AddTable(sSQL, "tTaxType", "ID")
        '-----------------------------------------------------------------------
        PrepareDataset(m_Data._DataSet)
        ' Binds to the first table of the dataset that PrepareDataset handed to the new manager.
        grdTaxType.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        m_clsDataManager.SetGridVisuals(grdTaxType)
    End Sub
    '----------------------------------------------------------------------------------------------
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        ' Disposes any earlier manager, creates one for tTaxType and defines three columns.
        ' Returns True only if a manager was created and setup did not throw.
        Dim bRetval As Boolean = False
        Dim sTableName As String = "tTaxType"
        Try
            If Not m_clsDataManager Is Nothing Then m_clsDataManager.Dispose()
            '------------------------( table name )  
            m_clsDataManager = clsManageData.GetNewManager(sTableName)
            If Not m_clsDataManager Is Nothing Then
                '------ assign dataset
                m_clsDataManager.p_DataSet = ds
                '----------------------------------- columns ----------------------------------------
                '---------------------------------------------------------------------(colname, type, displayname, readonly, width, format, visible, align)
                m_clsDataManager.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                ' Header texts come from the language table, with the English strings as
                ' fallbacks. The N2 format shows a value like 7.5 as 7.50.
                m_clsDataManager.AddColumn("Descr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "TaxType Name"), True, 250, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("dValue", 1, g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Value"), True, 80, "N2", 1, DataGridViewContentAlignment.MiddleLeft)

                grdTaxType.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
                bRetval = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        '---
        Return bRetval
    End Function
    '=================================================================================
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        ' In edit mode only Save and Cancel stay enabled, and the grid is locked so the selection
        ' cannot change during an edit. Passing False reverses every setting.
        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit

        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit

        grdTaxType.Enabled = Not bGoToEdit
    End Sub
End Class
