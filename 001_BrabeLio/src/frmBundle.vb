''' <summary>
''' Shows one bundle food for editing and manages what belongs to it: its price, tax table, flags
''' and front-page slot, its ranges (bundle rows with their detail items), its order-type discounts
''' and its single picture. On load, the tax combo is filled first, then the food row, the picture,
''' the range list and the discount list are read into their own clsData sets and grids. The text,
''' check and combo handlers switch the form into edit mode unless m_bInitControls shows that the
''' code itself is filling the controls; Save or Cancel switches back. Ranges, discounts and the
''' picture are written straight to the database by their own buttons, each marking the food IsDirty
''' and reloading only the list it touched.
''' </summary>
Public Class frmBundle

    ''' <summary>
    ''' Key of the tFood row; every query and write in this form filters on it.
    ''' </summary>
    Public _FoodID As Decimal
    Public _FoodGroupID As Decimal
    ''' <summary>
    ''' Holds the description as last loaded or saved, so a caller can read it after the form
    ''' closes.
    ''' </summary>
    Public _Descr As String

    ''' <summary>
    ''' Holds the single food row (joined with its live variation price) that InitControls copies
    ''' into the controls; Cancel restores from it.
    ''' </summary>
    Public m_Data As New clsData
    Public m_DataMaterial As New clsData
    Public m_DataVariation As New clsData
    Public m_DataTopping As New clsData
    Public m_DataDiscount As New clsData

    ''' <summary>
    ''' Grid managers, rebuilt by PrepareDatasetMaterials and PrepareDatasetDiscount on each reload;
    ''' the previous one is disposed first.
    ''' </summary>
    Private m_clsDataManagerMaterial As clsManageData = Nothing
    Private m_clsDataManagerVariation As clsManageData = Nothing
    Private m_clsDataManagerTopping As clsManageData = Nothing
    Private m_clsDataManagerDiscount As clsManageData = Nothing

    ''' <summary>
    ''' True while code fills controls, so the change handlers do not treat those programmatic
    ''' changes as user edits.
    ''' </summary>
    Private m_bInitControls As Boolean = False

    ''' <summary>
    ''' Lets only the first click after the price box gains focus select all its text; LostFocus
    ''' resets it.
    ''' </summary>
    Private m_GotFocusPrice As Boolean = False

    Private m_FoodPictureID As Decimal = 0
    ''' <summary>
    ''' Temporary image file written by ShowPic; it is deleted when the next picture is shown or
    ''' when the form is disposed.
    ''' </summary>
    Private m_FoodPictureFileName As String = ""
    Private m_LanguageFormID As Decimal = 0

    ''' <summary>
    ''' Runs in step with the items of cmbTaxTableID: index 0 is the blank item with Nothing, and
    ''' index n holds the ID of the nth tax table, so a combo index maps straight to a TaxTableID.
    ''' </summary>
    Private m_TaxTableArray As New List(Of Decimal?)

    ''' <summary>
    ''' Only stores the keys; all loading waits for the Load event, when the controls exist.
    ''' </summary>
    Sub New(ByVal FoodID As Decimal, ByVal FoodGroupID As Decimal)

        InitializeComponent()

        _FoodID = FoodID
        _FoodGroupID = FoodGroupID

    End Sub

    Private Sub frmBundle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Must run before the lists are built, because PrepareDatasetDiscount takes its column
        ' captions from this form ID.
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)

        ' display the name of the form in the caption
        g_cLanguage._ProcessForm(Me)

        ' FillCombo has to come before InitTableFood, because InitControls looks up the food's
        ' TaxTableID in m_TaxTableArray to pick the combo index.
        FillCombo()

        InitTableFood()
        InitTableFoodPicture()
        InitTableFoodBundleList()

        InitTableDiscount()

        ' Starts in view mode: Save and Cancel off, Close on.
        EnableControlsForEditMode(False)

        g_SetIcon(Me)
    End Sub

    ''' <summary>
    ''' Removes the last temporary picture file so it does not stay in the img folder after the form
    ''' closes.
    ''' </summary>
    Private Sub frmBundle_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        If m_FoodPictureFileName.Length > 0 Then

            Dim FI As New System.IO.FileInfo(m_FoodPictureFileName)

            If FI.Exists Then

                FI.Delete()

            End If

        End If

    End Sub

    Private Sub txtdPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdPrice.Click

        ' The first click selects the whole price so typing replaces it; later clicks while focus
        ' stays place the caret as usual.
        If m_GotFocusPrice = False Then

            m_GotFocusPrice = True

            txtdPrice.Select(0, txtdPrice.Text.Length)
        End If

    End Sub

    Private Sub txtdPrice_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdPrice.LostFocus

        m_GotFocusPrice = False

    End Sub

    ''' <summary>
    ''' One handler for the three check boxes; any user change turns on edit mode.
    ''' </summary>
    Private Sub chkbActive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbActive.CheckedChanged, chkIsAvailable.CheckedChanged, chkIsForWeb.CheckedChanged

        If m_bInitControls = False Then

            EnableControlsForEditMode(True)

        End If

    End Sub

    Private Sub txtDescr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged

        If m_bInitControls = False Then

            EnableControlsForEditMode(True)

        End If

    End Sub

    Private Sub txtsNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtsNo.TextChanged

        If m_bInitControls = False Then

            EnableControlsForEditMode(True)

        End If

    End Sub

    Private Sub cmbTaxTableID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTaxTableID.SelectedIndexChanged

        If m_bInitControls = False Then

            EnableControlsForEditMode(True)

        End If

    End Sub

    Private Sub txtdPrice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdPrice.TextChanged

        If m_bInitControls = False Then

            EnableControlsForEditMode(True)

        End If
    End Sub

    ''' <summary>
    ''' The front-page combo uses Validating rather than a change event, so edit mode starts when
    ''' focus leaves it.
    ''' </summary>
    Private Sub cmbiFrontPageNo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbiFrontPageNo.Validating

        If m_bInitControls = False Then

            EnableControlsForEditMode(True)

        End If

    End Sub

    ''' <summary>
    ''' Writes the edit controls back to tFood and its price to the variation in one SubmitChanges;
    ''' ranges, discounts and the picture are saved elsewhere.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Dim dc As New BrabeLioDataContext(g_strConnectionString)

        Try

            '-------------------------------------------------------------------------------------------------
            ' Save food data
            '-------------------------------------------------------------------------------------------------

            Dim dtFood = (From t In dc.tFoods Where t.ID = _FoodID).FirstOrDefault

            If dtFood IsNot Nothing Then

                ' Only the first live variation of the food gets the price; InitControls also
                ' reads only the first joined row.
                Dim dtFoodVariation = (From t In dc.tFoodVariations Where t.FoodID = dtFood.ID And t.IsDeleted = False).FirstOrDefault

                If dtFoodVariation IsNot Nothing Then
                    dtFoodVariation.dPrice = g_GetFieldDecimal(txtdPrice.Value)
                End If

                dtFood.Descr = g_GetFieldText(txtDescr.Text, "")
                dtFood.sNo = g_GetFieldText(txtsNo.Text, "")
                dtFood.bActive = chkbActive.Checked
                ' The combo index picks from m_TaxTableArray, so the blank item stores a null
                ' TaxTableID. Example: items {" ", A, B} with IDs {Nothing, 4, 9}; choosing B
                ' (index 2) stores 9.
                dtFood.TaxTableID = m_TaxTableArray(cmbTaxTableID.SelectedIndex)
                ' The VAT value is always set to 0 here; the tax now comes from the tax table.
                dtFood.dVAT = 0
                dtFood.IsForWeb = chkIsForWeb.Checked
                dtFood.IsAvailable = chkIsAvailable.Checked
                ' The combo text is converted to the slot number implicitly, so a non-numeric
                ' entry throws and goes to the error message.
                dtFood.iFrontPageNo = cmbiFrontPageNo.Text
                ' IsDirty is set on every change to the food or its parts in this form.
                dtFood.IsDirty = True

                dc.SubmitChanges()
                ' m_Data is read again, so a later Cancel restores the saved values.
                InitTableFood()

                _Descr = txtDescr.Text

            End If
            '-------------------------------------------------------------------------------------------------

        Catch ex As Exception
            g_ErrorMessage("saving bundle", ex.Message, "Attention", False)
        End Try

        ' Runs after the Try as well, so edit mode ends whether the save succeeded or not.
        EnableControlsForEditMode(False)

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' This restores the values held in m_Data, which InitTableFood filled at load and after each
        ' save. The database is not queried again here.
        InitControls()
        ' Turns off edit mode after the restore; InitControls sets m_bInitControls itself, so the
        ' restore does not trigger edit mode again.
        EnableControlsForEditMode(False)

    End Sub

    ''' <summary>
    ''' Creates an empty range for the food and lets frmBundleDetail fill it, then reloads the list.
    ''' </summary>
    Private Sub btnAddMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMaterial.Click

        Try

            Dim dc As New BrabeLioDataContext(g_strConnectionString)

            '-------------------------------------------------------------------------------------------------
            ' Set the food dirty flag true
            '-------------------------------------------------------------------------------------------------
            Dim dtFood = (From t In dc.tFoods Where t.ID = _FoodID).FirstOrDefault

            If dtFood IsNot Nothing Then

                dtFood.IsDirty = True

                ' The range row is submitted before the detail dialog opens, so dtFoodBundle.ID holds
                ' the generated key that frmBundleDetail is given.
                Dim dtFoodBundle As New tFoodBundle

                dtFoodBundle.FoodID = _FoodID

                ' The value 1 is written as iType for every range made here.
                dtFoodBundle.iType = 1  ' bundle

                dc.tFoodBundles.InsertOnSubmit(dtFoodBundle)

                dc.SubmitChanges()

                ' If the dialog adds no detail, the range row still exists and shows in the list
                ' with empty columns because of the LEFT JOINs.
                Dim fs As New frmBundleDetail(dtFoodBundle.ID, _FoodID)

                fs.ShowDialog()

                ' Reloads from the database so the grid shows what the dialog saved.
                InitTableFoodBundleList()

            End If
            '-------------------------------------------------------------------------------------------------

        Catch ex As Exception
            g_ErrorMessage("adding materials", ex.Message, "Attention", False)
        End Try

    End Sub

    ''' <summary>
    ''' Soft-deletes the selected range: the range and its live details get IsDeleted set, in a
    ''' single SubmitChanges together with the food's IsDirty flag.
    ''' </summary>
    Private Sub btnDeleteMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteMaterial.Click

        Try

            If grdFood.SelectedRows.Count > 0 Then

                Dim dr As DataGridViewRow = grdFood.SelectedRows(0)

                If dr IsNot Nothing Then

                    If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Are you sure you want to delete the selected range?"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                        ' The hidden ID column of the grid holds tFoodBundle.ID.
                        Dim decID As Decimal = dr.Cells("ID").Value

                        Dim dc As New BrabeLioDataContext(g_strConnectionString)

                        Dim dtFood = (From t In dc.tFoods Where t.ID = _FoodID).FirstOrDefault

                        If dtFood IsNot Nothing Then

                            Dim dtFoodBundle = (From t In dc.tFoodBundles Where t.ID = decID).FirstOrDefault
                            If dtFoodBundle IsNot Nothing Then


                                ' Only details not yet deleted are loaded and flagged; the loop
                                ' runs the query as it enumerates it.
                                Dim dtBundleDetails = (From t In dc.tFoodBundleDetails Where t.FoodBundleID = dtFoodBundle.ID And t.IsDeleted = False)

                                If dtBundleDetails IsNot Nothing Then

                                    For Each drItem In dtBundleDetails
                                        drItem.IsDeleted = True
                                    Next

                                End If

                                ' With IsDeleted set, the row no longer matches the range list
                                ' query, so it drops out of the grid on reload.
                                dtFoodBundle.IsDeleted = True

                                dtFood.IsDirty = True

                                dc.SubmitChanges()


                                InitTableFoodBundleList()

                            End If
                        End If

                    End If

                End If

            End If

        Catch ex As Exception
            g_ErrorMessage("deleting bundle parts", ex.Message, "Attention", False)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the selected range in frmBundleDetail; the list is reloaded afterwards whatever the
    ''' dialog did.
    ''' </summary>
    Private Sub grdFood_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdFood.DoubleClick

        Try

            If grdFood.SelectedRows.Count > 0 Then

                Dim dr As DataGridViewRow = grdFood.SelectedRows(0)

                If dr IsNot Nothing Then

                    Dim fs As New frmBundleDetail(CDec(dr.Cells("ID").Value), _FoodID)

                    fs.ShowDialog()

                    InitTableFoodBundleList()

                End If

            End If

        Catch ex As Exception
            g_ErrorMessage("editing bundle", ex.Message, "Attention", False)
        End Try

    End Sub

    Private Sub grdFood_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdFood.RowsAdded

        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdFood.Rows(i).Height = 40
        Next

    End Sub

    ''' <summary>
    ''' Asks frmFoodPicture for an image file, stores it as the food's picture and shows it.
    ''' </summary>
    Private Sub btnPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPicture.Click

        Try

            Dim fp As New frmFoodPicture

            fp.ShowDialog()

            If fp._OK = True Then
                If fp.pbBox.Image IsNot Nothing Then

                    Dim sFullPath = fp._ReturnFullPathName

                    ' The dialog's image and the dialog are released before SaveFileInDB reads the
                    ' file and then deletes it.
                    fp.pbBox.Image.Dispose()
                    fp.Dispose()
                    GC.Collect()

                    ' SaveFileInDB replaces the stored picture row, so InitTableFoodPicture then
                    ' shows the new one.
                    SaveFileInDB(sFullPath, _FoodID)

                    InitTableFoodPicture()

                End If
            End If
            fp.Dispose()

        Catch ex As Exception
            g_ErrorMessage("saving image", ex.Message, "Attention", False)
        End Try

    End Sub

    Private Sub btnDeleteFoodPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteFoodPicture.Click


        ' The picture row is removed for good (DeleteOnSubmit), not flagged.
        If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Are you sure you want to delete the image?"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

            Try

                Dim dc As New BrabeLioDataContext(g_strConnectionString)

                ' Only the first picture row of the food is removed; InitTableFoodPicture clears
                ' the box when none is left.
                Dim dtFoodPicture = (From t In dc.tFoodPictures Where t.FoodID = _FoodID).FirstOrDefault

                Dim dtFood = (From t In dc.tFoods Where t.ID = _FoodID).FirstOrDefault

                If dtFoodPicture IsNot Nothing Then

                    dc.tFoodPictures.DeleteOnSubmit(dtFoodPicture)

                    If dtFood IsNot Nothing Then
                        dtFood.IsDirty = True
                    End If

                    dc.SubmitChanges()

                    InitTableFoodPicture()


                End If

            Catch ex As Exception
                g_ErrorMessage("deleting image", ex.Message, "Attention", False)
            End Try

        End If


    End Sub

    ''' <summary>
    ''' Opens the translation dialog for this food; any exception is dropped without a message.
    ''' </summary>
    Private Sub btnTranslate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTranslate.Click

        Try

            Dim dlg As New frmFoodWebLang(_FoodID)
            ' The current text is passed, so an unsaved edit of the description is offered as the
            ' default.
            dlg._DefaultDescr = txtDescr.Text
            dlg.ShowDialog()

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' An ID of 0 tells frmFoodDiscount to create a new discount for this food; the list is
    ''' reloaded only when the dialog reports OK.
    ''' </summary>
    Private Sub btnAddDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDiscount.Click

        Try

            Dim dlg As New frmFoodDiscount

            dlg._FoodDiscountID = 0
            dlg._FoodID = _FoodID

            dlg.ShowDialog()

            If dlg._OK = True Then
                InitTableDiscount()
            End If

        Catch ex As Exception
            g_ErrorMessage("adding discount", ex.Message, "Attention", False)
        End Try


    End Sub

    Private Sub btnEditDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDiscount.Click

        If grdDiscount.SelectedRows.Count > 0 Then

            Dim dr As DataGridViewRow = grdDiscount.SelectedRows(0)

            If dr IsNot Nothing Then

                Dim dlg As New frmFoodDiscount

                ' The grid's hidden ID column gives the discount to edit.
                dlg._FoodDiscountID = dr.Cells("ID").Value
                dlg._FoodID = _FoodID

                dlg.ShowDialog()

                If dlg._OK = True Then
                    InitTableDiscount()
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Unlike ranges, discounts are removed for good with DeleteOnSubmit.
    ''' </summary>
    Private Sub btnDeleteDiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteDiscount.Click

        If grdDiscount.SelectedRows.Count > 0 Then

            Dim dr As DataGridViewRow = grdDiscount.SelectedRows(0)

            If dr IsNot Nothing Then

                If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 10, "Are you sure you want to delete the discount?"), "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                    Try

                        Dim decID As Decimal = dr.Cells("ID").Value
                        Dim dc As New BrabeLioDataContext(g_strConnectionString)

                        Dim dtFood = (From t In dc.tFoods Where t.ID = _FoodID).FirstOrDefault
                        ' Without the food row nothing is deleted and no message is shown.
                        If dtFood Is Nothing Then
                            Exit Sub
                        End If

                        Dim dtFoodDiscount = (From t In dc.tFoodDiscounts Where t.ID = decID).FirstOrDefault

                        If dtFoodDiscount IsNot Nothing Then

                            dtFood.IsDirty = True

                            dc.tFoodDiscounts.DeleteOnSubmit(dtFoodDiscount)
                            dc.SubmitChanges()

                            InitTableDiscount()

                        End If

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

