' Translates the visible text of a Windows Forms form and its nested controls into the language
' held in _iLanguageMode. _ProcessForm derives a form ID from the form's type name, rewrites the
' form's own text, then hands every child to ProcessControl, which recurses with that same form
' ID. Each lookup scans _Items in order and returns the first entry whose language, form ID and
' control name or control ID match, otherwise the caller's default.
Option Compare Text

Partial Public Class clsLanguage

    Public _Items As New List(Of clsLanguageItem)
    ''' <summary>
    ''' Only entries whose language code equals this mode can match, so changing it before
    ''' _ProcessForm switches every lookup.
    ''' </summary>
    Public _iLanguageMode As enumLanguageMode = enumLanguageMode.en

    Sub New()

        InitArrays()

    End Sub

    Public Sub _ProcessForm(pParentControl As Control)

        Dim decFormID As Decimal = clsLanguageItem.s_GetParentControlIDByName(pParentControl.GetType.FullName)

        pParentControl.Text = _GetString(decFormID, pParentControl, pParentControl.Text)

        If pParentControl.HasChildren Then
            For Each cCtrl As Control In pParentControl.Controls
                ProcessControl(decFormID, cCtrl)
            Next
        End If

    End Sub

    Private Sub ProcessControl(FormID As Decimal, pControl As Control)
        Dim decControlFormID As Decimal = clsLanguageItem.s_GetParentControlIDByName(pControl.GetType.FullName)

        Try

            ' A control with an empty name keeps its text, but its children are still visited
            ' below.
            If pControl.Name.Length > 0 Then
                ' alles was kein .Name hat ist sowieso nicht zu übersetzen oder kann noch nicht übersetzt werden
                If TypeOf pControl IsNot DateTimePicker Then
                    pControl.Text = _GetString(FormID, pControl, pControl.Text)
                End If
            End If

            ' Children werden NUR abgehandelt wenn es eine Komponente und nicht ein Formular ist !!
            If pControl.HasChildren AndAlso decControlFormID = clsLanguageItem.s_UNKNOWN_FORM_ID Then
                For Each cCtrl As Control In pControl.Controls
                    ProcessControl(FormID, cCtrl)
                Next
            End If

        Catch ex2 As Exception

        End Try

    End Sub

    Public Function _GetString(decFormID As Decimal, pControl As Control, sDefault As String) As String

        Dim sControlName As String = pControl.Name

        ' Any other control type, such as a ComboBox, always gets sDefault back.
        If TypeOf pControl Is Form OrElse
                TypeOf pControl Is Label OrElse
                TypeOf pControl Is Button OrElse
                TypeOf pControl Is TextBox OrElse
                TypeOf pControl Is TabPage OrElse
                TypeOf pControl Is GroupBox OrElse
                TypeOf pControl Is CheckBox OrElse
                TypeOf pControl Is RadioButton OrElse
                TypeOf pControl Is TabControl Then

            ' lets find the Control Name in the table:
            For Each oLangItem As clsLanguageItem In Me._Items
                If oLangItem._iLanguageCode = _iLanguageMode Then
                    If oLangItem._FormID = decFormID Then
                        ' Option Compare Text makes this name test case-insensitive, so "btnOK"
                        ' matches "BTNOK". If names are duplicated, the earliest item in _Items
                        ' wins.
                        If sControlName = oLangItem._sControlName Then
                            Return oLangItem._sValue
                        End If
                    End If
                End If
            Next

        End If

        Return sDefault
    End Function

    ''' <summary>
    ''' Uses the same scan as _GetString, but keys on a numeric control ID and applies no
    ''' control-type filter.
    ''' </summary>
    Public Function _GetStringByControlID(decFormID As Decimal, ControlID As Decimal, sDefault As String) As String
        For Each oLangItem As clsLanguageItem In Me._Items
            If oLangItem._iLanguageCode = _iLanguageMode Then
                If oLangItem._FormID = decFormID Then
                    If oLangItem._ControlID = ControlID Then
                        Return oLangItem._sValue
                    End If
                End If
            End If
        Next

        Return sDefault
    End Function

End Class
