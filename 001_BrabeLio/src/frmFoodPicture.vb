''' <summary>
''' Lets the user pick a picture from a file or the webcam, zoom and pan it inside a fixed panel,
''' and save the visible part as a new JPEG. LoadImage sizes the picture box to the source pixels
''' and sets the zoom range. The scroll handler resizes the box and the mouse handlers pan it, both
''' keeping the panel covered. The return button maps the panel's window back to source pixels to
''' crop. Callers show it modally and then read _OK and _ReturnFullPathName.
''' </summary>
Public Class frmFoodPicture

    ''' <summary>
    ''' True only between MouseDown and MouseUp on pbBox, so MouseMove pans only while dragging.
    ''' </summary>
    Private m_bImageMove As Boolean = False
    ''' <summary>
    ''' Last cursor position in screen coordinates, the base for each drag delta.
    ''' </summary>
    Private m_PrevMousePos As Point
    Private m_ImgWidth As Single = 0.0F                 'current image pic width
    Private m_ImgHeight As Single = 0.0F
    Private m_ImgFullPathName As String = ""
    ''' <summary>
    ''' True when the panel width is the limiting side, so the minimum zoom makes the image exactly
    ''' as wide as the panel.
    ''' </summary>
    Private m_bMinWidth As Boolean = False

    ''' <summary>
    ''' Set to the saved crop's path; read by the caller together with _OK after the dialog closes.
    ''' </summary>
    Public _ReturnFullPathName As String = ""
    Public _OK As Boolean = False

    Private Sub frmFoodPicture_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Select dialog background picture size and position

        Dim sCurDir As String = Application.StartupPath & "\img\"

        ' The crop is written into this folder, so it must exist before btnReturnSelected runs.
        If System.IO.Directory.Exists(sCurDir) = False Then
            System.IO.Directory.CreateDirectory(sCurDir)
        End If

        ' The designer hides the camera button; the program has its camera (frmWebcam), so it is
        ' offered beside the file.
        btnWebcam.Visible = True

        pbBox.Width = pnlImage.Width - 2
        pbBox.Height = pnlImage.Height - 2
        pbBox.Left = 0
        pbBox.Top = 0

        g_SetIcon(Me)
    End Sub

    Private Sub btnFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileOpen.Click
        'Open from file 

        Dim file As New OpenFileDialog

        Dim sCurrDir As String = ""
        ' Unchecking raises CheckedChanged when the box was checked, which re-lays out any current
        ' image in proportional mode.
        chkDistortSize.Checked = False
        ' The last used folder is kept as a database parameter, falling back to the startup
        ' folder.
        g_DBParameter.GetDBParameter("food_image_default_path", sCurrDir, Application.StartupPath, False, False)

        file.InitialDirectory = sCurrDir

        file.Filter = "jpg files (*.jpg)|*.jpg|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 2 preselects "All files".
        file.FilterIndex = 2
        file.RestoreDirectory = True

        If file.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Try
                LoadImage(file.FileName)
                ' Runs only if LoadImage returned, remembering the folder for the next open; any
                ' error is swallowed and the dialog stays as it was.
                g_DBParameter.SetDBParameter("food_image_default_path", IO.Path.GetDirectoryName(IO.Path.GetFullPath(file.FileName)), False, False)
            Catch ex As Exception
            Finally

            End Try
        End If
    End Sub

    Private Sub btnWebcam_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWebcam.Click
        Dim dlg As New frmWebcam
        dlg.ShowDialog()
        ' frmWebcam reports success through _OK and the captured file through _ImgFullPathName.
        If dlg._OK = True Then
            LoadImage(dlg._ImgFullPathName)
        End If

    End Sub
    Private Sub scrlImage_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles scrlImage.ValueChanged
        'change selector value

        If chkDistortSize.Checked = True Then      'true if new size nod equal orig img size 
            ' Stretch mode gives the box the panel's aspect ratio, scaling only the limiting side
            ' from the image, e.g. 800x1200 at 0.5 becomes 400x300.
            If m_bMinWidth Then    'match width
                'remain propostion on width
                pbBox.Width = (m_ImgWidth * (scrlImage.Value / 1000))
                pbBox.Height = pbBox.Width * (pnlImage.Height / pnlImage.Width)
            Else
                'remain proposition on height
                pbBox.Height = (m_ImgHeight * (scrlImage.Value / 1000))
                pbBox.Width = pbBox.Height * (pnlImage.Width / pnlImage.Height)
            End If
        Else
            ' Scroll values are thousandths of the source size; 300 on a 2000x1000 image gives a
            ' 600x300 box.
            pbBox.Height = (m_ImgHeight * (scrlImage.Value / 1000))
            pbBox.Width = (m_ImgWidth * (scrlImage.Value / 1000))
        End If

        ' After resizing, the box is pushed back so its left, right and bottom edges leave no
        ' empty strip inside the panel.
        If pbBox.Left > 0 Then
            pbBox.Left = 0
            pbBox.Location = New Point(0, pbBox.Top)
        End If

        If pbBox.Right < (pnlImage.Width - 1) Then
            pbBox.Left = pnlImage.Width - 1 - pbBox.Width
        End If

        If pbBox.Bottom < (pnlImage.Height - 1) Then
            pbBox.Top = pnlImage.Height - 1 - pbBox.Height
        End If

    End Sub
    Private Sub chkDistortSize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDistortSize.CheckedChanged
        ' Re-applies the current zoom in the newly chosen mode.
        scrlImage_ValueChanged(Me, Nothing)

    End Sub
    Private Sub pbBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbBox.MouseDown

        m_bImageMove = True
        ' Screen coordinates are used because the box moves under the cursor, which would skew
        ' control-relative positions.
        m_PrevMousePos.X = Cursor.Position.X
        m_PrevMousePos.Y = Cursor.Position.Y

    End Sub
    Private Sub pbBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbBox.MouseUp
        m_bImageMove = False

    End Sub
    Private Sub pbBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbBox.MouseMove
        If m_bImageMove = True Then
            Dim CurX As Single = Cursor.Position.X
            Dim CurY As Single = Cursor.Position.Y
            Dim deltaX As Single = CurX - m_PrevMousePos.X
            Dim deltaY As Single = CurY - m_PrevMousePos.Y
            ' Horizontal panning is allowed only when the box is wider than the panel; left is
            ' kept at or below 0 and right at or beyond the panel edge.
            If pbBox.Width > pnlImage.Width Then
                If deltaX > 0.0F Then
                    If pbBox.Left < 0 Then
                        If pbBox.Left + deltaX > 0.0F Then
                            pbBox.Left = 0
                        Else
                            pbBox.Left += deltaX
                        End If
                    End If
                ElseIf deltaX < 0.0F Then
                    If pbBox.Right > pnlImage.Width - 2 Then
                        If pbBox.Right + deltaX < pnlImage.Width - 1 Then
                            pbBox.Left = pnlImage.Width - 1 - pbBox.Width
                        Else
                            pbBox.Left += deltaX
                        End If
                    End If
                End If
            End If

            If pbBox.Height > pnlImage.Height Then
                If deltaY > 0.0F Then
                    If pbBox.Top < 0 Then
                        If pbBox.Top + deltaY > 0.0F Then
                            pbBox.Top = 0
                        Else
                            pbBox.Top += deltaY
                        End If
                    End If
                ElseIf deltaY < 0.0F Then
                    If pbBox.Bottom > pnlImage.Height - 2 Then
                        If pbBox.Bottom + deltaY < pnlImage.Height - 1 Then
                            pbBox.Top = pnlImage.Height - 1 - pbBox.Height
                        Else
                            pbBox.Top += deltaY
                        End If
                    End If
                End If
            End If

            ' Stored after each move so the next event pans by the incremental delta.
            m_PrevMousePos.X = CurX
            m_PrevMousePos.Y = CurY
        End If
    End Sub
    Private Sub btnReturnSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnSelected.Click

        Try
            'Save current dialog image to file 
            Dim dstBitmap As New Bitmap(pnlImage.Width, pnlImage.Height)
            ' Maps the panel window to source pixels by the ratio source size / box size; with a
            ' 2000x1000 image at 600x300, Left -100 and a 400x300 panel, the ratio is 3.33, giving
            ' x 333, y 0, width 1333 and height 1000.
            Dim SourceSelectRectangle As New Rectangle(Math.Abs(pbBox.Left) * (m_ImgWidth / pbBox.Width),
                                                       Math.Abs(pbBox.Top) * (m_ImgHeight / pbBox.Height),
                                                       pnlImage.Width * (m_ImgWidth / pbBox.Width),
                                                       pnlImage.Height * (m_ImgHeight / pbBox.Height))

            Dim dstGraphics As Graphics = Graphics.FromImage(dstBitmap)      'Prepare  virtual graphic image 
            ' The timestamp keeps successive crops from overwriting each other.
            _ReturnFullPathName = Application.StartupPath & "\img\ret_img_" & Now.ToString("yy_MM_dd_HH_mm_sss") & ".jpg"

            dstGraphics.DrawImage(pbBox.Image, New Rectangle(0, 0, pnlImage.Width, pnlImage.Height), SourceSelectRectangle, GraphicsUnit.Pixel)
            ' Written through a stream: Mono's GDI+ cannot open a path with backslashes.
            Using fs As New IO.FileStream(_ReturnFullPathName, IO.FileMode.Create)
                dstBitmap.Save(fs, System.Drawing.Imaging.ImageFormat.Jpeg)
            End Using

            dstBitmap.Dispose()
            dstGraphics.Dispose()
            ' On any exception the handler swallows it, the dialog stays open and _OK is
            ' unchanged.
            GC.Collect()

            _OK = True
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The caller treats False as no picture chosen.
        _OK = False
        Me.Close()

    End Sub
    Private Sub LoadImage(ByVal sFullPathName As String)
        Try
            'free previous image
            If pbBox.Image IsNot Nothing Then
                ' Releases the previous image before replacing it.
                pbBox.Image.Dispose()
                pbBox.Image = Nothing
            End If

            'Load image direct from patch..
            Dim fs As IO.FileStream      'new file stream
            Dim srcImage As Image        'Image

            pbBox.SizeMode = PictureBoxSizeMode.StretchImage

            m_ImgFullPathName = sFullPathName
            fs = New IO.FileStream(m_ImgFullPathName, IO.FileMode.Open, IO.FileAccess.Read)
            srcImage = Image.FromStream(fs)
            fs.Close()              'close file

            ' The box starts at native size; m_ImgWidth and m_ImgHeight become the 100% reference
            ' for zoom and cropping.
            pbBox.Height = srcImage.Height
            pbBox.Width = srcImage.Width
            m_ImgWidth = srcImage.Width         'save sources sizes
            m_ImgHeight = srcImage.Height
            pbBox.Image = srcImage              'set new image

            'calc minimum zoom
            If ((pnlImage.Width / pnlImage.Height) * srcImage.Height) > srcImage.Width Then
                ' The panel is relatively wider than the image, so the minimum zoom fits the
                ' width; 800x1200 in a 400x300 panel gives 500, with a maximum of ten times that.
                scrlImage.Minimum = (pnlImage.Width / srcImage.Width) * 1000
                scrlImage.Maximum = scrlImage.Minimum * 10
                m_bMinWidth = True
            Else
                ' Otherwise height limits; a 2000x1000 image in a 400x300 panel gives 300.
                scrlImage.Minimum = (pnlImage.Height / srcImage.Height) * 1000
                scrlImage.Maximum = scrlImage.Minimum * 10
                m_bMinWidth = False
            End If
            ' Starts at the smallest zoom that still fills the panel.
            scrlImage.Value = scrlImage.Minimum


            ' Called directly because ValueChanged is not raised when Value already equals the new
            ' minimum.
            scrlImage_ValueChanged(Me, Nothing)
        Catch ex As Exception

        Finally

        End Try

    End Sub

End Class
