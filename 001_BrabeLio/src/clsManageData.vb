''' <summary>
''' The column layout of a grid that shows one table of a DataSet: the caller binds the grid to
''' p_DataSet's table, lists the columns with AddColumn, then SetGridVisuals applies header, width,
''' visibility, format, order and alignment to the grid's columns.
''' </summary>
Public Class clsManageData

#Region " Names the forms use for the display order "
    ''' <summary>
    ''' Display order given as a name (argument 7 of AddColumn): -1 hides the column.
    ''' </summary>
    Public Enum enuVisible
        _Invisible = -1
        _Visible = 0
        _AlwaysVisible = 1
    End Enum
#End Region

    ''' <summary>
    ''' One column as AddColumn defined it.
    ''' </summary>
    Private Class clsColumnDef
        Public _sField As String
        Public _eType As Global.BrabeLio.enumDataType
        Public _sHeader As String
        Public _bVisible As Boolean
        Public _iWidth As Integer
        Public _sFormat As String
        Public _iDisplayIndex As Integer
        Public _eAlign As DataGridViewContentAlignment
    End Class

    Public p_DataSet As DataSet
    Private m_sTableName As String
    Private m_Columns As New List(Of clsColumnDef)

    Public Sub New(ByVal sTableName As String)
        m_sTableName = sTableName
    End Sub

    Public Shared Function GetNewManager(ByVal sTableName As String) As clsManageData
        Return New clsManageData(sTableName)
    End Function

    ''' <summary>
    ''' iWidth 0 keeps the grid's width; iDisplayIndex -1 keeps the column where it is (callers
    ''' pass it for hidden columns), any other value is its place among the columns.
    ''' </summary>
    Public Sub AddColumn(ByVal sField As String, ByVal eType As Global.BrabeLio.enumDataType, ByVal sHeader As String, ByVal bVisible As Boolean,
                         ByVal iWidth As Integer, Optional ByVal sFormat As String = "", Optional ByVal iDisplayIndex As Integer = -1,
                         Optional ByVal eAlign As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft)
        Dim oCol As New clsColumnDef
        oCol._sField = sField
        oCol._eType = eType
        oCol._sHeader = sHeader
        oCol._bVisible = bVisible
        oCol._iWidth = iWidth
        oCol._sFormat = sFormat
        oCol._iDisplayIndex = iDisplayIndex
        oCol._eAlign = eAlign
        m_Columns.Add(oCol)
    End Sub

    ''' <summary>
    ''' Applies the defined columns to the grid. A defined column the grid lacks (the grid is not
    ''' bound to p_DataSet's table, or does not generate its columns) is added, bound to the field,
    ''' as a check box, image or text column after its type. Columns the grid has but that were not
    ''' defined stay as they are. Rows too low for a cell style with padding are made to hold it.
    ''' </summary>
    Public Sub SetGridVisuals(ByVal grid As DataGridView)
        For Each oCol As clsColumnDef In m_Columns
            Dim gridCol As DataGridViewColumn = grid.Columns(oCol._sField)
            If gridCol Is Nothing Then
                Select Case oCol._eType
                    Case Global.BrabeLio.enumDataType.BooleanType
                        gridCol = New DataGridViewCheckBoxColumn
                    Case Global.BrabeLio.enumDataType.ImageType
                        gridCol = New DataGridViewImageColumn
                    Case Else
                        gridCol = New DataGridViewTextBoxColumn
                End Select
                gridCol.Name = oCol._sField
                gridCol.DataPropertyName = oCol._sField
                grid.Columns.Add(gridCol)
            End If

            gridCol.HeaderText = oCol._sHeader
            gridCol.Visible = oCol._bVisible
            If oCol._iWidth > 0 Then gridCol.Width = oCol._iWidth
            If oCol._sFormat.Length > 0 Then gridCol.DefaultCellStyle.Format = oCol._sFormat
            gridCol.DefaultCellStyle.Alignment = oCol._eAlign
        Next

        ' Placed in rising order, so each column lands where it was asked to be.
        For Each oCol As clsColumnDef In m_Columns.Where(Function(c) c._iDisplayIndex >= 0).OrderBy(Function(c) c._iDisplayIndex)
            If oCol._iDisplayIndex < grid.Columns.Count Then grid.Columns(oCol._sField).DisplayIndex = oCol._iDisplayIndex
        Next

        ' Mono raises no RowsAdded for bound rows (where the forms set their height): they keep the row
        ' template's height, and a cell whose font and padding do not fit its row draws no text. A style
        ' with padding (those without fit the rows their lists have) gets rows that hold its font, the
        ' padding and 4 px (the row's border and the text's margins); the template keeps that height
        ' for the rows a sort makes anew.
        Dim iHeight As Integer = grid.RowTemplate.Height
        For Each oStyle As DataGridViewCellStyle In {grid.DefaultCellStyle, grid.RowsDefaultCellStyle, grid.AlternatingRowsDefaultCellStyle}
            If oStyle.Padding.Vertical > 0 Then iHeight = Math.Max(iHeight, If(oStyle.Font, grid.Font).Height + oStyle.Padding.Vertical + 4)
        Next
        If iHeight > grid.RowTemplate.Height Then
            grid.RowTemplate.Height = iHeight
            For Each r As DataGridViewRow In grid.Rows
                r.Height = Math.Max(r.Height, iHeight)
            Next
        End If
    End Sub

    Public Sub Dispose()
        m_Columns.Clear()
        p_DataSet = Nothing
    End Sub

End Class

#Region " Argument names used outside clsManageData "
''' <summary>
''' Column width in pixels (argument 5 of AddColumn).
''' </summary>
Public Enum enumControlWidthStandards
    Width0 = 0
    Width80 = 80
    Width200 = 200
End Enum

''' <summary>
''' Display order given as a name (argument 7 of AddColumn): -1 hides the column, the editable
''' price column comes after the shown text.
''' </summary>
Public Enum enumHideShow
    Hide = -1
    Show = 0
    ShowEditable = 1
End Enum
#End Region
