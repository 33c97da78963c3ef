' Lets the user pick one food from a bundle and hands the choice back through public fields that
' the caller reads after the form closes. On load it queries the bundle's foods into a grid, with
' reserved pieces per food and an unavailable marker. The grid refuses to select foods whose
' tracked stock is used up. On confirm, the row's values are copied into the fields. When the food
' has several variations in the bundle, a variation dialog overrides the variation and price, or
' cancels the result; _OK tells the caller whether the fields hold a pick.
Imports BrabeLio.clsManageData

Public Class frmSelectFood
    ''' <summary>
    ''' Bundle whose foods are listed. It is set by the constructor and spliced into both queries,
    ''' so it must be set before Load runs.
    ''' </summary>
    Public _BundleID As Decimal
    ''' <summary>
    ''' Holds the dataset behind the grid and is replaced each time InitTableFoodBundleDetail runs.
    ''' </summary>
    Public m_DataBundleDetail As New clsData
    Private m_clsDataManagerBundleDetail As clsManageData = Nothing
    ''' <summary>
    ''' This and the following output fields are filled by btnReturnSelected_Click and only mean
    ''' something to the caller when _OK is True.
    ''' </summary>
    Public _FoodVariationID As Decimal = 0
    Public _FoodVariationDescr As String = ""
    Public _FoodDescr As String = ""
    Public _FoodGroupDescr As String = ""
    Public _FoodID As Decimal = 0
    Public _FoodVAT As Decimal = 0
    Public _TaxTableID As Decimal = 0
    Public _hasQtyAvailability As Boolean = False
    ''' <summary>
    ''' True only after a confirmed row whose variation step, if one was needed, was also confirmed.
    ''' </summary>
    Public _OK As Boolean = False
    ''' <summary>
    ''' Raised while SelectionChanged clears the selection itself, so the SelectionChanged events
    ''' fired by ClearSelection and CurrentCell = Nothing skip the check instead of re-entering it.
    ''' </summary>
    Public _bForceUnselect As Boolean = False
    ''' <summary>
    ''' Used by the bundle query to fetch localized item 14 as the unavailable label, so it has to
    ''' be resolved before InitTableFoodBundleDetail runs.
    ''' </summary>
    Private m_LanguageFormID As Decimal = 0
    ''' <summary>
    ''' Starts as the highest variation price of the food in the bundle. It is replaced by the
    ''' chosen variation's price when the variation dialog is confirmed.
    ''' </summary>
    Public _CurrentFoodPrice As Decimal = 0

    Public Sub New(BundleID As Decimal)
        InitializeComponent()
        Me._BundleID = BundleID
    End Sub

    Private Sub frmSelectFood_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'Getting forms ID from constant or other solution.
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)

        ' Must follow the form ID lookup, because the query text embeds the localized label.
        InitTableFoodBundleDetail()

        Call g_cLanguage._ProcessForm(Me)
        Call g_SetIcon(Me)
    End Sub

    Private Sub grdBundleDetail_RowsAdded(sender As Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdBundleDetail.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdBundleDetail.Rows(i).Height = 32
        Next
    End Sub

    Private Sub grdBundleDetail_SelectionChanged(sender As Object, e As EventArgs) Handles grdBundleDetail.SelectionChanged
        ' The flag stops the selection change caused by the clearing below from running this check
        ' again.
        If _bForceUnselect = False AndAlso grdBundleDetail.SelectedRows.Count > 0 Then
            Dim oRow As DataGridViewRow

            oRow = grdBundleDetail.SelectedRows.Item(0)

            If g_GetFieldBoolean(oRow.Cells("hasQtyAvailability").Value) Then
                ' Example: with 10 available and 10 pieces reserved, 10 > 10 fails and the
                ' selection is cleared; with 9.5 reserved it stays. SumPieces is 0 when the food
                ' has no open order lines. Rows without availability tracking are always
                ' selectable.
                If g_GetFieldDecimal(oRow.Cells("dAvailableQty").Value) > g_GetFieldDecimal(oRow.Cells("SumPieces").Value) Then
                    'a ok, are some pieces left
                Else
                    _bForceUnselect = True
                    grdBundleDetail.ClearSelection()
                    grdBundleDetail.CurrentCell = Nothing
                    _bForceUnselect = False
                End If
            End If
        End If
    End Sub

    Private Sub btnReturnSelected_Click(sender As System.Object, e As System.EventArgs) Handles btnReturnSelected.Click
        ' With nothing selected the click does nothing.
        If grdBundleDetail.SelectedRows.Count > 0 Then
            Dim l_FoodVariationID As Decimal = 0
            Dim oRow As DataGridViewRow

            oRow = grdBundleDetail.SelectedRows.Item(0)

            Dim h_frmSelectVariation As frmSelectVariation

            If Not oRow Is Nothing Then
                _FoodVariationID = oRow.Cells("FoodVariationID").Value
                _FoodVariationDescr = "" 'get the variation from the other grid
                _OK = True
                _FoodID = oRow.Cells("FoodID").Value
                _FoodVAT = g_GetFieldDecimal(oRow.Cells("FoodVAT").Value)
                _FoodDescr = g_GetFieldText(oRow.Cells("FoodDescr").Value, "")
                _FoodGroupDescr = g_GetFieldText(oRow.Cells("FoodGroupDescr").Value, "")
                _hasQtyAvailability = g_GetFieldBoolean(oRow.Cells("hasQtyAvailability").Value)
                _TaxTableID = g_GetFieldDecimal(oRow.Cells("TaxTableID").Value)
                ' MaxPrice is the highest dPrice among this food's variations listed in the
                ' bundle. It is kept only when no variation dialog follows.
                _CurrentFoodPrice = g_GetFieldDecimal(oRow.Cells("MaxPrice").Value)

                ' VariationCnt counts the food's bundle entries joined to tVariation. With 0 or 1,
                ' the row's own FoodVariationID and MaxPrice stand. Example: a food listed with
                ' two variations gives 2 and opens the dialog.
                If g_GetFieldInteger(oRow.Cells("VariationCnt").Value) > 1 Then
                    ' The dialog receives only the non-deleted variations of this food that this
                    ' bundle references, and it opens at the mouse position.
                    h_frmSelectVariation = New frmSelectVariation(clsMessageProcessor.enumType.Unknown, Cursor.Position, GetVariationsList(g_GetFieldDecimal(oRow.Cells("FoodID").Value)))
                    h_frmSelectVariation._ParentButton = Nothing
                    h_frmSelectVariation._ChildButtonHeight = 30
                    h_frmSelectVariation._ChildButtonWidth = 28
                    h_frmSelectVariation.ShowDialog()

                    If h_frmSelectVariation._OK Then
                        _FoodVariationID = h_frmSelectVariation._VariationID
                        _FoodVariationDescr = h_frmSelectVariation._VariationDescr
                        _CurrentFoodPrice = h_frmSelectVariation._dPrice
                    Else
                        ' Cancelling the variation dialog voids the whole pick, even though the
                        ' food fields above stay filled.
                        _OK = False
                    End If
                End If

                ' The form closes in both outcomes, and the caller tells them apart by _OK.
                Me.Close()
            Else
                MessageBox.Show("Please, select a food.", "Attention", MessageBoxButtons.OK)
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        _OK = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid data. It disposes the previous clsData, runs the bundle query, registers
    ''' columns through a fresh manager and binds the grid.
    ''' </summary>
    Private Sub InitTableFoodBundleDetail()
        Dim l_sSql As String = ""

        If m_DataBundleDetail IsNot Nothing Then
            m_DataBundleDetail.Dispose()
        End If

        m_DataBundleDetail = New clsData

        ' Returns one row per food in the bundle, grouped by FoodID, with the largest detail ID
        ' and variation ID. Q1 sums dPiece per food over order lines with bQuantityComputed = 0 in
        ' orders of status 0, 1 or 2. The unavailable suffix is added when availability is tracked
        ' and the available quantity is at most that sum, the same test SelectionChanged applies.
        ' Single quotes in the label are doubled so it stays inside the SQL literal. Rows are
        ' ordered by group description, then food order.
        l_sSql = "    SELECT MAX(tFoodBundleDetail.ID) ID, " &
                 " MAX(tFoodBundleDetail.FoodVariationID) FoodVariationID, tFoodVariation.FoodID, count(tVariation.ID) VariationCnt, " &
                 "         isnull(tFoodGroup.Descr, '') + ' -> ' + isnull(tFood.Descr, '') " &
                 " +          CASE WHEN tFood.hasQtyAvailability = 1 AND tFood.dAvailableQty <= isnull(Q1.SumPieces,0) THEN ' (" & Replace(g_cLanguage._GetStringByControlID(m_LanguageFormID, 14, "Unavailable"), "'", "''") & ")' ELSE '' END Descr, " &
                 "               tFood.dVAT FoodVAT, tFood.Descr FoodDescr, tFoodGroup.Descr FoodGroupDescr, " & _
                           "         tFood.hasQtyAvailability, tFood.dAvailableQty, isnull(Q1.SumPieces,0) SumPieces, " & _
                           "         tFood.TaxTableID, MAX(tFoodVariation.dPrice) MaxPrice " & _
                           "            FROM tFoodBundleDetail " & _
                        "        left join tFoodBundle on tFoodBundle.ID = tFoodBundleDetail.FoodBundleID " & _
                        "        left join tFoodVariation on tFoodVariation.ID  = tFoodBundleDetail.FoodVariationID " & _
                        "        left join tVariation on tVariation.ID = tFoodVariation.VariationID " & _
                        "        left join tFood on tFoodVariation.FoodID  = tFood.ID " & _
                        "        left join tFoodGroup on tFood.FoodGroupID   = tFoodGroup.ID " & _
                        "        LEFT JOIN   " & _
                        " ( SELECT tOrderLine.FoodID, SUM(tOrderLine.dPiece) SumPieces " & _
                        "FROM tOrderLine " & _
                        "      LEFT JOIN tOrder ON tOrderLine.OrderID = tOrder.ID " & _
                        "    WHERE tOrderLine.bQuantityComputed = 0  " & _
                        "AND tOrder.iStatus IN (0,1,2)  " & _
                        "    GROUP BY tOrderLine.FoodID   " & _
                        "   )Q1 ON Q1.FoodID = tFoodVariation.FoodID " & _
                        "    WHERE tFoodBundleDetail.isdeleted = 0 AND  tFoodBundle.ID=" & Me._BundleID & _
                        "  GROUP BY tFoodVariation.FoodID, " & _
                        "           isnull(tFoodGroup.Descr, '') + ' -> ' + isnull(tFood.Descr, ''),  " & _
                        "         tFood.dVAT, tFood.Descr, tFoodGroup.Descr, tFood.iOrder, tFood.hasQtyAvailability, tFood.dAvailableQty,  Q1.SumPieces, tFood.TaxTableID  " & _
                        "     ORDER BY tFoodGroup.Descr,tFood.iOrder     "

        'add datas to the dataset
        m_DataBundleDetail._AddTable(l_sSql, "tFoodBundleDetail", "ID")
        ' The manager must exist before the next lines, which read its p_DataSet and apply its
        ' grid visuals.
        PrepareDatasetBundleDetail(m_DataBundleDetail._DataSet)
        ' Binds through the manager's p_DataSet, which PrepareDatasetBundleDetail has just set to
        ' the dataset filled above.
        grdBundleDetail.DataSource = m_clsDataManagerBundleDetail.p_DataSet.Tables("tFoodBundleDetail")
        m_clsDataManagerBundleDetail.SetGridVisuals(grdBundleDetail)

    End Sub

    ''' <summary>
    ''' Returns True only when a manager was obtained and every column was registered. Any exception
    ''' is shown in a message box and gives False.
    ''' </summary>
    Private Function PrepareDatasetBundleDetail(ByVal ds As DataSet) As Boolean
        Dim l_bRet As Boolean = False
        Dim l_sTableName As String = "tFoodBundleDetail"

        Try
            'Get a new manager
            If m_clsDataManagerBundleDetail IsNot Nothing Then
                ' The previous manager is disposed before it is replaced, so repeated
                ' initialisation keeps only one.
                m_clsDataManagerBundleDetail.Dispose()
            End If

            m_clsDataManagerBundleDetail = clsManageData.GetNewManager(l_sTableName)

            If m_clsDataManagerBundleDetail IsNot Nothing Then
                m_clsDataManagerBundleDetail.p_DataSet = ds
                'Setup columns
                m_clsDataManagerBundleDetail.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                ' Column names must match the query aliases and the cell names the click and
                ' selection handlers read.
                m_clsDataManagerBundleDetail.AddColumn("FoodVariationID", enumDataType.DecimalType, "FoodVariationID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerBundleDetail.AddColumn("FoodID", enumDataType.DecimalType, "FoodID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerBundleDetail.AddColumn("VariationCnt", enumDataType.IntegerType, "VariationCnt", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                ' Descr is the only column registered with True, a width of 450 and 0 in the later
                ' numeric slot; the rest pass False, 0 and -1.
                m_clsDataManagerBundleDetail.AddColumn("Descr", enumDataType.StringType, "Description", True, 450, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerBundleDetail.AddColumn("FoodVAT", enumDataType.DecimalType, "FoodVAT", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerBundleDetail.AddColumn("FoodDescr", enumDataType.StringType, "FoodDescr", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerBundleDetail.AddColumn("FoodGroupDescr", enumDataType.StringType, "FoodGroupDescr", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerBundleDetail.AddColumn("hasQtyAvailability", enumDataType.BooleanType, "hasQtyAvailability", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerBundleDetail.AddColumn("dAvailableQty", enumDataType.DecimalType, "dAvailableQty", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerBundleDetail.AddColumn("SumPieces", enumDataType.DecimalType, "SumPieces", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerBundleDetail.AddColumn("TaxTableID", enumDataType.DecimalType, "TaxTableID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerBundleDetail.AddColumn("MaxPrice", enumDataType.DecimalType, "MaxPrice", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                l_bRet = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return l_bRet
    End Function

    ''' <summary>
    ''' Builds the list for the variation dialog: each non-deleted variation of the food that a
    ''' non-deleted entry of this bundle references. It returns an empty list when none match and
    ''' Nothing when the query or a conversion throws. The data object is disposed in Finally on
    ''' every path.
    ''' </summary>
    Private Function GetVariationsList(ByVal FoodID As Decimal) As List(Of clsFoodVariation)
        Dim l_FoodVariation As clsFoodVariation
        Dim l_rReturn As List(Of clsFoodVariation) = Nothing
        Dim l_sSql As String = ""
        Dim l_tData As clsData = Nothing
        Dim l_Row As DataRow

        Try
            l_rReturn = New List(Of clsFoodVariation)
            l_tData = New clsData
            l_sSql = "    SELECT tFoodVariation.ID, tFoodVariation.Descr, tFoodVariation.VariationID, tVariation.Descr VariationDescr, " & _
                           "           tFoodVariation.dPrice, tFoodVariation.iPiece, tFoodVariation.dQty, tFoodVariation.sNo " & _
                           "           FROM tFoodVariation " & _
                        "         left join tVariation on tFoodVariation.VariationID = tVariation.ID " & _
                        "        WHERE tFoodVariation.IsDeleted=0 AND tFoodVariation.FoodID = " & FoodID.ToString & _
                        "    AND tFoodVariation.ID IN (SELECT tFoodBundleDetail.FoodVariationID FROM tFoodBundleDetail " & _
                        "                                  WHERE tFoodBundleDetail.isdeleted = 0 AND tFoodBundleDetail.FoodBundleID = " & Me._BundleID & " ) " & _
                        "     "

            l_tData._AddTable(l_sSql, "tFoodVariation", "ID")

            For Each l_Row In l_tData._DataSet.Tables(0).Rows
                ' ID, dPrice, iPiece and dQty go through CDec and VariationDescr through CType, so
                ' a null in any of them throws and makes the whole result Nothing. Descr,
                ' VariationID and sNo fall back to defaults through the g_GetField helpers.
                l_FoodVariation = New clsFoodVariation(CDec(l_Row("ID")), g_GetFieldText(l_Row("Descr"), ""), g_GetFieldDecimal(l_Row("VariationID")), CType(l_Row("VariationDescr"), String), CDec(l_Row("dPrice")), CDec(l_Row("iPiece")), CDec(l_Row("dQty")), g_GetFieldText(l_Row("sNo"), ""))
                l_rReturn.Add(l_FoodVariation)
            Next

            'Finished processing the food variations of this food
        Catch ex As Exception
            l_rReturn = Nothing
        Finally
            If l_tData IsNot Nothing Then
                l_tData.Dispose()
            End If
        End Try

        Return l_rReturn
    End Function

    ''' <summary>
    ''' Centres the form horizontally on the primary screen's working area and puts its top 15% of
    ''' the way down. Manual start position keeps these coordinates from being overridden.
    ''' </summary>
    Private Sub FixPosition()
        Dim screen_width As Integer = Screen.PrimaryScreen.WorkingArea.Width()
        Dim screen_height As Integer = Screen.PrimaryScreen.WorkingArea.Height()

        Me.StartPosition = FormStartPosition.Manual
        ' Example: a working width of 1920 and a form width of 800 give Left 560, and a working
        ' height of 1040 gives Top 156. Fractional results are rounded when assigned to the
        ' Integer properties.
        Me.Left = (screen_width / 2) - (Me.Width / 2)
        Me.Top = screen_height * 0.15
    End Sub

End Class
