' Shows the toppings available for one food and variation as a selectable list with prices, and
' hands the chosen materials back to the caller. The caller sets the public flags before showing
' the form, because the Load handler reads them to build the SQL. Load then loads the rows into
' the list control and sizes and centres the form. Closing through Return sets _OK to True and
' fills _SelectedMaterialList; Cancel leaves _OK False.
Imports System.Windows.Forms.ComboBox

Imports BrabeLio.mainModule

Public Class frmSelectTopping
  Public _SelectedMaterialList As New List(Of ucItemMaterial)
  Public _OK As Boolean = False

  ''' <summary>
  ''' Both IDs come from the constructor and are written straight into the WHERE and JOIN text of
  ''' the topping query.
  ''' </summary>
  Private m_FoodID, m_VariationID As Decimal

  Public _ParentButton As ucItemBase
  Public _OnlyForceedQuestion As Boolean = False
  Public _OpenItemPurchaceFormOnCancel As Boolean = True
  Public _bSelectAtLeastOne As Boolean = True
  Public _bAllAreFree As Boolean = False
  Private m_LanguageFormID As Decimal = 0

  Sub New(FoodID As Decimal, VariationID As Decimal)

    InitializeComponent()
    m_FoodID = FoodID
    m_VariationID = VariationID
  End Sub

  Private Sub frmSelectTopping_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    Dim cmd As String = "",
        sQueryForceQuestion As String = "",
        sPrice As String = "",
        sVariationJoin As String = ""

    m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
    g_cLanguage._ProcessForm(Me)

    UcMaterialList1._bShowPrice = True

    ' cmd first receives the ChildButtonWidth setting and is reused further down for the query
    ' text.
    g_DBParameter.GetDBParameter("ChildButtonWidth", cmd, "100", False, False)
    ' A setting that is not an integer falls back to a child width of 100.
    Try
      UcMaterialList1._StartingSizeCildren.Width = Integer.Parse(cmd)
    Catch ex As Exception
      UcMaterialList1._StartingSizeCildren.Width = 100
    End Try
    UcMaterialList1._StartingSizeCildren.Height = 40

    ' When set, only toppings flagged bForceQuestion are listed.
    If _OnlyForceedQuestion Then sQueryForceQuestion = " AND tTopping.bForceQuestion = 1 "

    If _bAllAreFree Then
      sPrice = " 0.0 dPrice"
    Else
      ' The variation price wins when a tToppingVariation row exists for the chosen variation;
      ' otherwise the base topping price is used.
      sPrice = " CASE WHEN  tToppingVariation.dPrice IS NOT NULL THEN tToppingVariation.dPrice ELSE tTopping.dPrice END dPrice "
    End If

    UcMaterialList1._NormalFont = New System.Drawing.Font("Arial", 14, FontStyle.Regular)
    UcMaterialList1._TextAlign = ContentAlignment.MiddleLeft

    cmd = "  SELECT tMaterial.ID, tMaterial.Descr, Q1.MetricID, tTopping.ID ExtraID, " _
        & "         " & sPrice _
        & "          FROM tTopping " _
        & "  LEFT JOIN tMaterial on tMaterial.ID = tTopping.MaterialID " _
        & "   LEFT JOIN tToppingVariation on tToppingVariation.ToppingID = tTopping.ID and tToppingVariation.VariationID = " & m_VariationID.ToString() _
        & "  LEFT JOIN (SELECT MAX(MetricID) MetricID, MaterialID " _
        & " FROM tMaterialMetric WHERE IsDeleted = 0 GROUP BY MaterialID " _
        & " ) Q1" _
        & "             ON Q1.MaterialID =  tMaterial.ID " _
        & "     WHERE tTopping.IsDeleted=0 " _
        & "    AND tTopping.FoodID = " & m_FoodID.ToString() & "   " & sQueryForceQuestion & "   ORDER BY tMaterial.Descr  "

    UcMaterialList1._LoadMaterials(cmd)
    ' With the selection optional, the Cancel button is hidden.
    If Not _bSelectAtLeastOne Then
      btnCancel.Visible = False
    End If
    FixPosition()

    g_SetIcon(Me)
  End Sub

  Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
    _OK = False
    Me.Close()
  End Sub

  Private Sub btnReturnSelected_Click(sender As Object, e As EventArgs) Handles btnReturnSelected.Click
    ' Collects the current selection from the list control into the public list the caller reads.
    UcMaterialList1._GetSelectedLists(_SelectedMaterialList)
    ' An empty selection is accepted only when _bSelectAtLeastOne is False.
    If _bSelectAtLeastOne AndAlso _SelectedMaterialList.Count <= 0 Then
      MessageBox.Show("Please, select a Topping", "Attention", MessageBoxButtons.OK)
    Else
      _OK = True
      Me.Close()
    End If
  End Sub

  Private Sub FixPosition()
    Dim iScreenWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width,
        iScreenHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height

    Me.StartPosition = FormStartPosition.Manual

    Me.Left = Screen.PrimaryScreen.WorkingArea.Left + (iScreenWidth / 2 - Me.Width / 2)
    ' If the last child runs past the form's bottom, the form grows to 85% of the working-area
    ' height (a 1000-pixel area gives 850).
    If UcMaterialList1._Children IsNot Nothing AndAlso UcMaterialList1._Children.Count > 0 AndAlso UcMaterialList1._Children(UcMaterialList1._Children.Count - 1).Bottom > Me.Height Then
      Me.Height = iScreenHeight * 0.85
    End If

    ' Top is computed after any height change, so the resized form stays vertically centred.
    Me.Top = Screen.PrimaryScreen.WorkingArea.Top + (iScreenHeight / 2 - Me.Height / 2)

  End Sub

End Class
