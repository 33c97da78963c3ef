Option Compare Text

Partial Public Class frmKitchenDelivery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every 20 s, while the web shop is on (WebPageOnOff): asks the web shop for the orders waiting
    ''' for this store (order_last_log, one web ID a line), reads each one not yet on the stack
    ''' (order_log) into a clsWebOrder and puts it on top of the stack of waiting calls, as WndProc
    ''' does with a phone call. New orders ring on each tick until the list is opened
    ''' (s_bRngingWebOrder). A web shop that cannot be reached sets s_bWebOrderConnectionFail, which
    ''' the background paints; s_bGettingWebOrder keeps a slow call from overlapping the next tick.
    ''' Nothing is fetched while an entry of the list is being turned into an order
    ''' (m_bProcessingOrder): the shop still lists that order until it is answered.
    ''' </summary>
    Private Sub tmrWebOrder_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrWebOrder.Tick
        If s_bGettingWebOrder OrElse m_bProcessingOrder OrElse Not g_bWebPageOnOff Then Return
        s_bGettingWebOrder = True
        Dim bConnectionFail As Boolean = False
        Dim bNewOrder As Boolean = False
        Try
            Dim km As KitchenWS.km_server = clsSynch._GetWebServer()
            Dim sWaiting As String = km.order_last_log(g_iCurrentApp_StoreNumber.ToString, clsSynch._GetVerificationString())
            For Each sWID As String In g_GetFieldText(sWaiting, "").Split(ChrW(10))
                Dim wID As Long = 0
                If Not Long.TryParse(sWID.Trim, wID) OrElse wID <= 0 Then Continue For
                If s_PhoneNumberAndWebStack.Exists(Function(t) t._WebData IsNot Nothing AndAlso t._WebData._wID = wID) Then Continue For
                Try
                    Dim oWebOrder As New clsWebOrder(wID, km.order_log(wID, clsSynch._GetVerificationString()))
                    Dim sDescr As String = "WEB " & wID.ToString
                    If oWebOrder._Order IsNot Nothing AndAlso oWebOrder._Order._sWebOrderNo.Trim.Length > 0 Then sDescr = "WEB " & oWebOrder._Order._sWebOrderNo.Trim
                    s_PhoneNumberAndWebStack.Insert(0, New clsIncomeCallData(sDescr, Now, oWebOrder))
                    bNewOrder = True
                Catch ex As System.Net.WebException
                    Throw
                Catch ex As Exception
                    g_ErrorMessage("reading web order " & wID.ToString, ex.Message, "Attention", True)
                End Try
            Next
        Catch ex As System.Net.WebException
            bConnectionFail = True
        Catch ex As Exception
            g_ErrorMessage("getting web orders", ex.Message, "Attention", True)
        Finally
            s_bGettingWebOrder = False
        End Try

        If bConnectionFail <> s_bWebOrderConnectionFail Then
            s_bWebOrderConnectionFail = bConnectionFail
            Invalidate()
        End If
        If bNewOrder Then
            _frmSelectIncomeCall._LoadList(s_PhoneNumberAndWebStack)
            RefreshOrderButtons()
            s_bRngingWebOrder = True
        End If
        If s_bRngingWebOrder Then Beep()
    End Sub

End Class
