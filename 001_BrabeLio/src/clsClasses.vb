''' <summary>
''' Holds tax data as plain objects: a clsTaxTable has an ID, a description and a list of
''' clsTaxTableDetail rows, which _AddDetail builds and appends. clsUserRight pairs a right type
''' with a level, and every field is public and set by the constructors.
''' </summary>
Public Class clsTaxTable
    Public _ID As Decimal = 0
    Public _Descr As String = ""
    Public _DetailList As New List(Of clsTaxTableDetail)

    Public Sub New(ByVal ID As Decimal, ByVal Descr As String)
        _ID = ID
        _Descr = Descr
    End Sub

    ''' <summary>
    ''' Builds the detail, appends it and returns it. Exceptions are swallowed, so a failed
    ''' construction returns Nothing, while a failure in Add returns a detail that is not in
    ''' _DetailList.
    ''' </summary>
    Public Function _AddDetail(ByVal ID As Decimal, ByVal Descr As String, ByVal dValue As Decimal, ByVal TaxTypeID As Decimal) As clsTaxTableDetail
        Dim NewDetail As clsTaxTableDetail = Nothing

        Try
            NewDetail = New clsTaxTableDetail(ID, Descr, dValue, TaxTypeID)
            _DetailList.Add(NewDetail)
        Catch ex As Exception

        End Try

        Return NewDetail
    End Function

    Public Function _GetVAT(ByVal dPrice As Decimal) As Decimal
        Dim dRes As Decimal = 0.0
        For Each detail As clsTaxTableDetail In _DetailList
            If detail._dValue > 0 Then
                'Определение как включать НДС
            End If
        Next

        Return dRes
    End Function
End Class

Public Class clsTaxTableDetail
    Public _ID As Decimal = 0
    Public _Descr As String = ""
    ''' <summary>
    ''' _GetVAT tests this against zero, so rows with a zero or negative value fail that check.
    ''' </summary>
    Public _dValue As Decimal = 0.0
    Public _TaxTypeID As Decimal = 0

    Public Sub New(ByVal ID As Decimal, ByVal Descr As String, ByVal dValue As Decimal, ByVal TaxTypeID As Decimal)
        _ID = ID
        _Descr = Descr
        _dValue = dValue
        _TaxTypeID = TaxTypeID
    End Sub
End Class

Public Class clsUserRight
    Public _iRightType As Integer
    Public _iLevel As Integer

    Public Sub New(ByVal iRightType As Integer, ByVal iLevel As Integer)
        _iRightType = iRightType
        _iLevel = iLevel
    End Sub

End Class
