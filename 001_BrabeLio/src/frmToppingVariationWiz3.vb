' Lets the user give a price to each topping material that has no price yet for one chosen
' variation, and hands those prices back to the caller. The caller sets _FoodGroupItem,
' _VariationItem and _sFoodID_List before showing the form. Load builds the material grid first,
' because the material ID list it produces later limits the variation query. Picking a food loads
' its variations, and picking a variation loads the prices already stored for it. Those prices can
' be copied into the main grid, or a typed value can be set on the selected rows. Next copies
' every row into _MaterialPriceList, and _bRes tells the caller which button closed the form.
Option Compare Text

Imports System.Data.SqlClient


''' <summary>
''' The form takes its inputs from public fields set before it is shown and gives its results
''' through _bRes and _MaterialPriceList, which the caller reads after the form closes.
''' </summary>
Public Class frmToppingVariationWiz3
    ''' <summary>
    ''' Assigned by Next, Prev or Cancel just before closing; closing the window any other way does
    ''' not assign it here.
    ''' </summary>
    Public _bRes As enumWizardResult
    ''' <summary>
    ''' Limits foods and toppings to one food group, and every query and the food combo read it, so
    ''' it must be set before Load.
    ''' </summary>
    Public _FoodGroupItem As cls_Item_ID_Descr
    ''' <summary>
    ''' The variation being priced; InitTable lists only materials whose toppings have no
    ''' tToppingVariation row for this variation.
    ''' </summary>
    Public _VariationItem As cls_Item_ID_Descr

    Public _sFoodID_List As String = ""
    ''' <summary>
    ''' Built by InitTable from the material grid, so that rows with IDs 5 and 9 give "5,9".
    ''' InitComboboxVariation uses it so that only foods using these materials offer variations.
    ''' </summary>
    Public _sMaterialID_List As String = ""
    ''' <summary>
    ''' Filled by Next with one entry per grdMaterial row, holding the ID, the description and the
    ''' entered price.
    ''' </summary>
    Public _MaterialPriceList As List(Of cls_Item_ID_Descr) = New List(Of cls_Item_ID_Descr)

    ''' <summary>
    ''' Runs parallel to the items of cmbSelectedFood: entry i holds the ID of combo item i. Both
    ''' are filled in one loop, and the combo's SelectedIndex is used to look up the ID.
    ''' </summary>
    Private m_FoodList As List(Of cls_Item_ID_Descr) = New List(Of cls_Item_ID_Descr)
    ''' <summary>
    ''' Paired with cmbSelectedVariation in the same way. A row with a non-positive ID is left out
    ''' of both, so their indexes stay aligned.
    ''' </summary>
    Private m_VariationList As List(Of cls_Item_ID_Descr) = New List(Of cls_Item_ID_Descr)

    ''' <summary>
    ''' Holds the data behind grdMaterial; InitTable disposes it and replaces it on each call.
    ''' </summary>
    Public _Data As clsData = New clsData()
    ''' <summary>
    ''' Column setup for grdMaterial, recreated by PrepareDataset.
    ''' </summary>
    Private m_clsDataManager As clsManageData = Nothing

    ''' <summary>
    ''' Holds the data behind grdMaterialOther; InitTableOther disposes it and replaces it on each
    ''' call.
    ''' </summary>
    Public m_DataOtherVariation As clsData = New clsData()
    ''' <summary>
    ''' Column setup for grdMaterialOther, recreated by PrepareDatasetOther.
    ''' </summary>
    Private m_clsDataManagerOtherVariation As clsManageData = Nothing

    Private m_bInitControls As Boolean = False

    Private m_LanguageFormID As Decimal = 0

    ''' <summary>
    ''' Is True once txtdPrice has been clicked since it last lost focus. Only that first click
    ''' selects the whole text, so later clicks can place the caret.
    ''' </summary>
    Private m_GotFocus As Boolean = False


    Private Sub frmToppingVariationWiz3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must be set before InitTable, because the column captions are looked up with this ID.
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType().FullName)
        g_cLanguage._ProcessForm(Me)

        ' Must run before a food can be picked, because InitComboboxVariation reads the
        ' _sMaterialID_List that InitTable builds.
        InitTable()
        ' No food is selected here, so the variation combo and the second grid stay empty until
        ' the user picks one.
        InitComboBoxes()
    End Sub

    Private Sub cmbSelectedFood_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelectedFood.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is selected, and InitComboboxVariation would then index
        ' m_FoodList with -1.
        If cmbSelectedFood.SelectedIndex < 0 Then Return

        ' Reloading clears the variation selection without rebinding grdMaterialOther, so that
        ' grid keeps its earlier rows until a new variation is picked.
        InitComboboxVariation()

    End Sub

    Private Sub cmbSelectedVariation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelectedVariation.SelectedIndexChanged
        ' InitComboboxVariation sets this combo to -1 while reloading, which raises this event.
        ' The guard stops InitTableOther from indexing m_VariationList with -1.
        If cmbSelectedVariation.SelectedIndex < 0 Then Return

        InitTableOther()

    End Sub

    Private Sub txtdPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdPrice.Click
        If Not m_GotFocus Then
            m_GotFocus = True
            ' Selecting the whole text lets a typed price replace the old value in one go.
            txtdPrice.Select(0, txtdPrice.Text.Length)
        End If
    End Sub

    Private Sub txtdPrice_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdPrice.LostFocus
        ' Clearing the flag makes the next click after coming back select the whole text again.
        m_GotFocus = False
    End Sub

    Private Sub btnSetValue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetValue.Click
        ' Only the selected rows change, and if no row is selected nothing happens.
        For Each itm As DataGridViewRow In grdMaterial.SelectedRows
            itm.Cells("decPrice").Value = txtdPrice.Value
        Next

        ' Redraws the grid so the changed prices show at once.
        grdMaterial.Refresh()
    End Sub

    Private Sub btnPassThePrices_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPassThePrices.Click
        ' When checked, every row of the second grid is copied; otherwise only its selected rows
        ' are.
        If chkAllPrices.Checked Then

            For Each itmOther As DataGridViewRow In grdMaterialOther.Rows
                ' The source price is read from "dPrice", the tToppingVariation price column
                ' returned by InitTableOther's query.
                Dim iMatID As Decimal = itmOther.Cells("ID").Value

                For Each itm As DataGridViewRow In grdMaterial.Rows
                    ' Rows are matched by material ID. For example, an other-grid row with ID 7
                    ' and dPrice 2.50 sets the grdMaterial row with ID 7 to 2.50. Unmatched rows
                    ' on either side are left as they are.
                    If itm.Cells("ID").Value = iMatID Then
                        itm.Cells("decPrice").Value = itmOther.Cells("dPrice").Value
                        ' InitTable groups by material, so each ID has at most one row and the
                        ' rest of the scan can be skipped.
                        Exit For
                    End If
                Next
            Next

        Else

            ' Same copy as above, limited to the rows the user selected in the second grid.
            For Each itmOther As DataGridViewRow In grdMaterialOther.SelectedRows
                Dim iMatID As Decimal = itmOther.Cells("ID").Value

                For Each itm As DataGridViewRow In grdMaterial.Rows
                    If itm.Cells("ID").Value = iMatID Then
                        itm.Cells("decPrice").Value = itmOther.Cells("dPrice").Value
                        Exit For
                    End If
                Next
            Next

        End If

        grdMaterial.Refresh()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me._bRes = enumWizardResult.ResNext

        ' Every row is taken, including rows whose price was never changed from 0.0, so those
        ' materials come back priced at zero.
        For Each itm As DataGridViewRow In grdMaterial.Rows
            _MaterialPriceList.Add(New cls_Item_ID_Descr(itm.Cells("ID").Value, itm.Cells("Descr").Value, itm.Cells("decPrice").Value))
        Next

        Me.Close()
    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ' Prev and Cancel do not touch _MaterialPriceList; only Next fills it.
        Me._bRes = enumWizardResult.ResPrev
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me._bRes = enumWizardResult.Cancel
        Me.Close()
    End Sub

    Private Sub InitComboBoxes()
        Try
            Dim dbContext As BrabeLioDataContext = New BrabeLioDataContext(g_strConnectionString)
            ' Selects the non-deleted foods of the chosen group. The LINQ query is deferred and
            ' runs when the loop below enumerates it.
            Dim tblFood = From t In dbContext.tFoods Where t.IsDeleted = 0 And t.FoodGroupID = _FoodGroupItem._ID

            cmbSelectedFood.Items.Clear()
            If tblFood IsNot Nothing Then
                For Each itm As tFood In tblFood
                    cmbSelectedFood.Items.Add(itm.Descr)
                    ' Only the ID of these entries is used later; the price is just filled with
                    ' 0.0.
                    m_FoodList.Add(New cls_Item_ID_Descr(itm.ID, itm.Descr, 0.0))
                Next
            End If

        Catch eError As Exception
            ' Any failure, including a failed connection, is reported in a message box, and the
            ' combo keeps whatever items were added before the error.
            MsgBox(eError.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try


    End Sub

    Private Sub InitTable()
        Dim sSQL As String = ""

        ' Unbinds the grid before the table behind it is disposed below.
        grdMaterial.DataSource = Nothing

        If _Data IsNot Nothing Then
            _Data.Dispose()
        End If

        _Data = New clsData()
        ' Derived table q1 holds the active tFoodVariation rows of foods with more than one active
        ' variation, so each topping row repeats once per such variation. The left join with
        ' "tToppingVariation.ID is null" keeps only topping and variation pairs with no stored
        ' price, and q1.VariationID narrows these to _VariationItem. Grouping gives one row per
        ' material, even when several listed foods share it, and each row starts at 0.0. Foods
        ' with a single variation give no rows.
        sSQL = "  SELECT tMaterial.ID, tMaterial.Descr , 0.0 decPrice " _
                                    & "     FROM tTopping                                         " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "    LEFT JOIN tFood ON tFood.ID = tTopping.FoodID     " _
                                    & "    LEFT JOIN tFoodGroup ON tFood.FoodGroupID = tFoodGroup.ID     " _
                                    & "    LEFT JOIN tMaterial  ON tMaterial.ID = tTopping.MaterialID     " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & " right join (                                              " _
                                    & "                select tFoodVariation.*, tVariation.Descr descr1                                          " _
                                    & "                    from tFoodVariation          " _
                                    & "   left join tVariation on tVariation.ID = tFoodVariation.VariationID" _
                                    & "                where tFoodVariation.IsDeleted  = 0 AND                                                   " _
                                    & "                    FoodID in ( SELECT FoodID FROM tFoodVariation         " _
                                    & "                        WHERE tFoodVariation.IsDeleted = 0  GROUP BY FoodID HAVING COUNT(*)>1)                                 " _
                                    & "           ) q1 on q1.FoodID = tTopping.FoodID                                         " _
                                    & "                                                           " _
                                    & " left join tToppingVariation on tToppingVariation.ToppingID = tTopping.ID and tToppingVariation.VariationID = q1.VariationID    " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "            where tTopping.FoodID in (  " & If(_sFoodID_List.Length > 0, _sFoodID_List, "NULL") & ")             " _
                                    & "                    and tTopping.IsDeleted = 0                          " _
                                    & "                    and tToppingVariation.ID is null    " _
                                    & "                    AND q1.VariationID = " & _VariationItem._ID.ToString() & "  " _
                                    & " AND tFoodGroup.id = " & _FoodGroupItem._ID.ToString() & "  " _
                                    & "            GROUP BY tMaterial.ID, tMaterial.Descr                               " _
                                    & "                                                           " _
                                    & "                    ORDER BY tMaterial.Descr                               " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "            "

        ' _sFoodID_List is placed inside IN ( ) exactly as given, so it must be a comma-separated
        ' list of numeric IDs. An empty list (All Foods over no food) becomes NULL, which matches
        ' none, as an empty IN ( ) is not valid SQL.
        _Data._AddTable(sSQL, "tTopping", "ID")

        ' Creates the column manager and ties it to the freshly filled data set.
        PrepareDataset(_Data._DataSet)

        ' The manager's p_DataSet is _Data's data set, attached in PrepareDataset, so the grid
        ' shows the rows just queried.
        grdMaterial.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        ' The list is rebuilt on every load so it never holds materials from an earlier query.
        _sMaterialID_List = ""

        For Each oItem In _Data._DataSet.Tables(0).Rows
            Dim iMatID As Decimal = g_GetFieldDecimal(oItem("ID"))
            ' Rows whose ID converts to zero or less are left out of the list.
            If iMatID > 0 Then _sMaterialID_List &= "," & iMatID.ToString()
        Next

        ' Removes the leading comma, so ",5,9" becomes "5,9". An empty list stays empty and later
        ' becomes NULL in the variation query.
        If _sMaterialID_List.Length > 0 Then _sMaterialID_List = _sMaterialID_List.Substring(1)

        ' Applies the declared columns (captions, widths, visibility, formats) to grdMaterial.
        m_clsDataManager.SetGridVisuals(grdMaterial)
    End Sub

    ''' <summary>
    ''' Disposes any earlier manager, gets a new one for "tTopping", attaches the data set and
    ''' declares the three grid columns. It returns True only when a manager was obtained and set up
    ''' without an exception; InitTable ignores the result.
    ''' </summary>
    Private Function PrepareDataset(ByVal ds As System.Data.DataSet) As Boolean
        Dim bRetVal As Boolean = False
        Dim sTableName As String = "tTopping"

        Try
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.Dispose()
            End If

            m_clsDataManager = clsManageData.GetNewManager(sTableName)

            If m_clsDataManager IsNot Nothing Then

                m_clsDataManager.p_DataSet = ds

                ' The ID column is hidden at zero width but kept, because btnPassThePrices and
                ' btnNext read it.
                m_clsDataManager.AddColumn("ID", enumDataType.IntegerType, "ID", False, enumControlWidthStandards.Width0, "", enumHideShow.Hide, DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManager.AddColumn("Descr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Food Description"), True, enumControlWidthStandards.Width200, "", enumHideShow.Show, DataGridViewContentAlignment.MiddleLeft)
                ' decPrice is the only editable column and shows two decimals (N2).
                m_clsDataManager.AddColumn("decPrice", enumDataType.IntegerType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Price"), True, enumControlWidthStandards.Width80, "N2", enumHideShow.ShowEditable, DataGridViewContentAlignment.MiddleLeft)

                grdMaterial.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                bRetVal = True
            End If

        Catch ex As Exception
            ' Errors are shown to the user, and the function then returns False.
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return bRetVal
    End Function

    ''' <summary>
    ''' Fills cmbSelectedVariation and m_VariationList with the variations of the food selected in
    ''' cmbSelectedFood. It uses a short-lived data object that is disposed at the end.
    ''' </summary>
    Private Sub InitComboboxVariation()
        Dim sSQL As String = ""
        Dim dataVariation As clsData = New clsData()

        ' Returns the distinct variations of the selected food, but only if that food has a
        ' topping using one of the materials in _sMaterialID_List and more than one active
        ' variation; otherwise it returns no rows. An empty material list becomes NULL and matches
        ' nothing.
        sSQL = "  SELECT DISTINCT tFoodVariation.VariationID , tVariation.Descr " _
                                                   & "     FROM tFoodVariation                                         " _
                                                   & "    LEFT JOIN tVariation on tVariation.ID = tFoodVariation.VariationID     " _
                                                   & "                                                           " _
                                                   & "                                                           " _
                                                   & " where  FoodID  in (select tTopping.FoodID from tTopping where MaterialID in(  " & If(_sMaterialID_List.Length > 0, _sMaterialID_List, "NULL") & ") )  " _
                                                   & "  and tFoodVariation.IsDeleted  = 0                                                       " _
                                                   & " AND FoodID = " & m_FoodList(cmbSelectedFood.SelectedIndex)._ID.ToString() _
                                                   & "  and  FoodID in ( SELECT FoodID FROM tFoodVariation        " _
                                                   & "                        WHERE tFoodVariation.IsDeleted = 0  GROUP BY FoodID HAVING COUNT(*)>1)       " _
                                                   & "                                                           " _
                                                   & "                                                           " _
                                                   & "                                                           " _
                                                   & "                                                           " _
                                                   & "                                                           " _
                                                   & "                                                           " _
                                                   & "                                                           " _
                                                   & "                                                           " _
                                                   & "                                                           " _
                                                   & "                                                           " _
                                                   & "                                                           " _
                                                   & "                                                           " _
                                                   & "                                                           " _
                                                   & "                                                           " _
                                                   & "                                                           " _
                                                   & "                                                           " _
                                                   & "            "

        dataVariation._AddTable(sSQL, "tFoodVariation", "ID")

        '--- init combobox

        m_VariationList.Clear()

        ' Clearing the selection first raises SelectedIndexChanged with -1, and the guard in that
        ' handler ignores it.
        cmbSelectedVariation.SelectedIndex = -1
        cmbSelectedVariation.Items.Clear()

        For Each oItem In dataVariation._DataSet.Tables(0).Rows
            Dim iVariationID As Decimal = g_GetFieldDecimal(oItem("VariationID"))
            Dim sDescr As String = g_GetFieldText(oItem("Descr"), "")

            ' A variation with an ID of zero or less is left out of both the list and the combo,
            ' so the two stay index-aligned.
            If iVariationID > 0 Then
                m_VariationList.Add(New cls_Item_ID_Descr(iVariationID, sDescr, 0.0))
                cmbSelectedVariation.Items.Add(sDescr)
            End If
        Next

        ' The rows have been copied into the combo and the list, so the data object is no longer
        ' needed.
        dataVariation.Dispose()
    End Sub

    ''' <summary>
    ''' Loads grdMaterialOther with the prices already stored for the selected food and variation.
    ''' It disposes the previous data and rebuilds the column manager on each call.
    ''' </summary>
    Private Sub InitTableOther()
        Dim sSQL As String = ""

        grdMaterialOther.DataSource = Nothing

        If m_DataOtherVariation IsNot Nothing Then
            m_DataOtherVariation.Dispose()
        End If

        m_DataOtherVariation = New clsData()
        ' The WHERE filter on tToppingVariation.VariationID turns the left join into a match, so
        ' only toppings that already have a price for that variation appear, each with its dPrice.
        ' Both combos must have a selection, because both indexes are read here.
        sSQL = "  SELECT tMaterial.ID, tMaterial.Descr , tToppingVariation.dPrice " _
                                    & "     FROM tTopping                                         " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "    LEFT JOIN tFood ON tFood.ID = tTopping.FoodID     " _
                                    & "    LEFT JOIN tFoodGroup ON tFood.FoodGroupID = tFoodGroup.ID     " _
                                    & "    LEFT JOIN tMaterial  ON tMaterial.ID = tTopping.MaterialID     " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & " left join tToppingVariation on tToppingVariation.ToppingID = tTopping.ID    " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "            where tTopping.FoodID = " & m_FoodList(cmbSelectedFood.SelectedIndex)._ID.ToString() & "  " _
                                    & "                    and tTopping.IsDeleted = 0                          " _
                                    & "                    AND tToppingVariation.VariationID = " & m_VariationList(cmbSelectedVariation.SelectedIndex)._ID.ToString() & "  " _
                                    & " AND tFoodGroup.id = " & _FoodGroupItem._ID.ToString() & "  " _
                                    & "            ORDER BY tMaterial.Descr                               " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "                                                           " _
                                    & "            "

        m_DataOtherVariation._AddTable(sSQL, "tTopping", "ID")

        PrepareDatasetOther(m_DataOtherVariation._DataSet)

        ' The manager's data set is m_DataOtherVariation's data set, attached in
        ' PrepareDatasetOther.
        grdMaterialOther.DataSource = m_clsDataManagerOtherVariation.p_DataSet.Tables(0)

        m_clsDataManagerOtherVariation.SetGridVisuals(grdMaterialOther)
    End Sub

    ''' <summary>
    ''' Works like PrepareDataset, but for grdMaterialOther: it replaces
    ''' m_clsDataManagerOtherVariation and declares the same three columns. It returns True only on
    ''' success.
    ''' </summary>
    Private Function PrepareDatasetOther(ByVal ds As System.Data.DataSet) As Boolean
        Dim bRetVal As Boolean = False
        Dim sTableName As String = "tTopping"

        Try
            If m_clsDataManagerOtherVariation IsNot Nothing Then
                m_clsDataManagerOtherVariation.Dispose()
            End If

            m_clsDataManagerOtherVariation = clsManageData.GetNewManager(sTableName)

            If m_clsDataManagerOtherVariation IsNot Nothing Then

                m_clsDataManagerOtherVariation.p_DataSet = ds

                ' The hidden ID column is what btnPassThePrices matches against grdMaterial.
                m_clsDataManagerOtherVariation.AddColumn("ID", enumDataType.IntegerType, "ID", False, enumControlWidthStandards.Width0, "", enumHideShow.Hide, DataGridViewContentAlignment.MiddleLeft)

                m_clsDataManagerOtherVariation.AddColumn("Descr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Food Description"), True, enumControlWidthStandards.Width200, "", enumHideShow.Show, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerOtherVariation.AddColumn("decPrice", enumDataType.IntegerType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Price"), True, enumControlWidthStandards.Width80, "N2", enumHideShow.ShowEditable, DataGridViewContentAlignment.MiddleLeft)

                grdMaterialOther.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                bRetVal = True
            End If

        Catch ex As Exception
            ' Errors are shown in a message box, and the function then returns False.
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return bRetVal
    End Function


End Class
