''' <summary>
''' Keeps a grid of delivery fee amounts and lets the user add, change and delete them. InitTable
''' loads the grid by rebuilding a clsData dataset and a clsManageData that sets up its columns, and
''' every successful write through a new LINQ to SQL data context is followed by another InitTable
''' call. Selecting a row copies its amount and ID into txtAmount and m_SelectedID. Typing in
''' txtAmount switches the form into edit mode, which locks the grid and the other buttons until
''' Save or Cancel. m_bInsertMode decides whether Save inserts a new row or updates the selected
''' one, and m_bInitControls marks value changes made by code so they do not count as user edits.
''' </summary>
Public Class frmDeliveryFee

#Region " members "

    ''' <summary>
    ''' Holds the dataset behind the grid; InitTable disposes it and creates a new one on every
    ''' reload.
    ''' </summary>
    Public m_Data As New clsData
    ''' <summary>
    ''' ID of the row last selected, used by Save's duplicate check so the row being edited is not
    ''' compared with itself.
    ''' </summary>
    Private m_SelectedID As Decimal = 0
    ''' <summary>
    ''' Created in PrepareDataset; table 0 of its p_DataSet is the grid's data source.
    ''' </summary>
    Private m_clsDataManager As clsManageData = Nothing

    ''' <summary>
    ''' While True, txtAmount_TextChanged ignores changes, so values set by code do not turn on edit
    ''' mode.
    ''' </summary>
    Private m_bInitControls As Boolean = False
    ''' <summary>
    ''' Set only by Add and cleared after Save, Delete or Cancel; True means Save inserts instead of
    ''' updating.
    ''' </summary>
    Private m_bInsertMode As Boolean = False
    ''' <summary>
    ''' Only the first click after the box gains focus selects all its text; LostFocus resets this,
    ''' so later clicks in the same visit place the caret normally.
    ''' </summary>
    Private m_GotFocusAmount As Boolean = False

#End Region

#Region "init"
    Sub New()

        MyBase.New()

        ' Guards designer initialisation, whose property settings can raise TextChanged before the
        ' form is ready.
        m_bInitControls = True
        InitializeComponent()
        m_bInitControls = False

    End Sub

    Private Sub frmDeliveryFee_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        m_bInitControls = True

        ' Nothing is editable until a row is selected or Add is pressed.
        txtAmount.Enabled = False
        btnSave.Enabled = False
        btnCancel.Enabled = False

        InitTable()

        m_bInitControls = False
        g_SetIcon(Me)

    End Sub

    Private Sub txtAmount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.Click
        If m_GotFocusAmount = False Then
            m_GotFocusAmount = True
            txtAmount.Select(0, txtAmount.Text.Length)
        End If
    End Sub

    Private Sub txtAmount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.LostFocus
        m_GotFocusAmount = False
    End Sub

    ''' <summary>
    ''' Also called directly by Cancel with Nothing arguments to put the selected row's amount back
    ''' in the box.
    ''' </summary>
    Private Sub grdDeliveryFee_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDeliveryFee.SelectionChanged
        txtAmount.Enabled = True
        btnDelete.Enabled = True
        If grdDeliveryFee.SelectedRows.Count > 0 Then
            Dim r As DataGridViewRow = grdDeliveryFee.SelectedRows(0)
            If r IsNot Nothing Then
                Try
                    ' Without this guard, loading the row's amount would raise TextChanged and
                    ' switch the form into edit mode.
                    m_bInitControls = True
                    txtAmount.Value = g_GetFieldDecimal(r.Cells("Amount").Value)
                    m_SelectedID = g_GetFieldDecimal(r.Cells("ID").Value)
                    m_bInitControls = False
                Catch ex As Exception
                    ' some necessary field can not be evaluated
                End Try
            End If
        End If
    End Sub

    Private Sub grdDeliveryFee_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles grdDeliveryFee.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdDeliveryFee.Rows(i).Height = 40
        Next
    End Sub

#End Region

