''' <summary>
''' Bill preview: shows the receipt lines and the order lines the caller set, each as the printer
''' lays them out (left, centred or right in the width of the longest line), and prints either
''' one on request through g_PrintOrder.
''' </summary>
Public Class frmCalculation

    Public _PrintReceiptLines As List(Of clsPrintLine) = Nothing
    Public _PrintOrderLines As List(Of clsPrintLine) = Nothing

    Private Sub frmCalculation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g_cLanguage._ProcessForm(Me)

        txtReceipt.Text = GetPreviewText(_PrintReceiptLines)
        txtOrder.Text = GetPreviewText(_PrintOrderLines)
        btnPrintReceipt.Enabled = _PrintReceiptLines IsNot Nothing
        btnPrintOrder.Enabled = _PrintOrderLines IsNot Nothing
        Me.ActiveControl = btnClose

        g_SetIcon(Me)
    End Sub

    ''' <summary>
    ''' One text line per print line. AlignType 1 centres and 2 right-aligns the text in the width
    ''' of the longest line; the spacing before a line becomes an empty line.
    ''' </summary>
    Private Function GetPreviewText(ByVal Lines As List(Of clsPrintLine)) As String
        If Lines Is Nothing Then Return ""

        Dim iWidth As Integer = 0
        For Each oLine As clsPrintLine In Lines
            iWidth = Math.Max(iWidth, g_GetFieldText(oLine._Text, "").Length)
        Next

        Dim sb As New System.Text.StringBuilder
        For Each oLine As clsPrintLine In Lines
            Dim sText As String = g_GetFieldText(oLine._Text, "")
            If oLine._iSpacePreviousLine > 0 Then sb.AppendLine()
            Select Case oLine._AlignType
                Case 1
                    sText = New String(" "c, (iWidth - sText.Length) \ 2) & sText
                Case 2
                    sText = sText.PadLeft(iWidth)
            End Select
            sb.AppendLine(sText)
        Next
        Return sb.ToString()
    End Function

    Private Sub btnPrintReceipt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintReceipt.Click
        Try
            g_PrintOrder(_PrintReceiptLines, g_bPrintReceiptHeader)
        Catch ex As Exception
            g_ErrorMessage("printing", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnPrintOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintOrder.Click
        Try
            g_PrintOrder(_PrintOrderLines, g_bPrintReceiptHeader)
        Catch ex As Exception
            g_ErrorMessage("printing", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
