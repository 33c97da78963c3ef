Partial Public Class frmKitchenDelivery
    Inherits System.Windows.Forms.Form

#Region "Catalogue tables"

    ''' <summary>
    ''' Seconds the logo must be held down before its click opens the catalogue tables (frmDB).
    ''' </summary>
    Private Const s_iLogoHoldSeconds As Integer = 3

    ''' <summary>
    ''' The press on the logo starts the hold that btnLogo_Click measures.
    ''' </summary>
    Private Sub btnLogo_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnLogo.MouseDown
        m_bLogoBtnClicked = True
        m_LogoBtnTimeStart = Now
    End Sub

    ''' <summary>
    ''' A click on the logo held for s_iLogoHoldSeconds opens the catalogue tables (metrics,
    ''' materials, variations, delivery fees, streets, areas); a short click does nothing.
    ''' </summary>
    Private Sub btnLogo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLogo.Click
        Dim bHeld As Boolean = m_bLogoBtnClicked AndAlso Now.Subtract(m_LogoBtnTimeStart).TotalSeconds >= s_iLogoHoldSeconds
        m_bLogoBtnClicked = False
        If bHeld Then btnDB_Click(sender, e)
    End Sub

#End Region

End Class
