Imports BrabeLio
Imports Xunit

''' <summary>
''' Windows that open over the main window (issue 21), under the README's window manager as .ci/run starts it.
''' </summary>
<Collection("Forms")>
Public Class WindowTests

    ''' <summary>
    ''' The floating keypad goes with its price dialog: a keypad left open lay, disabled, over the next
    ''' dialog's keypad.
    ''' </summary>
    <Fact>
    Public Sub Keypad_ClosesWithItsPriceDialog()
        Using s As New BrabeLioSession()
            Dim kb As frmFloatKeyboard = Nothing
            s.Answer(Of frmSelectPricePOS)(Sub(p) p.BeginInvoke(New MethodInvoker(Sub()
                                                                                   kb = p.OwnedForms.OfType(Of frmFloatKeyboard)().Single()
                                                                                   p.btnCancel.PerformClick()
                                                                               End Sub)))
            Using frm As New frmSelectPricePOS("Select Value")
                frm.ShowDialog()
                Assert.False(kb.Visible)
            End Using
        End Using
    End Sub
End Class
