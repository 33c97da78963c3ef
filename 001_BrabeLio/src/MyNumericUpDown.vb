''' <summary>
''' A NumericUpDown whose caret and selection can be read and set, so that the on-screen keyboard
''' (frmFloatKeyboard) can type into it at the caret or over the selected text.
''' </summary>
Public Class MyNumericUpDown
    Inherits NumericUpDown

    ''' <summary>
    ''' The text box inside the spin control, which holds the caret and the selection.
    ''' </summary>
    Private ReadOnly Property m_TextBox() As TextBox
        Get
            For Each c As Control In Me.Controls
                If TypeOf c Is TextBox Then Return CType(c, TextBox)
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Text the keypad types into the shown box is taken as the user's entry at once, so Value
    ''' follows it (Mono's spin box otherwise keeps the old value and writes it back over the text).
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
            If IsHandleCreated AndAlso Not m_bValidating Then
                m_bValidating = True
                Try
                    UserEdit = True
                    ValidateEditText()
                Finally
                    m_bValidating = False
                End Try
            End If
        End Set
    End Property
    Private m_bValidating As Boolean = False

    ''' <summary>
    ''' Mono's spin box marks its own writes of the text (ChangingText) so that the change they raise
    ''' is not taken for the user's, and clears the mark only in that change: a write of the text
    ''' already shown raises none, the mark stays, and the user's next edit (one typed digit, or a
    ''' digit over the selected text) is taken for the program's, so Value keeps the old number. The
    ''' mark ends with the write.
    ''' </summary>
    Protected Overrides Sub UpdateEditText()
        MyBase.UpdateEditText()
        ChangingText = False
    End Sub

    Public Property _SelectionStart() As Integer
        Get
            If m_TextBox Is Nothing Then Return 0
            Return m_TextBox.SelectionStart
        End Get
        Set(ByVal value As Integer)
            If m_TextBox IsNot Nothing Then m_TextBox.SelectionStart = value
        End Set
    End Property

    Public Property _SelectionLength() As Integer
        Get
            If m_TextBox Is Nothing Then Return 0
            Return m_TextBox.SelectionLength
        End Get
        Set(ByVal value As Integer)
            If m_TextBox IsNot Nothing Then m_TextBox.SelectionLength = value
        End Set
    End Property

End Class