#Region "Data"

    ''' <summary>
    ''' Fills the tax combo and m_TaxTableArray side by side from the tax tables not flagged as
    ''' deleted, after a blank first entry for "no tax table".
    ''' </summary>
    Private Sub FillCombo()

        Try
            Dim dc As New BrabeLioDataContext(g_strConnectionString)

            Dim query As IQueryable(Of tTaxTable) = From t In dc.tTaxTables Where t.IsDeleted = False

            ' Item 0 is the blank choice; its Nothing partner lets Save store a null TaxTableID.
            cmbTaxTableID.Items.Add(" ")
            Me.m_TaxTableArray.Add(Nothing)

            If query IsNot Nothing Then

                Dim dr As tTaxTable

                For Each dr In query

                    Me.cmbTaxTableID.Items.Add(g_GetFieldText(dr.Descr, ""))
                    Me.m_TaxTableArray.Add(g_GetFieldDecimal(dr.ID))

                Next

            End If

        Catch ex As Exception
            g_ErrorMessage("loading lists", ex.Message, "Attention", False)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the food row into a new m_Data and pushes it into the controls; it runs at load and
    ''' after each save.
    ''' </summary>
    Private Sub InitTableFood()

        Dim strSql As String = ""

        If m_Data IsNot Nothing Then
            m_Data.Dispose()
        End If

        m_Data = New clsData

        ' The LEFT JOIN keeps the food when it has no live variation; then dPrice is null. With
        ' several live variations there are several rows, and InitControls reads only Rows(0).
        strSql = " SELECT tFood.ID, tFood.Descr, tFood.sNo, tFood.bActive, tFood.dVAT, tFoodVariation.dPrice, " _
        & "        tFood.iFrontPageNo, tFood.IsForWeb, tFood.IsAvailable, tFood.TaxTableID     " _
        & "        FROM tFood  " _
        & " left join tFoodVariation  on tFoodVariation.FoodID = tFood.ID AND tFoodVariation.IsDeleted = 0 " _
        & " WHERE tFood.ID=" & _FoodID

        ' The SQL must return the food, since InitControls reads Rows(0) of this table.
        m_Data._AddTable(strSql, "tFood", "ID")

        ' call function to set controls
        InitControls()

    End Sub

    ''' <summary>
    ''' Rebuilds the range grid: one row per live range of this food, showing the group, food and
    ''' variation of its first live detail.
    ''' </summary>
    Private Sub InitTableFoodBundleList()

        Dim strSql As String = ""

        ' The grid is unbound before its data set is disposed and replaced.
        grdFood.DataSource = Nothing

        If m_DataMaterial IsNot Nothing Then
            m_DataMaterial.Dispose()
        End If

        m_DataMaterial = New clsData

        ' The inner SELECT keeps, for each range, only the live detail with the lowest ID.
        ' Example: range 5 with live details 12 and 14 joins to detail 12 only, so range 5 appears
        ' once.
        strSql = "     SELECT tFoodBundle.ID, tFoodGroup.Descr FoodGroupDescr,           " _
                 & "tFood.Descr FoodDescr, tVariation.Descr FoodVariationDescr      " _
                 & "FROM tFoodBundle   " _
                 & "LEFT JOIN (SELECT * FROM tFoodBundleDetail              " _
                 & "WHERE tFoodBundleDetail.isdeleted = 0                " _
                 & "AND ID IN ( SELECT MIN(ID) FROM tFoodBundleDetail WHERE tFoodBundleDetail.isdeleted = 0 group by FoodBundleID  ) ) tFoodBundleDetail               " _
                 & "ON tFoodBundleDetail.FoodBundleID = tFoodBundle.ID   " _
                 & "LEFT JOIN tFoodVariation on tFoodBundleDetail.FoodVariationID = tFoodVariation.ID   " _
                 & "LEFT JOIN tVariation on tVariation.ID = tFoodVariation.VariationID   " _
                 & "LEFT JOIN tFood on tFoodVariation.FoodID  = tFood.ID   " _
                 & "LEFT JOIN tFoodGroup on tFood.FoodGroupID   = tFoodGroup.ID      " _
                 & "WHERE tFoodBundle.IsDeleted = 0 AND tFoodBundle.FoodID=" & _FoodID & "  ORDER BY tFoodBundle.ID    "

        m_DataMaterial._AddTable(strSql, "tFoodBundle", "ID")

        ' prepare the data set to set controls
        PrepareDatasetMaterials(m_DataMaterial._DataSet)

        ' The grid binds to the data set that PrepareDatasetMaterials attached to the manager,
        ' which is m_DataMaterial's.
        grdFood.DataSource = m_clsDataManagerMaterial.p_DataSet.Tables("tFoodBundle")

        m_clsDataManagerMaterial.SetGridVisuals(grdFood)


    End Sub

    ''' <summary>
    ''' Rebuilds the discount grid from every discount row of this food, with the order type's
    ''' description, sorted by that description.
    ''' </summary>
    Private Sub InitTableDiscount()

        Dim strSql As String = ""

        grdDiscount.DataSource = Nothing

        If m_DataDiscount IsNot Nothing Then
            m_DataDiscount.Dispose()
        End If

        m_DataDiscount = New clsData

        ' The LEFT JOIN keeps a discount whose order type is missing; its description is then
        ' null.
        strSql = " SELECT tFoodDiscount.ID, tFoodDiscount.dDiscount, " _
        & "         tFoodDiscount.OrderTypeID, " _
        & "         tOrderType.Descr OrderTypeDescr  " _
        & "         FROM tFoodDiscount  " _
        & "  Left Join tOrderType on tOrderType.ID = tFoodDiscount.OrderTypeID  " _
        & "   WHERE  tFoodDiscount.FoodID=" & _FoodID _
        & " ORDER BY tOrderType.Descr "

        m_DataDiscount._AddTable(strSql, "tFoodDiscount", "ID")

        ' prepare the data set to set controls
        PrepareDatasetDiscount(m_DataDiscount._DataSet)

        grdDiscount.DataSource = m_clsDataManagerDiscount.p_DataSet.Tables("tFoodDiscount")

        m_clsDataManagerDiscount.SetGridVisuals(grdDiscount)

    End Sub

    ''' <summary>
    ''' Copies m_Data's food row into the edit controls and rebuilds the front-page slot list, with
    ''' m_bInitControls held True so the change handlers stay quiet.
    ''' </summary>
    Private Sub InitControls()

        m_bInitControls = True

        Try

            cmbiFrontPageNo.Items.Clear()

            Dim dc As New BrabeLioDataContext(g_strConnectionString)

            ' Foods with slot 0 are left out, so slot 0 is always offered.
            Dim query As IQueryable(Of tFood) = From t In dc.tFoods Where t.iFrontPageNo > 0

            ' Offers each slot from 0 to 30 that no food uses. Example: if foods hold slots 3 and
            ' 7, the list is 0–2, 4–6 and 8–30. The food's own slot is taken too, so it is not in
            ' the list but is still shown as the combo text below.
            For i = 0 To 30

                Dim bSlotTaken As Boolean = False

                If query IsNot Nothing Then

                    Dim dr As tFood

                    For Each dr In query

                        ' The query is enumerated again for each of the 31 slots.
                        If dr.iFrontPageNo = i Then
                            bSlotTaken = True
                            Exit For
                        End If
                    Next

                End If

                If Not bSlotTaken Then
                    cmbiFrontPageNo.Items.Add(i.ToString)
                End If

            Next

        Catch ex As Exception
        End Try

        Dim dVAT As Decimal
        Dim strTax As String
        Dim dTaxTableID As Decimal

        ' These lines throw if m_Data has no row; the exception is not caught here.
        txtDescr.Text = g_GetFieldText(m_Data._DataSet.Tables(0).Rows(0).Item("Descr"), "")
        _Descr = txtDescr.Text
        txtsNo.Text = g_GetFieldText(m_Data._DataSet.Tables(0).Rows(0).Item("sNo"), "")
        chkbActive.Checked = g_GetFieldInteger(m_Data._DataSet.Tables(0).Rows(0).Item("bActive"))

        strTax = g_GetFieldText(m_Data._DataSet.Tables(0).Rows(0).Item("dVAT"), "")

        dTaxTableID = g_GetFieldDecimal(m_Data._DataSet.Tables(0).Rows(0).Item("TaxTableID"))


        txtdPrice.Value = g_GetFieldDecimal(m_Data._DataSet.Tables(0).Rows(0).Item("dPrice"))
        ' Sets the text rather than an index, so a slot missing from the list still shows.
        cmbiFrontPageNo.Text = g_GetFieldInteger(m_Data._DataSet.Tables(0).Rows(0).Item("iFrontPageNo")).ToString
        chkIsForWeb.Checked = g_GetFieldBoolean(m_Data._DataSet.Tables(0).Rows(0).Item("IsForWeb"))
        chkIsAvailable.Checked = g_GetFieldBoolean(m_Data._DataSet.Tables(0).Rows(0).Item("IsAvailable"))

        ' Starts at the blank item and moves to the first index whose ID equals the food's
        ' TaxTableID. Example: array {Nothing, 4, 9} and TaxTableID 9 select index 2; an ID not in
        ' the array leaves index 0.
        Try

            cmbTaxTableID.SelectedIndex = 0

            For ii = 1 To m_TaxTableArray.Count - 1
                If m_TaxTableArray(ii) = dTaxTableID Then
                    cmbTaxTableID.SelectedIndex = ii
                    Exit For
                End If
            Next

        Catch ex As Exception
        End Try

        m_bInitControls = False

    End Sub

