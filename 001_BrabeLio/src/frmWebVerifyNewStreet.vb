''' <summary>
''' A web order names a street the shop does not know. The user either creates it (under the name
''' as it came, edited if needed) or picks an existing street to use instead. After it closes:
''' _StreetID and _StreetWID of the street to use, _bNewStreetCreated when it was created, and
''' _NewStreetName, the name it was created under.
''' </summary>
Public Class frmWebVerifyNewStreet

    Public _NewStreetName As String = ""
    Public _StreetID As Decimal = 0
    Public _StreetWID As Long = 0
    Public _bNewStreetCreated As Boolean = False

    Public m_Data As New clsData
    Private m_clsDataManager As clsManageData = Nothing
    Private m_LanguageFormID As Decimal = 0

    Private Sub frmWebVerifyNewStreet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        txtNewStreetName.Text = _NewStreetName
        txtSearch.Text = _NewStreetName
        InitTable()
        g_SetIcon(Me)
    End Sub

    Private Sub txtNewStreetName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewStreetName.TextChanged
        btnCreateNewStreet.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Create New Street Named") & " " & txtNewStreetName.Text.Trim
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ApplyFilter()
    End Sub

    Private Sub grdStreet_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdStreet.SelectionChanged
        Dim sSelected As String = ""
        If grdStreet.SelectedRows.Count > 0 Then sSelected = g_GetFieldText(grdStreet.SelectedRows(0).Cells("Descr").Value, "")
        btnSetTheSelectedStreet.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 5, "Replace the Street from Internet with") & " " & sSelected
    End Sub

    Private Sub grdStreet_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdStreet.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdStreet.Rows(i).Height = 36
        Next
    End Sub

    ''' <summary>
    ''' Creates the street under the (edited) name. A street of that name that already exists is
    ''' used instead of making a second one.
    ''' </summary>
    Private Sub btnCreateNewStreet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateNewStreet.Click
        Dim sName As String = txtNewStreetName.Text.Trim
        If sName.Length = 0 Then Exit Sub
        If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Are you sure you want to create the street ") & sName & "?", "Create", MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim oStreet As tStreet = (From t In db.tStreets Where t.Descr = sName AndAlso Not t.IsDeleted Select t).FirstOrDefault
            If oStreet Is Nothing Then
                oStreet = New tStreet
                oStreet.Descr = sName
                oStreet.IsForWeb = True
                oStreet.IsDirty = True
                db.tStreets.InsertOnSubmit(oStreet)
                db.SubmitChanges()
                _bNewStreetCreated = True
            End If
            _NewStreetName = sName
            _StreetID = oStreet.ID
            _StreetWID = CType(oStreet.wID, Long)
            Me.Close()
        Catch ex As Exception
            g_ErrorMessage("creating street", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnSetTheSelectedStreet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTheSelectedStreet.Click
        If grdStreet.SelectedRows.Count = 0 Then
            MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Please, select a Street."), "Attention", MessageBoxButtons.OK)
            Exit Sub
        End If
        _StreetID = g_GetFieldDecimal(grdStreet.SelectedRows(0).Cells("ID").Value)
        _StreetWID = g_GetFieldLong(grdStreet.SelectedRows(0).Cells("wID").Value)
        _bNewStreetCreated = False
        Me.Close()
    End Sub

    Private Sub InitTable()
        grdStreet.DataSource = Nothing
        If m_Data IsNot Nothing Then m_Data.Dispose()
        m_Data = New clsData

        m_Data._AddTable(" SELECT tStreet.ID, tStreet.Descr, tStreet.wID " &
                         "   FROM tStreet " &
                         "  WHERE tStreet.IsDeleted = 0 " &
                         "  ORDER BY tStreet.Descr ", "tStreet", "ID")

        PrepareDataset(m_Data._DataSet)
        grdStreet.DataSource = m_clsDataManager.p_DataSet.Tables("tStreet")
        m_clsDataManager.SetGridVisuals(grdStreet)
        ApplyFilter()
    End Sub

    ''' <summary>
    ''' Keeps the streets whose name contains the search text.
    ''' </summary>
    Private Sub ApplyFilter()
        If m_Data Is Nothing OrElse Not m_Data._DataSet.Tables.Contains("tStreet") Then Exit Sub
        ' The text becomes a literal of the filter expression: quotes doubled, wildcards bracketed.
        Dim sText As String = txtSearch.Text.Trim.Replace("'", "''").Replace("[", "[[]").Replace("*", "[*]").Replace("%", "[%]")
        m_Data._DataSet.Tables("tStreet").DefaultView.RowFilter = "Descr LIKE '%" & sText & "%'"
    End Sub

    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        Dim bRetVal As Boolean = False
        Try
            If m_clsDataManager IsNot Nothing Then m_clsDataManager.Dispose()

            m_clsDataManager = clsManageData.GetNewManager("tStreet")
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.p_DataSet = ds
                m_clsDataManager.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("wID", 1, "wID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManager.AddColumn("Descr", 0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Matching Street Names"), True, 400, "", 0, DataGridViewContentAlignment.MiddleLeft)
                bRetVal = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return bRetVal
    End Function

End Class
