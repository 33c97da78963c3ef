' Lets the user pick one non-deleted tax table from a combo box and returns its ID and description
' through the public fields. Load fills the combo and m_TaxTableArray in the same order, each
' starting with a blank entry, so a combo index is also a list index. The return button is enabled
' only for real entries, and cancel resets the ID to 0.
Imports System.Data.SqlClient
Public Class frmSelectTaxTable
    Public _SelectedID As Decimal = 0
    Public _SelectedDescr As String = ""
    ''' <summary>
    ''' Index i holds the ID shown at combo item i; index 0 is Nothing for the blank placeholder.
    ''' </summary>
    Private m_TaxTableArray As New List(Of Decimal?)
    Private m_LanguageFormID As Decimal = 0

    Private Sub frmSelectTaxTable_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        FillCombo()
        btnReturnSelected.Enabled = False
        g_SetIcon(me)
    End Sub

    Private Sub cmbTaxTableID_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTaxTableID.SelectedIndexChanged
        ' Index 0 (the blank) and -1 (nothing selected) both keep the button disabled.
        btnReturnSelected.Enabled = cmbTaxTableID.SelectedIndex >0 
    End Sub

    Private Sub btnReturnSelected_Click(sender As System.Object, e As System.EventArgs) Handles btnReturnSelected.Click
        If cmbTaxTableID.SelectedIndex<=0 Then Exit Sub
        ' For example, the third tax table listed sits at combo index 3 and list index 3.
        _SelectedID = m_TaxTableArray(cmbTaxTableID.SelectedIndex).Value
        _SelectedDescr = cmbTaxTableID.Text
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        _SelectedID = 0
        Me.Close()
    End Sub

    Private Sub FillCombo()
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim FoundDBbit As tTaxTable
            Dim SelQry = From t In db.tTaxTables Where t.IsDeleted = False Select t
            ' The blank item and its Nothing are added together to keep both lists aligned.
            cmbTaxTableID.Items.Add(" ")
            m_TaxTableArray.Add(Nothing)
            If SelQry IsNot Nothing Then
                For Each FoundDBbit In SelQry
                    cmbTaxTableID.Items.Add(g_GetFieldText(FoundDBbit.Descr, ""))
                    m_TaxTableArray.Add(g_GetFieldDecimal(FoundDBbit.ID))
                Next
            End If
        Catch Ex As Exception
            ' After an error the combo may hold only the blank and the rows read so far.
            MessageBox.Show(Ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
