Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' The program folder becomes the current folder before the main window opens: the
        ''' licence file is looked for there but opened by a relative name
        ''' (frmKitchenDelivery.helpers.vb ReadFile/WriteFile), so the two must be the same folder.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            System.IO.Directory.SetCurrentDirectory(System.Windows.Forms.Application.StartupPath)
        End Sub
    End Class
End Namespace
