Imports System.Drawing
Imports BrabeLio
Imports Xunit

''' <summary>
''' Windows that open over the main window, under the README's window manager as .ci/run starts it.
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

    ''' <summary>
    ''' The help text (Util, Help, then a click on a food) is seen over the main window: the screen
    ''' shows its colour, not the main window's.
    ''' </summary>
    <Fact>
    Public Sub HelpText_IsSeenOverTheMainWindow()
        Using s As New BrabeLioSession(False)
            Dim GroupID As Decimal = CDec(s.Scalar("INSERT INTO tFoodGroup (Descr, bActive) VALUES ('Pizzas', 1); SELECT SCOPE_IDENTITY()"))
            Dim FoodID As Decimal = CDec(s.Scalar("INSERT INTO tFood (Descr, FoodGroupID, bActive, iOrder, sNo) VALUES ('Napoli', @p0, 1, 1, ''); SELECT SCOPE_IDENTITY()", GroupID))
            s.Execute("INSERT INTO tFoodVariation (Descr, FoodID, dPrice, dQty, iPiece, sNo) VALUES ('DEFAULT', @p0, 5, 1, 1, '')", FoodID)
            s.Execute("INSERT INTO tFoodGroupUser (FoodGroupID, UserID, iColumn, iOrder, iColor, iCatalogStyle) VALUES (@p0, 1, 1, 1, 0, @p1)", GroupID, CInt(g_eRunningStyle))
            s.Answer(Of frmKeyGen)(Sub(frm) frm.btnLater.PerformClick())
            s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, BrabeLioSession.s_sAdminCode))
            s.Start()
            Tile(s.Main, "Pizzas").PerformClick()
            s.Main.btnUtil.PerformClick()
            s.Main._UtilForm.btnHelp.PerformClick()
            Dim ctl As Control = Tile(s.Main, "Napoli")
            Dim pt As Point = ctl.PointToScreen(New Point(ctl.Width \ 2, ctl.Height \ 2))
            Process.Start(New ProcessStartInfo("xdotool", "mousemove " & pt.X & " " & pt.Y & " click 1") With {.UseShellExecute = False}).Dispose()
            Dim sw As Stopwatch = Stopwatch.StartNew()
            While sw.ElapsedMilliseconds < 3000
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            Dim info As frmInfoForm = Application.OpenForms.OfType(Of frmInfoForm)().Single()
            Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp)
                g.CopyFromScreen(info.lblInfo.PointToScreen(New Point(info.lblInfo.Width \ 2, info.lblInfo.Height - 10)), Point.Empty, New Size(1, 1))
                Assert.Equal(Color.LightYellow.ToArgb(), bmp.GetPixel(0, 0).ToArgb())
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The shown catalogue tile of this name.
    ''' </summary>
    Private Shared Function Tile(ByVal parent As Control, ByVal sDescr As String) As ucItemFood
        For Each c As Control In parent.Controls
            Dim uc As ucItemFood = TryCast(c, ucItemFood)
            If uc IsNot Nothing AndAlso uc.Visible AndAlso uc._Descr = sDescr Then Return uc
            uc = Tile(c, sDescr)
            If uc IsNot Nothing Then Return uc
        Next
        Return Nothing
    End Function
End Class
