' Reads and writes named settings kept in the SQL Server table tParameter. A setting can be
' shared, tied to the numeric user ID given to the constructor, or tied to the current Windows
' user name. The public GetDBParameter calls the private overload, which fetches the stored text
' and type code. If no row exists and a default is supplied, that overload inserts the default,
' with a type code chosen by GetValueType. The public overload then parses the text according to
' the type code. SetDBParameter only updates existing rows. Every call opens its own connection,
' shows any failure in a message box and reports it as False.
Imports System.Data.SqlClient
Public Class clsParameter
    ''' <summary>
    ''' User ID placed directly into the user-scoped SELECT, INSERT and UPDATE statements.
    ''' </summary>
    Public _dblUserID As Decimal = 0
    Private _sConnectionString As String
    Public Sub New(ByVal sConnectionString As String, Optional ByVal dblUserID As Decimal = 0)
        _sConnectionString = sConnectionString
        _dblUserID = dblUserID
    End Sub


    ''' <summary>
    ''' Returns True only when the lookup succeeded and the text parsed. For example, a row with
    ''' ValueType 1 and ParamValue "42" sets objReturnValue to the Integer 42. When no row exists
    ''' and defaultValue is Nothing, enmValueType stays 0, no Case matches, objReturnValue is left
    ''' untouched and the result is False.
    ''' </summary>
    Public Function GetDBParameter(ByVal strParamName As String, ByRef objReturnValue As Object, ByVal defaultValue As Object, Optional ByVal bUseUserName As Boolean = False, Optional ByVal bUseWindowsUserName As Boolean = False) As Boolean
        Dim sValue As String = ""
        Dim enmValueType As DBParameterTypeEnumeration
        Dim bReturnValue As Boolean = False

        ' Because sValue is a String and enmValueType is the enum, this call binds to the private
        ' overload rather than recursing.
        If (GetDBParameter(strParamName, sValue, enmValueType,
                    defaultValue, bUseUserName, bUseWindowsUserName)) Then
            Select Case enmValueType
                Case DBParameterTypeEnumeration.IntegerType
                    Try
                        ' Empty or non-numeric text throws; the message box is shown and the
                        ' result stays False.
                        objReturnValue = Integer.Parse(sValue)
                        bReturnValue = True

                    Catch ex As Exception
                        MessageBox.Show("Error reading integer parameter due to: " & vbCrLf & ex.Message, "Error!!",
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    End Try

                Case DBParameterTypeEnumeration.StringType
                    objReturnValue = sValue
                    bReturnValue = True

                Case DBParameterTypeEnumeration.DoubleType
                    Try
                        objReturnValue = Double.Parse(sValue)
                        bReturnValue = True

                    Catch ex As Exception
                        MessageBox.Show("Error reading double parameter due to: " & vbCrLf & ex.Message, "Error!!",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    End Try

                ' Version values come back as raw text, exactly like strings.
                Case DBParameterTypeEnumeration.VersionType
                    objReturnValue = sValue
                    bReturnValue = True

                Case DBParameterTypeEnumeration.DateType
                    Try
                        objReturnValue = DateTime.Parse(sValue)
                        bReturnValue = True

                    Catch ex As Exception
                        ' On a date parse failure the caller still gets a fixed fallback date, but
                        ' the function returns False.
                        objReturnValue = DateTime.Parse("01/01/1900")
                        MessageBox.Show("Error reading date parameter due to: " & vbCrLf & ex.Message, "Error!!",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    End Try


            End Select

        End If

        Return bReturnValue


    End Function
    ''' <summary>
    ''' Returns True whenever the query (and any insert) ran without error, including when nothing
    ''' was found and no default was given; strValue and enmType are then left as the caller passed
    ''' them.
    ''' </summary>
    Private Function GetDBParameter(ByVal strParamName As String, ByRef strValue As String,
        ByRef enmType As DBParameterTypeEnumeration, ByVal defaultValue As Object, ByVal bUseUserName As Boolean, ByVal bUseWindowsUserName As Boolean) As Boolean

        Dim sqlConn As New SqlConnection
        Dim sqlCmd As New SqlCommand
        Dim sqlDataAdapter As New SqlDataAdapter
        Dim strSql As String = ""
        Dim bReturnValue As Boolean = False

        Dim dsTemp As New DataSet



        Try
            ' The user-ID scope wins if both flags are set; the Windows-user scope applies only
            ' when bUseUserName is False.
            If (bUseUserName) Then
                strSql = " SELECT ParamValue, ValueType " &
                        " FROM  tParameter " &
                        " WHERE ParamName =  @ParamName" &
                        " AND  UserID =" & _dblUserID.ToString

            ElseIf (bUseWindowsUserName) Then
                strSql = " SELECT ParamValue, ValueType " &
                         " FROM  tParameter " &
                         " WHERE ParamName =  @ParamName" &
                         " AND  WinUser = @WinUser "
                ' Added here so the INSERT below can reuse the same @WinUser parameter on this
                ' command.
                sqlCmd.Parameters.AddWithValue("@WinUser", SystemInformation.UserName)


            Else
                strSql = " SELECT ParamValue, ValueType " &
                        " FROM  tParameter " &
                        " WHERE ParamName =  @ParamName"

            End If
            ' A Nothing name is sent as an empty string.
            sqlCmd.Parameters.AddWithValue("@ParamName", If(strParamName, ""))


            sqlConn.ConnectionString = _sConnectionString
            sqlConn.Open()

            sqlCmd.CommandType = CommandType.Text
            sqlCmd.CommandText = strSql
            sqlCmd.Connection = sqlConn

            sqlDataAdapter.SelectCommand() = sqlCmd
            sqlDataAdapter.Fill(dsTemp, "tParameter")

            ' Only the first matching row is used when several share a name and scope.
            If (dsTemp.Tables(0).Rows.Count > 0) Then
                ' A NULL ParamValue makes CStr throw, which ends in the Catch and a False result.
                strValue = CStr(dsTemp.Tables(0).Rows(0).Item("ParamValue"))
                ' The stored code is cast without a range check; codes outside the enum fall
                ' through the caller's Select.
                enmType = CType(dsTemp.Tables(0).Rows(0).Item("ValueType"), DBParameterTypeEnumeration)

            ElseIf Not defaultValue Is Nothing Then
                ' For example, a default of 5 (Integer) gives IntegerType, strValue "5" and an
                ' inserted ValueType of 1. A Date default maps to StringType, so the caller
                ' receives it as text.
                enmType = GetValueType(defaultValue)
                strValue = defaultValue.ToString
                ' The same command and open connection run the INSERT; only CommandText is
                ' replaced, so @ParamName and @WinUser carry over.
                sqlCmd.Parameters.AddWithValue("@ParamValue", If(defaultValue.ToString, ""))

                If (bUseUserName) Then
                    sqlCmd.CommandText = " INSERT INTO tParameter (ParamName, ParamValue, ValueType, UserID) " &
                            " VALUES (@ParamName, " &
                                 "         @ParamValue, " &
                                 "        " & enmType.GetHashCode.ToString & ", " &
                                 "         " & _dblUserID.ToString & " )"
                ElseIf (bUseWindowsUserName) Then
                    sqlCmd.CommandText = " INSERT INTO tParameter (ParamName, ParamValue, ValueType, WinUser) " &
                            " VALUES (@ParamName, " &
                                 "         @ParamValue, " &
                                 "        " & enmType.GetHashCode.ToString & ", " &
                                 "         @WinUser )"
                Else
                    sqlCmd.CommandText = " INSERT INTO tParameter (ParamName, ParamValue, ValueType) " &
                        " VALUES (@ParamName, " &
                             "         @ParamValue, " &
                             "        " & enmType.GetHashCode.ToString & ") "
                End If


                sqlCmd.ExecuteNonQuery()

            End If
            ' Also reached when the row was missing and no default was given, so True does not
            ' mean a value was found.
            bReturnValue = True


        Catch ex As Exception
            MessageBox.Show("Error reading parameter table due to: " & vbCrLf & ex.Message, "Error accessing the database",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            sqlDataAdapter.Dispose()
            sqlConn.Close()
            sqlConn.Dispose()
            dsTemp.Dispose()

        End Try

        Return bReturnValue

    End Function


    ''' <summary>
    ''' Only updates rows that already exist. If no row matches, zero rows change and True is still
    ''' returned, so a setting must first be created, for example by GetDBParameter with a default.
    ''' ValueType is never changed here.
    ''' </summary>
    Public Function SetDBParameter(ByVal strParamName As String,
            ByRef strValue As String, ByVal bUseUserName As Boolean, ByVal bUseWindowsUserName As Boolean) As Boolean
        Dim sqlConn As New SqlConnection
        Dim sqlCmd As New SqlCommand
        Dim sqlDataAdapter As New SqlDataAdapter
        Dim strSql As String = ""
        Dim bReturnValue As Boolean = False

        Dim dsTemp As New DataSet
        ' A Nothing strValue throws here, before the Try, so that exception reaches the caller
        ' instead of the message box.
        Dim strNewValue As String = strValue.ToString


        Try
            sqlConn.ConnectionString = _sConnectionString
            sqlConn.Open()

            sqlCmd.CommandType = CommandType.Text
            ' strSql is empty at this point; the branches below set the real statement before it
            ' runs.
            sqlCmd.CommandText = strSql
            sqlCmd.Connection = sqlConn
            sqlCmd.Parameters.AddWithValue("@ParamValue", strNewValue)
            sqlCmd.Parameters.AddWithValue("@ParamName", If(strParamName, ""))

            If (bUseUserName) Then
                sqlCmd.CommandText = " UPDATE tParameter SET ParamValue = @ParamValue" &
                            " WHERE ParamName = @ParamName  AND UserID =" & _dblUserID.ToString
            ElseIf (bUseWindowsUserName) Then
                sqlCmd.Parameters.AddWithValue("@WinUser", SystemInformation.UserName)
                sqlCmd.CommandText = " UPDATE tParameter SET ParamValue = @ParamValue" &
                                        " WHERE ParamName = @ParamName  AND WinUser = @WinUser "
            Else
                sqlCmd.CommandText = " UPDATE tParameter SET ParamValue = @ParamValue" &
                            " WHERE ParamName = @ParamName "
            End If

            sqlCmd.ExecuteNonQuery()
            bReturnValue = True


        Catch ex As Exception
            MessageBox.Show("Error saving parameter table due to: " & vbCrLf & ex.Message, "Error accessing the database",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            sqlDataAdapter.Dispose()
            sqlConn.Close()
            sqlConn.Dispose()
            dsTemp.Dispose()

        End Try

        Return bReturnValue

    End Function


    ''' <summary>
    ''' Compares type names only. Double and Decimal give DoubleType, and Int16 and Int32 give
    ''' IntegerType. Anything else, including Int64, Single, Boolean and DateTime, gives StringType,
    ''' so VersionType and DateType are never produced. A Nothing argument throws, which is why the
    ''' caller checks defaultValue first.
    ''' </summary>
    Public Function GetValueType(ByVal objValue As Object) As DBParameterTypeEnumeration

        Dim strType As String

        strType = objValue.GetType.Name
        If (strType = Type.GetType("System.Double").Name OrElse strType = Type.GetType("System.Decimal").Name) Then
            Return DBParameterTypeEnumeration.DoubleType

        End If
        If (strType = Type.GetType("System.Int16").Name OrElse strType = Type.GetType("System.Int32").Name) Then
            Return DBParameterTypeEnumeration.IntegerType

        End If
        Return DBParameterTypeEnumeration.StringType

    End Function

    ''' <summary>
    ''' These numbers are what the ValueType column stores, so renumbering them would misread
    ''' existing rows.
    ''' </summary>
    Public Enum DBParameterTypeEnumeration
        IntegerType = 1
        StringType = 2
        VersionType = 3
        DoubleType = 4
        DateType = 5
    End Enum

End Class
