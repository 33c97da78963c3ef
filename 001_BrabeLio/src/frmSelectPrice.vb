' Dialog for entering one decimal price, returned through _Price, with _OK telling whether the
' user confirmed. The caller sets _MultiplyValueBy before _Price, so the box shows the price
' scaled by it, and confirming divides the entered value back. Load centres the form, applies
' language processing, selects the text and, when g_OnTextBoxesPopKeyboard is set, starts an
' on-screen keyboard process that FormClosing closes and disposes. Enter or the confirm button
' accepts the value, and Cancel resets the price to zero.
Imports System.Windows.Forms

Public Class frmSelectPrice
    Private m_Price As Decimal = Nothing
    Private m_GotFocus As Boolean = False
    Private m_Keyboard As System.Diagnostics.Process = Nothing
    Public _OK As Boolean = False
    Public _MultiplyValueBy As Decimal = 1
    Private m_LanguageFormID As Decimal = Nothing

    Public Property _Price As Decimal
        Get
            Return m_Price
        End Get
        Set(value As Decimal)
            ' The box shows the scaled value, so _MultiplyValueBy must already be set. Example:
            ' with a multiplier of 100, a price of 2.5 shows as 250.
            m_Price = value
            txtdPrice.Value = value * _MultiplyValueBy
        End Set
    End Property

    Public WriteOnly Property _ExtraLabel As String
        Set(value As String)
            lblExtraStr.Text = value
        End Set
    End Property

    Public WriteOnly Property _PriceDescr As String
        Set(value As String)
            lblPrice.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Sets how many decimal places the price box shows and accepts.
    ''' </summary>
    Public WriteOnly Property _Digits As Integer
        Set(value As Integer)
            txtdPrice.DecimalPlaces = value
        End Set
    End Property

    Public Sub New(sTitle As String)
        ' This call is required by the designer.
        InitializeComponent()
        Me.Text = sTitle
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmSelectPrice_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not m_Keyboard Is Nothing Then
            m_Keyboard.Close()
            m_Keyboard.Dispose()
        End If
    End Sub

    Private Sub frmSelectPrice_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ItemDescr As String = ""
        FixPosition()
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        txtdPrice.Select(0, txtdPrice.Text.Length)
        g_SetIcon(Me)
        If g_OnTextBoxesPopKeyboard Then
            Try
                m_Keyboard = Process.Start("C:\Program Files\Common Files\Microsoft Shared\ink\TabTip.exe")
                'Win7 On-screen Touch Keyboard(only works in 32 bit apps)
                m_Keyboard.WaitForInputIdle()

                '  now wait for the program to be actually running

                Dim l_foundit As Boolean = False
                ' Load does not finish until a process whose name contains TABTIP is listed
                ' or the started process has exited, checked every 100 ms.
                While Not l_foundit AndAlso Not m_Keyboard.HasExited
                    ' The process list is polled every 100 ms, and polling ends once any process
                    ' name contains TABTIP or the started process exits.
                    Dim l_processes As Process() = Process.GetProcesses()
                    For Each pCurr As Process In l_processes
                        If UCase(pCurr.ProcessName).IndexOf("TABTIP") >= 0 Then
                            l_foundit = True
                            Exit For
                        End If
                    Next
                    System.Threading.Thread.Sleep(100)
                End While
            Catch Ex As Exception
                Dim i As Integer = 0
            End Try
        End If
    End Sub



    Private Sub txtdPrice_Click(sender As Object, e As EventArgs) Handles txtdPrice.Click
        ' Only the first click after gaining focus selects all the text, so later clicks can place
        ' the caret; LostFocus resets the flag.
        If m_GotFocus = False Then
            m_GotFocus = True
            txtdPrice.Select(0, txtdPrice.Text.Length)
        End If
    End Sub

    Private Sub txtdPrice_KeyUp(sender As Object, e As KeyEventArgs) Handles txtdPrice.KeyUp
        ' Enter released in the box confirms the dialog just like the confirm button.
        If e.KeyData = Keys.Enter Then
            btnReturnSelected_Click(Me, Nothing)
        End If
    End Sub

    Private Sub txtdPrice_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdPrice.LostFocus
        m_GotFocus = False
    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Nothing for a Decimal is 0, so a cancelled dialog reports a price of 0 along with _OK
        ' False.
        m_Price = Nothing
        _OK = False
        Me.Close()
    End Sub

    Private Sub btnReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click
        ' The scaling is undone here, so entering 300 with a multiplier of 100 gives a price of 3.
        ' A multiplier of 0 makes this division fail.
        m_Price = txtdPrice.Value / _MultiplyValueBy
        _OK = True
        Me.Close()
    End Sub


    Private Sub FixPosition()
        'fix horizontal possition
        Dim iScreenWidth As Integer
        iScreenWidth = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width
        Me.StartPosition = FormStartPosition.Manual
        ' Centres the form horizontally in the primary working area. Example: working width 1920
        ' and form width 400 give Left = 960 - 200 = 760.
        Me.Left = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Left + (iScreenWidth / 2 - Me.Width / 2)
        ' Top is set to half the form's own height, measured from the top of the screen.
        Me.Top = Me.Height * 0.5
    End Sub


End Class
