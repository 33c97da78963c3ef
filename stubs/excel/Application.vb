' Stand-in for Excel's COM automation (Microsoft.Office.Interop.Excel): the Excel application, its
' workbooks and the save access mode, as far as XTools' Excel export calls them.
Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' Stands for the running Excel: its open workbooks and whether its window is shown.
    ''' </summary>
    Public Class Application
        Private m_Workbooks As New Workbooks()

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return m_Workbooks
            End Get
        End Property

        ''' <summary>
        ''' Shows Excel's window; there is no window here, the flag is only kept.
        ''' </summary>
        Public Property Visible As Boolean
    End Class

    ''' <summary>
    ''' The workbooks open in Excel.
    ''' </summary>
    Public Class Workbooks

        ''' <summary>
        ''' Opens a new empty workbook.
        ''' </summary>
        Public Function Add() As Workbook
            Return New Workbook()
        End Function
    End Class

    Public Enum XlSaveAsAccessMode
        xlNoChange = 1
    End Enum

End Namespace
