' Maintains table areas and the tables in each area, with a seat count per table, through a master
' grid of areas and a detail grid of that area's tables. Picking an area loads its tables into an
' in-memory DataSet. Adding, editing and deleting tables only change that buffer, and new rows get
' negative temporary IDs. Save writes the area name and the buffered tables to the database
' through a LINQ to SQL context, and deletes there only set IsDeleted. m_bInitControls must be
' True while code fills the controls, or TextChanged would switch the form into edit mode. Under
' Option Compare Text, string comparisons in this file with = and <> ignore case.
Option Compare Text

Public Class frmTable

    ''' <summary>
    ''' Holds the master list of non-deleted areas. InitTable disposes it and replaces it on every
    ''' reload.
    ''' </summary>
    Public m_Data As New clsData
    ''' <summary>
    ''' The area whose tables fill the detail grid. It is 0 when no area is selected or a new area
    ''' is being entered, and InitDetailTable builds its SQL filter from this value.
    ''' </summary>
    Dim m_SelectedID As Decimal = 0
    Dim m_clsDataManager As clsManageData = Nothing
    ''' <summary>
    ''' Starts True so that text set while the form loads does not turn on edit mode. Load clears it
    ''' after the first InitTable.
    ''' </summary>
    Dim m_bInitControls As Boolean = True
    Dim m_bInsertMode As Boolean = False
    ''' <summary>
    ''' Passed with a small index to g_cLanguage._GetStringByControlID to get the translated
    ''' messages and column captions.
    ''' </summary>
    Dim m_LanguageFormID As Decimal = 0

    ''' <summary>
    ''' Buffer of the selected area's tables. The detail buttons change only this buffer, and
    ''' btnSave_Click writes it to the database.
    ''' </summary>
    Public m_DataDetail As New clsData
    Dim m_clsDataDetailManager As clsManageData = Nothing
    ''' <summary>
    ''' Next temporary ID for a table added in the buffer: -1, then -2, and so on. It is never
    ''' reset, so it stays unique for the life of the form, and save treats any ID of 0 or less as a
    ''' new row.
    ''' </summary>
    Dim m_decLastNewID As Decimal = -1

    Private Sub frmTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Uses the form's full type name to get the language ID for this form.
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType().FullName)
        g_cLanguage._ProcessForm(Me)

        ' The text box and the detail buttons stay off until an area is selected. The selection
        ' handler turns them on again.
        txtDescr.Enabled = False

        btnSave.Enabled = False
        btnCancel.Enabled = False

        btnAddDetail.Enabled = False
        btnEditDetail.Enabled = False
        btnDeleteDetail.Enabled = False

        InitTable()
        ' Cleared only after the first load, so text set during InitTable does not count as a user
        ' edit.
        m_bInitControls = False
        Me.FixPosition()
        g_SetIcon(Me)
    End Sub

    Private Sub grdTableArea_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdTableArea.SelectionChanged

        txtDescr.Enabled = True
        btnDelete.Enabled = True

        btnAddDetail.Enabled = True
        btnEditDetail.Enabled = True
        btnDeleteDetail.Enabled = True

        ' Reset first so that, when nothing is selected, the detail grid reloads for area 0 and
        ' not for the old area.
        m_SelectedID = 0
        If grdTableArea.SelectedRows.Count > 0 Then
            With grdTableArea.SelectedRows(0)
                If Not .Equals(Nothing) Then
                    'populate fields
                    Try
                        ' Blocks txtDescr_TextChanged while the fields are filled from the row, so
                        ' selecting an area does not start edit mode.
                        m_bInitControls = True
                        txtDescr.Text = g_GetFieldText(.Cells("Descr").Value)
                        ' Must be set before InitDetailTable, which reads it for its SQL filter.
                        m_SelectedID = g_GetFieldDecimal(.Cells("ID").Value)

                        InitDetailTable()


                        m_bInitControls = False
                    Catch ex As Exception
                        ' Cleared on failure too, so later typing still turns on edit mode.
                        m_bInitControls = False
                        g_ErrorMessage("loading area", ex.Message)
                    End Try
                End If
            End With
        Else
            ' With no row selected, the text box is cleared and the detail grid reloads for area
            ' 0, while entry stays possible.
            m_bInitControls = True
            txtDescr.Enabled = True
            txtDescr.Text = ""

            btnAddDetail.Enabled = True
            btnEditDetail.Enabled = True
            btnDeleteDetail.Enabled = True

            InitDetailTable()
            m_bInitControls = False
        End If

    End Sub

    Private Sub grdTableArea_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdTableArea.RowsAdded
        ' Rows are set 40 pixels high as they are added.
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdTableArea.Rows(i).Height = 40
        Next
    End Sub

    Private Sub grdTable_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdTable.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdTable.Rows(i).Height = 40
        Next
    End Sub

    Private Sub txtDescr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged
        ' Only user typing counts as an edit. Text set by code happens while m_bInitControls is
        ' True.
        If Not m_bInitControls Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim dc As New BrabeLioDataContext(g_strConnectionString)

            ' Looks for another non-deleted area with the same name, ignoring case and outer
            ' spaces. The ID filter leaves out the area being edited, so saving it under its own
            ' name passes.
            Dim tTableAreaObj = (From t In dc.tTableAreas
                                 Where t.Descr.Trim.ToUpper = txtDescr.Text.Trim.ToUpper AndAlso
                                 t.IsDeleted = 0 AndAlso t.ID <> m_SelectedID
                                 Select t).FirstOrDefault
            If Not tTableAreaObj Is Nothing Then
                MsgBox(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Area Already Exists in Database"))
                ' A duplicate name throws away the user's changes: Cancel reloads the selected
                ' area from the database.
                btnCancel_Click(Me, Nothing)
            Else
                If m_bInsertMode Then
                    Dim dcInsert As New BrabeLioDataContext(g_strConnectionString)

                    Dim tTableAreaInsertObj As New tTableArea
                    tTableAreaInsertObj.Descr = txtDescr.Text
                    dcInsert.tTableAreas.InsertOnSubmit(tTableAreaInsertObj)
                    ' The area is submitted by itself first. The loop below then reads
                    ' tTableAreaInsertObj.ID after that submit as the TableAreaID of each table.
                    dcInsert.SubmitChanges()
                    For Each dr As DataRow In m_DataDetail._DataSet.Tables(0).Rows
                        ' A row removed with btnDeleteDetail keeps the Deleted state until the
                        ' next AcceptChanges, and reading its fields would throw, so it is
                        ' skipped.
                        If dr.RowState = DataRowState.Deleted Then Continue For
                        Dim tTableInstertObj As New tTable

                        tTableInstertObj.TableAreaID = tTableAreaInsertObj.ID
                        tTableInstertObj.Descr = g_GetFieldText(dr("Descr"))
                        tTableInstertObj.dSeatNo = g_GetFieldDecimal(dr("dSeatNo"))
                        dcInsert.tTables.InsertOnSubmit(tTableInstertObj)
                    Next

                    dcInsert.SubmitChanges()
                    InitTable()
                Else
                    'EDIT MODE
                    If grdTableArea.SelectedRows.Count > 0 Then
                        With grdTableArea.SelectedRows(0)
                            If Not .Equals(Nothing) Then
                                Try
                                    Dim decID As Decimal = g_GetFieldDecimal(.Cells("ID").Value)
                                    Dim dcEdit As New BrabeLioDataContext(g_strConnectionString)

                                    Dim tTableObj As tTable = Nothing

                                    Dim tTableAreaEditObj = (From t In dcEdit.tTableAreas
                                                             Where t.ID = decID
                                                             Select t).FirstOrDefault
                                    If Not tTableAreaEditObj Is Nothing Then
                                        tTableAreaEditObj.Descr = txtDescr.Text

                                        ' Pass 1 soft-deletes each stored table of this area for
                                        ' which g_GetRow finds no buffer row with the same ID.
                                        Dim tTableEXIST = (From t In dcEdit.tTables
                                                           Where t.TableAreaID = decID
                                                           Select t)
                                        If Not tTableEXIST Is Nothing Then
                                            For Each tTableObj In tTableEXIST
                                                Dim drDetail As DataRow = g_GetRow(m_DataDetail._DataSet, g_GetFieldDecimal(tTableObj.ID), "ID")
                                                If drDetail Is Nothing Then
                                                    tTableObj.IsDeleted = True
                                                End If
                                            Next

                                        End If

                                        ' Pass 2 writes the buffer. A positive ID updates that
                                        ' stored table, and an ID of 0 or less is inserted as a
                                        ' new table of this area. For example, rows with IDs 12
                                        ' and -3 update table 12 and insert one new table.
                                        For Each dr As DataRow In m_DataDetail._DataSet.Tables(0).Rows
                                            If dr.RowState = DataRowState.Deleted Then

                                            Else
                                                Dim decDetID As Decimal = g_GetFieldDecimal(dr("ID"))

                                                If decDetID > 0 Then
                                                    tTableObj = (From t In dcEdit.tTables
                                                                 Where t.ID = decDetID
                                                                 Select t).FirstOrDefault
                                                    ' A positive ID with no stored row is inserted as a
                                                    ' new table and is not treated as an error.
                                                    If Not tTableObj Is Nothing Then
                                                    Else
                                                        tTableObj = New tTable
                                                        tTableObj.TableAreaID = tTableAreaEditObj.ID
                                                        dcEdit.tTables.InsertOnSubmit(tTableObj)
                                                    End If
                                                Else
                                                    tTableObj = New tTable
                                                    tTableObj.TableAreaID = tTableAreaEditObj.ID
                                                    dcEdit.tTables.InsertOnSubmit(tTableObj)
                                                End If

                                                If tTableObj IsNot Nothing Then
                                                    tTableObj.Descr = g_GetFieldText(dr("Descr"))
                                                    tTableObj.dSeatNo = g_GetFieldDecimal(dr("dSeatNo"))
                                                End If

                                            End If

                                        Next

                                        ' The name change, the soft deletes, the updates and the
                                        ' inserts all go in one SubmitChanges on dcEdit.
                                        dcEdit.SubmitChanges()
                                        InitTable()
                                    End If
                                Catch ex As Exception
                                    g_ErrorMessage("updating area", ex.Message)
                                End Try
                            End If
                        End With
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Runs after success, after a duplicate and after an error, so the form always leaves edit
        ' mode and insert mode.
        EnableControlsForEditMode(False)
        m_bInsertMode = False

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            If grdTableArea.SelectedRows.Count > 0 Then
                With grdTableArea.SelectedRows(0)
                    If Not .Equals(Nothing) Then
                        Try
                            If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Are you sure you want to delete the selected Area?"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                                Dim decID As Decimal = g_GetFieldDecimal(.Cells("ID").Value)
                                Dim dcDelete As New BrabeLioDataContext(g_strConnectionString)

                                Dim tTableAreaDeleteObj = (From t In dcDelete.tTableAreas
                                                     Where t.ID = decID
                                                     Select t).FirstOrDefault

                                If Not tTableAreaDeleteObj Is Nothing Then
                                    ' Soft delete: only the area's IsDeleted flag is set. Its
                                    ' tables are not changed here.
                                    tTableAreaDeleteObj.IsDeleted = True
                                    dcDelete.SubmitChanges()
                                    InitTable()
                                End If
                            End If
                        Catch ex As Exception
                            g_ErrorMessage("deleting area", ex.Message)
                        End Try
                    End If

                End With

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        EnableControlsForEditMode(False)
        m_bInsertMode = False
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' This is called before m_bInsertMode is set. With no row selected it disables txtDescr,
        ' so the next lines enable the text box and the detail buttons again.
        EnableControlsForEditMode(True)
        m_bInitControls = True
        txtDescr.Enabled = True

        btnAddDetail.Enabled = True
        btnEditDetail.Enabled = True
        btnDeleteDetail.Enabled = True

        m_bInsertMode = True
        txtDescr.Text = ""
        txtDescr.Focus()
        ' Set to 0 so that InitDetailTable loads the detail grid for TableAreaID 0 and not for the
        ' area selected before.
        m_SelectedID = 0

        InitDetailTable()
        m_bInitControls = False
    End Sub

    Private Sub btnAddDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDetail.Click
        Try
            Dim fTableDetail As New frmTableDetail

            fTableDetail.ShowDialog()
            If fTableDetail._OK Then

                ' Table names must be unique within the buffer. g_GetRow looks up the entered name
                ' in the Descr column.
                Dim drField As DataRow = g_GetRow(m_DataDetail._DataSet, fTableDetail._Descr, "Descr")
                If Not drField Is Nothing Then
                    g_ErrorMessage("adding table", "Duplicate Field.")
                    Exit Sub
                End If

                Dim drNew As DataRow = m_DataDetail._DataSet.Tables(0).NewRow()
                ' The negative ID marks a row that save will insert. Two adds in a row get -1 and
                ' -2.
                drNew.Item("ID") = m_decLastNewID
                m_decLastNewID -= 1
                drNew.Item("Descr") = fTableDetail._Descr
                drNew.Item("dSeatNo") = fTableDetail._dSeatNo
                m_DataDetail._DataSet.Tables(0).Rows.Add(drNew)

                ' Accepting clears the Added state. Save does not use RowState to find new rows;
                ' it uses the sign of the ID.
                m_DataDetail._DataSet.AcceptChanges()
                EnableControlsForEditMode(True)
            End If

        Catch ex As Exception
            g_ErrorMessage("adding table", ex.Message)
        End Try
    End Sub

    Private Sub btnEditDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDetail.Click
        Try
            If grdTable.SelectedRows.Count > 0 Then
                With grdTable.SelectedRows(0)
                    If Not .Equals(Nothing) Then
                        Dim fTableDetail As New frmTableDetail

                        fTableDetail._Descr = g_GetFieldText(.Cells("Descr").Value)
                        fTableDetail._dSeatNo = g_GetFieldDecimal(.Cells("dSeatNo").Value)
                        fTableDetail.ShowDialog()
                        If fTableDetail._OK Then
                            Dim drExists As DataRow = g_GetRow(m_DataDetail._DataSet, fTableDetail._Descr, "Descr")
                            If Not drExists Is Nothing Then
                                ' The name may match only the row being edited. A match on any
                                ' other ID is a duplicate.
                                If drExists.Item("ID") <> .Cells("ID").Value Then
                                    g_ErrorMessage("adding field", "Duplicate Field.")
                                    Exit Sub
                                End If
                            End If

                            Dim dr As DataRow = g_GetRow(m_DataDetail._DataSet, g_GetFieldDecimal(.Cells("ID").Value), "ID")
                            If Not dr Is Nothing Then
                                ' Only a real change to the name or the seat count marks the form
                                ' as edited. This string comparison ignores case.
                                If g_GetFieldText(dr.Item("Descr")) <> fTableDetail._Descr OrElse g_GetFieldDecimal(dr.Item("dSeatNo")) <> fTableDetail._dSeatNo Then
                                    dr.Item("Descr") = fTableDetail._Descr
                                    dr.Item("dSeatNo") = fTableDetail._dSeatNo
                                    m_DataDetail._DataSet.AcceptChanges()
                                    EnableControlsForEditMode(True)
                                End If
                            End If
                        End If


                    End If
                End With

            End If
        Catch ex As Exception
            g_ErrorMessage("editing table", ex.Message)
        End Try
    End Sub

    Private Sub btnDeleteDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteDetail.Click
        Try
            If grdTable.SelectedRows.Count > 0 Then
                With grdTable.SelectedRows(0)
                    If Not .Equals(Nothing) Then
                        If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Are you sure you want to delete the selected table?"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                            Dim decID As Decimal = g_GetFieldDecimal(.Cells("ID").Value)
                            Dim dr As DataRow = g_GetRow(m_DataDetail._DataSet, g_GetFieldDecimal(.Cells("ID").Value), "ID")
                            ' The row is only marked Deleted. A later AcceptChanges from adding or
                            ' editing a table removes it from the buffer. If g_GetRow returns
                            ' Nothing, the exception from this call is reported by the Catch
                            ' below.
                            dr.Delete()
                            EnableControlsForEditMode(True)


                        End If
                    End If
                End With
            End If
        Catch ex As Exception
            g_ErrorMessage("deleting table", ex.Message)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Running the selection handler again reloads the name and the tables from the database,
        ' which drops all buffered changes.
        grdTableArea_SelectionChanged(Me, Nothing)

        m_bInsertMode = False
        EnableControlsForEditMode(False)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub InitTable()
        Dim strSQL As String = ""

        ' The grid is unbound before the clsData behind it is disposed and replaced.
        grdTableArea.DataSource = Nothing

        If Not m_Data Is Nothing Then m_Data.Dispose()
        m_Data = New clsData

        strSQL = " SELECT tTableArea.ID, tTableArea.Descr " & _
                 "          FROM   tTableArea " & _
                 "  WHERE  tTableArea.isdeleted = 0" & _
                " ORDER BY tTableArea.Descr "

        ' Loads only areas that are not deleted, sorted by name, with ID as the key column.
        m_Data._AddTable(strSQL, "tTableArea", "ID")
        PrepareDataset(m_Data._DataSet)

        ' Binds through the manager that PrepareDataset just created, so PrepareDataset must run
        ' first.
        grdTableArea.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        m_clsDataManager.SetGridVisuals(grdTableArea)
    End Sub

    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        Dim bReturn As Boolean = False
        Dim tablename As String = "tTableArea"

        Try
            ' Each reload disposes the old manager and builds a new one for the new DataSet.
            If Not m_clsDataManager Is Nothing Then m_clsDataManager.Dispose()

            m_clsDataManager = clsManageData.GetNewManager(tablename)
            If Not m_clsDataManager Is Nothing Then
                m_clsDataManager.p_DataSet = ds

                'Do not DELETE or Change ID value
                m_clsDataManager.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", clsManageData.enuVisible._Invisible)
                m_clsDataManager.AddColumn("Descr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Description"), True, 250, , clsManageData.enuVisible._Visible)

                'SET LAYOUT FOR LIST
                grdTableArea.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                bReturn = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & "init fail.", MsgBoxStyle.Critical, "")
        End Try

        ' False means no manager was created or setup failed. InitTable does not check the result.
        Return bReturn
    End Function

    Private Sub InitDetailTable()

        Dim strSQL As String = ""

        grdTable.DataSource = Nothing

        ' Same order as InitTable: unbind, dispose the old buffer, then build a new one.
        If Not m_DataDetail Is Nothing Then m_DataDetail.Dispose()
        m_DataDetail = New clsData

        ' Loads the non-deleted tables of m_SelectedID, so callers must set m_SelectedID before
        ' calling.
        strSQL = " SELECT tTable.ID, tTable.Descr, tTable.dSeatNo " & _
                 "          FROM   tTable " & _
                 "  WHERE  tTable.isdeleted = 0 AND tTable.TableAreaID = " & m_SelectedID.ToString & _
                 " ORDER BY tTable.Descr"

        m_DataDetail._AddTable(strSQL, "tTable", "ID")
        PrepareDatasetDetail(m_DataDetail._DataSet)

        ' Binds to the manager built by PrepareDatasetDetail.
        grdTable.DataSource = m_clsDataDetailManager.p_DataSet.Tables(0)
        m_clsDataDetailManager.SetGridVisuals(grdTable)
    End Sub

    Private Function PrepareDatasetDetail(ByVal ds As DataSet) As Boolean
        Dim bReturn As Boolean = False
        Dim tablename As String = "tTable"

        Try
            If Not m_clsDataDetailManager Is Nothing Then m_clsDataDetailManager.Dispose()

            m_clsDataDetailManager = clsManageData.GetNewManager(tablename)
            If Not m_clsDataDetailManager Is Nothing Then
                m_clsDataDetailManager.p_DataSet = ds

                'Do not DELETE or Change ID value
                m_clsDataDetailManager.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", clsManageData.enuVisible._Invisible)
                m_clsDataDetailManager.AddColumn("Descr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Description"), True, 200, , clsManageData.enuVisible._Visible)

                ' The seat count is shown with the "N0" number format, so it has no decimal
                ' places.
                m_clsDataDetailManager.AddColumn("dSeatNo", enumDataType.DecimalType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Seat No"), True, 80, "N0", clsManageData.enuVisible._AlwaysVisible)


                'SET LAYOUT FOR LIST
                grdTable.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                bReturn = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return bReturn
    End Function

    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        ' The text box is usable when an area is selected or a new area is being entered. The
        ' detail buttons follow the text box.
        Dim bSelect As Boolean = grdTableArea.SelectedRows.Count > 0

        txtDescr.Enabled = bSelect OrElse m_bInsertMode

        btnAddDetail.Enabled = txtDescr.Enabled
        btnEditDetail.Enabled = txtDescr.Enabled
        btnDeleteDetail.Enabled = txtDescr.Enabled

        ' In edit mode only Save and Cancel work. The area grid, Add, Delete and Close are off, so
        ' the selection cannot change while edits are buffered. For example, bGoToEdit = True with
        ' a row selected turns on Save, Cancel, the text box and the detail buttons, and turns the
        ' rest off.
        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit

        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit
        grdTableArea.Enabled = Not bGoToEdit

    End Sub

    Private Sub FixPosition()
        Dim iScreenWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Dim iScreenHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height
        Me.StartPosition = FormStartPosition.Manual
        ' Centers the form in the primary screen's working area. For a working area with Left 0
        ' and Width 1920 and a form 800 wide, Left = 0 + 960 - 400 = 560.
        Me.Left = CInt(Screen.PrimaryScreen.WorkingArea.Left + ((iScreenWidth / 2) - (Me.Width / 2)))
        Me.Top = CInt(Screen.PrimaryScreen.WorkingArea.Top + ((iScreenHeight / 2) - (Me.Height / 2)))
    End Sub

End Class
