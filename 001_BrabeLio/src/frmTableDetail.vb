''' <summary>
''' Dialog for editing a seat number and a description. The caller sets _dSeatNo and _Descr, which
''' also fill the two input controls, then shows the form and reads _OK and the properties after it
''' closes. Confirming copies the control values back and sets _OK True, and pressing Enter in the
''' seat box does the same; cancelling leaves the stored values unchanged and _OK False.
''' </summary>
Public Class frmTableDetail
    Private m_dSeatNo As Decimal
    Private m_Descr As String
    Private m_GotFocus As Boolean

    Public Property _dSeatNo() As Decimal
        Get
            Return m_dSeatNo
        End Get
        Set(ByVal value As Decimal)
            m_dSeatNo = value
            txtdSeatNo.Value = value
        End Set
    End Property
    Public Property _Descr() As String
        Get
            Return m_Descr
        End Get
        Set(ByVal value As String)
            m_Descr = value
            txtDescr.Text = value
        End Set
    End Property
    Public _OK As Boolean = False
    ''' <summary>
    ''' CDec(Nothing) yields 0; Load then replaces it with a value obtained from the form's full
    ''' type name.
    ''' </summary>
    Dim m_LanguageFormID As Decimal = CDec(Nothing)

    Private Sub frmTableDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sSQL As String = ""


        FixPosition()
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        Me.EnableControls()
        g_SetIcon(Me)
    End Sub
    Private Sub txtDescr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged
        EnableControls()
    End Sub

    Private Sub txtdSeatNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdSeatNo.TextChanged
        EnableControls()
    End Sub

    Private Sub txtdSeatNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdSeatNo.Click
        ' The flag makes only the first click after focus arrives select all the text; later
        ' clicks place the caret normally until LostFocus clears the flag.
        If Not m_GotFocus Then
            m_GotFocus = True
            txtdSeatNo.Select(0, txtdSeatNo.Text.Length)
        End If
    End Sub
    Private Sub txtdSeatNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtdSeatNo.KeyUp
        If e.KeyData = Keys.Enter Then    ' Keys.Enter refers to the Enter Key
            ' Reuses the confirm handler, so Enter stores the values, sets _OK and closes the
            ' form.
            btnReturnSelected_Click(Me, Nothing)
        End If
    End Sub
    Private Sub txtdSeatNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdSeatNo.LostFocus
        m_GotFocus = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _OK = False
        Me.Close()
    End Sub

    Private Sub btnReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click
        m_Descr = txtDescr.Text
        ' The values are read from the controls because typing does not update the fields, which
        ' change only through the property setters.
        m_dSeatNo = txtdSeatNo.Value
        _OK = True
        Me.Close()
    End Sub

    Private Sub EnableControls()
        ' Enables the button whatever the input, so confirming works even with an empty
        ' description.
        btnReturnSelected.Enabled = True
    End Sub

    Private Sub FixPosition()
        Dim iScreenWidth As Integer

        iScreenWidth = Screen.PrimaryScreen.WorkingArea.Width
        StartPosition = FormStartPosition.Manual
        ' Centres the form horizontally: with a working area at left 0 and 1920 wide, and a form
        ' 400 wide, Left = 0 + (960 − 200) = 760.
        Me.Left = Screen.PrimaryScreen.WorkingArea.Left + ((iScreenWidth / 2) - (Me.Width / 2))
        ' Top depends only on the form's own height, so a form 300 tall sits at 150 whatever the
        ' screen height.
        Me.Top = Me.Height * 0.5
    End Sub
End Class
