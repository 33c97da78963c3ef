Imports LanguageClass
Public Class frmSelectMinutes

    ''' <summary>
    ''' The caller reads this after the form closes. It stays 20 unless Button5 is used.
    ''' </summary>
    Public _iMinutes As Integer = 20

    Public WriteOnly Property _OrderText() As String
        Set(ByVal Value As String)

            txtOrder.Text = Value

        End Set
    End Property

    Dim m_LanguageFormID As Decimal = 0

    Private Sub frmSelectMinutes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sMinutes As String = "20"

        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)

        'loading caption
        g_cLanguage._ProcessForm(Me)

        g_DBParameter.GetDBParameter("LastDeliveryMinutes", sMinutes, sMinutes, False, False)
        Try
            ' Both a non-numeric string and a value outside 0 to 9999999 throw here, and either
            ' falls back to 20.
            txtdMinutes.Value = Integer.Parse(sMinutes)
        Catch ex As Exception
            txtdMinutes.Value = 20
        End Try

        g_SetIcon(Me)
    End Sub

    Private Sub btnAdd1_Click(sender As Object, e As EventArgs) Handles btnAdd1.Click
        txtdMinutes.Value += 1
    End Sub

    Private Sub btnAdd5_Click(sender As Object, e As EventArgs) Handles btnAdd5.Click
        txtdMinutes.Value += 5
    End Sub

    Private Sub btnDelete1_Click(sender As Object, e As EventArgs) Handles btnDelete1.Click
        If txtdMinutes.Value > 0 Then
            txtdMinutes.Value -= 1
        End If
    End Sub

    Private Sub btnDelete5_Click(sender As Object, e As EventArgs) Handles btnDelete5.Click
        ' Minimum is left at 0, and setting Value below it throws, so anything under 5 goes to 0
        ' instead of below.
        If txtdMinutes.Value > 4 Then
            txtdMinutes.Value -= 5
        Else
            txtdMinutes.Value = 0
        End If

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        g_DBParameter.SetDBParameter("LastDeliveryMinutes", txtdMinutes.Value.ToString, False, False)

        _iMinutes = txtdMinutes.Value

        Me.Close()
    End Sub

End Class
