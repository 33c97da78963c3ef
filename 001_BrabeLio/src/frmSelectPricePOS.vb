''' <summary>
''' A modal price-entry dialog: the caller sets _MultiplyValueBy and then _Price, shows the form,
''' and reads _OK and _Price after it closes. The box shows the price times the multiplier, and OK
''' divides the box value back. For example, with a multiplier of 2 and a price of 5, the box shows
''' 10; the 20% button makes it 8, and OK returns 4. Discount buttons scale the value shown when
''' _Price was set, and the on-screen digit buttons put text into the box at the caret. On load the
''' form either shows the program's keypad or starts the touch keyboard, and it closes whichever it
''' used when the form closes.
''' </summary>
Public Class frmSelectPricePOS

    ''' <summary>
    ''' Price in caller units, without the multiplier. Cancel sets it to zero; OK sets it from the
    ''' box divided by _MultiplyValueBy.
    ''' </summary>
    Private m_Price As Decimal = 0D

    Public Property _Price() As Decimal
        Get
            Return m_Price
        End Get
        Set(ByVal Value As Decimal)
            m_Price = Value
            ' _MultiplyValueBy must be set before this property, since the displayed value is
            ' computed only here.
            txtdPrice.Value = Value * _MultiplyValueBy
            ' The discount baseline is the scaled value in the box, so setting _Price again also
            ' resets what the discount buttons work from.
            m_OriginalPrice = txtdPrice.Value
        End Set
    End Property
    Public WriteOnly Property _ExtraLabel() As String
        Set(ByVal Value As String)
            lblExtraStr.Text = Value
        End Set
    End Property
    Public WriteOnly Property _PriceDescr() As String
        Set(ByVal Value As String)
            lblPrice.Text = Value
        End Set
    End Property

    Public WriteOnly Property _Digits() As Integer
        Set(ByVal Value As Integer)
            txtdPrice.DecimalPlaces = Value
        End Set
    End Property

    ''' <summary>
    ''' Lets only the first click after the box gains focus select all of its text; later clicks
    ''' place the caret as usual.
    ''' </summary>
    Private m_GotFocus As Boolean = False
    Private m_OriginalPrice As Decimal = 0D

    ''' <summary>
    ''' Touch keyboard process started in Load; it is closed and disposed when the form closes.
    ''' </summary>
    Private m_Keyboard As Process = Nothing

    Private m_frmFloatKeyboard As frmFloatKeyboard

    ''' <summary>
    ''' Becomes True only through the OK path, which both the OK button and Enter in the box reach.
    ''' </summary>
    Public _OK As Boolean = False
    ''' <summary>
    ''' Must be nonzero, because OK divides the box value by it.
    ''' </summary>
    Public _MultiplyValueBy As Decimal = 1D


    Public Sub New(ByVal sTitle As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = sTitle
    End Sub

    Private Sub frmSelectPricePOS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Not m_Keyboard Is Nothing Then
            m_Keyboard.Close()
            m_Keyboard.Dispose()
        End If
        ' Disposed, not closed: Mono closes no window while a modal form (this one) is active, and
        ' the keypad stayed open after its dialog.
        If m_frmFloatKeyboard IsNot Nothing Then m_frmFloatKeyboard.Dispose()

    End Sub


    Private Sub frmSelectPricePOS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sDir As String = ""

        ' Positioning comes first because the keypad's location is taken from this form's Right
        ' and Top.
        Me.FixPosition()

        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType().FullName)


        g_cLanguage._ProcessForm(Me)
        ' With all the text selected, the first digit typed replaces the old value instead of
        ' adding to it.
        Me.txtdPrice.Select(0, txtdPrice.Text.Length)

        g_SetIcon(Me)

        ' The Windows touch keyboard opens when the setting OnTextBoxesPopKeyboard asks for it (as
        ' in frmChangeOrderPrice); otherwise the program's own keypad (frmFloatKeyboard) types into
        ' the price box, beside this form. A missing Windows keyboard does not stop the form.
        If Not g_OnTextBoxesPopKeyboard Then
            m_frmFloatKeyboard = New frmFloatKeyboard
            ' The keypad gets this form's price box, so its keys edit the value this form returns.
            m_frmFloatKeyboard.txtdPrice = txtdPrice
            m_frmFloatKeyboard.StartPosition = FormStartPosition.Manual
            m_frmFloatKeyboard.Location = New Point(Me.Right, Me.Top)
            ' Shown once the dialog's modal loop runs: Mono disables every window that exists when a
            ' dialog goes modal, and the keypad would take no clicks.
            BeginInvoke(New MethodInvoker(Sub() If Visible Then m_frmFloatKeyboard.Show(Me)))
        Else
            Try
                ' Any failure to start the keyboard, or to poll for it, is swallowed by the empty
                ' Catch, and the form loads anyway.
                m_Keyboard = Process.Start("C:\Program Files\Common Files\Microsoft Shared\ink\TabTip.exe")

                Dim bFound As Boolean = False

                ' This polls every 100 ms until a process whose name contains TABTIP is running or the
                ' started one has exited.
                While Not bFound AndAlso Not m_Keyboard.HasExited
                    For Each proc As Process In Process.GetProcesses
                        ' The name is upper-cased first, so the match ignores case.
                        If UCase(proc.ProcessName).IndexOf("TABTIP") >= 0 Then
                            bFound = True
                            Exit For
                        End If
                    Next
                    System.Threading.Thread.Sleep(100)
                End While
            Catch ex As Exception
            End Try
        End If

        ' Focus is set again after the keyboard wait, and all the text is reselected so typing
        ' replaces the value.
        Me.Focus()
        txtdPrice.Focus()
        txtdPrice.Select(0, txtdPrice.Text.Length)

    End Sub

    ''' <summary>
    ''' Set in Load from the form's full type name.
    ''' </summary>
    Private m_LanguageFormID As Decimal = 0D

    Private Sub txtdPrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdPrice.Click
        If Not m_GotFocus Then
            m_GotFocus = True
            txtdPrice.Select(0, txtdPrice.Text.Length)
        End If

    End Sub

    Private Sub txtdPrice_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtdPrice.KeyUp
        ' KeyData equals Keys.Enter only when no modifier key is held, so Shift+Enter does not
        ' accept.
        If e.KeyData = Keys.Enter Then
            btnReturnSelected_Click(Me, Nothing)
        End If
    End Sub

    Private Sub txtdPrice_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdPrice.LostFocus
        m_GotFocus = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' A cancelled dialog leaves _Price at zero for a caller that reads it.
        m_Price = 0D
        _OK = False
        Me.Close()
    End Sub

    Private Sub btnReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click
        ' Converts the displayed value back to caller units, for example 8 / 2 = 4.
        m_Price = txtdPrice.Value / _MultiplyValueBy
        _OK = True
        Me.Close()
    End Sub

    Private Sub FixPosition()
        Dim iScreenWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Me.StartPosition = FormStartPosition.Manual
        ' Centres the form in the working area: with a width of 1920 and a form 600 wide, Left = 0
        ' + 960 - 300 = 660.
        Me.Left = CInt(Screen.PrimaryScreen.WorkingArea.Left + ((iScreenWidth / 2) - (Me.Width / 2)))
        ' Top is a tenth of the form's own height, so a form 400 high sits at 40.
        Me.Top = CInt(Me.Height * (2 / 20))
    End Sub


    Private Sub btnDiscount_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscount_0.Click
        ' Restores the undiscounted scaled price.
        txtdPrice.Value = m_OriginalPrice
    End Sub

    Private Sub btnDiscount_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscount_10.Click
        ' Each discount button multiplies the baseline and rounds to two decimals through Double,
        ' for example 19.99 * 0.9 = 17.991, which becomes 17.99.
        txtdPrice.Value = CDec(Math.Round(CDbl(m_OriginalPrice) * 0.9, 2))
    End Sub

    Private Sub btnDiscount_20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscount_20.Click
        txtdPrice.Value = CDec(Math.Round(CDbl(m_OriginalPrice) * 0.8, 2))
    End Sub

    Private Sub btnDiscount_30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscount_30.Click
        txtdPrice.Value = CDec(Math.Round(CDbl(m_OriginalPrice) * 0.7, 2))
    End Sub

    Private Sub btnDiscount_40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscount_40.Click
        txtdPrice.Value = CDec(Math.Round(CDbl(m_OriginalPrice) * 0.6, 2))
    End Sub

    Private Sub btnDiscount_50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscount_50.Click
        txtdPrice.Value = CDec(Math.Round(CDbl(m_OriginalPrice) * 0.5, 2))
    End Sub

    Private Sub btnDiscount_60_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscount_60.Click
        ' The button name gives the discount, so btnDiscount_60 keeps 40% of the baseline.
        txtdPrice.Value = CDec(Math.Round(CDbl(m_OriginalPrice) * 0.4, 2))
    End Sub



    Private Sub btn_1_Click(sender As System.Object, e As System.EventArgs) Handles btn_1.Click
        ' Digit buttons other than 5 insert text directly through SendAChar.
        SendAChar("1")
    End Sub

    Private Sub btn_2_Click(sender As System.Object, e As System.EventArgs) Handles btn_2.Click
        SendAChar("2")
    End Sub

    Private Sub btn_3_Click(sender As System.Object, e As System.EventArgs) Handles btn_3.Click
        SendAChar("3")
    End Sub

    Private Sub btn_4_Click(sender As System.Object, e As System.EventArgs) Handles btn_4.Click
        SendAChar("4")
    End Sub

    Private Sub btn_5_Click(sender As System.Object, e As System.EventArgs) Handles btn_5.Click
        ' This button focuses the box and sends a real keystroke, so the box's own key handling
        ' applies to it.
        txtdPrice.Focus()
        System.Windows.Forms.SendKeys.Send("5")
    End Sub

    Private Sub btn_6_Click(sender As System.Object, e As System.EventArgs) Handles btn_6.Click
        SendAChar("6")
    End Sub

    Private Sub btn_7_Click(sender As System.Object, e As System.EventArgs) Handles btn_7.Click
        SendAChar("7")
    End Sub

    Private Sub btn_8_Click(sender As System.Object, e As System.EventArgs) Handles btn_8.Click
        SendAChar("8")
    End Sub

    Private Sub btn_9_Click(sender As System.Object, e As System.EventArgs) Handles btn_9.Click
        SendAChar("9")
    End Sub

    Private Sub btn_0_Click(sender As System.Object, e As System.EventArgs) Handles btn_0.Click
        SendAChar("0")
    End Sub

    Private Sub btn_comma_Click(sender As System.Object, e As System.EventArgs) Handles btn_comma.Click
        txtdPrice.Focus()
        ' The comma is also sent as a keystroke, so the box decides whether to accept it as a
        ' decimal separator.
        System.Windows.Forms.SendKeys.Send(",")
    End Sub

    Private Sub btn_BackSpace_Click(sender As System.Object, e As System.EventArgs) Handles btn_BackSpace.Click

        ' The selection is saved before Text is reassigned, because the caret is restored from
        ' these values afterwards.
        Dim iSelStart As Integer = txtdPrice._SelectionStart
        Dim iSelLength As Integer = txtdPrice._SelectionLength

        If txtdPrice._SelectionLength > 0 Then
            ' If the selection covers the whole text, the box is emptied.
            If txtdPrice.Text.Length = txtdPrice._SelectionLength Then
                txtdPrice.Text = ""
            Else
                Dim sText As String = ""
                ' Otherwise the text before and after the selection is kept: "12.50" with a
                ' selection starting at 1 and 2 long becomes "1" & "50" = "150".
                If Not txtdPrice._SelectionStart <= 0 Then
                    sText = sText & txtdPrice.Text.Substring(0, txtdPrice._SelectionStart)
                End If
                If txtdPrice._SelectionStart + txtdPrice._SelectionLength < txtdPrice.Text.Length Then
                    sText = sText & txtdPrice.Text.Substring(txtdPrice._SelectionStart + txtdPrice._SelectionLength)
                End If
                txtdPrice.Text = sText
            End If
        Else
            ' With no selection, the character left of the caret is removed: "125" with the caret
            ' at 2 becomes "1" & "5".
            If txtdPrice._SelectionStart > 0 Then
                txtdPrice.Text = txtdPrice.Text.Substring(0, txtdPrice._SelectionStart - 1) & txtdPrice.Text.Substring(txtdPrice._SelectionStart + txtdPrice._SelectionLength)
            Else
                ' With the caret at the start and no selection, the first character is removed
                ' instead.
                txtdPrice.Text = txtdPrice.Text.Substring(1)
            End If
        End If

        If iSelLength > 0 Then
            ' After a selection is removed, the caret stays where the selection began.
            txtdPrice._SelectionStart = iSelStart
        ElseIf iSelStart > 0 Then
            ' After a single character is deleted, the caret moves back one place.
            txtdPrice._SelectionStart = iSelStart - 1
        Else
            txtdPrice._SelectionStart = 0
        End If

        txtdPrice.Focus()

    End Sub


    Private Sub SendAChar(ByVal sChar As String)

        ' Replaces the selection (or inserts at the caret) with sChar: "12.50" with a selection
        ' starting at 3 and 2 long, plus "9", becomes "12.9".
        Dim iSelStart As Integer = txtdPrice._SelectionStart

        Dim sFirst As String = ""
        Dim sSecond As String = ""

        If txtdPrice._SelectionStart > 0 Then
            sFirst = sFirst & txtdPrice.Text.Substring(0, txtdPrice._SelectionStart)
        End If
        If txtdPrice._SelectionStart + txtdPrice._SelectionLength < txtdPrice.Text.Length Then
            sSecond = sSecond & txtdPrice.Text.Substring(txtdPrice._SelectionStart + txtdPrice._SelectionLength)
        End If

        txtdPrice.Text = sFirst & sChar & sSecond
        ' Puts the caret just after the new character, counted from the saved start, so "12.9"
        ' ends with the caret at 4.
        txtdPrice._SelectionStart = iSelStart + 1
        txtdPrice.Focus()

    End Sub


End Class
