''' <summary>
''' Modal form that shows a list of material to the user to slect one or more material
''' </summary>
''' 
Public Class frmSelectMaterialMultiColumn
    Public _SelectedMaterialList As New List(Of ucItemMaterial)
    ''' <summary>
    ''' Stays False unless a selection is returned, so closing with the window's X also reads as
    ''' cancel.
    ''' </summary>
    Public _OK As Boolean = False
    Public _ParentItemPurchaseButton As ucItemBase
    Public _SelectOnlyOne As Boolean = False
    Public _SwapMaterial As Boolean = False
    Public _SwapMaterialOldItem As ucItemBase
    Public _SelectedItemMaterial As ucItemMaterial = Nothing
    Private m_FoodID As Decimal

    Public _ExtraWhereClause As String = ""

    Private m_LanguageFormID As Decimal = 0

    ''' <summary>
    ''' Mandatory constructor with food ID
    ''' </summary>
    ''' <param name="FoodID"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal FoodID As Decimal)
        ' This call is required by the designer.
        InitializeComponent()
        m_FoodID = FoodID
    End Sub

#Region "Form Events"
    Private Sub frmSelectMaterialMultiColumn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SQLstring As String
        Dim xWhereExpr As String = ""

        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        ' The size is applied before the list is loaded, so buttons are built at the saved size.
        SetFormSize(GetTheSizeFactor())
        UcMaterialList1._bForceCustomButtonSize = True
        UcMaterialList1._TextAlign = ContentAlignment.MiddleLeft

        ' Standard select for tMaterial
        SQLstring = "  SELECT tMaterial.ID, tMaterial.Descr, Q1.MetricID, 0 dPrice, " & _
                    "         0 ExtraID " & _
                    " FROM tMaterial  " & _
                    " LEFT JOIN (SELECT MAX(MetricID) MetricID, MaterialID " & _
                    " FROM tMaterialMetric WHERE IsDeleted = 0 " & _
                    "GROUP BY MaterialID " & _
                    " ) Q1             ON Q1.MaterialID =  tMaterial.ID     " & _
                    " WHERE tMaterial.IsDeleted=0      " & _
                    " " & _ExtraWhereClause & "  " & _
                    " ORDER BY tMaterial.Descr" & _
                    "  "

        UcMaterialList1._LoadMaterials(SQLstring)

        'Set the form size to accomodate the list
        'If the list width is wider than the form'then set it to the width of the list
        If Me.Width < UcMaterialList1._ListSize.Width + (UcMaterialList1.Left + 10) * 2 Then
            Me.Width = UcMaterialList1._ListSize.Width + (UcMaterialList1.Left + 10) * 2
        End If
        lblMSG.Width = UcMaterialList1.Width
        ' Set after language processing, so the label shows the translated title.
        lblMSG.Text = Me.Text
        ' Hidden in single-select mode, where the result comes from an item click instead.
        btnReturnSelected.Visible = Not _SelectOnlyOne
        FixPosition()
        g_SetIcon(Me)
    End Sub

    Private Sub frmSelectMaterialMultiColumn_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        FixPosition()
    End Sub

    Private Sub btnSmaller_Click(sender As Object, e As EventArgs) Handles btnSmaller.Click
        Dim sText As String
        Dim intNewSize As Integer
        intNewSize = GetTheSizeFactor()
        ' Keeps the factor at 1 or above. A stored 0 or negative value makes this button do
        ' nothing.
        If intNewSize > 1 Then
            intNewSize -= 1
            SetFormSize(intNewSize)
            UcMaterialList1._RefreshList(True)
            sText = intNewSize.ToString
            ' Saved so that the next opening of the dialog starts at this size.
            g_DBParameter.SetDBParameter("SelectMaterialMultiCol_ButtonSizeFactor", sText, False, False)
        End If
    End Sub

    Private Sub btnBigger_Click(sender As Object, e As EventArgs) Handles btnBigger.Click
        Dim sText As String
        Dim intNewSize As Integer
        intNewSize = GetTheSizeFactor()
        ' Keeps the factor at 8 or below. A stored value above 8 makes this button do nothing.
        If intNewSize < 8 Then
            intNewSize += 1
            SetFormSize(intNewSize)
            UcMaterialList1._RefreshList(True)
            sText = intNewSize.ToString
            g_DBParameter.SetDBParameter("SelectMaterialMultiCol_ButtonSizeFactor", sText, False, False)
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        _OK = False
        Close()
    End Sub

    Private Sub btnReturnSelected_Click(sender As Object, e As EventArgs) Handles btnReturnSelected.Click
        'Call goes to the control to get all the selected materical
        UcMaterialList1._GetSelectedLists(_SelectedMaterialList)
        If _SelectedMaterialList.Count > 0 Then 'At least one Material is selected, we can close the form
            _OK = True
            Close() 'Close the form
        Else
            MessageBox.Show("Please, select a Material", "Attention", MessageBoxButtons.OK) 'No Material Selected
        End If

    End Sub

    Private Sub UcMaterialList1__Item_Click(ucItem As ucItemMaterial) Handles UcMaterialList1._Item_Click
        ' In every other mode the click is left to the list and the form stays open.
        If _SelectOnlyOne Then
            _SelectedItemMaterial = ucItem
            _OK = True
            Close()
        End If
    End Sub
#End Region

