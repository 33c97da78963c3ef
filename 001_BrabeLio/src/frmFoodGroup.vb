' Edits one food group and the foods that belong to it: the group's description, its active flag
' and its per-user color, plus creating, copying, moving, deleting and reordering the group's
' foods. On load, two clsData tables are filled: the single group row and the group's non-deleted
' foods sorted by iOrder. InitControls copies the group row into the text box, check box and color
' button, and the foods grid is bound through a clsManageData built by PrepareDatasetFoods. Most
' actions open their own BrabeLioDataContext, change rows and submit, then call InitTableFood to
' re-query the foods and reselect the same food. The m_bInitControls flag keeps the change
' handlers quiet while code sets controls, so only user edits put the form into edit mode; Option
' Compare Text makes string comparisons in this file ignore case.
Option Compare Text
Imports System.Windows.Forms
Public Class frmFoodGroup
    ''' <summary>
    ''' ID of the group being edited. Every query and update on this form filters by it, and it is
    ''' set once in the constructor.
    ''' </summary>
    Public _FoodGroupID As Decimal
    ''' <summary>
    ''' Holds the single group row that InitTableFoodGroup loads. InitControls and Cancel read
    ''' Rows(0) of its first table, so that table must contain the row.
    ''' </summary>
    Public m_Data As clsData = New clsData()
    ''' <summary>
    ''' Holds the group's non-deleted foods in iOrder order. Get_Max_iOrder, the previous/next
    ''' lookups and EnableControlsForEditMode all read its first table, so this row order is what
    ''' the move buttons rely on.
    ''' </summary>
    Public m_DataFood As clsData = New clsData()
    ''' <summary>
    ''' Rebuilt by PrepareDatasetFoods on every InitTableFood. Its p_DataSet is the table the grid
    ''' binds to.
    ''' </summary>
    Private m_clsDataManagerFood As clsManageData = Nothing
    ''' <summary>
    ''' Set to True while code writes to controls, so chkbActive_CheckedChanged and
    ''' txtDescr_TextChanged ignore changes that did not come from the user.
    ''' </summary>
    Private m_bInitControls As Boolean = False
    ''' <summary>
    ''' Selects which tFoodGroupUser row supplies and stores the group's color, together with the
    ''' running catalog style.
    ''' </summary>
    Private m_UserID As Decimal
    ''' <summary>
    ''' Key for every localized string on this form. It is resolved first in Load because the grid
    ''' column headers built by InitTableFood also use it.
    ''' </summary>
    Private m_LanguageFormID As Decimal = 0

    ''' <summary>
    ''' Takes the group to edit and the user whose color row is used. InitializeComponent runs first
    ''' so the controls exist before anything else touches them.
    ''' </summary>
    Public Sub New(ByVal FoodGroupID As Decimal, ByVal UserID As Decimal)
        InitializeComponent()
        _FoodGroupID = FoodGroupID
        m_UserID = UserID
    End Sub

    ''' <summary>
    ''' The order matters. The language ID comes before any localized text, and InitTableFood must
    ''' run before EnableControlsForEditMode, which reads the row count of the table InitTableFood
    ''' fills.
    ''' </summary>
    Private Sub frmFoodGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType().FullName)
        g_cLanguage._ProcessForm(Me)

        InitTableFoodGroup()
        InitTableFood()
        EnableControlsForEditMode(False)

        ' The button caption is fixed here, once, from the global dish-of-day group. Toggling the
        ' setting later does not change the caption or the global, so the caption stays as it is
        ' until the form is opened again after a restart.
        If g_Group_DishOfDay = _FoodGroupID Then
            btnGroupDishOfDay.Text = "Remove Dish Of Day"
        Else
            btnGroupDishOfDay.Text = "Make Dish Of Day"
        End If

        g_SetIcon(Me)
    End Sub

    ''' <summary>
    ''' Any user change to the active flag switches the form into edit mode, which enables Save and
    ''' Cancel and disables Close.
    ''' </summary>
    Private Sub chkbActive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkbActive.CheckedChanged
        If m_bInitControls Then
            Exit Sub
        End If

        EnableControlsForEditMode(True)
    End Sub

    ''' <summary>
    ''' Same rule as the active flag: typing in the description enters edit mode, unless the change
    ''' came from InitControls.
    ''' </summary>
    Private Sub txtDescr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged
        If m_bInitControls Then
            Exit Sub
        End If

        EnableControlsForEditMode(True)
    End Sub

    ''' <summary>
    ''' Reloads the group row in a fresh context, writes the description and active flag, and marks
    ''' the row dirty. If the active flag really changed, it also renumbers the admin user's
    ''' tFoodGroupUser rows for the running style. Groups marked deleted are skipped, and numbering
    ''' restarts at 1 in each column. Example: column 1 orders 2,5,9 and column 2 orders 3,4 become
    ''' 1,2,3 and 1,2.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim bActiveChanged As Boolean = False
        Try
            Dim dataContextObj As New BrabeLioDataContext(g_strConnectionString)
            Dim obj As tFoodGroup = _
                (From t In dataContextObj.tFoodGroups _
                 Where t.ID = _FoodGroupID _
                 Select t).FirstOrDefault

            If obj IsNot Nothing Then
                ' Compared before the new value is written below; otherwise the row would always
                ' look unchanged and the renumbering would never run.
                bActiveChanged = Not obj.bActive = chkbActive.Checked

                obj.Descr = g_GetFieldText(txtDescr.Text, "")
                obj.bActive = chkbActive.Checked
                obj.IsDirty = True

                If bActiveChanged Then
                    Try
                        ' Starting at -1 means the first row read always opens a new column and
                        ' resets the counter to 1, as long as no row uses column -1.
                        Dim iCurColumn As Integer = -1
                        Dim iCurOrder As Integer

                        ' The Order By on column and then order is essential: the counter resets
                        ' whenever the column value changes, so rows of one column must arrive
                        ' together and in their current order.
                        For Each objFoodGroupUser As tFoodGroupUser In (From t In dataContextObj.tFoodGroupUsers _
                                                                        Where t.UserID = g_AdminUserID _
                                                                        AndAlso t.iCatalogStyle = Integer.Parse(CStr(CInt(g_eRunningStyle))) _
                                                                        AndAlso Not t.tFoodGroup.IsDeleted _
                                                                        Order By t.iColumn, t.iOrder Select t)
                            If iCurColumn <> objFoodGroupUser.iColumn Then
                                iCurColumn = objFoodGroupUser.iColumn
                                iCurOrder = 1
                            End If

                            objFoodGroupUser.iOrder = iCurOrder

                            iCurOrder += 1
                        Next
                    Catch ex As Exception
                    End Try
                End If

                ' One SubmitChanges saves the group edits and the renumbered orders together. An
                ' exception inside the renumbering is caught above, so any orders already assigned
                ' are still submitted with the group change.
                dataContextObj.SubmitChanges()
            End If
        Catch ex As Exception
            ' Save errors are reported and the form then still leaves edit mode. The controls keep
            ' whatever the user typed.
            g_ErrorMessage("saving food group", ex.Message, "Attention", False)
        End Try

        ' m_Data is not reloaded after saving. A later Cancel therefore restores the values loaded
        ' when the form opened, not the values just saved.
        EnableControlsForEditMode(False)
    End Sub

    ''' <summary>
    ''' Restores the description, active flag and color from the m_Data snapshot, then leaves edit
    ''' mode.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        InitControls()
        EnableControlsForEditMode(False)
    End Sub

    ''' <summary>
    ''' Finds this user's color row for the group in the running catalog style. If none exists, it
    ''' first inserts one in column 1. It then lets the user pick a color and stores it on that
    ''' tracked row in the same context.
    ''' </summary>
    Private Sub btnColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnColor.Click
        Try
            ' The string round trip yields the enum's integer value, which is what the
            ' iCatalogStyle column holds.
            Dim iiRunningStyle As Integer = Integer.Parse(CStr(CInt(g_eRunningStyle)))
            Dim dataContext As BrabeLioDataContext = _
                New BrabeLioDataContext(g_strConnectionString)
            Dim obj As tFoodGroupUser = _
                (From t In dataContext.tFoodGroupUsers _
                    Where t.FoodGroupID = _FoodGroupID _
                        AndAlso t.UserID = m_UserID _
                        AndAlso t.iCatalogStyle = iiRunningStyle).FirstOrDefault
            ' If the Max query fails, obj stays Nothing and the dialog below is skipped, so
            ' nothing is written.
            If obj Is Nothing Then
                Try
                    ' The next position comes from the user's highest order in column 1, across
                    ' every catalog style; 0 when the user has nothing in column 1.
                    Dim iOrder As Integer = If( _
                        (From t In dataContext.tFoodGroupUsers _
                             Where t.iColumn = 1 _
                                AndAlso t.UserID = m_UserID).Max(Function(t) CType(t.iOrder, Integer?)), 0)

                    ' The new row takes the maximum found above as its order. For example, if the
                    ' highest column-1 order is 4, the new row also gets 4; if the user has
                    ' nothing in column 1, it gets 0. Its color starts at 0.
                    obj = New tFoodGroupUser
                    obj.FoodGroupID = _FoodGroupID
                    obj.UserID = m_UserID
                    obj.iOrder = iOrder
                    obj.iColumn = 1
                    obj.iColor = 0
                    obj.iCatalogStyle = Integer.Parse(CStr(CInt(g_eRunningStyle)))
                    dataContext.tFoodGroupUsers.InsertOnSubmit(obj)
                    dataContext.SubmitChanges()
                Catch ex As Exception
                End Try
            End If

            If obj IsNot Nothing Then
                Dim dlg As New ColorDialog
                ' The dialog opens on the stored color. A stored 0 becomes ARGB 0, which is fully
                ' transparent black.
                dlg.Color = Color.FromArgb(Convert.ToInt32(g_GetFieldDecimal(obj.iColor)))

                If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ' ToArgb packs alpha, red, green and blue into one signed Integer, the same
                    ' form that Color.FromArgb reads back in InitControls.
                    obj.iColor = dlg.Color.ToArgb
                    btnColor.BackColor = dlg.Color
                    dataContext.SubmitChanges()
                    ' Hands the current edit-catalog mode to the main window's
                    ' _CatalogEditModeChange, as the other actions here that change the catalog
                    ' also do.
                    g_MessageProcessor._MainWindow._CatalogEditModeChange(g_bEditCatalogMode)
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("changing color", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then creates a simple food; CreateFoodItem also opens its editor and
    ''' refreshes the grid.
    ''' </summary>
    Private Sub btnAddFood_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddFood.Click
        Try
            If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, _
                                                                 "Are you sure you want to Create a new Food?"), _
                               "Create", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                CreateFoodItem(False)
            End If
        Catch ex As Exception
            g_ErrorMessage("adding Foods", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as adding a food, but the new item is created as a bundle.
    ''' </summary>
    Private Sub btnAddBundle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddBundle.Click
        Try
            If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, _
                                                                 "Are you sure you want to Create a new Bundle?"), _
                               "Create", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                CreateFoodItem(True)
            End If
        Catch ex As Exception
            g_ErrorMessage("adding Foods", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Soft-deletes the selected food: it sets IsDeleted and IsDirty and clears iFrontPageNo. It
    ''' then renumbers the group's remaining foods 1..n in their existing order. Example: orders
    ''' 1,2,3,4 with 2 deleted become 1,2,3. The confirmation appears before the selection is
    ''' checked, so with no selected row nothing happens after Yes.
    ''' </summary>
    Private Sub btnDeleteFood_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteFood.Click
        Try
            If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, _
                                                                 "Are you sure you want to delete the selected Food?"), _
                               g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, _
                                                                 "*** DELETE ***"),
                               MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                If grdFood.SelectedRows.Count > 0 Then
                    Dim dtHitrowForDeletion As DataGridViewRow = grdFood.SelectedRows(0)

                    If dtHitrowForDeletion IsNot Nothing Then
                        ' The cell value is an Object converted implicitly to Decimal, which
                        ' relies on Option Strict being off.
                        Dim FoodID As Decimal = dtHitrowForDeletion.Cells("ID").Value
                        Dim dataContext As BrabeLioDataContext = _
                            New BrabeLioDataContext(g_strConnectionString)
                        Dim obj As tFood = _
                            (From t In dataContext.tFoods _
                                Where t.ID = FoodID).FirstOrDefault

                        If obj IsNot Nothing Then
                            obj.IsDeleted = True
                            obj.IsDirty = True
                            obj.iFrontPageNo = 0
                            ' The delete is submitted on its own first. The renumbering query then
                            ' reads the database without this food, and a failure while
                            ' renumbering does not undo the delete.
                            dataContext.SubmitChanges()

                            Try
                                Dim iCurOrder As Integer = 1

                                For Each objFood As tFood In (From t In dataContext.tFoods _
                                                              Where t.FoodGroupID = _FoodGroupID _
                                                                AndAlso Not t.IsDeleted _
                                                              Order By t.iOrder)

                                    objFood.iOrder = iCurOrder
                                    iCurOrder += 1
                                Next
                                dataContext.SubmitChanges()
                            Catch ex As Exception
                            End Try

                            ' Rebuilds the grid; because the deleted food is gone, no row is
                            ' reselected.
                            InitTableFood()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("deleting Foods", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the bundle editor or the food editor according to the food's iType, then reloads the
    ''' grid after the dialog closes so that edits to its description or order show.
    ''' </summary>
    Private Sub btnEditFood_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditFood.Click
        Try
            If grdFood.SelectedRows.Count > 0 Then
                Dim dtHitrow As DataGridViewRow = grdFood.SelectedRows(0)

                If dtHitrow IsNot Nothing Then
                    Dim FoodID As Decimal = dtHitrow.Cells("ID").Value
                    Dim dataContext As BrabeLioDataContext = _
                        New BrabeLioDataContext(g_strConnectionString)
                    Dim obj As tFood = _
                        (From t In dataContext.tFoods _
                            Where t.ID = FoodID).FirstOrDefault

                    If obj IsNot Nothing Then
                        EditFoodItem(obj.ID, obj.iType = ucItemFood.enumFoodType.Bundle)
                        InitTableFood()
                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("editing Foods", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the selected food's iOrder with the food just above it in m_DataFood. Example: A at 3
    ''' above B at 4; moving B up gives B 3 and A 4. For the first row there is no previous row, so
    ''' nothing changes.
    ''' </summary>
    Private Sub btnMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        Try
            If grdFood.SelectedRows.Count > 0 Then
                Dim dtHitRow As DataGridViewRow = grdFood.SelectedRows(0)

                If dtHitRow IsNot Nothing Then
                    Dim sourceFoodID As Decimal = dtHitRow.Cells("ID").Value
                    Dim dataContext As BrabeLioDataContext = _
                        New BrabeLioDataContext(g_strConnectionString)
                    Dim sourceFood As tFood = _
                        (From t In dataContext.tFoods _
                            Where t.ID = sourceFoodID).FirstOrDefault
                    If sourceFood IsNot Nothing Then
                        ' The neighbor comes from the loaded table, not from the database. This
                        ' only works because every move reloads the table through InitTableFood.
                        Dim drPrevious As DataRow = GetPreviousFoodDataRow(sourceFood.ID)
                        If drPrevious IsNot Nothing Then
                            Dim destinationFoodID As Decimal = g_GetFieldDecimal(drPrevious.Item("ID"))
                            Dim destinationFood As tFood = _
                                (From t In dataContext.tFoods _
                                    Where t.ID = destinationFoodID).FirstOrDefault
                            ' The neighbor is assumed to still exist. If it was removed meanwhile,
                            ' destinationFood is Nothing, this line raises, and the outer Catch
                            ' reports the error.
                            Dim iOldOrder As Integer = destinationFood.iOrder
                            destinationFood.iOrder = sourceFood.iOrder
                            sourceFood.iOrder = iOldOrder
                            dataContext.SubmitChanges()
                            InitTableFood()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("editing foods", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of Move Up: it swaps with the food just below. The last row has no next row, so
    ''' nothing happens for it.
    ''' </summary>
    Private Sub btnMoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        Try
            If grdFood.SelectedRows.Count > 0 Then
                Dim dtHitRow As DataGridViewRow = grdFood.SelectedRows(0)

                If dtHitRow IsNot Nothing Then
                    Dim sourceFoodID As Decimal = dtHitRow.Cells("ID").Value
                    Dim dataContext As BrabeLioDataContext = _
                        New BrabeLioDataContext(g_strConnectionString)
                    Dim sourceFood As tFood = _
                        (From t In dataContext.tFoods _
                            Where t.ID = sourceFoodID).FirstOrDefault
                    If sourceFood IsNot Nothing Then
                        Dim drNext As DataRow = GetNextFoodDataRow(sourceFood.ID)
                        If drNext IsNot Nothing Then
                            Dim destinationFoodID As Decimal = g_GetFieldDecimal(drNext.Item("ID"))
                            Dim destinationFood As tFood = _
                                (From t In dataContext.tFoods _
                                    Where t.ID = destinationFoodID).FirstOrDefault
                            Dim iOldOrder As Integer = destinationFood.iOrder
                            destinationFood.iOrder = sourceFood.iOrder
                            sourceFood.iOrder = iOldOrder
                            dataContext.SubmitChanges()
                            InitTableFood()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("editing foods", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' After the multi-variation dialog, runs the topping-variation price check. If a check is
    ''' pending or a missing price is already known, it re-queries only when nothing is known yet.
    ''' It shows the cross-check form when a missing price exists, then clears the pending flag.
    ''' </summary>
    Private Sub btnAddFoodVariation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddFoodVariation.Click
        Try
            Dim frm As New frmMultiVariationAdd(_FoodGroupID)
            frm.ShowDialog()

            If g_bCheckForToppingVariationWithoutPrice OrElse g_bHasToppingVariationWithoutPrice Then
                If Not g_bHasToppingVariationWithoutPrice Then
                    g_bHasToppingVariationWithoutPrice = g_HasToppingVariationWithoutPrice()

                    If g_bHasToppingVariationWithoutPrice Then
                        Dim frmCross As New frmCrossCheckToppingVariation
                        frmCross.ShowDialog()
                    End If
                Else
                    Dim frmCross As New frmCrossCheckToppingVariation
                    frmCross.ShowDialog()
                End If

                ' Only the pending flag is cleared. g_bHasToppingVariationWithoutPrice keeps its
                ' value, so while it is True the cross-check form opens again next time without a
                ' new query.
                g_bCheckForToppingVariationWithoutPrice = False
            End If

        Catch ex As Exception
            g_ErrorMessage("adding variation", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the dialog that adds toppings to the foods of this group; this form changes nothing
    ''' afterwards.
    ''' </summary>
    Private Sub btnMultiAddTopping_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMultiAddTopping.Click
        Try
            Dim frm As New frmMultiToppingAdd(_FoodGroupID)
            frm.ShowDialog()
        Catch ex As Exception
            g_ErrorMessage("adding topping", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a VAT value with _MultiplyValueBy set to 100 and writes it to dVAT of every tFood
    ''' row in the group. The filter is only FoodGroupID, so foods marked deleted are updated too.
    ''' The value goes through g_FixDecimalSymbol before it is placed in the SQL text.
    ''' </summary>
    Private Sub btnAddVAT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddVAT.Click
        Try
            Dim frmPrice As frmSelectPrice = New frmSelectPrice("Select VAT")
            frmPrice._PriceDescr = "VAT %"
            frmPrice._MultiplyValueBy = 100
            frmPrice.ShowDialog()

            If frmPrice._OK Then
                g_DoUpdateRow(" tFood.FoodGroupID = " & _FoodGroupID.ToString, " dVAT = " & g_FixDecimalSymbol(frmPrice._Price), " tFood ")
            End If
        Catch ex As Exception
            g_ErrorMessage("updating VAT", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Sets TaxTableID on every tFood row of the group, deleted ones included. An ID of 0 or below
    ''' means no table was chosen, and then nothing is written.
    ''' </summary>
    Private Sub btnAddVATTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddVATTable.Click
        Try
            Dim frmTax As frmSelectTaxTable = New frmSelectTaxTable()
            frmTax.ShowDialog()

            If frmTax._SelectedID > 0 Then
                g_DoUpdateRow(" tFood.FoodGroupID = " & _FoodGroupID.ToString, " TaxTableID = " & frmTax._SelectedID.ToString, " tFood ")
            End If
        Catch ex As Exception
            g_ErrorMessage("updating VAT", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the whole group, but only when tOrders has no rows at all, whatever group they
    ''' belong to. The user must pass the password form, preset from the user with ID 1, and
    ''' confirm. The group and its non-deleted foods are then marked deleted in one SubmitChanges,
    ''' the main window is told, and the form closes.
    ''' </summary>
    Private Sub btnDeleteGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteGroup.Click
        Try
            Dim dataContext As BrabeLioDataContext = _
                New BrabeLioDataContext(g_strConnectionString)

            ' HasDatabaseOrders is declared with no return type, so it returns Object and needs
            ' CBool here.
            If CBool(HasDatabaseOrders()) Then
                MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, _
                                                                  "To delete a Food Group you must reset the machines totals first."), _
                                "Attention", MessageBoxButtons.OK)
            Else
                ' The password form is preset from the user with ID 1. The stored password is used
                ' whenever one is stored. Otherwise a fixed text is preset.
                Dim objUser = (From t In dataContext.tUsers
                               Where t.ID = 1).FirstOrDefault

                If objUser IsNot Nothing Then
                    Dim frmPass As frmPasswordSelectUser = New frmPasswordSelectUser()
                    If g_GetFieldText(objUser.sPassword, "").Length > 0 Then
                        frmPass._PreselectPassword = g_GetFieldText(objUser.sPassword, "")
                    Else
                        frmPass._PreselectPassword = "ADMIN_PASSWORD"
                    End If

                    frmPass.ShowDialog()
                    If frmPass._OK Then
                        If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, _
                                                                             "Are you sure you want to Delete this Food Group with all its foods?"), _
                                           "Close the Day", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                            ' Re-reads the group in this same context so that the foods and the
                            ' group are saved in a single submit.
                            Dim obj = (From t In dataContext.tFoodGroups _
                                          Where t.ID = _FoodGroupID).FirstOrDefault

                            If obj IsNot Nothing Then
                                Dim objFoods = (From t In dataContext.tFoods _
                                              Where t.FoodGroupID = _FoodGroupID _
                                              And Not t.IsDeleted _
                                              Select t)

                                ' A LINQ query object is never Nothing, so the loop always runs;
                                ' it finds no rows when the group has no live foods.
                                If objFoods IsNot Nothing Then
                                    For Each odjFood As tFood In objFoods
                                        odjFood.IsDeleted = True
                                    Next
                                End If
                                ' This is a soft delete: rows are flagged, not removed, and foods
                                ' that were already deleted keep their flag.
                                obj.IsDeleted = True
                                dataContext.SubmitChanges()
                                MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, _
                                                                                  "Success."), "Attention", MessageBoxButtons.OK)
                                g_MessageProcessor._MainWindow._CatalogEditModeChange(g_bEditCatalogMode)

                                ' The form closes because the group it edits no longer counts as
                                ' live.
                                Me.Close()
                            Else
                                MessageBox.Show("Process Failed.", "Attention", MessageBoxButtons.OK)
                            End If
                        End If
                    End If
                Else
                    ' Reached when there is no user with ID 1; the password form is never shown
                    ' then.
                    MessageBox.Show("Process Failed.", "Attention", MessageBoxButtons.OK)
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("deleting Group", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the dish-of-day group stored in the Group_DishOfDay database parameter. It writes
    ''' "0" to clear the setting, or this group's ID to set it. The global g_Group_DishOfDay is not
    ''' changed here, which is why the user is asked to restart.
    ''' </summary>
    Private Sub btnGroupDishOfDay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGroupDishOfDay.Click
        ' "0" is the value written when the property is removed; the other branch replaces it with
        ' the group ID.
        Dim sRes As String = "0"

        If g_Group_DishOfDay = _FoodGroupID Then
            If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 10, _
                                                                 "Are you sure you want to Remove ""Dish Of The Day"" property from this Group?"), _
                               "Dish Of Day", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                g_DBParameter.SetDBParameter("Group_DishOfDay", sRes, False, False)
                MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, _
                                                                  "Please, restart the application."), "Attention", MessageBoxButtons.OK)
            End If
        Else
            If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 12, _
                                                                 "Are you sure you want to Show all the ""Dish Of The Day"" from this Group?"), _
                               "Dish Of Day", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                sRes = _FoodGroupID.ToString
                g_DBParameter.SetDBParameter("Group_DishOfDay", sRes, False, False)
                MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, _
                                                                  "Please, restart the application."), "Attention", MessageBoxButtons.OK)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected food to another group chosen in frmSelectFoodGroup, which excludes the
    ''' current group. The food goes to the end of the target group at _MaxOrder + 1, and the foods
    ''' left in this group are renumbered. Example: orders 1,2,3 with 2 moved out become 1,2.
    ''' </summary>
    Private Sub btnMoveToFoodGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveToFoodGroup.Click
        Try
            If grdFood.SelectedRows.Count > 0 Then
                Dim dtHitrow As DataGridViewRow = grdFood.SelectedRows(0)

                If dtHitrow IsNot Nothing Then
                    Dim FoodID As Decimal = dtHitrow.Cells("ID").Value
                    Dim dataContext As BrabeLioDataContext = _
                        New BrabeLioDataContext(g_strConnectionString)
                    Dim obj As tFood = _
                        (From t In dataContext.tFoods _
                            Where t.ID = FoodID).FirstOrDefault

                    If obj IsNot Nothing Then
                        Dim frmFoodGroup As frmSelectFoodGroup = New frmSelectFoodGroup()
                        frmFoodGroup._ExcludeID = _FoodGroupID
                        frmFoodGroup.ShowDialog()

                        If frmFoodGroup._bOK Then
                            ' IsDirty is set together with the new group and order, the same way
                            ' as the other food edits on this form.
                            obj.IsDirty = True
                            obj.FoodGroupID = frmFoodGroup._SelID
                            obj.iOrder = frmFoodGroup._MaxOrder + 1
                            dataContext.SubmitChanges()
                            ' Assign correct order.
                            Try
                                Dim iCurOrder As Integer = 1

                                ' Runs after the move was submitted, so the moved food no longer
                                ' matches this group and the numbering closes the gap it left.
                                For Each objFood As tFood In (From t In dataContext.tFoods _
                                                              Where t.FoodGroupID = _FoodGroupID _
                                                                AndAlso Not t.IsDeleted _
                                                              Order By t.iOrder)

                                    objFood.iOrder = iCurOrder
                                    iCurOrder += 1
                                Next

                                dataContext.SubmitChanges()
                            Catch ex As Exception
                            End Try
                        End If

                        ' Reloads the grid even when the picker was cancelled; the moved food
                        ' disappears from this group's list.
                        InitTableFood()
                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("moving Foods", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected food into another group together with its lines, variations,
    ''' translations, pictures, toppings and topping variations. Most of this is done with INSERT
    ''' ... SELECT statements keyed by the source ID. The current grid is not reloaded, because the
    ''' copy always lands in a different group.
    ''' </summary>
    Private Sub btnCopyFood_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyFood.Click
        Try
            If grdFood.SelectedRows.Count > 0 Then
                Dim dtHitrow As DataGridViewRow = grdFood.SelectedRows(0)

                If dtHitrow IsNot Nothing Then
                    Dim result As Integer = MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, _
                                                                                      "Are you sure you want to Create a new Food?"), _
                                                            "Create", MessageBoxButtons.YesNo)
                    If result = System.Windows.Forms.DialogResult.Yes Then
                        Dim FromFoodID As Decimal = dtHitrow.Cells("ID").Value
                        Dim dataContext As BrabeLioDataContext = _
                            New BrabeLioDataContext(g_strConnectionString)
                        Dim obj As tFood = _
                            (From t In dataContext.tFoods _
                                Where t.ID = FromFoodID).FirstOrDefault

                        If obj IsNot Nothing Then
                            ' The child copies below use DestFoodID as the new food's ID, so they
                            ' depend on the first insert filling it in.
                            Dim DestFoodID As Decimal = 0
                            Dim NewRowID As Decimal = 0

                            Dim frmFoodGroup As frmSelectFoodGroup = New frmSelectFoodGroup()
                            frmFoodGroup._ExcludeID = _FoodGroupID
                            frmFoodGroup.ShowDialog()

                            If frmFoodGroup._bOK Then
                                ' 1. CREATE FOOD.
                                ' ***************
                                Dim sTable As String = "tFood"
                                Dim sFields As String = "Descr, FoodGroupID, sNo, iOrder, bBundle, " & _
                                                              "iType, dQuantity, dFreeEvery, dFreeQty, MetricID, " & _
                                                              "IsDirty, IsForWeb, IsAvailable, CanChangeMaterials, dAvailableQty, " & _
                                                              "hasQtyAvailability, bAllowDiscount, TaxTableID, StationID, iPrepareMinutes"
                                ' The copy gets the target group, an empty sNo, IsDirty 1 and an
                                ' order one past the highest non-deleted order in the target
                                ' group. ISNULL turns an empty group into 0, so the copy gets
                                ' order 1 there. Example: target max 7 gives 8. The other listed
                                ' columns are copied unchanged.
                                Dim sQuery As String = " SELECT Descr, " & frmFoodGroup._SelID & ", '', " & _
                                                         "ISNULL(Q1.maxOrder, 0) + 1, bBundle, " & _
                                                         "        iType, dQuantity, dFreeEvery, dFreeQty, MetricID, " & _
                                                         "        1, IsForWeb, IsAvailable, CanChangeMaterials, dAvailableQty, " & _
                                                         "        hasQtyAvailability, bAllowDiscount, TaxTableID, StationID, iPrepareMinutes" & _
                                                         " FROM tFood " & _
                                                         "     CROSS JOIN ( SELECT MAX(iOrder) maxOrder " & _
                                                         "FROM tFood " & _
                                                         "WHERE FoodGroupID = " & frmFoodGroup._SelID & _
                                                         " AND IsDeleted = 0 " & _
                                                         ") Q1 " & _
                                                         "   WHERE ID = " & FromFoodID.ToString

                                g_DoInsertRowWithSelect(sTable, sFields, sQuery, DestFoodID)

                                ' 2. CREATE FOOD LINES.
                                ' *********************
                                sTable = "tFoodLine"
                                sFields = "FoodID, MaterialID, MetricID, dQty, StationID, iPrepareMinutes"
                                ' Every tFoodLine row of the source food is copied unchanged under
                                ' the new food ID.
                                sQuery = " SELECT " & DestFoodID.ToString & ", MaterialID, MetricID, dQty, " & _
                                         "StationID, iPrepareMinutes" & _
                                         " FROM tFoodLine " & _
                                         "  WHERE FoodID = " & FromFoodID
                                g_DoInsertRowWithSelect(sTable, sFields, sQuery, NewRowID)

                                ' 3. CREATE FOOD VARIATION.
                                ' *********************
                                sTable = "tFoodVariation"
                                sFields = "Descr, FoodID, VariationID, dPrice, iPiece, dQty, sNo"
                                ' Every variation is copied with its price, piece and quantity,
                                ' and with sNo cleared as on the new food.
                                sQuery = " SELECT Descr, " & DestFoodID.ToString & ",VariationID, dPrice, iPiece, dQty, '' " & _
                                         " FROM tFoodVariation " & _
                                         "  WHERE FoodID = " & FromFoodID
                                g_DoInsertRowWithSelect(sTable, sFields, sQuery, NewRowID)

                                ' 4. CREATE FOOD TRANSLATE.
                                ' *********************
                                sTable = "tFoodWebLang"
                                sFields = "Descr, FoodID, LangCode, ShortDetail, LongDetail, IsDirty"
                                ' Translations are copied and flagged with IsDirty 1.
                                sQuery = " SELECT Descr, " & DestFoodID.ToString & ", LangCode, ShortDetail, LongDetail, 1 " & _
                                         " FROM tFoodWebLang " & _
                                         "  WHERE FoodID = " & FromFoodID
                                g_DoInsertRowWithSelect(sTable, sFields, sQuery, NewRowID)

                                ' 5. CREATE FOOD PICTURE.
                                ' *********************
                                sTable = "tFoodPicture"
                                sFields = "sName, FoodID, sData"
                                ' Picture rows are copied with their name and data.
                                sQuery = " SELECT sName, " & DestFoodID.ToString & ", sData " & _
                                         " FROM tFoodPicture " & _
                                         "  WHERE FoodID = " & FromFoodID
                                g_DoInsertRowWithSelect(sTable, sFields, sQuery, NewRowID)

                                ' 6. CREATE TOPPINGS.
                                ' *********************
                                Dim ListTopping As IQueryable(Of tTopping) = _
                                    (From t In dataContext.tToppings _
                                      Where t.FoodID = FromFoodID _
                                    AndAlso Not t.IsDeleted _
                                    Select t)

                                If ListTopping IsNot Nothing Then
                                    Dim destTopping As tTopping

                                    For Each sourceTopping As tTopping In ListTopping
                                        destTopping = New tTopping
                                        destTopping.FoodID = DestFoodID
                                        destTopping.MaterialID = sourceTopping.MaterialID
                                        destTopping.MetricID = sourceTopping.MetricID
                                        destTopping.dQty = sourceTopping.dQty
                                        destTopping.dPrice = sourceTopping.dPrice
                                        destTopping.bForceQuestion = sourceTopping.bForceQuestion

                                        dataContext.tToppings.InsertOnSubmit(destTopping)
                                        ' Submitting each topping right away lets the data context
                                        ' fill destTopping.ID, which its variation copies need
                                        ' just below.
                                        dataContext.SubmitChanges()

                                        'FIND TOPPING VARIATIONS HERE
                                        Dim ListTopVar As IQueryable(Of tToppingVariation) = _
                                               (From t In dataContext.tToppingVariations _
                                                 Where t.ToppingID = sourceTopping.ID _
                                               Select t)

                                        If ListTopVar IsNot Nothing Then
                                            Dim destTopVar As tToppingVariation

                                            For Each objTopVar As tToppingVariation In ListTopVar
                                                destTopVar = New tToppingVariation()
                                                ' Variation copies are only queued here. They are
                                                ' saved by the next topping's submit or by the final
                                                ' SubmitChanges after the loop.
                                                destTopVar.ToppingID = destTopping.ID
                                                destTopVar.VariationID = objTopVar.VariationID
                                                destTopVar.dPrice = objTopVar.dPrice
                                                dataContext.tToppingVariations.InsertOnSubmit(destTopVar)
                                            Next
                                        End If
                                    Next

                                    dataContext.SubmitChanges()
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("moving Foods", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Close stays disabled while edits are pending, so unsaved changes must be saved or cancelled
    ''' first.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#Region "Methods"
    ''' <summary>
    ''' Reloads the group row. The LEFT JOIN brings in this user's color for the running style, so
    ''' iColor is null when no color row exists yet, and the group still loads.
    ''' </summary>
    Private Sub InitTableFoodGroup()
        Dim sSQL As String = ""

        If m_Data IsNot Nothing Then
            ' Releases the previous clsData before it is replaced, because this method can run
            ' again on an already-loaded form.
            m_Data.Dispose()
        End If

        m_Data = New clsData
        sSQL = " SELECT tFoodGroup.ID, tFoodGroup.Descr, tFoodGroup.bActive, " & _
               "        tFoodGroupUser.iColor " + _
               "          FROM tFoodGroup " & _
               " LEFT JOIN tFoodGroupUser on tFoodGroupUser.FoodGroupID = tFoodGroup.ID and tFoodGroupUser.UserID = " & m_UserID.ToString & " and tFoodGroupUser.iCatalogStyle = " & CInt(g_eRunningStyle).ToString & _
               " WHERE tFoodGroup.ID=" & _FoodGroupID
        m_Data._AddTable(sSQL, "tFoodGroup", "ID")
        InitControls()
    End Sub

    ''' <summary>
    ''' Reloads the group's non-deleted foods sorted by iOrder, rebuilds the grid manager and
    ''' rebinds the grid. It then reselects the food that was selected before, matched by ID, so the
    ''' selection follows a food through moves and edits.
    ''' </summary>
    Private Sub InitTableFood()
        Dim sSQL As String = ""
        Dim FoodID As Decimal = 0

        If grdFood.SelectedRows.Count > 0 Then
            Dim dtHitRow As DataGridViewRow = grdFood.SelectedRows(0)

            FoodID = dtHitRow.Cells("ID").Value
        Else
            FoodID = 0
        End If

        ' The grid is unbound before the old clsData is disposed, so it never shows a table from a
        ' disposed set.
        grdFood.DataSource = Nothing
        If m_DataFood IsNot Nothing Then m_DataFood.Dispose()

        m_DataFood = New clsData
        sSQL = " SELECT tFood.ID, tFood.Descr, tFood.iOrder " & _
               "                     FROM   tFood " & _
               "  WHERE  tFood.isDeleted = 0 and tFood.FoodGroupID = " & _FoodGroupID.ToString & _
               " ORDER BY tFood.iOrder "
        m_DataFood._AddTable(sSQL, "tFood", "ID")

        PrepareDatasetFoods(m_DataFood._DataSet)
        grdFood.DataSource = m_clsDataManagerFood.p_DataSet.Tables("tFood")
        m_clsDataManagerFood.SetGridVisuals(grdFood)

        ' VScrollBar1 is a separate scroll bar kept in step with the grid by the two scroll
        ' handlers; its range is the row count.
        VScrollBar1.Maximum = grdFood.RowCount

        ' An ID of 0 means nothing was selected before, so no row is reselected.
        If FoodID > 0 Then
            Dim dtRowCurrent As DataGridViewRow

            For Each dtRowCurrent In grdFood.Rows
                If dtRowCurrent.Cells("ID").Value = FoodID Then
                    dtRowCurrent.Selected = True
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Copies the loaded group row into the controls. The guard flag stays raised while doing so,
    ''' so these assignments do not switch the form into edit mode.
    ''' </summary>
    Private Sub InitControls()
        m_bInitControls = True
        txtDescr.Text = g_GetFieldText(m_Data._DataSet.Tables(0).Rows(0).Item("Descr"), "")
        ' The integer is converted to Boolean, so any non-zero bActive checks the box.
        chkbActive.Checked = g_GetFieldInteger(m_Data._DataSet.Tables(0).Rows(0).Item("bActive"))

        btnColor.BackColor = Color.FromArgb(g_GetFieldInteger(m_Data._DataSet.Tables(0).Rows(0).Item("iColor")))

        m_bInitControls = False
    End Sub

    ''' <summary>
    ''' Points a new clsManageData for the foods at the given DataSet and defines the three grid
    ''' columns. ID is added with False where the description and order columns pass True, and the
    ''' two visible columns take localized headers. Returns True only when a manager was created.
    ''' </summary>
    Private Function PrepareDatasetFoods(ByVal ds As DataSet) As Boolean
        PrepareDatasetFoods = False
        Dim sTable As String = "tFood"
        Try
            If m_clsDataManagerFood IsNot Nothing Then
                m_clsDataManagerFood.Dispose()
            End If

            m_clsDataManagerFood = clsManageData.GetNewManager(sTable)
            If m_clsDataManagerFood IsNot Nothing Then
                m_clsDataManagerFood.p_DataSet = ds
                m_clsDataManagerFood.AddColumn("ID", enumDataType.IntegerType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManagerFood.AddColumn("Descr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Food"), True, 300, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerFood.AddColumn("iOrder", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "Order"), True, 100, "", 1, DataGridViewContentAlignment.MiddleLeft)
                PrepareDatasetFoods = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & "init fail.", MsgBoxStyle.Critical, "")
        End Try
    End Function

    ''' <summary>
    ''' Switches between browsing and editing. While editing, Save and Cancel are on, and Close, the
    ''' bulk-action group box and the dish-of-day button are off. The group box is also off whenever
    ''' this group is the dish-of-day group.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        m_bInitControls = True
        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit
        btnClose.Enabled = Not bGoToEdit
        GroupBox1.Enabled = (Not bGoToEdit) AndAlso (g_Group_DishOfDay <> _FoodGroupID)
        ' The dish-of-day button is enabled only for a group without foods, so this reads the
        ' loaded food table's row count.
        btnGroupDishOfDay.Enabled = (Not bGoToEdit) AndAlso m_DataFood._DataSet.Tables(0).Rows.Count = 0

        m_bInitControls = False
    End Sub

    ''' <summary>
    ''' Inserts a new active food or bundle at the end of the group, then a DEFAULT variation with
    ''' price 0, quantity 1 and piece 1 and no VariationID. It notifies the main window, opens the
    ''' editor and reloads the grid. Example: loaded orders 1..5 give the new food 6; an empty group
    ''' gives 1.
    ''' </summary>
    Private Sub CreateFoodItem(ByVal bIsBundle As Boolean)
        Dim dataContext As BrabeLioDataContext = _
            New BrabeLioDataContext(g_strConnectionString)
        Dim objFood As tFood = New tFood()

        objFood.FoodGroupID = _FoodGroupID
        objFood.bActive = True
        ' The maximum comes from the loaded grid table, not the database, so it assumes m_DataFood
        ' is current.
        objFood.iOrder = Get_Max_iOrder() + 1
        If bIsBundle Then
            objFood.Descr = "New Bundle"
            objFood.bBundle = True
            objFood.iType = ucItemFood.enumFoodType.Bundle
        Else
            objFood.Descr = "New Food"
            objFood.bBundle = False
            objFood.iType = ucItemFood.enumFoodType.Simple
        End If

        objFood.sNo = ""

        dataContext.tFoods.InsertOnSubmit(objFood)
        ' Submitted first so that objFood.ID is set before the variation refers to it.
        dataContext.SubmitChanges()

        ' ****** tFoodVariation
        Dim objFoodVariation As tFoodVariation = New tFoodVariation
        objFoodVariation.Descr = "DEFAULT"
        objFoodVariation.dPrice = 0
        objFoodVariation.dQty = 1
        objFoodVariation.FoodID = objFood.ID
        objFoodVariation.iPiece = 1
        objFoodVariation.sNo = ""
        objFoodVariation.VariationID = Nothing

        dataContext.tFoodVariations.InsertOnSubmit(objFoodVariation)
        dataContext.SubmitChanges()

        g_MessageProcessor._MainWindow._CatalogEditModeChange(g_bEditCatalogMode)

        EditFoodItem(objFood.ID, bIsBundle)
        InitTableFood()
    End Sub

    ''' <summary>
    ''' Opens the editor that matches the item type. Only the food editor is followed by the
    ''' topping-variation price check, with the same rules as after adding variations.
    ''' </summary>
    Private Sub EditFoodItem(ByVal FoodID As Decimal, ByVal bIsBundle As Boolean)
        If bIsBundle Then
            Dim frmPOS As frmBundle = New frmBundle(FoodID, _FoodGroupID)
            frmPOS.ShowDialog()
        Else
            ' The food editor also receives the main window's control for this food, looked up by
            ' ID.
            Dim frmPOS As frmFood = New frmFood(FoodID, _FoodGroupID, g_MessageProcessor._MainWindow._GetFoodControl(FoodID))
            frmPOS.ShowDialog()

            If g_bCheckForToppingVariationWithoutPrice OrElse g_bHasToppingVariationWithoutPrice Then
                If Not g_bHasToppingVariationWithoutPrice Then
                    g_bHasToppingVariationWithoutPrice = g_HasToppingVariationWithoutPrice()

                    If g_bHasToppingVariationWithoutPrice Then
                        Dim frmCross As New frmCrossCheckToppingVariation
                        frmCross.ShowDialog()
                    End If
                Else
                    Dim frmCross As New frmCrossCheckToppingVariation
                    frmCross.ShowDialog()
                End If

                g_bCheckForToppingVariationWithoutPrice = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans the loaded food rows for the largest iOrder, starting from 0, so an empty group yields
    ''' 0 and the next food gets 1.
    ''' </summary>
    Private Function Get_Max_iOrder() As Integer
        Dim drFood As DataRow
        Get_Max_iOrder = 0

        For Each drFood In m_DataFood._DataSet.Tables(0).Rows
            If g_GetFieldDecimal(drFood.Item("iOrder")) > Get_Max_iOrder Then
                Get_Max_iOrder = g_GetFieldDecimal(drFood.Item("iOrder"))
            End If
        Next
    End Function

    ''' <summary>
    ''' Walks the rows in iOrder order, remembering the last one seen. It returns the row just
    ''' before the one with FoodID, or Nothing when FoodID is first or missing.
    ''' </summary>
    Private Function GetPreviousFoodDataRow(ByVal FoodID As Decimal) As DataRow
        Dim previousDataRow As DataRow = Nothing
        Dim dtCurrentRow As DataRow

        For Each dtCurrentRow In m_DataFood._DataSet.Tables(0).Rows
            If g_GetFieldDecimal(dtCurrentRow.Item("ID")) = FoodID Then
                Return previousDataRow
            Else
                previousDataRow = dtCurrentRow
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the row just after the one whose ID is FoodID. It returns Nothing when FoodID is
    ''' last, missing, or when the table is empty.
    ''' </summary>
    Private Function GetNextFoodDataRow(ByVal FoodID As Decimal) As DataRow
        Dim previousDataRow As DataRow = Nothing
        Dim dtCurrentRow As DataRow

        For Each dtCurrentRow In m_DataFood._DataSet.Tables(0).Rows
            If previousDataRow IsNot Nothing AndAlso g_GetFieldDecimal(previousDataRow.Item("ID")) = FoodID Then
                Return dtCurrentRow
            End If

            previousDataRow = dtCurrentRow
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' True when tOrders holds any row at all; there is no filter by group or date. Any error
    ''' during the query counts as no orders.
    ''' </summary>
    Private Function HasDatabaseOrders()
        Try
            Dim dtOrders As IQueryable(Of tOrder) = _
                (From t In New BrabeLioDataContext(g_strConnectionString).tOrders _
                  Select t)

            If dtOrders IsNot Nothing AndAlso dtOrders.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
        End Try

        Return False
    End Function

#End Region

    ''' <summary>
    ''' Copies the grid's new scroll value into VScrollBar1 so both bars show the same position.
    ''' </summary>
    Private Sub grdFood_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles grdFood.Scroll
        VScrollBar1.Value = e.NewValue
    End Sub

    ''' <summary>
    ''' Scrolling VScrollBar1 sets the grid's first displayed row to the bar's value, which the
    ''' range set in InitTableFood keeps within the row count.
    ''' </summary>
    Private Sub VScrollBar1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        grdFood.FirstDisplayedScrollingRowIndex = e.NewValue
    End Sub

End Class
