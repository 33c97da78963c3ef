' Edits two gift card settings kept as database parameters, named as one point every X and one
' point worth. On load, each value is read as text, parsed, and shown in its numeric control,
' falling back to 0 on any error. A value is written back as soon as its control passes
' validation. It goes both to the database parameter and to a matching global variable, so other
' code sees it without reloading. For each control, a Click and LostFocus pair selects the whole
' text on the first click after focus arrives, so typing replaces the old number.
Imports System.Drawing.Imaging

Public Class frmGiftCard

    Private m_InitControls As Boolean = True
    ''' <summary>
    ''' True once a click has selected the text, until focus leaves; this stops later clicks from
    ''' reselecting and lets the user place the caret.
    ''' </summary>
    Private m_GotFocusGiftCardOnePointEveryX As Boolean = False
    Private m_GotFocusGiftCardOnePointWorth As Boolean = False

    Private Sub frmGiftCard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'gift card
        Dim strGiftCardOnePointEveryX As String = ""
        ' Falls back to "0" as the default text when the parameter is missing.
        g_DBParameter.GetDBParameter("GiftCardOnePointEveryX", strGiftCardOnePointEveryX, "0", False, False)
        Try
            ' A stored value that does not parse, or that falls below the control's minimum, is
            ' shown as 0. A stored value above the control's maximum raises the maximum to fit.
            Dim decGiftCardOnePointEveryX As Decimal = Decimal.Parse(strGiftCardOnePointEveryX)
            If decGiftCardOnePointEveryX > txtGiftCardOnePointEveryX.Maximum Then
                txtGiftCardOnePointEveryX.Maximum = decGiftCardOnePointEveryX
            End If
            txtGiftCardOnePointEveryX.Value = decGiftCardOnePointEveryX
        Catch ex As Exception
            ' For example, stored text "abc" fails Decimal.Parse and the control shows 0 instead.
            txtGiftCardOnePointEveryX.Value = 0.0
        End Try

        ' The same string variable is reused and overwritten here with the point worth parameter.
        g_DBParameter.GetDBParameter("GiftCardOnePointWorth", strGiftCardOnePointEveryX, "0", False, False)
        Try
            ' As above, a stored value above the control's maximum raises the maximum to fit.
            Dim decGiftCardOnePointWorth As Decimal = Decimal.Parse(strGiftCardOnePointEveryX)
            If decGiftCardOnePointWorth > txtGiftCardOnePointWorth.Maximum Then
                txtGiftCardOnePointWorth.Maximum = decGiftCardOnePointWorth
            End If
            txtGiftCardOnePointWorth.Value = decGiftCardOnePointWorth
        Catch ex As Exception
            txtGiftCardOnePointWorth.Value = 0.0
        End Try


        Call g_SetIcon(Me)
    End Sub

    Private Sub txtGiftCardOnePointEveryX_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGiftCardOnePointEveryX.Validated
        ' Runs only after the control has validated, and saves the control's displayed text rather
        ' than its decimal Value.
        g_DBParameter.SetDBParameter("GiftCardOnePointEveryX", txtGiftCardOnePointEveryX.Text, False, False)
        g_GiftCardOnePointEveryX = txtGiftCardOnePointEveryX.Value
    End Sub

    Private Sub txtGiftCardOnePointWorth_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGiftCardOnePointWorth.Validated
        g_DBParameter.SetDBParameter("GiftCardOnePointWorth", txtGiftCardOnePointWorth.Text, False, False)
        g_GiftCardOnePointWorth = txtGiftCardOnePointWorth.Value
    End Sub

    Private Sub txtGiftCardOnePointEveryX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGiftCardOnePointEveryX.Click
        If Not m_GotFocusGiftCardOnePointEveryX Then
            m_GotFocusGiftCardOnePointEveryX = True
            ' The first click after focus arrives selects every character, e.g. all of "10", so
            ' the next keystroke replaces it.
            txtGiftCardOnePointEveryX.Select(0, txtGiftCardOnePointEveryX.Text.Length)
        End If
    End Sub

    Private Sub txtGiftCardOnePointEveryX_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGiftCardOnePointEveryX.LostFocus
        ' Clearing the flag here lets the next focus visit select the text again.
        m_GotFocusGiftCardOnePointEveryX = False
    End Sub

    Private Sub txtGiftCardOnePointWorth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGiftCardOnePointWorth.Click
        If Not m_GotFocusGiftCardOnePointWorth Then
            m_GotFocusGiftCardOnePointWorth = True
            txtGiftCardOnePointWorth.Select(0, txtGiftCardOnePointWorth.Text.Length)
        End If
    End Sub

    Private Sub txtGiftCardOnePointWorth_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGiftCardOnePointWorth.LostFocus
        m_GotFocusGiftCardOnePointWorth = False
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
