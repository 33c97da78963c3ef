''' <summary>
''' Lists the waiting phone calls and web orders (frmKitchenDelivery.s_PhoneNumberAndWebStack).
''' One instance lives as long as the main window and is shown again for each pick. After it
''' closes: _bOK, the picked entry's index _iIndex, and _bRemove when the entry is to be discarded.
''' </summary>
Public Class frmSelectIncomeCall

    Public _bOK As Boolean = False
    Public _bRemove As Boolean = False
    Public _iIndex As Integer = -1
    Public _ptStartingPoint As New Point

    ''' <summary>
    ''' Rebuilds the buttons from the stack; called whenever the stack changes.
    ''' </summary>
    Public Sub _LoadList(ByVal Stack As List(Of clsIncomeCallData))
        ucIncomeCall._TheDataQue = Stack
        ucIncomeCall._InitList(60)
    End Sub

    Private Sub frmSelectIncomeCall_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Return
        ' Each showing starts with no pick.
        _bOK = False
        _bRemove = False
        _iIndex = -1

        Dim nScreenWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Dim nScreenHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height
        Me.Left = CInt(_ptStartingPoint.X - (Me.Width / 2))
        If Me.Right > nScreenWidth Then
            Me.Left = Me.Left - (Me.Right - nScreenWidth + 2)
        End If
        If Me.Left < 0 Then Me.Left = 0
        Me.Top = CInt(_ptStartingPoint.Y - (Me.Height * 0.8))
        If Me.Bottom > nScreenHeight Then
            Me.Top = Me.Top - (Me.Bottom - nScreenHeight + 5)
        End If
        If Me.Top < 10 Then
            Me.Top = 10
        End If
    End Sub

    Private Sub frmSelectIncomeCall_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g_SetIcon(Me)
    End Sub

    Private Sub ucIncomeCall__IncomeCall_Click(ByVal IncomeCallItem As ucItemIncomeCall) Handles ucIncomeCall._IncomeCall_Click
        _iIndex = IncomeCallItem._iIndexNo
        _bRemove = False
        _bOK = True
        Me.Close()
    End Sub

    Private Sub ucIncomeCall__IncomeCallRemove_Click(ByVal IncomeCallRemoveItem As ucItemIncomeCallRemove) Handles ucIncomeCall._IncomeCallRemove_Click
        _iIndex = IncomeCallRemoveItem._IncomeCallButton._iIndexNo
        _bRemove = True
        _bOK = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _bOK = False
        Me.Close()
    End Sub

End Class
