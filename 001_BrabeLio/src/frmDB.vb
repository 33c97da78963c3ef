' Acts as a menu for data maintenance: each button opens one editing form as a modal dialog and
' disposes it when it closes. Any exception goes to g_ErrorMessage with a phrase naming the
' action, so a failure in one editor leaves this menu open. The load handler only sets the window
' icon.
Option Explicit On
Option Strict On
Public Class frmDB

    Private Sub btnMetric_Click(sender As Object, e As EventArgs) Handles btnMetric.Click
        Try
            ' ShowDialog blocks until the editor closes, so only one editor is open at a time.
            ' Using then disposes it, since a form shown modally is hidden rather than disposed on
            ' close.
            Using frmM As New frmMetric
                frmM.ShowDialog()
            End Using
        Catch ex As Exception
            ' The same pattern repeats in the other button handlers below; only the form type and
            ' the action phrase differ.
            g_ErrorMessage("editing metrics", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnMaterial_Click(sender As Object, e As EventArgs) Handles btnMaterial.Click
        Try
            Using frmM As New frmMaterial
                frmM.ShowDialog()
            End Using
        Catch ex As Exception
            g_ErrorMessage("editing materials", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnVariation_Click(sender As Object, e As EventArgs) Handles btnVariation.Click
        Try
            Using frmM As New frmVariation
                frmM.ShowDialog()
            End Using
        Catch ex As Exception
            g_ErrorMessage("editing variations", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        ' No editor can still be open here, because each one is modal and disposed before its
        ' handler returns.
        Me.Close()
    End Sub

    Private Sub btnDeliveryFee_Click(sender As Object, e As EventArgs) Handles btnDeliveryFee.Click
        Try
            Using frmM As New frmDeliveryFee
                frmM.ShowDialog()
            End Using
        Catch ex As Exception
            g_ErrorMessage("editing delivery fees", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnStreet_Click(sender As Object, e As EventArgs) Handles btnStreet.Click
        Try
            Using frmM As New frmStreet
                frmM.ShowDialog()
            End Using
        Catch ex As Exception
            g_ErrorMessage("editing streets", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnArea_Click(sender As Object, e As EventArgs) Handles btnArea.Click
        Try
            Using frmM As New frmArea
                frmM.ShowDialog()
            End Using
        Catch ex As Exception
            g_ErrorMessage("editing areas", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub frmDB_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        g_SetIcon(Me)
    End Sub
End Class