#End Region

#Region "Materials"

    ''' <summary>
    ''' Builds the column layout for the range grid over the given data set; it returns True only
    ''' when the manager was created and all columns were added.
    ''' </summary>
    Private Function PrepareDatasetMaterials(ByVal ds As DataSet) As Boolean

        'default to failure
        Dim bReturnValue As Boolean = False

        ' The manager is created under this name, while the grid binds to the "tFoodBundle" table
        ' of the same data set.
        Const strTableName As String = "tFoodLine"

        Try

            'clean up any previous grid manager
            If m_clsDataManagerMaterial IsNot Nothing Then
                m_clsDataManagerMaterial.Dispose()
            End If

            'create manager for this grid and set columns
            m_clsDataManagerMaterial = clsManageData.GetNewManager(strTableName)

            If Not (m_clsDataManagerMaterial Is Nothing) Then

                'attach the new dataset
                m_clsDataManagerMaterial.p_DataSet = ds

                'add key column
                m_clsDataManagerMaterial.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                'add visible columns

                m_clsDataManagerMaterial.AddColumn("FoodGroupDescr", enumDataType.StringType, "Food Group", True, 200, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerMaterial.AddColumn("FoodDescr", enumDataType.StringType, "Food", True, 250, "", 1, DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManagerMaterial.AddColumn("FoodVariationDescr", enumDataType.StringType, "Variation", True, 150, "", 2, DataGridViewContentAlignment.MiddleLeft)

                'report success
                bReturnValue = True

            End If

        Catch ex As Exception
            ' report errors
            MsgBox(ex.Message + vbNewLine + "init fail.", MsgBoxStyle.Critical, "")
        End Try

        ' On an exception the message box is shown and False is returned; the manager may then be
        ' only partly set up.
        PrepareDatasetMaterials = bReturnValue

    End Function

#End Region

#Region "Sub Procedure - Utility"

    ''' <summary>
    ''' Loads the food's stored picture into the picture box through a temporary file, or clears the
    ''' box and resets m_FoodPictureID to 0 when there is none or loading fails.
    ''' </summary>
    Private Sub InitTableFoodPicture()

        Try
            Dim dc As New BrabeLioDataContext(g_strConnectionString)

            Dim fp = (From t In dc.tFoodPictures Where t.FoodID = _FoodID).FirstOrDefault

            If fp IsNot Nothing Then

                m_FoodPictureID = fp.ID

                ' The time stamp in the file name gives each load its own temporary file; ShowPic
                ' deletes the previous one.
                ShowPic(Application.StartupPath & "\img\" & Now.ToString("yy_MM_dd_HH_mm_sss") & fp.sName, fp.sData.ToArray)

            Else
                If pbFoodPicture.Image IsNot Nothing Then
                    pbFoodPicture.Image.Dispose()
                    pbFoodPicture.Image = Nothing
                End If
                m_FoodPictureID = 0
            End If


        Catch ex As Exception
            If pbFoodPicture.Image IsNot Nothing Then
                pbFoodPicture.Image.Dispose()
                pbFoodPicture.Image = Nothing
            End If
            m_FoodPictureID = 0
            g_ErrorMessage("loading image", ex.Message, "Attention", False)
        End Try
    End Sub

#End Region

#Region "Sub Procedure - Utility"

    ''' <summary>
    ''' Same pattern as PrepareDatasetMaterials for the discount grid; the visible captions come
    ''' from the language table for this form ID.
    ''' </summary>
    Private Function PrepareDatasetDiscount(ByVal ds As DataSet) As Boolean

        'default to failure
        Dim bReturnValue As Boolean = False

        Const strTableName As String = "tFoodDiscount"

        Try

            'clean up any previous grid manager
            If m_clsDataManagerDiscount IsNot Nothing Then
                m_clsDataManagerDiscount.Dispose()
            End If

            'create manager for this grid and set columns
            m_clsDataManagerDiscount = clsManageData.GetNewManager(strTableName)

            If Not (m_clsDataManagerDiscount Is Nothing) Then

                'attach the new dataset
                m_clsDataManagerDiscount.p_DataSet = ds

                'add the columns 
                'add key column
                m_clsDataManagerDiscount.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                'add visible columns

                m_clsDataManagerDiscount.AddColumn("dDiscount", enumDataType.DecimalType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "Discount"), True, 120, "", 1, DataGridViewContentAlignment.MiddleLeft)

                'add hidden columns
                m_clsDataManagerDiscount.AddColumn("OrderTypeID", enumDataType.DecimalType, "OrderTypeID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                ' The description is given display index 0 and the discount 1, so the description
                ' column shows first.
                m_clsDataManagerDiscount.AddColumn("OrderTypeDescr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 7, "Description"), True, 300, "", 0, DataGridViewContentAlignment.MiddleLeft)

                'report success
                bReturnValue = True

            End If

        Catch ex As Exception
            ' report errors
            MsgBox(ex.Message + vbNewLine + "init fail.", MsgBoxStyle.Critical, "")
        End Try

        PrepareDatasetDiscount = bReturnValue

    End Function

#End Region

#Region "Controls"

    ''' <summary>
    ''' Save and Cancel are enabled only in edit mode, and Close only outside it, so the user must
    ''' save or cancel before closing with the button.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)

        ' The flag is raised here too, so that any change event raised while these controls are
        ' switched does not call back into this method.
        m_bInitControls = True

        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit

        btnClose.Enabled = Not bGoToEdit

        If bGoToEdit Then
        Else
        End If

        m_bInitControls = False

    End Sub

#End Region

#Region "Picture"

    ''' <summary>
    ''' Replaces the food's picture with the bytes of the file: the old row is deleted, the new row
    ''' inserted and the food flagged dirty, all in one SubmitChanges, and the file is deleted only
    ''' after that succeeds.
    ''' </summary>
    Private Function SaveFileInDB(ByVal sFileName As String, ByVal decFoodID As Decimal) As Boolean

        Try

            '-------------------------------------------------------------------------------------------------
            ' Save image
            '-------------------------------------------------------------------------------------------------

            Dim dc As New BrabeLioDataContext(g_strConnectionString)

            ' Only the first existing row is removed, so one row per food stays as long as there
            ' was at most one before.
            Dim fp = (From t In dc.tFoodPictures Where t.FoodID = _FoodID).FirstOrDefault

            If fp IsNot Nothing Then
                dc.tFoodPictures.DeleteOnSubmit(fp)
            End If

            Dim pict As New tFoodPicture

            pict.FoodID = decFoodID
            ' Only the file name, without folder, is stored; InitTableFoodPicture appends it to
            ' the temporary file name.
            pict.sName = IO.Path.GetFileName(sFileName)

            ' The reader is closed also when the submit throws, and the buffer holds the file's bytes
            ' with no extra zero byte at the end.
            Using objFile As New IO.StreamReader(sFileName)

                ' The buffer is sized to the file length; a file longer than Integer range makes
                ' CInt throw, which ends in the error message and a False result.
                Dim bBuffer() As Byte = New Byte(CInt(objFile.BaseStream.Length) - 1) {}

                objFile.BaseStream.Seek(0, IO.SeekOrigin.Begin)
                Dim iBytesRead As Integer = objFile.BaseStream.Read(bBuffer, 0, objFile.BaseStream.Length)

                pict.sData = bBuffer

                dc.tFoodPictures.InsertOnSubmit(pict)

                Dim dtFood = (From t In dc.tFoods Where t.ID = _FoodID).FirstOrDefault

                If dtFood IsNot Nothing Then
                    dtFood.IsDirty = True
                End If

                ' On failure the exception skips the file deletion below, so the file is kept and
                ' False is returned.
                dc.SubmitChanges()

                objFile.Close()
                objFile.Dispose()
            End Using

            ' The collection runs before the delete so that released file handles are gone when
            ' the file is removed.
            GC.Collect()
            IO.File.Delete(sFileName)

            Return True

        Catch ex As Exception
            g_ErrorMessage("saving image", ex.Message, "Attention", False)
        End Try

        Return False

    End Function
    ''' <summary>
    ''' Writes the bytes to sFileName, shows them in the picture box and remembers the file, after
    ''' dropping the previous image and temporary file.
    ''' </summary>
    Private Sub ShowPic(ByVal sFileName As String, ByVal sData() As Byte)

        Try

            If pbFoodPicture.Image IsNot Nothing Then
                pbFoodPicture.Image.Dispose()
                pbFoodPicture.Image = Nothing
            End If

            ' The previous temporary file is deleted first, so at most one such file per form is
            ' left at a time.
            If m_FoodPictureFileName.Length > 0 Then

                Dim FI As New System.IO.FileInfo(m_FoodPictureFileName)

                If FI.Exists Then

                    FI.Delete()

                End If

            End If

            ' Any file already at the new path is removed before the StreamWriter creates it.
            Dim FINew As New System.IO.FileInfo(sFileName)

            If FINew.Exists Then

                FINew.Delete()

            End If

            FINew = Nothing

            ' write the image file

            Dim objFile As New System.IO.StreamWriter(sFileName)
            Dim bBuffer() As Byte = sData

            ' The bytes go straight to the base stream, so no text encoding is applied to the
            ' image data.
            objFile.BaseStream.Write(bBuffer, 0, bBuffer.Length)

            objFile.Close()

            ' extract the web image

            Dim ms As New System.IO.MemoryStream(sData)

            ' Shown from the bytes: a path with backslashes cannot be opened by Mono's GDI+.
            pbFoodPicture.Image = Image.FromStream(ms)

            ' The MemoryStream behind the image is not closed, since an image made by
            ' Image.FromStream needs its stream while it lives; the file name is kept for the next
            ' call and the Disposed handler.
            m_FoodPictureFileName = sFileName

        Catch ex As Exception
            Dim i As Integer = 0
        End Try

    End Sub

#End Region

End Class
