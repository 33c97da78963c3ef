Imports System.Drawing.Imaging

''' <summary>
''' Saves the picture of a window of this program to a file.
''' </summary>
Public Class clsScreenCapture

    ''' <summary>
    ''' Copies what the window hWnd shows on the screen now into a bitmap of its size and saves it
    ''' to sFile in the given format. The window is not asked to paint again (a preview control
    ''' would start a new render), its pixels are taken as they are.
    ''' </summary>
    Public Sub _CaptureWindowToFile(ByVal hWnd As IntPtr, ByVal sFile As String, ByVal fmt As ImageFormat)
        Dim ctl As Control = Control.FromHandle(hWnd)
        Dim rct As Rectangle = ctl.RectangleToScreen(ctl.ClientRectangle)
        Using bmp As New Bitmap(rct.Width, rct.Height)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.CopyFromScreen(rct.Location, Point.Empty, rct.Size)
            End Using
            bmp.Save(sFile, fmt)
        End Using
    End Sub

End Class
