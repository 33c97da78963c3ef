''' <summary>
''' Shows one web order as the web shop logs it: the order ID typed is asked for with order_log,
''' and the reply is shown as the order in short (when it holds one) followed by the log text.
''' </summary>
Public Class frmWebOrderViewer

    Private Sub frmWebOrderViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g_SetIcon(Me)
    End Sub

    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        Try
            Cursor = Cursors.WaitCursor
            Dim wID As Long = CLng(txtWebOrderID.Value)
            Dim km As KitchenWS.km_server = clsSynch._GetWebServer()
            Dim sLog As String = km.order_log(wID, clsSynch._GetVerificationString())

            Dim sText As String = ""
            Dim oWebOrder As New clsWebOrder(wID, sLog)
            If oWebOrder._Order IsNot Nothing Then
                sText = oWebOrder._GetSmallDetailList() & vbCrLf & vbCrLf
            End If
            txtLog.Text = sText & sLog.Replace(vbLf, vbCrLf)
        Catch ex As Exception
            g_ErrorMessage("reading web order", ex.Message, "Attention", False)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
