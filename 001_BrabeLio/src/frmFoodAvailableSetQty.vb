' Lets the user pick a quantity change for one food item from up to three preset quantities read
' from the database, a zero button, or a typed value. The caller sets _FoodID and _StartingPrice
' before showing the form, then reads _OK and _ReturnValue after it closes. Each choice button
' sets both and closes the form, while Cancel closes it with _OK still False.
Option Compare Text

Public Class frmFoodAvailableSetQty
    Public _OK As Boolean = False
    Public _FoodID As Decimal = 0
    Public _ReturnValue As Decimal = 0
    Public _StartingPrice As Decimal = 0

    Private Sub frmFoodAvailableSetQty_Load(sender As System.Object, e As system.eventargs) Handles MyBase.Load

        Try

            Dim _WeekD As Integer = Weekday(Now, FirstDayOfWeek.Monday)
            Dim dbData As New BrabeLioDataContext(g_strConnectionString)
            ' Only inactive type-0 rows for this food are used, newest date first, so the most
            ' recent quantity fills Button2.
            Dim result = dbData.tFoodAvailableFreqs.Where(Function(t) (t.FoodID = _FoodID) And (t.iType = 0) And (t.bActive = False)).Select(Function(t) t).OrderByDescending(Function(d) d.dtDate)
            Dim _i As Integer = 0
            Button1.Text = "0"
            Button5.Enabled = False
            Dim ButtonArray As New ArrayList
            ButtonArray.Add(Button2)
            ButtonArray.Add(Button3)
            ButtonArray.Add(Button4)

            If result IsNot Nothing Then

                For Each _Item In result

                    ' Rows fill Button2, Button3 and Button4 in order, with the whole-number
                    ' quantity as the label and the raw quantity kept in Tag for the click
                    ' handlers.
                    CType(ButtonArray.Item(_i), Button).Text = "+" & _Item.dQty.ToString("########0")
                    CType(ButtonArray.Item(_i), Button).Tag = _Item.dQty
                    _i = _i + 1
                Next
                ' Hides the buttons that got no row; two rows leave _i at 2, so only Button4 is
                ' hidden.
                For _i3 = _i To 2
                    CType(ButtonArray.Item(_i3), Button).Visible = False
                Next
            End If
        Catch ex As Exception
            ' Buttons that never got a quantity are hidden, so a failed load can't return an empty
            ' Tag.
            For Each _b As Button In {Button2, Button3, Button4}
                If _b.Tag Is Nothing Then _b.Visible = False
            Next
            MessageBox.Show(ex.Message)
        End Try

        g_SetIcon(Me)

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As system.eventargs) Handles Button1.Click
        ' Returns the negated starting price, so a starting price of 5 gives -5.
        _ReturnValue = _StartingPrice * -1
        _OK = True
        Me.Close()
    End Sub
    Private Sub Button2_Click(sender As System.Object, e As system.eventargs) Handles Button2.Click
        _ReturnValue = Button2.Tag
        _OK = True
        Me.Close()
    End Sub
    Private Sub Button3_Click(sender As System.Object, e As system.eventargs) Handles Button3.Click
        _ReturnValue = Button3.Tag
        _OK = True
        Me.Close()

    End Sub
    Private Sub Button4_Click(sender As System.Object, e As system.eventargs) Handles Button4.Click
        _ReturnValue = Button4.Tag
        _OK = True
        Me.Close()
    End Sub
    Private Sub Button5_Click(sender As System.Object, e As system.eventargs) Handles Button5.Click
        _ReturnValue = txtdPrice.Value
        _OK = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Makes only the first click after the box gains focus select all of its text.
    ''' </summary>
    Dim m_GotFocus As Boolean = False
    Private Sub txtdPrice_Click(sender As System.Object, e As system.eventargs) Handles txtdPrice.Click
        If m_GotFocus = False Then
            m_GotFocus = True
            txtdPrice.Select(0, txtdPrice.Text.Length)
        End If
    End Sub
    Private Sub txtdPrice_LostFocus(sender As System.Object, e As system.eventargs) Handles txtdPrice.LostFocus
        m_GotFocus = False
    End Sub


    Private Sub txtdPrice_TextChanged(sender As System.Object, e As system.eventargs) Handles txtdPrice.TextChanged
        ' The typed value can be returned only once the text is no longer exactly "0".
        Button5.Enabled = (txtdPrice.Text <> "0")
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As system.eventargs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
