''' <summary>
''' Loads three stored parameters (AnEmail, OneFolder, UserPwd) into text boxes when the form opens,
''' with a fallback value for each. Each box writes its text back to the same parameter once it
''' passes validation. The m_InitControls flag stops these writes while the form is still filling
''' its controls.
''' </summary>
Public Class frmWebFTP
    ''' <summary>
    ''' Starts True, so any Validated event raised before Load finishes does not write. Load clears
    ''' it at its end.
    ''' </summary>
    Dim m_InitControls As Boolean = True

    Private Sub frmWebFTP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strValue As String = ""

        m_InitControls = True

        ' The result comes back through strValue. The same variable is reused and overwritten for
        ' each key, so each box must be assigned before the next lookup.
        g_DBParameter.GetDBParameter("AnEmail", strValue, "user@mail.example", False, False)
        txtAnEmail.Text = strValue

        g_DBParameter.GetDBParameter("OneFolder", strValue, "station1", False, False)
        txtOneFolder.Text = strValue

        g_DBParameter.GetDBParameter("UserPwd", strValue, "", False, False)
        txtUserPwd.Text = strValue

        m_InitControls = False
    End Sub

    Private Sub txtAnEmail_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAnEmail.Validated
        Dim strValue As String = ""

        ' Skips the write while Load is still filling the controls, so the values shown there are
        ' not written back just because focus moved.
        If m_InitControls Then
            Exit Sub
        End If

        With txtAnEmail
            ' Validated runs only after validation has passed. The text is stored exactly as
            ' typed, with no trimming or checks.
            g_DBParameter.SetDBParameter("AnEmail", .Text, False, False)
        End With
    End Sub

    Private Sub txtOneFolder_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOneFolder.Validated
        Dim strValue As String = ""

        If m_InitControls Then
            Exit Sub
        End If

        With txtOneFolder
            g_DBParameter.SetDBParameter("OneFolder", .Text, False, False)
        End With
    End Sub

    Private Sub txtUserPwd_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserPwd.Validated
        Dim strValue As String = ""

        If m_InitControls Then
            Exit Sub
        End If

        With txtUserPwd
            g_DBParameter.SetDBParameter("UserPwd", .Text, False, False)
        End With
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
