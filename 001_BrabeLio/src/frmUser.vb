Option Compare Text

Public Class frmUser
    ''' <summary>
    ''' Holds the users table loaded by InitTable, which disposes and replaces it on every refresh.
    ''' The waiter and driver handlers look up and update the selected user's row in it.
    ''' </summary>
    Public m_Data As New clsData
    ''' <summary>
    ''' ID of the user in the selected grid row, 0 until a row is selected. ID 1 is treated
    ''' throughout as the administrator: it cannot be deleted, renamed or given rights, and it is
    ''' the only user whose admin password box can be changed.
    ''' </summary>
    Private m_SelectedID As Decimal = 0.0
    Private m_OriginalPassword As String
    ''' <summary>
    ''' Rebuilt by PrepareDataset on every InitTable call; the grid is bound to the first table of
    ''' its p_DataSet.
    ''' </summary>
    Dim m_clsDataManager As clsManageData = Nothing
    ''' <summary>
    ''' While True, the text and check handlers neither switch to edit mode nor write waiter or
    ''' driver rows, so values filled in by code are not taken as user edits. It starts True so
    ''' nothing reacts during load, and EnableControlsForEditMode always leaves it False.
    ''' </summary>
    Dim m_bInitControls As Boolean = True
    ''' <summary>
    ''' True from btnAdd until a save, delete or cancel; it decides whether btnSave inserts a new
    ''' user or updates the selected one.
    ''' </summary>
    Dim m_bInsertMode As Boolean = False
    Dim m_bRefreshSelection As Boolean = False
    Public m_DataMetric As New clsData
    ''' <summary>
    ''' Found in Load from this form's type name and passed with a message number to
    ''' _GetStringByControlID for the delete and password messages.
    ''' </summary>
    Private m_LanguageFormID As Decimal = 0.0

    Private Sub frmUser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sTmp As String = ""

        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        ' The edit fields and Save/Cancel start disabled; grdUser_SelectionChanged enables the
        ' fields once a row is selected, and edit mode enables Save and Cancel.
        txtUserName.Enabled = False
        txtsIDPassword.Enabled = False
        txtsPassword.Enabled = False
        btnSave.Enabled = False
        btnCancel.Enabled = False

        ' Must run before any row can be selected, since it fills m_Data and binds the grid.
        InitTable()

        ' The text box limit comes from the global length, while the number box below shows the
        ' stored parameter, which defaults to "3" when absent.
        txtsIDPassword.MaxLength = g_iUserPasswordLength

        g_DBParameter.GetDBParameter("UserPasswordLength", sTmp, "3", False, False)
        ' Any failure in parsing the stored text or assigning it drops the box to 3; for example,
        ' a stored "abc" shows 3.
        Try
            txtUserPasswordLength.Value = Integer.Parse(sTmp)
        Catch ex As Exception
            txtUserPasswordLength.Value = 3
        End Try

        txtsPassword.MaxLength = g_iAdminPasswordLength
        txtsPassword1.MaxLength = g_iAdminPasswordLength

        ' sTmp is reused here; the default for the admin length is "4", and the same fallback
        ' applies.
        g_DBParameter.GetDBParameter("AdminPasswordLength", sTmp, "4", False, False)
        Try
            txtAdminPasswordLength.Value = Integer.Parse(sTmp)
        Catch ex As Exception
            txtAdminPasswordLength.Value = 4
        End Try

        g_SetIcon(Me)


    End Sub

    ''' <summary>
    ''' Copies the selected row into the edit fields and decides what may be edited. For ID 1, the
    ''' admin password box is enabled but read-only until btnChangePassword unlocks it, the name is
    ''' read-only, and the waiter and driver boxes are disabled. btnCancel also calls this to
    ''' discard typed values.
    ''' </summary>
    Private Sub grdUser_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdUser.SelectionChanged
        txtUserName.Enabled = True
        btnDelete.Enabled = True

        Dim row As DataGridViewRow
        If grdUser.SelectedRows.Count > 0 Then
            ' fill selction
            row = grdUser.SelectedRows(0)
            If Not row Is Nothing Then
                Try
                    ' Set before filling, so the TextChanged and CheckedChanged handlers only
                    ' refresh captions and do not enter edit mode or touch the database.
                    m_bInitControls = True

                    txtUserName.Text = g_GetFieldText(row.Cells("UserName").Value, "")
                    txtsPassword.Text = g_GetFieldText(row.Cells("sPassword").Value, "")
                    txtsIDPassword.Text = g_GetFieldText(row.Cells("sIDPassword").Value, "")

                    m_SelectedID = g_GetFieldDecimal(row.Cells("ID").Value)
                    ' The repeat box is cleared so that a later admin password save compares
                    ' against a fresh entry.
                    txtsPassword1.Text = ""
                    If m_SelectedID = 1 Then
                        If txtsPassword.Text.Trim.Length = 0 Then
                            txtsPassword.Text = "9559" 'give a cholose admin password for first time.
                        End If
                        m_OriginalPassword = txtsPassword.Text

                    End If

                    txtsPassword.Enabled = m_SelectedID = 1
                    txtsPassword.ReadOnly = True

                    txtUserName.ReadOnly = m_SelectedID = 1

                    btnChangePassword.Enabled = m_SelectedID = 1

                    txtsPassword1.Enabled = False

                    txtsIDPassword.Enabled = True

                    If m_SelectedID = 1 Then
                        chkUserWaiter.Enabled = False
                        chkUserDriver.Enabled = False
                    Else
                        chkUserWaiter.Enabled = True
                        chkUserDriver.Enabled = True
                        ' The query gives 0 when the user has no waiter row, so any positive ID
                        ' means checked.
                        chkUserWaiter.Checked = g_GetFieldDecimal(row.Cells("PersonWaiterID").Value) > 0
                        ' Called directly because setting Checked to its current value raises no
                        ' CheckedChanged, yet the caption must still follow this row; with the
                        ' flag set, the handler only updates the caption.
                        chkUserWaiter_CheckedChanged(Me, Nothing)
                        chkUserDriver.Checked = g_GetFieldDecimal(row.Cells("PersonDriverID").Value) > 0
                        chkUserDriver_CheckedChanged(Me, Nothing)
                    End If
                    m_bInitControls = False
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub grdUser_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdUser.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            ' For example, with RowIndex 0 and RowCount 5, rows 0 to 4 each get height 40.
            grdUser.Rows(i).Height = 40
        Next
    End Sub

    ''' <summary>
    ''' Validates the entries, then either inserts a new person and user or updates the selected
    ''' user, and finally leaves edit mode.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' txtsPassword is writable only after btnChangePassword unlocked it, so the repeat
            ' check applies only to an admin password change; Option Compare Text makes this
            ' comparison case-insensitive.
            If txtsPassword.ReadOnly = False And txtsPassword.Text <> txtsPassword1.Text Then
                MsgBox(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Admin password is not identical to the repeated one."))
            Else
                Dim l_DataContext As New BrabeLioDataContext(g_strConnectionString)
                ' A new user has no row of its own yet: the selected row is not left out of the check.
                Dim l_SelectedID As Decimal = If(m_bInsertMode, 0, m_SelectedID)

                ' Names are compared trimmed and upper-cased among undeleted users, skipping the
                ' user's own row. Editing ID 5 named "Anna" without renaming finds no match, while
                ' adding " anna" when "Anna" exists does.
                Dim l_tUser = (From t As tUser In l_DataContext.tUsers
                            Where t.UserName.Trim.ToUpper = txtUserName.Text.Trim.ToUpper AndAlso t.IsDeleted = False AndAlso t.ID <> l_SelectedID
                            Select t).FirstOrDefault

                If Not l_tUser Is Nothing Then
                    MsgBox("User Already Exists in Database")
                    ' Cancel reloads the selected row's values into the fields, so the conflicting
                    ' name is discarded.
                    btnCancel_Click(Me, Nothing)
                Else

                    Dim l_tPerson As tPerson
                    Dim l_tNewUser As tUser
                    If m_bInsertMode Then
                        ' insert person first
                        l_DataContext = New BrabeLioDataContext(g_strConnectionString)
                        l_tPerson = New tPerson
                        l_DataContext.tPersons.InsertOnSubmit(l_tPerson)
                        l_DataContext.SubmitChanges()

                        ' insert user
                        l_tNewUser = New tUser
                        l_tNewUser.UserName = txtUserName.Text
                        l_tNewUser.sIDPassword = txtsIDPassword.Text
                        l_tNewUser.sPassword = txtsPassword.Text
                        l_tNewUser.PersonID = l_tPerson.ID

                        l_DataContext.tUsers.InsertOnSubmit(l_tNewUser)
                        l_DataContext.SubmitChanges()

                        ' The new user receives a copy of every tFoodGroupUser row of the admin
                        ' user, with only UserID replaced by the new ID, so its food group layout
                        ' starts out the same as the admin's.
                        g_ExecuteNonQuery(" INSERT INTO tFoodGroupUser (FoodGroupID, UserID, iOrder, iColumn, iColor, IsExpandable, IsParentButtonOnTop, iCatalogStyle) " & _
                            " SELECT FoodGroupID, " & l_tNewUser.ID.ToString & ", iOrder, iColumn, iColor, IsExpandable, IsParentButtonOnTop, iCatalogStyle " & _
                            " FROM tFoodGroupUser WHERE UserID = " & g_AdminUserID.ToString)

                        InitTable()
                    Else
                        ' The row to update is the grid's selected row, loaded again in a new
                        ' context so that only the three edited fields are written.
                        If grdUser.SelectedRows.Count > 0 Then
                            Dim row As DataGridViewRow
                            row = grdUser.SelectedRows(0)
                            If Not row Is Nothing Then
                                Try
                                    Dim l_iUserID As Decimal = g_GetFieldDecimal(row.Cells("ID").Value)

                                    Dim l_KitchenDC As BrabeLioDataContext = New BrabeLioDataContext(g_strConnectionString)
                                    Dim l_tEditUser = (From t As tUser In l_KitchenDC.tUsers
                                              Where t.ID = l_iUserID
                                              Select t).FirstOrDefault

                                    If Not l_tEditUser Is Nothing Then

                                        l_tEditUser.UserName = txtUserName.Text
                                        l_tEditUser.sIDPassword = txtsIDPassword.Text
                                        ' For users other than ID 1, this writes back the password
                                        ' loaded with the row, since their box stays read-only.
                                        l_tEditUser.sPassword = txtsPassword.Text

                                        l_KitchenDC.SubmitChanges()
                                        InitTable()

                                    End If

                                Catch ex As Exception
                                    g_ErrorMessage("saving user", ex.Message, "Attention", False)
                                End Try

                            End If
                        End If
                    End If
                End If

                ' Runs after an insert, an update or a duplicate name, leaving edit mode and
                ' unlocking the grid. On the mismatch branch the form stays in edit mode so the
                ' password can be retyped.
                EnableControlsForEditMode(False)
                m_bInsertMode = False
            End If
        Catch ex As Exception
            g_ErrorMessage("saving user", ex.Message, "Attention", False)
        End Try

    End Sub

    ''' <summary>
    ''' Typing a name enters edit mode, which locks the grid and Add, Delete and Close, so the
    ''' selection cannot change until Save or Cancel.
    ''' </summary>
    Private Sub txtUserName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged
        If m_bInitControls Then Exit Sub
        EnableControlsForEditMode(True)
    End Sub

    ''' <summary>
    ''' When the user toggles the box, the waiter row is written to the database at once, outside
    ''' Save and Cancel. When called with the flag set, it only updates the caption.
    ''' </summary>
    Private Sub chkUserWaiter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUserWaiter.CheckedChanged
        If Not m_bInitControls Then
            Dim dr As DataRow = Nothing
            ' g_GetRow finds the selected user's row in m_Data by ID; with no loaded tables or no
            ' match, nothing is written.
            If m_Data._DataSet.Tables.Count > 0 Then
                dr = g_GetRow(m_Data._DataSet, m_SelectedID, "ID")
            End If
            If Not dr Is Nothing Then

                Dim l_DataContext As New BrabeLioDataContext(g_strConnectionString)
                If chkUserWaiter.Checked Then


                    Dim l_tPersonWaiter As New tPersonWaiter

                    ' The new waiter is linked to the user's person, not to the user itself.
                    l_tPersonWaiter.PersonID = DirectCast(dr.Item("PersonID"), Decimal?)
                    l_DataContext.tPersonWaiters.InsertOnSubmit(l_tPersonWaiter)
                    l_DataContext.SubmitChanges()

                    ' Storing the generated ID keeps the row in step with the database, so
                    ' unchecking can find and delete this waiter; AcceptChanges marks the edit as
                    ' not pending.
                    dr.Item("PersonWaiterID") = l_tPersonWaiter.ID
                    m_Data._DataSet.AcceptChanges()
                Else
                    ' The ID comes from the row, set either by InitTable's join or by the insert
                    ' branch above.
                    Dim l_PersonWaiterID = CDec(dr.Item("PersonWaiterID"))
                    Dim l_tPersonWaiter = (From t As tPersonWaiter In l_DataContext.tPersonWaiters
                                    Where t.ID = l_PersonWaiterID
                                    Select t).FirstOrDefault

                    If Not l_tPersonWaiter Is Nothing Then
                        l_DataContext.tPersonWaiters.DeleteOnSubmit(l_tPersonWaiter)
                        l_DataContext.SubmitChanges()
                        ' 0 is the same no-waiter value that the query's ISNULL gives.
                        dr.Item("PersonWaiterID") = 0
                        m_Data._DataSet.AcceptChanges()
                    End If
                End If
            End If
        End If

        ' The caption is set on every call, including the direct calls from
        ' grdUser_SelectionChanged.
        If chkUserWaiter.Checked Then
            chkUserWaiter.Text = "Waiter is Enabled"
        Else
            chkUserWaiter.Text = "Waiter is Disabled"
        End If
    End Sub

    ''' <summary>
    ''' Works like the waiter handler, but for tPersonDriver rows and the PersonDriverID column.
    ''' </summary>
    Private Sub chkUserDriver_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUserDriver.CheckedChanged
        If Not m_bInitControls Then
            Dim dr As DataRow = Nothing
            If m_Data._DataSet.Tables.Count > 0 Then
                dr = g_GetRow(m_Data._DataSet, m_SelectedID, "ID")
            End If
            If Not dr Is Nothing Then

                Dim l_DataContext As New BrabeLioDataContext(g_strConnectionString)
                If chkUserDriver.Checked Then


                    Dim l_tPersonDriver As New tPersonDriver

                    l_tPersonDriver.PersonID = DirectCast(dr.Item("PersonID"), Decimal?)
                    l_DataContext.tPersonDrivers.InsertOnSubmit(l_tPersonDriver)
                    l_DataContext.SubmitChanges()

                    dr.Item("PersonDriverID") = l_tPersonDriver.ID
                    m_Data._DataSet.AcceptChanges()
                Else
                    Dim l_PersonDriverID = CDec(dr.Item("PersonDriverID"))
                    Dim l_tPersonDriver = (From t As tPersonDriver In l_DataContext.tPersonDrivers
                                    Where t.ID = l_PersonDriverID
                                    Select t).FirstOrDefault

                    If Not l_tPersonDriver Is Nothing Then
                        l_DataContext.tPersonDrivers.DeleteOnSubmit(l_tPersonDriver)
                        l_DataContext.SubmitChanges()
                        dr.Item("PersonDriverID") = 0
                        m_Data._DataSet.AcceptChanges()
                    End If
                End If
            End If
        End If

        If chkUserDriver.Checked Then
            chkUserDriver.Text = "Driver is Enabled"
        Else
            chkUserDriver.Text = "Driver is Disabled"
        End If
    End Sub

    ''' <summary>
    ''' Works only for ID 1 and only while the admin password is still locked. The dialog gets the
    ''' current password, and only when it reports _OK does the form enter edit mode and unlock both
    ''' password boxes, so Save then requires matching entries.
    ''' </summary>
    Private Sub btnChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePassword.Click
        If m_SelectedID = 1 Then
            If txtsPassword.ReadOnly Then
                Dim frmP As New frmPasswordSelectUser
                frmP._PreselectPassword = txtsPassword.Text
                frmP.ShowDialog()
                If frmP._OK Then
                    EnableControlsForEditMode(True)
                    txtsPassword.ReadOnly = False
                    txtsPassword1.Enabled = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by the three password boxes: keys other than digits and Backspace (character code 8)
    ''' are marked handled and do not reach the box.
    ''' </summary>
    Private Sub txtsPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtsPassword.KeyPress, txtsPassword1.KeyPress, txtsIDPassword.KeyPress
        Dim Acceptable As String = "0123456789"
        If Acceptable.IndexOf(e.KeyChar) < 0 AndAlso Not Asc(e.KeyChar) = 8 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Covers both admin password boxes; any typed change enters edit mode.
    ''' </summary>
    Private Sub txtsPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsPassword.TextChanged, txtsPassword1.TextChanged
        If m_bInitControls Then Exit Sub
        EnableControlsForEditMode(True)
    End Sub

    Private Sub txtsIDPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsIDPassword.TextChanged
        If m_bInitControls Then Exit Sub
        EnableControlsForEditMode(True)

    End Sub

    ''' <summary>
    ''' Accepts IDs above 1 only, which skips the admin and the 0 left when no row has been
    ''' selected.
    ''' </summary>
    Private Sub btnUserRights_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserRights.Click
        If m_SelectedID > 1 Then
            Dim frmR As New frmUserRight
            frmR._UserID = m_SelectedID
            frmR.ShowDialog()
        Else
            ' Admin can not change rights
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If grdUser.SelectedRows.Count > 0 Then
                Dim row As DataGridViewRow
                row = grdUser.SelectedRows(0)
                ' The admin check uses m_SelectedID from the last selection, while the ID to
                ' delete is read again from the grid row.
                If m_SelectedID = 1 Then
                    MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "The Administrator cannot be deleted."), "Warning")
                Else
                    If Not row Is Nothing Then
                        Try
                            If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Are you sure you want to delete the selected User?"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                Dim l_iUserID As Decimal = g_GetFieldDecimal(row.Cells("ID").Value)

                                Dim l_DataContext As BrabeLioDataContext = New BrabeLioDataContext(g_strConnectionString)
                                Dim l_tUser = (From t As tUser In l_DataContext.tUsers
                                          Where t.ID = l_iUserID
                                          Select t).FirstOrDefault
                                If Not l_tUser Is Nothing Then
                                    ' delete user is soft: only change IsDeleted
                                    l_tUser.IsDeleted = True
                                    l_DataContext.SubmitChanges()
                                    ' InitTable's query leaves out rows with isDeleted set, so the
                                    ' user disappears from the grid; its person, waiter and driver
                                    ' rows are not touched.
                                    InitTable()
                                End If
                            End If
                        Catch ex As Exception
                            g_ErrorMessage("deleting user", ex.Message, "Attention", False)
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("deleting user", ex.Message, "Attention", False)
        End Try
        ' Runs on every path, even after a refused or failed delete, leaving edit mode and insert
        ' mode.
        EnableControlsForEditMode(False)
        m_bInsertMode = False
    End Sub

    ''' <summary>
    ''' Enters insert mode with empty fields; the name box is made editable even if the previous
    ''' selection was the admin. Because EnableControlsForEditMode leaves m_bInitControls False,
    ''' clearing the boxes fires their TextChanged handlers, which only repeat edit mode.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        EnableControlsForEditMode(True)
        txtUserName.Enabled = True
        txtUserName.ReadOnly = False
        m_bInsertMode = True
        txtUserName.Text = ""
        txtsIDPassword.Text = ""
        txtsPassword.Text = ""
        btnChangePassword.Enabled = False
        txtUserName.Focus()
    End Sub

    ''' <summary>
    ''' Stores the new length every time the box is validated. Only when it differs from the global
    ''' value, and only if user 1 exists, is the admin's ID password reset to zeros of that length
    ''' (for example, 5 gives "00000") and the global and box limit updated; errors are ignored.
    ''' </summary>
    Private Sub txtUserPasswordLength_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserPasswordLength.Validated
        Dim l_sNewPassword As String = ""
        g_DBParameter.SetDBParameter("UserPasswordLength", txtUserPasswordLength.Text, False, False)
        If g_iUserPasswordLength <> txtUserPasswordLength.Value Then
            Try
                Dim l_DataContext As New BrabeLioDataContext(g_strConnectionString)
                Dim l_tUser = (From t As tUser In l_DataContext.tUsers
                          Where t.ID = 1
                          Select t).FirstOrDefault
                If Not l_tUser Is Nothing Then
                    g_iUserPasswordLength = Convert.ToInt32(txtUserPasswordLength.Value)
                    txtsIDPassword.MaxLength = g_iUserPasswordLength

                    l_sNewPassword = g_Repeat("0"c, g_iUserPasswordLength)
                    l_tUser.sIDPassword = l_sNewPassword

                    l_DataContext.SubmitChanges()
                    MessageBox.Show("The Admin login password is changed to " & l_sNewPassword, "Information")
                    InitTable()
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works like the user length handler, but for the admin password: user 1's sPassword is reset
    ''' to zeros (for example, 4 gives "0000") and both admin password boxes get the new limit.
    ''' </summary>
    Private Sub txtAdminPasswordLength_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdminPasswordLength.Validated
        Dim l_sNewPassword As String = ""
        g_DBParameter.SetDBParameter("AdminPasswordLength", txtAdminPasswordLength.Text, False, False)
        If g_iAdminPasswordLength <> txtAdminPasswordLength.Value Then
            Try
                Dim l_DataContext As New BrabeLioDataContext(g_strConnectionString)
                Dim l_tUser = (From t As tUser In l_DataContext.tUsers
                          Where t.ID = 1
                          Select t).FirstOrDefault
                If Not l_tUser Is Nothing Then
                    g_iAdminPasswordLength = Convert.ToInt32(txtAdminPasswordLength.Value)
                    txtsPassword.MaxLength = g_iAdminPasswordLength
                    txtsPassword1.MaxLength = g_iAdminPasswordLength
                    l_sNewPassword = g_Repeat("0"c, g_iAdminPasswordLength)
                    l_tUser.sPassword = l_sNewPassword
                    l_DataContext.SubmitChanges()
                    MessageBox.Show("The Admin password is changed to " & l_sNewPassword, "Information")
                    InitTable()
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Insert mode is cleared first, then the selected row is reloaded into the fields, discarding
    ''' typed values; after an Add, this shows the row that was selected before it.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bInsertMode = False
        grdUser_SelectionChanged(Me, Nothing)
        EnableControlsForEditMode(False)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The grid is unbound before the old data object is disposed and replaced, so it does not keep
    ''' showing the dataset being released.
    ''' </summary>
    Private Sub InitTable()
        Dim sSQL As String = ""
        grdUser.DataSource = Nothing
        If Not m_Data Is Nothing Then m_Data.Dispose()
        m_Data = New clsData

        ' Returns one row per undeleted user, admin first by ID order. The left joins give 0 in
        ' PersonWaiterID or PersonDriverID when the user's person has no such row, which the check
        ' boxes read as unchecked.
        sSQL = _
           " SELECT tUser.ID, tUser.UserName, tUser.sPassword, tUser.sIDPassword, tUser.PersonID, " & _
           "         ISNULL(tPersonWaiter.ID, 0) PersonWaiterID , ISNULL(tPersonDriver.ID, 0) PersonDriverID   " & _
           "        FROM   tUser   " & _
           "LEFT JOIN  tPersonWaiter on tPersonWaiter.PersonID = tUser.PersonID " & _
           " LEFT JOIN  tPersonDriver on tPersonDriver.PersonID = tUser.PersonID " & _
           " WHERE  tUser.isDeleted = 0 ORDER BY tUser.ID"
        m_Data._AddTable(sSQL, "tUser", "ID")
        ' set visuals
        PrepareDataset(m_Data._DataSet)

        ' The grid is bound to the first table of the dataset that PrepareDataset handed to the
        ' manager.
        grdUser.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        m_clsDataManager.SetGridVisuals(grdUser)
    End Sub

    ''' <summary>
    ''' Disposes any earlier manager, gets one for the tUser entity and registers the seven query
    ''' columns. Only UserName gets True, width 150 and a readable header; all others get False and
    ''' width 0. Returns True only when a manager was obtained; an exception shows a message and
    ''' returns False.
    ''' </summary>
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        PrepareDataset = False
        Dim sEntityName As String = "tUser"
        Try
            If Not m_clsDataManager Is Nothing Then
                m_clsDataManager.Dispose()
            End If
            m_clsDataManager = clsManageData.GetNewManager(sEntityName)
            If Not m_clsDataManager Is Nothing Then
                m_clsDataManager.p_DataSet = ds
                ' columns
                m_clsDataManager.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManager.AddColumn("UserName", 0, "User Name", True, 150, "", 0, DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManager.AddColumn("sPassword", 1, "sPassword", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManager.AddColumn("sIDPassword", 1, "sIDPassword", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManager.AddColumn("PersonID", 1, "PersonID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManager.AddColumn("PersonWaiterID", 1, "PersonWaiterID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManager.AddColumn("PersonDriverID", 1, "PersonDriverID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                ' styles
                grdUser.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                PrepareDataset = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical Or MsgBoxStyle.DefaultButton1, "")
        End Try
    End Function

    ''' <summary>
    ''' Turns edit mode on or off. On enables Save and Cancel and disables Add, Delete, Close and
    ''' the grid, so the selection stays put until the edit ends. m_bInitControls is set while the
    ''' controls change and is always left False, even when a caller had set it.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)

        m_bInitControls = True

        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit

        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit

        grdUser.Enabled = Not bGoToEdit

        m_bInitControls = False
    End Sub
End Class
