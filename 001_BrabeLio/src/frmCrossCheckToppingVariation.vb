''' <summary>
''' Finds toppings whose food has more than one active variation but which lack a tToppingVariation
''' row for some of those variations, and lets the user create the missing rows with a single price.
''' The upper grid lists each affected material once. Selecting a row loads that material's missing
''' topping/variation pairs into the lower grid. Process then writes one link per listed pair and
''' flags the affected foods as dirty. Each grid keeps its own clsData and clsManageData pair, and
''' m_PrevSelectedMaterialID records which material the lower grid currently shows.
''' </summary>
Public Class frmCrossCheckToppingVariation
    Public m_Data As New clsData
    Dim m_clsDataManager As clsManageData = Nothing
    Public m_DataDetail As New clsData
    Dim m_clsDataManagerDetail As clsManageData = Nothing
    ''' <summary>
    ''' Material ID of the row last chosen in grdMaterial; InitDetailTable only loads details when
    ''' this is greater than zero.
    ''' </summary>
    Dim m_SelectedMaterialID As Decimal = 0.0
    ''' <summary>
    ''' Material whose details are loaded now. It starts at -1 so the first real selection never
    ''' matches it and always triggers a load.
    ''' </summary>
    Dim m_PrevSelectedMaterialID As Decimal = -1.0
    ''' <summary>
    ''' Tracks whether the price box has already had its select-all click since it last lost focus.
    ''' </summary>
    Dim m_GotFocus As Boolean = False

    ''' <summary>
    ''' Parent ID under which this form's captions are looked up; PrepareDataset and
    ''' PrepareDatasetDetail pass it with entry numbers 1 to 3.
    ''' </summary>
    Dim m_LanguageFormID As Decimal = 0.0


    Private Sub frmCrossCheckToppingVariation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This must run before InitTable, because the column captions built there are read with
        ' this ID.
        Me.m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        Me.InitTable()
        g_SetIcon(Me)

    End Sub

    Private Sub txtdPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdPrice.Click
        ' Only the first click after the box gains focus selects the whole text so typing replaces
        ' it; later clicks place the caret normally until LostFocus clears the flag.
        If Me.m_GotFocus = False Then
            Me.m_GotFocus = True
            Me.txtdPrice.Select(0, Me.txtdPrice.Text.Length)

        End If

    End Sub

    Private Sub txtdPrice_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdPrice.LostFocus
        Me.m_GotFocus = False
    End Sub

    Private Sub grdMaterial_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdMaterial.SelectionChanged
        ' With several rows selected, only the first entry of SelectedRows is used.
        If Me.grdMaterial.SelectedRows.Count > 0 Then
            Dim dgrRow As DataGridViewRow = Me.grdMaterial.SelectedRows(0)

            If dgrRow IsNot Nothing Then
                Try
                    ' Both buttons stay disabled while the detail query runs, so Process cannot
                    ' work on a half-loaded detail table.
                    Me.btnClose.Enabled = False
                    Me.btnProcess.Enabled = False
                    ' Changing this ID makes InitDetailTable reload; reselecting the same material
                    ' returns early there.
                    Me.m_SelectedMaterialID = g_GetFieldDecimal(dgrRow.Cells("ID").Value)
                    Me.InitDetailTable()
                    Me.btnClose.Enabled = True
                    Me.btnProcess.Enabled = True

                Catch vException As Exception
                End Try
            End If

        End If
    End Sub

    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        ' Process works on whatever rows the detail table holds, so it needs a material to be
        ' selected and its details loaded first.
        Try
            If Me.grdMaterial.SelectedRows.Count > 0 Then
                Dim ToppingID As Decimal
                Dim VarID As Decimal

                Dim strFLID As String = ""
                Dim strToppingIDs As String = ""


                Me.btnClose.Enabled = False
                Me.btnProcess.Enabled = False
                Dim db As New BrabeLioDataContext(g_strConnectionString)

                ' Each detail row is one topping/variation pair that had no link when loaded, for
                ' example ToppingID 5 with VariationID 2.
                For Each dr As DataRow In Me.m_DataDetail._DataSet.Tables(0).Rows
                    ToppingID = g_GetFieldDecimal(dr("ID"))
                    VarID = g_GetFieldDecimal(dr("VariationID"))
                    ' The pair is looked up again so that a link created since the grid was loaded
                    ' is updated rather than inserted twice.
                    Dim t = (From x In db.tToppingVariations
                        Where x.ToppingID = ToppingID AndAlso x.VariationID = VarID
                        Select x).FirstOrDefault

                    ' Only new links are collected in strToppingIDs. An existing link found here
                    ' just gets its price overwritten below.
                    If t Is Nothing Then
                        t = New tToppingVariation
                        t.ToppingID = ToppingID
                        t.VariationID = VarID
                        db.tToppingVariations.InsertOnSubmit(t)

                        ' The IDs build up with a leading comma, e.g. ",5,5,9" when topping 5 has
                        ' two missing variations; the repeat is harmless in the IN list.
                        strToppingIDs = strToppingIDs & "," & ToppingID.ToString

                    End If
                    ' Every pair gets the same price from txtdPrice, whether the link is new or
                    ' already existed.
                    t.dPrice = Me.txtdPrice.Value
                Next

                ' All inserts and price changes go to the database in one SubmitChanges call. If
                ' it throws, the catch shows the error and no food is marked dirty.
                db.SubmitChanges()

                If strToppingIDs.Length > 0 Then
                    ' The leading comma is dropped, so ",5,9" becomes "5,9" and the filter reads
                    ' ID IN (SELECT FoodID FROM tTopping WHERE ID IN (5,9)).
                    strToppingIDs = strToppingIDs.Substring(1)
                    ' Sets IsDirty = 1 in tFood for the foods owning the newly linked toppings.
                    g_DoUpdateRow(" ID IN (SELECT FoodID FROM tTopping WHERE ID IN (" & strToppingIDs & ")) ", " IsDirty = 1 ", "tFood")
                End If

                MessageBox.Show("SUCCESS")
                ' The materials are queried again, so a material whose pairs are now all linked
                ' drops off the list.
                Me.InitTable()

            End If
        Catch vException As Exception
            g_ErrorMessage("process error", vException.Message, "Attention", False)
        Finally
            Me.btnClose.Enabled = True
            Me.btnProcess.Enabled = True
        End Try
    End Sub

    Private Sub btnWizard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWizard.Click
        g_FixToppingVariationLinksWizard()
        ' The detail grid is unbound before both tables are rebuilt, so it does not stay bound to
        ' the old detail table while they reload.
        Me.grdMaterialDetail.DataSource = Nothing
        Me.InitTable()
        Me.InitDetailTable()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the upper grid: it disposes the old clsData, runs the query, builds a new column
    ''' manager through PrepareDataset and binds the grid to that manager's first table.
    ''' </summary>
    Private Sub InitTable()
        Dim strSQL As String = ""


        Me.grdMaterial.DataSource = Nothing
        If Me.m_Data IsNot Nothing Then Me.m_Data.Dispose()
        Me.m_Data = New clsData
        ' The materials are read again, so the selected one loads its details again too.
        Me.m_PrevSelectedMaterialID = 0

        ' The right join keeps only foods with more than one non-deleted variation, the left join
        ' to tToppingVariation plus "ID is null" keeps only pairs lacking a link, and GROUP BY
        ' makes each material appear once; decPrice is a constant 0.0 column.
        strSQL = "  SELECT tMaterial.ID, tMaterial.Descr , 0.0 decPrice                                                                                                                                                                          " &
                 "  from tTopping                                                                                                                                     " &
                 "  left join tFood on tFood.ID = tTopping.FoodID                                                                                       " &
                 "  left join tMaterial  on tMaterial.ID = tTopping.MaterialID                                                                                                                                                                                                              " &
                 "  right join (                                                                                                                          " &
                 "                     select tFoodVariation.*, tVariation.Descr descr1                                                                                    " &
                 "                     from tFoodVariation                                                                                                                   " &
                 "               left join tVariation on tVariation.ID = tFoodVariation.VariationID                                                                " &
                 "               where tFoodVariation.IsDeleted  = 0 AND                                                                      " &
                 "                     FoodID in ( SELECT FoodID FROM tFoodVariation WHERE tFoodVariation.IsDeleted = 0  GROUP BY FoodID HAVING COUNT(*)>1)                                                            " &
                 "  ) q1 on q1.FoodID = tTopping.FoodID                                                                                 " &
                 "  left join tToppingVariation on tToppingVariation.ToppingID = tTopping.ID and tToppingVariation.VariationID = q1.VariationID                                                                                                                                             " &
                 "  where tTopping.FoodID in ( SELECT FoodID FROM tFoodVariation group by FoodID having COUNT(*)>1)                                     " &
                 "  and tTopping.IsDeleted = 0                                                                                                                                     " &
                 "                    and tToppingVariation.ID is null                                                                                                    " &
                 "                                          GROUP BY tMaterial.ID, tMaterial.Descr                                                                                                                                    " &
                 "  ORDER BY tMaterial.Descr                                                                                                                                                                                                                                                                                                                                                                 "

        ' The result is loaded into m_Data's dataset as table tTopping with ID as the key column.
        Me.m_Data._AddTable(strSQL, "tTopping", "ID")
        Me.PrepareDataset(Me.m_Data._DataSet)

        ' This binds to the dataset handed to the manager in PrepareDataset, which is the same
        ' m_Data dataset.
        Me.grdMaterial.DataSource = Me.m_clsDataManager.p_DataSet.Tables(0)
        Me.m_clsDataManager.SetGridVisuals(Me.grdMaterial)

    End Sub


    ''' <summary>
    ''' Replaces m_clsDataManager with a fresh manager for tTopping and declares the upper grid's
    ''' three columns. It returns False if no manager was created or an exception was shown; the
    ''' caller does not check the result.
    ''' </summary>
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        Dim fOK As Boolean = False
        Dim strTable As String = "tTopping"


        Try

            ' The previous manager is disposed before it is replaced, so each InitTable call keeps
            ' only one manager alive.
            If Me.m_clsDataManager IsNot Nothing Then Me.m_clsDataManager.Dispose()
            Me.m_clsDataManager = clsManageData.GetNewManager(strTable)

            If Me.m_clsDataManager IsNot Nothing Then
                Me.m_clsDataManager.p_DataSet = ds
                ' ID and decPrice are declared with False and width 0, while Descr is declared
                ' with True, width 200 and a caption from language entry 1.
                Me.m_clsDataManager.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManager.AddColumn("Descr", enumDataType.StringType, g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 1, "Toppings Without Price"), True, 200, "", 0, DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManager.AddColumn("decPrice", enumDataType.DecimalType, "decPrice", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)


                Me.grdMaterial.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                fOK = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "")
        End Try

        Return fOK
    End Function

    ''' <summary>
    ''' Loads the lower grid for m_SelectedMaterialID, using the same pair logic as InitTable but
    ''' returning one row per topping/variation pair instead of grouping by material.
    ''' </summary>
    Private Sub InitDetailTable()
        Dim strSQL As String = ""

        ' A zero or negative ID leaves the lower grid unchanged.
        If Me.m_SelectedMaterialID > 0 Then
            ' The same material being selected again, for example when the grid fires
            ' SelectionChanged more than once, skips the query; InitTable resets the cached ID to
            ' force a reload.
            If Me.m_PrevSelectedMaterialID = m_SelectedMaterialID Then
                Return
            End If
            Me.grdMaterialDetail.DataSource = Nothing
            If Me.m_DataDetail IsNot Nothing Then Me.m_DataDetail.Dispose()
            Me.m_DataDetail = New clsData


            ' FoodDescr is built as group, " \ " and food description, with ISNULL turning a
            ' missing group into an empty string; the material filter is the selected ID written
            ' into the SQL text.
            strSQL = "  SELECT tTopping.ID, q1.VariationID, ISNULL(tFoodGroup.Descr,'') + ' \ ' + tFood.Descr FoodDescr, q1.vardescr, tFoodGroup.id FoodGroupid, tFoodGroup.Descr                                                                                                                                        " &
                 "  FROM tTopping                                                                                                                       " &
               "    LEFT JOIN tFood ON tFood.ID = tTopping.FoodID                                                                                       " &
               "    LEFT JOIN tMaterial ON tMaterial.ID = tTopping.MaterialID                                                                          " &
               "    LEFT JOIN tFoodGroup ON tFood.FoodGroupID = tFoodGroup.ID                                                                                                                                                                                                              " &
                 "    RIGHT JOIN (                                                                                                                          " &
                 "                     select tFoodVariation.*, tVariation.Descr vardescr                                                                                    " &
                 "                     from tFoodVariation                                                                                                                   " &
                 "                 left join tVariation on tVariation.ID = tFoodVariation.VariationID                                                                " &
                 "                 where tFoodVariation.IsDeleted  = 0 AND                                                                      " &
                 "                     FoodID in ( SELECT FoodID FROM tFoodVariation WHERE tFoodVariation.IsDeleted =0  GROUP BY FoodID HAVING COUNT(*)>1)                                                               " &
                 "  ) q1 on q1.FoodID = tTopping.FoodID                                                                                 " &
                 "  left join tToppingVariation on tToppingVariation.ToppingID = tTopping.ID and tToppingVariation.VariationID = q1.VariationID                                                                                                                                             " &
                 "  where tTopping.FoodID in ( SELECT FoodID FROM tFoodVariation group by FoodID having COUNT(*)>1)                                       " &
                 "                    AND tToppingVariation.ID is null                                                                                                    " &
                 "   and tTopping.IsDeleted = 0                                                                                                  " &
                 "  AND tMaterial.id = " & Me.m_SelectedMaterialID.ToString & "                                                                                                                                                                                                               " &
                 "  ORDER BY tFood.Descr, q1.vardescr                                                                                                                                                                                                                                                                                                                                                              "

            ' Table tTopping with key ID in m_DataDetail; btnProcess_Click reads the ID and
            ' VariationID columns of this table.
            Me.m_DataDetail._AddTable(strSQL, "tTopping", "ID")

            Me.PrepareDatasetDetail(Me.m_DataDetail._DataSet)

            Me.grdMaterialDetail.DataSource = Me.m_clsDataManagerDetail.p_DataSet.Tables(0)

            Me.m_clsDataManagerDetail.SetGridVisuals(Me.grdMaterialDetail)


            ' The ID is cached only after the grid is bound, so a failure above leaves the next
            ' selection free to try again.
            Me.m_PrevSelectedMaterialID = Me.m_SelectedMaterialID

        End If

    End Sub

    ''' <summary>
    ''' Same pattern as PrepareDataset, for the lower grid: it disposes the old detail manager,
    ''' creates a new one and declares four columns.
    ''' </summary>
    Private Function PrepareDatasetDetail(ByVal ds As DataSet) As Boolean
        Dim fOK As Boolean = False
        Dim strTable As String = "tTopping"


        Try

            If Me.m_clsDataManagerDetail IsNot Nothing Then Me.m_clsDataManagerDetail.Dispose()
            Me.m_clsDataManagerDetail = clsManageData.GetNewManager(strTable)

            If Me.m_clsDataManagerDetail IsNot Nothing Then
                Me.m_clsDataManagerDetail.p_DataSet = ds
                Me.m_clsDataManagerDetail.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                ' VariationID is declared hidden like ID but keeps the header text "ID"; only the
                ' food and variation descriptions, captioned from language entries 2 and 3, are
                ' declared with True and width 280.
                Me.m_clsDataManagerDetail.AddColumn("VariationID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerDetail.AddColumn("FoodDescr", enumDataType.StringType, g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 2, "Food Description"), True, 280, "", 0, DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerDetail.AddColumn("vardescr", enumDataType.StringType, g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 3, "Variation Description"), True, 280, "", 1, DataGridViewContentAlignment.MiddleLeft)

                Me.grdMaterialDetail.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                fOK = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "")
        End Try

        Return fOK
    End Function

End Class
