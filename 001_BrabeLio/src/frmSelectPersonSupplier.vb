Imports System.Data.SqlClient


''' <summary>
''' Modal picker. The caller reads _OK, _SelectedID and _sName after the form closes. _OK stays
''' False on Cancel or on closing the window.
''' </summary>
Public Class frmSelectPersonSupplier

    Public m_Data As clsData = New clsData
    Private m_clsDataManager As clsManageData = Nothing
    Public _OK As Boolean = False
    Public _SelectedID As Decimal = 0
    Public _sName As String = ""


    Private Sub frmSelectPersonSupplier_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitTable()
        g_SetIcon(Me)
    End Sub

    Private Sub grdPersonSupplier_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdPersonSupplier.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdPersonSupplier.Rows(i).Height = 40
        Next
    End Sub

    Private Sub btnReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click
        ' With no rows or no selection, the click does nothing.
        If grdPersonSupplier.SelectedRows.Count > 0 Then
            Dim row As DataGridViewRow = grdPersonSupplier.SelectedRows(0)
            If row IsNot Nothing Then
                Try
                    ' _OK is set only after both cells are read, so if either read throws, the
                    ' dialog stays open with _OK False.
                    _SelectedID = g_GetFieldDecimal(row.Cells("ID").Value)
                    _sName = g_GetFieldText(row.Cells("sName").Value, "")
                    _OK = True
                    Me.Close()
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub InitTable()

        Dim sSQL As String = ""

        ' Unbind first so the grid is not bound to the dataset disposed below.
        grdPersonSupplier.DataSource = Nothing ' destroy table if any

        If m_Data IsNot Nothing Then
            m_Data.Dispose()
        End If

        m_Data = New clsData

        sSQL = " SELECT tPersonSupplier.ID, tPersonSupplier.sName " & _
            "          FROM   tPersonSupplier  " & _
            " WHERE  tPersonSupplier.isdeleted = 0 ORDER BY tPersonSupplier.sName"

        m_Data._AddTable(sSQL, "tPersonSupplier", "ID")

        PrepareDataset(m_Data._DataSet)

        ' Tables(0) is the tPersonSupplier table added above. p_DataSet was set to m_Data._DataSet
        ' in PrepareDataset.
        grdPersonSupplier.DataSource = m_clsDataManager.p_DataSet.Tables(0)

        m_clsDataManager.SetGridVisuals(grdPersonSupplier)

    End Sub

    ''' <summary>
    ''' Returns True only when a manager was created and its columns added.
    ''' </summary>
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean
        ' purpose: this initializes DataManager object
        Dim bRet As Boolean = False
        Dim sMainTable As String = "tPersonSupplier"
        Try
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.Dispose()
            End If

            m_clsDataManager = clsManageData.GetNewManager(sMainTable)
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.p_DataSet = ds
                '              (sDBColName, nCaptionMode, sCaption, bCanEdit, nWidth, sFormat, nFromTable, nAlign )
                'sCaption = Caption column header
                'nCaptionMode = 0 or 1. 0 = add column right away, 1 = add using tableName and column name
                'sDBColName = database column name
                'bCanEdit = bCanEdit 
                'nWidth = Column or columns in unconstrained mode
                'sFormat = for combo boxes:  table name/lookup value
                'nFromTable = AddTable index. see  m_Data._AddTable(sSQL)
                With m_clsDataManager
                    ' The button handler reads cells "ID" and "sName" by name, so these column
                    ' names must match.
                    .AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                    .AddColumn("sName", 0, "Supplier/Vendor Name", True, 250, "", 0, DataGridViewContentAlignment.MiddleLeft)

                    grdPersonSupplier.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue

                End With

                bRet = True
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return bRet
    End Function


End Class
