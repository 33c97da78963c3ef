' A form for applying one variation, or the "default" entry with no variation, together with a
' price, quantity and piece count to every non-deleted food in the food group given to the
' constructor. On load it fills the list from tVariation rows kept in m_DataVariation, and the
' list index is used directly as the row index. The list and the default checkbox exclude each
' other, and m_bInitControls stops each handler from reacting to the other's programmatic change.
' The add button updates or creates a tFoodVariation row for each food through one LINQ to SQL
' data context.
Partial Public Class frmMultiVariationAdd : Inherits System.Windows.Forms.Form
  ''' <summary>
  ''' The chosen variation ID that the add button writes; Nothing stands for the default entry,
  ''' where VariationID stays empty.
  ''' </summary>
  Dim m_SelectedID As Nullable(Of Decimal) = 0
  Dim m_clsDataManager As clsManageData = Nothing
  ''' <summary>
  ''' Set around programmatic changes to the list or checkbox so their change handlers exit at once
  ''' instead of undoing each other.
  ''' </summary>
  Dim m_bInitControls As Boolean = False
  Dim m_bInsertMode As Boolean = False
  Public _dFoodGroupID As Decimal
  ''' <summary>
  ''' Its table rows come in the same order as the list items, so the list's SelectedIndex is also
  ''' the row index.
  ''' </summary>
  Public m_DataVariation As New clsData
  Dim m_GotFocus As Boolean = False
  Dim m_GotFocusQnty As Boolean = False
  Dim m_GotFocusPieces As Boolean = False
  ''' <summary>
  ''' Key for this form's localized strings, resolved on load and passed with a string number to the
  ''' message lookups.
  ''' </summary>
  Dim m_LanguageFormID As Decimal = 0
  Public Sub New(ByVal dFoodGroupID As Decimal)

    ' DIESER AUFRUF IST FÜR DEN DESIGNER ERFORDERLICH.
    InitializeComponent()

    ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
    _dFoodGroupID = dFoodGroupID

  End Sub


  Private Sub frmMultiVariationAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType().FullName)
    g_cLanguage._ProcessForm(Me)
    InitTableVariation()
    ' Quantity and pieces start at 1 so an add without editing still writes a usable amount.
    txtdQty.Value = 1
    txtiPiece.Value = 1
    g_SetIcon(Me)
  End Sub

  Private Sub txtdPrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdPrice.Click
    m_GotFocus = True
    ' Selecting the whole text on click lets typing replace the value rather than append to it.
    txtdPrice.Select(0, txtdPrice.Text.Length)
  End Sub

  Private Sub txtdPrice_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdPrice.LostFocus
    m_GotFocus = False
  End Sub


  Private Sub txtdQty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdQty.Click
    m_GotFocusQnty = True
    txtdQty.Select(0, txtdQty.Text.Length)
  End Sub

  Private Sub txtdQty_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdQty.LostFocus
    m_GotFocusQnty = False
  End Sub

  Private Sub txtiPiece_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtiPiece.Click
    m_GotFocusPieces = True
    txtiPiece.Select(0, txtiPiece.Text.Length)
  End Sub

  Private Sub txtiPiece_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtiPiece.LostFocus
    m_GotFocusPieces = False
  End Sub

  Private Sub lstVariationID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstVariationID.SelectedIndexChanged
    If m_bInitControls Then Exit Sub
    If (lstVariationID.SelectedIndex < 0) Then Exit Sub
    Dim iRow As Integer = lstVariationID.SelectedIndex
    Dim rowFoodVariation As DataRow
    ' Works only because InitTableVariation adds one list item per table row, in table order.
    rowFoodVariation = m_DataVariation._DataSet.Tables(0).Rows(iRow)
    If rowFoodVariation IsNot Nothing Then
      Try
        ' If the conversion throws, m_SelectedID keeps its previous value.
        m_SelectedID = g_GetFieldDecimal(rowFoodVariation.Item("ID"))
      Catch ex As Exception

      End Try

    End If
    ' Unchecking the default box under the guard keeps chkDefault_CheckedChanged from clearing the
    ' new selection.
    m_bInitControls = True
    chkDefault.Checked = False
    m_bInitControls = False
  End Sub

  Private Sub chkDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDefault.CheckedChanged
    If (m_bInitControls) Then Exit Sub
    If (chkDefault.Checked) Then
      m_SelectedID = Nothing
      m_bInitControls = True
      ' Deselecting under the guard stops the list handler from running and overwriting
      ' m_SelectedID.
      lstVariationID.SelectedIndex = -1
      m_bInitControls = False
    End If
  End Sub

  Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

    ' Nothing happens unless a variation is selected or the default box is ticked.
    If lstVariationID.SelectedIndex >= 0 OrElse chkDefault.Checked Then
      Dim dlgResult As DialogResult = MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Are you sure you want to add the Variation to all the foods in this group?"), "Add", MessageBoxButtons.YesNo)
      If dlgResult = DialogResult.Yes Then
        Try
          Using dataContext As New BrabeLioDataContext(g_strConnectionString)
            Dim rowFood As tFood
            Dim rowFoodVariation As tFoodVariation
            Dim query As IQueryable(Of tFood)
            query = From t As tFood In dataContext.tFoods Where (t.FoodGroupID = _dFoodGroupID) And t.IsDeleted = False Select t
            If query IsNot Nothing Then
              For Each rowFood In query
                ' First looks for a row of this food that already has the chosen variation.
                rowFoodVariation = (From t As tFoodVariation In dataContext.tFoodVariations Where t.FoodID = rowFood.ID And t.VariationID = m_SelectedID Select t).FirstOrDefault
                If rowFoodVariation Is Nothing Then
                  ' Otherwise an existing row of this food with no variation is reused and given
                  ' the chosen variation.
                  rowFoodVariation = (From t As tFoodVariation In dataContext.tFoodVariations Where t.FoodID = rowFood.ID And t.VariationID Is Nothing Select t).FirstOrDefault
                  If rowFoodVariation IsNot Nothing Then
                    rowFoodVariation.VariationID = m_SelectedID
                  End If
                End If
                ' Example: foods A, B and C, where A already has the variation and B has a row
                ' with no variation; A is updated, B is reassigned and updated, and C gets a new
                ' row.
                If rowFoodVariation IsNot Nothing Then
                  rowFoodVariation.dPrice = g_GetFieldDecimal(txtdPrice.Value)
                  rowFoodVariation.dQty = g_GetFieldDecimal(txtdQty.Value)
                  rowFoodVariation.iPiece = g_GetFieldDecimal(txtiPiece.Value)
                  rowFoodVariation.sNo = ""
                Else
                  Dim r As New tFoodVariation
                  r.dPrice = g_GetFieldDecimal(txtdPrice.Value)
                  r.dQty = g_GetFieldDecimal(txtdQty.Value)
                  r.iPiece = g_GetFieldDecimal(txtiPiece.Value)
                  r.FoodID = rowFood.ID
                  r.VariationID = m_SelectedID
                  r.FoodID = rowFood.ID
                  dataContext.tFoodVariations.InsertOnSubmit(r)
                  ' New rows are submitted at once, while changes to existing rows wait for the
                  ' SubmitChanges after the loop.
                  dataContext.SubmitChanges()
                End If
              Next
              dataContext.SubmitChanges()
              MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Process finished successfully."), "SUCCESS", System.Windows.Forms.MessageBoxButtons.OK)

            End If
          End Using
        Catch exp As Exception
          ' Rows already submitted before an exception stay in the database.
          g_ErrorMessage("saving topping", exp.Message, "Attention", False)
        Finally
          ' Set whether the add succeeded or failed.
          g_bCheckForToppingVariationWithoutPrice = True
        End Try

      End If
    End If
  End Sub
  Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub
  Private Sub InitTableVariation()
    Dim strSQLCmd As String = ""
    lstVariationID.Items.Clear()

    If (Not m_DataVariation Is Nothing) Then
      ' The previous data object is released before a new one is loaded.
      m_DataVariation.Dispose()
    End If
    m_DataVariation = New clsData
    ' Only non-deleted variations are loaded, sorted by description, and the list items follow
    ' this order.
    strSQLCmd = " SELECT tVariation.ID, tVariation.Descr " & _
              "          FROM   tVariation " & _
              "  WHERE tVariation.isdeleted = 0 " & _
              "  ORDER BY tVariation.Descr "
    m_DataVariation._AddTable(strSQLCmd, "tVariation", "ID")
    Dim Rowc As DataRow
    For Each Rowc In m_DataVariation._DataSet.Tables(0).Rows
      lstVariationID.Items.Add(g_GetFieldText(Rowc.Item("Descr"), "Error"))
    Next Rowc
  End Sub

End Class
