''' <summary>
''' An on-screen keypad that edits the number in txtdPrice, the one field every handler reads. Most
''' digit buttons go through SendAChar, which replaces the current selection with the character and
''' moves the caret past it. The 5 and comma buttons instead focus the control and send a keystroke.
''' Backspace deletes the selection, or else the character before the caret.
''' </summary>
Public Class frmFloatKeyboard
    ''' <summary>
    ''' Must be assigned before any button is clicked, since every handler dereferences it.
    ''' </summary>
    Public txtdPrice As BrabeLio.MyNumericUpDown

    Private Sub btn_1_Click(sender As Object, e As EventArgs) Handles btn_1.Click

        SendAChar("1")

    End Sub

    Private Sub btn_2_Click(sender As Object, e As EventArgs) Handles btn_2.Click
        SendAChar("2")

    End Sub

    Private Sub btn_3_Click(sender As Object, e As EventArgs) Handles btn_3.Click
        SendAChar("3")

    End Sub

    Private Sub btn_4_Click(sender As Object, e As EventArgs) Handles btn_4.Click

        SendAChar("4")

    End Sub

    Private Sub btn_5_Click(sender As Object, e As EventArgs) Handles btn_5.Click
        txtdPrice.Focus()
        ' SendKeys delivers to the focused control, so the Focus call before it is what routes the
        ' key to txtdPrice.
        SendKeys.Send("5")
    End Sub

    Private Sub btn_6_Click(sender As Object, e As EventArgs) Handles btn_6.Click
        SendAChar("6")
    End Sub

    Private Sub btn_7_Click(sender As Object, e As EventArgs) Handles btn_7.Click
        SendAChar("7")
    End Sub

    Private Sub btn_8_Click(sender As Object, e As EventArgs) Handles btn_8.Click
        SendAChar("8")
    End Sub

    Private Sub btn_9_Click(sender As Object, e As EventArgs) Handles btn_9.Click
        SendAChar("9")
    End Sub

    Private Sub btn_0_Click(sender As Object, e As EventArgs) Handles btn_0.Click
        SendAChar("0")
    End Sub

    Private Sub btn_comma_Click(sender As Object, e As EventArgs) Handles btn_comma.Click
        txtdPrice.Focus()
        SendKeys.Send(",")

    End Sub

    Private Sub btn_BackSpace_Click(sender As Object, e As EventArgs) Handles btn_BackSpace.Click
        Dim iSelStart As Integer = txtdPrice._SelectionStart
        Dim iSelLength As Integer = txtdPrice._SelectionLength

        If txtdPrice._SelectionLength > 0 Then
            ' A selection covering the whole text just clears it.
            If txtdPrice.Text.Length = txtdPrice._SelectionLength Then
                txtdPrice.Text = ""
            Else
                Dim sTemp As String = ""
                If txtdPrice._SelectionStart > 0 Then
                    sTemp &= txtdPrice.Text.Substring(0, txtdPrice._SelectionStart)
                End If
                If txtdPrice._SelectionStart + txtdPrice._SelectionLength < txtdPrice.Text.Length Then

                    sTemp &= txtdPrice.Text.Substring(txtdPrice._SelectionStart + txtdPrice._SelectionLength)
                End If
                txtdPrice.Text = sTemp
            End If
        Else


            If txtdPrice._SelectionStart > 0 Then
                ' Removes the character left of the caret, e.g. "125" with caret 1 gives "" & "25"
                ' = "25".
                txtdPrice.Text = txtdPrice.Text.Substring(0, txtdPrice._SelectionStart - 1) & txtdPrice.Text.Substring(txtdPrice._SelectionStart + txtdPrice._SelectionLength)
            ElseIf txtdPrice.Text.Length > 0 Then
                ' With the caret at 0 and no selection, the first character is removed instead.
                txtdPrice.Text = txtdPrice.Text.Substring(1)
            End If
        End If

        ' Uses the start saved before Text changed: a deleted selection keeps its start, a single
        ' delete steps back one, never below 0.
        If iSelLength > 0 Then
            txtdPrice._SelectionStart = iSelStart
        ElseIf iSelStart > 0 Then
            txtdPrice._SelectionStart = iSelStart - 1
        Else
            txtdPrice._SelectionStart = 0
        End If
        txtdPrice.Focus()
    End Sub


    ''' <summary>
    ''' Example: "125" with start 1 and length 1 plus "7" gives "1" &amp; "7" &amp; "5" = "175",
    ''' caret at 2.
    ''' </summary>
    Private Sub SendAChar(ByVal sChar As String)
        Dim iSelStart As Integer = txtdPrice._SelectionStart
        Dim sBefore As String = ""
        Dim sAfter As String = ""
        If txtdPrice._SelectionStart > 0 Then
            sBefore &= txtdPrice.Text.Substring(0, txtdPrice._SelectionStart)
        End If
        If txtdPrice._SelectionStart + txtdPrice._SelectionLength < txtdPrice.Text.Length Then

            sAfter &= txtdPrice.Text.Substring(txtdPrice._SelectionStart + txtdPrice._SelectionLength)
        End If
        txtdPrice.Text = sBefore & sChar & sAfter
        txtdPrice._SelectionStart = iSelStart + 1
        txtdPrice.Focus()
    End Sub
End Class
