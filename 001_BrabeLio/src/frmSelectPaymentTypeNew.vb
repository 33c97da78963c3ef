' Hosts the payment console in refund mode; its click event sets _OK and, unless cancelled, stores
' the chosen type in _iType before closing.
Imports System.Windows.Forms

Public Class frmSelectPaymentTypeNew
    Public _OK As Boolean = False
    Public _iType As mainModule.enumPaymentType

    Private Sub frmSelectPaymentTypeNew_Load(sender As Object, e As EventArgs) Handles Me.Load
        UcPaymentConsole1._IsRefund = True
        UcPaymentConsole1._Refresh()
        g_SetIcon(Me)
    End Sub

    Private Sub UcPaymentConsole1__ClickEvent(iType As mainModule.enumPaymentType, bCancel As Boolean) Handles UcPaymentConsole1._ClickEvent
        If bCancel Then
            _OK = False
            Me.Close()
        Else
            _iType = iType
            _OK = True
            Me.Close()
        End If
    End Sub
End Class
