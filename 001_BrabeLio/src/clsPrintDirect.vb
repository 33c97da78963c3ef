Option Compare Text
Imports System.Drawing.Printing

'Create a new instance of the clsPrintDirect class in your code with the relevant text you wish to print
'choose the printer to use (if necessary) followed by the font to use.


Public Class clsPrintDirect
    Inherits System.Drawing.Printing.PrintDocument

    Private _font As Font
    Private _text As List(Of clsPrintLine)

    ''' <summary>
    ''' When True, up to six centered header lines from shared settings are printed above the body
    ''' lines.
    ''' </summary>
    Public _bPrintHeader As Boolean = False

    Public Property TextToPrint As List(Of clsPrintLine)
        Get
            Return _text
        End Get
        Set(ByVal value As List(Of clsPrintLine))
            _text = value
        End Set
    End Property

    Public Property PrinterFont As Font
        Get
            Return _font
        End Get
        Set(ByVal value As Font)
            _font = value
        End Set
    End Property

    Public Sub New()
    End Sub

    Public Sub New(ByVal PrintLines As List(Of clsPrintLine))
        _text = PrintLines
    End Sub

    ''' <summary>
    ''' Running vertical position; every drawn line moves it down.
    ''' </summary>
    Private m_yCurr As Integer = 0
    Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)

        MyBase.OnBeginPrint(e)

        ' Each print starts at the top of the page.
        m_yCurr = 0

        'if no font has been choosen, choose one now
        If _font Is Nothing Then
            ' Body lines always use Courier New at their own size. This font is only used to work
            ' out the line count.
            _font = New Font("Courier New", 9)
        End If

    End Sub

    Private gy As Integer
    Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)

        MyBase.OnPrintPage(e)

        'Figure out print area of the page
        Dim font_new As Font

        Dim oPageSettings As PageSettings = Me.DefaultPageSettings

        Dim NumLines As Integer
        ' Paper size and margins are in hundredths of an inch.
        Dim printHeight As Integer = oPageSettings.PaperSize.Height - oPageSettings.Margins.Top - oPageSettings.Margins.Bottom
        Dim printWidth As Integer = oPageSettings.PaperSize.Width - oPageSettings.Margins.Left - oPageSettings.Margins.Right
        Dim marginLeft As Integer = oPageSettings.Margins.Left
        Dim marginTop As Integer = oPageSettings.Margins.Top

        oPageSettings = Nothing


        Dim iSwap As Integer

        'If it's landscape, then reverse width and height
        If Me.DefaultPageSettings.Landscape Then
            iSwap = printHeight
            printHeight = printWidth
            printWidth = iSwap
        End If

        'Figure out number of lines of text that can be printed on a page
        NumLines = CInt(printHeight / Me.PrinterFont.Height)

        Dim rectPrintingArea As New RectangleF(marginLeft, marginTop, printWidth, printHeight)

        Dim fmt As New StringFormat(StringFormatFlags.LineLimit)

        Dim strBoldLine As String
        Dim strBoldFontSize As String
        Dim iFontTmp As Integer
        Dim siz As SizeF

        If _bPrintHeader Then
            Try
                strBoldLine = ""
                strBoldFontSize = ""
                For Idx As Integer = 1 To 6
                    ' Header lines are shared settings. A missing ReceiptHeaderTextLine row is
                    ' created empty, and empty lines are skipped.
                    g_DBParameter.GetDBParameter("ReceiptHeaderTextLine" & Idx.ToString, strBoldLine, "", False, False)
                    If strBoldLine.Length > 0 Then
                        ' A missing size is seeded as 10, and text that isn't an integer also
                        ' gives 10.
                        g_DBParameter.GetDBParameter("ReceiptHeaderFontSizeLine" & Idx.ToString, strBoldFontSize, "10", False, False)
                        Try
                            iFontTmp = Integer.Parse(strBoldFontSize)
                        Catch ex As Exception
                            iFontTmp = 10
                        End Try

                        ' The bold flag reuses the size variable; only "1" prints bold, and the
                        ' default is "1".
                        g_DBParameter.GetDBParameter("ReceiptHeaderFontBoldLine" & Idx.ToString, strBoldFontSize, "1", False, False)
                        If strBoldFontSize = "1" Then
                            font_new = New Font("Times New Roman", iFontTmp, FontStyle.Bold)

                        Else
                            font_new = New Font("Times New Roman", iFontTmp, FontStyle.Regular)
                        End If

                        siz = e.Graphics.MeasureString(strBoldLine, font_new)
                        ' Centered on the printable width, not the margin box. Width 300 and text
                        ' 120 give x = 90.
                        e.Graphics.DrawString(strBoldLine, font_new, Brushes.Black, GetPrintWidth(e) / 2 - siz.Width / 2, Me.m_yCurr)
                        m_yCurr += siz.Height + 2
                    End If
                Next

            Catch ex As Exception
            End Try
        End If

        ' TextToPrint must be set before printing.
        For Each oLine As clsPrintLine In Me._text
            Dim iCalcX As Integer = 0

            If oLine._Bold Then
                If oLine._StrikeOut Then
                    font_new = New Font("Courier New", oLine._iFontSize, FontStyle.Bold Or FontStyle.Strikeout)
                Else
                    font_new = New Font("Courier New", oLine._iFontSize, FontStyle.Bold)
                End If
            Else
                If oLine._StrikeOut Then
                    font_new = New Font("Courier New", oLine._iFontSize, FontStyle.Strikeout)
                Else
                    font_new = New Font("Courier New", oLine._iFontSize, FontStyle.Regular)
                End If
            End If

            siz = e.Graphics.MeasureString(oLine._Text, font_new)

            ' 0 or any other value prints at x = 0. Right alignment keeps a 2-unit gap: width 300
            ' and text 100 give x = 198.
            If oLine._AlignType = 1 Then
                'print centered
                iCalcX = CInt(GetPrintWidth(e) / 2 - siz.Width / 2)
            ElseIf oLine._AlignType = 2 Then
                'print right aligned
                iCalcX = CInt(GetPrintWidth(e) - (siz.Width + 2))
            End If
            ' Space before a line is added before drawing, and its height plus the space after is
            ' added once it is drawn.
            m_yCurr += oLine._iSpacePreviousLine
            e.Graphics.DrawString(oLine._Text, font_new, Brushes.Black, iCalcX, Me.m_yCurr)
            m_yCurr += siz.Height + oLine._iSpaceNextLine
        Next

        ' Always a single page; lines beyond the bottom edge are not carried to another page.
        e.HasMorePages = False
        gy = 0
    End Sub

    ''' <summary>
    ''' The width lines are centred and right-aligned in: the printable area, or the page where the
    ''' printer reports no printable area (0 x 0), which would put those lines off the page. Such a
    ''' printer (CUPS under Mono) draws each unit as a point, so the page's hundredths of an inch
    ''' become points.
    ''' </summary>
    Private Function GetPrintWidth(ByVal e As PrintPageEventArgs) As Single
        If Me.DefaultPageSettings.PrintableArea.Width > 0 Then Return Me.DefaultPageSettings.PrintableArea.Width
        Return e.PageBounds.Width * 72 / 100
    End Function

    ''' <summary>
    ''' Returns 1 in place of a zero value, otherwise the value itself
    ''' </summary>
    Public Function RemoveZeros(value As Integer) As Integer
        Select Case value
            Case 0
                Return 1
        End Select
        Return value
    End Function
End Class
