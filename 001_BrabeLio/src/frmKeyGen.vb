''' <summary>
''' Licence activation screen, shown at start when no valid licence file is found. TextBox2 shows
''' the machine code (set by the caller). The user either asks for activation over the internet
''' (_bInternet, with _FullName), types an unlock code into TextBox1, or picks Later (bLater).
''' The form decides nothing itself: the caller checks the code or asks the licence server.
''' </summary>
Public Class frmKeyGen

    Public _FullName As String = ""
    Public _bInternet As Boolean = False
    Public bLater As Boolean = False

    Private Sub frmKeyGen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g_SetIcon(Me)
    End Sub

    Private Sub btnInternet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInternet.Click
        _FullName = txtFullName.Text.Trim
        _bInternet = True
        bLater = False
        Me.Close()
    End Sub

    Private Sub btnUnlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnlock.Click
        _bInternet = False
        bLater = False
        Me.Close()
    End Sub

    Private Sub btnLater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLater.Click
        bLater = True
        Me.Close()
    End Sub

End Class
