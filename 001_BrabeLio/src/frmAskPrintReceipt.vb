''' <summary>
''' _OK starts False, and clicking btnReturnPrint sets it True, then closes.
''' </summary>
Public Class frmAskPrintReceipt

    Public _OK As Boolean = False
    Private Sub btnReturnPrint_Click(sender As Object, e As EventArgs) Handles btnReturnPrint.Click
        _OK = True : Close()
    End Sub

End Class
