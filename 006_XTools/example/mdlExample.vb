''' <summary>
''' A short example of the XTools print preview: a day's sales by food group, given to
''' PrintPreviewMulty20 as its stream of print commands and opened in the preview.
''' </summary>
Public Module mdlExample

    ''' <summary>
    ''' Opens the preview of the example report on a custom paper of 7.10 x 9.69 inches, portrait,
    ''' on the default printer.
    ''' </summary>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.Run(g_NewSalesReport("Custom", False, 969, 710))
    End Sub

    ''' <summary>
    ''' Builds the example report and returns its preview, not yet shown. The page header "@@" is a
    ''' title on a gray band, "@S" a line on the first page only; in the stream "!HEADER" gives the
    ''' columns (title, then W width, A2 right-aligned, N number, D2 two decimals), "@Z" a sub-header,
    ''' "@X" a sub-header that opens a new page, "a|b|c" a detail line. Quantity and amount are summed
    ''' under each food group (the sub-totals); the last page's footer "@E" carries the total of the
    ''' amounts ("T72": the total, 7 wide with 2 decimals). Paper name, orientation and size (in
    ''' hundredths of an inch) are handed to the preview as given.
    ''' </summary>
    Public Function g_NewSalesReport(ByVal sPageName As String, ByVal bLandScape As Boolean, ByVal iPaperHeight As Integer, ByVal iPaperWidth As Integer) As PrintPreviewMulty20
        Dim sbStream As New System.Text.StringBuilder()
        sbStream.Append("!HEADER,Item,W0300,Qty,W0080A2N,Amount,W0120A2ND2~")
        sbStream.Append("@ZPizzas~Margherita|12|96.00~Salami|8|76.00~Four cheeses|5|52.50~")
        sbStream.Append("@XSalads~Greek salad|7|45.50~Caesar salad|4|30.00~")
        sbStream.Append("@XDrinks~Cola|20|40.00~Orange juice|6|15.00~Water|15|15.00~")

        Dim frm As New PrintPreviewMulty20(sbStream.ToString(), "@@Sales by food group~@SExample report of the XTools print preview~", "@E@\@BT72@/@ ~", 500, "", sPageName, bLandScape, iPaperHeight, iPaperWidth)
        frm.Text = "XTools example: sales by food group"
        frm.DetailListSum = "1,2"
        frm.m_bPrintSummaryPerSubHeader = True
        frm.m_ColumnSum = 2
        frm.m_bPrintPageNumbering = True
        Return frm
    End Function

End Module
