' Maintains the tVariation list: a grid shows every variation not marked deleted, and one text box
' edits the description of the selected row. Save, Delete and Add open a new BrabeLioDataContext,
' submit the change, then call InitTable, which reloads the grid from SQL through clsData and the
' column manager that PrepareDataset builds. Two flags hold the form's state: m_bInsertMode
' decides whether Save inserts or updates, and m_bInitControls keeps text filled in by code from
' switching the form into edit mode. EnableControlsForEditMode moves the buttons and grid between
' browsing and editing. Option Compare Text makes this file's string comparisons ignore case.
Option Compare Text

Public Class frmVariation
    Public m_Data As New clsData
    ''' <summary>
    ''' ID of the row last shown in the text box, or 0 before any selection; btnSave_Click uses it
    ''' to leave the row itself out of the duplicate check, and btnTranslate_Click uses it.
    ''' </summary>
    Private m_SelectedID As Decimal = 0
    Private m_clsDataManager As clsManageData = Nothing
    ''' <summary>
    ''' True only while grdVariation_SelectionChanged copies a row into txtDescr, so
    ''' txtDescr_TextChanged ignores that change.
    ''' </summary>
    Private m_bInitControls As Boolean = False
    ''' <summary>
    ''' Set by btnAdd_Click; btnSave_Click, btnDelete_Click and btnCancel_Click reset it.
    ''' </summary>
    Private m_bInsertMode As Boolean = False
    Private m_LanguageFormID As Decimal = 0

    Private Sub frmVariation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '* Get the Language Form ID value for this form
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        ' Save and Cancel stay off until the user types or presses Add; the text box is turned on
        ' by a grid selection.
        txtDescr.Enabled = False
        btnSave.Enabled = False
        btnCancel.Enabled = False
        InitTable()

        g_SetIcon(Me)
    End Sub

    Private Sub grdVariation_SelectionChanged(sender As Object, e As EventArgs) Handles grdVariation.SelectionChanged
        txtDescr.Enabled = True
        btnDelete.Enabled = True

        If grdVariation.SelectedRows.Count > 0 Then
            Dim row As DataGridViewRow = grdVariation.SelectedRows(0)

            If row IsNot Nothing Then
                Try
                    ' Raise the flag before setting Text, because the assignment fires
                    ' TextChanged.
                    m_bInitControls = True
                    txtDescr.Text = g_GetFieldText(row.Cells("Descr").Value, "")
                    m_SelectedID = g_GetFieldDecimal(row.Cells("ID").Value)
                    m_bInitControls = False
                Catch ex As Exception
                End Try
            End If

        End If

    End Sub


    Private Sub grdVariation_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdVariation.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdVariation.Rows(i).Height = 40
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim mdc As New BrabeLioDataContext(g_strConnectionString)
            Dim duplicate As tVariation

            ' The match ignores surrounding spaces and case and skips soft-deleted rows. On an
            ' update it leaves out the row being edited, so saving "Spicy" as " spicy " on ID 5
            ' finds nothing unless another row holds "SPICY".
            duplicate = (From t In mdc.tVariations
                    Where t.Descr.Trim.ToUpper = txtDescr.Text.Trim.ToUpper AndAlso
                            t.IsDeleted = 0 AndAlso
                            (m_bInsertMode OrElse t.ID <> m_SelectedID)
                    Select t
                    ).FirstOrDefault

            If duplicate IsNot Nothing Then
                MsgBox(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1,
                            "Variation Already Exists in Database"))
                ' Puts the selected row's description back in the text box and leaves edit mode.
                btnCancel_Click(Me, Nothing)
            Else
                If (m_bInsertMode = True) Then
                    Dim mdc2 As New BrabeLioDataContext(g_strConnectionString)
                    Dim t As New tVariation

                    t.Descr = txtDescr.Text

                    mdc2.tVariations.InsertOnSubmit(t)
                    ' Each insert, update and soft delete in this form sets IsDirty before
                    ' SubmitChanges.
                    t.IsDirty = True
                    mdc2.SubmitChanges()
                    InitTable()
                Else
                    If grdVariation.SelectedRows.Count > 0 Then
                        Dim row As DataGridViewRow = grdVariation.SelectedRows(0)

                        If row IsNot Nothing Then
                            Try
                                ' The update targets the ID read from the grid row, reloaded in
                                ' its own data context.
                                Dim lr_ID As Decimal = g_GetFieldDecimal(row.Cells("ID").Value)
                                Dim mdc2 As New BrabeLioDataContext(g_strConnectionString)
                                Dim t As tVariation

                                t = (From tt In mdc2.tVariations
                                        Where tt.ID = lr_ID
                                        Select tt
                                        ).FirstOrDefault

                                If t IsNot Nothing Then
                                    t.Descr = txtDescr.Text
                                    t.IsDirty = True
                                    mdc2.SubmitChanges()
                                    InitTable()
                                End If
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Whether the save worked, failed or found a duplicate, the form goes back to browsing.
        EnableControlsForEditMode(False)
        m_bInsertMode = False

    End Sub

    Private Sub txtDescr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If grdVariation.SelectedRows.Count > 0 Then
                Dim row As DataGridViewRow = grdVariation.SelectedRows(0)

                If row IsNot Nothing Then
                    Try
                        'Security check. If the item is used on a Category or Item just show a messagebox and leave.
                        If IsItemUsed(g_GetFieldDecimal(row.Cells("ID").Value)) = True Then
                            MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "This item is been used by one or more foods."), "Error")
                            Exit Sub
                        End If

                        If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3,
                                    "Are you sure you want to delete the selected Variation"), "Delete",
                                    MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                            Dim lr_ID As Decimal = g_GetFieldDecimal(row.Cells("ID").Value)
                            Dim mdc2 As New BrabeLioDataContext(g_strConnectionString)
                            Dim t As tVariation

                            t = (From tt In mdc2.tVariations
                                    Where tt.ID = lr_ID
                                    Select tt
                                    ).FirstOrDefault

                            If t IsNot Nothing Then
                                ' A soft delete: InitTable's isdeleted = 0 filter hides the row,
                                ' and the duplicate check no longer counts it.
                                t.IsDeleted = 1
                                t.IsDirty = True
                                mdc2.SubmitChanges()
                                InitTable()
                            End If
                        End If

                    Catch ex As Exception
                        g_ErrorMessage("deleting Variation", ex.Message, "Attention", False)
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
        EnableControlsForEditMode(True)
        txtDescr.Enabled = True
        ' Clearing the text below also fires TextChanged, which calls edit mode again with the
        ' same result.
        m_bInsertMode = True

        txtDescr.Text = ""
        txtDescr.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bInsertMode = False
        ' Copies the selected row back into the text box, dropping unsaved typing; the handler
        ' does not read its arguments, so passing Nothing works.
        grdVariation_SelectionChanged(Me, Nothing)
        EnableControlsForEditMode(False)
    End Sub

    Private Sub btnTranslate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTranslate.Click
        Try
            ' With no row selected yet there is no ID to link translations to.
            If m_SelectedID <= 0 Then Exit Sub

            ' The dialog gets the variation ID, the current text as its default, and the table and
            ' link column that hold the translations.
            Dim f As New frmWebLang(m_SelectedID)
            f._DefaultDescr = txtDescr.Text
            f._LinkField = "VariationID"
            f._TableName = "tVariationWebLang"
            f.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub InitTable()
        Dim ls_SQL As String = ""

        ' The grid is unbound before the old clsData is disposed, so it never stays bound to a
        ' disposed set while the data reloads.
        grdVariation.DataSource = Nothing
        If m_Data IsNot Nothing Then m_Data.Dispose()
        m_Data = New clsData()

        ls_SQL = " SELECT tVariation.ID, tVariation.Descr " & _
                  "          FROM   tVariation " & _
                  "  WHERE  tVariation.isdeleted = 0 ORDER BY tVariation.Descr"

        ' Only rows with isdeleted = 0 are loaded, sorted by description.
        m_Data._AddTable(ls_SQL, "tVariation", "ID")

        PrepareDataset(m_Data._DataSet)

        ' This is the DataSet that PrepareDataset gave to the manager, so the grid shows the table
        ' just loaded.
        grdVariation.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        m_clsDataManager.SetGridVisuals(grdVariation)

    End Sub

    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        Dim lb_Ret As Boolean = False
        Dim ls_TableName As String = "tVariation"

        Try
            ' Each reload makes a new manager, so the previous one is disposed first.
            If m_clsDataManager IsNot Nothing Then m_clsDataManager.Dispose()

            m_clsDataManager = clsManageData.GetNewManager(ls_TableName)

            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.p_DataSet = ds

                '*Have to add the columns i want to edit
                m_clsDataManager.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("Descr", enumDataType.StringType,
                            g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Variation"),
                            True, 250, "", 0, DataGridViewContentAlignment.MiddleLeft)

                grdVariation.AlternatingRowsDefaultCellStyle.BackColor =
                        System.Drawing.Color.AliceBlue

                lb_Ret = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return lb_Ret
    End Function

    ''' <summary>
    ''' True is edit mode: only Save and Cancel work, and the grid is locked so the selection cannot
    ''' change under an unsaved edit. False is the reverse.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit

        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit
        grdVariation.Enabled = Not bGoToEdit

        btnTranslate.Enabled = Not bGoToEdit
    End Sub

    ''' <summary>
    ''' Returns True when any tFoodVariation row points to the variation. The result starts as True,
    ''' so if the query throws, the item counts as used and the delete is blocked.
    ''' </summary>
    Private Function IsItemUsed(ByVal theID As Decimal) As Boolean
        Dim lb_Ret As Boolean = True
        Dim data As New clsData

        Try
            Dim ls_SQL As String = ""

            ' The Decimal ID is joined into the SQL text, e.g. ID 7 gives "WHERE
            ' tFoodVariation.VariationID = 7".
            ls_SQL = "  SELECT tFoodVariation.ID" & _
                     "  FROM   tFoodVariation " & _
                     "  WHERE  tFoodVariation.VariationID = " + theID.ToString + " "

            data._AddTable(ls_SQL, "tFoodVariation", "ID")

            ' No table or no rows both mean unused.
            lb_Ret = (data._DataSet.Tables.Count > 0 AndAlso data._DataSet.Tables(0).Rows.Count > 0)

        Catch ex As Exception
        Finally
            ' The temporary clsData is disposed on every path, including after an error.
            data.Dispose()
        End Try

        Return lb_Ret
    End Function
End Class
