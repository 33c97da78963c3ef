Option Compare Text

Imports System.Data.SqlClient

Partial Public Module mainModule

#Region " Field values "
    ' Values read from DataRows, grid cells and nullable entity columns: DBNull and Nothing give
    ' the default, anything else is converted to the type asked for.

    Public Function g_GetFieldDecimal(ByVal oValue As Object, Optional ByVal dDefault As Decimal = 0) As Decimal
        If oValue Is Nothing OrElse IsDBNull(oValue) Then Return dDefault
        Return CDec(oValue)
    End Function

    Public Function g_GetFieldText(ByVal oValue As Object, Optional ByVal sDefault As String = "") As String
        If oValue Is Nothing OrElse IsDBNull(oValue) Then Return sDefault
        Return oValue.ToString
    End Function

    Public Function g_GetFieldInteger(ByVal oValue As Object) As Integer
        If oValue Is Nothing OrElse IsDBNull(oValue) Then Return 0
        ' A set bit column gives 1, as the callers compare (CInt(True) is -1).
        If TypeOf oValue Is Boolean Then Return Convert.ToInt32(oValue)
        Return CInt(oValue)
    End Function

    Public Function g_GetFieldLong(ByVal oValue As Object) As Long
        If oValue Is Nothing OrElse IsDBNull(oValue) Then Return 0
        Return CLng(oValue)
    End Function

    Public Function g_GetFieldBoolean(ByVal oValue As Object) As Boolean
        If oValue Is Nothing OrElse IsDBNull(oValue) Then Return False
        Return CBool(oValue)
    End Function

    ''' <summary>
    ''' An empty value gives oDefault as a date, or no date when oDefault is Nothing.
    ''' </summary>
    Public Function g_GetFieldDate(ByVal oValue As Object, ByVal oDefault As Object) As Date?
        If oValue Is Nothing OrElse IsDBNull(oValue) Then
            If oDefault Is Nothing Then Return Nothing
            Return CDate(oDefault)
        End If
        Return CDate(oValue)
    End Function

    ''' <summary>
    ''' True when the two field values differ; two empty values (Nothing or DBNull) are equal.
    ''' </summary>
    Public Function g_AreValuesDifferent(ByVal oValue1 As Object, ByVal oValue2 As Object) As Boolean
        Dim bEmpty1 As Boolean = oValue1 Is Nothing OrElse IsDBNull(oValue1)
        Dim bEmpty2 As Boolean = oValue2 Is Nothing OrElse IsDBNull(oValue2)
        If bEmpty1 OrElse bEmpty2 Then Return bEmpty1 <> bEmpty2
        Return Not oValue1.Equals(oValue2)
    End Function
#End Region

#Region " Rows of a DataSet "

    ''' <summary>
    ''' The first row of the DataSet's first table whose sField equals oValue, or Nothing.
    ''' </summary>
    Public Function g_GetRow(ByVal ds As DataSet, ByVal oValue As Object, ByVal sField As String) As DataRow
        Return g_GetRow(ds, 0, oValue, sField)
    End Function

    ''' <summary>
    ''' The first row of table iTable whose sField equals oValue, or Nothing. Deleted rows and
    ''' empty fields never match.
    ''' </summary>
    Public Function g_GetRow(ByVal ds As DataSet, ByVal iTable As Integer, ByVal oValue As Object, ByVal sField As String) As DataRow
        Dim drArray As DataRow() = g_GetRowArray(ds, iTable, oValue, sField)
        If drArray.Length = 0 Then Return Nothing
        Return drArray(0)
    End Function

    ''' <summary>
    ''' Every row of table iTable whose sField equals oValue; numbers compare by value, so a
    ''' Double finds a Decimal column's row.
    ''' </summary>
    Public Function g_GetRowArray(ByVal ds As DataSet, ByVal iTable As Integer, ByVal oValue As Object, ByVal sField As String) As DataRow()
        Dim lstRows As New List(Of DataRow)
        For Each dr As DataRow In ds.Tables(iTable).Rows
            If dr.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(dr(sField)) AndAlso dr(sField) = oValue Then
                lstRows.Add(dr)
            End If
        Next
        Return lstRows.ToArray
    End Function

    ''' <summary>
    ''' The index in dt.Rows of the row whose ID equals oID, or -1.
    ''' </summary>
    Public Function g_GetRowIndex(ByVal dt As DataTable, ByVal oID As Object) As Integer
        For i As Integer = 0 To dt.Rows.Count - 1
            If dt.Rows(i).RowState <> DataRowState.Deleted AndAlso Not IsDBNull(dt.Rows(i)("ID")) AndAlso dt.Rows(i)("ID") = oID Then
                Return i
            End If
        Next
        Return -1
    End Function
#End Region

