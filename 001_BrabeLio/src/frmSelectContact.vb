''' <summary>
''' No controls are added, so the window is empty apart from its title.
''' </summary>
Public Class frmSelectContact
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
End Class
