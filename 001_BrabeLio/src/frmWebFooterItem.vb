' Option Compare Text makes string comparisons in this file case-insensitive. The form maintains
' tWebFooterItem records. Each record occupies a slot of column 1-3 and row 1-8, and has a title,
' a type code 0-4, a height and optional byte content. InitTable reads the records with SQL into
' m_Data and binds them to the grid through a clsManageData instance, while Save and Delete write
' through BrabeLioDataContext and then call InitTable again. Selecting a row copies it into the
' editing controls, and any user change enters edit mode, which locks the grid until Save or
' Cancel. The column and row lists offer only slots that no other loaded record holds.
Option Compare Text

Public Class frmWebFooterItem

    'Vars
    Public m_Data As clsData = New clsData
    ''' <summary>
    ''' ID of the record shown in the controls, or 0 when no row is selected; it is passed to the
    ''' image editor.
    ''' </summary>
    Private m_SelectedID As Decimal = 0
    ''' <summary>
    ''' Recreated by PrepareDataset on every InitTable; the grid is bound to its dataset.
    ''' </summary>
    Private m_clsDataManager As clsManageData = Nothing
    ''' <summary>
    ''' While True, the control change handlers do not enter edit mode and cmbiType's handler does
    ''' not drop m_sData. It is set around every code-driven fill of the controls.
    ''' </summary>
    Private m_bInitControls As Boolean = True
    ''' <summary>
    ''' Set by Add; cleared by Save, Delete and Cancel. It decides whether Save inserts or updates,
    ''' and whether the combo builders read the selected grid row.
    ''' </summary>
    Private m_bInsertMode As Boolean = False
    Private m_GotFocusFee As Boolean = False
    Private m_GotFocusFeeQuickEdit As Boolean = False
    ''' <summary>
    ''' Obtained in Load and used as the form ID for every localized string lookup below.
    ''' </summary>
    Private m_LanguageFormID As Decimal = 0
    ''' <summary>
    ''' When above 0, InitTable selects the grid row with this ID and then resets it, so it applies
    ''' to one reload only.
    ''' </summary>
    Private m_ForceSelID As Decimal = 0
    ''' <summary>
    ''' Raw content bytes of the item being edited; Add clears them, and a type change away from the
    ''' stored type clears them too.
    ''' </summary>
    Private m_sData() As Byte = Nothing

    '########################

    'NO SELECTED ITEM FROM GRID WHEN NO RECORDS IN THE TABLE !!! 


    Private Sub frmWebFooterItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Read first because InitComboBoxes and InitTable both look up localized strings with this
        ' ID.
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)

        g_cLanguage._ProcessForm(Me)

        InitComboBoxes()

        ' Editing stays disabled until a row is selected or Add is pressed.
        txtsTitle.Enabled = False
        cmbiType.Enabled = False
        cmbiRow.Enabled = False
        cmbiColumn.Enabled = False
        txtiHeight.Enabled = False
        btnsData.Enabled = False
        btnSave.Enabled = False
        btnCancel.Enabled = False
        btnDelete.Enabled = False


        InitTable()

        ' Cleared last, so control changes made while the form loads never count as user edits.
        m_bInitControls = False

        g_SetIcon(Me)
    End Sub


    Private Sub grdWebFooterItem_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdWebFooterItem.SelectionChanged
        ' The fields are enabled even when no row turns out to be selected; m_SelectedID is reset
        ' so it reads 0 in that case.
        txtsTitle.Enabled = True
        btnDelete.Enabled = True

        cmbiType.Enabled = True
        cmbiRow.Enabled = True
        cmbiColumn.Enabled = True
        txtiHeight.Enabled = True
        btnsData.Enabled = True
        m_SelectedID = 0

        If grdWebFooterItem.SelectedRows.Count > 0 Then
            Dim row As DataGridViewRow = grdWebFooterItem.SelectedRows(0)
            If Not row Is Nothing Then
                Try
                    ' Raised so that filling the controls below neither enters edit mode nor lets
                    ' cmbiType's handler drop m_sData.
                    m_bInitControls = True

                    ' The row's own slot is always kept in both lists, so its current column and
                    ' row are among the choices when the texts are set below.
                    InitComboColumn(g_GetFieldInteger(row.Cells("iColumn").Value))
                    InitComboRows(g_GetFieldInteger(row.Cells("iColumn").Value), g_GetFieldInteger(row.Cells("iRow").Value))

                    ' The type code is used directly as the index, because InitComboBoxes adds the
                    ' types in code order 0-4.
                    cmbiType.SelectedIndex = g_GetFieldInteger(row.Cells("iType").Value)
                    cmbiColumn.Text = g_GetFieldInteger(row.Cells("iColumn").Value).ToString
                    cmbiRow.Text = g_GetFieldInteger(row.Cells("iRow").Value).ToString
                    txtsTitle.Text = g_GetFieldText(row.Cells("sTitle").Value, "")
                    txtiHeight.Value = g_GetFieldInteger(row.Cells("iHeight").Value)
                    m_SelectedID = g_GetFieldDecimal(row.Cells("ID").Value)
                    ' m_sData holds the item's content as stored. Save writes it back unchanged
                    ' unless the data editor replaced it or the type was changed. It is read from the
                    ' bound row: Mono makes no grid column for the bytes until SetGridVisuals.
                    m_sData = CType(row.DataBoundItem, DataRowView)("sData")

                    m_bInitControls = False

                    ' Content can be edited only for type 1 (Web Page) and type 3 (Image).
                    btnsData.Enabled = (cmbiType.SelectedIndex = 1 OrElse cmbiType.SelectedIndex = 3)

                Catch ex As Exception
                End Try
            End If
        End If
    End Sub


    Private Sub grdWebFooterItem_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdWebFooterItem.RowsAdded
        'fix row height
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdWebFooterItem.Rows(i).Height = 40
        Next
    End Sub


    ''' <summary>
    ''' Inserts or updates from the controls, then always leaves edit mode.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim dc As New BrabeLioDataContext(g_strConnectionString)

            ' Insert path: a new record is built entirely from the controls.
            If m_bInsertMode Then
                Dim dc1_temp As New BrabeLioDataContext(g_strConnectionString)
                Dim obj As New tWebFooterItem
                obj.sTitle = txtsTitle.Text
                ' An empty column or row text, as after Add before a choice is made, makes
                ' Integer.Parse throw. The outer Catch then shows the message, and nothing is
                ' written.
                obj.iColumn = Integer.Parse(cmbiColumn.Text)
                obj.iHeight = txtiHeight.Value
                obj.iRow = Integer.Parse(cmbiRow.Text)
                ' IsDirty is set on every write, both here and in the update and delete paths.
                obj.IsDirty = True
                obj.iType = cmbiType.SelectedIndex

                ' This stays Nothing unless the data editor was used after Add.
                obj.sData = m_sData

                dc1_temp.tWebFooterItems.InsertOnSubmit(obj)
                dc1_temp.SubmitChanges()

                InitTable()

                m_bInsertMode = False
            Else
                If grdWebFooterItem.SelectedRows.Count > 0 Then
                    Dim row As DataGridViewRow = grdWebFooterItem.SelectedRows(0)
                    If Not row Is Nothing Then
                        Try
                            ' Update path: the record is looked up by the ID in the selected grid
                            ' row. When no record has that ID, nothing is written and the grid is
                            ' not reloaded.
                            Dim dc1 As New BrabeLioDataContext(g_strConnectionString)
                            Dim dcID As Decimal = g_GetFieldDecimal(row.Cells("ID").Value)
                            Dim obj As tWebFooterItem = (From t In dc1.tWebFooterItems _
                                Where t.ID = dcID _
                                Select t).FirstOrDefault

                            If Not obj Is Nothing Then

                                obj.sTitle = txtsTitle.Text
                                obj.iColumn = Integer.Parse(cmbiColumn.Text)
                                obj.iHeight = txtiHeight.Value
                                obj.iRow = Integer.Parse(cmbiRow.Text)
                                obj.IsDirty = True
                                obj.iType = cmbiType.SelectedIndex

                                obj.sData = m_sData


                                dc1.SubmitChanges()

                                InitTable()
                            End If

                        Catch ex2 As Exception
                            g_ErrorMessage("updating table", ex2.Message, "Attention", False)
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Runs after success and failure alike, so a failed save still leaves edit mode.
        EnableControlsForEditMode(False)
        m_bInsertMode = False
    End Sub


    ''' <summary>
    ''' This and the other change handlers enter edit mode only for user changes, never while
    ''' m_bInitControls is raised.
    ''' </summary>
    Private Sub txtsTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtsTitle.TextChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    ''' <summary>
    ''' A new column invalidates the chosen row, so the row list is rebuilt with no current row
    ''' (-1). Only rows that are free in the new column are offered.
    ''' </summary>
    Private Sub cmbiColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbiColumn.SelectedIndexChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
            cmbiRow.SelectedIndex = -1
            InitComboRows(Integer.Parse(cmbiColumn.Text), -1)
        End If
    End Sub

    Private Sub cmbiRow_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbiRow.SelectedIndexChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub cmbiType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbiType.SelectedIndexChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)

            If grdWebFooterItem.SelectedRows.Count > 0 Then
                ' The grid row's stored type is compared with the new choice. Content stored for a
                ' different type is dropped, and switching back does not restore it.
                If grdWebFooterItem.SelectedRows(0).Cells("iType").Value <> cmbiType.SelectedIndex Then
                    m_sData = Nothing
                End If
            End If
        End If

        ' Runs during code-driven fills too. Codes 0, 2 and 4 disable the data button; any other
        ' index, including -1, enables it.
        If (cmbiType.SelectedIndex = 0 OrElse cmbiType.SelectedIndex = 2) OrElse (cmbiType.SelectedIndex = 4) Then
            btnsData.Enabled = False
        Else
            btnsData.Enabled = True
        End If

    End Sub

    Private Sub txtiHeight_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtiHeight.ValueChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    ''' <summary>
    ''' Each editor receives the current bytes, and its result replaces m_sData only when it reports
    ''' OK or changes. Other types do nothing.
    ''' </summary>
    Private Sub btnsData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsData.Click
        If cmbiType.SelectedIndex = 1 Then
            'HTML
            Dim frm As New frmWebHTML
            frm._Value = m_sData
            frm.ShowDialog()
            If frm._bOK Then
                EnableControlsForEditMode(True)
                m_sData = frm._Value
            End If

        ElseIf cmbiType.SelectedIndex = 3 Then
            'IMAGE
            Dim frm As New frmWebFooterImage
            frm._sData = m_sData
            frm._FooterItemID = If(m_bInsertMode, 0, m_SelectedID)
            frm.ShowDialog()
            ' The image editor is given the selected item's ID (none for a new item, whose picture
            ' Save stores) along with the current bytes. Its result is kept only if it reports changes.
            If frm._bHasChanges Then
                EnableControlsForEditMode(True)
                m_sData = frm._sData
            End If

        End If


    End Sub

    ''' <summary>
    ''' Soft-deletes the selected record after confirmation, then reloads the grid.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try

            If grdWebFooterItem.SelectedRows.Count > 0 Then
                Dim row As DataGridViewRow = grdWebFooterItem.SelectedRows(0)
                If Not row Is Nothing Then
                    Try
                        ' The prompt text is localized string 1 of this form.
                        If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Are you sure you want to delete the selected Item?"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                            Dim dc1 As New BrabeLioDataContext(g_strConnectionString)

                            Dim dcID As Decimal = g_GetFieldDecimal(row.Cells("ID").Value)

                            Dim obj As tWebFooterItem = (From t In dc1.tWebFooterItems _
                                Where t.ID = dcID _
                                Select t).FirstOrDefault

                            If Not obj Is Nothing Then

                                ' The row is flagged rather than removed; InitTable's query keeps
                                ' only isdeleted = 0, so the record drops out of the grid.
                                obj.IsDeleted = True
                                obj.IsDirty = True


                                dc1.SubmitChanges()

                                InitTable()

                                'if empty, redit controls
                                If Not m_Data Is Nothing AndAlso Not m_Data._DataSet Is Nothing AndAlso m_Data._DataSet.Tables.Count > 0 AndAlso m_Data._DataSet.Tables(0).Rows.Count = 0 Then
                                    txtsTitle.Enabled = False
                                    cmbiType.Enabled = False
                                    cmbiRow.Enabled = False
                                    cmbiColumn.Enabled = False
                                    txtiHeight.Enabled = False
                                    btnsData.Enabled = False
                                    btnSave.Enabled = False
                                    btnCancel.Enabled = False
                                    btnDelete.Enabled = False
                                End If


                            End If
                        End If

                    Catch ex As Exception
                        g_ErrorMessage("deleting Item", ex.Message, "Attention", False)
                    End Try
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Runs whether or not the delete happened or succeeded.
        EnableControlsForEditMode(False)
        m_bInsertMode = False
    End Sub

    ''' <summary>
    ''' Clears the controls for a new record and enters insert mode.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        EnableControlsForEditMode(True)

        ' Keeps the resets below from triggering the change handlers' edit logic and data
        ' clearing.
        m_bInitControls = True

        txtsTitle.Focus()
        txtsTitle.Enabled = True
        cmbiColumn.Enabled = True
        cmbiRow.Enabled = True
        cmbiType.Enabled = True
        txtiHeight.Enabled = True
        btnsData.Enabled = True
        m_bInsertMode = True

        txtsTitle.Text = ""
        cmbiColumn.SelectedIndex = -1
        txtiHeight.Value = 0
        cmbiRow.SelectedIndex = -1
        cmbiColumn.Text = Nothing
        cmbiRow.Text = Nothing
        cmbiType.SelectedIndex = 0

        ' A new item starts with no content.
        m_sData = Nothing

        ' In insert mode, with False, both the column and the current row are -1. Columns with at
        ' least one free row are offered, and the row list stays empty until a column is picked
        ' and its handler fills it. For example, a column whose rows 1-8 are all taken is left
        ' out.
        InitComboBoxesAfterGridSelectChange(False)

        m_bInitControls = False

    End Sub


    ''' <summary>
    ''' Reruns the selection handler to reload the selected row, which discards the edits, including
    ''' m_sData.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bInsertMode = False
        ' Passing Nothing is possible because the handler never reads its EventArgs.
        grdWebFooterItem_SelectionChanged(Me, Nothing)
        EnableControlsForEditMode(False)
        'if empty, redit controls
        If Not m_Data Is Nothing AndAlso Not m_Data._DataSet Is Nothing AndAlso m_Data._DataSet.Tables.Count > 0 AndAlso m_Data._DataSet.Tables(0).Rows.Count = 0 Then
            txtsTitle.Enabled = False
            cmbiType.Enabled = False
            cmbiRow.Enabled = False
            cmbiColumn.Enabled = False
            txtiHeight.Enabled = False
            btnsData.Enabled = False
            btnSave.Enabled = False
            btnCancel.Enabled = False
            btnDelete.Enabled = False
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    '########################
    'INIT

    Private Sub InitComboBoxes()
        ' The order of these items defines type codes 0-4, which are used by the SQL CASE in
        ' InitTable and by every index check.
        cmbiType.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Empty"))
        cmbiType.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Web Page"))
        cmbiType.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Text"))
        cmbiType.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Image"))
        cmbiType.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, "Contact Us"))

    End Sub

    ''' <summary>
    ''' Offers columns 1-3. A column is listed when it is the given column or when any of its rows
    ''' 1-8 is free. The item's own slot counts as free.
    ''' </summary>
    Private Sub InitComboColumn(ByVal pIColumn As Integer)

        Dim i As Integer
        Dim j As Integer
        Dim bSkip As Boolean
        Dim bExists As Boolean
        Dim bFoundDTrow As Boolean
        Dim iColumn As Integer = pIColumn
        Dim row As DataRow
        Dim rowDG As DataGridViewRow
        Dim iRow As Integer = -1

        cmbiColumn.Items.Clear()

        If m_bInsertMode Then
        Else

            ' Outside insert mode a selected row is required; its row number marks the item's own
            ' slot.
            rowDG = grdWebFooterItem.SelectedRows(0)
            If Not rowDG Is Nothing Then
                iRow = rowDG.Cells("iRow").Value
            End If
        End If

        ' Within this loop, bSkip ends up True when column i has at least one free row.
        For i = 1 To 3

            bSkip = False
            For j = 1 To 8
                If iColumn = i AndAlso iRow = j Then
                    bSkip = True
                Else

                    bFoundDTrow = False
                    If Not m_Data Is Nothing AndAlso Not m_Data._DataSet Is Nothing AndAlso m_Data._DataSet.Tables.Count > 0 Then
                        For Each row In m_Data._DataSet.Tables(0).Rows
                            If g_GetFieldInteger(row("iColumn")) = i AndAlso g_GetFieldInteger(row("iRow")) = j Then
                                bFoundDTrow = True
                                Exit For
                            End If
                        Next
                    End If

                    If bFoundDTrow = False Then
                        bSkip = True
                    End If


                End If
            Next

            If iColumn = i OrElse bSkip Then
                cmbiColumn.Items.Add(i)
            End If

        Next


    End Sub

    ''' <summary>
    ''' Offers rows 1-8 for one column, omitting rows that other loaded records hold there. Example:
    ''' column 1 holds rows 1 and 3 and the current row is 3; row 1 is omitted, so the list is 2
    ''' through 8.
    ''' </summary>
    Private Sub InitComboRows(ByVal pIColumn As Integer, ByVal pIRow As Integer)
        Dim i As Integer
        Dim bExists As Boolean
        Dim iColumn As Integer = pIColumn
        Dim iRow As Integer = pIRow
        Dim row As DataRow

        cmbiRow.Items.Clear()
        For i = 1 To 8
            ' The current row is always listed, even though its own record occupies it.
            If iRow = i Then
                cmbiRow.Items.Add(i)
            Else
                bExists = False
                If Not m_Data Is Nothing AndAlso Not m_Data._DataSet Is Nothing AndAlso m_Data._DataSet.Tables.Count > 0 Then
                    For Each row In m_Data._DataSet.Tables(0).Rows
                        If g_GetFieldInteger(row("iColumn")) = iColumn AndAlso g_GetFieldInteger(row("iRow")) = i Then
                            bExists = True
                            Exit For
                        End If
                    Next
                End If

                If bExists = False Then
                    If iColumn = iColumn Then
                        cmbiRow.Items.Add(i)
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Combines InitComboColumn and InitComboRows in one pass over the 3x8 slots. With bRowsOnly it
    ''' keeps the column list and rebuilds only the rows, for the column in cmbiColumn.Text.
    ''' </summary>
    Private Sub InitComboBoxesAfterGridSelectChange(ByVal bRowsOnly As Boolean)
        Dim i As Integer
        Dim j As Integer
        Dim bSkip As Boolean
        Dim bExists As Boolean
        Dim bFoundDTrow As Boolean
        Dim iColumn As Integer = -1
        Dim iRow As Integer = -1
        Dim row As DataRow
        Dim rowDG As DataGridViewRow

        If bRowsOnly = False Then
            cmbiColumn.Items.Clear()
        End If
        cmbiRow.Items.Clear()

        If m_bInsertMode Then
            If bRowsOnly Then
                ' With bRowsOnly the column comes from the combo text, which must then parse as a
                ' number.
                iColumn = Integer.Parse(cmbiColumn.Text)
            End If

        Else

            rowDG = grdWebFooterItem.SelectedRows(0)
            If Not rowDG Is Nothing Then
                iColumn = rowDG.Cells("iColumn").Value
                iRow = rowDG.Cells("iRow").Value
                If bRowsOnly Then
                    iColumn = Integer.Parse(cmbiColumn.Text)
                End If
            End If


        End If


        For i = 1 To 3

            bSkip = False
            For j = 1 To 8
                If iColumn = i AndAlso iRow = j Then
                    bSkip = True
                    ' The item's own slot is always offered as a row.
                    cmbiRow.Items.Add(j)
                Else

                    bFoundDTrow = False
                    If Not m_Data Is Nothing AndAlso Not m_Data._DataSet Is Nothing AndAlso m_Data._DataSet.Tables.Count > 0 Then
                        For Each row In m_Data._DataSet.Tables(0).Rows
                            If g_GetFieldInteger(row("iColumn")) = i AndAlso g_GetFieldInteger(row("iRow")) = j Then
                                bFoundDTrow = True
                                Exit For
                            End If
                        Next
                    End If

                    If bFoundDTrow = False Then
                        bSkip = True

                        If iColumn = i Then
                            cmbiRow.Items.Add(j)
                        End If

                    End If
                End If
            Next

            If iColumn = i OrElse bSkip Then
                If bRowsOnly = False Then
                    cmbiColumn.Items.Add(i)
                End If
            End If

        Next

    End Sub


    'READ

    Private Sub InitTable()
        ' Rebuilds m_Data from the database, rebinds the grid, and optionally selects
        ' m_ForceSelID.
        Dim s As String = ""
        Dim sWR As String = ""


        ' The grid is detached before the old data is disposed, so it never shows disposed data.
        grdWebFooterItem.DataSource = Nothing
        If Not m_Data Is Nothing Then
            m_Data.Dispose()
        End If

        m_Data = New clsData

        ' The localized type names are written into the SQL with single quotes doubled, so they
        ' form valid string literals. A NULL iType maps to the code 0 name, and rows are ordered
        ' by column, then row.
        s = " SELECT tWebFooterItem.ID, tWebFooterItem.sTitle, tWebFooterItem.iType, tWebFooterItem.iColumn, tWebFooterItem.iRow," & _
        "         tWebFooterItem.iHeight, tWebFooterItem.sData," & _
        "         CASE ISNULL(tWebFooterItem.iType, 0)" & _
        "               WHEN 0  THEN '" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Empty").Replace("'", "''") & "'" & _
        "              WHEN 1  THEN '" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Web Page").Replace("'", "''") & "' " & _
        "              WHEN 2  THEN '" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Text").Replace("'", "''") & "' " & _
        "              WHEN 3  THEN '" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Image").Replace("'", "''") & "' " & _
        "              WHEN 4  THEN '" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, "Contact Us").Replace("'", "''") & "' END TypeDescr" & _
        "           FROM   tWebFooterItem " & _
        "  WHERE  tWebFooterItem.isdeleted = 0" & sWR & _
        " ORDER BY tWebFooterItem.iColumn,  tWebFooterItem.iRow"


        m_Data._AddTable(s, "tWebFooterItem", "ID")

        PrepareDataset(m_Data._DataSet)

        ' The grid is bound to the first table of the manager's dataset.
        grdWebFooterItem.DataSource = m_clsDataManager.p_DataSet.Tables(0)

        m_clsDataManager.SetGridVisuals(grdWebFooterItem)

        If m_ForceSelID > 0 Then
            Dim row As DataGridViewRow
            Dim iR As Integer = 0

            ' Every row is checked; a matching row is selected and scrolled to the top of the
            ' view.
            For Each row In grdWebFooterItem.Rows
                If row.Cells("ID").Value = m_ForceSelID Then
                    row.Selected = True
                    grdWebFooterItem.FirstDisplayedScrollingRowIndex = iR
                End If
                iR = iR + 1
            Next

        End If

        m_ForceSelID = 0

    End Sub
    ''' <summary>
    ''' Creates a fresh data manager for the dataset and registers the grid columns on it. Returns
    ''' True only when a manager was obtained and no exception occurred.
    ''' </summary>
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean

        Dim bSuccess As Boolean = False
        Dim sName As String = "tWebFooterItem"


        Try
            ' The previous manager is disposed before a new one replaces it.
            If Not m_clsDataManager Is Nothing Then
                m_clsDataManager.Dispose()
            End If
            m_clsDataManager = clsManageData.GetNewManager(sName)

            If Not m_clsDataManager Is Nothing Then
                m_clsDataManager.p_DataSet = ds
                ' ID, iType and sData are registered with False, width 0 and -1. The other columns
                ' get localized headers from string IDs 6-10.
                m_clsDataManager.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sTitle", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Title"), True, 250, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("iType", 4, "iType", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("iColumn", 4, g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "Column"), True, 80, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("iRow", 4, g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Row"), True, 80, "", 3, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("iHeight", 4, g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "Height"), True, 80, "", 4, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("sData", 0, "sData", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("TypeDescr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 10, "Type"), True, 80, "", 1, DataGridViewContentAlignment.MiddleLeft)

                grdWebFooterItem.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                bSuccess = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return bSuccess
    End Function


    '##########################
    'EDIT

    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit

        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit
        grdWebFooterItem.Enabled = Not bGoToEdit
    End Sub


End Class
