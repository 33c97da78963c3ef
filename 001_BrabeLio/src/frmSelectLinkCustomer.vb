''' <summary>
''' Offered when no contact matches the phone: True in _ReturnLinkCustomer means the order is to be
''' linked to an existing customer, chosen next in frmSelectCustomer.
''' </summary>
Public Class frmSelectLinkCustomer

    Public _ReturnLinkCustomer As Boolean = False

    Private Sub btnReturnSelected_Click(sender As Object, e As EventArgs) Handles btnReturnSelected.Click
        _ReturnLinkCustomer = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        _ReturnLinkCustomer = False
        Me.Close()
    End Sub

    Private Sub frmSelectLinkCustomer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        g_cLanguage._ProcessForm(Me)
        g_SetIcon(Me)
    End Sub
End Class
