Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Xunit
Imports BrabeLio

''' <summary>
''' Caller ID in BrabeLio: numbers arriving as WM_COPYDATA at the main window, and New Phone
''' Order turning one into an order or discarding it.
''' </summary>
<Collection("Forms")>
Public Class CallerIdTests

    ''' <summary>
    ''' Delivers the number to the main window's WndProc as BelsaRia's SendMessage would: WM_COPYDATA
    ''' with a CopyData block (user32 is absent here, so the message is handed over in-process).
    ''' </summary>
    Private Shared Sub SendNumber(ByVal frm As frmKitchenDelivery, ByVal sNumber As String)
        Dim cdData As CopyData
        cdData.lpData = sNumber
        cdData.cbData = sNumber.Length * Marshal.SystemDefaultCharSize
        Dim p As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(cdData))
        Try
            Marshal.StructureToPtr(cdData, p, False)
            Dim aArgs() As Object = {Message.Create(frm.Handle, 74, IntPtr.Zero, p)}
            GetType(Form).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, aArgs)
            Assert.Equal(New IntPtr(1), CType(aArgs(0), Message).Result)
        Finally
            Marshal.DestroyStructure(p, GetType(CopyData))
            Marshal.FreeHGlobal(p)
        End Try
    End Sub

    ''' <summary>
    ''' Clicks the waiting call's button (bRemove: its X) in the open frmSelectIncomeCall.
    ''' </summary>
    Private Shared Sub PickCall(ByVal frm As frmSelectIncomeCall, ByVal sNumber As String, ByVal bRemove As Boolean)
        Dim objItem As ucItemIncomeCall = frm.ucIncomeCall._IncomeCallList._Children.Single(Function(c) c._Descr.EndsWith(sNumber))
        If bRemove Then objItem._RemoveButton.PerformClick() Else objItem.PerformClick()
    End Sub

    <Fact>
    Public Sub TwoCalls_OneBecomesAnOrder_TheOtherIsDiscarded()
        Using s As New BrabeLioSession()
            Dim dOrderType As Decimal = CDec(s.Scalar("INSERT INTO tOrderType (Descr, iOrderDestination) VALUES (@p0, 1); SELECT SCOPE_IDENTITY()", "Delivery"))
            SendNumber(s.Main, "5550001")
            SendNumber(s.Main, "5550002")
            Assert.True(s.Main.btnNewModemOrder.Enabled)
            Assert.Equal("New Order" & vbCrLf & "5550002", s.Main.btnNewModemOrder.Text)

            Dim lListed As New List(Of String)
            s.Answer(Of frmSelectIncomeCall)(Sub(frm)
                                                 lListed.AddRange(frm.ucIncomeCall._IncomeCallList._Children.Select(Function(c) c._Descr.Substring(7)))
                                                 PickCall(frm, "5550001", False)
                                             End Sub)
            s.Answer(Of frmSelectOrderType)(Sub(frm)
                                               frm._Children.Single(Function(c) c._Descr = "Delivery").PerformClick()
                                           End Sub)
            s.Main.btnNewModemOrder.PerformClick()

            Assert.Equal({"5550002", "5550001"}, lListed)
            Assert.Equal(0, s.PendingAnswers)
            Dim dContact As Decimal = CDec(s.Scalar("SELECT ID FROM tCustomerContact WHERE sPhone = @p0", "5550001"))
            Assert.Equal(dOrderType, CDec(s.Scalar("SELECT OrderTypeID FROM tOrder WHERE CustomerContactID = @p0", dContact)))
            Assert.Equal("5550001", s.Main.ucCustomerOrderControl.txtsPhone.Text)
            Assert.Equal("New Order" & vbCrLf & "5550002", s.Main.btnNewModemOrder.Text)

            ' The new order's tab is in front now: the other button of the pair is the one in sight.
            Assert.True(s.Main.btnNewModemOrder1.Visible)
            s.Answer(Of frmSelectIncomeCall)(Sub(frm) PickCall(frm, "5550002", True))
            s.Main.btnNewModemOrder1.PerformClick()

            Assert.Equal(0, s.PendingAnswers)
            Assert.Empty(frmKitchenDelivery.s_PhoneNumberAndWebStack)
            Assert.False(s.Main.btnNewModemOrder1.Enabled)
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tOrder")))
            Assert.Equal(0, CInt(s.Scalar("SELECT COUNT(*) FROM tCustomerContact WHERE sPhone = @p0", "5550002")))
        End Using
    End Sub

End Class
