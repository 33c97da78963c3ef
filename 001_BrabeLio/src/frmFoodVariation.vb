' Shows and edits the price rows (quantity, price, pieces, variation) of the one food item whose
' ID is passed to the constructor, and can also set a single price on all of them. InitTable loads
' the item's non-deleted rows into the grid through clsManageData. Selecting a grid row copies its
' values into the edit controls and rebuilds the variation list through InitTableVariation. Any
' change the user makes puts the form into edit mode, and the Save, Add, Delete and Set All
' handlers write through a LINQ to SQL BrabeLioDataContext and then reload the grid. The
' m_bInitControls flag is raised whenever code fills controls itself, so change events can tell
' programmatic updates from user edits.
Imports System.Data.SqlClient

Public Class frmFoodVariation
    Public m_Data As New clsData
    ''' <summary>
    ''' Holds the ID of the grid row last selected, read from the row's ID cell.
    ''' </summary>
    Dim m_SelectedID As Decimal = Nothing
    ''' <summary>
    ''' Variation chosen for the current edit; 0 (also the value of Nothing for Decimal) means the
    ''' DEFAULT entry, and save then stores a null VariationID.
    ''' </summary>
    Dim m_SelectedVariationID As Decimal = Nothing
    Dim m_clsDataManager As clsManageData = Nothing
    ''' <summary>
    ''' While True, the TextChanged and SelectedIndexChanged handlers return at once. It starts True
    ''' so that events raised during InitializeComponent and Load are not taken as user edits.
    ''' </summary>
    Dim m_bInitControls As Boolean = False
    ''' <summary>
    ''' Set by Add so that Save inserts a new row instead of updating the selected one; Save and
    ''' Cancel clear it.
    ''' </summary>
    Dim m_bInsertMode As Boolean = False
    Dim m_bRefreshSelection As Boolean = False
    ''' <summary>
    ''' True when lstVariationID has an extra "DEFAULT" item at index 0, so list indices are one
    ''' higher than the matching rows in m_DataVariation.
    ''' </summary>
    Dim m_IsDEFAULTValueInTheList As Boolean = False

    ''' <summary>
    ''' Rows that back lstVariationID, in the same order as the list items after the optional
    ''' DEFAULT item.
    ''' </summary>
    Public m_DataVariation As New clsData
    Public _FoodID As Decimal
    ''' <summary>
    ''' These three flags make the first click after a text box gains focus select all of its text,
    ''' while later clicks place the caret normally; LostFocus resets each flag.
    ''' </summary>
    Private m_GotFocus As Boolean = False
    Private m_GotFocusQnty As Boolean = False
    Private m_GotFocusPieces As Boolean = False
    ''' <summary>
    ''' When True, only the price can be edited; pieces, quantity and variation stay disabled.
    ''' </summary>
    Private m_IsMultiQuantityItem As Boolean = False
    ''' <summary>
    ''' Key passed to _GetStringByControlID to fetch this form's translated strings; the numbered
    ''' string IDs used below are looked up under it.
    ''' </summary>
    Private m_LanguageFormID As Decimal = Nothing
    Public Sub New(ByVal dFoodID As Decimal, ByVal IsMultiQuantityItem As Boolean)
        m_bInitControls = True

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _FoodID = dFoodID

        m_IsMultiQuantityItem = IsMultiQuantityItem

    End Sub
    Private Sub frmFoodVariation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType().FullName)
        g_cLanguage._ProcessForm(Me)

        ' The edit controls stay disabled until a grid row is selected, and Save and Cancel stay
        ' disabled until an edit begins.
        EnableControls(False)
        btnSave.Enabled = False
        btnCancel.Enabled = False

        ' Runs after m_LanguageFormID is set, because the grid column headers are translated
        ' through it.
        InitTable()

        FixPosition()


        m_bInitControls = False
        g_SetIcon(Me)
    End Sub

