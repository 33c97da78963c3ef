''' <summary>
''' Maintains the street list: a grid bound to a fresh query of undeleted streets, an edit panel
''' (description, fee, web flag) filled from the selected row, and buttons that write through a LINQ
''' to SQL data context and then reload the grid. m_bInitControls is raised whenever code itself
''' fills the edit controls, so only user edits switch the form into edit mode, which locks the grid
''' and the other buttons until Save or Cancel. Streets are never removed, only flagged IsDeleted,
''' and each street written is also flagged IsDirty. Replace mode, started by btnDuplicate,
''' remembers one street and, on the next grid click on another street, moves its contacts to that
''' street and flags it deleted.
''' </summary>
Public Class frmStreet

#Region " members "

    ''' <summary>
    ''' Holds the loaded street table; InitTable disposes it and creates a new one on every reload.
    ''' </summary>
    Public m_Data As New clsData
    ''' <summary>
    ''' ID of the row last shown in the edit controls; btnSave updates this street unless insert
    ''' mode is on.
    ''' </summary>
    Private m_SelectedID As Decimal = 0
    ''' <summary>
    ''' Rebuilt by PrepareDataset on every reload; the grid binds to the first table of its
    ''' p_DataSet.
    ''' </summary>
    Private m_clsDataManager As clsManageData = Nothing

    ''' <summary>
    ''' True while code fills the edit controls, so EditControls_Changed does not take the change
    ''' events for a user edit.
    ''' </summary>
    Private m_bInitControls As Boolean = False
    ''' <summary>
    ''' Set by btnAdd so btnSave inserts a new street instead of updating m_SelectedID; cleared
    ''' after save, delete or cancel.
    ''' </summary>
    Private m_bInsertMode As Boolean = False
    ''' <summary>
    ''' Set by btnDuplicate: the street to be replaced by the next street clicked in the grid.
    ''' </summary>
    Private m_DuplicateID As Decimal = 0
    ''' <summary>
    ''' Key for this form's localized strings; each _GetStringByControlID call passes it with a
    ''' message number and an English default.
    ''' </summary>
    Private m_LanguageFormID As Decimal = 0

#End Region

