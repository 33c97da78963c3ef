Public Class frmFoodDiscount
    ''' <summary>
    ''' Key of the discount row being edited. Zero means a new discount is created on save. After a
    ''' successful save it holds the key of the saved row, so the caller can read it back.
    ''' </summary>
    Public _FoodDiscountID As Decimal = 0
    Public _FoodID As Decimal = 0
    ''' <summary>
    ''' Set to True only after the save path finishes without an exception. Cancel and any caught
    ''' error leave it False.
    ''' </summary>
    Public _OK As Boolean = False
    Private m_LanguageFormID As Decimal = 0
    ''' <summary>
    ''' Runs parallel to the combo items by index, so SelectedIndex maps straight to an order type
    ''' key. Index 0 holds Nothing for the blank entry.
    ''' </summary>
    Private m_OrderTypeArray As New List(Of Decimal?)
    Public _Descr As String = ""
    Private m_bInitControls As Boolean = False
    Private Sub frmFoodDiscount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strError As String = ""
        Me.FixPosition()
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        ' FillCombo must run before InitControls, because InitControls looks up the stored order
        ' type in the list that FillCombo builds.
        Call FillCombo()
        Call InitControls()
        g_SetIcon(Me)
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me._OK = False
        Me.Close()
    End Sub
    Private Sub btnReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click
        If Me.cmbOrderTypeID.SelectedIndex >= 0 Then
            Try
                Dim iLoop As Integer

                Dim BrabeLioDataContext As BrabeLioDataContext = New BrabeLioDataContext(g_strConnectionString)

                With BrabeLioDataContext
                    Dim t As tFoodDiscount
                    ' The parent food is flagged dirty in the same context, so one SubmitChanges
                    ' writes both the flag and the discount. If the food is not found, nothing is
                    ' written, but the code still goes on to set _OK and close.
                    Dim p As tFood = (From r As tFood In .tFoods
                                      Where r.ID = Me._FoodID).FirstOrDefault
                    If p IsNot Nothing Then
                        p.IsDirty = True
                        ' A positive key means edit the existing row. Otherwise a new row is
                        ' queued for insert under this food.
                        If Me._FoodDiscountID > 0 Then
                            t = (From cs As tFoodDiscount In .tFoodDiscounts
                                      Where cs.ID = Me._FoodDiscountID).FirstOrDefault()
                        Else
                            t = New tFoodDiscount
                            t.FoodID = Me._FoodID
                            BrabeLioDataContext.tFoodDiscounts.InsertOnSubmit(t)
                        End If

                        If Not t Is Nothing Then
                            t.dDiscount = Me.txtdDiscount.Value

                            ' Translates the combo position into an order type key through the
                            ' parallel list. Index 0 gives Nothing.
                            t.OrderTypeID = Me.m_OrderTypeArray(Me.cmbOrderTypeID.SelectedIndex)

                            BrabeLioDataContext.SubmitChanges()

                            Me._FoodDiscountID = t.ID
                        End If
                    End If
                End With

            Catch ex As Exception
                ' Exit Sub keeps the form open with _OK unchanged, so the user can correct the
                ' input and retry.
                MessageBox.Show(ex.Message, "Error")
                Exit Sub
            End Try

            Me._OK = True

            Me.Close()

        Else

            MessageBox.Show(g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 1, "There are no Types Selected"), "Error")
        End If
    End Sub
    Private Sub cmbOrderTypeID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOrderTypeID.SelectedIndexChanged
        ' Index 0 is the blank placeholder, so saving is enabled only once a real order type is
        ' chosen.
        Me.btnReturnSelected.Enabled = (Me.cmbOrderTypeID.SelectedIndex > 0)
    End Sub
    Private Sub FillCombo()
        Try
            Dim strSQL As String = ""
            Dim cData As clsData = Nothing

            cData = New clsData

            ' Lists order types except the web pickup type and any type already used by another
            ' discount for this food. The "ID <>" clause keeps the current discount's own type
            ' selectable when editing. For a new discount the key is 0, so no row is spared by it.
            strSQL = " SELECT tOrderType.ID, tOrderType.Descr " & _
                    "          FROM tOrderType " & _
                    " WHERE tOrderType.ID <> " & g_OrderTypeID_WebPickup.ToString & _
                    "   AND tOrderType.ID NOT IN (SELECT OrderTypeID FROM tFoodDiscount WHERE FoodID = " & Me._FoodID.ToString & _
                    " AND ID <> " & Me._FoodDiscountID.ToString & _
                    "   )  "

            Call cData._AddTable(strSQL, "tFood", "ID")

            ' The placeholder goes in first so that combo indexes and list indexes stay aligned.
            Me.cmbOrderTypeID.Items.Add(" ")
            Me.m_OrderTypeArray.Add(Nothing)

            ' When the query returns no rows, only the placeholder remains.
            If Not cData Is Nothing AndAlso Not cData._DataSet Is Nothing AndAlso cData._DataSet.Tables.Count > 0 AndAlso cData._DataSet.Tables(0).Rows.Count > 0 Then

                For Each r As DataRow In cData._DataSet.Tables(0).Rows

                    Me.cmbOrderTypeID.Items.Add(g_GetFieldText(r.Item("Descr"), ""))
                    Me.m_OrderTypeArray.Add(g_GetFieldDecimal(r.Item("ID")))

                Next

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub InitControls()
        If Me._FoodDiscountID > 0 Then
            m_bInitControls = True

            Try
                Dim foodDiscount As tFoodDiscount

                Dim BrabeLioDataContext As BrabeLioDataContext = New BrabeLioDataContext(g_strConnectionString)

                With BrabeLioDataContext
                    foodDiscount = (From fd As tFoodDiscount In .tFoodDiscounts
                                      Where fd.ID = Me._FoodDiscountID).FirstOrDefault()
                End With

                If Not foodDiscount Is Nothing Then
                    Me.txtdDiscount.Value = g_GetFieldDecimal(foodDiscount.dDiscount)

                    For iLoop As Integer = 0 To Me.m_OrderTypeArray.Count - 1

                        ' Finds the position of the stored order type so the combo shows it.
                        If Me.m_OrderTypeArray(iLoop) = foodDiscount.OrderTypeID Then
                            Me.cmbOrderTypeID.SelectedIndex = iLoop
                            Exit For
                        End If

                    Next

                    ' If the stored type is not in the list, the blank placeholder is selected
                    ' instead.
                    If Me.cmbOrderTypeID.SelectedIndex < 0 Then Me.cmbOrderTypeID.SelectedIndex = 0

                End If

            Catch ex As Exception

            End Try
        End If

        m_bInitControls = False
    End Sub

    Private Sub FixPosition()
        Dim intScreenWidth As Integer = 0

        intScreenWidth = Screen.PrimaryScreen.WorkingArea.Width

        Me.StartPosition = FormStartPosition.Manual

        ' Centres the form horizontally. For example, a 1920-wide working area starting at 0 and a
        ' 600-wide form give Left = 960 - 300 = 660.
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Left + ((intScreenWidth / 2) - (Me.Width / 2)))

        ' Top depends only on the form's own height, so a 400-high form sits at 200.
        Me.Top = (Me.Height * 0.5)

    End Sub

End Class
