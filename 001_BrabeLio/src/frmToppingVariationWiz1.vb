''' <summary>
''' A wizard step in which the user picks a food group and then one of that group's variations. Both
''' lists come from toppings whose food has more than one live variation and which have no
''' tToppingVariation row for that variation yet. Setting rbFixToppings in Load raises
''' CheckedChanged, if it was not already checked, and that fills the group combo. Choosing a group
''' fills the variation combo, and choosing a variation locks the group combo until it is cleared.
''' m_bInitControls mutes the SelectedIndexChanged handlers while the code rebuilds or resets the
''' combos. btnNext and btnCancel report the outcome through the public fields and close the form.
''' </summary>
Public Class frmToppingVariationWiz1
    ''' <summary>
    ''' Set only by btnNext (ResNext) and btnCancel (Cancel). Closing the form any other way leaves
    ''' it unchanged.
    ''' </summary>
    Public _bRes As mainModule.enumWizardResult
    ''' <summary>
    ''' Set only when btnNext succeeds, from _Clone of the chosen m_FoodGroupsList entry.
    ''' </summary>
    Public _FoodGroupItem As cls_Item_ID_Descr
    Public _VariationItem As cls_Item_ID_Descr

    ''' <summary>
    ''' Runs parallel to cmbSelectedGroup.Items, which is filled in list order, so combo index i is
    ''' list entry i. btnNext and InitComboVariation depend on this.
    ''' </summary>
    Private m_FoodGroupsList As New List(Of cls_Item_ID_Descr)
    ''' <summary>
    ''' Runs parallel to cmbSelectedVariation.Items in the same way. It is rebuilt for each selected
    ''' group.
    ''' </summary>
    Private m_VariationsList As New List(Of cls_Item_ID_Descr)
    Private m_ExistingVariationList As New List(Of cls_Item_ID_Descr)
    ''' <summary>
    ''' True while code changes combo contents or indexes, so the SelectedIndexChanged handlers
    ''' ignore those programmatic changes.
    ''' </summary>
    Private m_bInitControls As Boolean = False
    Private m_LanguageFormID As Decimal = 0

    Private Sub frmToppingVariationWiz1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType().FullName)
        g_cLanguage._ProcessForm(Me)

        ' The variation combo stays disabled until a group is chosen.
        rbChangePrice.Enabled = False
        rbFixToppings.Checked = True
        cmbSelectedVariation.Enabled = False

    End Sub

    Private Sub rbFixToppings_CheckedChanged(sender As Object, e As EventArgs) Handles rbFixToppings.CheckedChanged
        If rbFixToppings.Checked Then
            InitFoodGroupCombo()
        End If

    End Sub
    Private Sub cmbSelectedGroup_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSelectedGroup.SelectedIndexChanged

        ' Skipped during rebuilds and resets. Otherwise a reset to index -1 would reach
        ' InitComboVariation, whose Item(-1) lookup throws.
        If m_bInitControls = False Then
            InitComboVariation()
            cmbSelectedVariation.Enabled = True
        End If

    End Sub
    Private Sub cmbSelectedVariation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSelectedVariation.SelectedIndexChanged

        If m_bInitControls = False Then
            ' Locks the group once a variation is picked, so m_VariationsList keeps matching the
            ' selected group. Only btnClearVariation unlocks it.
            cmbSelectedGroup.Enabled = False
        End If

    End Sub


    Private Sub btnClearVariation_Click(sender As Object, e As EventArgs) Handles btnClearVariation.Click
        ' Raising the flag first stops the two index resets below from reloading variations for
        ' index -1.
        m_bInitControls = True
        cmbSelectedGroup.Enabled = True
        cmbSelectedVariation.Enabled = False
        m_VariationsList.Clear()
        cmbSelectedVariation.SelectedIndex = -1
        cmbSelectedVariation.Items.Clear()
        cmbSelectedGroup.SelectedIndex = -1
        m_bInitControls = False
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        ' Both combos need a selection. If either is empty, the click does nothing and the form
        ' stays open.
        If cmbSelectedGroup.SelectedIndex >= 0 AndAlso cmbSelectedVariation.SelectedIndex >= 0 Then
            _bRes = enumWizardResult.ResNext
            ' The combo indexes are used directly as list indexes, which relies on the parallel
            ' filling in the two Init methods.
            _FoodGroupItem = m_FoodGroupsList.Item(cmbSelectedGroup.SelectedIndex)._Clone
            _VariationItem = m_VariationsList.Item(cmbSelectedVariation.SelectedIndex)._Clone
            Me.Close()
        End If


    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        _bRes = enumWizardResult.Cancel
        Me.Close()
    End Sub


    Private Sub InitFoodGroupCombo()
        Dim strSQL As String = ""
        Dim clsDat As New clsData
        Dim rowData As DataRow

        ' Returns one row per live topping and live variation of its food, for foods that have
        ' more than one non-deleted variation and where no tToppingVariation row links that
        ' topping and variation. Rows are ordered by food name, then variation name.
        strSQL = "  SELECT tTopping.ID, q1.VariationID, " & _
                 "ISNULL(tFoodGroup.Descr,'') + ' \ ' + tFood.Descr FoodDescr," & _
                 " q1.vardescr, tFoodGroup.id FoodGroupid, tFoodGroup.Descr " & _
                   "                                                           " & _
                   "         FROM tTopping                                     " & _
                   "    LEFT JOIN tFood ON tFood.ID = tTopping.FoodID          " & _
                   "    LEFT JOIN tMaterial ON tMaterial.ID = tTopping.MaterialID " & _
                   "	LEFT JOIN tFoodGroup ON tFood.FoodGroupID = tFoodGroup.ID              " & _
                   "                                                                          " & _
                   "                                                                          " & _
                   "    RIGHT JOIN (                                                          " & _
                   "                                                                          " & _
                   "select tFoodVariation.*, tVariation.Descr vardescr                       " & _
                   "                                                                          " & _
                   "from tFoodVariation                                                      " & _
                   "                                                                          " & _
                   "left join tVariation on tVariation.ID = tFoodVariation.VariationID       " & _
                   "                                                                          " & _
                   "where tFoodVariation.IsDeleted  = 0 AND                                   " & _
                   "     FoodID in ( SELECT FoodID FROM tFoodVariation WHERE tFoodVariation.IsDeleted =0  GROUP BY FoodID HAVING COUNT(*)>1)   " & _
                   "                                                                          " & _
                   "    ) q1 on q1.FoodID = tTopping.FoodID                                   " & _
                   "left join tToppingVariation on tToppingVariation.ToppingID = tTopping.ID and tToppingVariation.VariationID = q1.VariationID  " & _
                   "where tTopping.FoodID in ( SELECT FoodID FROM tFoodVariation group by FoodID having COUNT(*)>1)    " & _
                   "      AND tToppingVariation.ID is null " & _
                   "  and tTopping.IsDeleted = 0                                                                   " & _
                   "ORDER BY tFood.Descr, q1.vardescr                                                              " & _
                   "                                                                      "


        ' Runs the query. The rows are read back below from the first table of clsDat._DataSet.
        clsDat._AddTable(strSQL, "tTopping", "ID")

        ' Clears both lists because the variation list belongs to a group that may no longer be
        ' offered.
        m_FoodGroupsList.Clear()
        m_VariationsList.Clear()

        For Each rowData In clsDat._DataSet.Tables(0).Rows

            Dim FoodGroupID As Decimal = g_GetFieldDecimal(rowData("FoodGroupid"))
            Dim FoodGroupDescr As String = g_GetFieldText(rowData("Descr"), "")
            Dim VariationID As Decimal = g_GetFieldDecimal(rowData("VariationID"))
            Dim Variationdescr As String = g_GetFieldText(rowData("vardescr"), "")
            ' Only positive group IDs are kept. Many rows share a group, so each group is added
            ' once, in order of first appearance under the food-name sort. For example, foods
            ' Apple (group 5), Bread (group 2) and Cake (group 5) give the list [5, 2].
            If FoodGroupID > 0 Then
                If Not doesItemExists(m_FoodGroupsList, FoodGroupID) Then
                    m_FoodGroupsList.Add(New cls_Item_ID_Descr(FoodGroupID, FoodGroupDescr, 0))
                End If
            End If

        Next

        ' With the flag raised, clearing the group combo does not trigger InitComboVariation.
        m_bInitControls = True
        cmbSelectedGroup.SelectedIndex = -1
        cmbSelectedGroup.Items.Clear()
        For Each FoodGroupItem As cls_Item_ID_Descr In m_FoodGroupsList
            cmbSelectedGroup.Items.Add(FoodGroupItem._Descr)
        Next
        m_bInitControls = False
    End Sub

    ''' <summary>
    ''' Precondition: cmbSelectedGroup has a selection. With SelectedIndex -1, the Item lookup below
    ''' throws.
    ''' </summary>
    Private Sub InitComboVariation()
        Dim strSQL As String = ""
        Dim clsDat As New clsData
        Dim rowData As DataRow
        Dim id As Decimal = m_FoodGroupsList.Item(cmbSelectedGroup.SelectedIndex)._ID

        ' Same query as in InitFoodGroupCombo, further limited to the chosen food group's ID.
        strSQL = "  SELECT tTopping.ID, q1.VariationID, " & _
                 "ISNULL(tFoodGroup.Descr,'') + ' \ ' + tFood.Descr FoodDescr," & _
                 " q1.vardescr, tFoodGroup.id FoodGroupid, tFoodGroup.Descr " & _
                   "                                                           " & _
                   "         FROM tTopping                                     " & _
                   "    LEFT JOIN tFood ON tFood.ID = tTopping.FoodID          " & _
                   "    LEFT JOIN tMaterial ON tMaterial.ID = tTopping.MaterialID " & _
                   "	LEFT JOIN tFoodGroup ON tFood.FoodGroupID = tFoodGroup.ID              " & _
                   "                                                                          " & _
                   "                                                                          " & _
                   "    RIGHT JOIN (                                                          " & _
                   "                                                                          " & _
                   "select tFoodVariation.*, tVariation.Descr vardescr                       " & _
                   "                                                                          " & _
                   "from tFoodVariation                                                      " & _
                   "                                                                          " & _
                   "left join tVariation on tVariation.ID = tFoodVariation.VariationID       " & _
                   "                                                                          " & _
                   "where tFoodVariation.IsDeleted  = 0 AND                                   " & _
                   "     FoodID in ( SELECT FoodID FROM tFoodVariation WHERE tFoodVariation.IsDeleted =0  GROUP BY FoodID HAVING COUNT(*)>1)   " & _
                   "                                                                          " & _
                   "    ) q1 on q1.FoodID = tTopping.FoodID                                   " & _
                   "left join tToppingVariation on tToppingVariation.ToppingID = tTopping.ID and tToppingVariation.VariationID = q1.VariationID  " & _
                   "where tTopping.FoodID in ( SELECT FoodID FROM tFoodVariation group by FoodID having COUNT(*)>1)    " & _
                   "      AND tToppingVariation.ID is null " & _
                   "  and tTopping.IsDeleted = 0                                                                   " & _
                   "  AND tFoodGroup.id = " & id.ToString & _
                      "  ORDER BY tFood.Descr, q1.vardescr                                                              " & _
                   "                                                                      "


        clsDat._AddTable(strSQL, "tTopping", "ID")

        m_VariationsList.Clear()
        ' The group fields are read but not used here. Only variation ID and description matter.
        For Each rowData In clsDat._DataSet.Tables(0).Rows

            Dim FoodGroupID As Decimal = g_GetFieldDecimal(rowData("FoodGroupid"))
            Dim FoodGroupDescr As String = g_GetFieldText(rowData("Descr"), "")
            Dim VariationID As Decimal = g_GetFieldDecimal(rowData("VariationID"))
            Dim Variationdescr As String = g_GetFieldText(rowData("vardescr"), "")
            ' Variations are deduplicated across every topping and food in the group. So one entry
            ' such as "Large" can stand for several foods that share that variation.
            If VariationID > 0 Then
                If Not doesItemExists(m_VariationsList, VariationID) Then
                    m_VariationsList.Add(New cls_Item_ID_Descr(VariationID, Variationdescr, 0))
                End If
            End If

        Next

        ' Resets the index and items under the flag, so cmbSelectedVariation_SelectedIndexChanged
        ' does not disable the group combo during the rebuild.
        m_bInitControls = True
        cmbSelectedVariation.SelectedIndex = -1
        cmbSelectedVariation.Items.Clear()
        For Each Variationitem As cls_Item_ID_Descr In m_VariationsList
            cmbSelectedVariation.Items.Add(Variationitem._Descr)
        Next
        m_bInitControls = False
    End Sub

    ''' <summary>
    ''' Linear search by _ID, used to keep the ID lists free of duplicates. The cost grows with the
    ''' list for each row added.
    ''' </summary>
    Private Function doesItemExists(ItemList As List(Of cls_Item_ID_Descr), pID As Decimal) As Boolean
        For Each Item As cls_Item_ID_Descr In ItemList
            If Item._ID = pID Then
                Return True
            End If
        Next
        Return False
    End Function
End Class
