''' <summary>
''' A modal dialog in which the user picks one customer field and one status for it. The status is
''' Nothing, Mandatory or Ask. The constructor fills both combo boxes before anything else runs, so
''' callers can preselect values through the two properties. Each selection change re-checks whether
''' the return button may be enabled. On return, the chosen indexes, texts and _OK = True are copied
''' into the public members for the caller to read after the form closes.
''' </summary>
Public Class frmOrderTypeForceField
    Private m_iCustomerField As enumCustomerField
    Private m_iFieldStatus As Integer
    Private m_GotFocus As Boolean = False
    ''' <summary>
    ''' Stays False unless the return button was used, so closing by cancel or by the window's close
    ''' box both read as not confirmed.
    ''' </summary>
    Public _OK As Boolean = False
    Public _iCustomerFieldDescr As String = ""
    Public _iFieldStatusDescr As String = ""
    Public Property _iCustomerField() As enumCustomerField
        Get
            Return m_iCustomerField
        End Get
        Set(ByVal value As enumCustomerField)
            m_iCustomerField = value
            ' The enum value is used directly as the combo index, so the order of items in
            ' FillCombo must match the enum's numeric values; -1 clears the selection.
            cmbiCustomerField.SelectedIndex = value
        End Set
    End Property
    Public Property _iFieldStatus() As Integer
        Get
            Return m_iFieldStatus
        End Get
        Set(ByVal value As Integer)
            m_iFieldStatus = value
            cmbiFieldStatus.SelectedIndex = value
        End Set
    End Property
    '-------------------language
    Private m_LanguageFormID As Decimal = 0

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' This must run before FillCombo, because the status texts are looked up under this form
        ' ID.
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        FillCombo()
    End Sub

    Private Sub frmOrderTypeForceField_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sStr As String = ""
        FixPosition()
        g_cLanguage._ProcessForm(Me)
        ' Runs after any preset selection so the button state matches it.
        EnableControls()
        g_SetIcon(Me)
    End Sub

    Private Sub cmbiCustomerField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbiCustomerField.SelectedIndexChanged
        EnableControls()
    End Sub

    Private Sub cmbiFieldStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbiFieldStatus.SelectedIndexChanged
        EnableControls()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' -1 tells the caller that no status was chosen.
        m_iFieldStatus = -1  ' cancel
        _OK = False
        Me.Close()
    End Sub

    Private Sub btnReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click
        ' The combo index is read back as the enum value, mirroring the property setter.
        m_iCustomerField = cmbiCustomerField.SelectedIndex
        _iCustomerFieldDescr = cmbiCustomerField.Text
        m_iFieldStatus = cmbiFieldStatus.SelectedIndex
        _iFieldStatusDescr = cmbiFieldStatus.Text
        _OK = True
        Me.Close()
    End Sub

    Private Sub FillCombo()
        Try
            ' Control IDs 1 to 3 select the translated text, and the third argument is the
            ' fallback; index 0 is Nothing, 1 Mandatory, 2 Ask.
            cmbiFieldStatus.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Nothing"))
            cmbiFieldStatus.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Mandatory"))
            cmbiFieldStatus.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Ask"))

            cmbiCustomerField.Items.Add(g_GetCustomerFieldDescription(enumCustomerField.Phone))
            cmbiCustomerField.Items.Add(g_GetCustomerFieldDescription(enumCustomerField.Email))
            cmbiCustomerField.Items.Add(g_GetCustomerFieldDescription(enumCustomerField.Name))
            cmbiCustomerField.Items.Add(g_GetCustomerFieldDescription(enumCustomerField.LastName))
            cmbiCustomerField.Items.Add(g_GetCustomerFieldDescription(enumCustomerField.Street))
            cmbiCustomerField.Items.Add(g_GetCustomerFieldDescription(enumCustomerField.HouseNo))
            cmbiCustomerField.Items.Add(g_GetCustomerFieldDescription(enumCustomerField.Area))
            cmbiCustomerField.Items.Add(g_GetCustomerFieldDescription(enumCustomerField.Bell))
            cmbiCustomerField.Items.Add(g_GetCustomerFieldDescription(enumCustomerField.Floor))
            cmbiCustomerField.Items.Add(g_GetCustomerFieldDescription(enumCustomerField.PostCode))
            cmbiCustomerField.Items.Add(g_GetCustomerFieldDescription(enumCustomerField.Address2))
            cmbiCustomerField.Items.Add(g_GetCustomerFieldDescription(enumCustomerField.Apartment))

        Catch ex As Exception

        End Try
    End Sub

    Private Sub EnableControls()
        ' Returning is allowed only when both combos have a selection.
        btnReturnSelected.Enabled = (cmbiCustomerField.SelectedIndex >= 0) AndAlso (cmbiFieldStatus.SelectedIndex >= 0)
    End Sub


    Private Sub FixPosition()
        Dim iSWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Me.StartPosition = FormStartPosition.Manual
        ' Centres the form horizontally in the primary working area. For example, a 1920-wide area
        ' at left 0 and a 400-wide form give 0 + (960 - 200) = 760.
        Me.Left = Screen.PrimaryScreen.WorkingArea.Left + ((iSWidth / 2) - (Me.Width / 2))
        ' The top is half the form's own height. For a 300-high form it is 150, measured in screen
        ' coordinates rather than from the working area's top.
        Me.Top = Me.Height * 0.5
    End Sub

End Class
