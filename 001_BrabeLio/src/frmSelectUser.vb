''' <summary>
''' Asks who signs a money move: the user types his ID password (tUser.sIDPassword) and the user
''' it belongs to comes back in _UserID, with _OK True.
''' </summary>
Public Class frmSelectUser

    Public _OK As Boolean = False
    Public _UserID As Decimal = 0

    Private Sub frmSelectUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTitle.Text = "Enter your User Password"
        txtPassword.MaxLength = g_iUserPasswordLength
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

    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        If txtPassword.Text.Length > 0 AndAlso txtPassword.Text.Length = txtPassword.MaxLength Then
            FindUser()
        End If
    End Sub

    Private Sub txtPassword_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyUp
        If e.KeyData = Keys.Enter Then FindUser()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        FindUser()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _OK = False
        _UserID = 0
        Me.Close()
    End Sub

    Private Sub FindUser()
        Dim sTyped As String = txtPassword.Text
        If sTyped.Length > 0 Then
            Try
                Dim db As New BrabeLioDataContext(g_strConnectionString)
                Dim oUser As tUser = (From t In db.tUsers Where Not t.IsDeleted AndAlso t.sIDPassword = sTyped Select t).FirstOrDefault
                If oUser IsNot Nothing Then
                    _UserID = oUser.ID
                    _OK = True
                    Me.Close()
                    Return
                End If
            Catch ex As Exception
                g_ErrorMessage("selecting user", ex.Message, "Attention", False)
            End Try
        End If
        txtPassword.Text = ""
        lblTitle.Text = "Wrong Password, try again"
        txtPassword.Focus()
    End Sub

End Class
