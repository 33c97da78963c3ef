' Stand-in for the webcam: the capture device that frmWebcam (001_BrabeLio) takes a food picture
' with. There is no camera here, so each grab hands over the same still test picture (a plate
' drawn on a table), sized like a VGA camera frame.

''' <summary>
''' The camera as frmWebcam sees it: one call returns the current frame.
''' </summary>
Public Class clsWebcam

    Public Function _GrabFrame() As Bitmap
        Dim bmp As New Bitmap(640, 480)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.SaddleBrown)
            g.FillEllipse(Brushes.White, 120, 60, 400, 360)
            g.FillEllipse(Brushes.Orange, 220, 150, 200, 180)
        End Using
        Return bmp
    End Function

End Class
