' Manages six header image slots on the web server: the user can upload a local .jpg into a slot
' or remove the image in it. GetImageStatus fetches a comma-separated status list from the server.
' It rebuilds m_PicExistsArray and the combo items in step, so a combo index always points at its
' own status entry. The selection decides which buttons are enabled. After each upload or removal
' the status is fetched again and the earlier selection is restored. Option Compare Text makes the
' string comparisons here case-insensitive.
Option Compare Text

Public Class frmWebHeaderImages
    ''' <summary>
    ''' Holds one status string per combo item at the same index. "1" enables removal; entries
    ''' missing from the server reply are stored as "0".
    ''' </summary>
    Dim m_PicExistsArray As List(Of String) = New List(Of String)
    Dim m_LanguageFormID As Decimal = 0 'Language custom ID for this form

    ' --------------------------------------------------------------------------
    ' Name          : Form_Load
    ' Date          : 31/3/2014
    ' Description   : Form load routine
    ' --- History ----------------------------------------------------------------
    Private Sub frmWebHeaderImages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set Language Item
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)

        ' Set Language
        g_cLanguage._ProcessForm(Me)

        ' Fills the list and the combo first, because the selection below depends on them.
        GetImageStatus()

        ' Count stays 0 if the server reply was empty or the call failed, because GetImageStatus
        ' only fills the list for a non-empty reply. Setting index 0 raises SelectedIndexChanged,
        ' which sets the button states.
        If m_PicExistsArray.Count > 0 Then
            cmbImage.SelectedIndex = 0
        Else
            btnSetNewImage.Enabled = False
            btnRemoveOldImage.Enabled = False
        End If

        ' Set form icon
        g_SetIcon(Me)
    End Sub

    Private Sub cmbImage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbImage.SelectedIndexChanged
        If cmbImage.SelectedIndex < 0 Then
            btnSetNewImage.Enabled = False
            Exit Sub
        End If

        btnSetNewImage.Enabled = True
        ' Only the exact status "1" allows removal. Any other value, including "0", disables it.
        If m_PicExistsArray(cmbImage.SelectedIndex) = "1" Then
            btnRemoveOldImage.Enabled = True
        Else
            btnRemoveOldImage.Enabled = False
        End If
    End Sub

    Private Sub btnSetNewImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetNewImage.Click
        Dim lImageIndex As Integer = cmbImage.SelectedIndex
        Dim locOpenFile As OpenFileDialog = New OpenFileDialog()
        Dim lSz As String = ""
        Dim lSynch As clsSynch = New clsSynch

        locOpenFile.Filter = "jpg files (*.jpg)|*.jpg"
        locOpenFile.FilterIndex = 2
        locOpenFile.RestoreDirectory = True

        If locOpenFile.ShowDialog() = DialogResult.OK Then
            Try
                ' Slot 0 maps to header_bg.jpg and other slots carry their index, so index 3 gives
                ' header_bg3.jpg.
                If cmbImage.SelectedIndex = 0 Then
                    lSynch._SetImage(locOpenFile.FileName, "header_bg.jpg", 1)
                Else
                    lSynch._SetImage(locOpenFile.FileName, "header_bg" & cmbImage.SelectedIndex.ToString & ".jpg", 1)
                End If

                ' GetImageStatus clears the combo items, which drops the selection. The index
                ' saved beforehand is reassigned next, and that raises SelectedIndexChanged to
                ' refresh the buttons.
                GetImageStatus()

                cmbImage.SelectedIndex = lImageIndex
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Set Image")
            Finally
            End Try
        End If
    End Sub

    Private Sub btnRemoveOldImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveOldImage.Click
        Try
            Dim lImageIndex As Integer = cmbImage.SelectedIndex
            Dim lWS As KitchenWS.km_server = clsSynch._GetWebServer()
            Dim lSz As String = ""

            If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Are you sure you want to remove the Image?"), "Remove Image", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                If cmbImage.SelectedIndex = 0 Then
                    ' The reply in lSz is not checked. Whether the removal worked shows only in
                    ' the refreshed status.
                    lSz = lWS.rem_picture("header_bg.jpg", clsSynch._GetVerificationString())
                Else
                    lSz = lWS.rem_picture("header_bg" & cmbImage.SelectedIndex.ToString & ".jpg", clsSynch._GetVerificationString())
                End If

                GetImageStatus()

                cmbImage.SelectedIndex = lImageIndex
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Remove Image")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub GetImageStatus()
        Try
            Dim lWS As KitchenWS.km_server = clsSynch._GetWebServer()
            Dim picwitharray() As String
            Dim loopc As Integer
            Dim lSz As String = ""

            lSz = lWS.get_header_picture(clsSynch._GetVerificationString())
            ' An empty reply leaves the previous list and combo items unchanged.
            If lSz.Length > 0 Then
                m_PicExistsArray.Clear()
                cmbImage.Items.Clear()

                picwitharray = lSz.Split(","c)
                ' Always builds exactly six slots. Blank or missing entries become "0", and
                ' entries past the sixth are ignored. For example, "1,,1" gives 1,0,1,0,0,0.
                For loopc = 0 To 5
                    If loopc < picwitharray.Length AndAlso picwitharray(loopc).Length > 0 Then
                        m_PicExistsArray.Add(picwitharray(loopc))
                    Else
                        m_PicExistsArray.Add("0")
                    End If

                    If m_PicExistsArray(loopc) = "0" Then
                        ' Labels are numbered from 1, so index 0 appears as "Image 1". Empty slots
                        ' get the extra "Empty" text.
                        cmbImage.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Image ") & (loopc + 1).ToString & " " & g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Empty"))
                    Else
                        cmbImage.Items.Add(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Image ") & (loopc + 1).ToString)
                    End If
                Next
            End If
        Catch ex As Exception
            ' An exception after the Clear calls can leave the list and combo only partly filled.
            ' They still match each other, since both are added to in the same pass.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
