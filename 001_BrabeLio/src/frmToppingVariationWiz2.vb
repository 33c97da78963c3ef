' Shows the foods of one food group that have a chosen variation and still have toppings with no
' link to that variation, and lets the user pick some or all of them. The caller sets
' _FoodGroupItem and _VariationItem before showing the form, because Load builds the query from
' their IDs. After the form closes, the caller reads _bRes to see which button was used and, after
' Next, reads the picked food IDs from _sFoodID_List.
Imports BrabeLio.clsManageData
Imports BrabeLio.clsUtil

Public Class frmToppingVariationWiz2
    ''' <summary>
    ''' Holds the query result; InitDetailTable disposes and replaces it on each call.
    ''' </summary>
    Public m_DataDetail As New clsData

    ''' <summary>
    ''' Wraps the result DataSet to define the grid columns and is rebuilt on each
    ''' PrepareDatasetDetail call.
    ''' </summary>
    Private m_clsDataManagerDetail As clsManageData = Nothing
    ''' <summary>
    ''' Read by the caller after close; only the Next, Prev and Cancel handlers set it.
    ''' </summary>
    Public _bRes As mainModule.enumWizardResult

    Public _FoodGroupItem As cls_Item_ID_Descr
    Public _VariationItem As cls_Item_ID_Descr
    ''' <summary>
    ''' Filled only by Next as comma-separated IDs, e.g. rows with id 5 and 9 give ",5,9", trimmed
    ''' to "5,9".
    ''' </summary>
    Public _sFoodID_List As String = ""

    Private m_LanguageFormID As Decimal = 0

    ''' <summary>
    ''' The language form ID is set first because PrepareDatasetDetail uses it to look up the column
    ''' caption.
    ''' </summary>
    Private Sub frmToppingVariationWiz2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' --- NEW LANGUAGE SYSTEM CHANGES ----
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType().FullName)
        g_cLanguage._ProcessForm(Me)

        ' Next stays disabled until the checkbox or a grid selection enables it.
        btnNext.Enabled = False
        ' Throws if either wizard item was left Nothing, since the SQL reads their _ID.
        InitDetailTable()

        g_SetIcon(Me)
    End Sub

    Private Sub chkAllFoods_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllFoods.CheckedChanged
        ' With all foods checked, every row is taken whatever is selected, so the grid is locked.
        If chkAllFoods.Checked Then
            grdMaterialDetail.Enabled = False
        Else
            grdMaterialDetail.Enabled = True
        End If

        ' Same rule as in SelectionChanged: the checkbox alone is enough, otherwise a non-empty
        ' grid needs at least one selected row.
        btnNext.Enabled = chkAllFoods.Checked OrElse (grdMaterialDetail.RowCount > 0 AndAlso grdMaterialDetail.SelectedRows.Count > 0)
    End Sub

    Private Sub grdMaterialDetail_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMaterialDetail.SelectionChanged
        btnNext.Enabled = chkAllFoods.Checked OrElse (grdMaterialDetail.RowCount > 0 AndAlso grdMaterialDetail.SelectedRows.Count > 0)
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        _bRes = mainModule.enumWizardResult.ResNext
        ' Both branches prepend a comma per row, so the strip below assumes the list started
        ' empty.
        If chkAllFoods.Checked Then
            For Each row As DataGridViewRow In grdMaterialDetail.Rows
                _sFoodID_List &= "," & row.Cells("id").Value.ToString
            Next
        Else
            For Each row As DataGridViewRow In grdMaterialDetail.SelectedRows
                _sFoodID_List &= "," & row.Cells("id").Value.ToString
            Next
        End If

        ' With no rows the list stays empty and the strip is skipped, so the caller gets "".
        If _sFoodID_List.Length > 0 Then
            _sFoodID_List = _sFoodID_List.Substring(1)
        End If

        Me.Close()
    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        _bRes = mainModule.enumWizardResult.ResPrev
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _bRes = mainModule.enumWizardResult.Cancel
        Me.Close()
    End Sub

    Private Sub InitDetailTable()
        Dim sSQL As String = ""

        grdMaterialDetail.DataSource = Nothing
        If m_DataDetail IsNot Nothing Then
            m_DataDetail.Dispose()
        End If
        m_DataDetail = New clsData

        ' q1 keeps only foods with more than one non-deleted variation, limited to the chosen
        ' variation. The left join to tToppingVariation plus "ID is null" keeps only toppings not
        ' yet linked to it, and DISTINCT gives one row per food however many such toppings it has.
        sSQL = "                     SELECT distinct  tFood.id, ISNULL(tFoodGroup.Descr,'') + ' \ ' + tFood.Descr FoodDescr                 FROM tTopping                                                                                                                                       LEFT JOIN tFood ON tFood.ID = tTopping.FoodID                                                                                                      LEFT JOIN tFoodGroup ON tFood.FoodGroupID = tFoodGroup.ID                                                                                          RIGHT JOIN (                                                                                                                                                       select tFoodVariation.*, tVariation.Descr vardescr                                                                                                  from tFoodVariation                                                                                                                                   left join tVariation on tVariation.ID = tFoodVariation.VariationID                                                                                  where tFoodVariation.IsDeleted  = 0 AND                                                                                                      FoodID in ( SELECT FoodID FROM tFoodVariation WHERE tFoodVariation.IsDeleted =0  GROUP BY FoodID HAVING COUNT(*)>1)                                   ) q1 on q1.FoodID = tTopping.FoodID                                                                                                     left join tToppingVariation on tToppingVariation.ToppingID = tTopping.ID and tToppingVariation.VariationID = q1.VariationID                          where tTopping.IsDeleted = 0                                                                                                                     and q1.VariationID  = " & _VariationItem._ID.ToString & "        and tFoodGroup.ID  =  " & _FoodGroupItem._ID.ToString & "                    and  tToppingVariation.ID is null                                    "
        m_DataDetail._AddTable(sSQL, "tTopping", "ID")

        PrepareDatasetDetail(m_DataDetail._DataSet)

        ' If PrepareDatasetDetail failed and left the manager Nothing, this line throws.
        grdMaterialDetail.DataSource = m_clsDataManagerDetail.p_DataSet.Tables(0)
        m_clsDataManagerDetail.SetGridVisuals(grdMaterialDetail)

    End Sub

    Private Function PrepareDatasetDetail(ds As DataSet) As Boolean
        Dim _Res As Boolean = False
        Dim sTable As String = "tTopping"

        Try

            If m_clsDataManagerDetail IsNot Nothing Then
                m_clsDataManagerDetail.Dispose()
            End If
            ' A Nothing manager skips setup and leaves the result False.
            m_clsDataManagerDetail = clsManageData.GetNewManager(sTable)

            If Not (m_clsDataManagerDetail Is Nothing) Then

                m_clsDataManagerDetail.p_DataSet = ds

                ''''''''''''''''''''''''''''''''''''''''''''''''''
                '' -- NOT VISIBLE COLUMNS -- '
                ''''''''''''''''''''''''''''''''''''''''''''''''''

                m_clsDataManagerDetail.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", enuVisible._Invisible, DataGridViewContentAlignment.MiddleLeft)


                ''''''''''''''''''''''''''''''''''''''''''''''''''
                '' -- VISIBLE COLUMNS -- '
                ''''''''''''''''''''''''''''''''''''''''''''''''''

                m_clsDataManagerDetail.AddColumn("FoodDescr", enumDataType.StringType, g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Food Description"), True, 400, "", enuVisible._Visible, DataGridViewContentAlignment.MiddleLeft)
                ' Alternating rows get a light background for readability.
                grdMaterialDetail.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                _Res = True
            End If

        Catch ex As Exception
            ' Errors are only shown and the function returns False; InitDetailTable ignores that
            ' result.
            MsgBox(ex.Message & vbNewLine & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return _Res
    End Function
End Class
