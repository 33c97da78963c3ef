''' <summary>
''' Lets the user pick a single date, starting from the date the caller puts in _TheDay, and returns
''' it in _TheDay with _bOK set to True only when confirmed.
''' </summary>
Public Class frmSelectOrderDay


    Private m_LanguageFormID As Decimal
    Public _bOK As Boolean = False
    Public _TheDay As Date

    Public Sub New()
      ' This call is required by the Windows Form Designer.
      InitializeComponent()

   End Sub

#Region "Form Handlers"
    Private Sub frmSelectOrderDay_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)

        ' _TheDay must be set before the form is shown.
        DateTimePicker1.Value = _TheDay

        g_SetIcon(Me)
    End Sub

    Private Sub btnReturnSelected_Click(sender As Object, e As EventArgs) Handles btnReturnSelected.Click
        _bOK = True
        _TheDay = DateTimePicker1.Value
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' On cancel, _TheDay keeps the caller's value.
        _bOK = False
        Close()
    End Sub
#End Region


End Class