#Region "init"
    Sub New()

        MyBase.New()

        ' Change events raised while InitializeComponent sets control values must not switch the
        ' form into edit mode.
        m_bInitControls = True
        InitializeComponent()
        m_bInitControls = False

    End Sub

    Private Sub frmStreet_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The form ID must be known before any localized string is asked for, including the grid
        ' headers built by InitTable.
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        m_bInitControls = True

        ' Starts in browse mode: grid and list buttons enabled, Save and Cancel disabled.
        EnableControlsForEditMode(False)

        InitTable()

        m_bInitControls = False
        g_SetIcon(Me)

    End Sub

    Private Sub grdStreet_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdStreet.SelectionChanged
        ' Also called directly by btnCancel with a Nothing argument, to put the selected row's
        ' stored values back into the edit controls.
        If grdStreet.SelectedRows.Count > 0 Then
            Dim r As DataGridViewRow = grdStreet.SelectedRows(0)
            If r IsNot Nothing Then
                Try
                    ' Filling the controls fires their change events; the flag keeps them from
                    ' entering edit mode.
                    m_bInitControls = True
                    m_SelectedID = g_GetFieldDecimal(r.Cells("ID").Value)
                    txtDescr.Text = g_GetFieldText(r.Cells("Descr").Value, "")
                    txtFee.Value = g_GetFieldDecimal(r.Cells("Fee").Value)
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
    ''' In replace mode (after btnDuplicate) a click on another street offers to move every contact of
    ''' the duplicate to it and to delete the duplicate.
    ''' </summary>
    Private Sub grdStreet_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdStreet.CellClick
        ' Acts only in replace mode and on data rows; a header click has RowIndex -1.
        If m_DuplicateID = 0 OrElse e.RowIndex < 0 Then Exit Sub

        Dim OriginalID As Decimal = g_GetFieldDecimal(grdStreet.Rows(e.RowIndex).Cells("ID").Value)
        ' Clicking the duplicate itself does nothing and keeps replace mode on.
        If OriginalID = m_DuplicateID Then Exit Sub

        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            ' Both streets are read in one context, so the contact changes and the delete flag go
            ' to the database in the single SubmitChanges below.
            Dim oDuplicate As tStreet = (From t In db.tStreets Where t.ID = m_DuplicateID Select t).FirstOrDefault
            Dim oOriginal As tStreet = (From t In db.tStreets Where t.ID = OriginalID Select t).FirstOrDefault
            If oDuplicate IsNot Nothing AndAlso oOriginal IsNot Nothing Then
                If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "All contacts pointing to the street ") & g_GetFieldText(oDuplicate.Descr, "") &
                                   g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, " are going to change, pointing to ") & g_GetFieldText(oOriginal.Descr, "") & vbNewLine & vbNewLine &
                                   g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Are you sure you want to replace the selected Street?"),
                                   "Replace", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    ' The query does not filter on IsDeleted, so contacts flagged deleted are
                    ' moved too.
                    For Each oContact As tCustomerContact In (From t In db.tCustomerContacts Where t.StreetID = m_DuplicateID Select t)
                        oContact.StreetID = OriginalID
                    Next
                    ' The duplicate is flagged, not removed, and drops out of the grid because
                    ' InitTable selects only undeleted streets.
                    oDuplicate.IsDeleted = True
                    oDuplicate.IsDirty = True
                    db.SubmitChanges()
                    InitTable()
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("replacing street", ex.Message, "Attention", False)
        End Try

        ' Replace mode ends after any click on another street, whether the user confirmed,
        ' declined or the write failed.
        SetDuplicateMode(0)
    End Sub

    Private Sub grdStreet_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles grdStreet.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdStreet.Rows(i).Height = 40
        Next
    End Sub

#End Region

#Region "buttons"

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try
            Dim sDescr As String = txtDescr.Text.Trim
            Dim SelectedID As Decimal = m_SelectedID
            ' In insert mode the ID is 0, so the name check below excludes no existing street.
            If m_bInsertMode Then SelectedID = 0
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            ' A name held by another undeleted street blocks the save: renaming street 7 to the
            ' name of undeleted street 12 is refused, while keeping street 7's own name passes
            ' because its own ID is excluded.
            Dim oExisting As tStreet = (From t In db.tStreets Where t.Descr = sDescr AndAlso Not t.IsDeleted AndAlso t.ID <> SelectedID Select t).FirstOrDefault
            If oExisting IsNot Nothing Then
                MsgBox(g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Street Already Exists in Database"), MsgBoxStyle.OkOnly)
                ' A refused save drops the edit: Cancel puts back the selected row's values and
                ' leaves edit mode.
                btnCancel_Click(Me, Nothing)
                Exit Sub
            End If

            Dim oStreet As tStreet
            If m_bInsertMode Then
                oStreet = New tStreet
                db.tStreets.InsertOnSubmit(oStreet)
            Else
                ' If this street is no longer found, nothing is written.
                oStreet = (From t In db.tStreets Where t.ID = SelectedID Select t).FirstOrDefault
            End If
            If oStreet IsNot Nothing Then
                oStreet.Descr = sDescr
                oStreet.Fee = txtFee.Value
                oStreet.IsForWeb = chkIsForWeb.Checked
                oStreet.IsDirty = True
                db.SubmitChanges()
                InitTable()
            End If
        Catch ex As Exception
            g_ErrorMessage("saving street", ex.Message, "Attention", False)
        End Try
        ' Reached after errors too, so a failed save still leaves edit mode with the typed values
        ' left in the controls.
        EnableControlsForEditMode(False)
        m_bInsertMode = False

    End Sub

    ''' <summary>
    ''' Any user change to the three edit controls locks the grid and the other buttons until Save
    ''' or Cancel.
    ''' </summary>
    Private Sub EditControls_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged, txtFee.ValueChanged, chkIsForWeb.CheckedChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Try
            If grdStreet.SelectedRows.Count > 0 Then
                If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Are you sure you want to delete the selected Street"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    Dim id As Decimal = g_GetFieldDecimal(grdStreet.SelectedRows(0).Cells("ID").Value)
                    Dim db As New BrabeLioDataContext(g_strConnectionString)
                    Dim oStreet As tStreet = (From t In db.tStreets Where t.ID = id Select t).FirstOrDefault
                    If oStreet IsNot Nothing Then
                        ' Only the street is flagged; contacts that point to it are left
                        ' unchanged.
                        oStreet.IsDeleted = True
                        oStreet.IsDirty = True
                        db.SubmitChanges()
                        InitTable()
                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("deleting street", ex.Message, "Attention", False)
        End Try
        EnableControlsForEditMode(False)
        m_bInsertMode = False

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        EnableControlsForEditMode(True)
        m_bInsertMode = True
        ' Clearing the controls must not count as a user edit; edit mode was already switched on
        ' above.
        m_bInitControls = True
        txtDescr.Text = ""
        txtFee.Value = 0
        ' New streets default to being shown for the web.
        chkIsForWeb.Checked = True
        m_bInitControls = False

        txtDescr.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bInsertMode = False
        ' Refills the edit controls from the still-selected row, undoing any unsaved edits.
        grdStreet_SelectionChanged(Me, Nothing)
        EnableControlsForEditMode(False)
    End Sub

    ''' <summary>
    ''' Sets the quick fee on the selected street.
    ''' </summary>
    Private Sub btnQuickEditFee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuickEditFee.Click
        Try
            If grdStreet.SelectedRows.Count > 0 Then
                Dim id As Decimal = g_GetFieldDecimal(grdStreet.SelectedRows(0).Cells("ID").Value)
                Dim db As New BrabeLioDataContext(g_strConnectionString)
                Dim oStreet As tStreet = (From t In db.tStreets Where t.ID = id Select t).FirstOrDefault
                If oStreet IsNot Nothing Then
                    ' Writes only the fee, taken straight from txtQuickFee, without passing
                    ' through edit mode.
                    oStreet.Fee = txtQuickFee.Value
                    oStreet.IsDirty = True
                    db.SubmitChanges()
                    InitTable()
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("saving street", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Starts (or, pressed again, ends) replace mode for the selected street.
    ''' </summary>
    Private Sub btnDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplicate.Click
        ' A second press, or a press with no row selected, ends replace mode.
        If m_DuplicateID = 0 AndAlso grdStreet.SelectedRows.Count > 0 Then
            SetDuplicateMode(g_GetFieldDecimal(grdStreet.SelectedRows(0).Cells("ID").Value))
        Else
            SetDuplicateMode(0)
        End If
    End Sub

    Private Sub SetDuplicateMode(ByVal DuplicateID As Decimal)
        m_DuplicateID = DuplicateID
        ' The button turns light red while replace mode is on, as the cue that the next grid click
        ' replaces.
        If m_DuplicateID > 0 Then
            btnDuplicate.BackColor = Color.FromArgb(255, 192, 192)
        Else
            btnDuplicate.BackColor = SystemColors.Control
            ' Restores the normal system drawing of the button after its back color was changed.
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

        ' The grid is detached before the old data is disposed, so it is never left bound to a
        ' disposed dataset.
        grdStreet.DataSource = Nothing
        If m_Data IsNot Nothing Then
            m_Data.Dispose()
        End If

        m_Data = New clsData
        strSel = " SELECT tStreet.ID, tStreet.Descr, tStreet.Fee, tStreet.IsForWeb " & _
                 "          FROM   tStreet   " & _
                 "   WHERE tStreet.IsDeleted = 0 " & _
                 " ORDER BY tStreet.Descr"

        m_Data._AddTable(strSel, "tStreet", "ID")

        ' PrepareDataset hands m_Data's dataset to the new manager, which is why the grid is then
        ' bound through m_clsDataManager.
        PrepareDataset(m_Data._DataSet)
        grdStreet.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        m_clsDataManager.SetGridVisuals(grdStreet)

    End Sub

    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean

        Dim bRetVal As Boolean = False
        Dim strTable As String = "tStreet"

        Try
            If m_clsDataManager IsNot Nothing Then
                ' Each reload disposes the previous manager before taking a new one.
                m_clsDataManager.Dispose()
            End If

            m_clsDataManager = clsManageData.GetNewManager(strTable)
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.p_DataSet = ds

                ' The grid handlers read each row's ID cell, so this column must stay in the table
                ' even though it is given no width.
                m_clsDataManager.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("Descr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Street Name"), True, 200, "", 0, DataGridViewContentAlignment.MiddleLeft)
                ' Fee is given format N2, so 3.5 shows as 3.50.
                m_clsDataManager.AddColumn("Fee", 1, g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "Fee"), True, 80, "N2", 1, DataGridViewContentAlignment.MiddleRight)
                m_clsDataManager.AddColumn("IsForWeb", 2, g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "For Web"), True, 70, "", 2, DataGridViewContentAlignment.MiddleCenter)

                grdStreet.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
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
    ''' Edit and browse modes exclude each other: in edit mode only Save and Cancel work, so the
    ''' selection cannot change under unsaved edits and replace mode cannot start.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit
        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit
        grbQuickEdit.Enabled = Not bGoToEdit
        btnDuplicate.Enabled = Not bGoToEdit
        grdStreet.Enabled = Not bGoToEdit
    End Sub
#End Region

End Class
