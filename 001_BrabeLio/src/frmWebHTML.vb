''' <summary>
''' Lets the caller edit a byte array as UTF-8 text. The caller sets _Value before showing the form,
''' and Load decodes it into txtData. Save re-encodes the text into _Value and sets _bOK. Cancel, or
''' closing the window, leaves _bOK False.
''' </summary>
Public Class frmWebHTML
    Public _Value() As Byte = Nothing

    Public _bOK As Boolean = False

    Private Sub frmWebHTML_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If Not _Value Is Nothing Then
            If _Value.Length > 0 Then
                txtData.Text = System.Text.Encoding.UTF8.GetString(_Value)
            End If
        End If

        g_SetIcon(Me)
    End Sub


    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        _bOK = True

        _Value = System.Text.Encoding.UTF8.GetBytes(txtData.Text)

        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        _bOK = False
        Me.Close()
    End Sub
End Class