#Region " Statements "
    ' The statement texts are built by the callers; these only run them on g_strConnectionString.

    ''' <summary>
    ''' Runs one statement. Returns False, after telling the user, when it fails.
    ''' </summary>
    Public Function g_ExecuteNonQuery(ByVal sSQL As String) As Boolean
        Dim ADOSQLClConn As New SqlConnection(g_strConnectionString)
        Dim ADOSQLClComm As New SqlCommand(sSQL, ADOSQLClConn)

        Try
            ADOSQLClConn.Open()
            ADOSQLClComm.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            g_ErrorMessage("saving data", ex.Message, "Attention", False)
        Finally
            ADOSQLClComm.Dispose()
            ADOSQLClConn.Close()
            ADOSQLClConn.Dispose()
        End Try

        Return False
    End Function

    ''' <summary>
    ''' UPDATE sTable SET sSet WHERE sWhere.
    ''' </summary>
    Public Function g_DoUpdateRow(ByVal sWhere As String, ByVal sSet As String, ByVal sTable As String) As Boolean
        Return g_ExecuteNonQuery("UPDATE " & sTable & " SET " & sSet & " WHERE " & sWhere)
    End Function

    ''' <summary>
    ''' DELETE FROM sTable WHERE sWhere.
    ''' </summary>
    Public Function g_DoDeleteRow(ByVal sWhere As String, ByVal sTable As String) As Boolean
        Return g_ExecuteNonQuery("DELETE FROM " & sTable & " WHERE " & sWhere)
    End Function

    ''' <summary>
    ''' INSERT INTO sTable (sFields) VALUES (sValues). With bKeepID the values carry the row's own
    ''' ID (a catalog row copied from the master store), so the identity column takes it as given;
    ''' otherwise nNewID gets the ID the database made.
    ''' </summary>
    Public Function g_DoInsertRow(ByVal sTable As String, ByVal sFields As String, ByVal sValues As String, ByRef nNewID As Decimal, ByVal bKeepID As Boolean) As Boolean
        Dim sSQL As String = "INSERT INTO " & sTable & " (" & sFields & ") VALUES (" & sValues & ")"
        If bKeepID Then
            Return g_ExecuteNonQuery("SET IDENTITY_INSERT " & sTable & " ON; " & sSQL & "; SET IDENTITY_INSERT " & sTable & " OFF")
        End If
        Return DoInsert(sSQL, nNewID)
    End Function

    ''' <summary>
    ''' INSERT INTO sTable (sFields) sSelect: copies the rows the SELECT returns, which may be
    ''' none. nNewID gets the ID of the last row made, or 0.
    ''' </summary>
    Public Function g_DoInsertRowWithSelect(ByVal sTable As String, ByVal sFields As String, ByVal sSelect As String, ByRef nNewID As Decimal) As Boolean
        Return DoInsert("INSERT INTO " & sTable & " (" & sFields & ") " & sSelect, nNewID)
    End Function

    Private Function DoInsert(ByVal sInsert As String, ByRef nNewID As Decimal) As Boolean
        Dim ADOSQLClConn As New SqlConnection(g_strConnectionString)
        Dim ADOSQLClComm As New SqlCommand(sInsert & "; SELECT SCOPE_IDENTITY()", ADOSQLClConn)

        Try
            ADOSQLClConn.Open()
            nNewID = g_GetFieldDecimal(ADOSQLClComm.ExecuteScalar())
            Return True
        Catch ex As Exception
            g_ErrorMessage("saving data", ex.Message, "Attention", False)
        Finally
            ADOSQLClComm.Dispose()
            ADOSQLClConn.Close()
            ADOSQLClConn.Dispose()
        End Try

        Return False
    End Function
#End Region

#Region " Parameters "

    ''' <summary>
    ''' For a setting that tParameter does not hold yet (l_Params lists the names it holds): adds
    ''' the row with sDefault and sets the global from it, by the rules g_Init reads the table with:
    ''' a flag is on only for "1", a number that does not parse is 0. A setting already in the
    ''' table was read by g_Init and is left alone.
    ''' </summary>
    Public Sub CheckIfDBParameterExists(ByVal sParamName As String, ByVal sDefault As String, ByVal bUseUserName As Boolean, ByVal bUseWindowsUserName As Boolean,
                                        ByVal l_Params As List(Of String), ByRef oTarget As Object)
        For Each sName As String In l_Params
            If sName = sParamName Then Return
        Next

        Dim sValue As String = sDefault
        g_DBParameter.GetDBParameter(sParamName, sValue, sDefault, bUseUserName, bUseWindowsUserName)

        If TypeOf oTarget Is Boolean Then
            oTarget = (sValue = "1")
        ElseIf TypeOf oTarget Is Integer Then
            Dim iValue As Integer = 0
            Integer.TryParse(sValue, iValue)
            oTarget = iValue
        Else
            oTarget = sValue
        End If
    End Sub
#End Region

End Module
