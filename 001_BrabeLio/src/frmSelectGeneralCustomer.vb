''' <summary>
''' Offered when no contact matches and the order type needs no customer fields: True in
''' _ReturnGeneralCustomer means the order goes to the general customer.
''' </summary>
Public Class frmSelectGeneralCustomer

    Public _ReturnGeneralCustomer As Boolean = False

    Private Sub btnReturnSelected_Click(sender As Object, e As EventArgs) Handles btnReturnSelected.Click
        _ReturnGeneralCustomer = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        _ReturnGeneralCustomer = False
        Me.Close()
    End Sub

    Private Sub frmSelectGeneralCustomer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        g_cLanguage._ProcessForm(Me)
        g_SetIcon(Me)
    End Sub
End Class
