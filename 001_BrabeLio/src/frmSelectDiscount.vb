''' <summary>
''' Asks whether the customer's discount is applied to the order. _bOK is True only when the
''' discount button closes the form.
''' </summary>
Public Class frmSelectDiscount

    Public _bOK As Boolean = False

    Public Sub _SetDiscountText(ByVal sText As String)
        btnDiscount.Text = sText
    End Sub

    Public Sub _SetNoDiscountText(ByVal sText As String)
        btnNoDiscount.Text = sText
    End Sub

    Private Sub btnDiscount_Click(sender As Object, e As EventArgs) Handles btnDiscount.Click
        _bOK = True
        Me.Close()
    End Sub

    Private Sub btnNoDiscount_Click(sender As Object, e As EventArgs) Handles btnNoDiscount.Click
        _bOK = False
        Me.Close()
    End Sub

    Private Sub frmSelectDiscount_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        g_SetIcon(Me)
    End Sub
End Class
