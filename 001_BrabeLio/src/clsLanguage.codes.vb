' Converts between two-character language codes, the integer values of enumLanguageMode, and
' English language names. Option Compare Text makes every string Select Case below match without
' regard to case. The two code/number functions are inverses over the eleven listed codes, and
' unrecognized input falls through to Case Else instead of raising an error.
Option Compare Text

Partial Public Class clsLanguage

    ''' <summary>
    ''' Values start at 1, which leaves 0 unused here; the code-to-number lookup below returns 0 for
    ''' anything it does not recognize.
    ''' </summary>
    Public Enum enumLanguageMode As Integer

        en = 1 ' English (default)
        el = 2 ' Greek
        de = 3 ' Deutsch (Γερμανικά)
        es = 4 ' Spanish
        it = 5 ' Italian
        pt = 6 ' Portuguese
        ru = 7 ' Russian
        fr = 8 ' French
        al = 9 ' Albanian
        us = 10 ' English (US)
        ar = 11 ' Arabic
    End Enum

    ''' <summary>
    ''' Because of Option Compare Text, "FR" and "fr" both return 8. An empty string or any unlisted
    ''' code reaches Case Else and returns 0.
    ''' </summary>
    Public Function _GetIntegerIndex_From_2CharStringCountryName(ByVal s2CharCountryName As String) As Integer

        Dim iFOR_ERROR As Integer
        iFOR_ERROR = 0

        Select Case s2CharCountryName
            Case "en" : Return enumLanguageMode.en

            Case "el" : Return enumLanguageMode.el

            Case "de" : Return enumLanguageMode.de

            Case "es" : Return enumLanguageMode.es

            Case "it" : Return enumLanguageMode.it

            Case "pt" : Return enumLanguageMode.pt

            Case "ru" : Return enumLanguageMode.ru

            Case "fr" : Return enumLanguageMode.fr

            Case "al" : Return enumLanguageMode.al
            Case "us" : Return enumLanguageMode.us
            Case "ar" : Return enumLanguageMode.ar

            Case Else
                Return iFOR_ERROR
        End Select

    End Function

    ''' <summary>
    ''' Any number outside 1 to 11, including 0, returns the empty string. The code always comes
    ''' back lowercase, so "Es" returns 4 from the function above and 4 then returns "es".
    ''' </summary>
    Public Function _Get2CharStringCountryName_From_IntegerIndex(ByVal iIntegerIndex As Integer) As String

        Dim sFOR_ERROR As String
        sFOR_ERROR = ""

        Select Case iIntegerIndex
            Case enumLanguageMode.en : Return "en"

            Case enumLanguageMode.el : Return "el"

            Case enumLanguageMode.de : Return "de"

            Case enumLanguageMode.es : Return "es"

            Case enumLanguageMode.it : Return "it"

            Case enumLanguageMode.pt : Return "pt"

            Case enumLanguageMode.ru : Return "ru"

            Case enumLanguageMode.fr : Return "fr"

            Case enumLanguageMode.al : Return "al"
            Case enumLanguageMode.us : Return "us"
            Case enumLanguageMode.ar : Return "ar"
            Case Else
                Return sFOR_ERROR
        End Select

    End Function

    ''' <summary>
    ''' Matching is case-insensitive here too. "en" and "us" are told apart only by the "(United
    ''' States)" suffix.
    ''' </summary>
    Public Function _GetLanguageName_From_2CharStringCountryName(ByVal s2CharCountryName As String) As String
        Dim vFOR_ERROR As Integer
        vFOR_ERROR = 0

        Select Case s2CharCountryName
            Case "en" : Return "English"
            Case "el" : Return "Greek"
            Case "de" : Return "German"
            Case "es" : Return "Spanish"
            Case "it" : Return "Italian"
            Case "pt" : Return "Portuguese"
            Case "ru" : Return "Russian"
            Case "fr" : Return "French"
            Case "al" : Return "Albanian"
            Case "us" : Return "English (United States)"
            Case "ar" : Return "Arabic"
            Case Else
                Return vFOR_ERROR
        End Select

    End Function

End Class
