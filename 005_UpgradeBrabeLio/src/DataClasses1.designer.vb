''' <summary>
''' The upgrader's LINQ to SQL context (Visual Studio's DataClasses1.dbml), with no tables.
''' </summary>
Public Class DataClasses1DataContext
    Inherits System.Data.Linq.DataContext

    Public Sub New(ByVal connection As String)
        MyBase.New(connection)
    End Sub
End Class
