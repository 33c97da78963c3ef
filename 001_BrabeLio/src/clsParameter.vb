' Reads and writes named settings kept as text in the tParameter table, each row carrying a
' numeric type code and optionally tied to a user ID or to the Windows user name. The public
' GetDBParameter asks the private overload for the stored text and type code, then converts the
' text into an Integer, Double, Date or String. When no row matches and a default is given, the
' private overload stores the default as a new row, so later reads find it. SetDBParameter updates
' the matching rows and inserts a string-typed row when none was updated. Each database call opens
' and closes its own connection, shows failures in a message box instead of throwing, and reports
' them only through its Boolean result.
Option Compare Text
Imports System.Data.SqlClient

Public Class clsParameter

    ''' <summary>
    ''' The numeric values are what the ValueType column holds; inserts write them through
    ''' GetHashCode, which for this Integer-based enum gives the value itself (StringType writes 2).
    ''' </summary>
    Public Enum DBParameterTypeEnumeration
        IntegerType = 1
        StringType = 2
        VersionType = 3
        DoubleType = 4
        DateType = 5
    End Enum
    ''' <summary>
    ''' The user ID that scopes reads and writes made with bUseUserName; it stays 0 unless the
    ''' constructor sets it.
    ''' </summary>
    Public _dblUserID As Decimal = 0
    Private _strConnectionString As String = ""
    Sub New(ByVal sConnectionString As String, ByVal dblUserID As Decimal)
        Me._dblUserID = dblUserID
        Me._strConnectionString = sConnectionString
    End Sub

    ''' <summary>
    ''' Returns True only when a row or default was found and its text converted to the stored type;
    ''' on failure objReturnValue is left as it was, except for a date.
    ''' </summary>
    Public Function GetDBParameter(ByVal strParamName As String, ByRef objReturnValue As Object, Optional ByVal defaultValue As Object = Nothing, Optional ByVal bUseUserName As Boolean = False, Optional ByVal bUseWindowsUserName As Boolean = False) As Boolean

        Dim strReturnValueAsAString As String = ""
        Dim enmType As DBParameterTypeEnumeration
        Dim bReturnValue As Boolean = False

        ' When no row matches and no default is given, the private overload still returns True but
        ' leaves enmType at 0, which no Case matches, so the result is False and objReturnValue is
        ' untouched.
        If GetDBParameter(strParamName, strReturnValueAsAString, enmType, defaultValue, bUseUserName, bUseWindowsUserName) Then

            '********************************************************
            'The value is in a string format, we need to convert according to the type we read
            '********************************************************
            Select Case enmType
                ' Example: ParamValue "42" with ValueType 1 yields the Integer 42; "4.5" fails to
                ' parse, shows the warning and returns False.
                Case DBParameterTypeEnumeration.IntegerType
                    Try
                        objReturnValue = Integer.Parse(strReturnValueAsAString)
                        bReturnValue = True
                    Catch ex As Exception
                        MessageBox.Show("Error reading integer parameter due to: " & Chr(13) & Chr(10) & ex.Message, "Error!!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try

                Case DBParameterTypeEnumeration.StringType
                    objReturnValue = strReturnValueAsAString
                    bReturnValue = True

                Case DBParameterTypeEnumeration.DoubleType
                    Try
                        objReturnValue = Double.Parse(strReturnValueAsAString)
                        bReturnValue = True
                    Catch ex As Exception
                        MessageBox.Show("Error reading double parameter due to: " & Chr(13) & Chr(10) & ex.Message, "Error!!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try

                ' Version values are handed back as plain text, the same as strings.
                Case DBParameterTypeEnumeration.VersionType
                    objReturnValue = strReturnValueAsAString
                    bReturnValue = True

                Case DBParameterTypeEnumeration.DateType
                    Try
                        objReturnValue = DateTime.Parse(strReturnValueAsAString)
                        bReturnValue = True
                    Catch ex As Exception
                        ' A date that fails to parse still hands back 1 January 1900, but the
                        ' result stays False.
                        objReturnValue = DateTime.Parse("01/01/1900")
                        MessageBox.Show("Error reading date parameter due to: " & Chr(13) & Chr(10) & ex.Message, "Error!!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try
            End Select

        End If
        Return bReturnValue

    End Function

    ''' <summary>
    ''' Returns the raw text and type code of the first matching row; bUseUserName wins over
    ''' bUseWindowsUserName when both are set.
    ''' </summary>
    Private Function GetDBParameter(ByVal strParamName As String, ByRef strValue As String, ByRef enmType As DBParameterTypeEnumeration, ByVal defaultValue As Object, ByVal bUseUserName As Boolean, ByVal bUseWindowsUserName As Boolean) As Boolean

        Dim ADOSQLClConn As New SqlConnection()
        Dim ADOSQLClComm As New SqlCommand()
        Dim ADOSQLClDataAdapter As New SqlDataAdapter()

        Dim strSQL As String = ""
        Dim bReturnvalue As Boolean = False
        Dim SQLClDataSet As New System.Data.DataSet

        Try

            'Select using either the user name or the windows user name if we wanted
            If bUseUserName Then
                strSQL = " SELECT ParamValue, ValueType " & _
                                 " FROM  tParameter " & _
                                 " WHERE ParamName =  @ParamName " & _
                                 " AND  UserID = @UserID"
                ' Parameters are added before the command text is set; the same collection is
                ' reused by the INSERT below, so @UserID or @WinUser is still bound there.
                ADOSQLClComm.Parameters.AddWithValue("@UserID", _dblUserID)
            ElseIf bUseWindowsUserName Then
                strSQL = " SELECT ParamValue, ValueType " & _
                                 " FROM  tParameter " & _
                                 " WHERE ParamName =  @ParamName " & _
                                 " AND  WinUser = @WinUser "
                ADOSQLClComm.Parameters.AddWithValue("@WinUser", System.Windows.Forms.SystemInformation.UserName)
            Else
                strSQL = " SELECT ParamValue, ValueType " & _
                                 " FROM  tParameter " & _
                                 " WHERE ParamName =  @ParamName"
            End If
            ' A Nothing name is sent as an empty string.
            ADOSQLClComm.Parameters.AddWithValue("@ParamName", If(strParamName, ""))


            ADOSQLClConn.ConnectionString = _strConnectionString
            ADOSQLClConn.Open()

            'Create & set parameters for the command
            ADOSQLClComm.CommandType = CommandType.Text
            ADOSQLClComm.CommandText = strSQL
            ADOSQLClComm.Connection = ADOSQLClConn


            'Create dataAdapter
            ADOSQLClDataAdapter.SelectCommand = ADOSQLClComm

            'Fill the DataSet with data.
            ADOSQLClDataAdapter.Fill(SQLClDataSet, "tParameter")

            ' Without a user or Windows filter, any row of that name matches, whatever its owner;
            ' with no ORDER BY, which row comes first is up to the server.
            If SQLClDataSet.Tables(0).Rows.Count > 0 Then
                strValue = SQLClDataSet.Tables(0).Rows(0)("ParamValue")
                enmType = SQLClDataSet.Tables(0).Rows(0)("ValueType")
            Else
                ' With no row and no default, nothing is written and strValue keeps the caller's
                ' value.
                If Not defaultValue Is Nothing Then
                    ' Example: a default of 5 (Integer) is stored as "5" with ValueType 1; a
                    ' default of "" is stored as an empty string with ValueType 2.
                    enmType = GetValueType(defaultValue)
                    strValue = defaultValue.ToString
                    If bUseUserName Then
                        ' The type code is joined into the SQL text as a number; GetValueType only
                        ' yields 1, 2 or 4.
                        ADOSQLClComm.CommandText = " INSERT INTO tParameter (ParamName, ParamValue, ValueType, UserID) " & _
                                     " VALUES (@ParamName, " & _
                                     "         @ParamValue, " & _
                                     "         " & enmType.GetHashCode.ToString & ", " & _
                                     "          @UserID )"
                    ElseIf bUseWindowsUserName Then
                        ADOSQLClComm.CommandText = " INSERT INTO tParameter (ParamName, ParamValue, ValueType, WinUser) " & _
                                     " VALUES (@ParamName, " & _
                                     "         @ParamValue, " & _
                                     "         " & enmType.GetHashCode.ToString & ", " & _
                                     "          @WinUser )"
                    Else
                        ADOSQLClComm.CommandText = " INSERT INTO tParameter (ParamName, ParamValue, ValueType) " & _
                                     " VALUES (@ParamName, " & _
                                     "         @ParamValue, " & _
                                     "         " & enmType.GetHashCode.ToString & ") "
                    End If
                    ' @ParamValue is added only now, since the SELECT above did not use it.
                    ADOSQLClComm.Parameters.AddWithValue("@ParamValue", defaultValue.ToString)

                    ' Runs on the connection still open from the SELECT, so the default is both
                    ' returned and saved.
                    ADOSQLClComm.ExecuteNonQuery()
                End If
            End If
            ' True on every path that raised no exception, including the case where nothing was
            ' found.
            bReturnvalue = True

        Catch ex As Exception
            ' Any failure, whether in the connection, the query or the conversion of the row
            ' values, ends here and the method returns False.
            MessageBox.Show("Error reading parameter table due to: " & Chr(13) & Chr(10) & ex.Message, "Error accessing the database", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ADOSQLClDataAdapter.Dispose()
            ADOSQLClConn.Close()
            ADOSQLClConn.Dispose()
            SQLClDataSet.Dispose()
        End Try

        Return bReturnvalue

    End Function

    ''' <summary>
    ''' Updates the rows of the name; when none matches, a row is inserted (as a string setting), so
    ''' a new setting is kept.
    ''' </summary>
    Public Function SetDBParameter(ByVal strParamName As String, ByRef strValue As String, ByVal bUseUserName As Boolean, ByVal bUseWindowsUserName As Boolean) As Boolean

        Dim ADOSQLClConn As New SqlConnection()
        Dim ADOSQLClComm As New SqlCommand()
        Dim ADOSQLClDataAdapter As New SqlDataAdapter()

        Dim strSQL As String = ""
        Dim bReturnValue As Boolean = False
        Dim SQLClDataSet As New System.Data.DataSet

        Try

            ADOSQLClConn.ConnectionString = _strConnectionString
            ADOSQLClConn.Open()

            'Create & set parameters for the command
            ADOSQLClComm.CommandType = CommandType.Text
            ' strSQL is still empty here; one of the branches below replaces the command text.
            ADOSQLClComm.CommandText = strSQL
            ADOSQLClComm.Connection = ADOSQLClConn

            ' As when reading, the user ID filter wins over the Windows user name when both flags
            ' are set.
            If bUseUserName Then
                ADOSQLClComm.CommandText = " UPDATE tParameter" & _
                                 " SET ParamValue = @ParamValue" & _
                                 " WHERE ParamName = @ParamName " & _
                                 " AND UserID = @UserID"
                ADOSQLClComm.Parameters.AddWithValue("@UserID", _dblUserID)
            ElseIf bUseWindowsUserName Then
                ADOSQLClComm.CommandText = " UPDATE tParameter" & _
                                 " SET ParamValue = @ParamValue" & _
                                 " WHERE ParamName = @ParamName " & _
                                 " AND WinUser = @WinUser "
                ADOSQLClComm.Parameters.AddWithValue("@WinUser", System.Windows.Forms.SystemInformation.UserName)
            Else
                ADOSQLClComm.CommandText = " UPDATE tParameter" & _
                                 " SET ParamValue = @ParamValue" & _
                                 " WHERE ParamName = @ParamName "

            End If
            ' strValue is passed ByRef but never changed.
            ADOSQLClComm.Parameters.AddWithValue("@ParamValue", strValue)
            ADOSQLClComm.Parameters.AddWithValue("@ParamName", If(strParamName, ""))

            ' ExecuteNonQuery gives the number of rows updated; only 0 leads to an insert, so
            ' every existing matching row is overwritten.
            If ADOSQLClComm.ExecuteNonQuery() = 0 Then
                ' No row of this name yet: it is inserted, for the same user or Windows account.
                If bUseUserName Then
                    ' Because the type is fixed at 2, a value saved here and read back by
                    ' GetDBParameter comes back as a String, even when it looks like a number.
                    ADOSQLClComm.CommandText = " INSERT INTO tParameter (ParamName, ParamValue, ValueType, UserID) VALUES (@ParamName, @ParamValue, " & DBParameterTypeEnumeration.StringType.GetHashCode.ToString & ", @UserID)"
                ElseIf bUseWindowsUserName Then
                    ADOSQLClComm.CommandText = " INSERT INTO tParameter (ParamName, ParamValue, ValueType, WinUser) VALUES (@ParamName, @ParamValue, " & DBParameterTypeEnumeration.StringType.GetHashCode.ToString & ", @WinUser)"
                Else
                    ADOSQLClComm.CommandText = " INSERT INTO tParameter (ParamName, ParamValue, ValueType) VALUES (@ParamName, @ParamValue, " & DBParameterTypeEnumeration.StringType.GetHashCode.ToString & ")"
                End If
                ADOSQLClComm.ExecuteNonQuery()
            End If

            bReturnValue = True

        Catch ex As Exception
            MessageBox.Show("Error saving parameter table due to: " & Chr(13) & Chr(10) & ex.Message, "Error accessing the database", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            ADOSQLClDataAdapter.Dispose()
            ADOSQLClConn.Close()
            ADOSQLClConn.Dispose()
            SQLClDataSet.Dispose()
        End Try

        Return bReturnValue

    End Function

    ''' <summary>
    ''' Maps a .NET value to a stored type code by comparing type names; Option Compare Text makes
    ''' that comparison case-insensitive.
    ''' </summary>
    Public Function GetValueType(ByVal objValue As Object) As DBParameterTypeEnumeration

        Select Case objValue.GetType.Name

            ' Decimal is stored as DoubleType, so it is read back as a Double.
            Case System.Type.GetType("System.Double").Name, System.Type.GetType("System.Decimal").Name
                Return DBParameterTypeEnumeration.DoubleType

            Case System.Type.GetType("System.Int16").Name, System.Type.GetType("System.Int32").Name
                Return DBParameterTypeEnumeration.IntegerType

            ' Every other type, such as Single, Int64, Boolean or Date, is stored as a string and
            ' read back as one.
            Case Else

                Return DBParameterTypeEnumeration.StringType

        End Select
    End Function
End Class
