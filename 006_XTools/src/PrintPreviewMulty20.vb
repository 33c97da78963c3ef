' Lays out a report from tilde-separated text streams onto printed and previewed pages inside a
' print preview form, and can export the same body stream to an Excel workbook. The constructor
' sets paper, margins and fonts and splits the body, header and footer streams. PrintPage then
' renders one page per call and keeps its place between calls in fields such as ArrayIndex,
' m_iStatringLineNo, m_CurrentPage and the running sums. Each body entry is either a marker (free
' text pages, sub headers, column definitions) or a detail row whose "|" cells go into the columns
' of the last "!HEADER" entry, while inline "@\@...@/@" blocks are parsed by GetNextLineCommand
' into fonts, brushes, widths and inserted totals. The draw helpers at the end skip drawing for
' pages left out of the print list, so layout still advances, and the Excel export walks the same
' stream while reusing the header, sum and flag fields of the printed layout.
Imports System.Drawing.Printing

Public Class PrintPreviewMulty20

    ''' <summary>
    ''' Vertical drawing cursor for the current page; every print routine draws at it and moves it
    ''' down, and the page loops compare it with the body bottom, m_heightMargin + m_TopMargin -
    ''' m_FooterHeight.
    ''' </summary>
    Private m_yCurr As Integer = 0
    Private printFont, printDetailFont As Font
    Private lineheaderFont, subheaderFont, pageheaderFont As Font
    ''' <summary>
    ''' Index of the next body stream entry to lay out; it survives between PrintPage calls so each
    ''' page continues where the last one stopped, and it returns to 0 after the last page so a new
    ''' render starts over.
    ''' </summary>
    Private ArrayIndex As Integer
    Private m_StreamToPrint() As String
    Private m_StreamToPrintHeader() As String
    Private m_StreamToPrintFooter() As String
    ''' <summary>
    ''' Page counter of the render in progress, formatted with "0" when matched against the page
    ''' list; it goes back to 1 after the last page.
    ''' </summary>
    Private m_CurrentPage As Single
    ''' <summary>
    ''' Taken from the first page's margin bounds: rightMargin closes every box on the right,
    ''' widthMargin is the body width and m_heightMargin the paper height less twice the top margin.
    ''' </summary>
    Private rightMargin, widthMargin, m_heightMargin As Single
    Private m_CurrSubHeaderString As String
    ''' <summary>
    ''' True once the column header row has been drawn for the current page or block; cleared at
    ''' each page start and at each sub header so the next detail row draws it again.
    ''' </summary>
    Private m_bIsHeaderPrinted As Boolean = False
    Private m_PageWidth As Integer
    Private m_TruePageWidth As Integer
    ''' <summary>
    ''' True once the title from the last "@@" header line has been drawn on this page.
    ''' </summary>
    Private m_bIsPageHeaderPrinted As Boolean
    Private m_PaperSize As PaperSize
    Private m_MargSize As System.Drawing.Size
    Private m_RepeatLines As New ArrayList
    ''' <summary>
    ''' m_dPageSum collects the m_ColumnSum column over one page, m_dTotalSum over the whole render
    ''' and m_dDetailSubSum since the last subtotal row; the S and T commands print the first two.
    ''' </summary>
    Private m_dPageSum As Decimal = 0, m_dTotalSum As Decimal = 0, m_dDetailSubSum As Decimal = 0
    ''' <summary>
    ''' True when no detail row has been added since the last subtotal, so no further subtotal row
    ''' is due.
    ''' </summary>
    Private m_IsDetailSubSumPrinted As Boolean = False
    ''' <summary>
    ''' Total of all pages before the current one, copied from m_dTotalSum at the end of each page
    ''' and printed by the L command.
    ''' </summary>
    Private m_dLastPageSum As Decimal = 0
    Private m_bLastPage As Boolean = False
    Private m_pLinearBrushDarck, m_pLinearBrushLight As System.Drawing.Drawing2D.LinearGradientBrush
    ''' <summary>
    ''' Number of the copy being rendered; while it is below m_iPrintCopies the last page asks for
    ''' more pages and the stream starts again.
    ''' </summary>
    Private m_iCurrCopy As Integer
    Private m_iStatringLineNo As Integer = 0
    ''' <summary>
    ''' Set once a "@@" title line is met; from then PrintPageHeader fills a gray band behind the
    ''' title.
    ''' </summary>
    Private m_bFillRectPageHeader As Boolean = False
    ''' <summary>
    ''' Page number shown by the footer and the count of pictures taken by
    ''' CreateImagesOfPrintRender; copied from m_CurrentPage before that counter moves on.
    ''' </summary>
    Private m_iCurrentPageNumber As Integer = 0
    Private m_RightMargin As Single = 0
    ''' <summary>
    ''' True while a box of rows is open below the last drawn line; PrintBox draws the closing rule
    ''' only then, so two rules never stack.
    ''' </summary>
    Private m_bDetailsAreOpen As Boolean = False
    ''' <summary>
    ''' Title from the last "@@" header line; while it is empty, each page recomputes the layout
    ''' metrics from the margin bounds.
    ''' </summary>
    Private m_HeaderTitleString As String
    ''' <summary>
    ''' Tallest row heights of the detail and summary fonts of the current columns, set by
    ''' GetHeaderLineAttributes; a detail row moves the cursor down by at least m_iDetailLineHeight.
    ''' </summary>
    Private m_iDetailLineHeight As Integer = 10
    Private m_iDetailSummaryLineHeight As Integer = 10
    ''' <summary>
    ''' True while the body is inside a free text section, whose entries print as plain lines
    ''' without columns.
    ''' </summary>
    Private m_bNextPageIsFreeText As Boolean = False
    ''' <summary>
    ''' The last "!HEADER" entry split at commas: item 0 holds the marker, then each column takes a
    ''' title and a command string, so seven items make three columns.
    ''' </summary>
    Private m_HeaderArray() As String
    Private m_HeaderLine As String
    ''' <summary>
    ''' Per column attributes and titles built from m_HeaderArray; a detail row is drawn in columns
    ''' only when its "|" cells match the attribute count.
    ''' </summary>
    Private m_HeaderLineAttributeArray As New List(Of PrintingAttributes)()
    Private m_HeaderLineStringArray As New List(Of String)()

    Public m_pImage As System.Drawing.Image
    ''' <summary>
    ''' Top and left margins; a value of 0 is replaced with the page's margin bounds while no title
    ''' has been met.
    ''' </summary>
    Public m_TopMargin As Single = 0, m_LeftMargin As Single = 0, m_LeftImageMargin As Single = 0, m_ImageHeight As Single = 0
    Public m_newPaperSize As System.Drawing.Printing.PaperSize = Nothing
    ''' <summary>
    ''' When False the image is drawn on page 1 only.
    ''' </summary>
    Public m_RedrawImage As Boolean
    ''' <summary>
    ''' m_FooterHeight is kept free above the body bottom for the footer; m_ColumnSum is the index
    ''' of the column added into the page, total and block sums, and -1 matches no column.
    ''' </summary>
    Public m_FooterHeight As Single = 0, m_ColumnSum As Single = -1
    ''' <summary>
    ''' Switches read by the T, S and L commands: totals show on every page or only the last,
    ''' subtotals on every page or all but the last, and the previous pages' total only when
    ''' m_bShowLastTotal is set.
    ''' </summary>
    Public m_bAlwaysShowTotal As Boolean = True, m_bAlwaysShowSubTotal As Boolean = True, m_bSubTotal As Boolean = True, m_bTotal As Boolean = True, m_bShowLastTotal As Boolean = False
    ''' <summary>
    ''' Draws a rule between detail rows.
    ''' </summary>
    Public m_bHorizontalLines As Boolean = False
    ''' <summary>
    ''' Most body lines per page, -1 for no limit.
    ''' </summary>
    Public m_iDetailLinesPerPage As Integer = -1
    ''' <summary>
    ''' Gradient fills behind column titles, detail cells and subtotal cells.
    ''' </summary>
    Public m_bGraySquares As Boolean = False
    Public m_iPrintCopies As Integer = 1
    ''' <summary>
    ''' Labels put in front of the amounts that the S, T and L commands insert.
    ''' </summary>
    Public m_sSubTotalStringName As String = "    SubTotal : ", m_sTotalStringName As String = "       Total : ", m_sLastPageTotalStringName As String = " Final Total : "

    ''' <summary>
    ''' Comma list of page numbers to print, typed in the tool bar box; empty prints every page.
    ''' </summary>
    Private txtPrintedPages As ToolStripTextBox
    Public m_iPrintPaperHeight As Integer = 969
    Public m_iPrintPaperWidth As Integer = 710
    ''' <summary>
    ''' Set on the first render that is not a preview; from then the page list in txtPrintedPages
    ''' limits and blanks pages.
    ''' </summary>
    Public m_bUserPressPrint As Boolean = False
    Public m_bPrintPageNumbering As Boolean = False
    ''' <summary>
    ''' Adds a subtotal row at each sub header, before free text and at the end of the body.
    ''' </summary>
    Public m_bPrintSummaryPerSubHeader As Boolean = False
    ''' <summary>
    ''' Lets the header stream alone break pages when it overflows.
    ''' </summary>
    Public m_bOnlyHeaderStringExist As Boolean = False
    ''' <summary>
    ''' Paper size noted on the first page; once it is set, m_MargBounds holds the first page's
    ''' margin bounds.
    ''' </summary>
    Dim m_FirstPageSize As PaperSize = Nothing
    Private m_MargBounds As System.Drawing.Rectangle
    ''' <summary>
    ''' Column numbers to sum per block, kept with a comma on each side; see DetailListSum.
    ''' </summary>
    Private m_DetailListSum As String = ""
    ''' <summary>
    ''' The same numbers split apart, and one running sum per number in the same order.
    ''' </summary>
    Private m_strDetailSumListArray() As String
    Private m_DetailSumArray As New ArrayList
    ''' <summary>
    ''' Command text for the subtotal row's font, parsed with the detail font as default.
    ''' </summary>
    Public m_strTotalFontDescription As String = ""
    ''' <summary>
    ''' True while a page left out of the print list is being laid out; the My draw helpers then
    ''' draw nothing.
    ''' </summary>
    Private m_bDrawBlanks As Boolean = False
    ''' <summary>
    ''' Highest page number in the print list, -1 for no limit; reaching a page past it ends the
    ''' render.
    ''' </summary>
    Private m_iMaxNoPrintingPage As Integer = -1
    ''' <summary>
    ''' Text drawn under a rule at the bottom of every normal page when not empty.
    ''' </summary>
    Public m_FooterStringLine As String = ""
    ''' <summary>
    ''' Takes a picture of each preview page once the render is complete.
    ''' </summary>
    Public _bCreateImageOfPrintRender As Boolean
    ''' <summary>
    ''' Set when the last page is done and pictures are due; cleared when they are taken.
    ''' </summary>
    Private m_bImagesPending As Boolean
    Public _sFullPathOfCreatedImage_NoExtention As String = "c:\temp\img"

    ''' <summary>
    ''' Comma list of column indexes summed into subtotal rows. Example: "2,4" gives the list
    ''' {"2","4"} and two zero sums, so column 4 adds into slot 1. Setting it clears all block sums.
    ''' </summary>
    Public Property DetailListSum() As String
        Get
            Return m_DetailListSum
        End Get
        Set(ByVal Value As String)
            m_DetailListSum = Value
            m_strDetailSumListArray = m_DetailListSum.Split(","c)
            m_DetailSumArray.Clear()
            For Each s As String In m_strDetailSumListArray
                m_DetailSumArray.Add(0.0)
            Next
            ' The bracketing commas make a search for "," & column & "," match whole numbers only:
            ' with "14" stored as ",14,", column 4's search for ",4," fails.
            m_DetailListSum = "," & m_DetailListSum & ","
        End Set
    End Property

    ''' <summary>
    ''' Checks the printer, chooses the paper, centers a body of width PageWidth on it, adds the
    ''' tool bar items and splits the three streams at "~". The body stream loses its last character
    ''' before the split, so a body ending in "~" gives no empty last entry, and the body must hold
    ''' at least one character. Errors are shown in a message box and thrown on to the caller.
    ''' </summary>
    Public Sub New(ByVal pStreamToPrint As String, ByVal pStreamHead As String, ByVal pStreamFoot As String, ByVal PageWidth As Integer, ByVal prntName As String, ByVal sPageName As String, ByVal bLandScp As Boolean, ByVal iPrintPaperHeight As Integer, ByVal iPrintPaperWidth As Integer)
        Dim cstPage As Drawing.Printing.PaperSize
        Dim PrnDocx As PrintDocumentX
        Try
            PrnDocx = New PrintDocumentX
            Me.m_pImage = Nothing
            m_PageWidth = PageWidth
            m_HeaderTitleString = ""
            m_CurrSubHeaderString = ""
            ' An empty printer name keeps the default printer.
            If prntName.Length > 0 Then PrnDocx.PrinterSettings.PrinterName = prntName
            If Not PrnDocx.DefaultPageSettings.PrinterSettings.IsValid Then
                Throw New Exception("Printer Error.")
            End If

            ' A "Custom" page name builds a paper size from the given width and height; any other
            ' name is looked up among the printer's sizes, and a name not found sets nothing here.
            If sPageName = "Custom" Then
                cstPage = New Drawing.Printing.PaperSize("Custom", iPrintPaperWidth, iPrintPaperHeight)
                PrnDocx.m_sPageName = sPageName
                PrnDocx.m_bLandScape = bLandScp
                PrnDocx.m_CustomPaperSize = cstPage
                PrnDocx.DefaultPageSettings.PaperSize = cstPage
                PrnDocx.DefaultPageSettings.Landscape = bLandScp
                PrnDocx.PrinterSettings.DefaultPageSettings.PaperSize = cstPage
                PrnDocx.PrinterSettings.DefaultPageSettings.Landscape = bLandScp
            Else
                For Each pPaperSize As Drawing.Printing.PaperSize In PrnDocx.PrinterSettings.PaperSizes
                    If pPaperSize.PaperName = sPageName Then
                        PrnDocx.m_sPageName = sPageName
                        PrnDocx.m_bLandScape = bLandScp
                        PrnDocx.m_CustomPaperSize = pPaperSize
                        PrnDocx.DefaultPageSettings.PaperSize = pPaperSize
                        PrnDocx.DefaultPageSettings.Landscape = bLandScp
                        PrnDocx.PrinterSettings.DefaultPageSettings.PaperSize = pPaperSize
                        PrnDocx.PrinterSettings.DefaultPageSettings.Landscape = bLandScp
                        Exit For
                    End If
                Next
            End If

            ' The document's default page size becomes the given width and height whatever was
            ' chosen above, and the margins below are taken from it.
            PrnDocx.DefaultPageSettings.PaperSize = New Printing.PaperSize("Curr", iPrintPaperWidth, iPrintPaperHeight)


            ' Landscape: the left margin is a quarter of the spare width and the right margin the
            ' rest. Example: paper width 1100 and PageWidth 900 give left 50 and right 150.
            If bLandScp Then
                m_TruePageWidth = PrnDocx.DefaultPageSettings.PaperSize.Width
                PrnDocx.DefaultPageSettings.Margins.Left = (m_TruePageWidth - PageWidth) / 2
                PrnDocx.DefaultPageSettings.Margins.Left = PrnDocx.DefaultPageSettings.Margins.Left / 2
                PrnDocx.DefaultPageSettings.Margins.Right = m_TruePageWidth - PageWidth - PrnDocx.DefaultPageSettings.Margins.Left
            Else
                ' Portrait: the spare width is split evenly. Example: paper width 850 and
                ' PageWidth 710 give left and right margins of 70.
                PrnDocx.DefaultPageSettings.Margins.Left = (PrnDocx.DefaultPageSettings.PaperSize.Width - PageWidth) / 2
                m_TruePageWidth = PrnDocx.DefaultPageSettings.PaperSize.Width
                PrnDocx.DefaultPageSettings.Margins.Right = PrnDocx.DefaultPageSettings.Margins.Left
            End If
            Me.m_RightMargin = PrnDocx.DefaultPageSettings.Margins.Right

            InitializeComponent()
            Me.AddAditionalControls()
            pStreamToPrint = pStreamToPrint.Substring(0, pStreamToPrint.Length - 1)
            m_StreamToPrint = pStreamToPrint.Split("~"c)
            m_StreamToPrintHeader = pStreamHead.Split("~"c)
            m_StreamToPrintFooter = pStreamFoot.Split("~"c)

            If m_StreamToPrint.Length = 1 Then
                ArrayIndex = 1 'If nothing detail line in this page it is add a line to the 1th position for printing... 
            Else
                ArrayIndex = 0

                ' A body opening with the free text start marker begins in free text mode, past
                ' the marker entry. The test needs more than the 19 characters of the marker, so
                ' the marker entry must carry text after it.
                If m_StreamToPrint(0).Length > 19 AndAlso m_StreamToPrint(0).Substring(0, 19) = "@FreeTextPage_Start" Then
                    m_bNextPageIsFreeText = True
                    ArrayIndex = 1
                End If
            End If


            ' Default fonts: Courier 10 for body and detail text, bold Arial at 12, 14 and 16 for
            ' column headers, sub headers and page titles.
            printFont = New Font("Courier", 10)
            printDetailFont = New Font("Courier", 10)

            lineheaderFont = New Font("Arial", 12, FontStyle.Bold)
            subheaderFont = New Font("Arial", 14, FontStyle.Bold)
            pageheaderFont = New Font("Arial", 16, FontStyle.Bold)

            ' The document calls PrintPage once per page, for the preview and for printing alike.
            AddHandler PrnDocx.PrintPage, AddressOf Me.PrintPage

            Me.Document = PrnDocx

            m_RedrawImage = True

            ' Counters start at the first page and the first copy.
            m_CurrentPage = 1
            m_iCurrCopy = 1
            m_iCurrentPageNumber = 1
            Me.PrintPreviewControl.Zoom = 1

            Me.WindowState = FormWindowState.Maximized

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            Throw ex
        End Try



    End Sub

    ''' <summary>
    ''' Adds the Excel button and the page-list text box to the first ToolStrip among the form's
    ''' controls; a dialog whose tool bar is not a ToolStrip (Mono's is a ToolBar) gets a ToolStrip of its own.
    ''' </summary>
    Private Sub AddAditionalControls()
        Dim i As Integer
        Dim ToolStripX As ToolStrip = Nothing
        i = 0
        ' The first ToolStrip among the form's controls takes the new items.
        While ToolStripX Is Nothing AndAlso i < Me.Controls.Count
            If TypeOf (Me.Controls(i)) Is ToolStrip Then ToolStripX = Me.Controls(i)
            i += 1
        End While
        If ToolStripX Is Nothing Then
            ToolStripX = New ToolStrip()
            Me.Controls.Add(ToolStripX)
        End If
        If ToolStripX IsNot Nothing Then
            Dim toolStripSeparator As New ToolStripSeparator()
            toolStripSeparator.Name = "splt1"
            toolStripSeparator.Size = New System.Drawing.Size(6, 18)
            ToolStripX.Items.Add(toolStripSeparator)
            '
            'btnExcel
            '
            Me.btnExcel = New System.Windows.Forms.ToolStripButton()
            Me.btnExcel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
            Me.btnExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
            Me.btnExcel.Name = "btnExcel"
            Me.btnExcel.Size = New System.Drawing.Size(30, 19)
            Me.btnExcel.Text = "Excel"
            Me.btnExcel.ImageTransparentColor = System.Drawing.Color.Green
            ToolStripX.Items.Add(Me.btnExcel)

            toolStripSeparator = New ToolStripSeparator()
            toolStripSeparator.Name = "splt2"
            toolStripSeparator.Size = New System.Drawing.Size(6, 18)
            ToolStripX.Items.Add(toolStripSeparator)

            '
            'txtPrintedPages
            '
            Me.txtPrintedPages = New System.Windows.Forms.ToolStripTextBox()
            Me.txtPrintedPages.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
            Me.txtPrintedPages.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
            Me.txtPrintedPages.Name = "txtPrintedPages"
            Me.txtPrintedPages.Size = New System.Drawing.Size(100, 17)
            ' Mono lays a tool strip text box out at the width of its text (none yet); the minimum
            ' keeps the width set above.
            Me.txtPrintedPages.TextBox.MinimumSize = New System.Drawing.Size(100, 0)
            Me.txtPrintedPages.Text = ""
            Me.txtPrintedPages.ImageTransparentColor = System.Drawing.Color.Green
            ToolStripX.Items.Add(Me.txtPrintedPages)

        End If
    End Sub


    ''' <summary>
    ''' Lays out one page per call. The Do loop lays out further pages in the same call while they
    ''' are left out of the print list, so only listed pages reach the printer. A page is either a
    ''' free text page or a normal page: image, header stream, body rows with sub headers and column
    ''' headers, then footer stream, page number and footer line. HasMorePages tells the document
    ''' whether to call again; after the last normal page of the last copy the page, stream and
    ''' header counters are back at their start.
    ''' </summary>
    Private Sub PrintPage(ByVal sender As Object, ByVal ev As Drawing.Printing.PrintPageEventArgs)
        ' A key pressed on the form calls this with no page: nothing is drawn and the counters stay.
        If ev Is Nothing Then Exit Sub
        Dim iYLineStartPosition As Single = 0
        Dim iLineCount As Integer = 0
        Dim iToTalPrice As Single = 0
        Dim sPrintLine As String = Nothing
        Dim iLineNumber As Integer

        Dim blnFirstLine As Boolean = True
        Dim pnPen As New Pen(Brushes.Black)
        Dim iSizeofLine As Integer = 0
        Dim bNoDetailLine As Boolean = False
        Dim bAlreadyPrintedDetailLine As Boolean = False
        Dim pPrntDocx As PrintDocumentX


        ' On the first render that goes to a printer rather than the preview, the page list is
        ' read once. Example: "1,3,5" sets m_iMaxNoPrintingPage to 5, and an empty box leaves it
        ' at -1. An item that is not a whole number puts a message on the page and ends the print.
        If TypeOf (sender) Is PrintDocumentX AndAlso Not m_bUserPressPrint Then
            pPrntDocx = sender
            If Not pPrntDocx.PrintController.IsPreview Then
                m_bUserPressPrint = True
                If m_iMaxNoPrintingPage < 0 Then
                    Dim strpages(), sCheckPrintingPage As String
                    strpages = txtPrintedPages.Text.Split(","c)
                    For Each sCheckPrintingPage In strpages
                        Try
                            If sCheckPrintingPage.Trim.Length > 0 AndAlso m_iMaxNoPrintingPage < Integer.Parse(sCheckPrintingPage) Then
                                m_iMaxNoPrintingPage = Integer.Parse(sCheckPrintingPage)
                            End If
                        Catch ex As Exception
                            MyDrawString(ev.Graphics, "The selected print pages are invalid", printFont, Brushes.Black, 10, 50, New StringFormat())
                            ev.HasMorePages = False
                            Exit Sub
                        End Try
                    Next
                End If
            End If
        End If


        Try

            ' The first page's margin bounds are kept and used for every later page, whatever the
            ' later page settings hold.
            If m_FirstPageSize Is Nothing Then
                m_FirstPageSize = New PaperSize("Curr", m_PageWidth, ev.MarginBounds.Height)
                m_MargBounds = ev.MarginBounds
            End If
            Dim PageSize As System.Drawing.Size = m_MargBounds.Size
            PageSize.Width = m_PageWidth


            Do

                iLineCount = 1
                ' Pages missing from the print list are laid out blank. Example: with "1,3" and
                ' page 2, the text ",1,3," holds no ",2,", so m_bDrawBlanks is set, the draw
                ' helpers skip page 2 and the loop goes straight on to page 3.
                If m_bUserPressPrint Then
                    Dim sPage As String = txtPrintedPages.Text
                    If sPage.Trim.Length > 0 Then
                        Dim res As Integer
                        sPage = "," & sPage & ","
                        res = sPage.IndexOf("," & m_CurrentPage.ToString("0") & ",")
                        If res < 0 Then
                            m_bDrawBlanks = True
                        Else
                            m_bDrawBlanks = False
                        End If
                    End If
                End If

                ' From page 2 on, the body box counts as open, so the first PrintBox of a page
                ' draws a rule.
                If m_CurrentPage > 1 Then m_bDetailsAreOpen = True
                m_bIsHeaderPrinted = False
                m_bIsPageHeaderPrinted = False

                ' Until a "@@" title has been met, the layout metrics come from the margin bounds
                ' on every page. Example: paper height 1100 and top margin 50 give m_heightMargin
                ' 1000, so with a footer height of 30 the body ends at 1000 + 50 - 30 = 1020.
                If Me.m_HeaderTitleString.Length = 0 Then
                    If Me.m_LeftMargin = 0 Then Me.m_LeftMargin = m_MargBounds.Left
                    If Me.m_TopMargin = 0 Then Me.m_TopMargin = m_MargBounds.Top
                    ' In landscape the paper width serves as the page height.
                    If Me.Document.DefaultPageSettings.Landscape Then
                        m_heightMargin = Me.Document.DefaultPageSettings.PaperSize.Width - Me.m_TopMargin - Me.m_TopMargin
                        widthMargin = m_MargBounds.Width
                    Else
                        m_heightMargin = Me.Document.DefaultPageSettings.PaperSize.Height - Me.m_TopMargin - Me.m_TopMargin
                        widthMargin = m_MargBounds.Width
                    End If
                    rightMargin = m_MargBounds.Right
                    m_PaperSize = ev.PageSettings.PaperSize
                    m_MargSize = m_MargBounds.Size

                Else
                    ' After a title has been met, the paper size noted earlier is given back to
                    ' each page's settings.
                    ev.PageSettings.PaperSize = m_PaperSize
                End If
                m_yCurr = Me.m_TopMargin
                ' A free text start marker at the current entry switches this page to free text;
                ' the marker again needs text after its 19 characters.
                If m_bNextPageIsFreeText = False AndAlso _
                        ArrayIndex < m_StreamToPrint.Length AndAlso _
                        m_StreamToPrint(ArrayIndex).Length > 19 AndAlso _
                        m_StreamToPrint(ArrayIndex).Substring(0, 19) = "@FreeTextPage_Start" Then
                    m_bNextPageIsFreeText = True
                    If ArrayIndex = 0 Then ArrayIndex = 1
                End If

                ' Free text page: each entry is drawn as a plain line with its inline commands.
                ' The page ends at the body bottom, at the line limit, at an empty entry, at a new
                ' page marker or at a stop marker; markers and empty entries are consumed and not
                ' drawn.
                If m_bNextPageIsFreeText Then
                    ' iLineCount starts at 1 and rises before each line, so with
                    ' m_iDetailLinesPerPage 3 the loop stops once it reaches 4, after three lines.
                    While m_yCurr < m_heightMargin + Me.m_TopMargin - Me.m_FooterHeight AndAlso ArrayIndex < m_StreamToPrint.Length AndAlso (m_iDetailLinesPerPage < 0 OrElse iLineCount <= m_iDetailLinesPerPage)

                        sPrintLine = m_StreamToPrint(ArrayIndex)
                        If sPrintLine Is Nothing OrElse sPrintLine.Length = 0 Then
                            ArrayIndex = ArrayIndex + 1
                            Exit While
                        End If
                        iLineCount = iLineCount + 1
                        ' The new page marker, and the stop marker below, are recognised only with
                        ' text after them, since the tests demand more characters than the markers
                        ' hold.
                        If sPrintLine.Length > 21 AndAlso sPrintLine.Substring(0, 21) = "@FreeTextPage_NewPage" Then
                            ArrayIndex = ArrayIndex + 1
                            m_yCurr = m_heightMargin + Me.m_TopMargin - Me.m_FooterHeight
                            Exit While
                        End If

                        If sPrintLine.Length > 18 AndAlso sPrintLine.Substring(0, 18) = "@FreeTextPage_Stop" Then
                            m_bNextPageIsFreeText = False
                            ArrayIndex = ArrayIndex + 1
                            Exit While
                        End If
                        PrintNonDetailLineX(ev.Graphics, sPrintLine)
                        ArrayIndex = ArrayIndex + 1
                    End While
                    ' Free text pages have no footer; the page counter moves on and the running
                    ' sums roll as they do after a normal page.
                    m_CurrentPage = m_CurrentPage + 1
                    m_dLastPageSum = m_dTotalSum
                    If m_bLastPage Then
                        m_dTotalSum = 0 : m_dLastPageSum = 0
                        m_iStatringLineNo = 0 : m_CurrentPage = 1
                    End If
                    m_bLastPage = False
                    m_dPageSum = 0   'Start new page
                    ' More pages follow while body entries remain; when none remain the index goes
                    ' back to 0 for the next render.
                    ev.HasMorePages = (m_StreamToPrint.Length > ArrayIndex)
                    m_iCurrCopy = m_iCurrCopy + 1

                    If m_StreamToPrint.Length > ArrayIndex Then
                        'Continue
                    Else
                        ArrayIndex = 0

                    End If
                Else
                    'Print the Logo or any image
                    If Not m_pImage Is Nothing AndAlso (Me.m_RedrawImage OrElse Me.m_CurrentPage = 1) Then
                        Dim g As Graphics = Graphics.FromImage(Me.m_pImage)
                        MyDrawImageUnscaled(ev.Graphics, Me.m_pImage, New System.Drawing.Point(Me.m_LeftImageMargin, m_yCurr))
                        m_yCurr = m_yCurr + m_ImageHeight
                    End If


                    '********************
                    ' Print the header
                    '********************
                    For iLineNumber = m_iStatringLineNo To m_StreamToPrintHeader.Length - 1
                        ' The header stream is drawn from m_iStatringLineNo, which is 0 unless an
                        ' earlier page stopped inside the header.
                        sPrintLine = m_StreamToPrintHeader(iLineNumber)
                        If sPrintLine IsNot Nothing AndAlso sPrintLine.Length > 0 Then
                            ' A "@@NL" line or a full page stops the page here: the header resumes
                            ' at the next entry on the next call, and the body and footer of this
                            ' page are skipped.
                            If (sPrintLine.Length > 3 AndAlso sPrintLine.Substring(0, 4) = "@@NL") OrElse
                                m_yCurr >= m_heightMargin + Me.m_TopMargin - Me.m_FooterHeight Then
                                ev.HasMorePages = True
                                m_iStatringLineNo = iLineNumber + 1
                                m_CurrentPage = m_CurrentPage + 1
                                ' Passing the print list's highest page ends the render here; with
                                ' copies remaining it restarts from the first entry for the next
                                ' copy.
                                If m_bUserPressPrint AndAlso m_iMaxNoPrintingPage >= 0 AndAlso m_iMaxNoPrintingPage < m_CurrentPage Then
                                    ev.HasMorePages = False
                                    m_bLastPage = True
                                    m_CurrentPage = 1
                                    ArrayIndex = 0
                                    If m_iPrintCopies > m_iCurrCopy Then
                                        ev.HasMorePages = True
                                        m_iCurrCopy = m_iCurrCopy + 1
                                    End If
                                End If


                                GoTo ExitlabelEX
                            End If

                            ' A "@@" line sets the page title from the rest of its text and draws
                            ' it on a gray band.
                            If sPrintLine.Length > 1 AndAlso sPrintLine.Substring(0, 2) = "@@" Then
                                m_HeaderTitleString = sPrintLine.Substring(2)
                                Me.m_bFillRectPageHeader = True
                                PrintPageHeader(ev, m_HeaderTitleString)
                            ElseIf sPrintLine.Length > 1 Then
                                ' "@S" lines appear on page 1 only, without their prefix; other
                                ' lines print on every page.
                                If sPrintLine.Substring(0, 2) = "@S" AndAlso m_CurrentPage = 1 Then
                                    PrintNonDetailLineX(ev.Graphics, sPrintLine.Substring(2))
                                ElseIf sPrintLine.Substring(0, 2) <> "@S" Then
                                    PrintNonDetailLineX(ev.Graphics, sPrintLine)
                                End If
                                ' With only a header stream, a page that fills up ends the call
                                ' here and the header resumes at the next entry.
                                If m_bOnlyHeaderStringExist AndAlso m_yCurr >= m_heightMargin + Me.m_TopMargin - Me.m_FooterHeight Then
                                    ev.HasMorePages = True
                                    m_iStatringLineNo = iLineNumber + 1
                                    Exit Sub
                                End If


                            End If
                        End If
                    Next iLineNumber

                    ' Body loop: runs until the body bottom, the end of the body stream or the
                    ' line limit; an empty entry ends the page and is consumed.
                    While m_yCurr < m_heightMargin + Me.m_TopMargin - Me.m_FooterHeight AndAlso ArrayIndex < m_StreamToPrint.Length AndAlso (m_iDetailLinesPerPage < 0 OrElse iLineCount <= m_iDetailLinesPerPage)

                        sPrintLine = m_StreamToPrint(ArrayIndex)
                        If sPrintLine Is Nothing OrElse sPrintLine.Length = 0 Then
                            ArrayIndex = ArrayIndex + 1
                            Exit While
                        End If
                        iLineCount = iLineCount + 1
                        ' "@N" marks a line drawn without the rule above it; the prefix is removed
                        ' and 2 units of space are added instead.
                        If sPrintLine.Length > 2 AndAlso sPrintLine.Substring(0, 2) = "@N" Then
                            sPrintLine = sPrintLine.Substring(2)
                            bNoDetailLine = True
                        End If

                        ' A free text start marker closes the open block, with its subtotal when
                        ' per sub header sums are on, draws the title if still due and ends the
                        ' page, so free text starts on a new page.
                        If sPrintLine.Length > 19 AndAlso sPrintLine.Substring(0, 19) = "@FreeTextPage_Start" Then
                            m_bNextPageIsFreeText = True
                            If m_bPrintSummaryPerSubHeader AndAlso Not m_IsDetailSubSumPrinted Then
                                PrintBox(ev.Graphics)
                                PrintLineSubTotal(ev.Graphics)
                                If Not m_bIsHeaderPrinted Then PrintBox(ev.Graphics)
                            End If
                            If m_bIsHeaderPrinted Then PrintBox(ev.Graphics)
                            If Not m_bIsPageHeaderPrinted Then PrintPageHeader(ev, m_HeaderTitleString)
                            m_CurrSubHeaderString = sPrintLine.Substring(2)
                            ArrayIndex = ArrayIndex + 1
                            Exit While
                        End If

                        ' With m_bHorizontalLines, each row after the first on the page is
                        ' preceded by PrintBox, which draws a rule under the previous row.
                        If blnFirstLine = False AndAlso m_bHorizontalLines AndAlso Not bNoDetailLine Then


                            If sPrintLine.Length >= 2 AndAlso sPrintLine.Substring(0, 2) = "@Z" AndAlso sPrintLine.Substring(0, 2) = "@X" AndAlso sPrintLine.Substring(0, 2) = "@V" Then
                            Else
                                PrintBox(ev.Graphics)
                            End If
                        Else
                            blnFirstLine = False
                            If bNoDetailLine Then m_yCurr = m_yCurr + 2
                            bNoDetailLine = False
                        End If


                        ' "@X" forces its sub header onto a new page: the due subtotal is drawn,
                        ' the cursor moves to the body bottom, the entry is rewritten to start
                        ' with "@V" and the index is stepped back, so the next page meets it again
                        ' as "@V".
                        If sPrintLine.Length > 2 AndAlso sPrintLine.Substring(0, 2) = "@X" Then
                            Dim iNeededHeight As Double = 0
                            If m_bPrintSummaryPerSubHeader AndAlso Not m_IsDetailSubSumPrinted Then
                                PrintBox(ev.Graphics)
                                PrintLineSubTotal(ev.Graphics)
                                If Not m_bIsHeaderPrinted Then PrintBox(ev.Graphics)
                            End If
                            If m_bIsHeaderPrinted Then PrintBox(ev.Graphics)
                            If Not m_bIsPageHeaderPrinted Then PrintPageHeader(ev, m_HeaderTitleString)
                            m_CurrSubHeaderString = sPrintLine.Substring(2)
                            iNeededHeight += GetSubHeaderHeight(ev, m_CurrSubHeaderString)
                            iNeededHeight += 2
                            iNeededHeight += GetLineHeaderHeight(ev, m_HeaderLine)
                            iNeededHeight += 2

                            m_yCurr = m_heightMargin + Me.m_TopMargin - Me.m_FooterHeight
                            m_bIsHeaderPrinted = False


                            Me.m_StreamToPrint(ArrayIndex) = "@V" + Me.m_StreamToPrint(ArrayIndex).Substring(2)
                            ArrayIndex = ArrayIndex - 1
                            bAlreadyPrintedDetailLine = False
                        ElseIf sPrintLine.Length > 2 AndAlso (sPrintLine.Substring(0, 2) = "@Z" OrElse sPrintLine.Substring(0, 2) = "@V") Then
                            Dim iNeededHeight As Double = 0
                            If m_bPrintSummaryPerSubHeader AndAlso Not m_IsDetailSubSumPrinted Then
                                PrintBox(ev.Graphics)
                                PrintLineSubTotal(ev.Graphics)
                                If Not m_bIsHeaderPrinted Then PrintBox(ev.Graphics)
                            End If
                            If m_bIsHeaderPrinted Then PrintBox(ev.Graphics)
                            If Not m_bIsPageHeaderPrinted Then PrintPageHeader(ev, m_HeaderTitleString)
                            m_CurrSubHeaderString = sPrintLine.Substring(2)
                            iNeededHeight += GetSubHeaderHeight(ev, m_CurrSubHeaderString)
                            iNeededHeight += 2
                            iNeededHeight += GetLineHeaderHeight(ev, m_HeaderLine)
                            iNeededHeight += 2
                            If m_yCurr + iNeededHeight < m_heightMargin + Me.m_TopMargin - Me.m_FooterHeight Then
                                PrintSubHeaderX(ev, m_CurrSubHeaderString)
                            Else
                                ArrayIndex = ArrayIndex - 1
                                m_yCurr = m_yCurr + iNeededHeight
                            End If
                            m_bIsHeaderPrinted = False
                            ' When the sub header is drawn, a "@V" entry is turned back into "@X",
                            ' so a later render of the stream meets it again in its page-breaking
                            ' form.
                            If sPrintLine.Substring(0, 2) = "@V" Then
                                Me.m_StreamToPrint(ArrayIndex) = "@X" + Me.m_StreamToPrint(ArrayIndex).Substring(2)
                            End If
                            bAlreadyPrintedDetailLine = False
                        Else

                            ' "!HEADER" entries define the columns and are not drawn unless
                            ' "-NEWBLOCK" follows the marker. The whole entry is split at commas,
                            ' so the marker itself fills item 0 and the column titles start at
                            ' item 1.
                            If sPrintLine.Length > 7 AndAlso sPrintLine.Substring(0, 7) = "!HEADER" Then
                                Dim bNewLineMarksTheBlock As Boolean = False

                                m_HeaderLine = sPrintLine.Substring(7)
                                'Data must be dilimeted same as Total.
                                If m_HeaderLine.Length > 9 AndAlso m_HeaderLine.Substring(0, 9) = "-NEWBLOCK" Then
                                    'Each new line starts a new General Line.
                                    'It has a new Total and the previous total must be printed
                                    m_HeaderLine = m_HeaderLine.Substring(9)
                                    ' With "-NEWBLOCK", a block that already has rows gets its
                                    ' subtotal before the new column header is drawn at once.
                                    bNewLineMarksTheBlock = True
                                    If bAlreadyPrintedDetailLine Then
                                        PrintBox(ev.Graphics)
                                        PrintLineSubTotal(ev.Graphics)
                                    End If
                                End If

                                If m_HeaderArray Is Nothing OrElse m_HeaderArray.Length = 0 Then
                                    Me.m_HeaderArray = (sPrintLine).Split(","c)
                                Else
                                    Me.m_HeaderArray = (sPrintLine).Split(","c)
                                End If

                                ' Column definitions do not count toward m_iDetailLinesPerPage; a
                                ' new block's header row does.
                                iLineCount = iLineCount - 1
                                GetHeaderLineAttributes(ev.Graphics)

                                ' No subtotal is due for a block until it has rows.
                                m_IsDetailSubSumPrinted = True
                                If bNewLineMarksTheBlock Then
                                    iLineCount = iLineCount + 1
                                    PrintBox(ev.Graphics)
                                    PrintTheHeaderOfTheDetails(ev, m_HeaderLine)
                                    m_bIsHeaderPrinted = True
                                    m_yCurr = m_yCurr + 2
                                End If
                                bAlreadyPrintedDetailLine = False
                            Else

                                ' Before the first row of a page the title and then the column
                                ' header are drawn if still due.
                                If Not m_bIsPageHeaderPrinted AndAlso m_HeaderTitleString.Length > 0 Then PrintPageHeader(ev, m_HeaderTitleString) : m_yCurr += 2
                                If Not m_bIsHeaderPrinted Then
                                    PrintTheHeaderOfTheDetails(ev, m_HeaderLine)
                                    m_bIsHeaderPrinted = True
                                End If
                                PrintDetailLine(ev.Graphics, sPrintLine)
                                bAlreadyPrintedDetailLine = True

                                ' The row makes a subtotal due.
                                m_IsDetailSubSumPrinted = False
                            End If
                        End If
                        ' Every handled entry moves the index on; the sub header branches stepped
                        ' it back first when the entry must be met again.
                        ArrayIndex = ArrayIndex + 1

                    End While


                    ' End of a normal page: the final subtotal is added only once the whole body
                    ' is used, and an open box gets its closing rule.
                    If Not m_bNextPageIsFreeText Then
                        If m_bPrintSummaryPerSubHeader AndAlso Not m_IsDetailSubSumPrinted AndAlso m_StreamToPrint.Length <= ArrayIndex Then PrintLineSubTotal(ev.Graphics)
                        If m_bIsHeaderPrinted Then
                            If Not m_HeaderArray Is Nothing Then PrintBox(ev.Graphics)
                            m_bIsHeaderPrinted = False
                        End If
                        ' The footer shows this page's number, so it is taken before the counter
                        ' moves on.
                        m_iCurrentPageNumber = m_CurrentPage
                        ' Entries remain: another page follows unless the print list's highest
                        ' page has been reached, which ends the render as if this were the last
                        ' page.
                        If m_StreamToPrint.Length > ArrayIndex Then
                            ev.HasMorePages = True
                            m_bLastPage = False
                            m_CurrentPage = m_CurrentPage + 1
                            If m_bUserPressPrint AndAlso m_iMaxNoPrintingPage >= 0 AndAlso m_iMaxNoPrintingPage < m_CurrentPage Then
                                ev.HasMorePages = False
                                m_bLastPage = True
                                m_CurrentPage = 1
                                ArrayIndex = 0
                            End If
                            ' Continue
                        Else
                            ' Body used up: this is the last page, and the counters go back so the
                            ' next render starts from the top.
                            ev.HasMorePages = False
                            m_bLastPage = True
                            m_CurrentPage = 1
                            ArrayIndex = 0
                        End If
                        ' Footer stream: "@E" lines print on the last page only, "@X" lines on the
                        ' other pages, and other lines on every page; entries of two characters or
                        ' fewer are skipped.
                        For iLineNumber = 0 To m_StreamToPrintFooter.Length - 1
                            sPrintLine = m_StreamToPrintFooter(iLineNumber)
                            If sPrintLine IsNot Nothing AndAlso sPrintLine.Length > 0 Then
                                If sPrintLine.Length > 2 Then
                                    If sPrintLine.Substring(0, 2) = "@E" AndAlso m_bLastPage Then
                                        PrintNonDetailLineX(ev.Graphics, sPrintLine.Substring(2))
                                    ElseIf sPrintLine.Substring(0, 2) = "@X" AndAlso Not m_bLastPage Then
                                        PrintNonDetailLineX(ev.Graphics, sPrintLine.Substring(2))
                                    ElseIf sPrintLine.Substring(0, 2) <> "@E" AndAlso sPrintLine.Substring(0, 2) <> "@X" Then
                                        PrintNonDetailLineX(ev.Graphics, sPrintLine)
                                    End If
                                End If
                            End If
                        Next iLineNumber
                        '**************************
                        'Print The Footer
                        '**************************
                        PrintPageFooter(ev.Graphics)
                        PrintPageFooterLine(ev.Graphics)
                        ' The total so far becomes the previous pages' total for the next page's L
                        ' command; after the last page all sums and the header resume point are
                        ' cleared.
                        m_dLastPageSum = m_dTotalSum
                        If m_bLastPage Then
                            m_dTotalSum = 0 : m_dLastPageSum = 0
                            m_iStatringLineNo = 0 : m_CurrentPage = 1
                        End If
                        m_bLastPage = False
                        m_dPageSum = 0   'Start new page
                        ' After the last page, another copy is requested while copies remain;
                        ' otherwise the copy count and page limit are reset for the next print.
                        If Not ev.HasMorePages Then
                            If m_iPrintCopies > m_iCurrCopy Then
                                ev.HasMorePages = True
                                m_iCurrCopy = m_iCurrCopy + 1
                            Else
                                m_iCurrCopy = 1
                                m_iMaxNoPrintingPage = -1
                            End If
                        End If
                        blnFirstLine = True

                    Else
                        ' Free text follows: this page ends with only the page number footer, and
                        ' the next call starts in free text mode.
                        m_CurrentPage = m_CurrentPage + 1
                        PrintPageFooter(ev.Graphics)
                        m_dLastPageSum = m_dTotalSum
                        If m_bLastPage Then
                            m_dTotalSum = 0 : m_dLastPageSum = 0
                            m_iStatringLineNo = 0 : m_CurrentPage = 1
                        End If
                        m_bLastPage = False
                        m_dPageSum = 0   'Start new page
                        ev.HasMorePages = True
                        m_iCurrCopy = m_iCurrCopy + 1
                    End If
                End If 'End of m_bNextPageIsFreeText
