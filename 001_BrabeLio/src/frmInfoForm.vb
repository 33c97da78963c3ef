''' <summary>
''' Shows a food's info text in a small window at the given screen point. It closes on a click or
''' when it loses the focus.
''' </summary>
Public Class frmInfoForm

    Private m_ptStartingPoint As Point

    Public Sub New(ByVal pt As Point)
        InitializeComponent()
        m_ptStartingPoint = pt
    End Sub

    Public WriteOnly Property _Text() As String
        Set(ByVal value As String)
            lblInfo.Text = value
        End Set
    End Property

    Private Sub frmInfoForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim rcScreen As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' Placed at the point, then pulled back inside the working area.
        Me.Left = Math.Max(rcScreen.Left, Math.Min(m_ptStartingPoint.X, rcScreen.Right - Me.Width))
        Me.Top = Math.Max(rcScreen.Top, Math.Min(m_ptStartingPoint.Y, rcScreen.Bottom - Me.Height))
    End Sub

    Private Sub lblInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblInfo.Click
        Me.Close()
    End Sub

    Private Sub frmInfoForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.Close()
    End Sub

End Class
