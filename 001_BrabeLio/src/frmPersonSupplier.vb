' Maintains the supplier list: non-deleted supplier rows are loaded into a grid, the selected
' row's name and ID are mirrored into a text box, and names are saved, added or soft-deleted
' through LINQ to SQL contexts. After each change, InitTable rebuilds the grid by replacing both
' the data holder and the column manager. A flag is raised while code sets the text box, so only
' user typing moves the buttons into edit mode. Insert mode is set by Add and cleared after Save,
' Cancel or Delete, and it decides whether Save creates a new person and supplier or renames the
' selected one. Option Compare Text makes in-code string comparisons case-insensitive.
Option Compare Text

Imports System.Windows.Forms

Public Class frmPersonSupplier


    ''' <summary>
    ''' Holds the grid's dataset; InitTable disposes it and replaces it on every reload.
    ''' </summary>
    Public m_Data As New clsData
    ''' <summary>
    ''' Stays 0 when no row is selected and in insert mode. Save leaves this ID out of its duplicate
    ''' check, so keeping a supplier's own name does not count as a duplicate.
    ''' </summary>
    Dim m_SelectedID As Decimal = 0
    Dim m_clsDataManager As clsManageData = Nothing
    ''' <summary>
    ''' Starts True so that text changes during loading do not enter edit mode; Load clears it after
    ''' the first InitTable.
    ''' </summary>
    Dim m_bInitControls As Boolean = True
    Dim m_bInsertMode As Boolean = False
    Dim m_GotFocusFee As Boolean = False
    Dim m_GotFocusdMinOrderTotal As Boolean = False
    Dim m_GotFocusFeeQuickEdit As Boolean = False

    Dim m_LanguageFormID As Decimal = 0
    ''' <summary>
    ''' Localization runs first. The name box, Save and Cancel stay disabled until the user selects
    ''' a row or presses Add.
    ''' </summary>
    Private Sub frmPersonSupplier_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        txtsName.Enabled = False
        btnSave.Enabled = False
        btnCancel.Enabled = False

        InitTable()
        m_bInitControls = False
        g_SetIcon(Me)
    End Sub


    ''' <summary>
    ''' Also called by Cancel to restore the text box from the current row. The ID is reset to 0
    ''' first, so an empty selection leaves it at 0.
    ''' </summary>
    Private Sub grdPersonSupplier_SelectionChanged(sender As Object, e As EventArgs) Handles grdPersonSupplier.SelectionChanged
        txtsName.Enabled = True
        btnDelete.Enabled = True
        m_SelectedID = 0
        If grdPersonSupplier.SelectedRows.Count > 0 Then
            Dim row As System.Windows.Forms.DataGridViewRow = grdPersonSupplier.SelectedRows(0)

            If row IsNot Nothing Then

                Try
                    ' Raised so that the TextChanged fired by the next line does not switch to
                    ' edit mode.
                    m_bInitControls = True
                    txtsName.Text = g_GetFieldText(row.Cells("sName").Value, "")
                    m_SelectedID = g_GetFieldDecimal(row.Cells("ID").Value)
                    m_bInitControls = False
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub

    Private Sub grdPersonSupplier_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles grdPersonSupplier.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdPersonSupplier.Rows(i).Height = 40
        Next
    End Sub


    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)

            ' The duplicate test trims and upper-cases both sides and skips deleted rows and the
            ' row being edited. For example, typing "acme " matches a stored "ACME" on another
            ' row.
            Dim ExistingSupplier = (From t As tPersonSupplier In db.tPersonSuppliers
                      Where t.sName.Trim.ToUpper = txtsName.Text.Trim.ToUpper _
                      And t.IsDeleted = 0 _
                      And t.ID <> m_SelectedID _
                      Select t).FirstOrDefault

            If ExistingSupplier IsNot Nothing Then
                MsgBox("Supplier Already Exists in Database")
                ' Cancel clears insert mode and reloads the text from the selected row, which
                ' throws away the typed name.
                btnCancel_Click(Me, Nothing)
            Else
                If m_bInsertMode Then

                    Dim NewPerson As tPerson
                    Dim NewPersonSupplier As tPersonSupplier
                    ' A separate context with an explicit transaction, so the person insert and
                    ' the supplier insert commit or roll back together.
                    Dim kdb As New BrabeLioDataContext(g_strConnectionString)

                    NewPerson = New tPerson()
                    kdb.Connection.Open()
                    kdb.Transaction = kdb.Connection.BeginTransaction()
                    Try
                        kdb.tPersons.InsertOnSubmit(NewPerson)
                        ' Submitting here fills in the generated NewPerson.ID, which the supplier
                        ' row needs as its PersonID.
                        kdb.SubmitChanges()

                        NewPersonSupplier = New tPersonSupplier
                        NewPersonSupplier.PersonID = NewPerson.ID
                        NewPersonSupplier.sName = txtsName.Text
                        kdb.tPersonSuppliers.InsertOnSubmit(NewPersonSupplier)
                        kdb.SubmitChanges()
                        kdb.Transaction.Commit()
                    Catch
                        kdb.Transaction.Rollback()
                        ' After the rollback, the rethrow reaches the outer Catch, which shows the
                        ' message.
                        Throw
                    Finally
                        kdb.Connection.Close()
                    End Try
                    InitTable()
                Else
                    If grdPersonSupplier.SelectedRows.Count > 0 Then
                        Dim row As System.Windows.Forms.DataGridViewRow = grdPersonSupplier.SelectedRows(0)

                        If row IsNot Nothing Then
                            Try
                                ' The row to rename is read from the grid's current selection, not
                                ' from m_SelectedID.
                                Dim lSuppID As Decimal = g_GetFieldDecimal(row.Cells("ID").Value)
                                Dim kdb As New BrabeLioDataContext(g_strConnectionString)
                                Dim PersonSupp = (From t As tPersonSupplier In kdb.tPersonSuppliers Where t.ID = lSuppID).FirstOrDefault
                                If PersonSupp IsNot Nothing Then
                                    PersonSupp.sName = txtsName.Text
                                    kdb.SubmitChanges()
                                    InitTable()
                                End If
                            Catch ex As Exception
                                g_ErrorMessage("updating Supplier table", ex.Message, "Attention", False)
                            End Try
                        End If
                    End If

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Runs after success, a duplicate or an error alike, so the form always leaves edit mode.
        EnableControlsForEditMode(False)
        m_bInsertMode = False
    End Sub


    Private Sub txtsName_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtsName.TextChanged
        If (Not m_bInitControls) Then
            EnableControlsForEditMode(True)
        End If
    End Sub


    Private Sub txtsName_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtsName.KeyUp
        ' When the trimmed text has exactly one character, the whole text is upper-cased and the
        ' caret is placed after position 1, so "a" becomes "A" with the caret at its end.
        If txtsName.Text.Trim.Length > 0 Then

            If (txtsName.Text.Trim.Length = 1) Then

                txtsName.Text = txtsName.Text.ToUpper
                txtsName.SelectionStart = 1
                txtsName.SelectionLength = 0

            End If

        End If
    End Sub


    ''' <summary>
    ''' When the caret is at the end just after a space, the typed key is appended upper-cased and
    ''' the default insert is suppressed. For example, "fresh " plus "f" gives "fresh F". Backspace
    ''' and the other control keys are excluded, so deleting still works.
    ''' </summary>
    Private Sub txtsName_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtsName.KeyPress
        Dim i As Integer = Me.txtsName.Text.Length
        Dim s As String = Me.txtsName.Text
        If (i > 0 AndAlso s(i - 1) = " ") AndAlso Me.txtsName.SelectionStart = i AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
            Me.txtsName.Text &= e.KeyChar.ToString.ToUpper
            Me.txtsName.SelectionStart = i + 1
            ' KeyUp does not read its event argument, so Nothing is enough here. The call applies
            ' the first-letter rule after the appended character.
            txtsName_KeyUp(Me, Nothing)
        End If
    End Sub


    ''' <summary>
    ''' Deletion is soft. IsDeleted is set, and because InitTable's query keeps only isdeleted = 0,
    ''' the row drops out of the grid after the reload.
    ''' </summary>
    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        Try
            If grdPersonSupplier.SelectedRows.Count > 0 Then
                Dim row As System.Windows.Forms.DataGridViewRow = grdPersonSupplier.SelectedRows(0)
                If row IsNot Nothing Then
                    Try
                        If MessageBox.Show("Are you sure you want to delete the selected Supplier?", "Delete", MessageBoxButtons.YesNo) = vbYes Then
                            Dim lSuppID As Decimal = g_GetFieldDecimal(row.Cells("ID").Value)
                            Dim kdb As New BrabeLioDataContext(g_strConnectionString)
                            Dim PersonSupp = (From t As tPersonSupplier In kdb.tPersonSuppliers Where t.ID = lSuppID).FirstOrDefault
                            If PersonSupp IsNot Nothing Then
                                PersonSupp.IsDeleted = True
                                kdb.SubmitChanges()
                                InitTable()
                            End If
                        End If
                    Catch ex As Exception
                        g_ErrorMessage("deleting Supplier", ex.Message, "Attention", False)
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
    ''' The flag is raised around clearing the text so that the clear does not trigger edit mode
    ''' again. With ID 0, Save's duplicate check compares the new name against every live supplier.
    ''' </summary>
    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click
        EnableControlsForEditMode(True)

        m_bInitControls = True
        txtsName.Enabled = True

        m_bInsertMode = True
        m_SelectedID = 0
        txtsName.Text = ""

        txtsName.Focus()
        m_bInitControls = False
    End Sub


    ''' <summary>
    ''' Re-running the selection handler puts the selected row's name back, discarding what was
    ''' typed.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        m_bInsertMode = False
        grdPersonSupplier_SelectionChanged(Me, Nothing)
        EnableControlsForEditMode(False)
    End Sub


    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' The grid is unbound before the old data holder is disposed. The reload then sorts rows by
    ''' name and binds the grid to the first table of the manager's dataset.
    ''' </summary>
    Private Sub InitTable()

        Dim strSQL As String = ""

        grdPersonSupplier.DataSource = Nothing
        If m_Data IsNot Nothing Then
            m_Data.Dispose()
        End If

        m_Data = New clsData
        strSQL = " SELECT tPersonSupplier.ID, tPersonSupplier.sName           FROM   tPersonSupplier   WHERE  tPersonSupplier.isdeleted = 0 ORDER BY tPersonSupplier.sName"

        m_Data._AddTable(strSQL, "tPersonSupplier", "ID")

        PrepareDataset(m_Data._DataSet)

        ' m_clsDataManager.p_DataSet is the dataset that PrepareDataset attached from m_Data.
        grdPersonSupplier.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        m_clsDataManager.SetGridVisuals(grdPersonSupplier)


    End Sub
    ''' <summary>
    ''' Disposes any previous manager, gets a new one for the table, attaches the dataset and
    ''' defines the ID and name columns. Returns True only when a manager was obtained and
    ''' configured; errors are shown in a message box instead of being thrown.
    ''' </summary>
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        Dim bReturn As Boolean = False
        Dim sTableName As String = "tPersonSupplier"

        Try
            If (m_clsDataManager IsNot Nothing) Then
                m_clsDataManager.Dispose()
            End If

            m_clsDataManager = clsManageData.GetNewManager(sTableName)
            If (m_clsDataManager IsNot Nothing) Then
                m_clsDataManager.p_DataSet = ds
                m_clsDataManager.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sName", 0, "Supplier/Vendor Name", True, 250, "", 0, DataGridViewContentAlignment.MiddleLeft)

                grdPersonSupplier.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                bReturn = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.NewLine & "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return bReturn
    End Function

    ''' <summary>
    ''' True enables only Save and Cancel and locks Add, Delete, Close and the grid, so the
    ''' selection cannot change mid-edit. False reverses every one of these.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit
        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit
        grdPersonSupplier.Enabled = Not bGoToEdit
    End Sub

End Class
