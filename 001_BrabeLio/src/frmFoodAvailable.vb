' Manages food stock on two tabs: one edits available quantities, and the other toggles the
' availability and dish-of-day flags for the foods of a chosen group. On load the form fills the
' group combo and restores the group index kept in a shared field from an earlier instance. The
' quantity tab's Accept and the availability tab's Accept each write their dirty child rows
' through a new data context and submit once. Each then sends "ID#value" pairs to the web service
' and compares the number it returns with the count of rows sent. Option Compare Text makes the
' group-name match in the combo handler case-insensitive.
Option Compare Text
Public Class frmFoodAvailable
    Private m_LanguageFormID As Decimal = 0
    ''' <summary>
    ''' Holds a deferred query, so each For Each over it runs the query again against the data
    ''' context created in FillCombo.
    ''' </summary>
    Private m_FoodGroupList As IQueryable(Of tFoodGroup) = Nothing
    Public _bRefresh_Catalog As Boolean = False
    ''' <summary>
    ''' Shared, so the choice outlives a closed form; -1 means no group has been chosen yet.
    ''' </summary>
    Public Shared s_LastFoodGroup As Integer = -1
    Private Sub frmFoodAvailable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        UcFoodQtyAvailability1._StartingSizeCildren.Height = 50
        UcFoodQtyAvailability1._LoadFood("")
        ' The combo must be filled before the index is restored. Setting SelectedIndex raises
        ' SelectedIndexChanged, which loads that group's foods.
        FillCombo()
        If s_LastFoodGroup >= 0 AndAlso s_LastFoodGroup < cmbFoodGroup.Items.Count Then
            cmbFoodGroup.SelectedIndex = s_LastFoodGroup
        End If
        ' With no quantity rows loaded, the form opens on the tab at index 1 instead.
        If UcFoodQtyAvailability1._Count = 0 Then
            Me.TabControl1.SelectedIndex = 1
        End If
        g_SetIcon(Me)
    End Sub

    Private Sub cmbFoodGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFoodGroup.SelectedIndexChanged
        UcFoodAvailability1._StartingSizeCildren.Height = 50
        Try
            If Not m_FoodGroupList Is Nothing Then
                ' The loop does not stop at the first match, so if two groups share a description
                ' the last one wins. If nothing matches, _FoodGroupID keeps its previous value.
                For Each item As tFoodGroup In m_FoodGroupList
                    If item.Descr = cmbFoodGroup.Text Then
                        UcFoodAvailability1._FoodGroupID = item.ID
                        s_LastFoodGroup = cmbFoodGroup.SelectedIndex
                    End If
                Next
            End If
            UcFoodAvailability1._LoadFood("")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attention")
        End Try

    End Sub
    Private Sub btnResetAllValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetAllValues.Click
        ' Only rows with a nonzero quantity are zeroed and marked dirty, so Accept later writes
        ' just those.
        For Each it As ucItemFoodQtyAvailability In (UcFoodQtyAvailability1._Children)
            If it._dQty <> 0 Then
                it._dQty = 0
                it._QtyLabel.Text = "0"
                it._bDirty = True
            End If
        Next
    End Sub

    Private Sub btnAcceptChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAcceptChanges.Click
        Try
            Dim iWeekday As Integer
            iWeekday = Weekday(Now, vbMonday)
            Dim strProductCodeQty As String = ""
            Dim iProductCount As Integer = 0
            Dim muDataContext As New BrabeLioDataContext(g_strConnectionString)
            For Each it As ucItemFoodQtyAvailability In Me.UcFoodQtyAvailability1._Children
                If it._bDirty Then
                    ' History is recorded only when the quantity rises, and each food keeps at
                    ' most three type-0 rows. For example, going from 5 to 8 stores 3: as a new
                    ' row while fewer than three exist, otherwise by overwriting the oldest row by
                    ' dtDate.
                    If it._dQty > it._dQtyOriginal Then

                        Dim dtOld = From t In muDataContext.tFoodAvailableFreqs Where t.FoodID = it._ID AndAlso t.iType = 0 Order By t.dtDate

                        Dim row_new As tFoodAvailableFreq

                        ' Count runs the query against the database, and First then takes the
                        ' oldest row because of the Order By.
                        If dtOld Is Nothing OrElse dtOld.Count < 3 Then
                            row_new = New tFoodAvailableFreq
                            row_new.dtDate = Now
                            row_new.dQty = it._dQty - it._dQtyOriginal
                            row_new.iType = 0
                            row_new.iFactor = 0
                            row_new.FoodID = it._ID
                            muDataContext.tFoodAvailableFreqs.InsertOnSubmit(row_new)

                        Else
                            row_new = dtOld.First

                            row_new.dtDate = Now
                            row_new.dQty = (it._dQty - it._dQtyOriginal)
                        End If

                    End If

                    ' The food's quantity is updated for every dirty row, whether it went up or
                    ' down, but only rows found in tFoods are sent to the web service.
                    Dim row_food = (From t In muDataContext.tFoods Where t.ID = it._ID).FirstOrDefault
                    If Not row_food Is Nothing Then
                        row_food.dAvailableQty = it._dQty
                        ' Builds a string like "!12#3!15#0". The leading "!" is removed before
                        ' sending.
                        strProductCodeQty = strProductCodeQty & "!" & row_food.ID.ToString & "#" & row_food.dAvailableQty.ToString
                        iProductCount += 1
                    End If
                End If

            Next
            ' All inserts and updates are committed together before the web call, so a failed web
            ' update leaves the local changes in place.
            muDataContext.SubmitChanges()
            If strProductCodeQty.Length > 0 Then
                Dim s As KitchenWS.km_server = clsSynch._GetWebServer()
                Dim strRes As String = ""
                strProductCodeQty = strProductCodeQty.Substring(1)
                ' Turns comma decimal separators into dots, e.g. "12#2,5" becomes "12#2.5".
                strProductCodeQty = strProductCodeQty.Replace(",", ".")
                strRes = s.set_foodqty(strProductCodeQty, g_iCurrentApp_StoreNumber, clsSynch._GetVerificationString)
                ' The reply must be numeric and equal to the number of rows sent, or else a
                ' localized warning is shown. The form closes either way.
                If IsNumeric(strRes) AndAlso Integer.Parse(strRes) = iProductCount Then

                Else
                    MessageBox.Show(g_cLanguage._GetStringByControlID(300000, 23, "Fail to update the product quantities of the eShop"), "Attention")
                End If
            End If
            ' Reached only without an exception. On an error the message is shown and the form
            ' stays open.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attention")
        End Try


    End Sub

    Private Sub btnAcceptChanges2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAcceptChanges2.Click
        Try
            Dim iWeekday As Integer
            iWeekday = Weekday(Now, vbMonday)
            Dim strProductAvailable As String = ""
            Dim iProductCount As Integer = 0
            Dim muDataContext As New BrabeLioDataContext(g_strConnectionString)
            For Each it As ucItemFoodAvailability In Me.UcFoodAvailability1._Children
                If it._bDirty Then
                    Dim row = (From t In muDataContext.tFoods Where t.ID = it._ID).FirstOrDefault
                    If Not row Is Nothing Then
                        row.IsAvailable = it._IsAvailable
                        row.IsDishOfDay = it._IsDishOfDay

                        ' Only availability is sent, as an integer. The dish-of-day flag is saved
                        ' only to the database.
                        strProductAvailable = strProductAvailable & "!" & row.ID.ToString & "#" & g_GetFieldInteger(row.IsAvailable).ToString
                        iProductCount += 1

                    End If

                    ' Set for every dirty row, even when its food row is missing. It is public so
                    ' the caller can read it after the form closes.
                    _bRefresh_Catalog = True
                End If
            Next
            muDataContext.SubmitChanges()
            ' Unlike the quantity tab, this tab calls the web service only when g_bWebPageOnOff is
            ' set.
            If strProductAvailable.Length > 0 AndAlso g_bWebPageOnOff Then
                Dim s As KitchenWS.km_server = clsSynch._GetWebServer()
                Dim strRes As String = ""
                strProductAvailable = strProductAvailable.Substring(1)
                strProductAvailable = strProductAvailable.Replace(",", ".")
                strRes = s.set_food_isavailable(strProductAvailable, g_iCurrentApp_StoreNumber, clsSynch._GetVerificationString)
                If IsNumeric(strRes) AndAlso Integer.Parse(strRes) = iProductCount Then

                Else
                    MessageBox.Show(g_cLanguage._GetStringByControlID(300000, 23, "Fail to update the product quantities of the eShop"), "Attention")
                End If


            End If

            ' Reloads the list after saving, and the form stays open.
            UcFoodAvailability1._InitList("")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attention")
        End Try


    End Sub


    Private Sub btnResetAllValues2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnResetAllValues2.Click
        ' Reloads the list, which drops any unsaved availability edits.
        UcFoodAvailability1._InitList("")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, btnCancel2.Click
        Me.Close()

    End Sub
    Private Sub FillCombo()
        Try
            Dim muDataContext As New BrabeLioDataContext(g_strConnectionString)
            ' Only groups that are not deleted and are marked for the web appear, added to the
            ' combo in the order the query returns them.
            m_FoodGroupList = From t In muDataContext.tFoodGroups _
                          Where t.IsDeleted = False AndAlso t.IsForWeb = True _
                          Select t

            If Not m_FoodGroupList Is Nothing Then
                For Each row As tFoodGroup In m_FoodGroupList
                    cmbFoodGroup.Items.Add(row.Descr)
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attention")
        End Try

    End Sub
End Class
