''' <summary>
''' Shows a dialog for picking a tax type from a combo box filled from the tTaxTypes table, and
''' returns the chosen ID and description. The constructor fills the combo and m_TaxTypeArray in
''' step, so combo index i holds the description whose ID is m_TaxTypeArray(i). The _TaxTypeID
''' setter and the Return button both map between index and ID through that list. Callers may set
''' _TaxTypeID before showing the form to preselect an entry, then read _OK, _TaxTypeID and _Descr
''' after it closes.
''' </summary>
Public Class frmTaxTableDetail
    Private m_TaxTypeID As Decimal? = 0
    Public Property _TaxTypeID() As Decimal?
        Get
            Return m_TaxTypeID
        End Get
        Set(ByVal value As Decimal?)
            m_TaxTypeID = value

            For i = 0 To m_TaxTypeArray.Count - 1
                ' A Nothing value makes this comparison Nothing, which counts as False, so Nothing
                ' never matches, not even the blank entry.
                If (m_TaxTypeArray(i) = value) Then
                    cmbTaxTypeID.SelectedIndex = i
                    Exit For
                End If
            Next

            ' With no match and no earlier selection, the blank entry is selected; a selection
            ' made earlier is kept.
            If (cmbTaxTypeID.SelectedIndex < 0) Then cmbTaxTypeID.SelectedIndex = 0

        End Set
    End Property

    ''' <summary>
    ''' Set to True only by the Return button, so closing the form any other way reads as a cancel.
    ''' </summary>
    Public _OK As Boolean = False
    Private m_LanguageFormID As Decimal = 0

    Private m_TaxTypeArray As New List(Of Decimal?)

    Public _Descr As String = ""

    '----------------------------------------------------------------------------------------------------
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        FillCombo()

    End Sub
    '-------------------------------------------------------------------------------------------------------
    Private Sub frmTaxTableDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strError As String = ""

        FixPosition()

        ' Find the Language.cForm.ID
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)

        g_cLanguage._ProcessForm(Me)

        Call g_SetIcon(Me)

    End Sub
    '----------------------------------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _OK = False
        Me.Close()
    End Sub
    '----------------------------------------------------------------------------------------------------
    Private Sub btnReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click
        ' The button is enabled only for index 1 or more, so a real tax type's ID is returned and
        ' never the blank entry's Nothing.
        m_TaxTypeID = m_TaxTypeArray(cmbTaxTypeID.SelectedIndex)
        _Descr = cmbTaxTypeID.Text
        _OK = True
        Me.Close()
    End Sub

    Private Sub cmbTaxTypeID_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTaxTypeID.SelectedIndexChanged
        btnReturnSelected.Enabled = cmbTaxTypeID.SelectedIndex > 0
    End Sub
    '-----------------------------------------------------------------------------------------------------
    Private Sub FillCombo()

        ' Any database error is reported and may leave the combo empty or partly filled.
        Try
            Using db As New BrabeLioDataContext(g_strConnectionString)
                Dim results = From oRecord In db.tTaxTypes
                              Select oRecord
                ' This blank first entry keeps both lists aligned and shifts each real tax type to
                ' index 1 or higher.
                cmbTaxTypeID.Items.Add(" ")
                m_TaxTypeArray.Add(Nothing)
                If results IsNot Nothing Then
                    Dim oData As tTaxType
                    For Each oData In results
                        Dim strDescr As String = g_GetFieldText(oData.Descr, "")
                        Dim decID As Decimal? = g_GetFieldDecimal(oData.ID)
                        cmbTaxTypeID.Items.Add(strDescr)
                        m_TaxTypeArray.Add(decID)
                    Next
                End If
            End Using

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try


    End Sub
    '----------------------------------------------------------------------------------------------------
    Private Sub FixPosition()

        Dim iScreenWidth As Int32

        iScreenWidth = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width

        Me.StartPosition = FormStartPosition.Manual

        ' A 1920-pixel working area and a 600-pixel form give a Left of 960 - 300 = 660, plus the
        ' area's own left edge.
        Me.Left = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Left + ((iScreenWidth / 2) - (Me.Width / 2))
        ' Top is half the form's height, not centred on the screen; a 400-pixel form gets Top 200.
        Me.Top = Me.Height * 0.5

    End Sub
    '------------------------------------------------------------------------------------------------------------
End Class
