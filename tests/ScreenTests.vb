Imports System.Drawing
Imports BrabeLio
Imports Xunit

''' <summary>
''' The screens as a user meets them under Mono: list rows with their text, the Util bar's
''' buttons, numbers typed into spin boxes, the floating keypad, dialogs left to the garbage collector,
''' SQL Select's close and results, and the Util bar's rights. Clicks and keys go through the X server
''' (xdotool) where the fault lies in how they arrive.
''' </summary>
<Collection("Forms")>
Public Class ScreenTests

    ''' <summary>
    ''' The first and second row of Setup's Metric list (12 pt cells, the second row's style with
    ''' padding) and a tax type's row in its list (15.75 pt) draw their names.
    ''' </summary>
    <Fact>
    Public Sub ListRow_DrawsItsText()
        Using s As New BrabeLioSession()
            s.Execute("INSERT INTO tMetric (Descr) VALUES ('Kilo'), ('Litre')")
            s.Execute("INSERT INTO tTaxType (Descr, dValue) VALUES ('Zero', 0)")
            Dim iMetric As Integer = -1, iSecondMetric As Integer = -1, iTaxType As Integer = -1
            s.Answer(Of frmMetric)(Sub(m)
                                       iMetric = DarkPixels(m.grdMetric, "Kilo")
                                       iSecondMetric = DarkPixels(m.grdMetric, "Litre")
                                       m.Close()
                                   End Sub)
            s.Answer(Of frmTaxType)(Sub(t)
                                        iTaxType = DarkPixels(t.grdTaxType, "Zero")
                                        t.Close()
                                    End Sub)
            Using frm As New frmSetup(s.Main)
                frm.Show()
                Click(frm.btnMetric)
                Click(frm.btnTaxType)
            End Using
            Assert.True(iMetric > 0, "no text drawn in the metric's row")
            Assert.True(iSecondMetric > 0, "no text drawn in the second metric's row")
            Assert.True(iTaxType > 0, "no text drawn in the tax type's row")
        End Using
    End Sub

    ''' <summary>
    ''' The dark pixels inside the Descr cell of the grid's row holding sDescr, as the screen shows it.
    ''' </summary>
    Private Shared Function DarkPixels(ByVal grd As DataGridView, ByVal sDescr As String) As Integer
        Pump(300)
        Dim r As DataGridViewRow = grd.Rows.Cast(Of DataGridViewRow)().Single(Function(x) CStr(x.Cells("Descr").Value) = sDescr)
        grd.ClearSelection()
        Pump(300)
        Dim rc As Rectangle = grd.GetCellDisplayRectangle(r.Cells("Descr").ColumnIndex, r.Index, False)
        Using bmp As New Bitmap(rc.Width, rc.Height), g As Graphics = Graphics.FromImage(bmp)
            g.CopyFromScreen(grd.PointToScreen(rc.Location), Point.Empty, rc.Size)
            Return (From x In Enumerable.Range(2, rc.Width - 4) From y In Enumerable.Range(1, rc.Height - 2) Where bmp.GetPixel(x, y).R < 128).Count()
        End Using
    End Function

    ''' <summary>
    ''' Every button of the Util bar lies inside its panel, in the default mode and in POS mode.
    ''' </summary>
    <Fact>
    Public Sub UtilBar_ButtonsLieInsideThePanel()
        Using s As New BrabeLioSession()
            Dim bPOSMode As Boolean = g_bPOSMode
            Try
                For Each bMode As Boolean In {False, True}
                    g_bPOSMode = bMode
                    Using frm As New frmUtil With {._Parent = s.Main}
                        frm.Show()
                        Application.DoEvents()
                        For Each btn As Button In frm.Panel1.Controls.OfType(Of Button)().Where(Function(b) b.Visible)
                            Assert.True(btn.Left >= 0 AndAlso btn.Right <= frm.Panel1.ClientSize.Width, btn.Name & " at " & btn.Left & ".." & btn.Right & " of " & frm.Panel1.ClientSize.Width)
                        Next
                    End Using
                Next
            Finally
                g_bPOSMode = bPOSMode
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A food's status window holds its Save and Cancel buttons.
    ''' </summary>
    <Fact>
    Public Sub FoodStatus_ButtonsLieInsideTheWindow()
        Using s As New BrabeLioSession()
            Dim dGroup As Decimal = CDec(s.Scalar("INSERT INTO tFoodGroup (Descr, bActive, iOrder) VALUES ('Pizzas', 1, 1); SELECT SCOPE_IDENTITY()"))
            Dim dFood As Decimal = CDec(s.Scalar("INSERT INTO tFood (Descr, FoodGroupID, sNo, bActive, iOrder, dVAT, IsAvailable) VALUES ('Napoli', @p0, 'P1', 1, 1, 0.2, 1); SELECT SCOPE_IDENTITY()", dGroup))
            Dim lOutside As New List(Of String)
            s.Answer(Of frmFoodStatus)(Sub(f)
                                           lOutside.AddRange(From b In {f.btnSave, f.btnCancel} Where Not f.ClientRectangle.Contains(b.Bounds) Select b.Name)
                                           f.btnCancel.PerformClick()
                                       End Sub)
            Using frm As New frmFoodStatus(dFood, "Napoli")
                frm.ShowDialog()
            End Using
            Assert.Empty(lOutside)
        End Using
    End Sub

    ''' <summary>
    ''' Setup, Tables: a seat number typed into the spin box (one digit, the box showing 0) and a click
    ''' on Return Selected is the table's, and saved.
    ''' </summary>
    <Fact>
    Public Sub SpinBox_TypedNumberKeptAfterAClick()
        Using s As New BrabeLioSession()
            s.Answer(Of frmTable)(Sub(t)
                                      t.btnAdd.PerformClick()
                                      t.txtDescr.Text = "Garden"
                                      s.Answer(Of frmTableDetail)(Sub(d)
                                                                      d.txtDescr.Text = "G1"
                                                                      XClick(d.txtdSeatNo)
                                                                      XRun("type --delay 80 4")
                                                                      XClick(d.btnReturnSelected)
                                                                  End Sub)
                                      t.btnAddDetail.PerformClick()
                                      t.btnSave.PerformClick()
                                      t.btnClose.PerformClick()
                                  End Sub)
            Using frm As New frmSetup(s.Main)
                frm.Show()
                Click(frm.btnTable)
            End Using
            Assert.Equal(4D, CDec(s.Scalar("SELECT dSeatNo FROM tTable WHERE Descr = 'G1'")))
        End Using
    End Sub

    ''' <summary>
    ''' The floating keypad beside a price dialog takes clicks: 7, 8 and Return give 78.
    ''' </summary>
    <Fact>
    Public Sub Keypad_TypesIntoThePriceBox()
        Using s As New BrabeLioSession()
            s.Answer(Of frmSelectPricePOS)(Sub(p)
                                               Dim kb As frmFloatKeyboard = p.OwnedForms.OfType(Of frmFloatKeyboard)().Single()
                                               XClick(kb.btn_7)
                                               XClick(kb.btn_8)
                                               p.btnReturnSelected.PerformClick()
                                           End Sub)
            Using frm As New frmSelectPricePOS("Select Value")
                frm._Digits = 0
                frm.ShowDialog()
                Assert.True(frm._OK)
                Assert.Equal(78D, frm._Price)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Backspace over a selected digit leaves the caret where the selection began: in 123 with the 2
    ''' selected, Backspace then 9 give 193.
    ''' </summary>
    <Fact>
    Public Sub Keypad_BackspaceOverASelection_KeepsTheCaretThere()
        Using s As New BrabeLioSession()
            s.Answer(Of frmSelectPricePOS)(Sub(p)
                                               Dim kb As frmFloatKeyboard = p.OwnedForms.OfType(Of frmFloatKeyboard)().Single()
                                               kb.txtdPrice.Text = "123"
                                               kb.txtdPrice._SelectionStart = 1
                                               kb.txtdPrice._SelectionLength = 1
                                               kb.btn_BackSpace.PerformClick()
                                               kb.btn_9.PerformClick()
                                               p.btnReturnSelected.PerformClick()
                                           End Sub)
            Using frm As New frmSelectPricePOS("Select Value")
                frm._Digits = 0
                frm.ShowDialog()
                Assert.Equal(193D, frm._Price)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' SQL Select's close leaves Setup usable.
    ''' </summary>
    <Fact>
    Public Sub SqlSelect_CloseLeavesSetupEnabled()
        Using s As New BrabeLioSession()
            s.Answer(Of frmPasswordSelectUser)(Sub(p) BrabeLioSession.TypeCode(p, "013579"))
            s.Answer(Of SQLSelectTXT)(Sub(q) q.btn_Cancel.PerformClick())
            Using frm As New frmSetup(s.Main)
                frm.Show()
                Click(frm.btnSQLSelect)
                Pump(300)
                Assert.Equal(0, s.PendingAnswers)
                Assert.True(frm.Enabled)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' SQL Select shows a uniqueidentifier value as its text in the result box.
    ''' </summary>
    <Fact>
    Public Sub SqlSelect_ShowsAUniqueidentifier()
        Using s As New BrabeLioSession()
            Dim sResult As String = ""
            RunSqlSelect(s, Sub(q)
                                q.TextBox1.Text = "SELECT CAST('6f9619ff-8b86-d011-b42d-00c04fd430c8' AS uniqueidentifier) AS g"
                                q.XpButton6.PerformClick()
                                Pump(2500)
                                sResult = q.TextBox2.Text
                            End Sub)
            Assert.Contains("6f9619ff-8b86-d011-b42d-00c04fd430c8", sResult)
        End Using
    End Sub

    ''' <summary>
    ''' A run started while the last one still formats its rows (216000 of them, some already passed
    ''' on to the window) shows its own rows alone.
    ''' </summary>
    <Fact>
    Public Sub SqlSelect_NewRunShowsOnlyItsRows()
        Using s As New BrabeLioSession()
            s.Execute("INSERT INTO tMetric (Descr) VALUES " & String.Join(", ", Enumerable.Repeat("('Old')", 60)))
            Dim sResult As String = "", bFormatting As Boolean = False
            RunSqlSelect(s, Sub(q)
                                q.TextBox1.Text = "SELECT a.Descr FROM tMetric a, tMetric b, tMetric c"
                                q.XpButton6.PerformClick()
                                Pump(200)
                                bFormatting = q.thrFillText.IsAlive
                                q.TextBox1.Text = "SELECT 'New' AS n"
                                q.XpButton6.PerformClick()
                                Pump(2500)
                                sResult = q.TextBox2.Text
                            End Sub)
            Assert.True(bFormatting)
            Assert.Equal("n" & vbTab & vbTab & vbCrLf & "New" & vbTab & vbTab & vbCrLf, sResult)
        End Using
    End Sub

    ''' <summary>
    ''' Opens Setup's SQL Select behind its code, lets act work in it and closes it.
    ''' </summary>
    Private Shared Sub RunSqlSelect(ByVal s As BrabeLioSession, ByVal act As Action(Of SQLSelectTXT))
        s.Answer(Of frmPasswordSelectUser)(Sub(p) BrabeLioSession.TypeCode(p, "013579"))
        s.Answer(Of SQLSelectTXT)(Sub(q)
                                      act(q)
                                      q.btn_Cancel.PerformClick()
                                  End Sub)
        Using frm As New frmSetup(s.Main)
            frm.Show()
            Click(frm.btnSQLSelect)
        End Using
    End Sub

    ''' <summary>
    ''' A waiter without rights, logged on through Util's Select User, finds Setup and Quantities
    ''' disabled on the Util bar (its Activated applies the rights).
    ''' </summary>
    <Fact>
    Public Sub UtilBar_RightsOfTheUserApply()
        Using s As New BrabeLioSession(False)
            s.Execute("INSERT INTO tPerson (ID) VALUES (2); INSERT INTO tUser (ID, UserName, sPassword, sIDPassword, PersonID) VALUES (2, 'Waiter', '1111', '111', 2)")
            s.Answer(Of frmKeyGen)(Sub(f) f.btnLater.PerformClick())
            s.Answer(Of frmPasswordSelectUser)(Sub(f) BrabeLioSession.TypeCode(f, BrabeLioSession.s_sAdminCode))
            s.Start()
            s.Main.btnUtil.PerformClick()
            Pump(1000)
            Assert.True(s.Main._UtilForm.btnSetup.Enabled)
            s.Answer(Of frmPasswordSelectUser)(Sub(f) BrabeLioSession.TypeCode(f, "111"))
            s.Main._UtilForm.btnSelectUser.PerformClick()
            Assert.Equal(2, CInt(g_SelectedUserID))
            s.Main.btnUtil.PerformClick()
            Pump(1000)
            Assert.False(s.Main._UtilForm.btnSetup.Enabled)
            Assert.False(s.Main._UtilForm.btnQuantities.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Clicks a Setup button: its tab page is chosen first, as the user does.
    ''' </summary>
    Private Shared Sub Click(ByVal btn As Button)
        Dim page As TabPage = CType(btn.Parent, TabPage)
        CType(page.Parent, TabControl).SelectedTab = page
        Application.DoEvents()
        btn.PerformClick()
    End Sub

    ''' <summary>
    ''' Lets the windows work for iMs milliseconds.
    ''' </summary>
    Friend Shared Sub Pump(ByVal iMs As Integer)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < iMs
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Runs xdotool on the test's display while the windows go on working.
    ''' </summary>
    Friend Shared Sub XRun(ByVal sArgs As String)
        Using p As Process = Process.Start(New ProcessStartInfo("xdotool", sArgs) With {.UseShellExecute = False})
            While Not p.HasExited
                Pump(50)
            End While
        End Using
        Pump(300)
    End Sub

    ''' <summary>
    ''' A mouse click in the middle of the control, through the X server.
    ''' </summary>
    Friend Shared Sub XClick(ByVal ctl As Control)
        Dim pt As Point = ctl.PointToScreen(New Point(ctl.Width \ 2, ctl.Height \ 2))
        XRun("mousemove " & pt.X & " " & pt.Y & " click 1")
    End Sub
End Class
