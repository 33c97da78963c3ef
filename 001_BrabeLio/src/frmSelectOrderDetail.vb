''' <summary>
''' Lets the user pick lines of one order into a second grid and hands back their IDs and an amount.
''' The caller sets _OrderID before the form loads. Load then fills the left grid with that order's
''' lines whose dTotal is above zero, and gives the right grid an empty table with the same columns.
''' The add and remove buttons move rows between the two DataSets by copying each one into a new row
''' of the other table and deleting the source, while txtTotal keeps the sum of dTotal over the
''' selected rows. Next sets _OrderLineIDList, _Total and _OK for the caller to read after the form
''' closes; Cancel closes with _OK still False.
''' </summary>
Public Class frmSelectOrderDetail

    ''' <summary>
    ''' Holds the order lines not yet picked; InitTable disposes it and creates a fresh one, so a
    ''' reference taken before Load goes stale.
    ''' </summary>
    Public m_Data As New clsData
    ''' <summary>
    ''' Set only through PrepareDataset's ByRef argument; BindGrids and InitTable read its p_DataSet
    ''' to bind the left grid.
    ''' </summary>
    Private m_clsDataManager As clsManageData = Nothing
    Private m_clsDataManagerSelected As clsManageData = Nothing

    Public _OrderID As Decimal = 0
    Public _OK As Boolean = False
    ''' <summary>
    ''' Each picked line's ID is appended with a leading comma, so it is not reset between calls to
    ''' Next.
    ''' </summary>
    Public _OrderLineIDList As String = ""
    Public _Total As Decimal = 0
    ''' <summary>
    ''' Receives the picked rows; InitTable gives it a table with the query's columns but no rows.
    ''' </summary>
    Public _DataSelected As New clsData
    ''' <summary>
    ''' Chooses between a full recount of txtTotal from the selected rows (True) and adding or
    ''' subtracting the one moved row (False); every branch that recounts sets it back to False.
    ''' </summary>
    Private m_bRecomputeTotal As Boolean = False

    '-------------------------------------------------------------------------
    Private Sub frmSelectOrderDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        InitTable()
        g_SetIcon(Me)
    End Sub
    '-------------------------------------------------------------------------
    Private Sub grdOrderDetail_RowsAdded(ByVal sender As System.Object,
                                         ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) _
                                         Handles grdOrderDetail.RowsAdded
        ' Rows are 40 pixels tall.
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdOrderDetail.Rows(i).Height = 40
        Next
    End Sub
    '-------------------------------------------------------------------------
    Private Sub grdOrderDetailSelected_CellClick(ByVal sender As System.Object,
                                 ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
                                     Handles grdOrderDetailSelected.CellClick
        Dim bPrice_changed As Boolean = False

        If grdOrderDetailSelected.SelectedRows.Count > 0 Then
            Dim lSelectedID As Decimal = 0
            Dim oRow As DataGridViewRow = grdOrderDetailSelected.SelectedRows(0)
            ' The ID cell is the order line ID, which is also the key g_GetRow uses to find the
            ' DataRow behind the grid row.
            lSelectedID = CDec(oRow.Cells("ID").Value)

            Dim rowFind As DataRow = g_GetRow(_DataSelected._DataSet, lSelectedID, "ID")
            If rowFind IsNot Nothing Then

                ' The price dialog is modal and starts with the row's current total, so _OK and
                ' _Price are only read after the user closes it.
                Dim frmSelPrice As New frmSelectPrice(g_GetFieldText(rowFind("FoodDescr"), ""))
                frmSelPrice._PriceDescr = "Total"
                frmSelPrice._Price = g_GetFieldDecimal(rowFind("dTotal"))
                frmSelPrice.ShowDialog()
                ' Both grids are unbound before the row is written and stay unbound until the edit
                ' is accepted and BindGrids(True) lays them out again.
                BindGrids(False)

                If frmSelPrice._OK Then
                    If frmSelPrice._Price <> g_GetFieldDecimal(rowFind("dTotal")) Then
                        Try
                            bPrice_changed = True
                            rowFind("dTotal") = frmSelPrice._Price
                        Catch ex As Exception
                            g_ErrorMessage("updating database", ex.Message, "Attention", False)
                        End Try
                    End If
                End If

                frmSelPrice.Dispose()

                ' Committing the edit keeps every row in the selected table Unchanged, which the
                ' later Delete and AcceptChanges pairs rely on to drop rows outright.
                _DataSelected._DataSet.AcceptChanges()
                BindGrids(True)
            End If
        End If

        ' Recounts from all selected rows, not by the difference: with lines of 5.00 and 3.00 and
        ' the second edited to 4.50, the loop gives 9.50.
        If bPrice_changed Then
            txtTotal.Value = 0
            For Each rowLine As DataRow In _DataSelected._DataSet.Tables(0).Rows
                txtTotal.Value = txtTotal.Value + g_GetFieldDecimal(rowLine("dTotal"))
            Next
        End If


    End Sub

    Private Sub grdOrderDetailSelected_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdOrderDetailSelected.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdOrderDetailSelected.Rows(i).Height = 40
        Next
    End Sub

    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click

        If grdOrderDetail.SelectedRows.Count > 0 Then

            Dim lSelectedID As Decimal = 0
            Dim oRow As DataGridViewRow = grdOrderDetail.SelectedRows(0)
            lSelectedID = CDec(oRow.Cells("ID").Value)

            Dim rowFind As DataRow = g_GetRow(m_Data._DataSet, lSelectedID, "ID")
            ' NewRow returns a detached row with the target table's columns; it joins the table
            ' only at Rows.Add.
            Dim rowTarget As DataRow = _DataSelected._DataSet.Tables(0).NewRow

            If rowFind IsNot Nothing AndAlso rowTarget IsNot Nothing Then
                BindGrids(False)
                CopyData(rowFind, rowTarget)
                _DataSelected._DataSet.Tables(0).Rows.Add(rowTarget)
                ' Delete only marks a loaded row; AcceptChanges on the source table removes it,
                ' and on the target table it turns the added row into Unchanged so it can be moved
                ' back the same way.
                rowFind.Delete()
                m_Data._DataSet.AcceptChanges()
                _DataSelected._DataSet.AcceptChanges()
                BindGrids(True)
                ' Reads the amount from the copy because rowFind is detached after AcceptChanges.
                ' With 5.00 selected and a line of 3.50 moved, the total becomes 8.50.
                If m_bRecomputeTotal = False Then
                    txtTotal.Value += g_GetFieldDecimal(rowTarget("dTotal"))
                End If
            End If

            ' With the flag set the total is rebuilt from scratch instead of adjusted by one row.
            If m_bRecomputeTotal Then
                txtTotal.Value = 0
                For Each rowLine As DataRow In _DataSelected._DataSet.Tables(0).Rows
                    txtTotal.Value += g_GetFieldDecimal(rowLine("dTotal"))
                Next
                m_bRecomputeTotal = False
            End If

        End If

    End Sub

    Private Sub btnRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnRemove.Click

        If grdOrderDetailSelected.SelectedRows.Count > 0 Then

            Dim lSelectedID As Decimal = 0
            Dim oRow As DataGridViewRow = grdOrderDetailSelected.SelectedRows(0)
            lSelectedID = CDec(oRow.Cells("ID").Value)

            ' The row is looked up in the selected DataSet, the mirror of btnAdd_Click.
            Dim rowFind As DataRow = g_GetRow(_DataSelected._DataSet, lSelectedID, "ID")
            Dim rowTarget As DataRow = m_Data._DataSet.Tables(0).NewRow

            If rowFind IsNot Nothing AndAlso rowTarget IsNot Nothing Then
                BindGrids(False)
                CopyData(rowFind, rowTarget)
                m_Data._DataSet.Tables(0).Rows.Add(rowTarget)
                rowFind.Delete()
                m_Data._DataSet.AcceptChanges()
                _DataSelected._DataSet.AcceptChanges()
                BindGrids(True)
                If m_bRecomputeTotal = False Then
                    ' Subtracts the moved amount, read from the new copy since the deleted source
                    ' row can no longer be read. With 8.50 shown and a 3.50 line removed, 5.00
                    ' remains.
                    txtTotal.Value -= g_GetFieldDecimal(rowTarget("dTotal"))
                End If
            End If

        End If

        If m_bRecomputeTotal Then
            txtTotal.Value = 0
            For Each rowLine As DataRow In _DataSelected._DataSet.Tables(0).Rows
                txtTotal.Value += g_GetFieldDecimal(rowLine("dTotal"))
            Next
            m_bRecomputeTotal = False
        End If


    End Sub

    Private Sub btnAddAll_Click(sender As System.Object, e As System.EventArgs) Handles btnAddAll.Click
        Dim rowFind As DataRow
        Dim rowTarget As DataRow
        Dim lSelectedID As Decimal = 0

        ' Unbinds once for the whole loop and rebinds once after it, instead of per row as the
        ' single-row buttons do.
        BindGrids(False)
        ' The loop ends only because AcceptChanges in each pass physically removes Rows(0); a row
        ' that was only marked Deleted would still count and would be picked up again.
        While m_Data._DataSet.Tables(0).Rows.Count > 0
            rowFind = m_Data._DataSet.Tables(0).Rows(0)
            rowTarget = _DataSelected._DataSet.Tables(0).NewRow

            If rowFind IsNot Nothing AndAlso rowTarget IsNot Nothing Then
                CopyData(rowFind, rowTarget)
                _DataSelected._DataSet.Tables(0).Rows.Add(rowTarget)
                rowFind.Delete()
                m_Data._DataSet.AcceptChanges()
                _DataSelected._DataSet.AcceptChanges()
                If m_bRecomputeTotal = False Then
                    txtTotal.Value += g_GetFieldDecimal(rowTarget("dTotal"))
                End If
            End If

        End While
        BindGrids(True)

        If m_bRecomputeTotal Then
            txtTotal.Value = 0
            For Each rowLine As DataRow In _DataSelected._DataSet.Tables(0).Rows
                txtTotal.Value += g_GetFieldDecimal(rowLine("dTotal"))
            Next
            m_bRecomputeTotal = False
        End If

    End Sub

    Private Sub btnRemoveAll_Click(sender As System.Object, e As System.EventArgs) Handles btnRemoveAll.Click

        Dim rowFind As DataRow
        Dim rowTarget As DataRow
        Dim lSelectedID As Decimal = 0

        BindGrids(False)
        While _DataSelected._DataSet.Tables(0).Rows.Count > 0
            rowFind = _DataSelected._DataSet.Tables(0).Rows(0)
            rowTarget = m_Data._DataSet.Tables(0).NewRow

            If rowFind IsNot Nothing AndAlso rowTarget IsNot Nothing Then
                CopyData(rowFind, rowTarget)
                m_Data._DataSet.Tables(0).Rows.Add(rowTarget)
                rowFind.Delete()
                m_Data._DataSet.AcceptChanges()
                _DataSelected._DataSet.AcceptChanges()
            End If
        End While
        BindGrids(True)

        ' The selected table is empty after the loop, so zero is set directly instead of being
        ' summed.
        txtTotal.Value = 0
        m_bRecomputeTotal = False

    End Sub

    Private Sub btnNext_Click(sender As System.Object, e As System.EventArgs) Handles btnNext.Click

        ' The amount is checked before the row count, so an empty selection reports the zero-total
        ' message first, since its total is 0.
        If txtTotal.Value > 0 Then
            If _DataSelected._DataSet.Tables(0).Rows.Count > 0 Then

                For Each rowLine As DataRow In _DataSelected._DataSet.Tables(0).Rows
                    ' Selected IDs 12 and 15 with an empty list give ",12,15".
                    _OrderLineIDList += "," & g_GetFieldDecimal(rowLine("ID")).ToString
                Next

                _Total = txtTotal.Value
                _OK = True
                Me.Close()

            Else
                MessageBox.Show("Please, select one product.", "Attention")
            End If
        Else
            MessageBox.Show("The total amount cannot be zero.", "Attention")
        End If

    End Sub

    '-------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' _OK keeps its False default, which is how the caller tells a cancel from Next.
        Me.Close()
    End Sub
    '-------------------------------------------------------------------------
    Private Sub InitTable()
        Dim strSQL As String = ""
        Dim sAfterFromSQL As String = ""

        ' The grid is detached before the old data it shows is disposed.
        grdOrderDetail.DataSource = Nothing
        If Not m_Data Is Nothing Then m_Data.Dispose()
        m_Data = New clsData

        ' Builds the line description by joining group, variation and food text with spaces, with
        ' a missing group or variation giving an empty part. _OrderID is written into the SQL as
        ' number text.
        strSQL += _
                "   SELECT tOrderLine.ID, tOrderLine.dPiece, " & _
                "         tOrderLine.dVAT, tOrderLine.dTotal, " & _
                "         isnull(tFoodGroup.Descr,'') + ' '  + ISNULL(tVariation.Descr, '') + ' ' + tFood.Descr FoodDescr, " & _
                "         tOrderLine.dItemPrice, tFood.TaxTableID, tOrderLine.FoodID, tOrderLine.IsMultiQty " & _
                "     FROM tOrderLine  " & _
                "  left join tFood on tOrderLine.FoodID = tFood.ID  " & _
                "  left join tOLVariation on tOLVariation.OrderLineID = tOrderLine.ID  " & _
                "  left join tFoodVariation on tOLVariation.FoodVariationID = tFoodVariation.ID  " & _
                "  left join tVariation on tFoodVariation.VariationID = tVariation.ID  " & _
                "  left join tFoodGroup on tFoodGroup.ID = tFood.FoodGroupID    " & _
                "    WHERE tOrderLine.OrderID = " & _OrderID.ToString & "  " & _
                "  AND tOrderLine.dTotal > 0  "

        m_Data._AddTable(strSQL, "tOrder", "ID")
        PrepareDataset(m_Data._DataSet, m_clsDataManager, grdOrderDetail)

        grdOrderDetail.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        m_clsDataManager.SetGridVisuals(grdOrderDetail)

        ' The extra condition is never true, so the selected side gets the same columns as the
        ' query but starts empty.
        _DataSelected._AddTable(strSQL & " AND 0=1 ", "tOrder", "ID")
        PrepareDataset(_DataSelected._DataSet, m_clsDataManagerSelected, grdOrderDetailSelected)

        grdOrderDetailSelected.DataSource = m_clsDataManagerSelected.p_DataSet.Tables(0)
        m_clsDataManagerSelected.SetGridVisuals(grdOrderDetailSelected)

    End Sub
    '-------------------------------------------------------------------------
    ''' <summary>
    ''' Unbinds both grids before a move or an amount's edit (False) and binds and lays them out again
    ''' after it (True), as InitTable does at Load. Mono scrolls a bound grid to its current cell at each
    ''' row added, deleted or accepted, counting the hidden columns as shown: it scrolled past Descr and
    ''' Total, or back.
    ''' </summary>
    Private Sub BindGrids(ByVal bBind As Boolean)
        grdOrderDetail.DataSource = If(bBind, m_clsDataManager.p_DataSet.Tables(0), Nothing)
        grdOrderDetailSelected.DataSource = If(bBind, m_clsDataManagerSelected.p_DataSet.Tables(0), Nothing)
        If bBind Then
            m_clsDataManager.SetGridVisuals(grdOrderDetail)
            m_clsDataManagerSelected.SetGridVisuals(grdOrderDetailSelected)
        End If
    End Sub
    '-------------------------------------------------------------------------
    Private Function PrepareDataset(ByVal ds As DataSet, ByRef clsDataManager As clsManageData, ByVal the_grd As DataGridView) As Boolean
        Dim bOK As Boolean = False
        Dim sTableName As String = "tOrder"

        Try

            ' Disposes the manager the caller's field held; because the argument is ByRef, the new
            ' manager replaces that field.
            If clsDataManager IsNot Nothing Then clsDataManager.Dispose()

            clsDataManager = clsManageData.GetNewManager(sTableName)

            If clsDataManager IsNot Nothing Then
                clsDataManager.p_DataSet = ds

                With clsDataManager
                    ' Column names must match the query's columns and the names CopyData uses.
                    ' Only dTotal and FoodDescr are passed True with a width and a format; every
                    ' other column gets False and width 0.
                    .AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                    .AddColumn("dPiece", enumDataType.DecimalType, "dPiece", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                    .AddColumn("dVAT", enumDataType.DecimalType, "VAT", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                    .AddColumn("dTotal", enumDataType.DecimalType, "Total", True, 90, "N2", 2, DataGridViewContentAlignment.MiddleLeft)
                    .AddColumn("FoodDescr", enumDataType.StringType, "Descr", True, 280, "", 0, DataGridViewContentAlignment.MiddleLeft)
                    .AddColumn("dItemPrice", enumDataType.DecimalType, "dItemPrice", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                    .AddColumn("TaxTableID", enumDataType.DecimalType, "TaxTableID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                    .AddColumn("FoodID", enumDataType.DecimalType, "FoodID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                    .AddColumn("IsMultiQty", enumDataType.BooleanType, "IsMultiQty", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                End With

                the_grd.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                bOK = True

            End If

        Catch ex As Exception
            ' On any failure the error is shown and False is returned, with the manager left as
            ' far as it got.
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return bOK

    End Function

    Private Sub CopyData(SourceDataRow As DataRow, ByRef TargetDataRow As DataRow)

        ' Copies all nine query columns, including ID, so a line keeps its order line ID on either
        ' side and Next reports the original IDs.
        TargetDataRow.Item("ID") = SourceDataRow.Item("ID")
        TargetDataRow.Item("dPiece") = SourceDataRow.Item("dPiece")
        TargetDataRow.Item("dVAT") = SourceDataRow.Item("dVAT")
        TargetDataRow.Item("dTotal") = SourceDataRow.Item("dTotal")
        TargetDataRow.Item("FoodDescr") = SourceDataRow.Item("FoodDescr")
        TargetDataRow.Item("dItemPrice") = SourceDataRow.Item("dItemPrice")
        TargetDataRow.Item("TaxTableID") = SourceDataRow.Item("TaxTableID")
        TargetDataRow.Item("FoodID") = SourceDataRow.Item("FoodID")
        TargetDataRow.Item("IsMultiQty") = SourceDataRow.Item("IsMultiQty")

    End Sub


End Class
