''' <summary>
''' Dialog for editing one price, either directly or as a percentage discount off an original price,
''' with shown values scaled by _MultiplyValueBy. The caller sets _Price before _Discount, because
''' the _Discount setter derives the original price from the stored price. The two Validated
''' handlers recompute each other's box, and m_bInitControls stops them from re-triggering. After
''' the dialog closes, _OK shows whether the price was confirmed, and _Price returns the edited
''' value divided back by the multiplier. If _MinTotalOrder was set, the minimum-total label turns
''' red whenever the price falls below it.
''' </summary>
Public Class frmChangeOrderPrice
    Inherits System.Windows.Forms.Form

    Public Property _Price() As Decimal
        Get
            Return m_Price
        End Get
        Set(ByVal value As Decimal)
            m_Price = value
            ' Both boxes get the same scaled value, so the original price equals the price until
            ' _Discount is set.
            txtdPrice.Value = value * _MultiplyValueBy
            txtOriginalPrice.Value = value * _MultiplyValueBy
        End Set
    End Property
    Private m_Price As Decimal = 0.0
    Public Property _Discount() As Decimal
        Get
            Return txtDiscount.Value
        End Get
        Set(ByVal value As Decimal)
            txtDiscount.Value = value
            ' Works back to the undiscounted price: with a price of 90, a multiplier of 1 and a
            ' discount of 10, the original is 90 / (1 - 0.1) = 100.
            txtOriginalPrice.Value = CDec(m_Price * _MultiplyValueBy / (1 - CDbl(value / 100)))
        End Set
    End Property
    Public WriteOnly Property _PriceDescr() As String
        Set(ByVal value As String)
            lblPrice.Text = value
        End Set
    End Property
    Public Property _MinTotalOrder() As Decimal
        Get
            Return txtMinOrderTotal.Value
        End Get
        Set(ByVal value As Decimal)
            txtMinOrderTotal.Value = value
            ' The minimum-total label and box are shown only once a minimum has been assigned.
            Label3.Visible = True
            txtMinOrderTotal.Visible = True
        End Set
    End Property

    ''' <summary>
    ''' Both boxes share this flag, so only the first click after a box loses focus selects its
    ''' whole text.
    ''' </summary>
    Private m_GotFocus As Boolean = False
    Public _OK As Boolean = False
    Public _MultiplyValueBy As Decimal = 1
    ''' <summary>
    ''' Set while one Validated handler writes the other box, so that box's own Validated logic is
    ''' skipped.
    ''' </summary>
    Private m_bInitControls As Boolean = False

    Private m_LanguageFormID As Decimal = 0.0
    Private m_Keyboard As Process = Nothing


    Public Sub New(ByVal sTitle As String)
        InitializeComponent()
        Me.Text = sTitle

    End Sub
    Private Sub frmChangeOrderPrice_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If m_Keyboard IsNot Nothing Then
            m_Keyboard.Close()
            m_Keyboard.Dispose()
        End If
    End Sub
    Private Sub frmChangeOrderPrice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sTCaption As String = ""
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        FixPosition()
        EnableControls()
        txtdPrice.Focus()
        txtdPrice.Focus()
        ' Selecting the whole text lets the first typed digits replace the value.
        txtdPrice.Select(0, txtdPrice.Text.Length)
        g_SetIcon(Me)

        If g_OnTextBoxesPopKeyboard = True Then
            Try
                ' The process is kept so that FormClosing can close and dispose of it.
                m_Keyboard = Process.Start("C:\Program Files\Common Files\Microsoft Shared\ink\TabTip.exe")
                Dim bFind As Boolean = False
                ' Waits in 100 ms steps until a TABTIP process is listed or the launched one exits.
                ' Any failure is swallowed so the dialog still opens.
                Do While bFind = False AndAlso Not m_Keyboard.HasExited
                    Dim Processes As Process() = Diagnostics.Process.GetProcesses
                    For Each oProcess As Process In Processes
                        If UCase(oProcess.ProcessName).IndexOf("TABTIP") >= 0 Then
                            bFind = True
                            Exit For
                        End If
                    Next
                    Threading.Thread.Sleep(100)
                Loop
            Catch ex As Exception
                Dim i As Integer = 0
            End Try
        End If

    End Sub

    Private Sub txtdPrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdPrice.Click
        If m_GotFocus = False Then
            m_GotFocus = True
            txtdPrice.Select(0, txtdPrice.Text.Length)
        End If
    End Sub

    Private Sub txtdPrice_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdPrice.LostFocus
        m_GotFocus = False
    End Sub
    Private Sub txtDiscount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.Click
        If m_GotFocus = False Then
            m_GotFocus = True
            txtDiscount.Select(0, txtDiscount.Text.Length)
        End If
    End Sub

    Private Sub txtDiscount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.LostFocus
        m_GotFocus = False
    End Sub
    Private Sub txtdPrice_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdPrice.Validated
        If m_bInitControls = False Then
            Try
                m_bInitControls = True
                ' Derives the discount from the edited price: with a price of 80 and an original
                ' of 100, (1 - 0.8) * 100 = 20. A zero original price throws on the division, and
                ' the Catch resets the discount to 0.
                txtDiscount.Value = (1 - CDbl(txtdPrice.Value / txtOriginalPrice.Value)) * 100
                EnableControls()
            Catch ex As Exception
                txtDiscount.Value = 0
                EnableControls()
            Finally
                m_bInitControls = False
            End Try
        End If
    End Sub
    Private Sub txtDiscount_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDiscount.Validated
        If m_bInitControls = False Then
            Try
                m_bInitControls = True
                ' With an original of 100 and a discount of 25, the price becomes 100 - 25 = 75.
                ' If this throws, the price falls back to the original.
                txtdPrice.Value = txtOriginalPrice.Value - (txtDiscount.Value / 100 * txtOriginalPrice.Value)
                EnableControls()
            Catch ex As Exception
                txtdPrice.Value = txtOriginalPrice.Value
                EnableControls()
            Finally
                m_bInitControls = False
            End Try
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Zeroing the stored price makes _Price read 0 after a cancel.
        m_Price = 0
        _OK = False
        Me.Close()
    End Sub

    Private Sub btnChangePrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangePrice.Click
        ' Converts the shown value back to the caller's unit, because the boxes hold the price
        ' times _MultiplyValueBy.
        m_Price = txtdPrice.Value / _MultiplyValueBy
        _OK = True
        Me.Close()
    End Sub
    Private Sub FixPosition()
        Dim iW As Integer = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width
        Me.StartPosition = FormStartPosition.Manual
        ' Centres the form horizontally in the primary screen's working area. The top edge is set
        ' to half of the form's own height.
        Me.Left = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Left + (iW / 2 - Me.Width / 2)
        Me.Top = Me.Height * 0.5
    End Sub
    Private Sub EnableControls()
        ' The price is compared with the minimum total. While it is lower, the label is red.
        If txtdPrice.Value < txtMinOrderTotal.Value Then
            Label3.BackColor = Color.Red
            Label3.ForeColor = Color.Black
        Else
            Label3.BackColor = Nothing
            Label3.ForeColor = SystemColors.HotTrack
        End If
    End Sub
End Class
