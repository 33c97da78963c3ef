''' <summary>
''' Converts a file's contents or a database field value to a string, giving an empty string instead
''' of an exception for unreadable files, DBNull or Nothing.
''' </summary>
Module MainModule
    Public Function GetStrFromFile(ByVal sFileName As String) As String
        Try
            Using sr As New IO.StreamReader(sFileName, System.Text.Encoding.Default)
                sr.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
                GetStrFromFile = sr.ReadToEnd
            End Using
        Catch ex As Exception
            ' A missing or unreadable file returns the same empty string as an empty file.
            GetStrFromFile = ""
        End Try
    End Function 'GetStrFromFile
    Public Function GetFieldText(ByVal sObj As Object) As String
        GetFieldText = ""
        Try
            If (TypeOf sObj Is System.DBNull) = False Then
                If sObj Is Nothing = False Then
                    GetFieldText = sObj.ToString
                End If
            End If
        Catch ex As Exception
        End Try
    End Function 'GetFieldText
End Module
