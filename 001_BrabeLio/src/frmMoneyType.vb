' Lists money types, each a description and an amount, in a grid and lets the user add, edit or
' delete them. InitTable reloads the rows by SQL through clsData, sorted by amount, and
' PrepareDataset gives that dataset to a new clsManageData, which defines the grid columns. Each
' successful save or delete calls InitTable again, while writes go through a new LINQ to SQL data
' context per operation. Two flags are shared by the handlers: m_bInitControls stops changes made
' by code from entering edit mode, and m_bInsertMode tells Save whether to insert or update. Edit
' mode disables the grid, Add, Delete and Close until Save or Cancel ends it.
Option Compare Text

Public Class frmMoneyType
    Public m_Data As New clsData
    ''' <summary>
    ''' ID of the row shown in the editors, reset to 0 when nothing is selected; Save's duplicate
    ''' check skips the row with this ID.
    ''' </summary>
    Dim m_SelectedID As Decimal = 0
    Dim m_clsDataManager As clsManageData = Nothing
    ''' <summary>
    ''' Starts True so text changes made while the form loads don't turn on edit mode; Load clears
    ''' it after the first InitTable.
    ''' </summary>
    Dim m_bInitControls As Boolean = True
    Dim m_bInsertMode As Boolean = False
    ''' <summary>
    ''' Only the first click after the amount box gains focus selects all its text; later clicks
    ''' place the caret normally until LostFocus resets the flag.
    ''' </summary>
    Dim m_GotFocusdAmount As Boolean = False
    Dim m_LanguageFormID As Decimal = 0
    Private Sub frmMoneyType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Form ID used to fetch translated texts, with item numbers 1 to 4 used below.
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        ' Editors and Save/Cancel stay disabled until a row is selected or Add is clicked.
        txtDescr.Enabled = False
        txtdAmount.Enabled = False
        btnSave.Enabled = False
        btnCancel.Enabled = False
        InitTable()
        m_bInitControls = False
        g_SetIcon(Me)
    End Sub

    Private Sub txtdAmount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdAmount.Click
        If m_GotFocusdAmount = False Then
            m_GotFocusdAmount = True
            txtdAmount.Select(0, txtdAmount.Text.Length)
        End If
    End Sub

    Private Sub txtdAmount_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdAmount.LostFocus
        m_GotFocusdAmount = False
    End Sub

    ''' <summary>
    ''' Also run by Cancel with Nothing arguments, to reload the selected row's values and drop
    ''' unsaved edits.
    ''' </summary>
    Private Sub grdMoneyType_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMoneyType.SelectionChanged
        txtDescr.Enabled = True
        btnDelete.Enabled = True
        txtdAmount.Enabled = True
        m_SelectedID = 0
        If (grdMoneyType.SelectedRows.Count > 0) Then
            Dim dgvr As DataGridViewRow = grdMoneyType.SelectedRows(0)
            If (dgvr IsNot Nothing) Then
                Try
                    ' Filling the editors raises TextChanged, so the flag is raised around it to
                    ' keep the form out of edit mode.
                    m_bInitControls = True
                    txtdAmount.Value = g_GetFieldDecimal(dgvr.Cells("dAmount").Value)
                    txtDescr.Text = g_GetFieldText(dgvr.Cells("Descr").Value, "")
                    m_SelectedID = g_GetFieldDecimal(dgvr.Cells("ID").Value)
                    m_bInitControls = False
                Catch ex As Exception

                End Try
            End If
        Else
            ' With no selection the editors are emptied and disabled, and m_SelectedID stays 0.
            m_bInitControls = True
            txtDescr.Enabled = False
            txtdAmount.Enabled = False
            txtDescr.Text = ""
            txtdAmount.Value = 0
            m_bInitControls = False
        End If

    End Sub

    Private Sub grdMoneyType_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdMoneyType.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdMoneyType.Rows(i).Height = 40
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim dc As New BrabeLioDataContext(g_strConnectionString)
            ' Descriptions are compared trimmed and uppercased, so entering " euro " while another
            ' row holds "Euro" finds that row and the save is refused.
            Dim txn = (From t In dc.tMoneyTypes _
                       Where t.Descr.Trim.ToUpper = Me.txtDescr.Text.Trim.ToUpper AndAlso _
                       t.ID <> m_SelectedID _
                       Select t).FirstOrDefault
            If txn IsNot Nothing Then
                MsgBox(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Money Type Already Exists in Database"))
                ' Cancel restores the selected row's values and leaves edit mode; insert mode is
                ' cleared again after the outer Try.
                btnCancel_Click(Me, Nothing)
            Else
                If (m_bInsertMode = True) Then
                    Dim dcAdd As New BrabeLioDataContext(g_strConnectionString)
                    Dim mt As New tMoneyType
                    mt.Descr = Me.txtDescr.Text
                    mt.dAmount = g_GetFieldDecimal(Me.txtdAmount.Value)
                    dcAdd.tMoneyTypes.InsertOnSubmit(mt)
                    dcAdd.SubmitChanges()
                    InitTable()
                Else
                    ' The grid is disabled during editing, so the selected row here is the one
                    ' whose values were loaded before the edit began.
                    If (grdMoneyType.SelectedRows.Count > 0) Then
                        Dim dgvr As DataGridViewRow = grdMoneyType.SelectedRows(0)
                        If (dgvr IsNot Nothing) Then
                            Try
                                Dim ID As Decimal = g_GetFieldDecimal(dgvr.Cells("ID").Value)
                                Dim dcEdit As New BrabeLioDataContext(g_strConnectionString)
                                Dim editMoneyType = (From t In dcEdit.tMoneyTypes _
                                           Where t.ID = ID _
                                           Select t).FirstOrDefault
                                ' If the row was deleted meanwhile, nothing is written and the
                                ' grid is not reloaded.
                                If editMoneyType IsNot Nothing Then
                                    editMoneyType.Descr = Me.txtDescr.Text
                                    editMoneyType.dAmount = g_GetFieldDecimal(Me.txtdAmount.Value)
                                    dcEdit.SubmitChanges()
                                    InitTable()
                                End If
                            Catch ex As Exception
                                g_ErrorMessage("updating Money Type table", ex.Message(), "Attention", False)
                            End Try
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Whatever the outcome, including an error, the form returns to browse mode and insert
        ' mode ends.
        EnableControlsForEditMode(False)
        m_bInsertMode = False
    End Sub

    ''' <summary>
    ''' Any typing in the description by the user switches the form into edit mode.
    ''' </summary>
    Private Sub txtDescr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the amount box as for the description.
    ''' </summary>
    Private Sub txtdAmount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdAmount.TextChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If (grdMoneyType.SelectedRows.Count > 0) Then
                Dim dgvr As DataGridViewRow = grdMoneyType.SelectedRows(0)
                If (dgvr IsNot Nothing) Then
                    Try
                        ' Answering No leaves the data and grid unchanged.
                        If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Are you sure you want to delete the selected Money Type?"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                            Dim ID As Decimal = g_GetFieldDecimal(dgvr.Cells("ID").Value)
                            Dim dcDelete As New BrabeLioDataContext(g_strConnectionString)
                            Dim delMoneyType = (From t In dcDelete.tMoneyTypes _
                                       Where t.ID = ID _
                                       Select t).FirstOrDefault
                            ' If no row with this ID exists any more, nothing is deleted and the
                            ' grid is not reloaded.
                            If delMoneyType IsNot Nothing Then
                                dcDelete.tMoneyTypes.DeleteOnSubmit(delMoneyType)
                                dcDelete.SubmitChanges()
                                InitTable()
                            End If
                        End If
                    Catch ex As Exception
                        g_ErrorMessage("deleting Money Type", ex.Message(), "Attention", False)
                    End Try
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' As after Save, the buttons are reset to browse mode even when the delete failed or was
        ' declined.
        EnableControlsForEditMode(False)
        m_bInsertMode = False
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Edit mode is entered first, so the clears below don't need TextChanged to enable Save
        ' and Cancel.
        EnableControlsForEditMode(True)
        m_bInitControls = True
        txtDescr.Enabled = True
        txtdAmount.Enabled = True
        m_bInsertMode = True
        ' A new row has no ID yet, so Save's duplicate check compares it with every money type.
        m_SelectedID = 0
        txtDescr.Text = ""
        txtdAmount.Value = 0
        ' Focus goes to the description, the field the duplicate check looks at.
        txtDescr.Focus()
        m_bInitControls = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bInsertMode = False
        ' Re-running the selection handler refills the editors from the selected row, or clears
        ' them if none is selected.
        grdMoneyType_SelectionChanged(Me, Nothing)
        EnableControlsForEditMode(False)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub InitTable()

        Dim strSQL As String = ""
        ' The grid is detached before the old clsData is disposed, so it never stays bound to
        ' disposed data.
        grdMoneyType.DataSource = Nothing
        If (m_Data IsNot Nothing) Then
            m_Data.Dispose()
        End If
        m_Data = New clsData
        strSQL = " SELECT tMoneyType.ID, tMoneyType.Descr, tMoneyType.dAmount " & _
                 "          FROM   tMoneyType  " & _
                 " ORDER BY tMoneyType.dAmount"

        ' Loads every money type, ordered by ascending amount, into m_Data's dataset.
        m_Data._AddTable(strSQL, "tMoneyType", "ID")

        PrepareDataset(m_Data._DataSet)
        ' The grid binds to the first table of the manager's dataset, which is the dataset just
        ' passed to PrepareDataset.
        grdMoneyType.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        m_clsDataManager.SetGridVisuals(grdMoneyType)
    End Sub

    ''' <summary>
    ''' Returns True only when a manager was created and the three columns were added; on an
    ''' exception it shows a message and returns False.
    ''' </summary>
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        PrepareDataset = False
        Dim strDBTable As String = "tMoneyType"

        Try
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.Dispose()
            End If
            ' Any previous manager is disposed first, so each reload uses a fresh manager.
            m_clsDataManager = clsManageData.GetNewManager(strDBTable)
            If (m_clsDataManager IsNot Nothing) Then
                m_clsDataManager.p_DataSet = ds

                ' Columns are added in dataset order: ID with False and width 0, then Descr and
                ' dAmount with True, widths 220 and 120, the amount using format "N2".
                m_clsDataManager.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("Descr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Money Type"), True, 220, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("dAmount", enumDataType.DecimalType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Amount"), True, 120, "N2", 1, DataGridViewContentAlignment.MiddleLeft)

                grdMoneyType.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
                PrepareDataset = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + "init fail.", MsgBoxStyle.Critical, "")
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' True switches to edit mode, turning on Save/Cancel and turning off Add, Delete, Close and
    ''' the grid, so the selection cannot change mid-edit; False reverses every one.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit
        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit
        grdMoneyType.Enabled = Not bGoToEdit
    End Sub
End Class
