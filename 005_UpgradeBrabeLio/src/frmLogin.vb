''' <summary>
''' Login dialog that only checks that a password was typed. OK with a non-empty password sets the
''' public m_OK to True and closes the form, while Cancel closes it and leaves m_OK False. Pressing
''' Enter in the password box takes the same path as OK.
''' </summary>
Public Class frmLogin
    Public m_OK As Boolean = False
    Private s00s As String = "Please contact the company. ERROR code 1035."
    Private s01s As String = "ERROR code 1060."
    Private _bLoginMaster As Boolean

    Private s02s As String = "ERROR code."

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        ' Repaints the whole form after each resize.
        Me.Refresh()
    End Sub 'OnResize

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XpButton1.Click
        Dim sLoai As String = ""

        ' Reset first, so that a rejected attempt leaves m_OK False.
        m_OK = False
        If TextBox2.Text.Length = 0 Then
            MsgBox("Please provide a password.", MsgBoxStyle.Critical, "Attention !!")
            Exit Sub
        End If
        m_OK = True
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bByMinute As Boolean = False
        Dim Days As Integer = 0
    End Sub

    Private Sub TextBox2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyUp
        Select Case e.KeyCode
            Case Keys.Enter
                If TextBox2.Text.Length > 0 Then
                    ' Calls the click handler directly with Nothing as the EventArgs, which is
                    ' harmless because the handler ignores both arguments.
                    Button1_Click(Me, Nothing)
                End If
        End Select
    End Sub


End Class
