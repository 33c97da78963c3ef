' Holds the settings for printing a piece of text: font, alignment, brushes, fixed left position
' and width, line limits, decimal and number handling, and a separate font and brush for summary
' output. Two enums list the line commands and the text alignments.
Imports System.Drawing

Friend Class PrintingAttributes

    Public PrntFont As Font
    Public iJustify As TextAlignment = TextAlignment.Left
    Public PrntBrush As Brush = Brushes.Black
    Public PrntFillBrush As Brush = Brushes.LightGray
    Public iStaticLeft As Integer = -1
    Public iStaticWidth As Integer = -1
    Public iMaxLines As Integer = -1
    Public SummaryPrntBrush As Brush = Brushes.Black

    Private _SummaryPrntFont As Font = Nothing
    Public Property SummaryPrntFont As Font
        Get
            ' On first read this falls back to PrntFont and stores that font, so reassigning
            ' PrntFont afterwards does not change the summary font.
            If _SummaryPrntFont Is Nothing Then _SummaryPrntFont = PrntFont
            Return _SummaryPrntFont
        End Get
        Set(ByVal value As Font)
            _SummaryPrntFont = value
        End Set
    End Property

    Public iDecimals As Integer = 0
    Public IsNumber As Boolean = False
    Public IsFillGray As Boolean = False
    Public iMultiLines As Integer = 1

    ''' <summary>
    ''' Leaves PrntFont as Nothing, so SummaryPrntFont also returns Nothing until a font is
    ''' assigned.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal fnt As Font)
        PrntFont = fnt
    End Sub

End Class

Public Enum LineCommand
    LC_None = 0
    LC_Bold = 1
    LC_UnderLine = 2
    LC_Italic = 3
    LC_AlignText = 4
    LC_FontSize = 5
    LC_FontName = 6
    ''' <summary>
    ''' Values are explicit and 7 is skipped, so each name keeps its number if members are added.
    ''' </summary>
    LC_Total = 8
    LC_SubTotal = 9
    LC_TotalUpToPrevPage = 10
    LC_StaticLeftPosition = 11
    LC_StaticWidth = 12
    LC_StaticMaxLine = 13
    LC_BrushColor = 14
    LC_SummaryBold = 15
    LC_SummaryFontSize = 16
    LC_SummaryUnderLine = 17
    LC_SummaryBrushColor = 18
    LC_Decimals = 19
    LC_IsNumber = 20
    LC_IsFillGray = 21
    LC_MultiLine = 22
End Enum

Public Enum TextAlignment
    Left = 0
    Middle = 1
    Right = 2
End Enum
