' Stand-in for Excel's COM automation (Microsoft.Office.Interop.Excel): a worksheet and its ranges.
' The sheet keeps the values set into its cells and the font/fill set on its rows.
Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' A worksheet: cell values by (row, column), formats by row; rows and columns start at 1.
    ''' </summary>
    Public Class Worksheet
        Friend m_Cells As New Dictionary(Of Tuple(Of Integer, Integer), Object)
        Friend m_RowFormats As New Dictionary(Of Integer, Range)

        Friend m_sName As String

        Friend Sub New(ByVal sName As String)
            m_sName = sName
        End Sub

        ''' <summary>
        ''' All the cells; setting Cells(row, column) sets the value of one cell.
        ''' </summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me)
            End Get
        End Property

        ''' <summary>
        ''' All the rows; Rows(row) is one row.
        ''' </summary>
        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Me)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A range of a sheet: all its cells or rows, or one row with that row's font and fill.
    ''' </summary>
    Public Class Range
        Private m_Sheet As Worksheet
        Private m_Font As New Font()
        Private m_Interior As New Interior()

        Friend Sub New(ByVal oSheet As Worksheet)
            m_Sheet = oSheet
        End Sub

        ''' <summary>
        ''' Reading Item(row) gives that row (its font and fill); setting Item(row, column) stores the
        ''' value of that cell.
        ''' </summary>
        Default Public Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                Dim oRow As Range = Nothing
                If Not m_Sheet.m_RowFormats.TryGetValue(CInt(RowIndex), oRow) Then
                    oRow = New Range(m_Sheet)
                    m_Sheet.m_RowFormats(CInt(RowIndex)) = oRow
                End If
                Return oRow
            End Get
            Set(ByVal value As Object)
                m_Sheet.m_Cells(Tuple.Create(CInt(RowIndex), CInt(ColumnIndex))) = value
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return m_Font
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return m_Interior
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The font of a range: bold and colour (an OLE colour value).
    ''' </summary>
    Public Class Font
        Public Property Bold As Object = False
        Public Property Color As Object
    End Class

    ''' <summary>
    ''' The fill of a range: its colour (an OLE colour value).
    ''' </summary>
    Public Class Interior
        Public Property Color As Object
    End Class

End Namespace
