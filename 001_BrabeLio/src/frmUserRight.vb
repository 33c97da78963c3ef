''' <summary>
''' Shows and edits three per-user rights as checkboxes, each tied to a right type (1, 2 or 3) in
''' the tUserRight rows for _UserID. Load, Save and Cancel all end by reloading those rows through
''' clsData and reapplying them while m_InitControls is True, so these code-driven changes only
''' relabel the boxes. A user click on a box enables Save and Cancel and disables Close until one of
''' them runs. Save writes each box on its own through a LINQ to SQL data context, inserting a row
''' where none exists.
''' </summary>
Public Class frmUserRight
    Public _UserID As Decimal
    ''' <summary>
    ''' While True, CheckedChanged handlers update labels but do not switch the form into edit mode;
    ''' it must be reset to False after every reload.
    ''' </summary>
    Dim m_InitControls As Boolean = True
    Public m_Data As New clsData

    Private Sub frmUserRight_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        m_InitControls = True
        EnableControlsForEditMode(False)
        InitUserRights()
        m_InitControls = False
        g_SetIcon(Me)
    End Sub

    Private Sub chkAllowSetupAccess_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllowSetupAccess.CheckedChanged
        ' Refreshes the label in every case, but enters edit mode only when the change did not
        ' come from a reload.
        If Not m_InitControls Then EnableControlsForEditMode(True)
        If chkAllowSetupAccess.Checked Then
            chkAllowSetupAccess.Text = "Allow Setup Access Enabled"
        Else
            chkAllowSetupAccess.Text = "Allow Setup Access Disabled"
        End If
    End Sub

    Private Sub chkAllowProductAvailabilityAccess_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllowProductAvailabilityAccess.CheckedChanged
        If Not m_InitControls Then EnableControlsForEditMode(True)
        If chkAllowProductAvailabilityAccess.Checked Then
            chkAllowProductAvailabilityAccess.Text = "Allow Product Availability Access Enabled"
        Else
            chkAllowProductAvailabilityAccess.Text = "Allow Product Availability Access Disabled"
        End If
    End Sub

    Private Sub chkAllowRefundApprovals_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAllowRefundApprovals.CheckedChanged
        If Not m_InitControls Then EnableControlsForEditMode(True)
        If chkAllowRefundApprovals.Checked Then
            chkAllowRefundApprovals.Text = "Allow Refund Approvals Enabled"
        Else
            chkAllowRefundApprovals.Text = "Allow Refund Approvals Disabled"
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Each right is saved with its own context and SubmitChanges, so a failure on one is
        ' reported and the others are still attempted.
        SaveCheckBoxState(chkAllowSetupAccess, 1)
        SaveCheckBoxState(chkAllowProductAvailabilityAccess, 2)
        SaveCheckBoxState(chkAllowRefundApprovals, 3)
        ' Reloads after saving so the boxes show what the database now holds.
        m_InitControls = True
        EnableControlsForEditMode(False)
        InitUserRights()
        m_InitControls = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_InitControls = True
        EnableControlsForEditMode(False)
        InitUserRights()
        m_InitControls = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub InitUserRights()
        Dim strSQL As String = ""

        ' The previous data object is disposed before the table is loaded again.
        If m_Data IsNot Nothing Then m_Data.Dispose()
        m_Data = New clsData

        strSQL = "    " & _
        "SELECT tUserRight.ID, tUserRight.iRightType, tUserRight.iLevel " & _
        "           FROM tUserRight " & _
        "        WHERE  tUserRight.UserID = " & _UserID.ToString & "    "
        m_Data._AddTable(strSQL, "tUserRight", "ID")

        SetCheckBoxState(chkAllowSetupAccess, 1)
        SetCheckBoxState(chkAllowProductAvailabilityAccess, 2)
        SetCheckBoxState(chkAllowRefundApprovals, 3)

        ' Called directly because setting Checked to the value it already has raises no
        ' CheckedChanged, which would leave a label stale.
        chkAllowSetupAccess_CheckedChanged(Me, Nothing)
        chkAllowProductAvailabilityAccess_CheckedChanged(Me, Nothing)
        chkAllowRefundApprovals_CheckedChanged(Me, Nothing)
    End Sub

    Private Sub SaveCheckBoxState(ByVal chekBoxControl As CheckBox, ByVal iRightType As Integer)
        Dim dbDataContext As BrabeLioDataContext
        Dim data As tUserRight
        Try
            dbDataContext = New BrabeLioDataContext(g_strConnectionString)
            ' FirstOrDefault yields Nothing when the user has no row for this right type.
            data = (From t In dbDataContext.tUserRights Where t.UserID = _UserID AndAlso t.iRightType = iRightType Select t).FirstOrDefault
            If data Is Nothing Then
                data = New tUserRight
                data.UserID = _UserID
                data.iRightType = iRightType
                dbDataContext.tUserRights.InsertOnSubmit(data)
            End If

            If data IsNot Nothing Then
                If chekBoxControl.Checked Then
                    ' Level 1 means granted and 99 means denied; a stored level such as 5 also
                    ' shows as checked, but saving rewrites it as 1.
                    data.iLevel = 1
                Else
                    data.iLevel = 99
                End If
            End If
            dbDataContext.SubmitChanges()

        Catch ex As Exception
            ' The error is shown, not rethrown, so Save still reloads and the box falls back to
            ' the stored value.
            g_ErrorMessage("saving user rights", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub SetCheckBoxState(ByVal chekBoxControl As CheckBox, ByVal iRightType As Integer)
        Dim row As DataRow
        ' If several rows share a right type, the first one read decides the box.
        For Each row In m_Data._DataSet.Tables("tUserRight").Rows
            If g_GetFieldInteger(row.Item("iRightType")) = iRightType Then
                chekBoxControl.Checked = g_GetFieldInteger(row.Item("iLevel")) < 99
                Return
            End If
        Next row
        ' No row for the right type shows as unchecked, the same as level 99.
        chekBoxControl.Checked = False
    End Sub

    Private Sub EnableControlsForEditMode(ByVal bGoToEdit As Boolean)
        ' Edit mode enables Save and Cancel and blocks Close until changes are saved or discarded.
        btnSave.Enabled = bGoToEdit
        btnCancel.Enabled = bGoToEdit
        btnClose.Enabled = Not bGoToEdit
    End Sub

End Class