' Breaks inside the header stream jump here, past the body and footer.
ExitlabelEX:
            Loop While m_bDrawBlanks AndAlso ev.HasMorePages
            ' The preview shows no page before the whole document is laid out, so the pictures are
            ' taken once the last page is done and this render has returned.
            If _bCreateImageOfPrintRender AndAlso Not ev.HasMorePages Then
                m_bImagesPending = True
                Me.BeginInvoke(New MethodInvoker(AddressOf CreateImagesOfPrintRender))
            End If
        Catch ex As Exception
            ' Errors during layout are shown and the page ends with whatever HasMorePages held.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Shows each rendered page in the preview in turn and saves its picture under its own page
    ''' number. Example: "c:\temp\img" becomes "c:\temp\img1.jpg" for page 1. The window manager
    ''' maximizes the window in its own time, at times after the render: until the window covers
    ''' the screen the pictures wait for its next resize.
    ''' </summary>
    Private Sub CreateImagesOfPrintRender() Handles Me.Resize
        If Not m_bImagesPending OrElse Me.Width < Screen.FromControl(Me).WorkingArea.Width Then Exit Sub
        m_bImagesPending = False
        Dim capture As clsScreenCapture = New clsScreenCapture
        For iPage As Integer = 1 To m_iCurrentPageNumber
            ' StartPage is zero based, so page 1 is shown at index 0; Refresh draws it before the
            ' window is captured.
            PrintPreviewControl.StartPage = iPage - 1
            PrintPreviewControl.Refresh()
            capture._CaptureWindowToFile(PrintPreviewControl.Handle, _sFullPathOfCreatedImage_NoExtention & iPage.ToString & ".jpg", Drawing.Imaging.ImageFormat.Jpeg)
        Next
        ' The preview returns to the first page.
        PrintPreviewControl.StartPage = 0
    End Sub

    ''' <summary>
    ''' Centers the title across the body width. Example: left margin 50, body width 700 and a title
    ''' 200 wide start it at 50 + 350 - 100 = 300. The gray band is drawn at the top margin, not at
    ''' the cursor, and the cursor moves down by the title height plus 12.
    ''' </summary>
    Private Sub PrintPageHeader(ByVal ev As Drawing.Printing.PrintPageEventArgs, ByVal line As String)
        Dim szMessureString As SizeF
        Dim pFnt As Font = pageheaderFont
        szMessureString = MyMeasureString(ev.Graphics, line, pFnt)
        If m_bFillRectPageHeader Then
            MyFillRectangle(ev.Graphics, Brushes.Gray, Me.m_LeftMargin, Me.m_TopMargin, widthMargin, szMessureString.Height + 10)
        End If
        MyDrawString(ev.Graphics, line, pFnt, Brushes.Black, m_LeftMargin + widthMargin / 2 - szMessureString.Width / 2, m_yCurr + 5, New StringFormat())
        m_yCurr = m_yCurr + szMessureString.Height + 12
        Me.m_bIsPageHeaderPrinted = True
    End Sub

    ''' <summary>
    ''' Draws one line made of command segments side by side from the left margin, each in its own
    ''' font, brush and position, then moves the cursor down by the tallest segment height plus 4.
    ''' </summary>
    Private Sub PrintNonDetailLineX(ByVal grphs As Graphics, ByVal line As String)
        Dim iStringStartPosition As Integer = m_LeftMargin
        Dim iHeightOfTheLine As Single = 0 : Dim arrListStrings As New ArrayList : Dim arrListAttr As New List(Of PrintingAttributes)
        Dim i As Integer
        GetStringAndPrintAttributes(grphs, line, printFont, arrListStrings, arrListAttr, iHeightOfTheLine)
        For i = 0 To arrListStrings.Count - 1
            PrintNonDetailLine(grphs, arrListAttr(i), arrListStrings(i), iHeightOfTheLine, iStringStartPosition)
        Next
        m_yCurr = m_yCurr + iHeightOfTheLine + 4
    End Sub

    ''' <summary>
    ''' Draws one segment at iCurrentX and returns, through iCurrentX, where the next segment
    ''' starts. A segment that fits is aligned in the width left on the line; a longer one is
    ''' wrapped over up to iMaxLines lines, or as many as fit above the footer, each iLineHeight + 4
    ''' below the last, and the final allowed line ends with "...".
    ''' </summary>
    Private Sub PrintNonDetailLine(ByVal grphs As Graphics, ByVal prntAttr As PrintingAttributes, ByVal str As String, ByVal iLineHeight As Integer, ByRef iCurrentX As Integer)
        Dim iPrintHorisonal As Integer
        Dim iBegin As Integer
        Dim iPrintingWidth As Integer = m_PageWidth
        Dim sPrintedString As String = ""
        Dim iPrintWidth As Integer = 0
        Dim iNumberOfLines As Integer = 1
        Dim iLineNumber As Integer = 1

        Dim iCharCount As Integer
        Dim iYPosition As Integer

        'Calculate iPrintWidth depending the left or right alignment
        If prntAttr.iStaticWidth > 0 Then iPrintingWidth = prntAttr.iStaticWidth
        If prntAttr.iStaticLeft > 0 Then iCurrentX = 0
        Dim szMessureString As SizeF = MyMeasureString(grphs, str, prntAttr.PrntFont)
        If iCurrentX + szMessureString.Width > iPrintingWidth Then
            iYPosition = m_yCurr
            If prntAttr.iMaxLines > 0 Then
                iNumberOfLines = prntAttr.iMaxLines
            Else
                ' Lines that fit between the cursor and the footer. Example: m_heightMargin 1000,
                ' footer 30, cursor 800 and line height 16 give 170 / 20 = 8.5, which CInt rounds
                ' to 8.
                iNumberOfLines = CInt((m_heightMargin - m_FooterHeight - iYPosition) / (iLineHeight + 4))
            End If
            Dim strToPrint As String = str
            RemoveAllEnter(strToPrint)

            szMessureString = MyMeasureString(grphs, strToPrint, prntAttr.PrntFont)
            ' Characters per line, from the average character width with 3% to spare. Example: 200
            ' characters measuring 1400 across a width of 700 give 200 * 679 / 1400 = 97.
            iCharCount = CInt(str.Length * (iPrintingWidth * 0.97) / szMessureString.Width)

            Do
                If iCharCount > strToPrint.Length Then
                    sPrintedString = strToPrint 'Printing the end of the text
                    szMessureString = MyMeasureString(grphs, strToPrint, prntAttr.PrntFont)
                    iPrintWidth = szMessureString.Width
                    strToPrint = ""
                Else
                    ' The last allowed line is cut 3 characters short and ends with "...",
                    ' whatever text remains.
                    If iLineNumber = iNumberOfLines Then
                        sPrintedString = strToPrint.Substring(0, iCharCount - 3) & "..."
                    Else
                        sPrintedString = strToPrint.Substring(0, iCharCount)
                        ' A space in the second half of the chunk is the break; otherwise the
                        ' chunk is cut 2 characters short and ends with a hyphen. Example: with 97
                        ' characters and no late space, 95 print followed by "- ", and the next
                        ' line starts at character 95.
                        iBegin = sPrintedString.LastIndexOf(" "c)
                        If iBegin > 0 AndAlso iBegin > sPrintedString.Length * 0.5 Then
                            sPrintedString = strToPrint.Substring(0, iBegin)
                            strToPrint = strToPrint.Substring(iBegin).Trim
                        Else
                            strToPrint = strToPrint.Substring(iCharCount - 2)
                            sPrintedString = sPrintedString.Substring(0, iCharCount - 2) + "- "
                        End If
                        iPrintWidth = 0
                    End If
                End If

                If prntAttr.iStaticLeft > 0 Then
                    iCurrentX = prntAttr.iStaticLeft
                Else
                    ' Without a fixed left position, the width for alignment is what remains from
                    ' iCurrentX to the far margin.
                    iPrintingWidth = m_TruePageWidth - m_LeftMargin * 2 - iCurrentX
                End If

                iPrintHorisonal = GetLeftWidth_FromAlignment(prntAttr.iJustify, iPrintingWidth, szMessureString.Width)

                MyDrawString(grphs, sPrintedString, prntAttr.PrntFont, prntAttr.PrntBrush, iCurrentX + iPrintHorisonal, iYPosition + 3, New StringFormat())
                ' Continuation lines start at the left margin; after the final piece the next
                ' segment starts just past it.
                iCurrentX = iPrintWidth + m_LeftMargin
                iYPosition += iLineHeight + 4
                iLineNumber += 1
            Loop While strToPrint.Length <> 0 AndAlso iLineNumber <= iNumberOfLines
        Else
            If prntAttr.iStaticLeft > 0 Then
                iCurrentX = prntAttr.iStaticLeft
            Else
                iPrintingWidth = m_TruePageWidth - m_LeftMargin - iCurrentX
            End If
            iPrintHorisonal = GetLeftWidth_FromAlignment(prntAttr.iJustify, iPrintingWidth, szMessureString.Width)

            MyDrawString(grphs, str, prntAttr.PrntFont, prntAttr.PrntBrush, iCurrentX + iPrintHorisonal, m_yCurr + 3, New StringFormat())

            ' The next segment starts 2 units past a fixed column, or right after this text.
            If prntAttr.iStaticLeft > 0 Then iCurrentX = prntAttr.iStaticLeft + prntAttr.iStaticWidth + 2 Else iCurrentX += szMessureString.Width

        End If
    End Sub

    ''' <summary>
    ''' Draws a sub header from the first command segment of the line only: an optional fill band
    ''' across the body, then the text aligned in its W width, taken as the full page width when
    ''' negative, and cut with ".." when too wide. The cursor moves down 6 before and by the text
    ''' height plus 2 after.
    ''' </summary>
    Private Sub PrintSubHeaderX(ByVal ev As Drawing.Printing.PrintPageEventArgs, ByVal line As String)
        Dim iStringStartPosition As Integer
        Dim sPrintLine As String : Dim szMessureString, szTheDots As SizeF
        Dim pFnt As Font


        Dim NewLone As Boolean = True
        Dim iHeightOfTheLine As Single = 0 : Dim arrListStrings As New ArrayList : Dim arrListAttr As New List(Of PrintingAttributes)
        GetStringAndPrintAttributes(ev.Graphics, line, subheaderFont, arrListStrings, arrListAttr, iHeightOfTheLine)
        Me.m_yCurr = m_yCurr + 2

        sPrintLine = arrListStrings(0)
        pFnt = arrListAttr(0).PrntFont
        m_yCurr = m_yCurr + 4

        szMessureString = MyMeasureString(ev.Graphics, sPrintLine, pFnt)
        If arrListAttr(0).IsFillGray Then MyFillRectangle(ev.Graphics, arrListAttr(0).PrntFillBrush, m_LeftMargin, m_yCurr, widthMargin, szMessureString.Height + 2)


        If arrListAttr(0).iStaticWidth < 0 Then arrListAttr(0).iStaticWidth = m_PageWidth
        If arrListAttr(0).iStaticWidth > 0 Then iStringStartPosition = arrListAttr(0).iStaticLeft

        ' Each pass cuts the text by its share of the overflow plus one character. Example: 30
        ' characters measuring 300 in a width of 200, with dots 10 wide, lose 30 * 110 / 300 = 11
        ' plus 1, leaving 18; the loop repeats until text and dots fit.
        If arrListAttr(0).iStaticWidth < szMessureString.Width Then
            szTheDots = MyMeasureString(ev.Graphics, "..", pFnt)
            While arrListAttr(0).iStaticWidth < szMessureString.Width + szTheDots.Width
                sPrintLine = sPrintLine.Substring(0, sPrintLine.Length - ((szMessureString.Width - arrListAttr(0).iStaticWidth + szTheDots.Width) / szMessureString.Width * sPrintLine.Length) - 1)
                szMessureString = MyMeasureString(ev.Graphics, sPrintLine, pFnt)
            End While
            sPrintLine = sPrintLine & ".."
            szMessureString = MyMeasureString(ev.Graphics, "..", pFnt)
        End If
        iStringStartPosition += GetLeftWidth_FromAlignment(arrListAttr(0).iJustify, arrListAttr(0).iStaticWidth, szMessureString.Width)
        MyDrawString(ev.Graphics, sPrintLine, pFnt, arrListAttr(0).PrntBrush, m_LeftMargin + iStringStartPosition, m_yCurr + 1, New StringFormat())
        m_yCurr = m_yCurr + szMessureString.Height + 2
    End Sub

    ''' <summary>
    ''' Draws the column title row: each title centered in its column's W width, an optional dark
    ''' gradient behind it, a rule after each column, and rules above, on the left and below. Font
    ''' and brush come from the first command segment of the header text, or the bold Arial header
    ''' font when it has none. Errors are swallowed and leave the row as far as it got.
    ''' </summary>
    Private Sub PrintTheHeaderOfTheDetails(ByVal ev As Drawing.Printing.PrintPageEventArgs, ByVal line As String)
        Dim iLastPosition As Integer = 0
        Dim pnPen As New Pen(Brushes.Black)
        Dim sHeaderIndentEx As String = "   "
        Dim iCurY As Integer = m_yCurr

        Dim iHeightOfTheLine As Single = 0 : Dim arrListStrings As New ArrayList : Dim arrListAttr As New List(Of PrintingAttributes)
        GetStringAndPrintAttributes(ev.Graphics, line, lineheaderFont, arrListStrings, arrListAttr, iHeightOfTheLine)

        Try
            If Not m_HeaderArray Is Nothing Then
                Dim pAttr As PrintingAttributes
                Dim sText As String
                Dim iWidth As Integer

                Dim pFnt As Font
                Dim szMessureString As SizeF
                pFnt = arrListAttr(0).PrntFont
                szMessureString = MyMeasureString(ev.Graphics, line, pFnt)

                iLastPosition = 0

                For i As Integer = 0 To m_HeaderLineAttributeArray.Count - 1
                    pAttr = m_HeaderLineAttributeArray(i)
                    sText = m_HeaderLineStringArray(i)
                    iWidth = pAttr.iStaticWidth
                    If m_bGraySquares Then FillExtraRect(ev.Graphics, m_LeftMargin + iLastPosition, m_yCurr - 1, iWidth, szMessureString.Height + 1, True)
                    MyDrawString(ev.Graphics, sText, pFnt, arrListAttr(0).PrntBrush, m_LeftMargin + iLastPosition + iWidth / 2 - MyMeasureString(ev.Graphics, sText, pFnt).Width / 2, m_yCurr, New StringFormat())
                    iLastPosition = iLastPosition + iWidth
                    ' With seven header items, (7 - 3) / 2 = 2 is the last of columns 0 to 2, so
                    ' the last rule lands on rightMargin.
                    If i = (m_HeaderArray.Length - 3) / 2 Then
                        MyDrawLine(ev.Graphics, pnPen, rightMargin, iCurY - 1, rightMargin, iCurY + szMessureString.Height + 1)
                    Else
                        MyDrawLine(ev.Graphics, pnPen, m_LeftMargin + iLastPosition, iCurY - 1, m_LeftMargin + iLastPosition, iCurY + szMessureString.Height + 1)
                    End If

                Next
                MyDrawLine(ev.Graphics, pnPen, m_LeftMargin, iCurY - 1, rightMargin, iCurY - 1)
                MyDrawLine(ev.Graphics, pnPen, m_LeftMargin, iCurY - 1, m_LeftMargin, iCurY + szMessureString.Height + 1)
                m_yCurr = m_yCurr + szMessureString.Height + 1
                MyDrawLine(ev.Graphics, pnPen, m_LeftMargin, m_yCurr, rightMargin, m_yCurr)
                m_yCurr += 1
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Draws one body row. When the "|" cells match the column count, each cell is formatted,
    ''' aligned in its W width, wrapped over up to Q lines or cut with "..", and added to its sums;
    ''' the column rules follow and the cursor moves to the row's bottom. Rows with another cell
    ''' count print as plain text inside box edges, and without column definitions as plain text
    ''' only.
    ''' </summary>
    Private Sub PrintDetailLine(ByVal grphs As Graphics, ByVal line As String)
        Dim iAlignOffset As Integer

        Dim szMessureString As SizeF
        Dim sCellText, sDrawnText, sIns As String
        Dim szTheDots As SizeF
        Dim iSpaceIndex As Integer
        Dim prntAttr As PrintingAttributes
        Dim iLastPosition As Integer = 0
        Dim pnPen As New Pen(Brushes.Black)
        Dim i As Integer = 0
        ' The row is at least one detail line high; wrapped cells make it taller.
        Dim iCurY As Integer = m_yCurr : Dim iNewY As Integer = m_yCurr + m_iDetailLineHeight
        If Not m_HeaderArray Is Nothing AndAlso line.Length > 0 Then

            Dim strs() As String = line.Split("|"c)
            If strs.Length = m_HeaderLineAttributeArray.Count Then
                iLastPosition = 0
                For j As Integer = 0 To m_HeaderLineAttributeArray.Count - 1
                    prntAttr = m_HeaderLineAttributeArray(j)
                    sCellText = strs(j)
                    sDrawnText = sCellText
                    ' N columns are drawn with their D decimals, while the sums below read the raw
                    ' cell text.
                    If prntAttr.IsNumber Then sDrawnText = GetFormatedNumber(sCellText, prntAttr)
                    szMessureString = MyMeasureString(grphs, sDrawnText, prntAttr.PrntFont)
                    iAlignOffset = 0
                    If m_bGraySquares Then FillExtraRect(grphs, m_LeftMargin + iLastPosition + 1, m_yCurr - 1, prntAttr.iStaticWidth, m_iDetailLineHeight + 1, False)
                    If prntAttr.iStaticWidth < szMessureString.Width Then
                        ' Q above 1 wraps the cell: each line but the last is shortened at spaces
                        ' until it fits; the last takes what remains, cut with ".." if still too
                        ' wide.
                        If prntAttr.iMultiLines > 1 Then
                            Dim iCellLine As Integer = 0
                            Dim iWrappedY As Integer = m_yCurr
                            Dim sLine As String = ""
                            Dim sRemainingText As String = sDrawnText
                            Dim szWholeText As SizeF = szMessureString
                            Dim iStart As Integer
                            Do
                                If iCellLine + 1 = prntAttr.iMultiLines Then
                                    iWrappedY = iWrappedY + m_iDetailLineHeight
                                    szMessureString = MyMeasureString(grphs, sRemainingText, prntAttr.PrntFont)
                                    szTheDots = MyMeasureString(grphs, "..", prntAttr.PrntFont)
                                    ' Remaining text that already fits is drawn whole on the last
                                    ' line.
                                    If prntAttr.iStaticWidth > szMessureString.Width Then
                                        GoTo ExitF
                                    End If

                                    While prntAttr.iStaticWidth < szMessureString.Width + szTheDots.Width
                                        sRemainingText = sRemainingText.Substring(0, sRemainingText.Length - ((szMessureString.Width - prntAttr.iStaticWidth + szTheDots.Width) / szMessureString.Width * sRemainingText.Length) - 1)
                                        szMessureString = MyMeasureString(grphs, sRemainingText, prntAttr.PrntFont)
                                    End While
                                    sRemainingText = sRemainingText & ".."
