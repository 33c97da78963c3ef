' Builds the kitchen queue grid and keeps it current, loads users and their rights into a global
' table, and builds or saves the catalog's food-group button columns. _InitKitchenQueueTable runs
' its query on every call. It then either rebinds the grid to the new result or copies the changed
' values into the rows already shown. LoadTables clears the column list and puts every food group,
' with its foods as child buttons, into the first column, then adds empty columns for the layout.
' SaveAllFoodGroup writes each group's column and order back per user and display style.
' LoadTables suspends background drawing for its whole run and restores it in its Finally block,
' even on error.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports XTools

Partial Public Class frmKitchenDelivery
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebinds the grid in full when there is no earlier data, when the row count changed, when
    ''' bForceReload is passed, or when a row at the same position has a different ID or
    ''' OrderLineID. Otherwise it patches only the time, status and note values in place, which
    ''' keeps the grid's binding. For example, 5 shown rows against 6 queried rows means a rebind,
    ''' even if the first 5 match.
    ''' </summary>
    Public Sub _InitKitchenQueueTable(ByVal bForceReload As Boolean)

        Dim sQuerry_KitchenQueue As String = ""
        Dim DataKitchenQueue As New clsData
        Dim ctr As Integer
        Dim bChanges As Boolean
        Dim drTarget As DataRow
        Dim drScource As DataRow
        Dim rTemp As DataGridViewRow

        ' An unchecked "show all" box hides finished entries (status 2). The order-type list is
        ' pasted straight into the IN clause, so it must be a comma-separated list; an empty
        ' string adds no filter.
        Dim sTemp = ""
        If Not chkShowAllKitchenQueue.Checked Then sTemp &= " AND tKitchenQueue.iStatus <> 2 "
        If m_sOrderTypeID_KitchenQueue.Length > 0 Then sTemp &= " AND tOrder.OrderTypeID IN (" & m_sOrderTypeID_KitchenQueue & ")  "

        ' For finished entries, MinutesPrepare is the time from start to prepared; for all others
        ' it runs from start to now. Qty rounds dPiece to a whole number and appends the metric
        ' text, so 2.6 with "pcs" gives "3pcs". The ORDER BY on the queue ID lets the in-place
        ' update compare old and new rows by position.
        sQuerry_KitchenQueue = "    SELECT  tKitchenQueue.ID, tOrder.OrderNo, tFoodGroup.Descr FoodGroupDescr, tFood.Descr FoodDescr, " &
           "            ISNULL( tVariation.Descr, 'Default') VariationDescr, tKitchenQueue.dtTimeIn, " &
           "          tKitchenQueue.dtStart, DATEDIFF(minute, tKitchenQueue.dtTimeIn, GETDATE()) MinutesIn, " &
           "          CASE WHEN tKitchenQueue.iStatus = 2 THEN  DATEDIFF(minute, tKitchenQueue.dtStart, tKitchenQueue.dtPrepared) ELSE DATEDIFF(minute, tKitchenQueue.dtStart , GETDATE()) END MinutesPrepare, " &
           "            tKitchenQueue.iStatus, " &
           "          CASE tKitchenQueue.iStatus WHEN 0 THEN 'New' WHEN 1 THEN 'Modified' WHEN 2 THEN 'Finished' ELSE 'Unknown' END StatusDescr, " &
           "          tKitchenQueue.OrderLineID, tOLVariation.FoodVariationID, tOrderLine.dPiece, " &
           "          cast( CAST( round(tOrderLine.dPiece, 0) as numeric(25,0)) as nvarchar(5)) + isnull(tMetric.Descr,'') Qty, tOrderLine.iPartNo, " &
           "          tOrderLine.sNote " &
           "      FROM tKitchenQueue " &
           "    LEFT JOIN tOrderLine ON tOrderLine.ID = tKitchenQueue.OrderLineID" &
           "    LEFT JOIN tOrder ON tOrder.ID = tOrderLine.OrderID" &
           "    LEFT JOIN tFood ON tOrderLine.FoodID = tFood.ID" &
           "    LEFT JOIN tMetric ON tMetric.ID = tFood.MetricID" &
           "    LEFT JOIN tFoodGroup ON tFoodGroup.ID = tFood.FoodGroupID" &
           "    LEFT JOIN tOLVariation ON tOLVariation.OrderLineID = tOrderLine.ID" &
           "    LEFT JOIN tFoodVariation ON tOLVariation.FoodVariationID = tFoodVariation.ID  " &
           " LEFT JOIN tVariation ON tFoodVariation.VariationID = tVariation.ID     " &
           "  WHERE tOrder.iStatus not in (8, 10, 18) " & sTemp &
           "     ORDER BY tKitchenQueue.ID    "

        ' Loads the result keyed on the queue ID.
        DataKitchenQueue._AddTable(sQuerry_KitchenQueue, "tTaxTable", "ID")

        ' On the first call there is nothing to compare against. The grid is bound to the data
        ' manager's first table, so PrepareDatasetKitchenQueue must run before the DataSource is
        ' set.
        If m_DataKitchenQueue Is Nothing Then
            grdKitchenQueue.DataSource = Nothing
            m_DataKitchenQueue = DataKitchenQueue
            PrepareDatasetKitchenQueue(m_DataKitchenQueue._DataSet)
            grdKitchenQueue.DataSource = m_clsDataManagerKitchenQueue.p_DataSet.Tables(0)
            m_clsDataManagerKitchenQueue.SetGridVisuals(grdKitchenQueue)

        Else
            If DataKitchenQueue._DataSet.Tables.Count > 0 Then
                ' A different row count means entries were added or removed, so a positional patch
                ' cannot work.
                If DataKitchenQueue._DataSet.Tables(0).Rows.Count <> m_DataKitchenQueue._DataSet.Tables(0).Rows.Count OrElse bForceReload Then
                    grdKitchenQueue.DataSource = Nothing
                    ' The grid is unbound before the old data object is disposed, so it never
                    ' points at released data.
                    m_DataKitchenQueue.Dispose()
                    m_DataKitchenQueue = DataKitchenQueue
                    PrepareDatasetKitchenQueue(m_DataKitchenQueue._DataSet)
                    grdKitchenQueue.DataSource = m_clsDataManagerKitchenQueue.p_DataSet.Tables(0)
                    m_clsDataManagerKitchenQueue.SetGridVisuals(grdKitchenQueue)
                Else
                    ' Rows are matched by index, which relies on both results sharing the same ID
                    ' ordering.
                    bChanges = False
                    For ctr = 0 To DataKitchenQueue._DataSet.Tables(0).Rows.Count - 1
                        drTarget = m_DataKitchenQueue._DataSet.Tables(0).Rows(ctr)
                        drScource = DataKitchenQueue._DataSet.Tables(0).Rows(ctr)

                        ' Another entry at this position means rows shifted. The rebind is flagged
                        ' here and done after the loop.
                        If g_AreValuesDifferent(drScource("ID"), drTarget("ID")) _
                            OrElse g_AreValuesDifferent(drScource("OrderLineID"), drTarget("OrderLineID")) _
                            Then
                            bForceReload = True
                            Exit For
                        End If

                        ' MinutesIn is computed from GETDATE(), so it changes from minute to
                        ' minute even when nothing else does. dtTimeIn is copied together with it.
                        If g_AreValuesDifferent(drScource("MinutesIn"), drTarget("MinutesIn")) Then
                            drTarget("MinutesIn") = drScource("MinutesIn")
                            drTarget("dtTimeIn") = drScource("dtTimeIn")
                            bChanges = True
                        End If

                        ' MinutesPrepare and dtStart are copied as a pair, like the time-in
                        ' values.
                        If g_AreValuesDifferent(drScource("MinutesPrepare"), drTarget("MinutesPrepare")) Then
                            drTarget("MinutesPrepare") = drScource("MinutesPrepare")
                            drTarget("dtStart") = drScource("dtStart")
                            bChanges = True
                        End If

                        ' Status code and its text are copied together, so the StatusDescr column
                        ' matches iStatus.
                        If g_AreValuesDifferent(drScource("iStatus"), drTarget("iStatus")) Then
                            drTarget("iStatus") = drScource("iStatus")
                            drTarget("StatusDescr") = drScource("StatusDescr")
                            bChanges = True
                        End If

                        If g_AreValuesDifferent(drScource("sNote"), drTarget("sNote")) Then
                            drTarget("sNote") = drScource("sNote")
                            bChanges = True
                        End If
                    Next

                    If bForceReload Then
                        grdKitchenQueue.DataSource = Nothing
                        m_DataKitchenQueue.Dispose()
                        m_DataKitchenQueue = DataKitchenQueue
                        PrepareDatasetKitchenQueue(m_DataKitchenQueue._DataSet)
                        grdKitchenQueue.DataSource = m_clsDataManagerKitchenQueue.p_DataSet.Tables(0)
                        m_clsDataManagerKitchenQueue.SetGridVisuals(grdKitchenQueue)
                    Else
                        ' The grid is repainted only when at least one value was copied.
                        If bChanges Then
                            grdKitchenQueue.Refresh()
                        End If
                    End If
                End If
                ' Colours are reapplied on every call to match the current status. Modified
                ' entries (1) get a pink background and finished entries (2) get grey text. Other
                ' rows are reset only if they are still pink, which clears the highlight of an
                ' entry whose status went back to new.
                For Each rTemp In grdKitchenQueue.Rows
                    If g_GetFieldInteger(rTemp.Cells("iStatus").Value) = 1 Then
                        rTemp.DefaultCellStyle.BackColor = Color.Pink
                    ElseIf g_GetFieldInteger(rTemp.Cells("iStatus").Value) = 2 Then
                        rTemp.DefaultCellStyle.ForeColor = Color.Gray
                    Else
                        If rTemp.DefaultCellStyle.BackColor = Color.Pink Then
                            rTemp.DefaultCellStyle.BackColor = Nothing
                            rTemp.DefaultCellStyle.ForeColor = Nothing
                        End If
                    End If
                Next

            Else
                ' A query that returned no table leaves the grid empty but keeps
                ' m_DataKitchenQueue.
                grdKitchenQueue.DataSource = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' The payment button is enabled only while the current order is unpaid. Its caption comes from
    ''' the language table (IDs 107 and 23), with English fallbacks.
    ''' </summary>
    Public Sub _EnableOrderControls()

        Me.btnPayment.Enabled = Not ucOneOrderControl._IsPaid

        If Me.btnPayment.Enabled Then
            Me.btnPayment.BackColor = Nothing
            Me.btnPayment.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 107, "Payment")
        Else
            Me.btnPayment.BackColor = Color.Pink
            Me.btnPayment.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 23, "Paid")
        End If

    End Sub

    ''' <summary>
    ''' For each group in each column, creates or updates one tFoodGroupUser row keyed by selected
    ''' user, food group ID and catalog style. iColumn is 1-based, so a group in m_ColumnList(1) is
    ''' saved with iColumn 2. Everything is written by the single SubmitChanges, so an error raised
    ''' earlier writes nothing; errors are shown to the user.
    ''' </summary>
    Private Sub SaveAllFoodGroup()

        Try
            Dim iColumnNo As Integer = 0
            ' The display style's integer value is part of the key, so each style keeps its own
            ' layout.
            Dim iCatalogStyle As Integer = CInt(g_eRunningStyle)
            Dim clsColumn As clsGroupList
            Dim clsGroup As clsGroupChildList
            Dim tFGU As tFoodGroupUser


            Dim dc As New BrabeLioDataContext(g_strConnectionString)

            While iColumnNo < m_ColumnList.Count
                clsColumn = m_ColumnList(iColumnNo)

                For Each clsGroup In clsColumn._Groups

                    ' Runs one lookup query per group; new rows are queued for insert and filled
                    ' like existing ones.
                    tFGU = (From t In dc.tFoodGroupUsers Where _
                        (t.UserID = g_SelectedUserID AndAlso t.FoodGroupID = clsGroup._ParentItem._ID AndAlso _
                        t.iCatalogStyle = iCatalogStyle) _
                        Select t).FirstOrDefault

                    If tFGU Is Nothing Then
                        tFGU = New tFoodGroupUser
                        tFGU.UserID = g_SelectedUserID
                        tFGU.FoodGroupID = clsGroup._ParentItem._ID
                        tFGU.iCatalogStyle = iCatalogStyle
                        dc.tFoodGroupUsers.InsertOnSubmit(tFGU)
                    End If

                    tFGU.iColumn = iColumnNo + 1
                    tFGU.iOrder = clsGroup._iOrder

                Next

                iColumnNo = iColumnNo + 1
            End While


            dc.SubmitChanges()

        Catch ex As Exception
            g_ErrorMessage("saving food group layout", ex.Message, "Attention", False)
        End Try

    End Sub


    ''' <summary>
    ''' Reads the users and their rights into g_UserArray: at the start, and again after Setup's
    ''' Users (with its rights) closes.
    ''' </summary>
    Friend Sub LoadUsers()


        Try

            Dim dc As New BrabeLioDataContext(g_strConnectionString)

            ' A new Hashtable replaces the old one on every call, so users removed since the last
            ' load disappear.
            g_UserArray = New Hashtable

            ' Deleted users are left out.
            Dim rsUsers As IQueryable(Of tUser) = (From t In dc.tUsers Where Not t.IsDeleted Select t)

            If Not rsUsers Is Nothing Then
                Dim rTempUser As tUser
                Dim clsUser As clsUser

                For Each rTempUser In rsUsers
                    clsUser = New clsUser
                    clsUser._ID = rTempUser.ID
                    clsUser._sIDPassword = rTempUser.sIDPassword
                    clsUser._UserName = rTempUser.UserName

                    ' Keyed by user ID. A duplicate key makes Add throw, which lands in the Catch
                    ' and leaves the table partly filled.
                    g_UserArray.Add(clsUser._ID, clsUser)
                Next
            End If

            Dim rsTempRig As IQueryable(Of tUserRight) = (From t In dc.tUserRights Select t)

            If Not rsTempRig Is Nothing Then
                Dim rTempRight As tUserRight
                Dim clsUser As clsUser
                For Each rTempRight In rsTempRig
                    ' The Hashtable indexer returns Nothing for a missing key, so rights of
                    ' deleted or unknown users are skipped.
                    clsUser = g_UserArray(rTempRight.UserID)
                    If Not clsUser Is Nothing Then
                        clsUser._RightItemList.Add(New clsUserRight(rTempRight.iRightType, rTempRight.iLevel))
                    End If

                Next

            End If


        Catch ex As Exception
            ' Any exception is swallowed; g_UserArray keeps whatever was loaded before the
            ' failure.
            Dim i = 0
        End Try



    End Sub

    ''' <summary>
    ''' Each column's _Clear runs before the list is emptied. A Nothing list is left as it is.
    ''' </summary>
    Private Sub ClearAll()

        If m_ColumnList Is Nothing Then Return

        Dim ctr As Integer
        For ctr = 0 To m_ColumnList.Count - 1
            m_ColumnList(ctr)._Clear()
        Next

        m_ColumnList.Clear()

    End Sub

    ''' <summary>
    ''' Public entry point to the private loader.
    ''' </summary>
    Public Sub _LoadTables()
        LoadTables()
    End Sub

    Private Sub LoadTables()

        Try

            Dim ctrColumns As Decimal = 1
            Dim ctr As Integer = 1

            Dim dc As New BrabeLioDataContext(g_strConnectionString)

            Dim rsTemp As IQueryable(Of tFoodGroup)
            Dim rTemp As tFoodGroup
            Dim cls As clsGroupChildList

            Dim sQuerry_Food As String = ""

            Dim sQuerryParameters_Group As String = ""
            Dim sQuerryParameters_Food As String = ""

            ' Background drawing stays suspended while buttons are created; the Finally block
            ' turns it back on and invalidates the backgrounds.
            _SuspentBackroundDrawing = True
            ClearAll()


            ' Intervals are in milliseconds; the fast timer fires sooner than the normal one.
            tmrButtonDown.Interval = 1200
            tmrButtonDownFast.Interval = 800

            '*****************************************************************************************************************************************
            '*
            '*     FOOD GROUP        FOOD GROUP        FOOD GROUP        FOOD GROUP        FOOD GROUP        FOOD GROUP        FOOD GROUP        FOOD GROUP
            '*
            '*****************************************************************************************************************************************
            _SetButtonSizes()
            ' With all distances at zero, column positions depend only on button widths.
            m_ButtonDistance_X = 0
            m_ColumnDistance_X = 0
            m_Starting_X = 0
            Dim clsColumn As clsGroupList

            clsColumn = New clsGroupList
            m_ColumnList.Add(clsColumn)

            clsColumn._ID = ctrColumns
            clsColumn._DisplayStyle = g_eRunningStyle

            clsColumn._StartingPosition.X = m_Starting_X
            clsColumn._StartingPosition.Y = 0


            ' Catalog edit mode also shows inactive groups, so they can be edited.
            If g_bEditCatalogMode Then
                rsTemp = (From t In dc.tFoodGroups Where (t.IsDeleted = False) Select t)
            Else
                rsTemp = (From t In dc.tFoodGroups Where (t.IsDeleted = False) AndAlso (t.bActive = True) Select t)
            End If

            ' Groups come in query order with no ORDER BY. ctr gives them iOrder 1, 2, 3 and so on
            ' in that order.
            For Each rTemp In rsTemp

                cls = clsColumn._AddGroup(rTemp.Descr)
                cls._iOrder = ctr
                cls._DisplayStyle = g_eRunningStyle
                cls._Parent = Me
                cls._StartingPosition.X = clsColumn._StartingPosition.X
                cls._StartingPosition.Y = clsColumn._StartingPosition.Y
                cls._StartingSize.Width = _ParentButtonWidth
                cls._StartingSize.Height = _ParentButtonHeight
                cls._StartingSizeCildren.Width = _ChildButtonWidth
                cls._StartingSizeCildren.Height = _ChildButtonHeight
                Dim TEMP = cls

                'Add Parent button
                cls._InitParentButton(rTemp.ID)
                AddHandler cls._ParentItem.MouseDown, AddressOf UcItem1_MouseDown
                AddHandler cls._ParentItem.MouseMove, AddressOf UcItem1_MouseMove
                AddHandler cls._ParentItem.MouseUp, AddressOf UcItem1_MouseUp

                Dim objTestData As New clsData
                Dim dtManagerFood As New clsManageData("tFood")

                ' Outside edit mode only active foods are listed. The dish-of-day group lists
                ' every food marked as dish of day instead of its own members.
                If Not g_bEditCatalogMode Then sQuerryParameters_Food = " AND tFood.bActive = 1 "
                sQuerryParameters_Group = " AND tFood.FoodGroupID =" & rTemp.ID
                If rTemp.ID = g_Group_DishOfDay Then sQuerryParameters_Group = " AND tFood.IsDishOfDay = 1 "
                ' minPrice and maxPrice come only from non-deleted variations of each food; foods
                ' are ordered by iOrder.
                sQuerry_Food = "  SELECT tFood.ID, tFood.Descr, tFood.sNo, tFood.bActive, tFood.dVAT, tFood.bBundle, " &
         "         tFood.iType, tFood.dQuantity, tFood.dFreeEvery, tFood.dFreeQty,   " &
         "         tFood.MetricID, tMetric.Descr MetricDescr, tFood.hasQtyAvailability, tFood.TaxTableID, " &
         "         tFoodVariation.minPrice, tFoodVariation.maxPrice, tFood.IsAvailable " &
         "  FROM tFood" &
         "    LEFT JOIN tMetric ON tMetric.ID = tFood.MetricID" &
         "    LEFT JOIN (select Min(dPrice) minPrice, Max(dPrice) maxPrice, FoodID from tFoodVariation where IsDeleted = 0 group by FoodID)  tFoodVariation ON tFoodVariation.FoodID = tFood.ID " &
         "  WHERE tFood.IsDeleted = 0 " & sQuerryParameters_Group & "  " & sQuerryParameters_Food & " ORDER BY tFood.iOrder "

                objTestData._AddTable(sQuerry_Food, "tFood", "ID")

                ' In the standard style, children start right of the parent column, at twice the
                ' parent width plus g_ControlDistance.
                If g_eRunningStyle = enumDisplayChildrenStyle.Standart Then cls._StartingPositionChildren = New Point(m_Starting_X + _ParentButtonWidth * 2 + g_ControlDistance, 0)

                Dim drItem As DataRow
                Dim itemFood As ucItemFood

                For Each drItem In objTestData._DataSet.Tables(0).Rows
                    'Add Child

                    itemFood = cls._AddItem(g_GetFieldDecimal(drItem("ID")), g_GetFieldText(drItem("Descr"), "Empty"), g_GetFieldBoolean(drItem("bActive")), g_GetFieldDecimal(drItem("dVAT")), g_GetFieldBoolean(drItem("bBundle")), g_GetFieldInteger(drItem("iType")), g_GetFieldDecimal(drItem("dQuantity")), g_GetFieldDecimal(drItem("dFreeEvery")), g_GetFieldDecimal(drItem("dFreeQty")), g_GetFieldDecimal(drItem("MetricID")), g_GetFieldText(drItem("MetricDescr"), ""), g_GetFieldBoolean(drItem("hasQtyAvailability")), g_GetFieldDecimal(drItem("TaxTableID")), g_GetFieldBoolean(drItem("IsAvailable")))
                    'Add Variations
                    itemFood._AddVariations(dc)
                    ' Equal minimum and maximum show a single price; otherwise a range is shown.
                    ' For example, 4.5 and 6 give "**  4.50 - 6.00  **", and 1234.5 shows as
                    ' "1,234.50".
                    If g_GetFieldDecimal(drItem("minPrice")) = g_GetFieldDecimal(drItem("maxPrice")) Then
                        itemFood._sInfo = "**  " & g_GetFieldDecimal(drItem("minPrice")).ToString("#,###,##0.00") & "  **"
                        ToolTip1.SetToolTip(itemFood, itemFood._sInfo)
                    Else : itemFood._sInfo = "**  " & g_GetFieldDecimal(drItem("minPrice")).ToString("#,###,##0.00") & " - " & g_GetFieldDecimal(drItem("maxPrice")).ToString("#,###,##0.00") & "  **"
                        ToolTip1.SetToolTip(itemFood, itemFood._sInfo)
                    End If

                    ' Each child button gets click and press handlers; parent buttons got their
                    ' drag handlers above.
                    AddHandler itemFood.Click, AddressOf UcItem1_Click
                    AddHandler itemFood.MouseDown, AddressOf UcItem1_Child_MouseDown
                    AddHandler itemFood.MouseUp, AddressOf UcItem1_Child_MouseUp
                Next

                ctr += 1
            Next
            ' ctrColumns is now 2, the ID of the empty second column.
            ctrColumns += 1


            clsColumn = New clsGroupList

            m_ColumnList.Add(clsColumn)

            clsColumn._ID = ctrColumns
            ctrColumns = ctrColumns + 1
            clsColumn._DisplayStyle = g_eRunningStyle

            ' The second column starts one parent-plus-child width to the right of the first.
            clsColumn._StartingPosition.X = m_Starting_X + _ParentButtonWidth + _ChildButtonWidth +
                m_ColumnDistance_X + m_ButtonDistance_X
            clsColumn._StartingPosition.Y = 0

            ' Non-standard styles get a third column. ctrColumns is raised before use, so the IDs
            ' are 1, 2 and 4; in the standard style they are 1 and 2.
            If g_eRunningStyle <> enumDisplayChildrenStyle.Standart Then

                ctrColumns = ctrColumns + 1
                clsColumn = New clsGroupList
                m_ColumnList.Add(clsColumn)

                clsColumn._ID = ctrColumns
                ctrColumns = ctrColumns + 1
                clsColumn._DisplayStyle = enumDisplayChildrenStyle.Vertical2Columns

                ' The third column sits two parent-plus-child widths from the start.
                clsColumn._StartingPosition.X = m_Starting_X + _ParentButtonWidth + _ChildButtonWidth +
                    m_ColumnDistance_X * 2 + m_ButtonDistance_X * 2 + _ParentButtonWidth + _ChildButtonWidth
                clsColumn._StartingPosition.Y = 0
            End If

            ' Bundles are loaded after the group columns exist.
            LoadBundleList()


        Catch ex As Exception

        Finally

            ' Runs even after a swallowed exception, so drawing is never left suspended.
            _SuspentBackroundDrawing = False
            g_MessageProcessor._InvalidateBackrounds()

        End Try

    End Sub

End Class
