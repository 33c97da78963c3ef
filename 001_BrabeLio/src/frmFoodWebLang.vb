' Edits one food item's web texts (description, long and short detail) in each configured web
' language. On load, FillCombo builds the language combo and the parallel code list
' m_LangCodeArray, whose indexes match the combo items. Picking a language loads that language's
' tFoodWebLang row into the text boxes, or clears them. Save inserts or updates that row through
' the data context m_DC. Text changes made by the user switch the form into edit mode, which locks
' the language choice until Save or Cancel.
Option Compare Text

Public Class frmFoodWebLang
    Public _FoodID As Decimal
    Public _DefaultDescr As String
    Public _Descr As String
    Private m_DC As BrabeLioDataContext = Nothing
    Private m_tFoodWebLangRow As tFoodWebLang = Nothing
    Private m_bInitControls As Boolean = False
    ''' <summary>
    ''' ID looked up from this form's full type name before the form's controls are processed for
    ''' language.
    ''' </summary>
    Private m_LanguageFormID As Decimal = 0         'Language ID for this form
    ''' <summary>
    ''' Index 0 holds a blank placeholder that pairs with the blank first combo item, so combo index
    ''' i always maps to m_LangCodeArray(i).
    ''' </summary>
    Private m_LangCodeArray As New List(Of String)

    Sub New(ByVal FoodID As Decimal)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _FoodID = FoodID
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub frmFoodWebLang_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strPossLang As String = ""
        
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        FillCombo()
        
        ' Only the blank placeholder exists, meaning no web language is configured.
        If (cmbLanguage.Items.Count < 2) Then
            GroupBox1.Enabled = False
        End If

        ' The language stored in the WebLanguage1 parameter is preselected if present. Setting
        ' SelectedIndex raises cmbLanguage_SelectedIndexChanged, which loads that language's
        ' texts.
        g_DBParameter.GetDBParameter("WebLanguage1", strPossLang, "", False, False)
        Try
            If (strPossLang.Length = 0) Then
                cmbLanguage.SelectedIndex = 0   'Put puchase language by default
            Else
                Dim i As Integer
                ' Starts at 1 to skip the placeholder. Option Compare Text makes the comparison
                ' case-insensitive, and if several codes match, the last one is selected.
                For i = 1 To m_LangCodeArray.Count - 1
                    If m_LangCodeArray(i).Trim.Length > 0 AndAlso (m_LangCodeArray(i).Trim = strPossLang) Then
                        cmbLanguage.SelectedIndex = i
                    End If
                Next
            End If
        Catch ex As Exception
            cmbLanguage.SelectedIndex = 0   'Put puchase language by default
        End Try

        ' Loading texts through the selection does not start edit mode, because those assignments
        ' run with m_bInitControls set.
        EnableControlsForEditMode(False)
        g_SetIcon(Me)
    End Sub

    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        ' Restores the default description passed in by the caller and puts the form into edit
        ' mode.
        txtDescr.Text = _DefaultDescr
        EnableControlsForEditMode(True)
    End Sub

    Private Sub txtDescr_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged
        ' Only user typing enters edit mode. Programmatic fills set m_bInitControls first.
        If Not m_bInitControls Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub txtLongDetail_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLongDetail.TextChanged
        If Not m_bInitControls Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub txtShortDetail_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtShortDetail.TextChanged
        If Not m_bInitControls Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub cmbLanguage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLanguage.SelectedIndexChanged
        Try
            ' Index 0 is the blank entry, so there is no row to edit.
            If (cmbLanguage.SelectedIndex > 0) Then
                GroupBox1.Enabled = True
                ' Created once and kept for the form's lifetime, so the row fetched here stays
                ' tracked and Save can write it back.
                If m_DC Is Nothing Then m_DC = New BrabeLioDataContext(g_strConnectionString)
                Dim sLangCode = m_LangCodeArray.Item(cmbLanguage.SelectedIndex)
                ' The row is matched on language code and food ID. FirstOrDefault returns Nothing
                ' when no row exists, and Save then inserts one.
                m_tFoodWebLangRow = (From t In m_DC.tFoodWebLangs
                                 Where t.LangCode = sLangCode And t.FoodID = _FoodID
                                 Select t).FirstOrDefault

                If m_tFoodWebLangRow IsNot Nothing Then
                    m_bInitControls = True
                    txtDescr.Text = m_tFoodWebLangRow.Descr
                    txtLongDetail.Text = m_tFoodWebLangRow.LongDetail
                    txtShortDetail.Text = m_tFoodWebLangRow.ShortDetail
                    m_bInitControls = False
                Else
                    m_bInitControls = True
                    txtDescr.Text = ""
                    txtLongDetail.Text = ""
                    txtShortDetail.Text = ""
                    m_bInitControls = False
                End If
                txtDescr.Focus()
            Else
                GroupBox1.Enabled = False
            End If
        Catch ex As Exception
            ' Dropping the row makes a later Save insert a new one.
            m_tFoodWebLangRow = Nothing
            m_bInitControls = True
            txtDescr.Text = ""
            txtLongDetail.Text = ""
            txtShortDetail.Text = ""
            m_bInitControls = False
            GroupBox1.Enabled = False
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' m_DC exists only after a non-blank language has been selected. Before that, Save does
        ' nothing.
        If m_DC IsNot Nothing Then
            ' No stored row for this language yet, so a new row for this food is queued for
            ' insert.
            If m_tFoodWebLangRow Is Nothing Then
                m_tFoodWebLangRow = New tFoodWebLang()
                m_tFoodWebLangRow.FoodID = _FoodID
                m_DC.tFoodWebLangs.InsertOnSubmit(m_tFoodWebLangRow)
            End If

            If m_tFoodWebLangRow IsNot Nothing Then
                m_tFoodWebLangRow.Descr = txtDescr.Text
                m_tFoodWebLangRow.LongDetail = txtLongDetail.Text
                m_tFoodWebLangRow.ShortDetail = txtShortDetail.Text
                ' The language code is taken from the current combo index. This is valid because
                ' the combo is locked while editing.
                m_tFoodWebLangRow.LangCode = m_LangCodeArray.Item(cmbLanguage.SelectedIndex)
                m_tFoodWebLangRow.IsDirty = True
            End If

            ' Writes the queued insert or the changed fields of the tracked row.
            m_DC.SubmitChanges()
            EnableControlsForEditMode(False)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Re-runs the load for the current language, so unsaved edits in the text boxes are
        ' replaced by the stored values.
        cmbLanguage_SelectedIndexChanged(Me, Nothing)
        EnableControlsForEditMode(False)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#Region "Fun/Proc: Combos"
    Private Sub FillCombo()
        Try
            Dim DCs As New BrabeLioDataContext(g_strConnectionString)
            ' Parameter rows are ordered by name, so the combo lists WebLanguage parameters in
            ' name order.
            Dim qryParameter = From t In DCs.tParameters Where t.ParamName.StartsWith("WebLanguage") Order By t.ParamName
            cmbLanguage.Items.Add("  ")
            m_LangCodeArray.Add(" ")
            If (qryParameter IsNot Nothing) Then
                For Each tParamRow As tParameter In qryParameter
                    ' Blank values are skipped, and nothing is added to either list for them,
                    ' which keeps the combo and the code list aligned.
                    Dim sLanguage As String = g_GetFieldText(tParamRow.ParamValue, "").Trim
                    If sLanguage.Length > 0 Then
                        m_LangCodeArray.Add(sLanguage)
                        cmbLanguage.Items.Add(g_cLanguage._GetLanguageName_From_2CharStringCountryName(sLanguage))
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region

#Region "Subs: Functions"
    ''' <summary>
    ''' While editing, Close and the language combo are disabled. Save and Cancel are enabled only
    ''' when a real language is selected.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        btnSave.Enabled = bGoToEdit AndAlso (cmbLanguage.SelectedIndex > 0)
        btnCancel.Enabled = bGoToEdit AndAlso (cmbLanguage.SelectedIndex > 0)
        btnClose.Enabled = Not bGoToEdit
        cmbLanguage.Enabled = Not bGoToEdit
    End Sub

#End Region

End Class
