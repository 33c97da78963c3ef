''' <summary>
''' Edits one range (tFoodBundle) of a bundle food: the food variations the customer may pick in
''' it (tFoodBundleDetail), and whether its toppings are free and always asked for. Foods are
''' picked from the food group chosen in the combo.
''' </summary>
Public Class frmBundleDetail

    ''' <summary>
    ''' The range being edited (tFoodBundle.ID); all queries and inserts on this form are tied to
    ''' it.
    ''' </summary>
    Private m_FoodBundleID As Decimal = 0
    ''' <summary>
    ''' Bundle food that SetFoodDirty flags whenever the range changes.
    ''' </summary>
    Private m_FoodID As Decimal = 0

    ''' <summary>
    ''' Dataset of the range grid; InitTableRange disposes it and replaces it on each reload.
    ''' </summary>
    Public m_DataRange As New clsData
    ''' <summary>
    ''' Dataset of the food grid; InitTableFood replaces it on each group change.
    ''' </summary>
    Public m_DataFood As New clsData
    Private m_clsDataManagerRange As clsManageData = Nothing
    Private m_clsDataManagerFood As clsManageData = Nothing

    ''' <summary>
    ''' Runs parallel to cmbFoodGroup.Items: entry i holds the tFoodGroup.ID of combo item i.
    ''' </summary>
    Private m_FoodGroupArray As New List(Of Decimal)
    ''' <summary>
    ''' True while Load sets the checkboxes, so that chkBundleFlags_CheckedChanged does not write
    ''' them back.
    ''' </summary>
    Private m_bInitControls As Boolean = False

    ''' <summary>
    ''' ID is the range (tFoodBundle.ID), FoodID the bundle food it belongs to.
    ''' </summary>
    Public Sub New(ByVal ID As Decimal, ByVal FoodID As Decimal)
        InitializeComponent()
        m_FoodBundleID = ID
        m_FoodID = FoodID
    End Sub

    Private Sub frmBundleDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g_cLanguage._ProcessForm(Me)

        m_bInitControls = True
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim oBundle As tFoodBundle = (From t In db.tFoodBundles Where t.ID = m_FoodBundleID Select t).FirstOrDefault
            If oBundle IsNot Nothing Then
                ' Set under m_bInitControls, so loading the stored flags does not save them again.
                chkbFreeToppings.Checked = oBundle.bFreeToppings
                chkbForceAskForToppings.Checked = oBundle.bForceAskForToppings
            End If

            ' The combo item and the ID are added in the same loop, which keeps their indexes
            ' aligned for InitTableFood.
            For Each oGroup As tFoodGroup In (From t In db.tFoodGroups Where Not t.IsDeleted Order By t.iOrder Select t)
                cmbFoodGroup.Items.Add(g_GetFieldText(oGroup.Descr, ""))
                m_FoodGroupArray.Add(oGroup.ID)
            Next
        Catch ex As Exception
            g_ErrorMessage("loading bundle range", ex.Message, "Attention", False)
        End Try
        m_bInitControls = False

        ' The range grid is filled once here; it does not depend on the food group.
        InitTableRange()
        ' Selecting the first group raises SelectedIndexChanged, which loads the food grid. With
        ' no groups, the food grid stays unbound.
        If cmbFoodGroup.Items.Count > 0 Then cmbFoodGroup.SelectedIndex = 0
        g_SetIcon(Me)
    End Sub

    Private Sub cmbFoodGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFoodGroup.SelectedIndexChanged
        InitTableFood()
    End Sub

    Private Sub grd_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdFood.RowsAdded, grdRange.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            ' The handler is shared by both grids, so the grid comes from sender.
            CType(sender, DataGridView).Rows(i).Height = 36
        Next
    End Sub

    ''' <summary>
    ''' Adds the selected food variation to the range, unless it is already in it.
    ''' </summary>
    Private Sub btnAddSelectedFood_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSelectedFood.Click
        If grdFood.SelectedRows.Count = 0 Then Exit Sub
        Try
            Dim FoodVariationID As Decimal = g_GetFieldDecimal(grdFood.SelectedRows(0).Cells("ID").Value)
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            ' Only non-deleted details count as a duplicate, so a variation that was removed
            ' earlier can be added again as a new detail row.
            If Not (From t In db.tFoodBundleDetails Where t.FoodBundleID = m_FoodBundleID AndAlso t.FoodVariationID = FoodVariationID AndAlso Not t.IsDeleted).Any() Then
                Dim oDetail As New tFoodBundleDetail
                oDetail.FoodBundleID = m_FoodBundleID
                oDetail.FoodVariationID = FoodVariationID
                db.tFoodBundleDetails.InsertOnSubmit(oDetail)
                ' The food is flagged in the same context, so the detail and the flag go to the
                ' database in one SubmitChanges.
                SetFoodDirty(db)
                db.SubmitChanges()
                InitTableRange()
            End If
        Catch ex As Exception
            g_ErrorMessage("adding food to range", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If grdRange.SelectedRows.Count = 0 Then Exit Sub
        Try
            Dim DetailID As Decimal = g_GetFieldDecimal(grdRange.SelectedRows(0).Cells("ID").Value)
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim oDetail As tFoodBundleDetail = (From t In db.tFoodBundleDetails Where t.ID = DetailID Select t).FirstOrDefault
            If oDetail IsNot Nothing Then
                ' The detail is only flagged deleted; the range query's IsDeleted = 0 filter hides
                ' it.
                oDetail.IsDeleted = True
                SetFoodDirty(db)
                db.SubmitChanges()
                InitTableRange()
            End If
        Catch ex As Exception
            g_ErrorMessage("removing food from range", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub chkBundleFlags_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkbFreeToppings.CheckedChanged, chkbForceAskForToppings.CheckedChanged
        ' Ignores the changes made while Load fills the boxes.
        If m_bInitControls Then Exit Sub
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim oBundle As tFoodBundle = (From t In db.tFoodBundles Where t.ID = m_FoodBundleID Select t).FirstOrDefault
            If oBundle IsNot Nothing Then
                ' Both flags are written whichever box was clicked, so the range always stores the
                ' state of both checkboxes.
                oBundle.bFreeToppings = chkbFreeToppings.Checked
                oBundle.bForceAskForToppings = chkbForceAskForToppings.Checked
                SetFoodDirty(db)
                db.SubmitChanges()
            End If
        Catch ex As Exception
            g_ErrorMessage("saving bundle range", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A change of a range marks the bundle food for the web synchronisation.
    ''' </summary>
    Private Sub SetFoodDirty(ByVal db As BrabeLioDataContext)
        ' Nothing is flagged if the bundle food no longer exists; the range change is still
        ' submitted.
        Dim oFood As tFood = (From t In db.tFoods Where t.ID = m_FoodID Select t).FirstOrDefault
        If oFood IsNot Nothing Then oFood.IsDirty = True
    End Sub

    Private Sub InitTableRange()
        grdRange.DataSource = Nothing
        If m_DataRange IsNot Nothing Then m_DataRange.Dispose()
        m_DataRange = New clsData

        ' The query returns non-deleted details of every range; the LEFT JOINs keep a detail whose
        ' variation or food is missing, with empty descriptions.
        m_DataRange._AddTable(" SELECT tFoodBundleDetail.ID, tFoodBundleDetail.FoodBundleID, tFood.Descr FoodDescr, tVariation.Descr VariationDescr " &
                              "   FROM tFoodBundleDetail " &
                              "   LEFT JOIN tFoodVariation ON tFoodVariation.ID = tFoodBundleDetail.FoodVariationID " &
                              "   LEFT JOIN tVariation ON tVariation.ID = tFoodVariation.VariationID " &
                              "   LEFT JOIN tFood ON tFood.ID = tFoodVariation.FoodID " &
                              "  WHERE tFoodBundleDetail.IsDeleted = 0 " &
                              "  ORDER BY tFood.Descr, tVariation.Descr ", "tFoodBundleDetail", "ID")

        ' Only the rows of this range stay.
        Dim dt As DataTable = m_DataRange._DataSet.Tables("tFoodBundleDetail")
        ' Keeps only this range's details; the loop runs backwards so that RemoveAt does not shift
        ' rows still to be checked.
        For i As Integer = dt.Rows.Count - 1 To 0 Step -1
            If g_GetFieldDecimal(dt.Rows(i)("FoodBundleID")) <> m_FoodBundleID Then dt.Rows.RemoveAt(i)
        Next

        If m_clsDataManagerRange IsNot Nothing Then m_clsDataManagerRange.Dispose()
        m_clsDataManagerRange = clsManageData.GetNewManager("tFoodBundleDetail")
        m_clsDataManagerRange.p_DataSet = m_DataRange._DataSet
        m_clsDataManagerRange.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
        m_clsDataManagerRange.AddColumn("FoodBundleID", 1, "FoodBundleID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
        m_clsDataManagerRange.AddColumn("FoodDescr", 0, "Food", True, 220, "", 0, DataGridViewContentAlignment.MiddleLeft)
        m_clsDataManagerRange.AddColumn("VariationDescr", 0, "Variation", True, 130, "", 1, DataGridViewContentAlignment.MiddleLeft)

        ' The grid binds to the filtered table, so only this range's details appear.
        grdRange.DataSource = m_clsDataManagerRange.p_DataSet.Tables("tFoodBundleDetail")
        m_clsDataManagerRange.SetGridVisuals(grdRange)
    End Sub

    ''' <summary>
    ''' The variations of the active, single foods of the chosen group.
    ''' </summary>
    Private Sub InitTableFood()
        grdFood.DataSource = Nothing
        If m_DataFood IsNot Nothing Then m_DataFood.Dispose()
        m_DataFood = New clsData
        ' With no group selected, the old data is already released and the grid stays unbound.
        If cmbFoodGroup.SelectedIndex < 0 Then Exit Sub
        ' The combo index maps to the group ID through m_FoodGroupArray.
        Dim FoodGroupID As Decimal = m_FoodGroupArray(cmbFoodGroup.SelectedIndex)

        ' Loads variations of all groups; deleted variations, deleted or inactive foods and foods
        ' of iType 1 are left out, and the INNER JOIN drops variations without a food.
        m_DataFood._AddTable(" SELECT tFoodVariation.ID, tFood.FoodGroupID, tFood.Descr FoodDescr, tVariation.Descr VariationDescr, tFoodVariation.dPrice " &
                             "   FROM tFoodVariation " &
                             "  INNER JOIN tFood ON tFood.ID = tFoodVariation.FoodID " &
                             "   LEFT JOIN tVariation ON tVariation.ID = tFoodVariation.VariationID " &
                             "  WHERE tFoodVariation.IsDeleted = 0 AND tFood.IsDeleted = 0 AND tFood.bActive = 1 AND tFood.iType <> 1 " &
                             "  ORDER BY tFood.iOrder, tVariation.Descr ", "tFoodVariation", "ID")

        ' Only the foods of the chosen group stay.
        Dim dt As DataTable = m_DataFood._DataSet.Tables("tFoodVariation")
        ' Filters to the chosen group, going backwards for the same RemoveAt reason as in
        ' InitTableRange.
        For i As Integer = dt.Rows.Count - 1 To 0 Step -1
            If g_GetFieldDecimal(dt.Rows(i)("FoodGroupID")) <> FoodGroupID Then dt.Rows.RemoveAt(i)
        Next

        If m_clsDataManagerFood IsNot Nothing Then m_clsDataManagerFood.Dispose()
        m_clsDataManagerFood = clsManageData.GetNewManager("tFoodVariation")
        m_clsDataManagerFood.p_DataSet = m_DataFood._DataSet
        m_clsDataManagerFood.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
        m_clsDataManagerFood.AddColumn("FoodGroupID", 1, "FoodGroupID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
        m_clsDataManagerFood.AddColumn("FoodDescr", 0, "Food", True, 200, "", 0, DataGridViewContentAlignment.MiddleLeft)
        m_clsDataManagerFood.AddColumn("VariationDescr", 0, "Variation", True, 110, "", 1, DataGridViewContentAlignment.MiddleLeft)
        m_clsDataManagerFood.AddColumn("dPrice", 1, "Price", True, 70, "N2", 2, DataGridViewContentAlignment.MiddleRight)

        ' btnAddSelectedFood reads the selected row's "ID" from this table, which is the
        ' tFoodVariation.ID.
        grdFood.DataSource = m_clsDataManagerFood.p_DataSet.Tables("tFoodVariation")
        m_clsDataManagerFood.SetGridVisuals(grdFood)
    End Sub

End Class
