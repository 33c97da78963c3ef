''' <summary>
''' Fills a text box with the web order's customer email and default contact address when the form
''' loads, then closes on either button, leaving _bNewCustomer to record which one was pressed.
''' </summary>
Public Class frmWebOrderCustomer

    ' Customer Control

    Public _bNewCustomer As Boolean = False
    ''' <summary>
    ''' Must be assigned before the form loads, because Load reads its customer and default contact
    ''' with no null check.
    ''' </summary>
    Public _WebOrder As clsWebOrder
    Private m_LanguageFormID As Decimal = 0D
    Private Sub frmWebOrderCustomer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)

        g_cLanguage._ProcessForm(Me)

        Dim oDefaultContact As clsWebOrderCustomerContact = Me._WebOrder._Customer._GetDefaultContact()

        Me.txtCustomer.Text = ""

        Me.txtCustomer.Text &= Me._WebOrder._Customer._sEmail & vbCrLf
        Me.txtCustomer.Text &= oDefaultContact._sName & " " & oDefaultContact._sLastName & vbCrLf
        Me.txtCustomer.Text &= oDefaultContact._sHouseNumber & " " & oDefaultContact._StreetID_Descr & vbCrLf

        ' The second address line and the postcode are added only when non-empty, so blank parts
        ' leave no empty line, while name, street and area lines are always written.
        If oDefaultContact._sAddress2.Length > 0 Then
            Me.txtCustomer.Text &= oDefaultContact._sAddress2 & vbCrLf
        End If

        Me.txtCustomer.Text &= oDefaultContact._AreaID_Descr & vbCrLf

        If oDefaultContact._PostCodeID_Descr.Length > 0 Then
            Me.txtCustomer.Text &= oDefaultContact._PostCodeID_Descr & vbCrLf
        End If


        g_SetIcon(Me)
    End Sub
    Private Sub btnNewCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewCustomer.Click
        ' True means the new-customer button closed the form.
        Me._bNewCustomer = True
        Me.Close()
    End Sub
    Private Sub btnSearcCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearcCustomer.Click
        Me._bNewCustomer = False
        Me.Close()
    End Sub
End Class
