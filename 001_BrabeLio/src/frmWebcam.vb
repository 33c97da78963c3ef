''' <summary>
''' Takes a food picture with the webcam (clsWebcam). Take Picture grabs a frame into the preview;
''' Use this Picture saves it as a jpg under img\ and returns its path in _ImgFullPathName with
''' _OK True.
''' </summary>
Public Class frmWebcam

    Public _OK As Boolean = False
    Public _ImgFullPathName As String = ""

    Private m_Camera As clsWebcam = Nothing

    Private Sub frmWebcam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnReturnSelected.Enabled = False
        Try
            m_Camera = New clsWebcam
            btnCapture_Click(Me, Nothing)
        Catch ex As Exception
            g_ErrorMessage("connecting to the webcam", ex.Message, "Attention", False)
            btnCapture.Enabled = False
        End Try
        g_SetIcon(Me)
    End Sub

    Private Sub btnCapture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCapture.Click
        Try
            If pbPreview.Image IsNot Nothing Then pbPreview.Image.Dispose()
            pbPreview.Image = m_Camera._GrabFrame()
            btnReturnSelected.Enabled = pbPreview.Image IsNot Nothing
        Catch ex As Exception
            g_ErrorMessage("taking picture", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click
        Try
            Dim sDir As String = Application.StartupPath & "\img\"
            If Not System.IO.Directory.Exists(sDir) Then System.IO.Directory.CreateDirectory(sDir)
            _ImgFullPathName = sDir & "webcam_" & Now.ToString("yy_MM_dd_HH_mm_sss") & ".jpg"
            ' Written through a stream: Mono's GDI+ cannot open a path with backslashes.
            Using fs As New System.IO.FileStream(_ImgFullPathName, System.IO.FileMode.Create)
                pbPreview.Image.Save(fs, System.Drawing.Imaging.ImageFormat.Jpeg)
            End Using
            _OK = True
            Me.Close()
        Catch ex As Exception
            g_ErrorMessage("saving picture", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _OK = False
        Me.Close()
    End Sub

End Class
