' Edits one food record and its related lists in a dialog: the food's own fields, its materials,
' variations, toppings, discounts and picture. Load fills the metric and tax-table combos, then
' InitForm reloads every section for _FoodID. For the grids, each InitTable* method rebuilds a
' clsData query result and a clsManageData column layout bound to the grid. A user edit of a field
' puts the form in edit mode through EnableControlsForEditMode, where Save writes through a LINQ
' to SQL context and Cancel restores from m_Data; m_bInitControls stops that switch while code
' fills the controls. Child edits are saved at once, each marking the tFood row IsDirty, and
' Next/Previous move _FoodID along the sibling list of m_FoodItem.
Option Compare Text

Public Class frmFood

    ''' <summary>
    ''' ID of the food being edited; Next and Previous replace it, and every query and save in the
    ''' form reads it.
    ''' </summary>
    Public _FoodID As Decimal
    Public _FoodGroupID As Decimal
    ''' <summary>
    ''' Description as last loaded or saved; after a save it is also pushed to m_FoodItem.
    ''' </summary>
    Public _Descr As String

    ''' <summary>
    ''' Holds the single tFood row of _FoodID; InitTableFood replaces it, and InitControls (also run
    ''' by Cancel) reads Tables(0).Rows(0) from it.
    ''' </summary>
    Public m_Data As New clsData
    ''' <summary>
    ''' Query results for the material, variation, topping and discount grids; each InitTable*
    ''' method disposes and replaces its own one.
    ''' </summary>
    Public m_DataMaterial As New clsData
    Public m_DataVariation As New clsData
    Public m_DataTopping As New clsData
    Public m_DataDiscount As New clsData

    ''' <summary>
    ''' Column layouts bound to the four grids; the matching PrepareDataset* function disposes and
    ''' recreates one on each reload.
    ''' </summary>
    Private m_clsDataManagerMaterial As clsManageData = Nothing
    Private m_clsDataManagerVariation As clsManageData = Nothing
    Private m_clsDataManagerTopping As clsManageData = Nothing
    Private m_clsDataManagerDiscount As clsManageData = Nothing

    ''' <summary>
    ''' True while code is setting controls; the change handlers check it so that code-driven
    ''' updates do not enter edit mode.
    ''' </summary>
    Private m_bInitControls As Boolean = False
    ''' <summary>
    ''' Set on the first click in txtdFreeEvery after it gains focus, so only that click selects the
    ''' whole text; LostFocus clears it.
    ''' </summary>
    Private m_GotFocusFreeEvery As Boolean = False
    ''' <summary>
    ''' Tile of this food in its group list; Nothing hides Next/Previous, since those walk
    ''' m_FoodItem._ParentGroupList._Children.
    ''' </summary>
    Private m_FoodItem As ucItemFood
    ''' <summary>
    ''' Parallel to cmbMetricID.Items: entry i is the tMetric ID of item i, with Nothing at index 0
    ''' for the blank item, so a SelectedIndex maps straight to an ID.
    ''' </summary>
    Private m_MetricArray As New List(Of Nullable(Of Decimal))
    Private m_FoodPictureID As Decimal = 0
    ''' <summary>
    ''' Path of the temporary picture file written by ShowPic, kept so the next ShowPic or
    ''' frmFood_Disposed can delete it; empty means there is no such file.
    ''' </summary>
    Private m_FoodPictureFileName As String = ""
    ''' <summary>
    ''' Same layout as m_MetricArray for cmbTaxTableID: Nothing at index 0, then one tTaxTable ID
    ''' per combo item.
    ''' </summary>
    Private m_TaxTableArray As New List(Of Nullable(Of Decimal))

    ''' <summary>
    ''' Form ID used to look up localized strings; set in Load before InitForm because the grid
    ''' headers and dialog texts read it.
    ''' </summary>
    Private m_LanguageFormID As Decimal = 0

    ''' <summary>
    ''' Only stores the values; nothing is read from the database until Load runs FillCombo and
    ''' InitForm.
    ''' </summary>
    Public Sub New(ByVal FoodID As Decimal, ByVal FoodGroupID As Decimal, ByVal FoodItem As ucItemFood)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        _FoodID = FoodID
        _FoodGroupID = FoodGroupID
        m_FoodItem = FoodItem

    End Sub

    ''' <summary>
    ''' Releases the shown picture and removes the last temp file written by ShowPic; ShowPic itself
    ''' removes the earlier ones.
    ''' </summary>
    Private Sub frmFood_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If pbFoodPicture.Image IsNot Nothing Then
            pbFoodPicture.Image.Dispose()
        End If
        If m_FoodPictureFileName.Length > 0 Then
            Dim f As New System.IO.FileInfo(m_FoodPictureFileName)
            If f.Exists Then
                f.Delete()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Order matters: m_LanguageFormID must be set before InitForm builds localized grid headers,
    ''' and FillCombo must fill m_MetricArray and m_TaxTableArray before InitControls maps the
    ''' stored IDs to combo indexes.
    ''' </summary>
    Private Sub frmFood_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)

        g_cLanguage._ProcessForm(Me)

        FillCombo()
        InitForm()
        g_SetIcon(Me)

    End Sub

    ''' <summary>
    ''' The first click after focus selects all text, so a typed number replaces the value; later
    ''' clicks act normally until LostFocus resets the flag.
    ''' </summary>
    Private Sub txtdFreeEvery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdFreeEvery.Click
        If m_GotFocusFreeEvery = False Then
            m_GotFocusFreeEvery = True
            txtdFreeEvery.Select(0, txtdFreeEvery.Text.Length)
        End If
    End Sub

    Private Sub txtdFreeEvery_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdFreeEvery.LostFocus
        m_GotFocusFreeEvery = False
    End Sub

    ''' <summary>
    ''' Handles both chkbActive and chkhasQtyAvailability; a user change enters edit mode, while
    ''' changes made during InitControls are ignored through m_bInitControls.
    ''' </summary>
    Private Sub chkbActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbActive.CheckedChanged, chkhasQtyAvailability.CheckedChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub chkIsMultiQuantity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsMultiQuantity.CheckedChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub chkhasQtyAvailability_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkhasQtyAvailability.CheckedChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub txtDescr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub txtsNo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsNo.TextChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub txtdVAT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub txtdFreeEvery_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdFreeEvery.TextChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    ''' <summary>
    ''' One handler for metric text, front-page text and tax-table selection changes.
    ''' </summary>
    Private Sub cmbMetricID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMetricID.TextChanged, cmbiFrontPageNo.TextChanged, cmbTaxTableID.SelectedIndexChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    ''' <summary>
    ''' Loads the tFood row in a fresh data context, copies every field from the controls and
    ''' submits. It then reloads m_Data and refreshes the tile and the main window's food number
    ''' string. If the row no longer exists, nothing is written. Any exception is reported, and in
    ''' every case the form leaves edit mode with the typed values still on screen.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim d As New BrabeLioDataContext(g_strConnectionString)
        Try
            With d
                ' Each save uses a new data context, so the tracked row is read fresh and the
                ' change set holds only these edits.
                Dim dc As tFood = (From t In .tFoods Where t.ID = _FoodID).FirstOrDefault
                If dc IsNot Nothing Then
                    dc.Descr = g_GetFieldText(txtDescr.Text, "")
                    dc.sNo = g_GetFieldText(txtsNo.Text, "")
                    dc.bActive = chkbActive.Checked
                    dc.dVAT = 0
                    dc.dFreeEvery = g_GetFieldDecimal(txtdFreeEvery.Value)
                    ' The combo index picks the ID from the parallel list, so index 0, the blank
                    ' item, stores Nothing; an index of -1 throws and is reported by the Catch.
                    dc.MetricID = m_MetricArray(cmbMetricID.SelectedIndex)
                    dc.TaxTableID = m_TaxTableArray(cmbTaxTableID.SelectedIndex)
                    dc.IsForWeb = chkIsForWeb.Checked
                    dc.IsAvailable = chkIsAvailable.Checked
                    dc.CanChangeMaterials = chkCanChangeMaterials.Checked
                    ' An empty front-page box is saved and shown as 0; non-numeric text makes
                    ' Integer.Parse throw, which the Catch reports before anything is submitted.
                    If cmbiFrontPageNo.Text.Length = 0 Then
                        cmbiFrontPageNo.Text = "0"
                    End If
                    dc.iFrontPageNo = Integer.Parse(cmbiFrontPageNo.Text)
                    dc.IsDirty = True
                    dc.hasQtyAvailability = chkhasQtyAvailability.Checked
                    ' The checkbox covers only two types: checked saves MultiQty and unchecked
                    ' saves Simple, so any other stored type becomes Simple on save.
                    If chkIsMultiQuantity.Checked Then
                        dc.iType = ucItemFood.enumFoodType.MultiQty
                    Else
                        dc.iType = ucItemFood.enumFoodType.Simple
                    End If
                    .SubmitChanges()
                    ' m_Data is read again, so a later Cancel restores the saved values.
                    InitTableFood()

                    _Descr = txtDescr.Text
                    If m_FoodItem IsNot Nothing Then
                        m_FoodItem._Descr = _Descr
                        m_FoodItem._InitControl()
                    End If
                    g_MessageProcessor._MainWindow._InitFoodNumberString()
                End If
            End With
        Catch ex As Exception
            g_ErrorMessage("saving food", ex.Message, "Attention", False)
        End Try

        EnableControlsForEditMode(False)

    End Sub

    ''' <summary>
    ''' Finds m_FoodItem among its group's children, then loads the child right after it. A
    ''' following Bundle is not skipped: the loop stops there and the form stays on the current
    ''' food. Example: with children A, B (Bundle), C, pressing Next on A does nothing. On the last
    ''' child nothing changes either.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            Dim bNext As Boolean = False
            For Each t As ucItemFood In m_FoodItem._ParentGroupList._Children
                If bNext Then
                    If t._iType <> ucItemFood.enumFoodType.Bundle Then
                        ' _FoodID is set before InitForm because every InitTable* query reads it;
                        ' m_FoodItem is updated afterwards, and InitForm only checks it for
                        ' Nothing.
                        _FoodID = t._ID
                        InitForm()
                        m_FoodItem = t
                    End If
                    Exit For
                Else
                    If t._ID = m_FoodItem._ID Then
                        bNext = True
                    End If
                End If
            Next

        Catch ex As Exception
            g_ErrorMessage("getting next item", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the last child seen before the current one. On the first child Prev is Nothing and
    ''' nothing changes. As with Next, a Bundle neighbour stops the move instead of being skipped.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        Try
            Dim Prev As ucItemFood = Nothing
            For Each t As ucItemFood In m_FoodItem._ParentGroupList._Children
                If t._ID = m_FoodItem._ID Then
                    If Prev IsNot Nothing Then
                        If Prev._iType <> ucItemFood.enumFoodType.Bundle Then
                            _FoodID = Prev._ID
                            InitForm()
                            m_FoodItem = Prev
                        End If
                    End If
                    Exit For
                Else
                    Prev = t
                End If
            Next
        Catch ex As Exception
            g_ErrorMessage("getting next item", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' InitControls restores the values from m_Data, which only InitTableFood fills, at load and
        ' after each save.
        InitControls()
        EnableControlsForEditMode(False)

    End Sub

    ''' <summary>
    ''' Opens one of two material pickers, chosen by g_bWhenSelectMaterialToppings_UseMultiColumn.
    ''' Both get the same extra filter, which hides materials that already have a non-deleted line
    ''' for this food, so an active material is not offered twice.
    ''' </summary>
    Private Sub btnAddMaterial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddMaterial.Click
        Try

            Dim bOK As Boolean = False
            Dim ListOfSelectedMaterials As List(Of ucItemMaterial)

            If g_bWhenSelectMaterialToppings_UseMultiColumn Then
                Dim m As New frmSelectMaterialMultiColumn(_FoodID)
                m._ExtraWhereClause = "  AND tMaterial.ID NOT IN ( SELECT MaterialID FROM tFoodLine WHERE isDeleted = 0 and FoodID = " + _FoodID.ToString + " )"
                m.ShowDialog()
                ListOfSelectedMaterials = m._SelectedMaterialList
                bOK = m._OK
            Else
                Dim m As New frmSelectMaterial(_FoodID)
                m._ExtraWhereClause = "  AND tMaterial.ID NOT IN ( SELECT MaterialID FROM tFoodLine WHERE isDeleted = 0 and FoodID = " + _FoodID.ToString + " )"
                m.ShowDialog()
                ListOfSelectedMaterials = m._SelectedMaterialList
                bOK = m._OK
            End If

            ' Adds one tFoodLine per picked material, with quantity 1 and the material's own
            ' metric. All lines and the IsDirty flag go in a single SubmitChanges, then the grid
            ' is reloaded. Nothing is inserted if the food row is gone.
            If bOK Then

                Dim i As Integer
                Dim FoodLine As tFoodLine

                Dim d As New BrabeLioDataContext(g_strConnectionString)
                With d
                    Dim dc As tFood = (From t In .tFoods Where t.ID = _FoodID).FirstOrDefault
                    If dc IsNot Nothing Then
                        For i = 0 To ListOfSelectedMaterials.Count - 1
                            FoodLine = New tFoodLine
                            FoodLine.dQty = 1
                            FoodLine.FoodID = _FoodID
                            FoodLine.MaterialID = ListOfSelectedMaterials(i)._ID
                            FoodLine.MetricID = ListOfSelectedMaterials(i)._MetricID
                            .tFoodLines.InsertOnSubmit(FoodLine)
                        Next
                        dc.IsDirty = True
                        .SubmitChanges()
                        InitTableMaterial()
                    End If
                End With

            End If
        Catch ex As Exception
            g_ErrorMessage("adding materials", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the first selected line by setting IsDeleted rather than deleting the row. The grid
    ''' query and the picker filter both skip deleted lines, so the line disappears and its material
    ''' can be added again as a new line.
    ''' </summary>
    Private Sub btnDeleteMaterial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteMaterial.Click
        Try
            If grdMaterial.SelectedRows.Count > 0 Then
                Dim r As DataGridViewRow = grdMaterial.SelectedRows(0)
                If r IsNot Nothing Then
                    ' The grid's ID column carries the tFoodLine ID.
                    Dim FoodLineID As Decimal = CDec(r.Cells("ID").Value)
                    Dim d As New BrabeLioDataContext(g_strConnectionString)
                    With d
                        Dim dc As tFood = (From t In .tFoods Where t.ID = _FoodID).FirstOrDefault
                        If dc IsNot Nothing Then
                            Dim Line As tFoodLine = (From t In .tFoodLines Where t.ID = FoodLineID).FirstOrDefault
                            If Line IsNot Nothing Then
                                Line.IsDeleted = True
                                dc.IsDirty = True
                                .SubmitChanges()
                                InitTableMaterial()
                            End If
                        End If
                    End With

                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("deleting materials", ex.Message, "Attention", False)
        End Try

    End Sub

    Private Sub grdMaterial_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdMaterial.RowsAdded

        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdMaterial.Rows(i).Height = 40
        Next

    End Sub

    ''' <summary>
    ''' The variation editor gets the current, possibly unsaved, multi-quantity checkbox state.
    ''' After it closes, whatever its result, InitTableVariation reloads the grid and decides again
    ''' which fields may be edited.
    ''' </summary>
    Private Sub btnEditVariation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditVariation.Click
        Try

            Dim VariationEditor As New frmFoodVariation(_FoodID, chkIsMultiQuantity.Checked)
            VariationEditor.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Food Variation of ") + txtDescr.Text
            VariationEditor.ShowDialog()
            InitTableVariation()
        Catch ex As Exception
            g_ErrorMessage("editing variations", ex.Message, "Attention", False)
        End Try

    End Sub

    Private Sub grdFoodVariation_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdFoodVariation.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdFoodVariation.Rows(i).Height = 40
        Next
    End Sub

    ''' <summary>
    ''' The toppings grid is reloaded after the dialog closes, whatever its result.
    ''' </summary>
    Private Sub btnEditTopping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditTopping.Click
        Try

            Dim Toppings As New frmTopping(_FoodID)
            Toppings.ShowDialog()
            InitTableTopping()
        Catch ex As Exception
            g_ErrorMessage("editing toppings", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub grdTopping_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdTopping.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdTopping.Rows(i).Height = 40
        Next
    End Sub

    ''' <summary>
    ''' After the picture dialog confirms, its image and the dialog are disposed and a collection is
    ''' forced. SaveFileInDB then reads the returned file into tFoodPicture and deletes it. Finally
    ''' the food is marked dirty and the picture is reloaded from the database.
    ''' </summary>
    Private Sub btnPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPicture.Click
        Try
            Dim c As New frmFoodPicture
            c.ShowDialog()
            If c._OK AndAlso c.pbBox.Image IsNot Nothing Then
                Dim sFileName = c._ReturnFullPathName
                c.pbBox.Image.Dispose()
                c.Dispose()
                GC.Collect()
                SaveFileInDB(sFileName, _FoodID)
                g_DoUpdateRow(" ID = " & _FoodID, " IsDirty = 1 ", "tFood")
                InitTableFoodPicture()
            Else
                c.Dispose()
            End If
        Catch ex As Exception
            g_ErrorMessage("saving image", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation (localized string 8), removes this food's picture row. SaveFileInDB
    ''' replaces the existing row on each save, so the first match is the one shown. With no picture
    ''' row nothing is submitted.
    ''' </summary>
    Private Sub btnDeleteFoodPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteFoodPicture.Click
        If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Are you sure you want to delete the image?"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Try
                Dim d As New BrabeLioDataContext(g_strConnectionString)
                With d
                    Dim DeletedPictures As tFoodPicture = (From t In .tFoodPictures Where t.FoodID = _FoodID).FirstOrDefault
                    Dim DeletedFood As tFood = (From t In .tFoods Where t.ID = _FoodID).FirstOrDefault
                    If DeletedPictures IsNot Nothing Then
                        .tFoodPictures.DeleteOnSubmit(DeletedPictures)
                        If DeletedFood IsNot Nothing Then
                            DeletedFood.IsDirty = True
                        End If
                        .SubmitChanges()
                        InitTableFoodPicture()
                    End If
                End With
            Catch ex As Exception
                g_ErrorMessage("deleting image", ex.Message, "Attention", False)
            End Try
        End If

    End Sub

    Private Sub chkIsForWeb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsForWeb.CheckedChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub chkIsAvailable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIsAvailable.CheckedChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub chkCanChangeMaterials_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCanChangeMaterials.CheckedChanged
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    ''' <summary>
    ''' Opens the web translation editor with the current description as its default; any error is
    ''' dropped without a message.
    ''' </summary>
    Private Sub btnTranslate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTranslate.Click
        Try
            Dim c As New frmFoodWebLang(_FoodID)
            c._DefaultDescr = txtDescr.Text
            c.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the discount editor with discount ID 0 and this food's ID; the grid reloads only when
    ''' the editor reports _OK.
    ''' </summary>
    Private Sub btnAddDiscount_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddDiscount.Click

        Try

            Dim Editor As New frmFoodDiscount()
            Editor._FoodDiscountID = 0
            Editor._FoodID = _FoodID
            Editor.ShowDialog()
            If Editor._OK Then
                InitTableDiscount()
            End If
        Catch ex As Exception
            g_ErrorMessage("adding discount", ex.Message, "Attention", False)
        End Try

    End Sub

    ''' <summary>
    ''' Same as adding, but passes the selected row's discount ID instead of 0.
    ''' </summary>
    Private Sub btnEditDiscount_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEditDiscount.Click

        If grdDiscount.SelectedRows.Count > 0 Then
            Dim r As DataGridViewRow = grdDiscount.SelectedRows(0)
            If r IsNot Nothing Then
                Dim Editor As New frmFoodDiscount()
                Editor._FoodDiscountID = CDec(r.Cells("ID").Value)
                Editor._FoodID = _FoodID
                Editor.ShowDialog()
                If Editor._OK Then
                    InitTableDiscount()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' After confirmation (string 10), the discount row is removed outright, since the discount
    ''' grid query has no deleted flag. The food's IsDirty is saved only if the discount row is
    ''' found, because SubmitChanges runs inside that check.
    ''' </summary>
    Private Sub btnDeleteDiscount_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteDiscount.Click

        If grdDiscount.SelectedRows.Count > 0 Then
            Dim r As DataGridViewRow = grdDiscount.SelectedRows(0)
            If r IsNot Nothing Then
                If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 10, "Are you sure you want to delete the discount?"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    Try
                        Dim FoodDiscountID As Decimal = CDec(r.Cells("ID").Value)
                        Dim d As New BrabeLioDataContext(g_strConnectionString)
                        With d
                            Dim dc1 As tFood = (From t In .tFoods Where t.ID = _FoodID).FirstOrDefault
                            If dc1 IsNot Nothing Then
                                dc1.IsDirty = True
                                Dim dc As tFoodDiscount = (From t In .tFoodDiscounts Where t.ID = FoodDiscountID).FirstOrDefault
                                If dc IsNot Nothing Then
                                    .tFoodDiscounts.DeleteOnSubmit(dc)
                                    .SubmitChanges()
                                    InitTableDiscount()
                                End If
                            End If
                        End With
                    Catch ex As Exception
                        g_ErrorMessage("deleting discount", ex.Message, "Attention", False)
                    End Try
                End If
            End If
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills both combos with a leading blank item plus one item per row, and fills the parallel ID
    ''' lists in the same order: metrics sorted by description, and tax tables without deleted ones,
    ''' with no ORDER BY. Example: metrics kg (ID 4) and pcs (ID 9) give items " ", kg, pcs and IDs
    ''' Nothing, 4, 9. Called once from Load; a second call would append duplicates to both.
    ''' </summary>
    Private Sub FillCombo()

        Try

            Dim d As New BrabeLioDataContext(g_strConnectionString)
            With d
                Dim qMetric = From t In .tMetrics Select t Order By t.Descr
                cmbMetricID.Items.Add(" ")
                m_MetricArray.Add(Nothing)
                If qMetric IsNot Nothing Then
                    For Each i As tMetric In qMetric
                        cmbMetricID.Items.Add(g_GetFieldText(i.Descr, ""))
                        m_MetricArray.Add(g_GetFieldDecimal(i.ID))
                    Next
                End If

                Dim qTaxTable = From t In .tTaxTables Where Not t.IsDeleted Select t
                cmbTaxTableID.Items.Add(" ")
                m_TaxTableArray.Add(Nothing)
                If qTaxTable IsNot Nothing Then
                    For Each i As tTaxTable In qTaxTable
                        cmbTaxTableID.Items.Add(g_GetFieldText(i.Descr, ""))
                        m_TaxTableArray.Add(g_GetFieldDecimal(i.ID))
                    Next
                End If
            End With

        Catch ex As Exception
            g_ErrorMessage("loading lists", ex.Message, "Attention", False)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads every section for the current _FoodID and leaves edit mode; used at load and by
    ''' Next/Previous. Next and Previous are hidden when there is no tile to walk from.
    ''' </summary>
    Private Sub InitForm()

        If m_FoodItem Is Nothing Then
            btnNext.Visible = False
            btnPrevious.Visible = False
        End If

        InitTableFood()
        InitTableFoodPicture()
        InitTableMaterial()
        InitTableVariation()
        InitTableTopping()
        InitTableDiscount()
        EnableControlsForEditMode(False)

    End Sub

    ''' <summary>
    ''' Replaces m_Data with the single tFood row of _FoodID and pushes it into the controls. Cancel
    ''' restores from m_Data, so it is refreshed only at load, on navigation and after a save.
    ''' </summary>
    Private Sub InitTableFood()
        Dim strSQL As String = ""

        If m_Data IsNot Nothing Then
            m_Data.Dispose()
        End If
        m_Data = New clsData

        strSQL = " SELECT tFood.ID, tFood.Descr, tFood.sNo, tFood.bActive, tFood.dVAT, tFood.iType, tFood.dFreeEvery, " _
                 + "        tFood.MetricID, tFood.IsForWeb, tFood.IsAvailable, tFood.CanChangeMaterials, tFood.iFrontPageNo, " _
                 + "        tFood.hasQtyAvailability, tFood.TaxTableID " _
                 + "          FROM tFood " _
                 + " WHERE tFood.ID=" & _FoodID
        m_Data._AddTable(strSQL, "tFood", "ID")

        InitControls()
    End Sub

    ''' <summary>
    ''' Loads the food's picture row. When one is found, ShowPic writes its bytes to a new file in
    ''' the startup img folder, named from a timestamp plus the stored name, and displays it. With
    ''' no row or on error, the picture box is cleared and m_FoodPictureID is reset to 0.
    ''' </summary>
    Private Sub InitTableFoodPicture()

        Try

            Dim d As New BrabeLioDataContext(g_strConnectionString)
            With d
                ' The cast matches the nullable FoodID column type for the query comparison.
                Dim qData As tFoodPicture = (From t In .tFoodPictures Where t.FoodID = CType(_FoodID, Nullable(Of Decimal))).FirstOrDefault
                If qData IsNot Nothing Then
                    m_FoodPictureID = qData.ID
                    ShowPic(Application.StartupPath & "\img\" + Now.ToString("yy_MM_dd_HH_mm_sss") + qData.sName, qData.sData.ToArray)
                Else
                    If pbFoodPicture.Image IsNot Nothing Then
                        pbFoodPicture.Image.Dispose()
                        pbFoodPicture.Image = Nothing
                    End If
                    m_FoodPictureID = 0
                End If
            End With

        Catch ex As Exception
            If pbFoodPicture.Image IsNot Nothing Then
                pbFoodPicture.Image.Dispose()
                pbFoodPicture.Image = Nothing
            End If
            m_FoodPictureID = 0
            g_ErrorMessage("loading image", ex.Message, "Attention", False)
        End Try

    End Sub

    ''' <summary>
    ''' The grid is unbound before the old dataset is disposed. Then the food's non-deleted lines
    ''' are loaded with their material and metric descriptions and bound through a fresh column
    ''' layout.
    ''' </summary>
    Private Sub InitTableMaterial()
        Dim strSQL As String = ""

        grdMaterial.DataSource = Nothing
        If m_DataMaterial IsNot Nothing Then
            m_DataMaterial.Dispose()
        End If
        m_DataMaterial = New clsData

        strSQL = " SELECT tFoodLine.ID, tFoodLine.dQty, " _
                 + "         tFoodLine.MaterialID, tFoodLine.MetricID, " _
                 + "         tMaterial.Descr MaterialDescr, tMetric.Descr MetricDescr " _
                 + "          FROM   tFoodLine " _
                 + "  Left Join tMaterial on tMaterial.ID = tFoodLine.MaterialID " _
                 + "   Left Join tMetric on tMetric.ID = tFoodLine.MetricID  " _
                 + " WHERE  tFoodLine.isDeleted = 0 AND tFoodLine.FoodID=" & _FoodID _
                 & " ORDER BY tMaterial.Descr "
        m_DataMaterial._AddTable(strSQL, "tFoodLine", "ID")

        PrepareDatasetMaterials(m_DataMaterial._DataSet)
        grdMaterial.DataSource = m_clsDataManagerMaterial.p_DataSet.Tables("tFoodLine")
        m_clsDataManagerMaterial.SetGridVisuals(grdMaterial)

    End Sub

    Private Sub InitTableVariation()
        Dim strSQL As String = ""

        grdFoodVariation.DataSource = Nothing
        If m_DataVariation IsNot Nothing Then
            m_DataVariation.Dispose()
        End If
        m_DataVariation = New clsData

        ' ISNULL turns a line whose VariationID matches no tVariation row into 'DEFAULT', which
        ' the check below relies on.
        strSQL = " SELECT tFoodVariation.ID, tFoodVariation.dQty, " _
                 + "         tFoodVariation.dPrice, tFoodVariation.iPiece, " _
                 + "         tFoodVariation.sNo, ISNULL( tVariation.Descr, 'DEFAULT' ) VariationDescr " _
                 + "          FROM   tFoodVariation " _
                 + "  Left Join tVariation on tVariation.ID = tFoodVariation.VariationID  " _
                 + "  WHERE  tFoodVariation.isDeleted = 0 " _
                 + " AND tFoodVariation.FoodID = " & _FoodID.ToString _
                 + " ORDER BY tVariation.Descr "
        m_DataVariation._AddTable(strSQL, "tFoodVariation", "ID")

        PrepareDatasetVariations(m_DataVariation._DataSet)
        grdFoodVariation.DataSource = m_clsDataManagerVariation.p_DataSet.Tables("tFoodVariation")
        m_clsDataManagerVariation.SetGridVisuals(grdFoodVariation)

        ' The three fields stay editable only when the food has exactly one variation and it is
        ' the default one. Example: a single DEFAULT row enables them; no rows or two rows disable
        ' them. Option Compare Text makes the 'DEFAULT' comparison case-insensitive, so a
        ' variation described as default also counts.
        If m_clsDataManagerVariation.p_DataSet.Tables("tFoodVariation").Rows.Count = 1 AndAlso m_clsDataManagerVariation.p_DataSet.Tables("tFoodVariation").Rows(0)("VariationDescr") = "DEFAULT" Then
            chkIsMultiQuantity.Enabled = True
            cmbMetricID.Enabled = True
            txtdFreeEvery.Enabled = True
        Else
            chkIsMultiQuantity.Enabled = False
            cmbMetricID.Enabled = False
            txtdFreeEvery.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Loads the food's non-deleted toppings with their material and metric descriptions; the grid
    ''' is bound to the first table of the layout's dataset.
    ''' </summary>
    Private Sub InitTableTopping()
        Dim strSQL As String = ""

        grdTopping.DataSource = Nothing
        If m_DataTopping IsNot Nothing Then
            m_DataTopping.Dispose()
        End If
        m_DataTopping = New clsData

        strSQL = " SELECT tTopping.ID, tTopping.dPrice, tTopping.dQty, " _
                 + "         tTopping.MaterialID, tTopping.MetricID, " _
                 + "         tMaterial.Descr MaterialDescr, tMetric.Descr MetricDescr " _
                 + "          FROM   tTopping " _
                 + "  Left Join tMaterial on tMaterial.ID = tTopping.MaterialID " _
                 + "   Left Join tMetric on tMetric.ID = tTopping.MetricID  " _
                 + " WHERE  tTopping.IsDeleted = 0 AND tTopping.FoodID = " & _FoodID.ToString _
                 + " ORDER BY tMaterial.Descr"
        m_DataTopping._AddTable(strSQL, "tTopping", "ID")

        PrepareDatasetTopping(m_DataTopping._DataSet)
        grdTopping.DataSource = m_clsDataManagerTopping.p_DataSet.Tables(0)
        m_clsDataManagerTopping.SetGridVisuals(grdTopping)

    End Sub
    ''' <summary>
    ''' Loads every discount row of the food with its order-type description; there is no deleted
    ''' filter because deletion removes the row.
    ''' </summary>
    Private Sub InitTableDiscount()
        Dim strSQL As String = ""

        grdDiscount.DataSource = Nothing
        If m_DataDiscount IsNot Nothing Then
            m_DataDiscount.Dispose()
        End If
        m_DataDiscount = New clsData

        strSQL = " SELECT tFoodDiscount.ID, tFoodDiscount.dDiscount, " _
                 + "         tFoodDiscount.OrderTypeID, " _
                 + "         tOrderType.Descr OrderTypeDescr " _
                 + "          FROM tFoodDiscount " _
                 + "  Left Join tOrderType on tOrderType.ID = tFoodDiscount.OrderTypeID  " _
                 + "  WHERE  tFoodDiscount.FoodID=" & _FoodID _
                 & " ORDER BY tOrderType.Descr "
        m_DataDiscount._AddTable(strSQL, "tFoodDiscount", "ID")

        PrepareDatasetDiscount(m_DataDiscount._DataSet)
        grdDiscount.DataSource = m_clsDataManagerDiscount.p_DataSet.Tables("tFoodDiscount")
        m_clsDataManagerDiscount.SetGridVisuals(grdDiscount)

    End Sub

    ''' <summary>
    ''' Disposes the old topping layout, creates one for tTopping and registers the seven query
    ''' columns, using localized strings 2 to 5 as headers for price, quantity, material and metric.
    ''' Returns True only when a manager was created; errors show a message box and return False.
    ''' </summary>
    Private Function PrepareDatasetTopping(ByVal ds As DataSet) As Boolean

        PrepareDatasetTopping = False

        Dim strTable As String = "tTopping"
        Try
            If m_clsDataManagerTopping IsNot Nothing Then
                m_clsDataManagerTopping.Dispose()
            End If
            m_clsDataManagerTopping = clsManageData.GetNewManager(strTable)

            If m_clsDataManagerTopping IsNot Nothing Then
                m_clsDataManagerTopping.p_DataSet = ds
                m_clsDataManagerTopping.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerTopping.AddColumn("dPrice", enumDataType.DecimalType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Price"), True, 90, "", 1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerTopping.AddColumn("dQty", enumDataType.DecimalType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Qty"), True, 90, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerTopping.AddColumn("MaterialID", enumDataType.DecimalType, "MetricID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerTopping.AddColumn("MetricID", enumDataType.DecimalType, "MetricID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerTopping.AddColumn("MaterialDescr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Material"), True, 300, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerTopping.AddColumn("MetricDescr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Metric"), True, 150, "", 3, DataGridViewContentAlignment.MiddleLeft)
                PrepareDatasetTopping = True
            End If
        Catch ex As Exception

            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try

    End Function

    ''' <summary>
    ''' Offers in cmbiFrontPageNo every number from 0 to 30 that no food uses yet as iFrontPageNo,
    ''' then copies m_Data's row into the controls and selects the combo items whose IDs match. The
    ''' query takes only values above 0, so 0 is always offered. Example: foods using 3 and 7 leave
    ''' 0–2, 4–6 and 8–30, which is 29 items. The current food's own number is left out of the list
    ''' too, but is still shown as the combo text.
    ''' </summary>
    Private Sub InitControls()

        ' Set for the whole method so the change handlers fired by these assignments do not switch
        ' to edit mode; reset at the end.
        m_bInitControls = True

        Try
            cmbiFrontPageNo.Items.Clear()
            Dim d As New BrabeLioDataContext(g_strConnectionString)
            With d
                Dim q = From t In d.tFoods Where t.iFrontPageNo > 0 Select t
                For k As Integer = 0 To 30
                    Dim bFound As Boolean = False
                    If q IsNot Nothing Then
                        For Each fd As tFood In q
                            If fd.iFrontPageNo = k Then
                                bFound = True
                                Exit For
                            End If
                        Next
                    End If
                    If Not bFound Then
                        cmbiFrontPageNo.Items.Add(k.ToString)
                    End If
                Next
            End With
        Catch ex As Exception

        End Try

        ' Expects m_Data to hold the food's row, as loaded by InitTableFood.
        txtDescr.Text = g_GetFieldText(m_Data._DataSet.Tables(0).Rows(0).Item("Descr"), "")
        _Descr = txtDescr.Text
        txtsNo.Text = g_GetFieldText(m_Data._DataSet.Tables(0).Rows(0).Item("sNo"), "")
        ' bActive is read as an integer and converted, so any non-zero value checks the box.
        chkbActive.Checked = CBool(g_GetFieldInteger(m_Data._DataSet.Tables(0).Rows(0).Item("bActive")))
        ' Only MultiQty checks the box; every other type leaves it clear.
        chkIsMultiQuantity.Checked = g_GetFieldInteger(m_Data._DataSet.Tables(0).Rows(0).Item("iType")) = ucItemFood.enumFoodType.MultiQty
        chkhasQtyAvailability.Checked = g_GetFieldBoolean(m_Data._DataSet.Tables(0).Rows(0).Item("hasQtyAvailability"))
        txtdFreeEvery.Value = g_GetFieldDecimal(m_Data._DataSet.Tables(0).Rows(0).Item("dFreeEvery"))
        Dim MetricID As Decimal = g_GetFieldDecimal(m_Data._DataSet.Tables(0).Rows(0).Item("MetricID"))
        Dim TaxTableID As Decimal = g_GetFieldDecimal(m_Data._DataSet.Tables(0).Rows(0).Item("TaxTableID"))
        chkIsForWeb.Checked = g_GetFieldBoolean(m_Data._DataSet.Tables(0).Rows(0).Item("IsForWeb"))
        chkIsAvailable.Checked = g_GetFieldBoolean(m_Data._DataSet.Tables(0).Rows(0).Item("IsAvailable"))
        chkCanChangeMaterials.Checked = g_GetFieldBoolean(m_Data._DataSet.Tables(0).Rows(0).Item("CanChangeMaterials"))
        cmbiFrontPageNo.Text = g_GetFieldInteger(m_Data._DataSet.Tables(0).Rows(0).Item("iFrontPageNo")).ToString

        Dim i As Integer
        Try
            ' Index 0, the blank item, is the fallback when the stored ID matches no entry; the
            ' search starts at 1 because index 0 holds Nothing. Example: MetricID 9 with IDs
            ' Nothing, 4, 9 selects index 2.
            cmbMetricID.SelectedIndex = 0
            For i = 1 To m_MetricArray.Count - 1
                If m_MetricArray(i) = MetricID Then
                    cmbMetricID.SelectedIndex = i
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try

        Try
            ' Same lookup for the tax table; an unmatched ID leaves the blank item selected.
            cmbTaxTableID.SelectedIndex = 0
            For i = 1 To m_TaxTableArray.Count - 1
                If m_TaxTableArray(i) = TaxTableID Then
                    cmbTaxTableID.SelectedIndex = i
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try

        m_bInitControls = False

    End Sub

    ''' <summary>
    ''' Same pattern as PrepareDatasetTopping, for tFoodVariation. Only the price column gets the N3
    ''' format string, and sNo is registered with False and no localized header.
    ''' </summary>
    Private Function PrepareDatasetVariations(ByVal ds As DataSet) As Boolean

        PrepareDatasetVariations = False

        Dim strTable As String = "tFoodVariation"
        Try
            If m_clsDataManagerVariation IsNot Nothing Then
                m_clsDataManagerVariation.Dispose()
            End If
            m_clsDataManagerVariation = clsManageData.GetNewManager(strTable)

            If m_clsDataManagerVariation IsNot Nothing Then
                m_clsDataManagerVariation.p_DataSet = ds
                m_clsDataManagerVariation.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerVariation.AddColumn("dQty", enumDataType.DecimalType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Qty"), True, 120, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerVariation.AddColumn("dPrice", enumDataType.DecimalType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Price"), True, 110, "N3", 1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerVariation.AddColumn("iPiece", enumDataType.DecimalType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 6, "Piece"), True, 110, "", 3, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerVariation.AddColumn("sNo", enumDataType.StringType, "No", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerVariation.AddColumn("VariationDescr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "Description"), True, 200, "", 0, DataGridViewContentAlignment.MiddleLeft)

                PrepareDatasetVariations = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try

    End Function

    ''' <summary>
    ''' Same pattern, for tFoodLine, with the six columns of the material query; the three ID
    ''' columns use their column names as headers.
    ''' </summary>
    Private Function PrepareDatasetMaterials(ByVal ds As DataSet) As Boolean

        PrepareDatasetMaterials = False

        Dim strTable As String = "tFoodLine"
        Try
            If m_clsDataManagerMaterial IsNot Nothing Then
                m_clsDataManagerMaterial.Dispose()
            End If
            m_clsDataManagerMaterial = clsManageData.GetNewManager(strTable)

            If m_clsDataManagerMaterial IsNot Nothing Then
                m_clsDataManagerMaterial.p_DataSet = ds
                m_clsDataManagerMaterial.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerMaterial.AddColumn("dQty", enumDataType.DecimalType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Qty"), True, 120, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerMaterial.AddColumn("MaterialID", enumDataType.DecimalType, "MaterialID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerMaterial.AddColumn("MetricID", enumDataType.DecimalType, "MetricID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManagerMaterial.AddColumn("MaterialDescr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Material"), True, 300, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerMaterial.AddColumn("MetricDescr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Metric"), True, 110, "", 3, DataGridViewContentAlignment.MiddleLeft)

                PrepareDatasetMaterials = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try

    End Function

    ''' <summary>
    ''' Same pattern, for tFoodDiscount: the discount amount and the order-type description get
    ''' localized headers 9 and 7, and the two ID columns do not.
    ''' </summary>
    Private Function PrepareDatasetDiscount(ByVal ds As DataSet) As Boolean

        PrepareDatasetDiscount = False

        Dim strTable As String = "tFoodDiscount"
        Try
            If m_clsDataManagerDiscount IsNot Nothing Then
                m_clsDataManagerDiscount.Dispose()
            End If
            m_clsDataManagerDiscount = clsManageData.GetNewManager(strTable)

            If m_clsDataManagerDiscount IsNot Nothing Then
                m_clsDataManagerDiscount.p_DataSet = ds
                m_clsDataManagerDiscount.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDiscount.AddColumn("dDiscount", enumDataType.DecimalType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "Discount"), True, 120, "", 1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDiscount.AddColumn("OrderTypeID", enumDataType.DecimalType, "OrderTypeID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerDiscount.AddColumn("OrderTypeDescr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "Description"), True, 300, "", 0, DataGridViewContentAlignment.MiddleLeft)

                PrepareDatasetDiscount = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try

    End Function


    ''' <summary>
    ''' Edit mode enables Save and Cancel and disables Close, Next, Previous and the buttons that
    ''' save child data at once (materials, toppings, variations, translation), so pending field
    ''' edits must be saved or cancelled first. The discount and picture buttons are not touched.
    ''' Entering edit mode also brings tpWeb to the front.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)

        ' Guards the change handlers while the tab and button states change; reset below.
        m_bInitControls = True

        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit
        btnClose.Enabled = Not bGoToEdit

        btnNext.Enabled = Not bGoToEdit
        btnPrevious.Enabled = Not bGoToEdit

        btnAddMaterial.Enabled = Not bGoToEdit
        btnDeleteMaterial.Enabled = Not bGoToEdit

        btnEditTopping.Enabled = Not bGoToEdit
        btnEditVariation.Enabled = Not bGoToEdit

        btnTranslate.Enabled = Not bGoToEdit

        If bGoToEdit Then
            TabControl1.SelectedTab = tpWeb
        End If

        m_bInitControls = False

    End Sub

    ''' <summary>
    ''' Replaces the food's picture row with the file's bytes: the existing row of _FoodID is
    ''' deleted and the new one inserted in the same SubmitChanges, together with the food's IsDirty
    ''' flag. The file is then deleted. Returns True on success; on any error it shows a message and
    ''' returns False.
    ''' </summary>
    Private Function SaveFileInDB(ByVal sFileName As String, ByVal decFoodID As Decimal) As Boolean
        Try
            Dim d As New BrabeLioDataContext(g_strConnectionString)
            With d
                Dim dcx As tFoodPicture = (From t In .tFoodPictures Where t.FoodID = CType(_FoodID, Nullable(Of Decimal))).FirstOrDefault
                If dcx IsNot Nothing Then
                    .tFoodPictures.DeleteOnSubmit(dcx)
                End If

                Dim dc As New tFoodPicture
                dc.FoodID = decFoodID
                dc.sName = System.IO.Path.GetFileName(sFileName)

                Using strmReader As New System.IO.StreamReader(sFileName)
                    ' The buffer is sized to the whole file; reading through BaseStream takes the
                    ' raw bytes without the reader's text decoding.
                    Dim bteData(CInt(strmReader.BaseStream.Length) - 1) As Byte
                    strmReader.BaseStream.Seek(0, IO.SeekOrigin.Begin)
                    Dim bteReadLen As Integer = strmReader.BaseStream.Read(bteData, 0, CInt(strmReader.BaseStream.Length))
                    dc.sData = bteData
                    .tFoodPictures.InsertOnSubmit(dc)
                    Dim qData As tFood = (From t In .tFoods Where t.ID = _FoodID).FirstOrDefault
                    If qData IsNot Nothing Then
                        qData.IsDirty = True
                    End If
                    .SubmitChanges()

                    strmReader.Close()
                    strmReader.Dispose()
                End Using
                GC.Collect()
                ' The file is deleted only after the Using block, when the reader no longer has it
                ' open.
                System.IO.File.Delete(sFileName)

                Return True
            End With
        Catch ex As Exception
            g_ErrorMessage("saving image", ex.Message, "Attention", False)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Writes the picture bytes to a file under the startup img folder and shows the picture from
    ''' the picture bytes (a path with backslashes cannot be opened by Mono's GDI+). The file's name is
    ''' stored in m_FoodPictureFileName, and the next call or frmFood_Disposed deletes the
    ''' file.
    ''' </summary>
    Private Sub ShowPic(ByVal sFileName As String, ByVal sData As Byte())
        Try
            If pbFoodPicture.Image IsNot Nothing Then
                pbFoodPicture.Image.Dispose()
                pbFoodPicture.Image = Nothing
            End If

            ' Deleting the previous temp file before writing the new one keeps at most one such
            ' file per form.
            If m_FoodPictureFileName.Length > 0 Then
                Dim f As New System.IO.FileInfo(m_FoodPictureFileName)
                If f.Exists Then
                    f.Delete()
                End If
            End If

            Dim f2 As New System.IO.FileInfo(sFileName)
            If f2.Exists Then
                f2.Delete()
            End If

            f2 = Nothing

            Dim Writer As New System.IO.StreamWriter(sFileName)

            'Add Byte
            Dim bteSendBuffer() As Byte
            bteSendBuffer = sData
            Writer.BaseStream.Write(bteSendBuffer, 0, bteSendBuffer.Length)
            Writer.Close()

            ' The MemoryStream is left open because Image.FromStream needs its stream for the
            ' image's lifetime.
            Dim mstrmWriter As New System.IO.MemoryStream(sData)
            pbFoodPicture.Image = System.Drawing.Image.FromStream(mstrmWriter)
            ' Recorded only after the picture loads; if anything above throws, the error is
            ' swallowed and the previous name stays.
            m_FoodPictureFileName = sFileName
        Catch ex As Exception
            Dim i = 0
        End Try

    End Sub

End Class
