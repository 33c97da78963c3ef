' Lets the user pick one or more materials from the undeleted materials and hands the choice back
' through public fields. Callers set _SelectOnlyOne and _ExtraWhereClause before the form loads.
' Load then runs g_cLanguage over the form, sizes the list's buttons from the ChildButtonWidth
' parameter, builds the query and fills UcMaterialList1. In single-select mode a click stores the
' item in _SelectedItemMaterial and closes. Otherwise the return button copies the selection into
' _SelectedMaterialList and closes only when it is not empty, and _OK tells the caller whether a
' choice was made.
Option Explicit On

Public Class frmSelectMaterial
    Public _SelectedMaterialList As New List(Of ucItemMaterial)
    Public _OK As Boolean = False
    Public _ParentItemPurchaseButton As ucItemBase
    Public _SelectOnlyOne As Boolean = False
    Public _SwapMaterial As Boolean = False
    Public _SwapMaterialOldItem As ucItemBase
    Public _SelectedItemMaterial As ucItemMaterial = Nothing
    Private m_FoodID As Decimal
    Public _ExtraWhereClause As String = ""

    Private m_LanguageFormID As Decimal = 0
    Sub New(ByVal FoodID As Decimal)

        ' This call is required by the designer.
        InitializeComponent()
        m_FoodID = FoodID
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub frmSelectMaterial_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ChildButtonWidth As String = ""
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        ' Reads the width as text with "100" as default; a value that fails to parse also falls
        ' back to 100.
        g_DBParameter.GetDBParameter("ChildButtonWidth", ChildButtonWidth, "100", False, False)
        Try
            UcMaterialList1._StartingSizeCildren.Width = Integer.Parse(ChildButtonWidth)
        Catch ex As Exception
            UcMaterialList1._StartingSizeCildren.Width = 100
        End Try

        UcMaterialList1._StartingSizeCildren.Height = 40
        UcMaterialList1._NormalFont = New Font("Arial", 14, FontStyle.Regular)

        ' Each material is joined to the highest MetricID among its undeleted metric rows, or NULL
        ' when it has none; dPrice and ExtraID are constant zero columns. _ExtraWhereClause
        ' follows the WHERE condition, so it must be empty or an extra condition starting with a
        ' connective such as AND.
        Dim SQLStmt As String = "  SELECT tMaterial.ID, tMaterial.Descr, Q1.MetricID, 0 dPrice," &
                                "          0 ExtraID" &
                                "  FROM tMaterial" &
                                "   LEFT JOIN (SELECT MAX(MetricID) MetricID, MaterialID" &
                                "  FROM tMaterialMetric" &
                                " WHERE IsDeleted = 0" &
                                " GROUP BY MaterialID" &
                                "  ) Q1             ON Q1.MaterialID =  tMaterial.ID" &
                                "      WHERE tMaterial.IsDeleted=0" &
                                "       " & _ExtraWhereClause &
                                "   ORDER BY tMaterial.Descr  "

        UcMaterialList1._LoadMaterials(SQLStmt)
        ' Hidden in single-select mode, where a click closes the form instead.
        btnReturnSelected.Visible = Not _SelectOnlyOne
        FixPosition()
        g_SetIcon(Me)
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        _OK = False
        Me.Close()
    End Sub
    Private Sub btnReturnSelected_Click(sender As Object, e As EventArgs) Handles btnReturnSelected.Click
        UcMaterialList1._GetSelectedLists(_SelectedMaterialList)
        If _SelectedMaterialList.Count > 0 Then
            _OK = True
            Me.Close()
        Else
            MessageBox.Show("Please, select a Material",
                            "Attention",
                            MessageBoxButtons.OK)
        End If
    End Sub
    Private Sub UcMaterialList1__Item_Click(ucItem As ucItemMaterial) Handles UcMaterialList1._Item_Click
        ' Single-select mode closes on a click, with or without swap, as its return button is
        ' hidden.
        If _SelectOnlyOne Then
            _SelectedItemMaterial = ucItem
            _OK = True
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Centers the form in the primary working area. When the last list item's bottom passes the
    ''' form's height, the form is first resized to 85% of the area's height. For example, a 1080
    ''' area gives 918, and Top is the area's top plus 81.
    ''' </summary>
    Private Sub FixPosition()
        Dim iWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Dim iHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height
        StartPosition = FormStartPosition.Manual
        Left = CInt(Screen.PrimaryScreen.WorkingArea.Left + (iWidth / 2 - Me.Width / 2))
        If UcMaterialList1._Children IsNot Nothing AndAlso UcMaterialList1._Children.Count > 0 Then
            If UcMaterialList1._Children(UcMaterialList1._Children.Count - 1).Bottom > Me.Height Then
                Me.Height = CInt(iHeight * 0.85)
            End If
        End If
        Top = CInt(Screen.PrimaryScreen.WorkingArea.Top + (iHeight / 2 - Me.Height / 2))

    End Sub
End Class
