Imports System.Data.SqlClient
Imports System.Globalization

''' <summary>
''' A DataSet filled from the shop database (g_strConnectionString), one table per _AddTable
''' call, plus the SQL literal builders the catalog import uses for its INSERT and UPDATE texts.
''' </summary>
Public Class clsData
    Implements IDisposable

    ''' <summary>
    ''' Starts as an empty DataSet, so callers can count its tables before anything is added.
    ''' </summary>
    Public _DataSet As DataSet = New DataSet

    ''' <summary>
    ''' Runs the SELECT and puts its rows into the table sTableName, which is created when the
    ''' DataSet lacks it. sPrimaryKey becomes the table's key when the result has that column, so a
    ''' second fill of the same table updates the rows it already holds; a result whose key values
    ''' repeat keeps no key. Returns False, after telling the user, when the query fails.
    ''' </summary>
    Public Function _AddTable(ByVal sSQL As String, ByVal sTableName As String, ByVal sPrimaryKey As String) As Boolean

        Dim ADOSQLClConn As New SqlConnection(g_strConnectionString)
        Dim ADOSQLClDataAdapter As New SqlDataAdapter(sSQL, ADOSQLClConn)

        Try
            ADOSQLClDataAdapter.Fill(_DataSet, sTableName)

            Dim dt As DataTable = _DataSet.Tables(sTableName)
            If dt.PrimaryKey.Length = 0 AndAlso dt.Columns.Contains(sPrimaryKey) Then
                Try
                    dt.PrimaryKey = New DataColumn() {dt.Columns(sPrimaryKey)}
                Catch ex As Exception
                    ' repeated or empty key values: the rows stay as they are, without a key
                End Try
            End If

            Return True

        Catch ex As Exception
            g_ErrorMessage("loading " & sTableName, ex.Message, "Attention", False)
        Finally
            ADOSQLClDataAdapter.Dispose()
            ADOSQLClConn.Dispose()
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Adds the column and its value as quoted text (quotes doubled), or NULL, to the comma-ended
    ''' lists of an INSERT.
    ''' </summary>
    Public Sub gGetInsertValue(ByVal oValue As Object, ByVal sFieldName As String, ByRef sFields As String, ByRef sValues As String)
        sFields &= sFieldName & ","
        If IsDBNull(oValue) OrElse oValue Is Nothing Then
            sValues &= "NULL,"
        Else
            sValues &= "'" & oValue.ToString.Replace("'", "''") & "',"
        End If
    End Sub

    ''' <summary>
    ''' As gGetInsertValue, for a number written with a decimal point whatever the culture.
    ''' </summary>
    Public Sub gGetInsertValueDouble(ByVal oValue As Object, ByVal sFieldName As String, ByRef sFields As String, ByRef sValues As String)
        sFields &= sFieldName & ","
        sValues &= GetNumberLiteral(oValue) & ","
    End Sub

    ''' <summary>
    ''' As gGetInsertValue, for a date and time written as an ISO 8601 text.
    ''' </summary>
    Public Sub gGetInsertValueDate(ByVal oValue As Object, ByVal sFieldName As String, ByRef sFields As String, ByRef sValues As String)
        sFields &= sFieldName & ","
        sValues &= GetDateLiteral(oValue) & ","
    End Sub

    ''' <summary>
    ''' Adds "column = number," to an UPDATE's SET list when the value changed, the same rule as
    ''' the form's gGetUpdateValueStr: values of different types count as changed, and a NULL new
    ''' value of the same type does not. Returns True when something was added.
    ''' </summary>
    Public Function gGetUpdateValueDouble(ByVal newValue As Object, ByVal oldValue As Object, ByVal sFieldName As String, ByRef sUpdate As String) As Boolean
        If Not IsValueChanged(newValue, oldValue) Then Return False
        sUpdate &= sFieldName & " = " & GetNumberLiteral(newValue) & ","
        Return True
    End Function

    ''' <summary>
    ''' As gGetUpdateValueDouble, for a date and time.
    ''' </summary>
    Public Function gGetUpdateValueDate(ByVal newValue As Object, ByVal oldValue As Object, ByVal sFieldName As String, ByRef sUpdate As String) As Boolean
        If Not IsValueChanged(newValue, oldValue) Then Return False
        sUpdate &= sFieldName & " = " & GetDateLiteral(newValue) & ","
        Return True
    End Function

    Private Function IsValueChanged(ByVal newValue As Object, ByVal oldValue As Object) As Boolean
        If newValue IsNot Nothing AndAlso oldValue IsNot Nothing AndAlso newValue.GetType().Name = oldValue.GetType().Name Then
            Return Not IsDBNull(newValue) AndAlso Not newValue.ToString.Equals(oldValue.ToString)
        End If
        Return True
    End Function

    Private Function GetNumberLiteral(ByVal oValue As Object) As String
        If IsDBNull(oValue) OrElse oValue Is Nothing Then Return "NULL"
        Return Convert.ToDecimal(oValue, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function

    Private Function GetDateLiteral(ByVal oValue As Object) As String
        If IsDBNull(oValue) OrElse oValue Is Nothing Then Return "NULL"
        Return "'" & Convert.ToDateTime(oValue, CultureInfo.InvariantCulture).ToString("yyyy-MM-ddTHH:mm:ss", CultureInfo.InvariantCulture) & "'"
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If _DataSet IsNot Nothing Then _DataSet.Dispose()
    End Sub

End Class
