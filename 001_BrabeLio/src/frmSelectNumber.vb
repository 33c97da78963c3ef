''' <summary>
''' A touch-style lookup dialog: the user builds a food number from digit buttons, up to eleven
''' extra-character buttons, and Delete/Clear, or types it directly. Every text change re-queries
''' active, non-deleted tFood rows whose sNo starts with or contains the text, then rebinds the grid
''' through a freshly built clsManageData. Each query disposes and replaces both the clsData in
''' m_DataFood and the manager. The return button copies the chosen row's ID and iType into the
''' public fields and sets _OK before closing, so callers read those fields after the form closes.
''' </summary>
Public Class frmSelectNumber

    ''' <summary>
    ''' Replaced by a new clsData on every non-empty search; after the form closes it still holds
    ''' the last result set.
    ''' </summary>
    Public m_DataFood As New clsData

    ''' <summary>
    ''' Recreated and given m_DataFood's DataSet by PrepareDatasetFood on each search; the grid
    ''' binds to its "tFood" table.
    ''' </summary>
    Private m_clsDataManagerFood As clsManageData = Nothing

    ''' <summary>
    ''' True after the first click selects the whole text; cleared on LostFocus, so only the first
    ''' click after focus selects all.
    ''' </summary>
    Private m_GotFocus As Boolean = False

    ''' <summary>
    ''' Stays False on Cancel, on closing with no results, or if the message box is shown, so
    ''' callers must check it before using _FoodID and _iType.
    ''' </summary>
    Public _OK As Boolean = False
    Public _FoodID As Decimal = 0
    Public _iType As Integer = 0
    ''' <summary>
    ''' Gives the extra buttons the distinct characters of sExtraChar in ascending character code,
    ''' one per button. For example, "C-A" (codes 67, 45, 65) labels btnB01 "-", btnB02 "A" and
    ''' btnB03 "C".
    ''' </summary>
    Public Sub New(ByVal sExtraChar As String)
        Dim i As Integer
        Dim iExt As Integer
        Dim btn As System.Windows.Forms.Button
        Dim maxPre As Integer = 9999999
        Dim minPre As Integer = 0
        InitializeComponent()
        iExt = 1

        ' No more than eleven buttons are labeled; buttons beyond the string's length keep their
        ' designer text.
        While (iExt <= sExtraChar.Length) AndAlso (iExt <= 11)
            btn = Me.GetButtonByNumber(iExt)
            If btn Is Nothing = False Then
                i = 0
                ' Reset before each scan so the smallest remaining code can be found.
                maxPre = 99999999
                While (i < sExtraChar.Length)
                    ' Keeps the smallest code strictly above the last one used, so a character
                    ' already placed on a button is skipped and code 0 never qualifies.
                    If Asc(sExtraChar.Chars(i)) < maxPre AndAlso Asc(sExtraChar.Chars(i)) > minPre Then
                        maxPre = Asc(sExtraChar.Chars(i))
                    End If
                    i = i + 1
                End While
                ' The next button must take a code greater than this one.
                minPre = maxPre
                btn.Text = Chr(maxPre)
                ' The click handler appends btn.Text, so the text is the value typed.
                btn.Tag = btn.Text
            End If
            iExt = iExt + 1
        End While
    End Sub

    Private Sub frmSelectNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The box is usually empty here, so this clears the grid's data source.
        Me.InitTableFood()
        g_SetIcon(Me)
    End Sub

    Private Sub grdFood_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdFood.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            Me.grdFood.Rows(i).Height = 38
        Next
    End Sub

    Private Sub txtFoodNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFoodNo.TextChanged
        ' Runs on every keystroke and button press, so the grid always reflects the current text.
        Me.InitTableFood()
    End Sub

    Private Sub txtFoodNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFoodNo.Click
        ' Selecting all on the first click lets the next typed input replace the text.
        If Me.m_GotFocus = False Then
            Me.m_GotFocus = True
            Me.txtFoodNo.Select(0, Me.txtFoodNo.Text.Length)
        End If
    End Sub

    Private Sub txtFoodNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFoodNo.LostFocus
        Me.m_GotFocus = False
    End Sub

    Private Sub btn0_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn0.Click, btn9.Click, btn7.Click, btn8.Click, btn5.Click, btn6.Click, btn3.Click, btn4.Click, btn1.Click, btn2.Click
        Try
            Dim btn As Button = CType(sender, System.Windows.Forms.Button)
            ' Buttons named btn0 to btn9 carry their digit at index 3 of the name.
            txtFoodNo.Text = txtFoodNo.Text & btn.Name.Substring(3, 1)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnB01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnB01.Click, btnB02.Click, btnB03.Click, btnB05.Click, btnB04.Click, btnB06.Click, btnB07.Click, btnB08.Click, btnB09.Click, btnB10.Click, btnB11.Click
        Try
            Dim btn As Button = CType(sender, System.Windows.Forms.Button)
            txtFoodNo.Text = txtFoodNo.Text & btn.Text
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Trimming the text raises TextChanged, which re-runs the search.
        If txtFoodNo.Text.Length > 0 Then
            txtFoodNo.Text = txtFoodNo.Text.Substring(0, txtFoodNo.Text.Length - 1)
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtFoodNo.Text = ""
    End Sub

    Private Sub btnReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click


        ' With no results the form simply closes and _OK stays False.
        If (Me.grdFood.RowCount = 0) OrElse (Me.m_DataFood Is Nothing) OrElse (Me.m_DataFood._DataSet Is Nothing) OrElse (Me.m_DataFood._DataSet.Tables.Count = 0) OrElse (Me.m_DataFood._DataSet.Tables(0).Rows.Count = 0) Then
            Me.Close()
            Exit Sub
        End If
        ' A single match is returned at once, even if no row is selected.
        If (Me.grdFood.RowCount = 1) AndAlso (Me.m_DataFood._DataSet.Tables(0).Rows.Count = 1) Then
            Me._FoodID = CDec(Me.m_DataFood._DataSet.Tables(0).Rows(0).Item("ID"))

            Me._iType = g_GetFieldInteger(Me.m_DataFood._DataSet.Tables(0).Rows(0).Item("iType"))

            Me._OK = True

            Me.Close()
            Exit Sub
        End If

        ' With several matches the first selected row's hidden ID and iType cells give the result.
        If Me.grdFood.SelectedRows.Count > 0 Then
            Me._FoodID = CDec(Me.grdFood.SelectedRows(0).Cells("ID").Value)
            Me._iType = g_GetFieldInteger(Me.grdFood.SelectedRows(0).Cells("iType").Value)

            Me._OK = True

            Me.Close()
            Exit Sub
        End If
        MessageBox.Show("Please, select one Food.", "Attention", MessageBoxButtons.OK)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the result set from the current text and binds it to the grid.
    ''' </summary>
    Private Sub InitTableFood()
        Dim sQuery As String = ""
        Dim sFoodNo As String = Me.txtFoodNo.Text.Trim

        ' Blank or whitespace-only text unbinds the grid without querying.
        If sFoodNo.Length <= 0 Then
            Me.grdFood.DataSource = Nothing
            Exit Sub
        End If

        If Me.m_DataFood Is Nothing = False Then
            ' The previous result set is released before a new one replaces it.
            Me.m_DataFood.Dispose()
        End If
        Me.m_DataFood = New clsData

        ' Doubling single quotes keeps the text inside its SQL string literal.
        sFoodNo = sFoodNo.Replace("'", "''")

        ' Prefix matches get iOrder 0 and other substring matches iOrder 1, so "12" lists "123"
        ' before "A12"; the NOT LIKE stops prefix rows appearing twice.
        sQuery = "    " & _
        "SELECT 0 iOrder, tFood.sNo, tFood.ID, tFood.Descr, tFood.iType, " & _
        "          case tFood.iType when 1 then 'Bundle' when 2 then 'Multi Qty Food' else 'Simple Food' end TypeDescr  " & _
        " FROM tFood        " & _
        "   WHERE tFood.bActive= 1 and tFood.IsDeleted=0    " & _
        "    AND tFood.sNo like '" & sFoodNo & "%' " & _
        " UNION ALL  " & _
        "  SELECT 1 iOrder, tFood.sNo, tFood.ID, tFood.Descr, tFood.iType, " & _
        "          case tFood.iType when 1 then 'Bundle' when 2 then 'Multi Qty Food' else 'Simple Food' end TypeDescr  " & _
        " FROM tFood        " & _
        "   WHERE tFood.bActive= 1 and tFood.IsDeleted=0    " & _
        "    AND tFood.sNo like '%" & sFoodNo & "%'" & _
        " AND tFood.sNo NOT like '" & sFoodNo & "%'" & _
        "    Order by iOrder    "
        Call Me.m_DataFood._AddTable(sQuery, "tFood", "ID")

        Call Me.PrepareDatasetFood(Me.m_DataFood._DataSet)

        ' The manager holds the same DataSet that was just filled, so this is the table loaded by
        ' _AddTable.
        Me.grdFood.DataSource = Me.m_clsDataManagerFood.p_DataSet.Tables("tFood")
        Me.m_clsDataManagerFood.SetGridVisuals(Me.grdFood)
    End Sub

    ''' <summary>
    ''' Disposes any previous manager, creates one for "tFood" over the given DataSet and registers
    ''' the six query columns. Returns True only when a manager was created and all columns were
    ''' added.
    ''' </summary>
    Private Function PrepareDatasetFood(ByVal ds As DataSet) As Boolean
        Dim bRet As Boolean = False
        Dim sTableName As String = "tFood"
        Try
            If Me.m_clsDataManagerFood Is Nothing = False Then
                Me.m_clsDataManagerFood.Dispose()
            End If

            Me.m_clsDataManagerFood = clsManageData.GetNewManager(sTableName)
            If Me.m_clsDataManagerFood Is Nothing = False Then
                Me.m_clsDataManagerFood.p_DataSet = ds

                ' iOrder, ID and iType are passed False, width 0 and -1, while sNo, Descr and
                ' TypeDescr get True, widths 80, 260 and 150 and 0 to 2. btnReturnSelected reads
                ' ID and iType from the grid cells.
                Me.m_clsDataManagerFood.AddColumn("iOrder", 4, "iOrder", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerFood.AddColumn("sNo", 0, "sNo", True, 80, "", 0, DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerFood.AddColumn("ID", 1, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)

                Me.m_clsDataManagerFood.AddColumn("Descr", 0, "Description", True, 260, "", 1, DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerFood.AddColumn("iType", 4, "iType", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerFood.AddColumn("TypeDescr", 0, "TypeDescr", True, 150, "", 2, DataGridViewContentAlignment.MiddleLeft)

                bRet = True
            End If
        Catch ex As Exception
            ' The error is shown and the function returns False.
            MsgBox(ex.Message & vbNewLine & "init fail.", MsgBoxStyle.Critical, "")
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Maps 1 to 11 onto btnB01 to btnB11; any other number yields Nothing, which the constructor
    ''' skips.
    ''' </summary>
    Private Function GetButtonByNumber(ByVal iNo As Integer) As System.Windows.Forms.Button
        Select Case iNo
            Case 1 : Return btnB01
            Case 2 : Return btnB02
            Case 3 : Return btnB03
            Case 4 : Return btnB04
            Case 5 : Return btnB05
            Case 6 : Return btnB06
            Case 7 : Return btnB07
            Case 8 : Return btnB08
            Case 9 : Return btnB09
            Case 10 : Return btnB10
            Case 11 : Return btnB11
            Case Else : Return Nothing
        End Select
    End Function

End Class