#Region "Form Control"
    ''' <summary>
    ''' Fix the form position on the screen and how it size, using the current screen resolution
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FixPosition()
        Dim iScreenWidth As Integer
        Dim iScreenHeight As Integer
        Dim iSizeFactor As Integer

        iScreenWidth = Screen.PrimaryScreen.WorkingArea.Width
        iScreenHeight = Screen.PrimaryScreen.WorkingArea.Height
        iSizeFactor = GetTheSizeFactor()
        ' Manual placement makes the Left and Top values below take effect instead of
        ' CenterScreen.
        StartPosition = FormStartPosition.Manual
        'If it has muliple columns then use a different logic to position
        If UcMaterialList1._ColumnNo > 1 Then
            ' At small factors the label is shrunk to 24 so the list gets the freed height.
            If iSizeFactor < 4 Then
                lblMSG.Height = 24
                UcMaterialList1.Top = lblMSG.Bottom + 2
                UcMaterialList1.Height = btnCancel.Top - 4 - UcMaterialList1.Top
            End If
            'set the form size to 96% of the screen height
            Me.Height = CInt(iScreenHeight * 0.96)
            ' The list is refreshed after the height change so its measured width matches the new
            ' layout.
            UcMaterialList1._RefreshList(False)
            Me.Width = UcMaterialList1._ListSize.Width + (UcMaterialList1.Left + 10) * 2
            lblMSG.Width = UcMaterialList1.Width
            Me.Left = CInt(Screen.PrimaryScreen.WorkingArea.Left + (iScreenWidth / 2 - Me.Width / 2))
        End If
        ' Centred within the working area, offset by its Left and Top, so taskbars and secondary
        ' screen origins are respected.
        Me.Left = CInt(Screen.PrimaryScreen.WorkingArea.Left + (iScreenWidth / 2 - Me.Width / 2))
        Me.Top = CInt(Screen.PrimaryScreen.WorkingArea.Top + (iScreenHeight / 2 - Me.Height / 2))

    End Sub

    ''' <summary>
    ''' Change the form setting with a different factor for the modal size
    ''' </summary>
    ''' <param name="iFactor">Factor to change the modal size</param>
    ''' <remarks></remarks>
    Private Sub SetFormSize(ByVal iFactor As Integer)
        ' Reset to a single column on every size change. The multi-column layout in FixPosition
        ' runs only when the list reports more than one column.
        UcMaterialList1._ColumnNo = 1 'How many columns to display
        Select Case iFactor
            Case 1
                UcMaterialList1._StartingSizeCildren.Width = 110
                UcMaterialList1._StartingSizeCildren.Height = 26
                UcMaterialList1._bForceCustomButtonSize = True
                UcMaterialList1._NormalFont = New Font("Arial", 8, FontStyle.Regular)
            Case 2
                UcMaterialList1._StartingSizeCildren.Width = 120
                UcMaterialList1._StartingSizeCildren.Height = 34
                UcMaterialList1._bForceCustomButtonSize = True
                UcMaterialList1._NormalFont = New Font("Arial", 9, FontStyle.Regular)
            Case 3
                UcMaterialList1._StartingSizeCildren.Width = 130
                UcMaterialList1._StartingSizeCildren.Height = 38
                UcMaterialList1._bForceCustomButtonSize = True
                UcMaterialList1._NormalFont = New Font("Arial", 10, FontStyle.Regular)
            Case 5
                UcMaterialList1._StartingSizeCildren.Width = 140
                UcMaterialList1._StartingSizeCildren.Height = 42
                UcMaterialList1._bForceCustomButtonSize = True
                UcMaterialList1._NormalFont = New Font("Arial", 11, FontStyle.Regular)
            Case 6
                UcMaterialList1._StartingSizeCildren.Width = 180
                UcMaterialList1._StartingSizeCildren.Height = 50
                UcMaterialList1._bForceCustomButtonSize = True
                UcMaterialList1._NormalFont = New Font("Arial", 13, FontStyle.Regular)
            Case 7
                UcMaterialList1._StartingSizeCildren.Width = 200
                UcMaterialList1._StartingSizeCildren.Height = 55
                UcMaterialList1._bForceCustomButtonSize = True
                UcMaterialList1._NormalFont = New Font("Arial", 14, FontStyle.Regular)
            Case 8
                UcMaterialList1._StartingSizeCildren.Width = 220
                UcMaterialList1._StartingSizeCildren.Height = 60
                UcMaterialList1._bForceCustomButtonSize = True
                UcMaterialList1._NormalFont = New Font("Arial", 16, FontStyle.Regular)
            ' Factor 4 has no case of its own and lands here, as does any stored value outside 1
            ' to 8, giving 160 by 45 buttons with a 12 point font.
            Case Else
                UcMaterialList1._StartingSizeCildren.Width = 160
                UcMaterialList1._StartingSizeCildren.Height = 45
                UcMaterialList1._bForceCustomButtonSize = True
                UcMaterialList1._NormalFont = New Font("Arial", 12, FontStyle.Regular)
        End Select

    End Sub

    ''' <summary>
    ''' Get the size factor from the database if exist, other wise return a default value
    ''' </summary>
    ''' <returns>Integer with the size factor</returns>
    ''' <remarks></remarks>
    Private Function GetTheSizeFactor() As Integer
        Dim sSizeFactor As String = ""
        Dim iSizeFactor As Integer = 3
        g_DBParameter.GetDBParameter("SelectMaterialMultiCol_ButtonSizeFactor", sSizeFactor, "3", False, False)
        Try
            ' A missing or unparsable stored value yields 3. A stored number outside 1 to 8 is
            ' returned as is and only handled by SetFormSize's default case.
            iSizeFactor = Integer.Parse(sSizeFactor)
        Catch ex As Exception
            iSizeFactor = 3
        End Try
        Return iSizeFactor

    End Function


#End Region

End Class
