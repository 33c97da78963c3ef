' Lets the user edit a standalone money movement's supplier, amount and memo in a dialog. The
' caller fills the public fields first, Load copies them into the controls, and the supplier can
' be replaced through a selection dialog. Confirming requires a non-blank memo, a chosen supplier
' and a non-zero amount, then writes the results back and sets _OK. Cancel closes without changing
' any field.
Imports System.Data.SqlClient
Public Class frmMoneyMoveStandAlone
    Public _MoneyMoveStandAloneID As Decimal = 0
    Public _PersonSupplierID As Decimal = 0
    Public _PersonSupplier_Name As String = ""
    Public _dAmount As Decimal = 0
    Public _sNote As String = ""
    Public _OK As Boolean = False
    ''' <summary>
    ''' Tracks whether the amount box was clicked since it last lost focus, so only the first click
    ''' selects all its text.
    ''' </summary>
    Private m_GotFocus As Boolean = False

    Private Sub frmMoneyMoveStandAlone_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtPersonSupplierID.Text = _PersonSupplier_Name
        txtdAmount.Value = _dAmount
        txtsNote.Text = _sNote

        Call g_SetIcon(Me)
    End Sub

    Private Sub txtdAmount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdAmount.Click
        If Me.m_GotFocus = False Then
            Me.m_GotFocus = True
            txtdAmount.Select(0, txtdAmount.Text.Length)
        End If
    End Sub
    Private Sub txtdAmount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdAmount.LostFocus
        Me.m_GotFocus = False
    End Sub
  
    Private Sub btnSearchSupplier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearchSupplier.Click
        Dim searchf As New frmSelectPersonSupplier()
        searchf.ShowDialog()
        ' If the search dialog closes without a choice, the current supplier ID and name are kept.
        If searchf._OK = True Then
            _PersonSupplierID = searchf._SelectedID
            _PersonSupplier_Name = searchf._sName
            txtPersonSupplierID.Text = _PersonSupplier_Name
        End If
    End Sub

    Private Sub btnReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click
        If txtsNote.Text.Trim.Length = 0 Then
            MessageBox.Show("Please, enter a memo.", "Info")
            Return
        End If

        ' Zero means no supplier chosen; only the caller or the search dialog sets the ID.
        If _PersonSupplierID = 0 Then
            MessageBox.Show("Please, select a supplier.", "Info")
            Return
        End If

        ' Negative amounts pass; only zero is rejected.
        If txtdAmount.Value = 0 Then
            MessageBox.Show("Please, enter amount.", "Info")
            Return
        End If

        ' _OK is set only after all three checks pass; the caller reads the memo and amount here.
        _sNote = txtsNote.Text
        _dAmount = txtdAmount.Value
        _OK = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
