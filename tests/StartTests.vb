Imports System.IO
Imports Microsoft.Win32
Imports Xunit
Imports BrabeLio

''' <summary>
''' 001_BrabeLio's start: licence dialog, registry, app.config, log-on, catalogue, and the
''' change of working user.
''' </summary>
<Collection("Forms")>
Public Class StartTests

    ''' <summary>
    ''' The catalogue buttons the main window holds, by their text.
    ''' </summary>
    Private Shared Function CatalogueItems(ByVal frm As Control) As List(Of ucItemFood)
        Dim l As New List(Of ucItemFood)
        For Each c As Control In frm.Controls
            If TypeOf c Is ucItemFood Then l.Add(CType(c, ucItemFood))
            l.AddRange(CatalogueItems(c))
        Next
        Return l
    End Function

    ''' <summary>
    ''' A group and a food stored as the setup stores them; the start (Later, the admin's 000) shows
    ''' them as the group's button and its food's.
    ''' </summary>
    <Fact>
    Public Sub Start_Later_AdminLogsOn_MainWindowShowsTheCatalogue()
        Using s As New BrabeLioSession(bStart:=False)
            Dim dGroup As Decimal = CDec(s.Scalar("INSERT INTO tFoodGroup (Descr, bActive, iOrder) VALUES (@p0, 1, 1); SELECT SCOPE_IDENTITY()", "Pizzas"))
            s.Execute("INSERT INTO tFood (Descr, FoodGroupID, bActive, iOrder) VALUES (@p0, @p1, 1, 1)", "Margherita", dGroup)
            s.Answer(Of frmKeyGen)(Sub(frm) frm.btnLater.PerformClick())
            s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, BrabeLioSession.s_sAdminCode))
            s.Start()

            Assert.Equal(0, s.PendingAnswers)
            Assert.True(s.Main.Visible)
            Assert.Empty(s.Messages)
            Assert.Equal(SmallDb.ConnectionString(s.DbName), g_strConnectionString)
            Assert.Equal(1D, g_SelectedUserID)
            Assert.Contains("Admin", s.Main.Text)
            Dim lItems As List(Of ucItemFood) = CatalogueItems(s.Main)
            Assert.Contains(lItems, Function(c) c._Descr = "Pizzas" AndAlso c._ID = dGroup AndAlso c.Visible)
            Assert.Contains(lItems, Function(c) c._Descr = "Margherita")
        End Using
    End Sub

    ''' <summary>
    ''' Without its registry key the start runs regset from the program folder (the install lays it
    ''' beside BrabeLio) and waits for it: regset writes the key with the program folder.
    ''' </summary>
    <Fact>
    Public Sub Start_RegistryKeyMissing_RunsRegset()
        Dim sRegset As String = Path.Combine(Application.StartupPath, "regset.exe")
        Using s As New BrabeLioSession(bStart:=False, bRegistryKey:=False)
            File.Copy(Path.Combine(SmallDb.g_sBin, "regset.exe"), sRegset, True)
            Try
                s.Answer(Of frmKeyGen)(Sub(frm) frm.btnLater.PerformClick())
                s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, BrabeLioSession.s_sAdminCode))
                s.Start()
            Finally
                File.Delete(sRegset)
            End Try

            Assert.True(s.Main.Visible)
            Assert.Equal(Application.StartupPath & Path.DirectorySeparatorChar, Registry.LocalMachine.OpenSubKey("SOFTWARE\BrabeLioD").GetValue("Path"))
        End Using
    End Sub

    ''' <summary>
    ''' A wrong code is refused and cleared, the pad stays open; the admin's code then logs on.
    ''' </summary>
    <Fact>
    Public Sub Logon_WrongCode_IsRefused()
        Using s As New BrabeLioSession(bStart:=False)
            Dim sTitle As String = Nothing
            s.Answer(Of frmKeyGen)(Sub(frm) frm.btnLater.PerformClick())
            s.Answer(Of frmPasswordSelectUser)(Sub(frm)
                                                   BrabeLioSession.TypeCode(frm, "999")
                                                   sTitle = frm.lblTitle.Text & "|" & frm.txtPassword.Text & "|" & frm.Visible
                                               End Sub)
            s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, BrabeLioSession.s_sAdminCode))
            s.Start()

            Assert.Equal("Wrong Password, try again (1)||True", sTitle)
            Assert.Equal(0, s.PendingAnswers)
            Assert.Equal(1D, g_SelectedUserID)
        End Using
    End Sub

    ''' <summary>
    ''' Activation over the internet: the licence server (its address from the program's settings)
    ''' refuses, the start ends with the code's message.
    ''' </summary>
    <Fact>
    Public Sub Activation_RefusedOnline_EndsTheStart()
        Using s As New BrabeLioSession(bStart:=False)
            s.Answer(Of frmKeyGen)(Sub(frm)
                                       frm.txtFullName.Text = "Anna Shop"
                                       frm.btnInternet.PerformClick()
                                   End Sub)
            s.Start()

            Assert.Equal({"FAILED, servers may be temporary out of work please try later OR comunicate with the company for an unlock code."}, s.Messages)
            Assert.True(s.Main.IsDisposed)
        End Using
    End Sub

    ''' <summary>
    ''' A typed unlock code that is not the machine's: the start ends with the code's message.
    ''' </summary>
    <Fact>
    Public Sub Activation_WrongUnlockCode_EndsTheStart()
        Using s As New BrabeLioSession(bStart:=False)
            s.Answer(Of frmKeyGen)(Sub(frm)
                                       frm.TextBox1.Text = "12345-67890"
                                       frm.btnUnlock.PerformClick()
                                   End Sub)
            s.Start()

            Assert.Equal({"FAILED, please comunicate with the company."}, s.Messages)
            Assert.True(s.Main.IsDisposed)
        End Using
    End Sub

    ''' <summary>
    ''' The tools bar's user button: the pad takes another user's code and the main window works for
    ''' that user.
    ''' </summary>
    <Fact>
    Public Sub SwitchUser_FromUtil_ChangesTheWorkingUser()
        Using s As New BrabeLioSession(bStart:=False)
            Dim dUser As Decimal = CDec(s.Scalar("INSERT INTO tUser (UserName, sPassword, sIDPassword, IsDeleted) VALUES (@p0, '1234', '123', 0); SELECT SCOPE_IDENTITY()", "Maria"))
            s.Answer(Of frmKeyGen)(Sub(frm) frm.btnLater.PerformClick())
            s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, BrabeLioSession.s_sAdminCode))
            s.Start()

            s.Main.btnUtil.PerformClick()
            s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, "123"))
            s.Main._UtilForm.btnSelectUser.PerformClick()

            Assert.Equal(0, s.PendingAnswers)
            Assert.Equal(dUser, g_SelectedUserID)
            Assert.Contains("****  Maria  ****", s.Main.Text)
        End Using
    End Sub

End Class