ExitF:
                                    szMessureString = MyMeasureString(grphs, sRemainingText, prntAttr.PrntFont)
                                    iAlignOffset = GetLeftWidth_FromAlignment(prntAttr.iJustify, prntAttr.iStaticWidth, szMessureString.Width)

                                    MyDrawString(grphs, sRemainingText, prntAttr.PrntFont, prntAttr.PrntBrush, m_LeftMargin + iLastPosition + iAlignOffset, iWrappedY - m_iDetailLineHeight, New StringFormat())
                                Else
                                    iWrappedY = iWrappedY + m_iDetailLineHeight
                                    szMessureString = MyMeasureString(grphs, sRemainingText, prntAttr.PrntFont)

                                    sLine = sRemainingText
                                    iStart = sLine.Length - 1
                                    While prntAttr.iStaticWidth < szMessureString.Width
                                        ' Each pass cuts at the last space before the previous
                                        ' cut, so words drop from the end one at a time.
                                        iSpaceIndex = sLine.LastIndexOf(" ", iStart)
                                        ' With no space left to break at, the word is cut one
                                        ' character at a time.
                                        If iSpaceIndex < 0 Then iSpaceIndex = sLine.Length - 1
                                        sLine = sLine.Substring(0, iSpaceIndex)
                                        szMessureString = MyMeasureString(grphs, sLine, prntAttr.PrntFont)
                                        iStart = iSpaceIndex
                                    End While
                                    iAlignOffset = GetLeftWidth_FromAlignment(prntAttr.iJustify, prntAttr.iStaticWidth, szMessureString.Width)
                                    MyDrawString(grphs, sLine, prntAttr.PrntFont, prntAttr.PrntBrush, m_LeftMargin + iLastPosition + iAlignOffset, iWrappedY - m_iDetailLineHeight, New StringFormat())
                                    ' The next line starts with the text after this one, trimmed
                                    ' of spaces.
                                    sRemainingText = sRemainingText.Substring(sLine.Length).Trim
                                End If
                                iCellLine = iCellLine + 1
                            Loop While iCellLine < prntAttr.iMultiLines AndAlso prntAttr.iStaticWidth < szWholeText.Width AndAlso sRemainingText.Trim.Length <> 0

                            ' The row grows by one detail line height per wrapped line, to the
                            ' tallest wrapped cell. Example: three lines of 14 make the row 42 high.
                            If iWrappedY > iNewY Then iNewY = iWrappedY
                        Else
                            ' A single line cell that is too wide is cut with "..", shrinking by
                            ' its share of the overflow each pass.
                            szTheDots = MyMeasureString(grphs, "..", prntAttr.PrntFont)
                            While prntAttr.iStaticWidth < szMessureString.Width + szTheDots.Width
                                sDrawnText = sDrawnText.Substring(0, sDrawnText.Length - ((szMessureString.Width - prntAttr.iStaticWidth + szTheDots.Width) / szMessureString.Width * sDrawnText.Length) - 1)
                                szMessureString = MyMeasureString(grphs, sDrawnText, prntAttr.PrntFont)
                            End While
                            sDrawnText = sDrawnText & ".."

                            szMessureString = MyMeasureString(grphs, sDrawnText, prntAttr.PrntFont)
                            iAlignOffset = GetLeftWidth_FromAlignment(prntAttr.iJustify, prntAttr.iStaticWidth, szMessureString.Width)
                            MyDrawString(grphs, sDrawnText, prntAttr.PrntFont, prntAttr.PrntBrush, m_LeftMargin + iLastPosition + iAlignOffset, m_yCurr, New StringFormat())
                        End If
                    Else
                        iAlignOffset = GetLeftWidth_FromAlignment(prntAttr.iJustify, prntAttr.iStaticWidth, szMessureString.Width)
                        MyDrawString(grphs, sDrawnText, prntAttr.PrntFont, prntAttr.PrntBrush, m_LeftMargin + iLastPosition + iAlignOffset, m_yCurr, New StringFormat())
                    End If
                    ' Columns sit side by side; each adds its W width to the next column's start.
                    iLastPosition = iLastPosition + prntAttr.iStaticWidth
                    ' Columns listed in DetailListSum add into their block sums; text that is not
                    ' a number is skipped.
                    If Me.m_DetailListSum.Length > 0 Then
                        sIns = "," & j.ToString & ","
                        If Me.m_DetailListSum.IndexOf(sIns) >= 0 Then
                            Try
                                Dim dValueForSum As Decimal = Me.ToDecimal(sCellText)
                                Dim iDetilSumIndex As Integer = Me.GetDetailSumIndex(j)
                                m_DetailSumArray(iDetilSumIndex) = m_DetailSumArray(iDetilSumIndex) + dValueForSum
                            Catch ex As Exception
                            End Try
                        End If
                    End If

                    ' The m_ColumnSum column feeds the page, total and block sums read by the S
                    ' and T commands and the subtotal row.
                    If Me.m_ColumnSum = j Then
                        Try
                            Dim dValueForSum As Decimal = Me.ToDecimal(sCellText)
                            m_dPageSum = m_dPageSum + dValueForSum
                            m_dTotalSum = m_dTotalSum + dValueForSum
                            m_dDetailSubSum = m_dDetailSubSum + dValueForSum
                        Catch ex As Exception
                        End Try
                    End If
                Next
                iLastPosition = 0
                For j As Integer = 0 To m_HeaderLineAttributeArray.Count - 1
                    prntAttr = m_HeaderLineAttributeArray(j)
                    ' With seven header items the test value is 3, past columns 0 to 2, so each
                    ' column gets its left edge and the line after the loop closes the row at
                    ' rightMargin.
                    If j = (m_HeaderArray.Length - 1) / 2 Then
                        MyDrawLine(grphs, pnPen, rightMargin, m_yCurr - 2, rightMargin, iNewY + 1)
                    Else
                        MyDrawLine(grphs, pnPen, m_LeftMargin + iLastPosition, m_yCurr - 2, m_LeftMargin + iLastPosition, iNewY + 1)
                    End If
                    iLastPosition = iLastPosition + prntAttr.iStaticWidth
                Next
                MyDrawLine(grphs, pnPen, rightMargin, m_yCurr - 2, rightMargin, iNewY + 1)
            Else
                ' A row whose cell count differs from the columns prints as one string, with a
                ' right edge at the body width.
                MyDrawString(grphs, line, printDetailFont, Brushes.Black, m_LeftMargin + 2, m_yCurr, New StringFormat())
                MyDrawLine(grphs, pnPen, m_LeftMargin + widthMargin, m_yCurr, m_LeftMargin + widthMargin, m_yCurr + m_iDetailLineHeight)
            End If
            ' The left edge spans the whole row, wrapped lines included.
            MyDrawLine(grphs, pnPen, m_LeftMargin, iCurY - 2, m_LeftMargin, iNewY + 2)       'New vertical line
        Else
            MyDrawString(grphs, line, printDetailFont, Brushes.Black, m_LeftMargin, m_yCurr, New StringFormat())
        End If


        ' An open box makes the next PrintBox draw the rule under this row.
        Me.m_bDetailsAreOpen = True
        m_yCurr = iNewY

    End Sub

    ''' <summary>
    ''' Draws a subtotal row for the block: each column listed in DetailListSum shows its sum in the
    ''' column's summary font and brush, aligned and cut with ".." if too wide, between rules, while
    ''' other columns stay empty. The cursor moves by the height of the last sum measured. The sums,
    ''' the block sum and the due flag are then reset.
    ''' </summary>
    Private Sub PrintLineSubTotal(ByVal grphs As Graphics)
        Dim i As Integer
        Dim iLastPosition As Integer = 0
        Dim pnPen As New Pen(Brushes.Black)
        Dim prntAttr As PrintingAttributes
        Dim pFnt As Font
        Dim sNumber, sStr As String
        Dim dblColumnSum As Double
        Dim szMessureString, szSumText As SizeF
        Dim szCutString, szDots As SizeF
        Dim iColumnWidth As Integer : Dim sIns As String
        Dim iCurY As Integer = m_yCurr
        Dim iStringStartPosition As Integer
        sStr = ""
        Dim iHeightOfTheLine As Integer : Dim arrListStrings As New ArrayList : Dim arrListAttr As New List(Of PrintingAttributes)
        ' The subtotal font comes from m_strTotalFontDescription, parsed with the detail font as
        ' default; an empty description adds no segment.
        GetStringAndPrintAttributes(grphs, m_strTotalFontDescription, printDetailFont, arrListStrings, arrListAttr, iHeightOfTheLine)

        If Not m_HeaderArray Is Nothing Then
            ' The rule under the last row is drawn first when the box is open.
            PrintBox(grphs)
            iCurY = m_yCurr
            ' With a total font description, the block sum of m_ColumnSum is measured in that
            ' font; the summed columns below replace the text with their own sums.
            If m_strTotalFontDescription.Length > 0 Then

                pFnt = arrListAttr(0).PrntFont
                sStr = GetFormatedNumber(m_dDetailSubSum.ToString(), arrListAttr(0))
                sNumber = sStr
                szMessureString = MyMeasureString(grphs, sStr, pFnt)
                szSumText = szMessureString
            Else
                pFnt = printDetailFont
            End If
            Dim bSummedColumn As Boolean

            For i = 0 To m_HeaderLineAttributeArray.Count - 1
                prntAttr = m_HeaderLineAttributeArray(i)
                bSummedColumn = False
                iColumnWidth = prntAttr.iStaticWidth
                If Me.m_DetailListSum.Length > 0 Then
                    sIns = "," & i.ToString & ","
                    If Me.m_DetailListSum.IndexOf(sIns) >= 0 Then
                        bSummedColumn = True
                        Try
                            pFnt = prntAttr.SummaryPrntFont
                            Dim iDetilSumIndex As Integer = Me.GetDetailSumIndex(i)
                            dblColumnSum = m_DetailSumArray(iDetilSumIndex)
                            sStr = Me.GetFormatedNumber(dblColumnSum.ToString(), prntAttr)
                            sNumber = sStr
                            szMessureString = MyMeasureString(grphs, sStr, pFnt)
                            szSumText = szMessureString
                        Catch ex As Exception
                        End Try
                    End If
                End If
                If bSummedColumn Then
                    iStringStartPosition = 0

                    If iColumnWidth < szMessureString.Width Then
                        szCutString = szMessureString
                        szDots = MyMeasureString(grphs, "..", pFnt)
                        While iColumnWidth < szCutString.Width + szDots.Width
                            sStr = sStr.Substring(0, sStr.Length - ((szCutString.Width - iColumnWidth + szDots.Width) / szCutString.Width * sStr.Length) - 1)
                            szCutString = MyMeasureString(grphs, sStr, pFnt)
                        End While
                        sStr = sStr & ".."
                    End If


                    If m_bGraySquares Then FillExtraRect(grphs, m_LeftMargin + iLastPosition + 1, iCurY, iColumnWidth, szSumText.Height + 1, False)
                    If bSummedColumn Then MyDrawLine(grphs, pnPen, m_LeftMargin + iLastPosition, iCurY - 1, m_LeftMargin + iLastPosition, iCurY + szSumText.Height + 1)


                    iStringStartPosition = GetLeftWidth_FromAlignment(prntAttr.iJustify, prntAttr.iStaticWidth, szSumText.Width)
                    MyDrawString(grphs, sStr, prntAttr.SummaryPrntFont, prntAttr.SummaryPrntBrush, m_LeftMargin + iLastPosition + iStringStartPosition, m_yCurr, New StringFormat())

                    iLastPosition = iLastPosition + iColumnWidth
                    ' Same test as in the column title row: the last column's rule lands on
                    ' rightMargin.
                    If i = (m_HeaderArray.Length - 3) / 2 Then

                        MyDrawLine(grphs, pnPen, rightMargin, iCurY - 1, rightMargin, iCurY + szSumText.Height + 1)
                    Else
                        MyDrawLine(grphs, pnPen, m_LeftMargin + iLastPosition, iCurY - 1, m_LeftMargin + iLastPosition, iCurY + szSumText.Height + 1)
                    End If
                Else
                    iLastPosition = iLastPosition + iColumnWidth
                End If
            Next


            MyDrawLine(grphs, pnPen, m_LeftMargin, iCurY - 1, m_LeftMargin, iCurY + szSumText.Height + 1)
            MyDrawLine(grphs, pnPen, rightMargin, iCurY - 1, rightMargin, iCurY + szSumText.Height + 1)
            m_yCurr = m_yCurr + szSumText.Height       'This is the SubTotal Line... 
            Me.m_bDetailsAreOpen = True
        End If
        ' Sums are cleared even with no columns defined, so the next block starts from 0.
        For i = 0 To m_DetailSumArray.Count - 1
            m_DetailSumArray(i) = 0
        Next
        m_IsDetailSubSumPrinted = True
        m_dDetailSubSum = 0.0
    End Sub

    ''' <summary>
    ''' With page numbering on, writes "Page n" at the body bottom plus 10 plus one text height. The
    ''' command block sets bold, alignment 2, italic and font 1, which UpdateFont maps to Courier
    ''' New.
    ''' </summary>
    Private Sub PrintPageFooter(ByVal grphs As Graphics)
        'The PageFooter starts allways at 10pixels from the bottom of the Page.(Without the Printer Margins
        If m_bPrintPageNumbering Then
            Dim line As String = ""
            Dim szMessureString As SizeF
            szMessureString = MyMeasureString(grphs, "Page 00/00", printFont)
            Me.m_yCurr = m_heightMargin + Me.m_TopMargin + 10 - Me.m_FooterHeight + szMessureString.Height

            PrintNonDetailLineX(grphs, "@\@BA2IF01@/@ Page " & m_iCurrentPageNumber.ToString("0") & " ")
        End If

    End Sub

    ''' <summary>
    ''' Draws a rule across the body at the same height as the page number, then the footer text 2
    ''' units below it.
    ''' </summary>
    Private Sub PrintPageFooterLine(ByVal grphs As Graphics)
        If m_FooterStringLine.Length > 0 Then
            Dim line As String = ""
            Dim szMessureString As SizeF : Dim pnPen As New Pen(Brushes.Black)
            szMessureString = MyMeasureString(grphs, m_FooterStringLine, printFont)
            Me.m_yCurr = m_heightMargin + Me.m_TopMargin + 10 - Me.m_FooterHeight + szMessureString.Height
            MyDrawLine(grphs, pnPen, Me.m_LeftMargin, m_yCurr + 1, rightMargin, m_yCurr + 1)

            m_yCurr = m_yCurr + 2
            PrintNonDetailLineX(grphs, m_FooterStringLine)
        End If
    End Sub

    ''' <summary>
    ''' Closes an open box with a rule 1 unit under the cursor and moves the cursor 2 down; with no
    ''' open box it draws nothing, so repeated calls add one rule only.
    ''' </summary>
    Private Sub PrintBox(ByVal grphs As Graphics)
        Dim pnPen As New Pen(Brushes.Black)
        If m_bDetailsAreOpen Then
            MyDrawLine(grphs, pnPen, m_LeftMargin, m_yCurr + 1, rightMargin, m_yCurr + 1)
            m_yCurr = m_yCurr + 2
            Me.m_bDetailsAreOpen = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the column titles and attributes from m_HeaderArray, taking the title at item 2i+1
    ''' and the commands at item 2i+2, parsed with the detail font as base. The row heights become
    ''' the tallest "Oj" measure over all detail and summary fonts. Without a Graphics, as in the
    ''' Excel export, only the titles are collected.
    ''' </summary>
    Private Sub GetHeaderLineAttributes(ByVal grphs As Graphics)
        Dim prntAttr As PrintingAttributes
        Dim sInsertValue As String = ""
        Dim sTestHeight As String = "Oj"  ' Used for getting the hight of the line.
        Dim i As Integer

        ' Heights start at 1 so the maxima below take the measured fonts.
        m_iDetailLineHeight = 1
        m_iDetailSummaryLineHeight = 1
        m_HeaderLineAttributeArray.Clear()
        m_HeaderLineStringArray.Clear()
        If Not m_HeaderArray Is Nothing Then
            Dim sColumnCommands As String
            Dim szMessureString As SizeF

            ' Seven items give (7 - 3) / 2 = 2, so columns 0 to 2 read titles 1, 3, 5 and commands
            ' 2, 4, 6.
            For i = 0 To (m_HeaderArray.Length - 3) / 2
                sColumnCommands = m_HeaderArray(i * 2 + 2)

                m_HeaderLineStringArray.Add(m_HeaderArray(i * 2 + 1))
                If Not grphs Is Nothing Then
                    prntAttr = New PrintingAttributes
                    GetPrintAttributesFromLine(printDetailFont, prntAttr, sColumnCommands, sInsertValue)
                    m_HeaderLineAttributeArray.Add(prntAttr)

                    szMessureString = MyMeasureString(grphs, sTestHeight, prntAttr.PrntFont)
                    If m_iDetailLineHeight < szMessureString.Height Then m_iDetailLineHeight = szMessureString.Height
                    szMessureString = MyMeasureString(grphs, sTestHeight, prntAttr.SummaryPrntFont)
                    If m_iDetailSummaryLineHeight < szMessureString.Height Then m_iDetailSummaryLineHeight = szMessureString.Height
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Turns each CR and each LF into a space, so "a" CR LF "b" becomes "a  b" with two spaces and
    ''' keeps its length for the character estimate.
    ''' </summary>
    Private Sub RemoveAllEnter(ByRef sStr As String)
        Dim sTemp As String = ""
        Dim i As Integer
        For i = 0 To sStr.Length - 1
            If sStr(i) = ControlChars.Cr OrElse sStr(i) = ControlChars.Lf Then
                sTemp += " "
            Else
                sTemp += sStr(i)
            End If
        Next
        sStr = sTemp
    End Sub

    ''' <summary>
    ''' Parses an amount in the current culture. When that culture's decimal separator is a comma, a
    ''' point is read as the decimal point: "12.5" becomes "12,5" and "1,234.50" swaps both signs to
    ''' "1.234,50". Empty text gives 0; text that does not parse throws, and the callers catch it.
    ''' </summary>
    Public Function ToDecimal(ByVal Str As String) As Decimal
        Dim nmbFrmtInf As New System.Globalization.NumberFormatInfo
        Dim dblReturn As Decimal = 0.0
        Dim strToDec As String = Str
        If Str.Length > 0 Then


            If System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "," Then
                If strToDec.IndexOf(","c) > -1 AndAlso strToDec.IndexOf("."c) > -1 Then
                    ' The tilde holds the points while commas become points.
                    strToDec = strToDec.Replace(".", "~")
                    strToDec = strToDec.Replace(",", ".")
                    strToDec = strToDec.Replace("~", ",")
                ElseIf strToDec.IndexOf("."c) > -1 Then
                    strToDec = strToDec.Replace(".", ",")
                End If
            End If

            dblReturn = Decimal.Parse(strToDec)
        Else
            dblReturn = 0.0
        End If

        Return dblReturn
    End Function

    ''' <summary>
    ''' Splits a line into command and text segments and returns them as matching lists, plus the
    ''' tallest segment height. Command segments are parsed from printFont, and T, S and L put their
    ''' total text in front of the segment's text; a line with no commands is one segment in
    ''' defaultFont. iTallestHeight only grows from the value passed in.
    ''' </summary>
    Private Sub GetStringAndPrintAttributes(ByVal grphs As Graphics, ByVal line As String, ByVal defaultFont As Font, ByRef arrListStrings As ArrayList, ByRef arrListAttr As List(Of PrintingAttributes), ByRef iTallestHeight As Integer)
        Dim i As Integer = 0
        Dim prntAttr As PrintingAttributes
        Dim sInsertValue As String = ""
        Dim sThePrintingString As String = ""

        Dim iStringWidth As Single = 0
        Dim arrListAttrY As New ArrayList
        Dim arrListStringsX As New ArrayList
        Dim sHeaderIndentAdd As String = ""
        SplitTheStrings(arrListStringsX, line)
        If arrListStringsX.Count > 1 Then
            For i = 0 To arrListStringsX.Count - 1
                ' Even positions hold commands and odd positions the text they apply to.
                If i = 0 OrElse i Mod 2 = 0 Then
                    sHeaderIndentAdd = ""
                    prntAttr = New PrintingAttributes
                    GetPrintAttributesFromLine(printFont, prntAttr, arrListStringsX(i), sHeaderIndentAdd)
                    arrListAttr.Add(prntAttr)
                Else
                    arrListStrings.Add(sHeaderIndentAdd & arrListStringsX(i))
                End If
            Next
        ElseIf arrListStringsX.Count = 1 Then
            arrListStrings.Add(arrListStringsX(0))
            arrListAttr.Add(New PrintingAttributes(defaultFont))
            arrListAttrY.Add(Brushes.Black)
        End If

        Try
            iStringWidth = 0

            For i = 0 To arrListAttr.Count - 1
                If i < arrListAttr.Count Then
                    Dim szMessureString As SizeF
                    szMessureString = MyMeasureString(grphs, arrListStrings(i), arrListAttr(i).PrntFont)
                    If iTallestHeight < szMessureString.Height Then iTallestHeight = szMessureString.Height
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Applies the commands at the front of sLine one by one, each removing its own length, until
    ''' no command is recognised. Example: "BA2IF01" gives bold, alignment 2, italic and font 1. The
    ''' first unknown character ends the parse.
    ''' </summary>
    Private Sub GetPrintAttributesFromLine(ByVal prntFont As Font, ByRef prntAttr As PrintingAttributes, ByRef sLine As String, ByRef sInsertString As String)
        Dim cmmnd As LineCommand
        Dim iLineLength, iCommandNumber As Integer
        Dim currFont As Font = prntFont
        Do
            cmmnd = GetNextLineCommand(sLine, iLineLength, iCommandNumber)

            currFont = UpdateFont(currFont, cmmnd, iCommandNumber, sInsertString, prntAttr)

            prntAttr.PrntFont = currFont
            If iLineLength > 0 Then sLine = sLine.Substring(iLineLength)
        Loop While Not cmmnd = LineCommand.LC_None
    End Sub

    ''' <summary>
    ''' Applies one command: style and size commands return a new font built on the current one,
    ''' lower case letters change the summary font instead, and the others set fields of prntAttr
    ''' or, for T, S and L, the text to insert. The number picks the size in points, font name,
    ''' brush, alignment, width, lines or decimals.
    ''' </summary>
    Private Function UpdateFont(ByVal prntFont As Font, ByVal CurrentC As LineCommand, ByVal iCommandNumber As Integer, ByRef sInsertString As String, ByRef prntAttr As PrintingAttributes) As Font
        Dim newFont As Font = prntFont
        Dim strFontName As String

        Select Case CurrentC

            Case LineCommand.LC_Bold
                newFont = New Font(newFont, FontStyle.Bold Or newFont.Style)

            Case LineCommand.LC_SummaryBold
                prntAttr.SummaryPrntFont = New Font(prntAttr.SummaryPrntFont, FontStyle.Bold Or prntAttr.SummaryPrntFont.Style)

            Case LineCommand.LC_UnderLine
                newFont = New Font(newFont, FontStyle.Underline Or newFont.Style)

            Case LineCommand.LC_SummaryUnderLine
                prntAttr.SummaryPrntFont = New Font(prntAttr.SummaryPrntFont, FontStyle.Underline Or prntAttr.SummaryPrntFont.Style)
            Case LineCommand.LC_IsFillGray
                prntAttr.IsFillGray = True
                prntAttr.PrntFillBrush = Me.GetBrushForFill(iCommandNumber)

            Case LineCommand.LC_Italic
                newFont = New Font(newFont, FontStyle.Italic Or newFont.Style)

            Case LineCommand.LC_AlignText
                prntAttr.iJustify = iCommandNumber

            Case LineCommand.LC_FontSize
                ' M sets the size in points while keeping the family and style.
                newFont = New Font(newFont.FontFamily.Name, iCommandNumber, newFont.Style, GraphicsUnit.Point)

            Case LineCommand.LC_SummaryFontSize
                prntAttr.SummaryPrntFont = New Font(prntAttr.SummaryPrntFont.FontFamily.Name, iCommandNumber, prntAttr.SummaryPrntFont.Style, GraphicsUnit.Point)

            ' F numbers 1 to 5 pick the listed families; any other, including the default 0, picks
            ' Arial.
            Case LineCommand.LC_FontName
                Select Case iCommandNumber
                    Case 1 : strFontName = "Courier New"
                    Case 2 : strFontName = "Times New Roman"
                    Case 3 : strFontName = "Arial Black"
                    Case 4 : strFontName = "Arial Narrow"
                    Case 5 : strFontName = "Monotype Corsiva"
                    Case Else : strFontName = "Arial"
                End Select
                newFont = New Font(strFontName, newFont.Size, newFont.Style, GraphicsUnit.Point)


            Case LineCommand.LC_BrushColor
                prntAttr.PrntBrush = Me.GetBrush(iCommandNumber)
            Case LineCommand.LC_SummaryBrushColor
                prntAttr.SummaryPrntBrush = Me.GetBrush(iCommandNumber)

            Case LineCommand.LC_Total
                ' The total shows when m_bTotal is set and either totals show on every page or
                ' this is the last page.
                If m_bTotal AndAlso (m_bAlwaysShowTotal OrElse m_bLastPage) Then
                    sInsertString = m_sTotalStringName & Me.GetFormatedTotal(m_dTotalSum, iCommandNumber)
                End If

            Case LineCommand.LC_SubTotal
                ' The subtotal shows when m_bSubTotal is set and either subtotals show on every
                ' page or this is not the last page.
                If m_bSubTotal AndAlso (m_bAlwaysShowSubTotal OrElse Not m_bLastPage) Then
                    sInsertString = m_sSubTotalStringName & Me.GetFormatedTotal(m_dPageSum, iCommandNumber)
                End If

            Case LineCommand.LC_TotalUpToPrevPage
                ' L shows the total of the pages before this one.
                If m_bShowLastTotal Then
                    sInsertString = m_sLastPageTotalStringName & Me.GetFormatedTotal(m_dLastPageSum, iCommandNumber)
                End If


            Case LineCommand.LC_StaticLeftPosition
                prntAttr.iStaticLeft = iCommandNumber
            Case LineCommand.LC_StaticWidth
                prntAttr.iStaticWidth = iCommandNumber
            Case LineCommand.LC_StaticMaxLine
                prntAttr.iMaxLines = iCommandNumber
            Case LineCommand.LC_Decimals
                prntAttr.iDecimals = iCommandNumber
            Case LineCommand.LC_IsNumber
                prntAttr.IsNumber = True
            Case LineCommand.LC_MultiLine
                prntAttr.iMultiLines = iCommandNumber

        End Select
        Return newFont
    End Function


    ''' <summary>
    ''' Reads one command from the front of sLine: a letter and a fixed count of digits, four for X
    ''' and W, three for Z, two for M, m, F, T, S, L, C, c and G, one for A, D and Q, none for N, B,
    ''' b, U, u and I. Longer forms are tried first and only when enough characters remain. iLength
    ''' returns how much to cut.
    ''' </summary>
    Private Function GetNextLineCommand(ByVal sLine As String, ByRef iLength As Integer, ByRef iCommandNumber As Integer) As LineCommand
        Dim res As LineCommand = LineCommand.LC_None
        Dim sCommand As String
        Dim iDefault As Integer = 0
        iLength = 0
        iCommandNumber = 0
        If sLine.Length > 4 Then
            sCommand = sLine.Substring(0, 1)
            iLength = 5
            Select Case sCommand
                Case "X"
                    res = LineCommand.LC_StaticLeftPosition
                    iDefault = 0
                Case "W"
                    res = LineCommand.LC_StaticWidth
                    iDefault = 100
            End Select
            If Not res = LineCommand.LC_None Then
                Try
                    ' Example: "W0120" gives a width of 120 and a length of 5; "W01x0" falls back
                    ' to the default 100.
                    iCommandNumber = Integer.Parse(sLine.Substring(1, 4))
                Catch ex As Exception
                    iCommandNumber = iDefault
                End Try
            End If
        End If
        ' A letter with too few characters left for its digits is not read at all: "M1" at the end
        ' of a line is no size command.
        If res = LineCommand.LC_None AndAlso sLine.Length > 3 Then
            sCommand = sLine.Substring(0, 1)
            iLength = 4
            Select Case sCommand
                Case "Z"
                    res = LineCommand.LC_StaticMaxLine
                    iDefault = 1
            End Select
            If Not res = LineCommand.LC_None Then
                Try
                    iCommandNumber = Integer.Parse(sLine.Substring(1, 3))
                Catch ex As Exception
                    iCommandNumber = iDefault
                End Try
            End If
        End If

        If res = LineCommand.LC_None AndAlso sLine.Length > 2 Then
            sCommand = sLine.Substring(0, 1)
            iLength = 3
            Select Case sCommand
                Case "M"
                    res = LineCommand.LC_FontSize
                    iDefault = 10
                Case "m"
                    res = LineCommand.LC_SummaryFontSize
                    iDefault = 11
                Case "F"
                    res = LineCommand.LC_FontName
                    iDefault = 0
                ' T, S and L default to 72: seven places for the whole part and two decimals, as
                ' GetFormatedTotal reads it.
                Case "T"
                    iDefault = 72
                    res = LineCommand.LC_Total
                Case "S"
                    iDefault = 72
                    res = LineCommand.LC_SubTotal
                Case "L"
                    iDefault = 72
                    res = LineCommand.LC_TotalUpToPrevPage
                Case "C"
                    res = LineCommand.LC_BrushColor
                    iDefault = 0
                Case "c"
                    res = LineCommand.LC_SummaryBrushColor
                    iDefault = 0
                Case "G"
                    res = LineCommand.LC_IsFillGray
                    iDefault = 1
            End Select
            If Not res = LineCommand.LC_None Then
                Try
                    iCommandNumber = Integer.Parse(sLine.Substring(1, 2))
                Catch ex As Exception
                    iCommandNumber = iDefault
                End Try
            End If
        End If
        If res = LineCommand.LC_None AndAlso sLine.Length > 1 Then
            sCommand = sLine.Substring(0, 1)
            iLength = 2
            Select Case sCommand
                Case "A"
                    iDefault = 0
                    res = LineCommand.LC_AlignText
                Case "D"
                    iDefault = 0
                    res = LineCommand.LC_Decimals
                Case "Q"
                    iDefault = 1
                    res = LineCommand.LC_MultiLine
            End Select
            If Not res = LineCommand.LC_None Then
                Try
                    iCommandNumber = Integer.Parse(sLine.Substring(1, 1))
                Catch ex As Exception
                    iCommandNumber = iDefault
                End Try
            End If
        End If
        If res = LineCommand.LC_None AndAlso sLine.Length > 0 Then
            sCommand = sLine.Substring(0, 1)
            iLength = 1
            Select Case sCommand
                Case "N"
                    res = LineCommand.LC_IsNumber
                Case "B"
                    res = LineCommand.LC_Bold
                Case "b"
                    res = LineCommand.LC_SummaryBold
                Case "U"
                    res = LineCommand.LC_UnderLine
                Case "u"
                    res = LineCommand.LC_SummaryUnderLine
                Case "I"
                    res = LineCommand.LC_Italic
            End Select
        End If
        Return res
    End Function

    ''' <summary>
    ''' Formats a total by a two-digit code: the ones digit is the count of decimals and the tens
    ''' digit the width the whole part is padded to. Example: 72 and 1234.5 give "   1234" &amp; "."
    ''' &amp; "50", that is "   1234.50". With no decimals the number is written whole, without
    ''' padding.
    ''' </summary>
    Private Function GetFormatedTotal(ByRef dblNumber As Double, ByVal iFormat As Integer) As String
        Dim sTotal As String = ""
        Dim iRight, iLeft As Integer

        iRight = iFormat Mod 10
        iLeft = (iFormat - iRight) / 10
        Dim decimalPart As String

        Dim decimalPartNbr, wholeNumberPartNbr, intalNbr As Decimal
        decimalPart = ""
        wholeNumberPartNbr = Decimal.Truncate(dblNumber)
        intalNbr = dblNumber
        decimalPartNbr = (dblNumber - wholeNumberPartNbr) * (10 ^ iRight)
        If iRight > 0 Then
            Dim dblDec As Double
            ' The fraction is formatted on its own and its leading "0." dropped; the absolute
            ' value keeps a minus sign out of it.
            dblDec = Math.Abs(dblNumber - wholeNumberPartNbr)
            decimalPart = dblDec.ToString("0." & StrDup(iRight, "0"))
            decimalPart = decimalPart.Substring(2)
        End If
        If iRight > 0 Then
            sTotal = wholeNumberPartNbr.ToString("0").PadLeft(iLeft) & "." & decimalPart
        Else
            sTotal = intalNbr.ToString("0")
        End If

        Return sTotal

    End Function
    ''' <summary>
    ''' Fills a cell with a left-to-right gradient: gray to light gray for title cells, white to
    ''' light gray for detail and subtotal cells.
    ''' </summary>
    Private Sub FillExtraRect(ByVal pGraph As Graphics, ByVal iX As Integer, ByVal iY As Integer, ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal bDark As Boolean)
        Dim ptZoro As Point = New Point(iX, iY + iHeight / 2)
        Dim pt1 As Point = New Point(iX + iWidth, iY + iHeight / 2)
        Dim pLinearBrush As System.Drawing.Drawing2D.LinearGradientBrush
        If bDark Then
            pLinearBrush = New System.Drawing.Drawing2D.LinearGradientBrush(ptZoro, pt1, Color.Gray, Color.LightGray)
        Else
            pLinearBrush = New System.Drawing.Drawing2D.LinearGradientBrush(ptZoro, pt1, Color.White, Color.LightGray)
        End If

        MyFillRectangle(pGraph, pLinearBrush, iX, iY, iWidth, iHeight)

    End Sub

    Private Sub PrintPreviewMulty20_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown
        PrintPage(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Tallest segment height of a sub header line in the sub header font, measured without drawing
    ''' to test for room first.
    ''' </summary>
    Private Function GetSubHeaderHeight(ByVal ev As Drawing.Printing.PrintPageEventArgs, line As String) As Double
        Dim iHeightOfTheLine As Integer
        Dim arrListAttr As New List(Of PrintingAttributes)
        Dim arrListStrings As New ArrayList
        GetStringAndPrintAttributes(ev.Graphics, line, subheaderFont, arrListStrings, arrListAttr, iHeightOfTheLine)
        Return iHeightOfTheLine
    End Function
    ''' <summary>
    ''' Tallest segment height of the column header line in the column header font, measured without
    ''' drawing.
    ''' </summary>
    Private Function GetLineHeaderHeight(ByVal ev As Drawing.Printing.PrintPageEventArgs, line As String) As Double
        Dim iHeightOfTheLine As Integer
        Dim arrListAttr As New List(Of PrintingAttributes)
        Dim arrListStrings As New ArrayList
        GetStringAndPrintAttributes(ev.Graphics, line, lineheaderFont, arrListStrings, arrListAttr, iHeightOfTheLine)
        Return iHeightOfTheLine
    End Function

    ''' <summary>
    ''' Brushes for the C and c commands; 0, the default, and any number outside 1 to 8 give black.
    ''' </summary>
    Private Function GetBrush(ByVal iBrushNumber As Integer) As Brush
        Select Case iBrushNumber
            Case 1 : Return Brushes.Blue
            Case 2 : Return Brushes.Red
            Case 3 : Return Brushes.Green
            Case 4 : Return Brushes.Gray
            Case 5 : Return Brushes.LightGray
            Case 6 : Return Brushes.DarkGray
            Case 7 : Return Brushes.LightBlue
            Case 8 : Return Brushes.DarkBlue
            Case Else : Return Brushes.Black
        End Select
    End Function

    ''' <summary>
    ''' Fill brushes for the G command; 1, the default, and any number not listed give light gray.
    ''' </summary>
    Private Function GetBrushForFill(ByVal iBrushNumber As Integer) As Brush
        Select Case iBrushNumber
            Case 2 : Return Brushes.LightCyan
            Case 3 : Return Brushes.LightYellow
            Case 4 : Return Brushes.LightPink
            Case 5 : Return Brushes.LightGreen
            Case Else : Return Brushes.LightGray
        End Select
    End Function

    ''' <summary>
    ''' Position of a column number in the DetailListSum list, which is also its slot in
    ''' m_DetailSumArray. Example: with "2,4", column 4 gives 1.
    ''' </summary>
    Private Function GetDetailSumIndex(ByVal iColumnNumber As Integer) As Integer
        Dim i As Integer
        Dim iMax As Integer = m_strDetailSumListArray.Length
        For i = 0 To iMax
            If m_strDetailSumListArray(i) = iColumnNumber.ToString Then Return i
        Next i
        Return -1
    End Function

    ''' <summary>
    ''' Offset that places a text inside a space: 0 for left, half the spare for middle, all of it
    ''' for right, with the text width rounded up first. Example: space 100 and text 40 give 30 and
    ''' 60. Text as wide as the space or wider gets 0.
    ''' </summary>
    Private Function GetLeftWidth_FromAlignment(ByVal iJustify As TextAlignment, ByVal iPrintingWidth As Integer, ByVal dblTextWidth As Double) As Integer
        Dim iItemWith As Integer
        Dim res As Integer = 0
        iItemWith = Math.Ceiling(dblTextWidth)
        If iPrintingWidth > iItemWith Then
            Select Case iJustify
                Case TextAlignment.Left : res = 0
                Case TextAlignment.Middle : res = (iPrintingWidth - iItemWith) / 2
                Case TextAlignment.Right : res = iPrintingWidth - iItemWith
            End Select
        End If
        Return res
    End Function


    Private Sub SplitTheStrings(ByRef arrList As ArrayList, ByVal strLine As String)
        Dim indexHeaderStart As Integer = -1
        Dim indexHeaderEnd As Integer

        Dim RemainingString As String = strLine
        Try
            If RemainingString.Length > 0 Then

                indexHeaderStart = RemainingString.IndexOf("@\@")
                If indexHeaderStart > 0 Then
                    arrList.Add("")
                    arrList.Add(RemainingString.Substring(0, indexHeaderStart))
                    RemainingString = RemainingString.Substring(indexHeaderStart)
                    indexHeaderStart = 0
                End If
                While indexHeaderStart >= 0
                    indexHeaderEnd = RemainingString.IndexOf("@/@")

                    '@\@BA3IF04=Total Last Yesr=@/@5874.00=Total This Year:=@/@5874.00

                    Dim Value As String = RemainingString.Substring(indexHeaderStart + 3, indexHeaderEnd - (indexHeaderStart + 3))

                    arrList.Add(Value)
                    ' The rest after the end marker is searched for the next block; text before it
                    ' becomes the text item of the block just read.
                    RemainingString = RemainingString.Substring(indexHeaderEnd + 3)
                    indexHeaderStart = RemainingString.IndexOf("@\@")

                    'This should Be = Total LastYesr=; THEN - '5874.00'
                    If indexHeaderStart > 0 Then
                        arrList.Add(RemainingString.Substring(0, indexHeaderStart))
                        RemainingString = RemainingString.Substring(indexHeaderStart)
                        indexHeaderStart = 0
                    End If
                End While
                If RemainingString.Length > 0 Then
                    arrList.Add(RemainingString)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes a cell value with the column's D decimals, or with none. Example: "3.14159" with D2
    ''' gives "3.14" where the point is the decimal separator. Text that does not parse as a number
    ''' is returned unchanged.
    ''' </summary>
    Private Function GetFormatedNumber(ByVal sValue As String, ByVal prntAttr As PrintingAttributes) As String
        Dim dbl As Double
        Dim sStr As String = ""
        Dim sptrn As String = ""
        Try
            dbl = Double.Parse(sValue)
            If prntAttr.iDecimals > 0 Then
                sptrn = sptrn.PadLeft(prntAttr.iDecimals, "0"c)
                sStr = dbl.ToString("0." & sptrn)
            Else
                sStr = dbl.ToString("0")
            End If
        Catch ex As Exception
            sStr = sValue
        End Try

        Return sStr
    End Function

#Region "Custom Print Procedures With String Width = 0"

    ''' <summary>
    ''' Rounds the height up to a whole unit, so heights stored in integers and added row by row
    ''' agree; the width is kept as measured.
    ''' </summary>
    Private Function MyMeasureString(ByVal grphs As Graphics, ByVal Str As String, ByVal pFnt As Font) As SizeF
        Dim szMeasured As SizeF = grphs.MeasureString(Str, pFnt)
        szMeasured.Height = Math.Ceiling(szMeasured.Height)
        Return szMeasured
    End Function

    ''' <summary>
    ''' The draw helpers skip drawing while m_bDrawBlanks is set, so a page left out of the print
    ''' list is laid out, moving the cursor and counters, but stays empty.
    ''' </summary>
    Private Sub MyDrawString(ByVal grphs As Graphics, ByVal strData As String, ByVal pFnt As Font, ByVal pBrsh As Brush, ByVal x As Single, ByVal y As Single, ByVal strF As StringFormat)
        If m_bDrawBlanks Then Exit Sub
        grphs.DrawString(strData, pFnt, pBrsh, x, y)
    End Sub

    Private Sub MyDrawImageUnscaled(ByVal grphs As Graphics, ByVal img As Image, ByVal pt As System.Drawing.Point)
        If m_bDrawBlanks Then Exit Sub
        grphs.DrawImageUnscaled(img, pt)
    End Sub

    Private Sub MyFillRectangle(ByVal grphs As Graphics, ByVal pBrsh As Brush, ByVal x As Single, ByVal y As Single, ByVal Wdth As Single, ByVal Hght As Single)
        If m_bDrawBlanks Then Exit Sub
        grphs.FillRectangle(pBrsh, x, y, Wdth, Hght)
    End Sub

    Private Sub MyDrawLine(ByVal grphs As Graphics, ByVal pPen As Pen, ByVal x As Single, ByVal y As Single, ByVal x2 As Single, ByVal y2 As Single)
        If m_bDrawBlanks Then Exit Sub
        grphs.DrawLine(pPen, x, y, x2, y2)
    End Sub


#End Region



    ''' <summary>
    ''' Exports the body stream to a new sheet of an Excel workbook: sub headers become gray rows,
    ''' each block's column titles a bold row, detail cells one per column, with subtotal rows added
    ''' as in the printed layout. The export stops at the first empty entry and shares the header,
    ''' sum and due flags with the printed layout. The workbook is saved where the user chooses and
    ''' Excel is shown.
    ''' </summary>
    Private Sub btnExcel_click(sender As Object, e As EventArgs) Handles btnExcel.Click

        Dim oExcel As Microsoft.Office.Interop.Excel.Application
        oExcel = New Microsoft.Office.Interop.Excel.Application

        Dim saveLocation As System.Windows.Forms.SaveFileDialog
        Dim iExcelLine As Integer = 1

        Try

            saveLocation = New System.Windows.Forms.SaveFileDialog
            saveLocation.Filter = "Excel files (*.xls)|*.xls|All files (*.*)|*.*"
            saveLocation.FilterIndex = 1
            saveLocation.RestoreDirectory = False
            If saveLocation.ShowDialog = DialogResult.OK Then
                Dim oBook As Microsoft.Office.Interop.Excel.Workbook
                Dim i As Integer
                oBook = oExcel.Workbooks.Add()

                Dim NewSheet As Microsoft.Office.Interop.Excel.Worksheet = CType(oBook.Worksheets.Add(), Microsoft.Office.Interop.Excel.Worksheet)


                Dim sLineToExport As String
                For i = 0 To Me.m_StreamToPrint.Length - 1
                    sLineToExport = m_StreamToPrint(i)
                    ' An empty entry ends the export, as it ends a page in print.
                    If sLineToExport Is Nothing OrElse sLineToExport.Length = 0 Then GoTo ExitExcepting
                    If sLineToExport.Length > 2 AndAlso (sLineToExport.Substring(0, 2) = "@Z" OrElse sLineToExport.Substring(0, 2) = "@X" OrElse sLineToExport.Substring(0, 2) = "@V") Then
                        If Me.m_bPrintSummaryPerSubHeader AndAlso Not Me.m_IsDetailSubSumPrinted Then PrintLineSubTotal_Excel(NewSheet, iExcelLine)
                        m_CurrSubHeaderString = sLineToExport.Substring(2)
                        Me.PrintSubHeaderX_Excel(NewSheet, iExcelLine, m_CurrSubHeaderString)
                        Me.m_bIsHeaderPrinted = False
                    ElseIf sLineToExport.Length > 7 AndAlso sLineToExport.Substring(0, 7) = "!HEADER" Then
                        m_HeaderLine = sLineToExport.Substring(7)
                        ' Without a Graphics, GetHeaderLineAttributes only collects the titles,
                        ' which is all the export reads.
                        If m_HeaderArray Is Nothing OrElse m_HeaderArray.Length = 0 Then
                            Me.m_HeaderArray = (sLineToExport).Split(","c)
                        Else
                            Me.m_HeaderArray = (sLineToExport).Split(","c)
                        End If
                        GetHeaderLineAttributes(Nothing)
                    Else
                        If Not m_bIsHeaderPrinted Then
                            PrintTheHeaderOfTheDetails_Excel(NewSheet, iExcelLine, m_HeaderLine)
                            m_bIsHeaderPrinted = True
                        End If
                        PrintDetailLine_Excel(NewSheet, iExcelLine, sLineToExport)
                        m_IsDetailSubSumPrinted = False

                    End If

                Next
