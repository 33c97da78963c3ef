''' <summary>
''' A dialog for editing one price, shown scaled by _MultiplyValueBy, with preset percentage
''' discounts; the caller reads the result back through _Price and _OK. The caller must set
''' _MultiplyValueBy before _Price, because the _Price setter scales at once and stores the shown
''' value as the base for every discount button. Confirming (the button or Enter) divides the shown
''' value back by the factor, and Cancel sets the price to zero. Load places the form, applies the
''' language handling and may start the on-screen keyboard, which FormClosing closes.
''' </summary>
Public Class frmSelectPriceExtra

    Private m_Price As Decimal = 0
    Private m_GotFocus As Boolean = False
    Private m_OriginalPrice As Decimal = 0
    Private m_Keyboard As Process = Nothing

    Public _OK As Boolean = False
    ''' <summary>
    ''' Scales the stored price for display: a price of 12.5 with a factor of 100 shows as 1250, and
    ''' confirming 1250 gives back 12.5.
    ''' </summary>
    Public _MultiplyValueBy As Decimal = 1
    Public Property _Price() As Decimal
        Get
            Return m_Price
        End Get
        Set(ByVal value As Decimal)
            m_Price = value
            txtdPrice.Value = (value * _MultiplyValueBy)
            ' The original is read back from the control, not computed from value, so it holds
            ' whatever value the control actually accepted.
            m_OriginalPrice = txtdPrice.Value
        End Set
    End Property
    Public WriteOnly Property _ExtraLabel() As String
        Set(ByVal value As String)
            lblExtraStr.Text = value
        End Set
    End Property
    Public WriteOnly Property _PriceDescr() As String
        Set(ByVal value As String)
            lblPrice.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Sets only the shown precision; the discount buttons still round their results to two places.
    ''' </summary>
    Public WriteOnly Property _Digits() As Integer
        Set(ByVal value As Integer)
            txtdPrice.DecimalPlaces = value
        End Set
    End Property
    Private m_LanguageFormID As Decimal = 0
    Public Sub New(ByVal sTitle As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = sTitle
    End Sub

    Private Sub frmSelectPriceExtra_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not (Me.m_Keyboard Is Nothing) Then
            Me.m_Keyboard.Close()
            Me.m_Keyboard.Dispose()
        End If
    End Sub
    Private Sub frmSelectPriceExtra_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sSQL As String = ""
        FixPosition()
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType().FullName)

        g_cLanguage._ProcessForm(Me)
        ' Selecting all text means the first typed digit replaces the whole price.
        Me.txtdPrice.Select(0, Me.txtdPrice.Text.Length)

        g_SetIcon(Me)

        If (g_OnTextBoxesPopKeyboard) Then
            Try
                m_Keyboard = Process.Start("C:\Program Files\Common Files\microsoft shared\ink\tabtip.exe")
                ' Load blocks here until a TABTIP process shows up or the started one has exited.
                ' Any error is swallowed, so the form still opens without the keyboard.
                m_Keyboard.WaitForInputIdle()
                Dim bFound As Boolean = False
                ' Polls about every 100 ms, matching TABTIP in any process name regardless of
                ' case, and also stops once the started process has exited.
                Do Until bFound OrElse m_Keyboard.HasExited
                    Dim aProcesses() As Process = Process.GetProcesses
                    For Each p As Process In aProcesses
                        If UCase(p.ProcessName).IndexOf("TABTIP") >= 0 Then
                            bFound = True
                            Exit For
                        End If
                    Next
                    System.Threading.Thread.Sleep(100)
                Loop
            Catch ex As Exception
                Dim ierr As Integer = 0
            End Try
        End If
    End Sub


    Private Sub txtdPrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdPrice.Click
        ' Only the first click after gaining focus selects everything, so later clicks can place
        ' the caret; LostFocus clears the flag again.
        If Not m_GotFocus Then
            m_GotFocus = True
            txtdPrice.Select(0, Me.txtdPrice.Text.Length)
        End If
    End Sub
    Private Sub txtdPrice_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtdPrice.KeyUp
        If e.KeyData = Keys.Enter Then
            ' Enter confirms exactly as the confirm button does.
            btnReturnSelected_Click(Me, Nothing)
        End If
    End Sub
    Private Sub txtdPrice_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdPrice.LostFocus
        m_GotFocus = False
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' A caller that reads _Price without checking _OK gets 0 after a cancel.
        Me.m_Price = 0
        Me._OK = False
        Me.Close()
    End Sub
    Private Sub btnReturnSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click
        ' Turns the shown value back into the stored unit, e.g. 1250 / 100 = 12.5.
        Me.m_Price = Me.txtdPrice.Value / _MultiplyValueBy
        Me._OK = True
        Me.Close()
    End Sub

    Private Sub FixPosition()
        Dim iWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Me.StartPosition = FormStartPosition.Manual
        ' Centres the form across the primary working area: a width of 1920 and a form 400 wide
        ' give 760 plus the area's left edge. Top is half the form's own height, so a 300-high
        ' form sits at 150.
        Me.Left = Screen.PrimaryScreen.WorkingArea.Left + ((iWidth / 2) - (Me.Width / 2))
        Me.Top = Me.Height * 0.5

    End Sub

    Private Sub btnDiscount_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscount_0.Click
        ' Every discount button works from m_OriginalPrice, not the current value, so pressing 10%
        ' twice still gives 90%. This button restores the undiscounted price.
        txtdPrice.Value = m_OriginalPrice
    End Sub
    Private Sub btnDiscount_10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscount_10.Click
        ' 25.00 becomes 22.50 here; the other buttons follow the same pattern, e.g. 20% gives
        ' 20.00.
        txtdPrice.Value = Math.Round(m_OriginalPrice * 0.9, 2)
    End Sub
    Private Sub btnDiscount_20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscount_20.Click
        txtdPrice.Value = Math.Round(m_OriginalPrice * 0.8, 2)
    End Sub
    Private Sub btnDiscount_30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscount_30.Click
        txtdPrice.Value = Math.Round(m_OriginalPrice * 0.7, 2)

    End Sub
    Private Sub btnDiscount_40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscount_40.Click
        txtdPrice.Value = Math.Round(m_OriginalPrice * 0.6, 2)
    End Sub
    Private Sub btnDiscount_50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscount_50.Click
        txtdPrice.Value = Math.Round(m_OriginalPrice * 0.5, 2)
    End Sub
    Private Sub btnDiscount_60_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscount_60.Click
        txtdPrice.Value = Math.Round(m_OriginalPrice * 0.4, 2)
    End Sub


End Class
