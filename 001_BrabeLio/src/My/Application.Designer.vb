Namespace My

    ''' <summary>
    ''' The VB application framework start: frmKitchenDelivery is the main window, and the program
    ''' ends when it closes. Windows authentication makes My.User the account that runs the
    ''' program (its name goes with the online licence request).
    ''' </summary>
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.BrabeLio.frmKitchenDelivery
        End Sub
    End Class
End Namespace