#Region "Text Box Events"
    Private Sub txtdPrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdPrice.Click


        ' Only the first click after focus selects the whole text, so typing replaces the old
        ' value; later clicks leave the caret where the user puts it.
        If m_GotFocus Then

        Else
            m_GotFocus = True
            txtdPrice.Select(0, txtdPrice.Text.Length)

        End If

    End Sub

    Private Sub txtdPrice_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdPrice.LostFocus

        m_GotFocus = False
    End Sub
    Private Sub txtdQty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdQty.Click


        If m_GotFocusQnty Then

        Else
            m_GotFocusQnty = True
            txtdQty.Select(0, txtdQty.Text.Length)

        End If

    End Sub

    Private Sub txtdQty_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdQty.LostFocus

        m_GotFocusQnty = False
    End Sub

    Private Sub txtiPiece_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtiPiece.Click
        If m_GotFocusPieces Then
        Else
            m_GotFocusPieces = True
            txtiPiece.Select(0, txtiPiece.Text.Length)
        End If

    End Sub
    Private Sub txtiPiece_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtiPiece.LostFocus
        m_GotFocusPieces = False
    End Sub
#End Region

    ''' <summary>
    ''' Copies the selected row into the edit controls while m_bInitControls is raised, so the
    ''' resulting TextChanged events do not start edit mode.
    ''' </summary>
    Private Sub grdFoodVariation_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdFoodVariation.SelectionChanged
        EnableControls(True)
        Dim row As DataGridViewRow

        If grdFoodVariation.SelectedRows.Count > 0 Then
            row = grdFoodVariation.SelectedRows(0)
            If row Is Nothing = False Then
                Try
                    m_bInitControls = True
                    txtdQty.Value = g_GetFieldDecimal(row.Cells("dQty").Value)
                    txtdPrice.Value = g_GetFieldDecimal(row.Cells("dPrice").Value)
                    txtiPiece.Value = g_GetFieldDecimal(row.Cells("iPiece").Value)
                    m_SelectedID = g_GetFieldDecimal(row.Cells("ID").Value)
                    m_SelectedVariationID = g_GetFieldDecimal(row.Cells("VariationID").Value)

                    ' Must run after m_SelectedVariationID is set, because its query uses that ID
                    ' to keep the row's own variation in the list.
                    InitTableVariation()
                    ' Still under m_bInitControls, so this selection does not trigger edit mode
                    ' through SelectedIndexChanged.
                    SelectVariationRowByID(m_SelectedVariationID)
                    m_bInitControls = False
                Catch ex As Exception
                    m_bInitControls = False
                    g_ErrorMessage("loading FoodVariation", ex.Message, "Attention", False)

                End Try
            End If


        End If

    End Sub
    ''' <summary>
    ''' Maps the list index back to a variation ID. For example, with DEFAULT present, index 0 gives
    ''' Nothing and index 3 gives the ID of row 2 in m_DataVariation; without DEFAULT, index 3 gives
    ''' row 3.
    ''' </summary>
    Private Sub lstVariationID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstVariationID.SelectedIndexChanged

        If m_bInitControls Then
            Exit Sub
        End If


        If m_IsDEFAULTValueInTheList AndAlso lstVariationID.SelectedIndex = 0 Then
            m_SelectedVariationID = Nothing
        Else

            If lstVariationID.SelectedIndex >= 0 Then

                Dim iSelectedIndex As Integer = lstVariationID.SelectedIndex

                If m_IsDEFAULTValueInTheList Then
                    ' Removes the offset that the leading DEFAULT item adds.
                    iSelectedIndex -= 1
                End If

                Dim rowCurr As DataRow = m_DataVariation._DataSet.Tables(0).Rows(iSelectedIndex)

                If rowCurr Is Nothing = False Then
                    Try
                        m_SelectedVariationID = g_GetFieldDecimal(rowCurr("ID"))
                    Catch ex As Exception

                    End Try
                End If

            End If
        End If


        ' Any user change enters edit mode, which locks the grid until Save or Cancel.
        EnableControlsForEditMode(True)

    End Sub
    Private Sub txtdPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdPrice.TextChanged
        If m_bInitControls Then
            Exit Sub
        End If
        EnableControlsForEditMode(True)
    End Sub

    Private Sub txtiPiece_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtiPiece.TextChanged
        If m_bInitControls Then
            Exit Sub
        End If
        EnableControlsForEditMode(True)

    End Sub

    Private Sub txtdQty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdQty.TextChanged
        If m_bInitControls Then
            Exit Sub
        End If
        EnableControlsForEditMode(True)

    End Sub

    ''' <summary>
    ''' In insert mode, builds a new tFoodVariation from the controls for this food. Otherwise,
    ''' loads the selected row's record by ID and overwrites its values. The form leaves edit and
    ''' insert mode afterwards, whether or not the write succeeded.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try

            Dim DC As New BrabeLioDataContext(g_strConnectionString)

            If m_bInsertMode Then

                Dim FoodVariations As tFoodVariation

                Dim DB As New BrabeLioDataContext(g_strConnectionString)

                FoodVariations = New tFoodVariation

                FoodVariations.dPrice = g_GetFieldDecimal(txtdPrice.Value)
                FoodVariations.iPiece = g_GetFieldDecimal(txtiPiece.Value)
                FoodVariations.dQty = g_GetFieldDecimal(txtdQty.Value)
                FoodVariations.FoodID = _FoodID
                FoodVariations.sNo = ""
                ' A VariationID of 0 (from Add or from picking DEFAULT) is stored as null, which
                ' InitTable then shows as DEFAULT.
                If m_SelectedVariationID > 0 Then
                    FoodVariations.VariationID = m_SelectedVariationID
                Else
                    FoodVariations.VariationID = Nothing
                End If


                DB.tFoodVariations.InsertOnSubmit(FoodVariations)
                DB.SubmitChanges()

                ' Reloads the grid so the new row appears in description order.
                InitTable()
            Else
                If grdFoodVariation.SelectedRows.Count > 0 Then

                    Dim row As DataGridViewRow
                    row = grdFoodVariation.SelectedRows(0)

                    If row Is Nothing = False Then
                        Try
                            Dim FoodVariationId As Decimal = g_GetFieldDecimal(row.Cells("ID").Value)

                            Dim FoodVariations As tFoodVariation

                            Dim DB As New BrabeLioDataContext(g_strConnectionString)

                            ' If no record matches the ID, nothing is written and the grid is not
                            ' reloaded, but edit mode still ends below.
                            FoodVariations = DB.tFoodVariations.Where(Function(t) t.ID = FoodVariationId).FirstOrDefault

                            If FoodVariations Is Nothing = False Then

                                FoodVariations.dPrice = g_GetFieldDecimal(txtdPrice.Value)
                                FoodVariations.iPiece = g_GetFieldDecimal(txtiPiece.Value)
                                FoodVariations.dQty = g_GetFieldDecimal(txtdQty.Value)

                                If m_SelectedVariationID > 0 Then
                                    FoodVariations.VariationID = m_SelectedVariationID
                                Else
                                    FoodVariations.VariationID = Nothing
                                End If

                                FoodVariations.sNo = ""

                                DB.SubmitChanges()

                                InitTable()
                            End If

                        Catch ex As Exception
                            g_ErrorMessage("saving FoodVariation", ex.Message, "Attention", False)

                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("saving FoodVariation", ex.Message, "Attention", False)
        Finally
            ' The flag is set after every save attempt, whether it succeeded or failed.
            g_bCheckForToppingVariationWithoutPrice = True
        End Try

        ' Re-enables the grid and the Add, Delete and Close buttons.
        EnableControlsForEditMode(False)
        m_bInsertMode = False

    End Sub

    ''' <summary>
    ''' Refuses to add while the food has only its DEFAULT row (one row with no variation); that row
    ''' must first be given a variation. Otherwise it resets the controls to price 0, quantity 1,
    ''' one piece and no variation, then enters edit mode.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If IsDefaultRowExists() Then
            Dim iLng As Decimal = 1

            MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, iLng, "Please, select and edit the DEFAULT variation before adding a new one."), _
                 "Attention", MessageBoxButtons.OK)
            Exit Sub
        End If


        m_bInsertMode = True

        txtdPrice.Value = 0
        txtdQty.Value = 1
        txtiPiece.Value = 1
        m_SelectedVariationID = 0

        ' Because insert mode is already set, the list is built without a DEFAULT item even when
        ' the grid has one row.
        InitTableVariation()

        EnableControlsForEditMode(True)
        txtdPrice.Focus()

    End Sub

    ''' <summary>
    ''' Blocks deleting the lone DEFAULT row. When one row remains and it has a variation, the
    ''' variation is cleared so the row becomes DEFAULT; with more rows, the selected row is
    ''' soft-deleted through IsDeleted. For example, a single "Large" row turns into a DEFAULT row
    ''' instead of disappearing, so the food keeps at least one price row.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If IsDefaultRowExists() Then
            Dim iLng As Decimal = 2
            MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, iLng, "You cannot delete the DEFAULT variation."), _
                 "Attention", MessageBoxButtons.OK)
            Exit Sub
        End If

        If grdFoodVariation.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        Dim row As DataGridViewRow
        row = grdFoodVariation.SelectedRows(0)

        If row Is Nothing = False Then

            Try
                Dim FoodVariationId As Decimal = g_GetFieldDecimal(row.Cells("ID").Value)
                Dim DB As New BrabeLioDataContext(g_strConnectionString)
                If ValidateForDelete(FoodVariationId) Then
                    Dim FoodVariations As tFoodVariation

                    FoodVariations = DB.tFoodVariations.Where(Function(t) t.ID = FoodVariationId).FirstOrDefault

                    If FoodVariations Is Nothing = False Then
                        If grdFoodVariation.Rows.Count = 1 Then
                            FoodVariations.VariationID = Nothing
                        Else
                            If grdFoodVariation.SelectedRows.Count > 0 Then
                                FoodVariations.IsDeleted = True
                            End If
                        End If

                        DB.SubmitChanges()

                        ' Reloads the grid, which hides the soft-deleted row because InitTable
                        ' filters on isDeleted = 0.
                        InitTable()
                    End If
                End If

            Catch ex As Exception
                g_ErrorMessage("deleting variation", ex.Message, "Attention", False)

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Discards the edit by reloading the controls from the selected grid row through the selection
    ''' handler, which does not use its event arguments.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bInsertMode = False
        grdFoodVariation_SelectionChanged(Me, Nothing)

        EnableControlsForEditMode(False)
    End Sub

    ''' <summary>
    ''' Asks for a price through frmSelectPrice and, on OK, marks the food as dirty and writes that
    ''' price to every row shown in the grid. Each row is submitted on its own, so the first submit
    ''' also saves IsDirty, and rows written before an exception stay saved.
    ''' </summary>
    Private Sub btnSetAllValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetAllValues.Click
        ' it will propagate the same Price through all the rows in the grid for this food
        ' for all its variations
        Try
            Dim frmSelectPrice As frmSelectPrice = New frmSelectPrice(g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "All Variations"))

            frmSelectPrice._Price = 0.0
            frmSelectPrice.ShowDialog()

            If frmSelectPrice._OK Then
                Dim row As DataGridViewRow
                Dim FoodVariationId As Decimal

                ' Raised so the reload at the end is not taken as a user edit.
                m_bInitControls = True

                Dim DB As New BrabeLioDataContext(g_strConnectionString)

                ' mark the FOOD is dirty
                Dim FoodObject As tFood
                FoodObject = DB.tFoods.Where(Function(t) t.ID = _FoodID).FirstOrDefault

                If FoodObject Is Nothing = False Then
                    FoodObject.IsDirty = True
                End If

                For Each row In grdFoodVariation.Rows

                    FoodVariationId = g_GetFieldDecimal(row.Cells("ID").Value)
                    Dim FoodVariations As tFoodVariation
                    FoodVariations = DB.tFoodVariations.Where(Function(t) t.ID = FoodVariationId).FirstOrDefault

                    If FoodVariations Is Nothing = False Then

                        FoodVariations.dPrice = g_GetFieldDecimal(frmSelectPrice._Price)

                        DB.SubmitChanges()
                    End If
                Next

                InitTable()

                m_bInitControls = False
            End If

        Catch ex As Exception
            m_bInitControls = False
            g_ErrorMessage("saving FoodVariation", ex.Message, "Attention", False)
        End Try


    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#Region "Data managment"
    ''' <summary>
    ''' Rebuilds the grid data from scratch. The grid is unbound first, and then the previous
    ''' clsData is disposed and replaced. The left join keeps rows with no variation, labels them
    ''' DEFAULT, and, because SQL Server sorts NULLs first in ascending order, puts them at the top.
    ''' </summary>
    Private Sub InitTable()

        Dim sSQL As String = ""

        grdFoodVariation.DataSource = Nothing
        If m_Data Is Nothing = False Then
            m_Data.Dispose()
        End If

        m_Data = New clsData

        sSQL = " SELECT tFoodVariation.ID, tFoodVariation.dQty, " + _
               "          tFoodVariation.dPrice, tFoodVariation.iPiece, " + _
               "          tFoodVariation.sNo, ISNULL( tVariation.Descr, 'DEFAULT' ) VariationDescr, " + _
               "         tFoodVariation.VariationID " + _
               " FROM   tFoodVariation  " + _
               " Left Join tVariation on tVariation.ID = tFoodVariation.VariationID  " + _
               "  WHERE  tFoodVariation.isDeleted = 0 " + _
               " AND tFoodVariation.FoodID = " + _FoodID.ToString() + _
               " ORDER BY tVariation.Descr "

        m_Data._AddTable(sSQL, "tFoodVariation", "ID")

        ' Creates a new column manager over this dataset; the grid is then bound to table 0 of the
        ' same dataset.
        PrepareDataset(m_Data._DataSet)

        grdFoodVariation.DataSource = m_clsDataManager.p_DataSet.Tables(0)

        m_clsDataManager.SetGridVisuals(grdFoodVariation)

    End Sub
    ''' <summary>
    ''' Disposes the previous manager, gets a new one for tFoodVariation and registers the grid
    ''' columns. Returns False when no manager is returned or registration throws.
    ''' </summary>
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        Dim bSuccess As Boolean = False
        Dim sTable As String = "tFoodVariation"
        Try
            If m_clsDataManager Is Nothing = False Then
                m_clsDataManager.Dispose()
            End If

            m_clsDataManager = clsManageData.GetNewManager(sTable)

            If m_clsDataManager Is Nothing = False Then

                m_clsDataManager.p_DataSet = ds

                ' Column names match the SELECT aliases in InitTable and the cell names read in
                ' SelectionChanged, btnSave, btnDelete and IsDefaultRowExists.
                m_clsDataManager.AddColumn("ID", 1, "ID", False, 0, "", -1,
                                           DataGridViewContentAlignment.MiddleLeft)

                ' Headers come from language strings 3 to 6, falling back to the English text
                ' given here.
                m_clsDataManager.AddColumn("dQty", 1, g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Qty"), True, 90, "", 2,
                                           DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManager.AddColumn("dPrice", 1, g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Price"), True, 90, "", 1,
                                           DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManager.AddColumn("iPiece", 1, g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Piece"), True, 90, "", 3,
                                           DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManager.AddColumn("sNo", 0, "No", False, 0, "", -1,
                                           DataGridViewContentAlignment.MiddleLeft)


                m_clsDataManager.AddColumn("VariationDescr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Descr"), True, 150, "", 0,
                                           DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManager.AddColumn("VariationID", 1, "VariationID", False, 0, "", -1,
                                           DataGridViewContentAlignment.MiddleLeft)

                bSuccess = True

            End If

        Catch ex As Exception
            MsgBox(ex.Message + vbNewLine + "init fail.", MsgBoxStyle.Critical, "")
        End Try


        Return bSuccess

    End Function

    ''' <summary>
    ''' Fills the list with variations that are not deleted and not already used by a non-deleted
    ''' row of this food, and always adds the currently selected variation. For example, if the food
    ''' has rows for variations 5 and 7 and row 7 is selected, 5 is left out but 7 is listed.
    ''' isnull(VariationID,-1) keeps a null VariationID from making NOT IN exclude every variation.
    ''' </summary>
    Private Sub InitTableVariation()

        Dim sSQL As String = ""

        lstVariationID.Items.Clear()

        If m_DataVariation Is Nothing = False Then
            m_DataVariation.Dispose()
        End If

        m_DataVariation = New clsData

        sSQL = " SELECT tVariation.ID, tVariation.Descr " + _
               "          FROM   tVariation  " + _
               " WHERE (tVariation.isdeleted = 0 OR tVariation.ID = " + m_SelectedVariationID.ToString() + ") " + _
               "  AND (tVariation.ID NOT IN (SELECT isnull(VariationID,-1) FROM tFoodVariation WHERE FoodID = " + _FoodID.ToString() + _
               "  and IsDeleted = 0 )  OR " + _
               "        tVariation.ID = " + m_SelectedVariationID.ToString() + " )  " + _
               "  ORDER BY tVariation.Descr"

        m_DataVariation._AddTable(sSQL, "tVariation", "ID")

        ' The DEFAULT item is offered only when the food has exactly one row and no insert is
        ' under way, because only that single row may be left without a variation.
        m_IsDEFAULTValueInTheList = False

        If m_Data._DataSet.Tables(0).Rows.Count = 1 AndAlso m_bInsertMode = False Then
            m_IsDEFAULTValueInTheList = True
            lstVariationID.Items.Add("DEFAULT")
        End If

        For Each row As DataRow In m_DataVariation._DataSet.Tables(0).Rows
            lstVariationID.Items.Add(g_GetFieldText(row("Descr"), "Error"))
        Next


    End Sub

#End Region

    Private Function ValidateForDelete(ByVal dFoodVariationID As Decimal) As Boolean
        ' validate if the current food variation was never added to a particular order
        Return True
    End Function

    ''' <summary>
    ''' Selects the list item for a variation ID, shifted by one when DEFAULT leads the list. ID 0
    ''' selects index 0. An ID with no matching row leaves the selection unchanged.
    ''' </summary>
    Private Sub SelectVariationRowByID(ByVal ID As Decimal)

        If ID > 0 Then

            Dim rowCurr As DataRow

            For i As Integer = 0 To m_DataVariation._DataSet.Tables(0).Rows.Count - 1
                rowCurr = m_DataVariation._DataSet.Tables(0).Rows(i)

                If g_GetFieldDecimal(rowCurr("ID")) = ID Then
                    If m_IsDEFAULTValueInTheList Then
                        lstVariationID.SelectedIndex = i + 1
                    Else
                        lstVariationID.SelectedIndex = i
                    End If


                    Exit For
                End If
            Next
        Else
            lstVariationID.SelectedIndex = 0
        End If

        Return

    End Sub


    ''' <summary>
    ''' For multi-quantity items, only the price box follows bEnable; pieces, quantity and variation
    ''' stay off.
    ''' </summary>
    Private Sub EnableControls(ByVal bEnable As Boolean)
        txtdPrice.Enabled = bEnable
        txtiPiece.Enabled = bEnable AndAlso Not m_IsMultiQuantityItem
        txtdQty.Enabled = bEnable AndAlso Not m_IsMultiQuantityItem
        lstVariationID.Enabled = bEnable AndAlso Not m_IsMultiQuantityItem

        btnDelete.Enabled = bEnable
    End Sub

    ''' <summary>
    ''' Edit mode enables only Save and Cancel and disables and greys the grid, so the selection
    ''' cannot change mid-edit. The method ends by clearing m_bInitControls whatever its previous
    ''' value was.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        m_bInitControls = True

        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit
        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit
        grdFoodVariation.Enabled = Not bGoToEdit

        If bGoToEdit Then
            grdFoodVariation.ForeColor = Drawing.Color.LightGray
        Else
            grdFoodVariation.ForeColor = Drawing.Color.Black
        End If

        m_bInitControls = False
    End Sub

    ''' <summary>
    ''' True only when the grid holds exactly one row and that row's VariationID converts to 0
    ''' through g_GetFieldDecimal.
    ''' </summary>
    Private Function IsDefaultRowExists()
        Return grdFoodVariation.Rows.Count = 1 AndAlso _
                g_GetFieldDecimal(grdFoodVariation.Rows(0).Cells("VariationID").Value) = 0
    End Function

    ''' <summary>
    ''' Centres the form horizontally in the primary screen's working area and places it 1% of the
    ''' working height from the top. For example, width 1920 and form width 800 give Left = area
    ''' left + 560; height 1040 gives Top = 10.
    ''' </summary>
    Private Sub FixPosition()
        Dim iiScreenWidth As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width
        Dim iiScreenHeight As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height

        Me.StartPosition = FormStartPosition.Manual
        Me.Left = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Left + (iiScreenWidth / 2 - Me.Width / 2)
        Me.Top = iiScreenHeight * 0.01
    End Sub
End Class
