' Shows the toppings of one food as buttons in a material list and returns the chosen ones in
' _SelectedMaterialList, with _OK set to True. The constructor stores the food and variation IDs.
' Load builds the query from them and from the caller-set flags, so _OnlyForceedQuestion,
' _bAllAreFree and _bSelectAtLeastOne must be set before the form is shown. Button size comes from
' a stored factor of 1 to 5 (default 3). The smaller and bigger buttons change and save this
' factor, then redraw the list. FixPosition sizes multi-column lists and centres the form on the
' primary screen's working area.
Imports System.Data.SqlClient
Public Class frmSelectToppingMultiColumn
    Public _SelectedMaterialList As New List(Of ucItemMaterial)
    Public _OK As Boolean = False
    Private m_FoodID As Decimal
    Private m_VariationID As Decimal
    Public _ParentButton As ucItemBase
    Public _OnlyForceedQuestion As Boolean = False
    Public _OpenItemPurchaceFormOnCancel As Boolean = True
    ''' <summary>
    ''' When False, the cancel button is hidden and an empty selection is accepted on return.
    ''' </summary>
    Public _bSelectAtLeastOne As Boolean = True
    Public _bAllAreFree As Boolean = False
    Private m_LanguageFormID As Decimal = 0
    Public Sub New(ByVal FoodID As Decimal, ByVal VariationID As Decimal)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_FoodID = FoodID
        m_VariationID = VariationID
    End Sub
    Private Sub frmSelectToppingMultiColumn_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim sSQL As String = ""
        Dim sForceQuestionFilter As String = ""
        Dim sPriceFilter As String = ""
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        UcMaterialList1._bShowPrice = True
        ' Button size and font must be set before _LoadMaterials builds the list.
        SetFormSize(GetTheSizeFactor())
        UcMaterialList1._bForceCustomButtonSize = True
        If _OnlyForceedQuestion Then
            sForceQuestionFilter = " AND tTopping.bForceQuestion = 1 "
        End If
        If _bAllAreFree Then
            ' Every topping is priced at zero, whatever its stored price.
            sPriceFilter = " 0.0 dPrice"
        Else
            ' A price set for this variation overrides the topping's base price. A missing
            ' variation row gives NULL, so the topping price is used.
            sPriceFilter = " CASE WHEN  tToppingVariation.dPrice IS NOT NULL THEN tToppingVariation.dPrice ELSE tTopping.dPrice END dPrice "
        End If

        UcMaterialList1._TextAlign = ContentAlignment.MiddleLeft
        ' Q1 gives one row per material, holding its highest non-deleted MetricID, so the join
        ' adds no extra rows. ExtraID is the topping's own ID.
        sSQL = "  SELECT tMaterial.ID, tMaterial.Descr, Q1.MetricID, tTopping.ID ExtraID, " & _
         "         " & sPriceFilter & _
         "          FROM tTopping " & _
         "  LEFT JOIN tMaterial on tMaterial.ID = tTopping.MaterialID  " & _
         "  LEFT JOIN tToppingVariation on tToppingVariation.ToppingID = tTopping.ID and tToppingVariation.VariationID = " & m_VariationID.ToString & _
         "  LEFT JOIN (SELECT MAX(MetricID) MetricID, MaterialID " & _
         " FROM tMaterialMetric WHERE IsDeleted = 0 GROUP BY MaterialID " & _
         " ) Q1 " & _
         "            ON Q1.MaterialID =  tMaterial.ID  " & _
         "    WHERE tTopping.IsDeleted=0 " & _
         "    AND tTopping.FoodID = " & m_FoodID.ToString & "   " & sForceQuestionFilter & _
         "   ORDER BY tMaterial.Descr  "

        UcMaterialList1._LoadMaterials(sSQL)
        ' Widens the form to fit the list plus margins on both sides. For example, a list 600 wide
        ' with Left = 12 needs 600 + 22 × 2 = 644.
        If Me.Width < UcMaterialList1._ListSize.Width + (UcMaterialList1.Left + 10) * 2 Then
            Me.Width = UcMaterialList1._ListSize.Width + (UcMaterialList1.Left + 10) * 2
        End If
        lblMSG.Width = UcMaterialList1.Width
        lblMSG.Text = Me.Text

        ' With cancel hidden, the only way out through the form's buttons is to return a
        ' selection.
        If _bSelectAtLeastOne = False Then btnCancel.Visible = False
        FixPosition()
        g_SetIcon(me)
    End Sub

    Private Sub btnSmaller_Click(sender As System.Object, e As System.EventArgs) Handles btnSmaller.Click
        Dim newFactor As Integer = GetTheSizeFactor()
        ' One is the lower bound. For example, going from factor 3 to 2 gives 160×45 buttons in
        ' Arial 12.
        If newFactor <= 1 Then Exit Sub
        newFactor = newFactor - 1
        SetFormSize(newFactor)
        UcMaterialList1._RefreshList(True)
        ' Saved so that the next time the form opens it uses the same size.
        g_DBParameter.SetDBParameter("SelectToppingMultiCol_ButtonSizeFactor", newFactor.ToString, False, False)
    End Sub

    Private Sub btnBigger_Click(sender As System.Object, e As System.EventArgs) Handles btnBigger.Click
        Dim newFactor As Integer = GetTheSizeFactor()
        ' Five is the upper bound (220×60 buttons, Arial 16).
        If newFactor >= 5 Then Exit Sub
        newFactor = newFactor + 1
        SetFormSize(newFactor)
        UcMaterialList1._RefreshList(True)
        g_DBParameter.SetDBParameter("SelectToppingMultiCol_ButtonSizeFactor", newFactor.ToString, False, False)
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        _OK = False
        Me.Close()
    End Sub

    Private Sub btnReturnSelected_Click(sender As System.Object, e As System.EventArgs) Handles btnReturnSelected.Click
        UcMaterialList1._GetSelectedLists(_SelectedMaterialList)

        ' Runs after the control has filled the list, so the count reflects the current selection.
        If _bSelectAtLeastOne AndAlso _SelectedMaterialList.Count <= 0 Then
            MessageBox.Show("Please, select a Topping", "Attention", MessageBoxButtons.OK)
            Exit Sub
        End If

        _OK = True
        Me.Close()
    End Sub

    Private Sub FixPosition()
        Dim ScreenW = Screen.PrimaryScreen.WorkingArea.Width
        Dim ScreenH = Screen.PrimaryScreen.WorkingArea.Height
        StartPosition = FormStartPosition.Manual

        ' A multi-column list takes 96% of the working-area height (960 of 1000, for example). It
        ' is then re-laid out, and the width follows the resulting list size.
        If UcMaterialList1._ColumnNo > 1 Then
            Me.Height = ScreenH * 0.96
            UcMaterialList1._RefreshList(True)
            Me.Width = UcMaterialList1._ListSize.Width + (UcMaterialList1.Left + 10) * 2
            lblMSG.Width = UcMaterialList1.Width
        End If
        ' Centres the form. For example, a working area 1920 wide and a form 644 wide give Left =
        ' area.Left + 638.
        Me.Left = Screen.PrimaryScreen.WorkingArea.Left + (ScreenW / 2 - Me.Width / 2)
        Me.Top = Screen.PrimaryScreen.WorkingArea.Top + (ScreenH / 2 - Me.Height / 2)
    End Sub

    Private Sub SetFormSize(ByVal iFactor As Integer)
        ' The list is reset to one column each time the size changes.
        UcMaterialList1._ColumnNo = 1
        Select Case iFactor
            Case 1
                UcMaterialList1._StartingSizeCildren.Width = 140
                UcMaterialList1._StartingSizeCildren.Height = 42
                UcMaterialList1._bForceCustomButtonSize = True
                UcMaterialList1._NormalFont = New Font("Arial", 11, FontStyle.Regular)
            Case 2
                UcMaterialList1._StartingSizeCildren.Width = 160
                UcMaterialList1._StartingSizeCildren.Height = 45
                UcMaterialList1._bForceCustomButtonSize = True
                UcMaterialList1._NormalFont = New Font("Arial", 12, FontStyle.Regular)
            ' Factor 3, and any value outside 1 to 5, falls to Case Else: 180×50 buttons in Arial
            ' 13.
            Case 4
                UcMaterialList1._StartingSizeCildren.Width = 200
                UcMaterialList1._StartingSizeCildren.Height = 55
                UcMaterialList1._bForceCustomButtonSize = True
                UcMaterialList1._NormalFont = New Font("Arial", 14, FontStyle.Regular)
            Case 5
                UcMaterialList1._StartingSizeCildren.Width = 220
                UcMaterialList1._StartingSizeCildren.Height = 60
                UcMaterialList1._bForceCustomButtonSize = True
                UcMaterialList1._NormalFont = New Font("Arial", 16, FontStyle.Regular)
            Case Else
                UcMaterialList1._StartingSizeCildren.Width = 180
                UcMaterialList1._StartingSizeCildren.Height = 50
                UcMaterialList1._bForceCustomButtonSize = True
                UcMaterialList1._NormalFont = New Font("Arial", 13, FontStyle.Regular)
        End Select
    End Sub

    Private Function GetTheSizeFactor() As Integer
        Dim sSizeFactor As String = ""
        Dim iValue As Integer = 3
        ' A factor that was never stored defaults to "3", and text that won't parse also gives 3.
        ' Parsed values are not range-checked.
        g_DBParameter.GetDBParameter("SelectToppingMultiCol_ButtonSizeFactor", sSizeFactor, "3", False, False)
        Try
            iValue = Integer.Parse(sSizeFactor)
        Catch ex As Exception
            iValue = 3
        End Try
        Return iValue
    End Function
End Class