ExitExcepting:
                If m_bPrintSummaryPerSubHeader AndAlso Not m_IsDetailSubSumPrinted Then PrintLineSubTotal_Excel(NewSheet, iExcelLine)
                ' The page and report totals the export added up are cleared, so the next preview
                ' or print does not count the exported amounts again.
                m_dPageSum = 0 : m_dTotalSum = 0

                ' An existing file at the chosen path is deleted first so the workbook is saved
                ' under that name.
                If System.IO.File.Exists(saveLocation.FileName) Then
                    System.IO.File.Delete(saveLocation.FileName)
                End If

                oBook.SaveAs(saveLocation.FileName, , , , , , Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlNoChange)
                oExcel.Visible = True
                CType(oBook, Microsoft.Office.Interop.Excel._Workbook).Activate()

            End If

        Catch eEX As Exception

            MessageBox.Show("Error exporting excel file due to: " & vbCrLf & eEX.Message, "Error exporting.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

    ''' <summary>
    ''' Writes each DetailListSum column's block sum under its column in the current row, colours
    ''' the row dark blue and bold, clears the sums and moves to the next row.
    ''' </summary>
    Private Sub PrintLineSubTotal_Excel(ByVal NewSheet As Microsoft.Office.Interop.Excel.Worksheet, ByRef iCurrentLine As Integer)
        Dim i As Integer
        Dim sIns As String
        Dim idx As Integer
        Dim Rng As Microsoft.Office.Interop.Excel.Range
        If Not m_HeaderArray Is Nothing Then
            For i = 0 To m_HeaderLineStringArray.Count - 1
                If Me.m_DetailListSum.Length > 0 Then
                    sIns = "," & i.ToString & ","
                    If Me.m_DetailListSum.IndexOf(sIns) >= 0 Then
                        Try
                            idx = Me.GetDetailSumIndex(i)
                            ' Sheet columns are 1 based, so column 0 goes to sheet column 1.
                            NewSheet.Cells(iCurrentLine, i + 1) = m_DetailSumArray(idx)
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Next
        End If

        For i = 0 To m_DetailSumArray.Count - 1
            m_DetailSumArray(i) = 0
        Next
        Rng = NewSheet.Rows(iCurrentLine)
        Rng.Font.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.DarkBlue)
        Rng.Font.Bold = True

        m_IsDetailSubSumPrinted = True
        m_dDetailSubSum = 0.0
        iCurrentLine = iCurrentLine + 1
    End Sub

    ''' <summary>
    ''' Writes the text of a sub header, with its command blocks removed and each piece preceded by
    ''' a space, into column 1 and fills the row gray.
    ''' </summary>
    Private Sub PrintSubHeaderX_Excel(ByVal NewSheet As Microsoft.Office.Interop.Excel.Worksheet, ByRef iCurrentLine As Integer, ByVal strLine As String)
        Dim szMessureString As Single = 0 : Dim arrListStrings As New ArrayList


        Dim Rng As Microsoft.Office.Interop.Excel.Range

        Dim strPRint As String = ""
        SplitTheStrings_Excel(arrListStrings, strLine)

        For Each sStr As String In arrListStrings
            strPRint = strPRint & " " & sStr
        Next
        NewSheet.Cells(iCurrentLine, 1) = strPRint
        Rng = NewSheet.Rows(iCurrentLine)
        Rng.Interior.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Gray)
        iCurrentLine = iCurrentLine + 1
    End Sub
    ''' <summary>
    ''' Writes the column titles into the current row in bold and moves down one row; errors skip
    ''' the styling but still move down.
    ''' </summary>
    Private Sub PrintTheHeaderOfTheDetails_Excel(ByVal NewSheet As Microsoft.Office.Interop.Excel.Worksheet, ByRef iCurrentLine As Integer, ByVal line As String)


        Dim Rng As Microsoft.Office.Interop.Excel.Range

        Try
            If Not m_HeaderArray Is Nothing Then
                Dim sText As String

                For i As Integer = 0 To m_HeaderLineStringArray.Count - 1
                    sText = m_HeaderLineStringArray(i)
                    NewSheet.Cells(iCurrentLine, i + 1) = sText
                Next
            End If

            Rng = NewSheet.Rows(iCurrentLine)
            Rng.Font.Bold = True

        Catch ex As Exception
        End Try
        iCurrentLine = iCurrentLine + 1
    End Sub

    ''' <summary>
    ''' Writes each "|" cell into its own sheet column and adds it into the column and page sums as
    ''' PrintDetailLine does; without column definitions the row stays empty. The row always
    ''' advances.
    ''' </summary>
    Private Sub PrintDetailLine_Excel(ByVal NewSheet As Microsoft.Office.Interop.Excel.Worksheet, ByRef iCurrentLine As Integer, ByVal line As String)

        Dim sIns, sCellText As String
        Dim idx As Integer

        If Not m_HeaderArray Is Nothing AndAlso line.Length > 0 Then

            Dim strs() As String = line.Split("|"c)
            For j As Integer = 0 To strs.Length - 1
                sCellText = strs(j)
                NewSheet.Cells(iCurrentLine, j + 1) = sCellText
                If Me.m_DetailListSum.Length > 0 Then
                    sIns = "," & j.ToString & ","
                    If Me.m_DetailListSum.IndexOf(sIns) >= 0 Then
                        Try
                            Dim dValueForSum As Decimal = Me.ToDecimal(sCellText)
                            idx = Me.GetDetailSumIndex(j)
                            m_DetailSumArray(idx) = m_DetailSumArray(idx) + dValueForSum
                        Catch ex As Exception
                        End Try
                    End If
                End If

                If Me.m_ColumnSum = j Then
                    Try
                        Dim dValueForSum As Decimal = Me.ToDecimal(sCellText)
                        m_dPageSum = m_dPageSum + dValueForSum
                        m_dTotalSum = m_dTotalSum + dValueForSum
                        m_dDetailSubSum = m_dDetailSubSum + dValueForSum
                    Catch ex As Exception
                    End Try
                End If
            Next
        End If
        Me.m_bDetailsAreOpen = True

        iCurrentLine = iCurrentLine + 1


    End Sub



    Private Sub SplitTheStrings_Excel(ByRef arrStringList As ArrayList, ByVal strLine As String)


        Dim arrText As New ArrayList
        Dim indexHeaderStart As Integer = -1
        Dim indexHeaderEnd As Integer

        Dim RemainingString As String = strLine
        Try
            If RemainingString.Length > 0 Then

                indexHeaderStart = RemainingString.IndexOf("@\@")
                If indexHeaderStart > 0 Then
                    arrText.Add("")
                    arrText.Add(RemainingString.Substring(0, indexHeaderStart))
                    RemainingString = RemainingString.Substring(indexHeaderStart)
                    indexHeaderStart = 0
                End If
                While indexHeaderStart >= 0
                    indexHeaderEnd = RemainingString.IndexOf("@/@")

                    '@\@BA3IF04=Total Last Yesr=@/@5874.00=Total This Year:=@/@5874.00

                    Dim Value As String = RemainingString.Substring(indexHeaderStart + 3, indexHeaderEnd - (indexHeaderStart + 3))

                    arrText.Add(Value)
                    RemainingString = RemainingString.Substring(indexHeaderEnd + 3)
                    indexHeaderStart = RemainingString.IndexOf("@\@")

                    'This should Be = Total LastYesr=; THEN - '5874.00'
                    If indexHeaderStart > 0 Then
                        arrText.Add(RemainingString.Substring(0, indexHeaderStart))
                        RemainingString = RemainingString.Substring(indexHeaderStart)
                        indexHeaderStart = 0
                    End If
                End While
                If RemainingString.Length > 0 Then
                    arrText.Add(RemainingString)
                End If
            End If
        Catch ex As Exception

        End Try


        If arrText.Count > 1 Then
            For i As Integer = 0 To arrText.Count - 1
                If i = 0 OrElse i Mod 2 = 0 Then

                Else
                    arrStringList.Add(arrText(i))
                End If
            Next
        ElseIf arrText.Count = 1 Then
            arrStringList.Add(arrText(0))
        End If


    End Sub

End Class
