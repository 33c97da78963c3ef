''' <summary>
''' Two-option picker: the caller sets both button captions, and after the form closes reads _bOK to
''' see whether a choice was made and _bChoiceA to see which one.
''' </summary>
Public Class frmSelectChoice
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public WriteOnly Property _ChoiceA() As String
        Set(ByVal value As String)
            btnChoiceA.Text = value
        End Set
    End Property
    Public WriteOnly Property _ChoiceB() As String
        Set(value As String)
            btnChoiceB.Text = value
        End Set
    End Property
    ''' <summary>
    ''' On a new form this stays False unless a choice button is clicked, so closing the window any
    ''' other way counts as a cancel.
    ''' </summary>
    Public _bOK As Boolean = False
    ''' <summary>
    ''' Cancel leaves this unchanged, so it reads True after a cancel; check _bOK first.
    ''' </summary>
    Public _bChoiceA As Boolean = True
    Private Sub btnChoiceA_Click(sender As Object, e As EventArgs) Handles btnChoiceA.Click
        _bChoiceA = True
        _bOK = True
        Me.Close()
    End Sub

    Private Sub btnChoiceB_Click(sender As Object, e As EventArgs) Handles btnChoiceB.Click
        _bChoiceA = False
        _bOK = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        _bOK = False
        Me.Close()
    End Sub

    Private Sub frmSelectChoice_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        mainModule.g_SetIcon(Me)
    End Sub
End Class
