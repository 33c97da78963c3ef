' Edits the translated description of one parent row, one language at a time, in the table named
' by _TableName. Load fills the language combo from tParameter rows named "WebLanguage…" and
' preselects the code stored under WebLanguage1. Selecting a language queries the row for that
' code and _ParentID through clsData, and Save then inserts or updates it with IsDirty = 1.
' _TableName, _LinkField and _DefaultDescr must be set before the form is shown, because the
' selection made in Load already runs the query. Option Compare Text makes the language-code
' comparison in Load case-insensitive.
Option Compare Text

Public Class frmWebLang
    Public _ParentID As Decimal 'This is the parent of that particular webInfo (Header or Footer)
    Public _ID As Decimal 'This is the ID of the translated row
    Public _DefaultDescr As String 'This is the default description
    ''' <summary>
    ''' Concatenated straight into the SELECT, INSERT and UPDATE statement text.
    ''' </summary>
    Public _TableName As String
    Public _LinkField As String 'This is the link Field

    Dim m_data As clsData = Nothing 'Data access class object
    Dim m_bInitControls As Boolean = False 'Set to true if controls are being initialized

    Dim m_LanguageFormID As Decimal = 0  ' Control ID of this form

    ''' <summary>
    ''' Parallel to the combo items: index 0 holds a blank placeholder, so combo index X maps to the
    ''' code at m_LangCodeArray(X).
    ''' </summary>
    Dim m_LangCodeArray As New List(Of String)


    Public Sub New(ByVal ParentID As Decimal)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _ParentID = ParentID

    End Sub

    Private Sub frmWebLang_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim strLanguageCode As String = ""

        ' Find out the control id for this form
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        FillCombo()

        g_DBParameter.GetDBParameter("WebLanguage1", strLanguageCode, "", False, False)

        Try
            If strLanguageCode.Length = 0 Then
                'Select the first language if Language Code is empty
                cmbLanguage.SelectedIndex = 0

            Else
                ' Starts at 1 to skip the placeholder, and the last match wins. For example, codes
                ' {" ", "en", "de"} and a parameter of "DE" select index 2. If nothing matches, no
                ' item is selected.
                For X As Integer = 1 To m_LangCodeArray.Count - 1

                    If m_LangCodeArray(X).Trim.Length > 0 AndAlso m_LangCodeArray(X).Trim = strLanguageCode Then
                        cmbLanguage.SelectedIndex = X

                    End If
                Next
            End If

        Catch ex As Exception
            cmbLanguage.SelectedIndex = 0
        End Try

        ' Starts in view mode, with Save and Cancel disabled and the combo free to change.
        EnableControlsForEditMode(False)

        g_SetIcon(Me)
    End Sub


#Region " Translate Fields "

    Private Sub btnDefault_Click(sender As Object, e As EventArgs) Handles btnDefault.Click
        txtDescr.Text = _DefaultDescr
        EnableControlsForEditMode(True)
    End Sub

    Private Sub txtDescr_TextChanged(sender As Object, e As EventArgs) Handles txtDescr.TextChanged
        If Not m_bInitControls Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub cmbLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLanguage.SelectedIndexChanged
        Try
            'Reading Descr from the translation table under the selected language code

            If cmbLanguage.SelectedIndex > 0 Then
                Dim strLanguageCode As String = m_LangCodeArray(cmbLanguage.SelectedIndex)
                Dim strSQL As String = ""
                GroupBox1.Enabled = True

                'Delete the data access object before refilling it
                If Not m_data Is Nothing Then
                    m_data.Dispose()
                    m_data = Nothing
                End If

                'Create new data access object
                m_data = New clsData

                'Read from the translation table
                strSQL = "  SELECT ID, Descr FROM " + _TableName + "  WHERE LangCode = '" + strLanguageCode.Replace("'", "''") + "' AND " + _LinkField + " = " & _ParentID.ToString
                m_data._AddTable(strSQL, _TableName, "ID")

                ' Only the first matching row is used.
                If Not m_data._DataSet Is Nothing AndAlso m_data._DataSet.Tables.Count > 0 AndAlso m_data._DataSet.Tables(0).Rows.Count > 0 Then
                    ' Setting the flag stops txtDescr_TextChanged from switching to edit mode
                    ' while the text is filled in by code.
                    m_bInitControls = True
                    txtDescr.Text = g_GetFieldText(m_data._DataSet.Tables(0).Rows(0)("Descr"), "")
                    _ID = g_GetFieldDecimal(m_data._DataSet.Tables(0).Rows(0)("ID"))
                    m_bInitControls = False
                Else
                    m_bInitControls = True
                    txtDescr.Text = ""
                    ' An _ID of 0 means no translation exists yet, so Save will insert instead of
                    ' update.
                    _ID = 0
                    m_bInitControls = False
                End If
                txtDescr.Focus()
            Else
                GroupBox1.Enabled = False
            End If
        Catch ex As Exception
            ' On a failed read, the form clears the text and locks the edit group.
            m_bInitControls = True
            txtDescr.Text = ""
            _ID = 0
            m_bInitControls = False
            GroupBox1.Enabled = False
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim NewID As Decimal = 0

        ' Save is only enabled with a real language selected, and the selection handler creates
        ' m_data in that case.
        If Not m_data._DataSet Is Nothing AndAlso m_data._DataSet.Tables.Count > 0 Then

            'Save the new value

            If _ID = 0 Then
                'Add a new record
                g_DoInsertRow(_TableName, " Descr, IsDirty, LangCode, " + _LinkField, _
                          "N'" & txtDescr.Text.Replace("'", "''") & "', 1, '" & m_LangCodeArray(cmbLanguage.SelectedIndex).Replace("'", "''") & "'," & _ParentID, NewID, False)
                _ID = NewID
            Else
                'Update the row
                g_DoUpdateRow(" ID = " & _ID, " IsDirty = 1, Descr = N'" & txtDescr.Text.Replace("'", "''") & "'", _TableName)
            End If
        End If

        EnableControlsForEditMode(False)

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        ' Discards the edits by re-reading the stored description for the current language.
        cmbLanguage_SelectedIndexChanged(Me, Nothing)

        EnableControlsForEditMode(False)

    End Sub
#End Region

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


#Region " Functions "
    Private Sub FillCombo()
        Try
            Using db As New BrabeLioDataContext(g_strConnectionString)
                ' Sorted by name as text, so "WebLanguage10" sorts before "WebLanguage2".
                Dim qry As System.Linq.IQueryable(Of tParameter) = From t In db.tParameters Where t.ParamName.StartsWith("WebLanguage") Select t Order By t.ParamName

                ' A blank first item lets the user choose no language.
                cmbLanguage.Items.Add("  ")

                m_LangCodeArray.Add(" ")

                If qry Is Nothing Then Exit Sub

                For Each oParam As tParameter In qry

                    Dim strLanguageCode As String = g_GetFieldText(oParam.ParamValue, "").Trim

                    ' Empty values are skipped in both lists, which keeps the combo and
                    ' m_LangCodeArray aligned.
                    If strLanguageCode.Length > 0 Then

                        m_LangCodeArray.Add(strLanguageCode)

                        cmbLanguage.Items.Add(g_cLanguage._GetLanguageName_From_2CharStringCountryName(strLanguageCode))


                    End If

                Next
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region

    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)

        ' Save and Cancel need a real language. While editing, Close and the combo are locked, so
        ' the user must save or cancel before switching language.
        btnSave.Enabled = bGoToEdit AndAlso cmbLanguage.SelectedIndex > 0
        btnCancel.Enabled = bGoToEdit AndAlso cmbLanguage.SelectedIndex > 0
        btnClose.Enabled = Not bGoToEdit

        cmbLanguage.Enabled = Not bGoToEdit

    End Sub




End Class
