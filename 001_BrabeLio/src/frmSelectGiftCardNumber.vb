''' <summary>
''' Asks for a gift card number as free text in a small dialog. The caller passes the window title,
''' may set the _PriceDescr label, shows the form, then reads _OK and _Text. Pressing Enter in the
''' text box or clicking the OK button copies the text and closes the form. The first click after
''' the text box gets focus selects all of its text.
''' </summary>
Public Class frmSelectGiftCardNumber
    Private m_GotFocus As Boolean = False
    Public _OK As Boolean = False
    Public _Text As String = ""
    Private m_LanguageFormID As Decimal = 0

    Public Sub New(ByVal sTitle As String)
        InitializeComponent()
        Me.Text = sTitle
    End Sub

    Private Sub frmSelectGiftCardNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FixPosition()
        g_SetIcon(Me)
    End Sub

    Public WriteOnly Property _PriceDescr() As String
        Set(ByVal Value As String)
            Me.lblControl.Text = Value
        End Set
    End Property
    Private Sub txtDescr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescr.Click
        ' m_GotFocus limits select-all to the first click. It is reset on LostFocus, so later
        ' clicks can place the caret normally.
        If Not Me.m_GotFocus Then
            Me.m_GotFocus = True
            Me.txtDescr.Select(0, Me.txtDescr.Text.Length)
        End If
    End Sub

    Private Sub txtDescr_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDescr.KeyUp
        If e.KeyData = Keys.Enter Then
            ' Enter reuses the OK handler. That handler never reads its arguments, so passing
            ' Nothing is harmless.
            btnReturnSelected_Click(Me, Nothing)
        End If
    End Sub

    Private Sub txtDescr_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescr.LostFocus
        m_GotFocus = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clearing _Text on Cancel means the caller gets an empty string with _OK False.
        Me._Text = ""
        Me._OK = False
        Me.Close()
    End Sub

    Private Sub btnReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click
        Me._Text = Me.txtDescr.Text
        Me._OK = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Centres the form horizontally within the working area, offset by the area's Left. Top is
    ''' half the form's own height, so a 300-high form opens 150 pixels down.
    ''' </summary>
    Private Sub FixPosition()
        Dim iScreenWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Me.StartPosition = FormStartPosition.Manual
        Me.Left = CInt(Screen.PrimaryScreen.WorkingArea.Left + ((iScreenWidth / 2) - (Me.Width / 2)))
        Me.Top = CInt(Me.Height * 0.5)
    End Sub
End Class
