''' <summary>
''' Holds one line to print: its text, an alignment code (1 centred, 2 right, anything else left),
''' bold and strike-out flags, a font size, and the extra vertical space added before and after it,
''' which defaults to none before and 2 after.
''' </summary>
Public Class clsPrintLine
    'This class contains the line to print
    Public _Text As String = ""
    Public _AlignType As Integer
    Public _Bold As Boolean
    Public _iFontSize As Integer = 10
    Public _iSpaceNextLine As Integer
    Public _iSpacePreviousLine As Integer
    Public _StrikeOut As Boolean

    Public Sub New(ByVal Text As String, Optional ByVal AlignType As Integer = 0, Optional ByVal Bold As Boolean = False, Optional ByVal StrikeOut As Boolean = False, Optional ByVal iFontSize As Integer = 10, Optional ByVal iSpaceNextLine As Integer = 2, Optional ByVal iSpacePreviousLine As Integer = 0)
        _Text = Text
        _AlignType = AlignType
        _Bold = Bold
        _StrikeOut = StrikeOut
        _iFontSize = iFontSize
        _iSpaceNextLine = iSpaceNextLine
        _iSpacePreviousLine = iSpacePreviousLine
    End Sub

End Class
