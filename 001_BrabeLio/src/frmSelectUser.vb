''' <summary>
''' Asks who signs a money move: the password pad in its user log-on mode (frmPasswordSelectUser).
''' The user types his ID password (tUser.sIDPassword) and the user it belongs to comes back in
''' _UserID, with _OK True.
''' </summary>
Public Class frmSelectUser
    Inherits frmPasswordSelectUser

    Public Sub New()
        MyBase.New()
        Me.Name = "frmSelectUser"
        Me.Text = "Select User"
    End Sub

    Public ReadOnly Property _UserID As Decimal
        Get
            Return _SelectedUserID
        End Get
    End Property

    ''' <summary>
    ''' The wrong-password title carries no count here.
    ''' </summary>
    Protected Overrides Function WrongPasswordTitle() As String
        Return "Wrong Password, try again"
    End Function

End Class
