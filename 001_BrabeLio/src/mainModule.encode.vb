Imports System.IO
Imports System.IO.Compression

Partial Public Module mainModule

    ''' <summary>
    ''' Letters and digits that g_CdSX_V4 / g_DCdSX_V4 rotate. Any other character passes through
    ''' unchanged, so the encoded text keeps the length of the input and stays typeable.
    ''' </summary>
    Private Const s_CODE_ALPHABET As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"

    ''' <summary>
    ''' Rotation of the character at position iPos for code type iType (the product type, or 1 for
    ''' the day-close password). g_CdSX_V4 adds it and g_DCdSX_V4 takes it off again.
    ''' </summary>
    Private Function GetCodeShift(ByVal iPos As Integer, ByVal iType As Integer) As Integer
        Return (Math.Abs(iType) * 7 + (iPos + 1) * 13 + iPos * iPos) Mod s_CODE_ALPHABET.Length
    End Function

    ''' <summary>
    ''' Encodes s for storing or showing (the day-close password in tParameter "Pass", the machine
    ''' code shown by frmKeyGen, the licence file contents). g_DCdSX_V4 with the same iType gives s
    ''' back.
    ''' </summary>
    Public Function g_CdSX_V4(ByVal s As String, ByVal iType As Integer) As String
        Return RotateCode(s, iType, 1)
    End Function

    ''' <summary>
    ''' Reverses g_CdSX_V4. Text that g_CdSX_V4 never made decodes to some other text, never to an
    ''' error, so the callers' comparisons decide.
    ''' </summary>
    Public Function g_DCdSX_V4(ByVal s As String, ByVal iType As Integer) As String
        Return RotateCode(s, iType, -1)
    End Function

    Private Function RotateCode(ByVal s As String, ByVal iType As Integer, ByVal iDirection As Integer) As String
        If s Is Nothing Then Return ""
        Dim n As Integer = s_CODE_ALPHABET.Length
        Dim sb As New System.Text.StringBuilder(s.Length)
        For i As Integer = 0 To s.Length - 1
            Dim idx As Integer = s_CODE_ALPHABET.IndexOf(s.Chars(i))
            If idx < 0 Then
                sb.Append(s.Chars(i))
            Else
                sb.Append(s_CODE_ALPHABET.Chars(((idx + iDirection * GetCodeShift(i, iType)) Mod n + n) Mod n))
            End If
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Compresses sIn, mixes it with sKey (byte-wise XOR, the key repeated) and writes it to sOut as
    ''' Base64 text. g_strDecryptZip with the same key gives sIn back.
    ''' </summary>
    Public Sub g_strEncryptZip(ByVal sIn As String, ByVal sKey As String, ByRef sOut As String)
        Dim abData As Byte()
        Using ms As New MemoryStream()
            Using zs As New DeflateStream(ms, CompressionMode.Compress, True)
                Dim abIn As Byte() = System.Text.Encoding.UTF8.GetBytes(If(sIn, ""))
                zs.Write(abIn, 0, abIn.Length)
            End Using
            abData = ms.ToArray()
        End Using
        MixWithKey(abData, sKey)
        sOut = Convert.ToBase64String(abData)
    End Sub

    ''' <summary>
    ''' Reverses g_strEncryptZip with sKey. Returns False, with sOut empty, when sIn is not such a
    ''' text or does not unpack with this key. bSilent False reports that failure through
    ''' g_ErrorMessage; True (used while trying several keys) keeps it quiet.
    ''' </summary>
    Public Function g_strDecryptZip(ByVal sIn As String, ByVal sKey As String, ByRef sOut As String, ByVal bSilent As Boolean) As Boolean
        sOut = ""
        Try
            Dim abData As Byte() = Convert.FromBase64String(If(sIn, "").Trim())
            MixWithKey(abData, sKey)
            Using ms As New MemoryStream(abData)
                Using zs As New DeflateStream(ms, CompressionMode.Decompress)
                    Using sr As New StreamReader(zs, New System.Text.UTF8Encoding(False, True))
                        sOut = sr.ReadToEnd()
                    End Using
                End Using
            End Using
            Return True
        Catch ex As Exception
            sOut = ""
            If Not bSilent Then g_ErrorMessage("reading the licence", ex.Message, "Attention", False)
            Return False
        End Try
    End Function

    Private Sub MixWithKey(ByVal abData As Byte(), ByVal sKey As String)
        Dim abKey As Byte() = System.Text.Encoding.UTF8.GetBytes(If(sKey, ""))
        If abKey.Length = 0 Then Return
        For i As Integer = 0 To abData.Length - 1
            abData(i) = abData(i) Xor abKey(i Mod abKey.Length)
        Next
    End Sub

End Module
