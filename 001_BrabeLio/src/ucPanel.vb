''' <summary>
''' Panel that draws its background with g_DrawBackground at run time, and falls back to the
''' standard background in the designer or if drawing throws.
''' </summary>
Public Class ucPanel
    Inherits System.Windows.Forms.Panel

    Public Sub New()
        MyBase.New()

    End Sub
    Protected Overrides Sub OnPaintBackground(ByVal pevent As PaintEventArgs)
        Try
            If Me.DesignMode = False Then
                g_DrawBackground(pevent.Graphics, Me.Width, Me.Height)
            Else
                MyBase.OnPaintBackground(pevent)
            End If

        Catch ex As Exception
            MyBase.OnPaintBackground(pevent)

        End Try
    End Sub

End Class