#Region "buttons"

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        Try
            Dim dbApp As New BrabeLioDataContext(g_strConnectionString)
            Dim dp As tDeliveryFee
            ' A new fee has no row of its own yet: the selected row is not left out of the check.
            Dim SelectedID As Decimal = If(m_bInsertMode, 0, m_SelectedID)
            ' Example: editing row ID 5 and saving its amount unchanged at 3.50 finds no match
            ' because ID 5 is excluded. Another row already holding 3.50 does match. On insert,
            ' SelectedID is 0, so every existing row is compared.
            dp = (From t In dbApp.tDeliveryFees Where t.Amount = txtAmount.Value AndAlso t.ID <> SelectedID Select t).FirstOrDefault
            If dp IsNot Nothing Then
                MsgBox("This Delivery Fee Already Exists in Database", MsgBoxStyle.OkOnly)
                ' Cancel restores the selected row's amount and leaves edit mode; Exit Sub then
                ' skips the reset at the end.
                btnCancel_Click(Me, Nothing)
                Exit Sub
            End If
            If m_bInsertMode = True Then

                Dim ddp As New tDeliveryFee
                Dim db As New BrabeLioDataContext(g_strConnectionString)
                ddp = New tDeliveryFee

                ddp.Amount = txtAmount.Value

                db.tDeliveryFees.InsertOnSubmit(ddp)
                db.SubmitChanges()
                ' Reload so the new row appears in its place in the Amount ordering.
                InitTable()

            Else
                If grdDeliveryFee.SelectedRows.Count > 0 Then
                    Dim r As DataGridViewRow = grdDeliveryFee.SelectedRows(0)
                    If r IsNot Nothing Then
                        Try
                            ' The ID is read from the grid's current selection. The grid is
                            ' disabled during edit mode, so this is the row that was selected when
                            ' editing began.
                            Dim id As Decimal = g_GetFieldDecimal(r.Cells("ID").Value)
                            Dim dbEdit As New BrabeLioDataContext(g_strConnectionString)
                            Dim dpp As tDeliveryFee = (From t In dbEdit.tDeliveryFees Where t.ID = id Select t).FirstOrDefault
                            If dpp IsNot Nothing Then
                                dpp.Amount = txtAmount.Value
                                dbEdit.SubmitChanges()
                                InitTable()
                            End If
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' Reached after success and after errors caught above, but not after the duplicate exit.
        EnableControlsForEditMode(False)
        m_bInsertMode = False

    End Sub

    Private Sub txtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.TextChanged
        ' Only user edits enter edit mode, which enables Save and Cancel.
        If m_bInitControls = False Then
            EnableControlsForEditMode(True)
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Try
            If grdDeliveryFee.SelectedRows.Count > 0 Then
                Dim r As DataGridViewRow = grdDeliveryFee.SelectedRows(0)
                If r IsNot Nothing Then
                    Try
                        ' Nothing is deleted unless the user answers Yes.
                        If (MessageBox.Show("Are you sure you want to delete the selected Delivery Fee?", "Delete", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes) Then
                            Dim id As Decimal = g_GetFieldDecimal(r.Cells("ID").Value)
                            Dim dbApp As New BrabeLioDataContext(g_strConnectionString)
                            Dim dpp As tDeliveryFee = (From t In dbApp.tDeliveryFees Where t.ID = id Select t).FirstOrDefault
                            If dpp IsNot Nothing Then
                                dbApp.tDeliveryFees.DeleteOnSubmit(dpp)
                                dbApp.SubmitChanges()
                                ' Deleting does not change the row selection by itself; reloading
                                ' rebinds the grid and fires SelectionChanged for whatever row is
                                ' then selected.
                                InitTable()
                            End If
                        End If
                    Catch ex As Exception
                        g_ErrorMessage("deleting Delivery Fee", ex.Message, "Attention", False)
                    End Try
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        EnableControlsForEditMode(False)
        m_bInsertMode = False

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        EnableControlsForEditMode(True)
        txtAmount.Enabled = True
        m_bInsertMode = True
        ' Clearing the text also raises TextChanged, which calls EnableControlsForEditMode(True) a
        ' second time with the same effect.
        txtAmount.Text = ""

        txtAmount.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_bInsertMode = False
        grdDeliveryFee_SelectionChanged(Me, Nothing)
        EnableControlsForEditMode(False)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

#Region "table"
    ''' <summary>
    ''' Unbinds the grid, replaces the data, then rebinds it, and the manager must be prepared
    ''' before binding.
    ''' </summary>
    Private Sub InitTable()

        Dim strSel As String = ""

        ' Unbinding first keeps the grid from showing a table that is about to be replaced.
        grdDeliveryFee.DataSource = Nothing
        If m_Data IsNot Nothing Then
            m_Data.Dispose()
        End If

        m_Data = New clsData
        strSel = " SELECT tDeliveryFee.ID, tDeliveryFee.Amount " & _
                 "          FROM   tDeliveryFee   " & _
                 " ORDER BY tDeliveryFee.Amount"

        m_Data._AddTable(strSel, "tDeliveryFee", "ID")

        ' The binding below reads the dataset through the manager this call creates, so the call
        ' has to come first.
        PrepareDataset(m_Data._DataSet)
        grdDeliveryFee.DataSource = m_clsDataManager.p_DataSet.Tables(0)
        m_clsDataManager.SetGridVisuals(grdDeliveryFee)

    End Sub

    ''' <summary>
    ''' Replaces the column manager for the given dataset. Returns True only when a manager was
    ''' obtained and configured, and failures are reported in a message box.
    ''' </summary>
    Private Function PrepareDataset(ByVal ds As DataSet) As Boolean

        Dim bRetVal As Boolean = False
        Dim strTable As String = "tDeliveryFee"

        Try
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.Dispose()
            End If

            m_clsDataManager = clsManageData.GetNewManager(strTable)
            If m_clsDataManager IsNot Nothing Then
                m_clsDataManager.p_DataSet = ds

                ' Column names match the query and the cell names read in SelectionChanged, Save
                ' and Delete.
                m_clsDataManager.AddColumn("ID", _
                                           enumDataType.IntegerType, _
                                           "ID", _
                                           False, 0, "", -1, _
                                           DataGridViewContentAlignment.MiddleLeft)
                ' N2 is the .NET numeric format string for two decimal places.
                m_clsDataManager.AddColumn("Amount", _
                                           enumDataType.DecimalType, _
                                           "Delivery Fee", _
                                           True, _
                                           150, _
                                           "N2", 0, _
                                           DataGridViewContentAlignment.MiddleLeft)


                grdDeliveryFee.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
                bRetVal = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return bRetVal

    End Function

#End Region

#Region "Access Enable-control functions used by the various procudures"
    ''' <summary>
    ''' True leaves only Save and Cancel usable and locks the grid, so the selection cannot change
    ''' during an edit. False reverses this, and txtAmount keeps its state either way.
    ''' </summary>
    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit
        btnAdd.Enabled = Not bGoToEdit
        btnDelete.Enabled = Not bGoToEdit
        btnClose.Enabled = Not bGoToEdit
        grdDeliveryFee.Enabled = Not bGoToEdit
    End Sub
#End Region

End Class
