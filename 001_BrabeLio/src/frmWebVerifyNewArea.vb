''' <summary>
''' A web order names an area the shop does not know. The user either creates it (under the name
''' as it came, edited if needed) or picks an existing area to use instead. After it closes:
''' _AreaID of the area to use, _bNewAreaCreated when it was created, and _NewAreaName, the name
''' it was created under.
''' </summary>
Public Class frmWebVerifyNewArea

    Public _NewAreaName As String = ""
    Public _AreaID As Decimal = 0
    Public _bNewAreaCreated As Boolean = False

    Public m_Data As New clsData
    Private m_clsDataManager As clsManageData = Nothing
    Private m_LanguageFormID As Decimal = 0

    Private Sub frmWebVerifyNewArea_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        txtNewStreetName.Text = _NewAreaName
        txtSearch.Text = _NewAreaName
        InitTable()
        g_SetIcon(Me)
    End Sub

    Private Sub txtNewStreetName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewStreetName.TextChanged
        btnCreateNewStreet.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Create New Area Named") & " " & txtNewStreetName.Text.Trim
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ApplyFilter()
    End Sub

    Private Sub grdArea_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdArea.SelectionChanged
        Dim sSelected As String = ""
        If grdArea.SelectedRows.Count > 0 Then sSelected = g_GetFieldText(grdArea.SelectedRows(0).Cells("Descr").Value, "")
        btnSetTheSelectedStreet.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Replace the Area from Internet with") & " " & sSelected
    End Sub

    Private Sub grdArea_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdArea.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdArea.Rows(i).Height = 36
        Next
    End Sub

    ''' <summary>
    ''' Creates the area under the (edited) name, for this store. An area of that name that already exists is
    ''' used instead of making a second one.
    ''' </summary>
    Private Sub btnCreateNewStreet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateNewStreet.Click
        Dim sName As String = txtNewStreetName.Text.Trim
        If sName.Length = 0 Then Exit Sub
        If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Are you sure you want to create the area ") & sName & "?", "Create", MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim oArea As tArea = (From t In db.tAreas Where t.Descr = sName AndAlso Not t.IsDeleted Select t).FirstOrDefault
            If oArea Is Nothing Then
                oArea = New tArea
                oArea.Descr = sName
                oArea.IsForWeb = True
                oArea.IsDirty = True
                oArea.iStoreNumber = g_iCurrentApp_StoreNumber
                db.tAreas.InsertOnSubmit(oArea)
                db.SubmitChanges()
                _bNewAreaCreated = True
            End If
            _NewAreaName = sName
            _AreaID = oArea.ID
            Me.Close()
        Catch ex As Exception
            g_ErrorMessage("creating area", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnSetTheSelectedStreet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTheSelectedStreet.Click
        If grdArea.SelectedRows.Count = 0 Then
            MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Please, select an Area."), "Attention", MessageBoxButtons.OK)
            Exit Sub
        End If
        _AreaID = g_GetFieldDecimal(grdArea.SelectedRows(0).Cells("ID").Value)
        _bNewAreaCreated = False
        Me.Close()
    End Sub

    Private Sub InitTable()
        grdArea.DataSource = Nothing
        If m_Data IsNot Nothing Then m_Data.Dispose()
        m_Data = New clsData

        m_Data._AddTable(" SELECT tArea.ID, tArea.Descr " &
                         "   FROM tArea " &
                         "  WHERE tArea.IsDeleted = 0 " &
                         "  ORDER BY tArea.Descr ", "tArea", "ID")

        PrepareDataset(m_Data._DataSet)
        grdArea.DataSource = m_clsDataManager.p_DataSet.Tables("tArea")
        m_clsDataManager.SetGridVisuals(grdArea)
        ApplyFilter()
    End Sub

    ''' <summary>
    ''' Keeps the areas whose name contains the search text.
    ''' </summary>
    Private Sub ApplyFilter()
        If m_Data Is Nothing OrElse Not m_Data._DataSet.Tables.Contains("tArea") Then Exit Sub
        ' The text becomes a literal of the filter expression: quotes doubled, wildcards bracketed.
        Dim sText As String = txtSearch.Text.Trim.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
        m_Data._DataSet.Tables("tArea").DefaultView.RowFilter = "Descr LIKE '%" & sText & "%'"
    End Sub

    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        Dim bRetVal As Boolean = False
        Try
            If m_clsDataManager IsNot Nothing Then m_clsDataManager.Dispose()

            m_clsDataManager = clsManageData.GetNewManager("tArea")
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.p_DataSet = ds
                m_clsDataManager.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("Descr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Matching Area Names"), True, 400, "", 0, DataGridViewContentAlignment.MiddleLeft)
                bRetVal = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return bRetVal
    End Function

End Class
