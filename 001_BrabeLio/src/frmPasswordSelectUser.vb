''' <summary>
''' Password pad with three uses, picked by what the caller sets before ShowDialog:
''' _PreselectPassword set: the typed text must equal it, then _OK is True;
''' _IsNewPassword: a new password is typed and returned in _Password (the caller checks its size);
''' neither: user log-on, the typed text is a user's ID password (tUser.sIDPassword) and the user it
''' belongs to comes back in _SelectedUserID / _SelectedUserName.
''' </summary>
Public Class frmPasswordSelectUser

    Public _PreselectPassword As String = ""
    Public _OK As Boolean = False
    Public _SelectedUserID As Decimal = 0
    Public _SelectedUserName As String = ""
    ''' <summary>
    ''' The new password typed in _IsNewPassword mode; empty when cancelled.
    ''' </summary>
    Public _Password As String = ""
    Public _AllowCancel As Boolean = True
    ''' <summary>
    ''' When True the dialog closes with nothing selected after the third wrong password.
    ''' </summary>
    Public _IsFailAfterThreeTimes As Boolean = False
    Public _IsNewPassword As Boolean = False
    Public _NewPasswordSize As Integer = 0

    Private m_iFailCount As Integer = 0

    Private Sub frmPasswordSelectUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnCancel.Enabled = _AllowCancel
        If _IsNewPassword Then
            lblTitle.Text = "Enter New Password (" & _NewPasswordSize.ToString & ")"
            If _NewPasswordSize > 0 Then txtPassword.MaxLength = _NewPasswordSize
        ElseIf _PreselectPassword.Length > 0 Then
            lblTitle.Text = "Enter Password"
            txtPassword.MaxLength = _PreselectPassword.Length
        Else
            lblTitle.Text = "Enter your User Password"
            txtPassword.MaxLength = g_iUserPasswordLength
        End If
        g_SetIcon(Me)
    End Sub

    Private Sub btn0_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click, btn1.Click, btn2.Click, btn3.Click, btn4.Click, btn5.Click, btn6.Click, btn7.Click, btn8.Click, btn9.Click
        If txtPassword.Text.Length < txtPassword.MaxLength Then
            txtPassword.Text = txtPassword.Text & CType(sender, Button).Text
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If txtPassword.Text.Length > 0 Then
            txtPassword.Text = txtPassword.Text.Substring(0, txtPassword.Text.Length - 1)
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtPassword.Text = ""
    End Sub

    ''' <summary>
    ''' A password or ID password is checked as soon as it reaches its full length; a new password
    ''' waits for OK.
    ''' </summary>
    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        If Not _IsNewPassword AndAlso txtPassword.Text.Length > 0 AndAlso txtPassword.Text.Length = txtPassword.MaxLength Then
            CheckPassword()
        End If
    End Sub

    Private Sub txtPassword_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyUp
        If e.KeyData = Keys.Enter Then CheckPassword()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        CheckPassword()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _OK = False
        _SelectedUserID = 0
        _SelectedUserName = ""
        _Password = ""
        Me.Close()
    End Sub

    ''' <summary>
    ''' The title shown after a wrong password, with the count of wrong tries.
    ''' </summary>
    Protected Overridable Function WrongPasswordTitle() As String
        Return "Wrong Password, try again (" & m_iFailCount.ToString & ")"
    End Function

    Private Sub CheckPassword()
        Dim sTyped As String = txtPassword.Text

        If _IsNewPassword Then
            _Password = sTyped
            _OK = True
            Me.Close()
            Return
        End If

        If _PreselectPassword.Length > 0 Then
            If sTyped = _PreselectPassword Then
                _OK = True
                Me.Close()
                Return
            End If
        ElseIf sTyped.Length > 0 Then
            Try
                Dim db As New BrabeLioDataContext(g_strConnectionString)
                Dim oUser As tUser = (From t In db.tUsers Where Not t.IsDeleted AndAlso t.sIDPassword = sTyped Select t).FirstOrDefault
                If oUser IsNot Nothing Then
                    _SelectedUserID = oUser.ID
                    _SelectedUserName = g_GetFieldText(oUser.UserName, "")
                    _OK = True
                    Me.Close()
                    Return
                End If
            Catch ex As Exception
                g_ErrorMessage("selecting user", ex.Message, "Attention", False)
            End Try
        End If

        ' Wrong password.
        m_iFailCount += 1
        txtPassword.Text = ""
        If _IsFailAfterThreeTimes AndAlso m_iFailCount >= 3 Then
            _OK = False
            Me.Close()
        Else
            lblTitle.Text = WrongPasswordTitle()
            txtPassword.Focus()
        End If
    End Sub

End Class
