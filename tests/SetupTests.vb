Imports System.IO
Imports System.Reflection
Imports Xunit
Imports BrabeLio

''' <summary>
''' 001_BrabeLio's Setup and administration: the option pages, the language, backup, the
''' ad-hoc select, the receipt folder, and the admin forms Setup opens.
''' </summary>
<Collection("Forms")>
Public Class SetupTests

    ''' <summary>
    ''' Setup shown modeless, as the utility bar's Setup shows it, with its Load run.
    ''' </summary>
    Private Shared Function OpenSetup(ByVal s As BrabeLioSession) As frmSetup
        ' The form is given the main window and shown modeless, so the call returns at once and
        ' the test goes on driving it. DoEvents then lets the messages queued by Show run first,
        ' so the controls hold their loaded values before the caller reads or changes them.
        Dim frm As New frmSetup(s.Main)
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>
    ''' Raises Validated, as leaving the box does.
    ''' </summary>
    Private Shared Sub Leave(ByVal ctl As Control)
        ' OnValidated is protected on Control, so it is reached by reflection with NonPublic and
        ' Instance flags. Invoking it raises the Validated handlers without moving focus. Setting
        ' Text or Value alone does not raise Validated, so the tests call this after each change
        ' that Setup stores when the box is left.
        GetType(Control).GetMethod("OnValidated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Clicks a Setup button the way the user does: its page is brought to the front first.
    ''' </summary>
    Private Shared Sub Click(ByVal btn As Button)
        ' The button may sit inside panels or group boxes on its page, so the loop climbs parents
        ' until it meets a TabPage. If no TabPage is above the button, ctl ends as Nothing and the
        ' page switch is skipped.
        Dim ctl As Control = btn.Parent
        Do Until TypeOf ctl Is TabPage OrElse ctl Is Nothing
            ctl = ctl.Parent
        Loop
        ' Assumes a TabPage's parent is a TabControl; any other parent makes CType throw
        ' InvalidCastException.
        If ctl IsNot Nothing Then CType(ctl.Parent, TabControl).SelectedTab = CType(ctl, TabPage)
        ' The page switch queues layout and visibility messages. DoEvents runs them before the
        ' click, so the click's handler finds its page in front, as it would be for the user.
        Application.DoEvents()
        btn.PerformClick()
    End Sub

    ''' <summary>
    ''' Finds the grid row whose sColumn cell matches oValue, as text, and makes it both selected
    ''' and current. Comparing CStr on both sides lets a Decimal ID from Scalar match the cell: for
    ''' example 5D and a cell holding 5 both give "5".
    ''' </summary>
    Private Shared Sub SelectRow(ByVal grd As DataGridView, ByVal sColumn As String, ByVal oValue As Object)
        For Each r As DataGridViewRow In grd.Rows
            If CStr(r.Cells(sColumn).Value) = CStr(oValue) Then
                ' Clearing first leaves exactly one selected row. CurrentCell is set to a cell in
                ' the first visible column because DataGridView refuses to make a cell in a hidden
                ' column current. Forms that read CurrentRow follow this choice.
                grd.ClearSelection()
                r.Selected = True
                grd.CurrentCell = r.Cells(grd.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Visible).Index)
                ' Stops at the first match, so if several rows hold the value, only the topmost is
                ' selected.
                Return
            End If
        Next
        ' Throws when no row matches, so the test fails at this point rather than acting on
        ' whatever row was selected before.
        Throw New ArgumentException(sColumn & " = " & CStr(oValue) & " not in " & grd.Name)
    End Sub

    ''' <summary>
    ''' In a list form: Add New and Cancel, then the row whose sColumn is oValue selected, SetField and
    ''' Save; the form is closed.
    ''' </summary>
    Friend Shared Sub AddNewCancelThenEdit(ByVal t As Form, ByVal grd As DataGridView, ByVal sColumn As String, ByVal oValue As Object, ByVal SetField As Action)
        ' Controls.Find with searchAllChildren True looks for the name at any depth in the form.
        ' Indexing (0) throws if no control has that name. Add New followed by Cancel leaves the
        ' form out of new-record mode before the edit, which is the state under test.
        For Each sButton As String In {"btnAdd", "btnCancel"}
            CType(t.Controls.Find(sButton, True)(0), Button).PerformClick()
        Next
        ' The row is selected before SetField runs, so the field change lands on that row's edit
        ' boxes and not on the blank ones Cancel left.
        SelectRow(grd, sColumn, oValue)
        SetField()
        ' Save stores the edit and Close ends the modal list form. This lets the Setup click that
        ' opened the form return to the test.
        For Each sButton As String In {"btnSave", "btnClose"}
            CType(t.Controls.Find(sButton, True)(0), Button).PerformClick()
        Next
    End Sub

    ''' <summary>
    ''' Depth-first search over the control tree, in Controls order. Returns the first control whose
    ''' Text equals sText, or Nothing if none does. Callers cast the result to Button to press a
    ''' choice shown by its caption.
    ''' </summary>
    Private Shared Function FindText(ByVal parent As Control, ByVal sText As String) As Control
        For Each c As Control In parent.Controls
            If c.Text = sText Then Return c
            Dim found As Control = FindText(c, sText)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs the action once on the next open form of type T, from a timer of its own: a timer does not
    ''' tick again inside its own Tick, so dialogs opened from inside an answer need their own.
    ''' </summary>
    Private Shared Sub AnswerNested(Of T As Form)(ByVal action As Action(Of T))
        ' Each tick, 200 ms apart, looks for a visible open form of type T. Forms created but not
        ' yet shown are skipped because of the Visible filter. Until one appears, the tick returns
        ' and waiting goes on. The answer is registered before the click that opens the dialog
        ' modally; the modal loop pumps messages, so the tick fires inside it.
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 Dim frm As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                 If frm Is Nothing Then Return
                                 ' The timer is disposed before the action runs. The action
                                 ' presses buttons that open modal dialogs, and those pump
                                 ' messages. A live timer would tick again inside them and could
                                 ' run the action a second time.
                                 tmr.Dispose()
                                 action(frm)
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>
    ''' Reads ParamValue by ParamName with no UserID filter. The tests use it for settings they
    ''' expect in a single row.
    ''' </summary>
    Private Shared Function Param(ByVal s As BrabeLioSession, ByVal sName As String) As String
        Return CStr(s.Scalar("SELECT ParamValue FROM tParameter WHERE ParamName = @p0", sName))
    End Function

    ''' <summary>
    ''' Pumps messages until the condition holds (at most dSeconds).
    ''' </summary>
    Private Shared Sub WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal dSeconds As Double = 10)
        ' Each round pumps messages and then sleeps 50 ms. The loop ends when the condition holds
        ' or the time runs out. A timeout does not throw; the caller's asserts report the failure.
        ' The condition is checked before the first pump, so a condition already true costs
        ' nothing. Passing Function() False turns the call into a pause of dSeconds during which
        ' the forms keep working.
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until cond() OrElse sw.Elapsed.TotalSeconds > dSeconds
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Util → Setup opens it filled from the settings; options of the General, Printing, Size and
    ''' Modem pages are stored (new ones too), and g_Init reads them back at the next start.
    ''' </summary>
    <Fact>
    Public Sub Options_AreStoredAndReadBackAtTheNextStart()
        ' bLoaded stays False unless the Setup answer runs. The assert after the click therefore
        ' proves both that Setup opened and that it showed the settings.
        Using s As New BrabeLioSession()
            Dim bLoaded As Boolean = False
            ' Opening the Util bar first makes s.Main._UtilForm exist before its Setup button is
            ' pressed.
            s.Main.btnUtil.PerformClick()
            Application.DoEvents()
            ' The answer is registered before the click that opens Setup, so it is ready when the
            ' form appears. It compares the group-items box with its global and checks the
            ' post-code country, then closes the form so the click returns.
            s.Answer(Of frmSetup)(Sub(frm)
                                      bLoaded = (frm.chkGroupItems.Checked = g_bAutoGroupItemPurchased) AndAlso frm.cmbPostCodeCountry.Text = "UK"
                                      frm.btnClose.PerformClick()
                                  End Sub)
            s.Main._UtilForm.btnSetup.PerformClick()
            Assert.True(bLoaded)

            ' From here Setup is opened directly and left open while several pages are changed in
            ' turn. Each change is stored by its own handler, not by one save at the end.
            Dim frm1 As frmSetup = OpenSetup(s)
            frm1.chkPOSMode.Checked = True
            frm1.chkPreventDuplicatePhones.Checked = False
            frm1.chkPrintAfterOutForDelivery.Checked = False
            ' The receipt header line is stored on Validated, so Leave follows the text change.
            ' Without it, ReceiptHeaderTextLine1 would not be written.
            frm1.txtReceiptLine1.Text = "Pizza Roma"
            Leave(frm1.txtReceiptLine1)
            frm1.cmbReceiptLine1.SelectedItem = "14"
            ' The edit-time limit asks the admin password when the box is left. The answer must be
            ' in place before Leave, or the unanswered modal dialog would stop the test.
            s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, "0000"))
            frm1.txtForbitOrderEditingMinutes.Value = 30
            Leave(frm1.txtForbitOrderEditingMinutes)
            ' The parent button width is applied by the Apply button. The assert on
            ' s.Main._ParentButtonWidth later shows it reached the main window.
            frm1.txtParWidth.Value = 120
            Click(frm1.btnApply)
            ' The order-button width has its own apply button. It is stored under
            ' OrderItemPurchasedButtonWidth, a row that does not exist before this test.
            frm1.txtOrderButtonWidth.Value = 150
            Click(frm1.btnOrderButtonApplySize)
            frm1.txtModemCommand1.Text = "ATZ"
            ' A second password answer is queued ahead of the historical-data switch and Button2's
            ' click. The answer is used by whichever of these steps opens the password dialog.
            s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, "0000"))
            frm1.chkKeepHistoricalData.Checked = True
            Click(frm1.Button2)
            ' Catalogue edit mode is read straight from the global while Setup is still open. It
            ' is switched back off so the mode does not stay on for the rest of the session.
            frm1.chkCatalogEditMode.Checked = True
            Assert.True(g_bEditCatalogMode)
            frm1.chkCatalogEditMode.Checked = False
            ' Closing comes before the database asserts, so whatever Setup writes on close is
            ' included in what they read.
            frm1.Close()
            Assert.Equal(enumPaintMode.DarkSeaGreen, g_ColorMode)
            ' Only the row for UserID 1 is read; the colour mode is a per-user setting.
            Assert.Equal("1", CStr(s.Scalar("SELECT ParamValue FROM tParameter WHERE ParamName = 'BackColorMode' AND UserID = 1")))

            Assert.Equal(120, s.Main._ParentButtonWidth)
            Assert.Equal("1", Param(s, "POSMode"))
            Assert.Equal("30", Param(s, "ForbitOrderEditingMinutes"))
            Assert.Equal("Pizza Roma", Param(s, "ReceiptHeaderTextLine1"))
            Assert.Equal("0", Param(s, "PrintAfterOutForDelivery"))
            ' No row before: SetDBParameter inserts it.
            Assert.Equal("150", Param(s, "OrderItemPurchasedButtonWidth"))

            ' Each global is set to a value different from the stored one before g_Init runs.
            ' Every assert that follows can then pass only if g_Init read the database. For
            ' example, ForbitOrderEditingMinutes goes to -1, and only a read from the table can
            ' bring it back to 30.
            g_bPOSMode = False
            g_bPreventDuplicatePhones = True
            g_ForbitOrderEditingMinutes = -1
            g_OrderItemPurchasedButtonWidth = 100
            g_sModemInitCommand1 = ""
            g_bKeepHistoricalData = False
            g_Init()
            Assert.True(g_bKeepHistoricalData)
            Assert.True(g_bPOSMode)
            Assert.False(g_bPreventDuplicatePhones)
            Assert.Equal(30, g_ForbitOrderEditingMinutes)
            ' The global is compared as a Decimal, so the expected value is written 150D.
            Assert.Equal(150D, g_OrderItemPurchasedButtonWidth)
            Assert.Equal("ATZ", g_sModemInitCommand1)

            ' A fresh Setup must show the stored values when it opens, not those kept by the first
            ' form instance.
            Dim frm2 As frmSetup = OpenSetup(s)
            Assert.Equal("Pizza Roma", frm2.txtReceiptLine1.Text)
            Assert.Equal("14", frm2.cmbReceiptLine1.Text)
            Assert.False(frm2.chkPrintAfterOutForDelivery.Checked)
            Assert.Equal(30D, frm2.txtForbitOrderEditingMinutes.Value)
            Assert.Equal(150D, frm2.txtOrderButtonWidth.Value)
            frm2.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The edit-time limit needs the admin password: refused, the box goes back and nothing is
    ''' stored.
    ''' </summary>
    <Fact>
    Public Sub ForbitOrderEditingMinutes_PasswordRefused_IsNotStored()
        ' Refused means the password dialog is closed with Cancel. The answer is queued before the
        ' value change so it is ready when Leave opens the dialog.
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            s.Answer(Of frmPasswordSelectUser)(Sub(p) p.btnCancel.PerformClick())
            frm.txtForbitOrderEditingMinutes.Value = 30
            Leave(frm.txtForbitOrderEditingMinutes)
            frm.Close()
            ' -1 is the value stored before the test. The box shows it again after the refusal,
            ' and the table still holds it.
            Assert.Equal(-1D, frm.txtForbitOrderEditingMinutes.Value)
            Assert.Equal("-1", Param(s, "ForbitOrderEditingMinutes"))
        End Using
    End Sub

    ''' <summary>
    ''' An admin password stored shorter than the admin length is asked for itself; the fixed
    ''' first-time code no longer opens it.
    ''' </summary>
    <Fact>
    Public Sub ForbitOrderEditingMinutes_ShorterAdminPassword_IsAskedNotTheFixedCode()
        Using s As New BrabeLioSession()
            ' Gives the admin a stored password shorter than the admin length, the case the test
            ' covers.
            s.Execute("UPDATE tUser SET sPassword = '123' WHERE ID = 1")
            Dim frm As frmSetup = OpenSetup(s)
            ' Two tries on the same open form: the first code is expected to be refused and the
            ' box reset, and the stored password itself is expected to let 30 be stored. The
            ' answer is queued anew each round because each Leave opens a new password dialog.
            For Each sCode As String In {"9559", "123"}
                s.Answer(Of frmPasswordSelectUser)(Sub(p)
                                                       BrabeLioSession.TypeCode(p, sCode)
                                                       ' After a refused code the dialog stays open. Cancel
                                                       ' closes it so the modal call inside Leave returns;
                                                       ' without this the test would hang.
                                                       If Not p._OK Then p.btnCancel.PerformClick()
                                                   End Sub)
                frm.txtForbitOrderEditingMinutes.Value = 30
                Leave(frm.txtForbitOrderEditingMinutes)
                ' Only the first try is checked at once. The second try's result is checked
                ' through the table after Close.
                If sCode = "9559" Then Assert.Equal(-1D, frm.txtForbitOrderEditingMinutes.Value)
            Next
            frm.Close()
            Assert.Equal("30", Param(s, "ForbitOrderEditingMinutes"))
        End Using
    End Sub

    ''' <summary>
    ''' The post-code country sets the language of the next start: Greece Greek, USA US English, UK
    ''' English.
    ''' </summary>
    <Fact>
    Public Sub Language_FollowsThePostCodeCountry()
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            ' Choosing the country is enough to store it; the next start's language comes from the
            ' stored PostCodeCountry, 2 for Greece here.
            frm.cmbPostCodeCountry.SelectedItem = "Greece"
            frm.Close()
            Assert.Equal("2", Param(s, "PostCodeCountry"))
            ' g_Init reads the settings as a start would. The Setup opened next is built under the
            ' new language, so its captions show the language took effect.
            g_Init()
            Assert.Equal(clsLanguage.enumLanguageMode.el, g_cLanguage._iLanguageMode)
            frm = OpenSetup(s)
            ' TabPage2's caption is compared with its Greek text.
            Assert.Equal("Εκτυπώσεις", frm.TabPage2.Text)

            frm.cmbPostCodeCountry.SelectedItem = "USA"
            frm.Close()
            g_Init()
            Assert.Equal(clsLanguage.enumLanguageMode.us, g_cLanguage._iLanguageMode)
            frm = OpenSetup(s)
            ' The same button reads City under US English and Areas under UK English, so its
            ' caption tells the two modes apart.
            Assert.Equal("City", frm.btnArea.Text)

            frm.cmbPostCodeCountry.SelectedItem = "UK"
            frm.Close()
            g_Init()
            Assert.Equal(clsLanguage.enumLanguageMode.en, g_cLanguage._iLanguageMode)
            frm = OpenSetup(s)
            Assert.Equal("Areas", frm.btnArea.Text)
            frm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Backup writes yyyy_MM_dd.bak into the backup path, a second one the same day _1; a path that
    ''' does not exist is refused.
    ''' </summary>
    <Fact>
    Public Sub Backup_WritesTheDatabaseToTheBackupPath()
        ' A GUID in N format gives a folder name no other run uses. The folder is not created yet,
        ' so the first backup meets a missing path.
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "setupbackup" & Guid.NewGuid().ToString("N"))
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            frm.txtBackupPath.Text = sFolder
            ' The path is stored through Validated even though the folder does not exist; the
            ' check that refuses it runs at backup time.
            Leave(frm.txtBackupPath)
            Click(frm.btnBackup)
            ' s.Messages collects the texts of the message boxes shown, and the last one is the
            ' refusal.
            Assert.Equal("Please, specify a valid backup path.", s.Messages.Last())

            ' Once the folder exists, two backups on one day give two files: the first named after
            ' the day, the second with _1 added.
            Directory.CreateDirectory(sFolder)
            Click(frm.btnBackup)
            Click(frm.btnBackup)
            frm.Close()
            Assert.Equal(sFolder, Param(s, "BackupPath"))
            Assert.Equal("Success.", s.Messages.Last())
            Dim sDay As String = Now.ToString("yyyy_MM_dd")
            ' The first backup is read as text and must hold CREATE TABLE, so it is a script of
            ' the database and not a binary file.
            Assert.Contains("CREATE TABLE", File.ReadAllText(Path.Combine(sFolder, sDay & ".bak")))
            Assert.True(File.Exists(Path.Combine(sFolder, sDay & "_1.bak")))
        End Using
        ' Runs after the session is disposed. The recursive delete also removes both backup files.
        Directory.Delete(sFolder, True)
    End Sub

    ''' <summary>
    ''' SQL Select asks its password and runs the select; a wrong password opens nothing.
    ''' </summary>
    <Fact>
    Public Sub SqlSelect_RunsTheSelectBehindItsPassword()
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            Dim sResult As String = Nothing
            ' SQL Select asks its own password before opening. The answer that types it is
            ' registered before the click.
            s.Answer(Of frmPasswordSelectUser)(Sub(p) BrabeLioSession.TypeCode(p, "013579"))
            s.Answer(Of SQLSelectTXT)(Sub(q)
                                          q.TextBox1.Text = "SELECT UserName FROM tUser"
                                          q.XpButton6.PerformClick()
                                          ' The result box is filled after the run button returns,
                                          ' so the answer pumps until the admin user's name
                                          ' appears, for at most WaitFor's default 10 s.
                                          WaitFor(Function() q.TextBox2.Text.Contains("Admin"))
                                          sResult = q.TextBox2.Text
                                          ' Cancel closes SQL Select so the Setup click returns
                                          ' and the assert can read sResult.
                                          q.btn_Cancel.PerformClick()
                                      End Sub)
            Click(frm.btnSQLSelect)
            Assert.Contains("Admin", sResult)

            Dim bOpened As Boolean = False
            ' A wrong code leaves the password dialog open, so the answer presses Cancel after
            ' typing it.
            s.Answer(Of frmPasswordSelectUser)(Sub(p)
                                                   BrabeLioSession.TypeCode(p, "111111")
                                                   p.btnCancel.PerformClick()
                                               End Sub)
            ' This answer sets bOpened only if SQL Select appears. A refused password leaves it
            ' unused and bOpened stays False.
            s.Answer(Of SQLSelectTXT)(Sub(q) bOpened = True)
            Click(frm.btnSQLSelect)
            frm.Close()
            Assert.False(bOpened)
        End Using
    End Sub

    ''' <summary>
    ''' Clear Receipt Folder moves the register's .txt and .log files into binfolder of the folder
    ''' the setting names, also when the global was never filled.
    ''' </summary>
    <Fact>
    Public Sub ClearReceiptFolder_MovesTheFilesIntoBinfolder()
        ' One file of each kind: .txt and .log are expected to move and .dat to stay, which shows
        ' the filter works by extension.
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "receipts" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sFolder)
        File.WriteAllText(Path.Combine(sFolder, "a.txt"), "a")
        File.WriteAllText(Path.Combine(sFolder, "b.log"), "b")
        File.WriteAllText(Path.Combine(sFolder, "c.dat"), "c")
        Using s As New BrabeLioSession()
            ' The folder is written to the table directly and the global is emptied. Clear Receipt
            ' Folder can then find the folder only by reading the setting.
            s.Execute("UPDATE tParameter SET ParamValue = @p0 WHERE ParamName = 'sRegisterMachinePrintingFolder'", sFolder)
            g_sRegisterMachinePrintingFolder = ""
            s.Main.btnUtil.PerformClick()
            Application.DoEvents()
            s.Main._UtilForm.btnClearReceiptFolder.PerformClick()
            ' An empty Messages shows that no error box came up during the move.
            Assert.Empty(s.Messages)
        End Using
        ' The files are checked after the session is disposed, so only what is on disk counts.
        Assert.True(File.Exists(Path.Combine(sFolder, "binfolder", "a.txt")))
        Assert.True(File.Exists(Path.Combine(sFolder, "binfolder", "b.log")))
        Assert.True(File.Exists(Path.Combine(sFolder, "c.dat")))
        Directory.Delete(sFolder, True)
    End Sub

    ''' <summary>
    ''' Clear Receipt Folder also moves the receipts the program writes there (g_FileToASCII names
    ''' them .TXT), which on Linux "*.txt" alone does not find.
    ''' </summary>
    <Fact>
    Public Sub ClearReceiptFolder_MovesTheProgramsOwnReceipts()
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "receipts" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sFolder)
        File.WriteAllText(Path.Combine(sFolder, "receipt"), "receipt")
        Using s As New BrabeLioSession()
            ' g_FileToASCII must succeed to leave a receipt under the name the program itself
            ' writes, with the upper-case .TXT seen below. Linux file names are case-sensitive, so
            ' a lower-case pattern does not match it.
            Assert.True(g_FileToASCII(Path.Combine(sFolder, "receipt")))
            s.Execute("UPDATE tParameter SET ParamValue = @p0 WHERE ParamName = 'sRegisterMachinePrintingFolder'", sFolder)
            s.Main.btnUtil.PerformClick()
            s.Main._UtilForm.btnClearReceiptFolder.PerformClick()
        End Using
        Assert.True(File.Exists(Path.Combine(sFolder, "binfolder", "receipt.TXT")))
        Directory.Delete(sFolder, True)
    End Sub

    ''' <summary>
    ''' Tax Types and Tax Tables: a type with its value, a table holding it; a second type of the
    ''' same name is refused.
    ''' </summary>
    <Fact>
    Public Sub TaxTypesAndTables_AreStored_ADuplicateIsRefused()
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            ' Registered before the click that opens Tax Types modally. Each dialog the test
            ' answers gets its own AnswerNested because the form opens inside that click.
            AnswerNested(Of frmTaxType)(Sub(t)
                                        t.btnAdd.PerformClick()
                                        t.txtDescr.Text = "VAT 24"
                                        t.txtdValue.Value = 24
                                        t.btnSave.PerformClick()
                                        t.btnClose.PerformClick()
                                    End Sub)
            Click(frm.btnTaxType)
            ' The new type's ID is read by both name and value, so a type stored without its value
            ' fails here.
            Dim TypeID As Decimal = CDec(s.Scalar("SELECT ID FROM tTaxType WHERE Descr = 'VAT 24' AND dValue = 24"))

            AnswerNested(Of frmTaxTable)(Sub(t)
                                         t.btnAdd.PerformClick()
                                         t.txtDescr.Text = "Food"
                                         ' The detail dialog opens modally from btnAddDetail
                                         ' inside the Tax Table answer. The outer timer is already
                                         ' disposed by then, so this answer needs a fresh timer,
                                         ' registered before the button that opens the dialog.
                                         AnswerNested(Of frmTaxTableDetail)(Sub(d)
                                                                            ' Index 1 is expected to be VAT 24; the assert on
                                                                            ' the stored TaxTypeID checks this choice.
                                                                            d.cmbTaxTypeID.SelectedIndex = 1
                                                                            d.btnReturnSelected.PerformClick()
                                                                        End Sub)
                                         t.btnAddDetail.PerformClick()
                                         t.btnSave.PerformClick()
                                         t.btnClose.PerformClick()
                                     End Sub)
            Click(frm.btnTaxTable)
            Assert.Equal(TypeID, CDec(s.Scalar("SELECT d.TaxTypeID FROM tTaxTableDetail d JOIN tTaxTable t ON t.ID = d.TaxTableID WHERE t.Descr = 'Food'")))

            ' The second attempt uses the same name and no value. The count of 1 and the last
            ' message show the save was refused.
            AnswerNested(Of frmTaxType)(Sub(t)
                                            t.btnAdd.PerformClick()
                                            t.txtDescr.Text = "VAT 24"
                                            t.btnSave.PerformClick()
                                            t.btnClose.PerformClick()
                                        End Sub)
            Click(frm.btnTaxType)
            frm.Close()
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tTaxType WHERE Descr = 'VAT 24'")))
            Assert.Equal("Tax Type Already Exists in Database", s.Messages.LastOrDefault())
        End Using
    End Sub

    ''' <summary>
    ''' Order Types: a type with a mandatory customer field, made the default type; a second type of
    ''' the same name is refused.
    ''' </summary>
    <Fact>
    Public Sub OrderTypes_ForcedFieldsAndTheDefault_ADuplicateIsRefused()
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            ' Two identical rounds; the first stores the type and the second must be refused.
            For i As Integer = 1 To 2
                AnswerNested(Of frmOrderType)(Sub(t)
                                              t.btnAdd.PerformClick()
                                              t.txtDescr.Text = "Catering"
                                              ' The index chosen here is the value
                                              ' iOrderDestination is expected to hold, 1, as the
                                              ' count below checks.
                                              t.cmbiOrderDestination.SelectedIndex = 1
                                              AnswerNested(Of frmOrderTypeForceField)(Sub(f)
                                                                                      ' Field 0 with status 1 is the mandatory customer
                                                                                      ' field read back from tOrderTypeForceField.
                                                                                      f.cmbiCustomerField.SelectedIndex = 0
                                                                                      f.cmbiFieldStatus.SelectedIndex = 1
                                                                                      f.btnReturnSelected.PerformClick()
                                                                                  End Sub)
                                              t.btnAddDetail.PerformClick()
                                              t.btnSave.PerformClick()
                                              t.btnClose.PerformClick()
                                          End Sub)
                Click(frm.btnOrderType)
            Next
            Assert.Equal("Order Type Already Exists in Database", s.Messages.Last())
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tOrderType WHERE Descr = 'Catering' AND iOrderDestination = 1")))
            Dim TypeID As Decimal = CDec(s.Scalar("SELECT ID FROM tOrderType WHERE Descr = 'Catering'"))
            Assert.Equal(1, CInt(s.Scalar("SELECT iFieldStatus FROM tOrderTypeForceField WHERE OrderTypeID = @p0 AND iCustomerField = 0", TypeID)))

            ' Not set to ask and no default yet: the type picked for a new order becomes the default.
            s.Answer(Of frmSelectOrderType)(Sub(d) CType(FindText(d, "Catering"), Button).PerformClick())
            ' The type is picked by its button caption through FindText. The stored default is
            ' read for UserID 1.
            s.Main.btnNewOrder.PerformClick()
            Assert.Equal(TypeID.ToString(), CStr(s.Scalar("SELECT ParamValue FROM tParameter WHERE ParamName = 'DefaultOrderTypeID' AND UserID = 1")))
            ' The default is reset to 0, so the next assert can only pass if Setup's Default Order
            ' Type button stored it again.
            s.Execute("UPDATE tParameter SET ParamValue = '0' WHERE ParamName = 'DefaultOrderTypeID'")

            AnswerNested(Of frmSelectOrderType)(Sub(d) CType(FindText(d, "Catering"), Button).PerformClick())
            Click(frm.btnDefaultOrderType)
            frm.Close()
            Assert.Equal(TypeID.ToString(), CStr(s.Scalar("SELECT ParamValue FROM tParameter WHERE ParamName = 'DefaultOrderTypeID' AND UserID = 1")))
        End Using
    End Sub

    ''' <summary>
    ''' Delivery Fees: a fee is stored; the same amount again is refused.
    ''' </summary>
    <Fact>
    Public Sub DeliveryFees_AreStored_ADuplicateIsRefused()
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            ' Two rounds with the same amount; 3.5D is a Decimal literal, matching the spin box's
            ' type.
            For i As Integer = 1 To 2
                AnswerNested(Of frmDeliveryFee)(Sub(t)
                                                    t.btnAdd.PerformClick()
                                                    t.txtAmount.Value = 3.5D
                                                    t.btnSave.PerformClick()
                                                    t.btnClose.PerformClick()
                                                End Sub)
                Click(frm.btnDeliveryFee)
            Next
            frm.Close()
            Assert.Equal("This Delivery Fee Already Exists in Database", s.Messages.LastOrDefault())
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tDeliveryFee WHERE Amount = 3.5")))
        End Using
    End Sub

    ''' <summary>
    ''' Streets: a street with its fee is stored for the web; the same name again is refused.
    ''' </summary>
    <Fact>
    Public Sub Streets_AreStored_ADuplicateIsRefused()
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            ' The second name differs only by a trailing space. SQL Server ignores trailing spaces
            ' when comparing with =, so a second stored row would also match 'High Street' and
            ' make the count 2. A count of 1 shows it was refused.
            For Each sName As String In {"High Street", "High Street "}
                AnswerNested(Of frmStreet)(Sub(t)
                                               t.btnAdd.PerformClick()
                                               t.txtDescr.Text = sName
                                               t.txtFee.Value = 2
                                               t.btnSave.PerformClick()
                                               t.btnClose.PerformClick()
                                           End Sub)
                Click(frm.btnStreet)
            Next
            frm.Close()
            Assert.Equal("Street Already Exists in Database", s.Messages.LastOrDefault())
            ' The same count also checks that the fee and both web flags, IsForWeb and IsDirty,
            ' were set on save.
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tStreet WHERE Descr = 'High Street' AND Fee = 2 AND IsForWeb = 1 AND IsDirty = 1")))
        End Using
    End Sub

    ''' <summary>
    ''' Areas: an area with its fee and minimum order is stored; while a customer's address is in it,
    ''' it is not deleted.
    ''' </summary>
    <Fact>
    Public Sub Areas_AreStored_NotDeletedWhileInUse()
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            ' All steps run in one opening of Areas: save, then a customer address in the area,
            ' then the delete attempt.
            AnswerNested(Of frmArea)(Sub(t)
                                         t.btnAdd.PerformClick()
                                         t.txtDescr.Text = "Centre"
                                         t.txtFee.Value = 2
                                         t.txtMinOrder.Value = 10
                                         t.btnSave.PerformClick()
                                         ' The address row is inserted straight into the table
                                         ' while Areas is open. The delete check therefore has to
                                         ' read the database at the time of the press.
                                         s.Execute("INSERT INTO tCustomerContact (sName, sPhone, AreaID) SELECT 'Nick', '5551234', ID FROM tArea WHERE Descr = 'Centre'")
                                         SelectRow(t.grdArea, "Descr", "Centre")
                                         t.btnDelete.PerformClick()
                                         t.btnClose.PerformClick()
                                     End Sub)
            Click(frm.btnArea)
            frm.Close()
            Assert.Equal("This item is been used by one or more customer contacts.", s.Messages.LastOrDefault())
            ' IsDeleted = 0 shows the area row is still there and not marked deleted.
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tArea WHERE Descr = 'Centre' AND Fee = 2 AND dMinOrderTotal = 10 AND IsDeleted = 0")))
        End Using
    End Sub

    ''' <summary>
    ''' Post Code: a postcode with its fee and minimum order is stored for the web (the columns the
    ''' customer panel reads); the same postcode again is refused.
    ''' </summary>
    <Fact>
    Public Sub PostCodes_AreStored_ADuplicateIsRefused()
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            ' A trailing space again; as with streets, SQL Server's trailing-space-blind = makes a
            ' count of 1 mean only one postcode row exists.
            For Each sName As String In {"NW1 6XE", "NW1 6XE "}
                AnswerNested(Of frmPostCode)(Sub(t)
                                                 t.btnAdd.PerformClick()
                                                 t.txtDescr.Text = sName
                                                 t.txtFee.Value = 3
                                                 t.txtMinOrder.Value = 12
                                                 t.btnSave.PerformClick()
                                                 t.btnClose.PerformClick()
                                             End Sub)
                Click(frm.btnPostCode)
            Next
            frm.Close()
            Assert.Equal("Postcode Already Exists in Database.", s.Messages.LastOrDefault())
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tPostCode WHERE Descr = 'NW1 6XE' AND Fee = 3 AND dMinOrderTotal = 12 AND IsForWeb = 1 AND IsDirty = 1")))
        End Using
    End Sub

    ''' <summary>
    ''' Money Types, Accepted Payment Types and Gift Cards: a money type; card payments allowed;
    ''' gift-card points; g_Init reads the last two back. A second money type of the same name is
    ''' refused.
    ''' </summary>
    <Fact>
    Public Sub MoneyPaymentAndGiftCardSettings_AreStored()
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            ' Two rounds with the same name; only the first is stored.
            For i As Integer = 1 To 2
                AnswerNested(Of frmMoneyType)(Sub(t)
                                              t.btnAdd.PerformClick()
                                              t.txtDescr.Text = "Note 20"
                                              t.txtdAmount.Value = 20
                                              t.btnSave.PerformClick()
                                              t.btnClose.PerformClick()
                                          End Sub)
                Click(frm.btnMoneyType)
            Next
            Assert.Equal(20D, CDec(s.Scalar("SELECT dAmount FROM tMoneyType WHERE Descr = 'Note 20'")))
            Assert.Equal("Money Type Already Exists in Database", s.Messages.LastOrDefault())
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tMoneyType WHERE Descr = 'Note 20'")))

            ' Accepted Payment Types is closed without a save button. g_Init reading the flag back
            ' shows the check box change alone stores it.
            AnswerNested(Of frmPaymentTypes)(Sub(t)
                                             t.chkCreditCard.Checked = True
                                             t.btnClose.PerformClick()
                                         End Sub)
            Click(frm.btnPaymentTypes)
            AnswerNested(Of frmGiftCard)(Sub(t)
                                         ' The points value is stored when the box is left, so
                                         ' Leave is raised before Close.
                                         t.txtGiftCardOnePointEveryX.Value = 50
                                         Leave(t.txtGiftCardOnePointEveryX)
                                         t.btnClose.PerformClick()
                                     End Sub)
            Click(frm.btnGiftCards)
            frm.Close()
            ' Both globals are set away from the stored values so g_Init must read them.
            g_bPaymentAllowCreditCard = False
            g_GiftCardOnePointEveryX = 0
            g_Init()
            Assert.True(g_bPaymentAllowCreditCard)
            Assert.Equal(50D, g_GiftCardOnePointEveryX)
        End Using
    End Sub

    ''' <summary>
    ''' Suppliers (a USA option): a supplier is stored; the same name again is refused.
    ''' </summary>
    <Fact>
    Public Sub Suppliers_AreStored_ADuplicateIsRefused()
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            ' With the country set to USA, the supplier button is enabled. The assert makes sure
            ' the clicks below reach a working button.
            frm.cmbPostCodeCountry.SelectedItem = "USA"
            Assert.True(frm.btnSupplier.Enabled)
            For i As Integer = 1 To 2
                AnswerNested(Of frmPersonSupplier)(Sub(t)
                                                   t.btnAdd.PerformClick()
                                                   t.txtsName.Text = "Flour Mill"
                                                   t.btnSave.PerformClick()
                                                   t.btnClose.PerformClick()
                                               End Sub)
                Click(frm.btnSupplier)
            Next
            frm.Close()
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tPersonSupplier WHERE sName = 'Flour Mill' AND IsDeleted = 0")))
            Assert.Equal("Supplier Already Exists in Database", s.Messages.Last())
        End Using
    End Sub

    ''' <summary>
    ''' Money Types, Delivery Fees, Tax Types, Users, Variations, Metrics and Suppliers: after Add New
    ''' and Cancel, a row changed and saved is updated, no row added.
    ''' </summary>
    <Fact>
    Public Sub SetupLists_AddNewThenCancel_TheNextSaveUpdatesTheRow()
        Using s As New BrabeLioSession()
            ' Two rows per list so each edit can hit the first seeded row. tUser already holds the
            ' admin, which gives the count of 3 users asserted below.
            s.Execute("INSERT INTO tMoneyType (Descr, dAmount) VALUES ('Note 10', 10), ('Note 20', 20); " &
                      "INSERT INTO tDeliveryFee (Amount) VALUES (2), (3); " &
                      "INSERT INTO tTaxType (Descr, dValue) VALUES ('VAT 24', 24), ('VAT 13', 13); " &
                      "INSERT INTO tUser (UserName, sIDPassword) VALUES ('Ann', '333'), ('Bob', '222'); " &
                      "INSERT INTO tVariation (Descr) VALUES ('Normal'), ('Large'); " &
                      "INSERT INTO tMetric (Descr) VALUES ('Kilo'), ('Litre'); " &
                      "INSERT INTO tPersonSupplier (sName) VALUES ('Flour Mill'), ('Dairy')")
            Dim frm As frmSetup = OpenSetup(s)
            ' USA makes the supplier button usable for the last list.
            frm.cmbPostCodeCountry.SelectedItem = "USA"
            AnswerNested(Of frmMoneyType)(Sub(t) AddNewCancelThenEdit(t, t.grdMoneyType, "Descr", "Note 10", Sub() t.txtdAmount.Value = 15))
            Click(frm.btnMoneyType)
            ' Delivery fees are picked by ID; the ID from Scalar is compared as text by SelectRow.
            AnswerNested(Of frmDeliveryFee)(Sub(t) AddNewCancelThenEdit(t, t.grdDeliveryFee, "ID", s.Scalar("SELECT ID FROM tDeliveryFee WHERE Amount = 2"), Sub() t.txtAmount.Value = 2.5D))
            Click(frm.btnDeliveryFee)
            AnswerNested(Of frmTaxType)(Sub(t) AddNewCancelThenEdit(t, t.grdTaxType, "Descr", "VAT 24", Sub() t.txtdValue.Value = 23))
            Click(frm.btnTaxType)
            AnswerNested(Of frmUser)(Sub(t) AddNewCancelThenEdit(t, t.grdUser, "UserName", "Bob", Sub() t.txtUserName.Text = "Bobby"))
            Click(frm.btnUser)
            AnswerNested(Of frmVariation)(Sub(t) AddNewCancelThenEdit(t, t.grdVariation, "Descr", "Normal", Sub() t.txtDescr.Text = "Regular"))
            Click(frm.btnVariation)
            AnswerNested(Of frmMetric)(Sub(t) AddNewCancelThenEdit(t, t.grdMetric, "Descr", "Kilo", Sub() t.txtDescr.Text = "Kg"))
            Click(frm.btnMetric)
            AnswerNested(Of frmPersonSupplier)(Sub(t) AddNewCancelThenEdit(t, t.grdPersonSupplier, "sName", "Flour Mill", Sub() t.txtsName.Text = "Mill"))
            Click(frm.btnSupplier)
            frm.Close()
            ' Builds COUNT(*) queries from a table name with an optional WHERE part.
            Dim Rows = Function(sFrom As String) CInt(s.Scalar("SELECT COUNT(*) FROM " & sFrom))
            ' Each pair is the total row count and the count of rows with the new value. For money
            ' types, {2, 1} means no row was added by Add New and Cancel and exactly one row now
            ' holds 15.
            Assert.Equal({2, 1}, {Rows("tMoneyType"), Rows("tMoneyType WHERE Descr = 'Note 10' AND dAmount = 15")})
            Assert.Equal({2, 1}, {Rows("tDeliveryFee"), Rows("tDeliveryFee WHERE Amount = 2.5")})
            Assert.Equal({2, 1}, {Rows("tTaxType"), Rows("tTaxType WHERE Descr = 'VAT 24' AND dValue = 23")})
            Assert.Equal({3, 1}, {Rows("tUser"), Rows("tUser WHERE UserName = 'Bobby' AND sIDPassword = '222'")})
            Assert.Equal({2, 1}, {Rows("tVariation"), Rows("tVariation WHERE Descr = 'Regular'")})
            Assert.Equal({2, 1}, {Rows("tMetric"), Rows("tMetric WHERE Descr = 'Kg'")})
            Assert.Equal({2, 1}, {Rows("tPersonSupplier"), Rows("tPersonSupplier WHERE sName = 'Mill'")})
        End Using
    End Sub

    ''' <summary>
    ''' Tax Types: a typed value dropped by Cancel, by Add New and Cancel, or by a refused duplicate is
    ''' not stored by the next change of the name alone, which keeps the value the box shows; a typed
    ''' value is stored.
    ''' </summary>
    <Fact>
    Public Sub TaxTypes_ARenameAfterADroppedValue_StoresTheShownValue()
        Using s As New BrabeLioSession()
            s.Execute("INSERT INTO tTaxType (Descr, dValue) VALUES ('VAT 24', 24), ('VAT 13', 13)")
            Dim frm As frmSetup = OpenSetup(s)
            AnswerNested(Of frmTaxType)(Sub(t)
                                            ' Key by key into the box, as the keyboard types, then out of it to the button.
                                            Dim TypeThenClick = Sub(sValue As String, btn As Button)
                                                                    ' Focus goes into the spin box first. Its first
                                                                    ' TextBox child gets each prefix of the value in
                                                                    ' turn, "2" then "20" for "20", the way key presses
                                                                    ' arrive, rather than setting Value. Focus then
                                                                    ' moves to the button before the click, so the box
                                                                    ' is left before the handler runs.
                                                                    t.txtdValue.Focus()
                                                                    For i As Integer = 1 To sValue.Length
                                                                        t.txtdValue.Controls.OfType(Of TextBox)().First().Text = sValue.Substring(0, i)
                                                                    Next
                                                                    btn.Focus()
                                                                    btn.PerformClick()
                                                                End Sub
                                            ' Changes only the name and saves. Whatever value the
                                            ' box shows at that point is what Save sends with the
                                            ' name.
                                            Dim Rename = Sub(sName As String)
                                                             t.txtDescr.Text = sName
                                                             t.btnSave.PerformClick()
                                                         End Sub
                                            ' VAT 24 selected, 20 typed and Cancel pressed: the
                                            ' renamed VAT 24a must keep 24.
                                            SelectRow(t.grdTaxType, "Descr", "VAT 24")
                                            TypeThenClick("20", t.btnCancel)
                                            Rename("VAT 24a")
                                            ' After a Save the first row, VAT 13, is selected.
                                            t.btnAdd.PerformClick()
                                            t.txtDescr.Text = "Junk"
                                            TypeThenClick("7", t.btnCancel)
                                            Rename("VAT 13a")
                                            t.btnAdd.PerformClick()
                                            ' Differs from VAT 13a only by case and a trailing
                                            ' space, so this save is refused as a duplicate. The
                                            ' typed 5 is then dropped, and the rename to VAT 13b
                                            ' must still store 13.
                                            t.txtDescr.Text = "vat 13a "
                                            TypeThenClick("5", t.btnSave)
                                            Rename("VAT 13b")
                                            ' The last case stores a typed value, 6, for a new
                                            ' type, so typing through the box is shown to work
                                            ' when nothing drops it.
                                            t.btnAdd.PerformClick()
                                            t.txtDescr.Text = "VAT 6"
                                            TypeThenClick("6", t.btnSave)
                                            t.btnClose.PerformClick()
                                        End Sub)
            Click(frm.btnTaxType)
            frm.Close()
            Dim Value = Function(sDescr As String) CDec(s.Scalar("SELECT dValue FROM tTaxType WHERE Descr = @p0", sDescr))
            Assert.Equal({24D, 13D, 6D}, {Value("VAT 24a"), Value("VAT 13b"), Value("VAT 6")})
        End Using
    End Sub

    ''' <summary>
    ''' Tables: an area with its tables and seats; a second area of the same name is refused.
    ''' </summary>
    <Fact>
    Public Sub TableAreas_HoldTheirTables_ADuplicateIsRefused()
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            AnswerNested(Of frmTable)(Sub(t)
                                      t.btnAdd.PerformClick()
                                      t.txtDescr.Text = "Garden"
                                      AnswerNested(Of frmTableDetail)(Sub(d)
                                                                      d.txtDescr.Text = "G1"
                                                                      ' The seat number is set through Value here, unlike
                                                                      ' the typed digit in the spin-box screen test.
                                                                      d.txtdSeatNo.Value = 4
                                                                      d.btnReturnSelected.PerformClick()
                                                                  End Sub)
                                      t.btnAddDetail.PerformClick()
                                      t.btnSave.PerformClick()
                                      t.btnClose.PerformClick()
                                  End Sub)
            Click(frm.btnTable)
            AnswerNested(Of frmTable)(Sub(t)
                                          t.btnAdd.PerformClick()
                                          ' Lower case with a trailing space still counts as the
                                          ' same area. Counting non-deleted areas gives 1 only if
                                          ' it was refused.
                                          t.txtDescr.Text = "garden "
                                          t.btnSave.PerformClick()
                                          t.btnClose.PerformClick()
                                      End Sub)
            Click(frm.btnTable)
            frm.Close()
            Assert.Equal("Area Already Exists in Database", s.Messages.LastOrDefault())
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tTableArea WHERE IsDeleted = 0")))
            Assert.Equal(4D, CDec(s.Scalar("SELECT t.dSeatNo FROM tTable t JOIN tTableArea a ON a.ID = t.TableAreaID WHERE a.Descr = 'Garden' AND t.Descr = 'G1'")))
        End Using
    End Sub

    ''' <summary>
    ''' Tables: a new area keeps the tables left in it when one was deleted before its first save.
    ''' </summary>
    <Fact>
    Public Sub TableAreas_NewAreaWithADeletedTable_KeepsTheOthers()
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            AnswerNested(Of frmTable)(Sub(t)
                                          t.btnAdd.PerformClick()
                                          t.txtDescr.Text = "Garden"
                                          ' Two tables, each added through its own detail dialog,
                                          ' before the area is first saved.
                                          For Each sTable As String In {"G1", "G2"}
                                              AnswerNested(Of frmTableDetail)(Sub(d)
                                                                                  d.txtDescr.Text = sTable
                                                                                  d.btnReturnSelected.PerformClick()
                                                                              End Sub)
                                              t.btnAddDetail.PerformClick()
                                          Next
                                          ' G2 is deleted while the area is still unsaved; the
                                          ' save that follows must store G1 alone.
                                          SelectRow(t.grdTable, "Descr", "G2")
                                          t.btnDeleteDetail.PerformClick()
                                          t.btnSave.PerformClick()
                                          t.btnClose.PerformClick()
                                      End Sub)
            Click(frm.btnTable)
            frm.Close()
            ' The query gives the smallest table name, a slash and the count. One row G1 gives
            ' G1/1; G1 and G2 would give G1/2. No rows would give /0, since ISNULL turns the
            ' missing name into an empty string.
            Assert.Equal("G1/1", s.Scalar("SELECT ISNULL(MIN(t.Descr), '') + '/' + CAST(COUNT(*) AS VARCHAR(5)) FROM tTable t JOIN tTableArea a ON a.ID = t.TableAreaID WHERE a.Descr = 'Garden'"))
        End Using
    End Sub

    ''' <summary>
    ''' Users (the admin's button): a new user with its log-on code gets the admin's catalogue
    ''' layout and the setup right; the same name again is refused.
    ''' </summary>
    <Fact>
    Public Sub Users_NewUserGetsTheAdminLayoutAndRights()
        Using s As New BrabeLioSession()
            ' A group with a layout row for the admin, user 1, gives the new user something to
            ' copy. iColumn 2 is the value checked on the copy.
            Dim GroupID As Decimal = CDec(s.Scalar("INSERT INTO tFoodGroup (Descr, bActive) VALUES ('Pizzas', 1); SELECT SCOPE_IDENTITY()"))
            s.Execute("INSERT INTO tFoodGroupUser (FoodGroupID, UserID, iOrder, iColumn, iColor, iCatalogStyle) VALUES (@p0, 1, 3, 2, 255, 3)", GroupID)
            Dim frm As frmSetup = OpenSetup(s)
            ' Two rounds with the same name and code; the second must be refused.
            For i As Integer = 1 To 2
                AnswerNested(Of frmUser)(Sub(t)
                                         t.btnAdd.PerformClick()
                                         t.txtUserName.Text = "Maria"
                                         t.txtsIDPassword.Text = "123"
                                         t.btnSave.PerformClick()
                                         t.btnClose.PerformClick()
                                     End Sub)
                Click(frm.btnUser)
            Next
            Assert.Equal("User Already Exists in Database", s.Messages.Last())
            Dim UserID As Decimal = CDec(s.Scalar("SELECT ID FROM tUser WHERE UserName = 'Maria' AND sIDPassword = '123'"))
            Assert.Equal(2, CInt(s.Scalar("SELECT iColumn FROM tFoodGroupUser WHERE UserID = @p0 AND FoodGroupID = @p1", UserID, GroupID)))

            AnswerNested(Of frmUser)(Sub(t)
                                     ' The user is found by its ID. The rights dialog opens from
                                     ' btnUserRights for the selected row, so its answer is
                                     ' registered before that press.
                                     SelectRow(t.grdUser, "ID", UserID)
                                     AnswerNested(Of frmUserRight)(Sub(r)
                                                                   r.chkAllowSetupAccess.Checked = True
                                                                   r.btnSave.PerformClick()
                                                               End Sub)
                                     t.btnUserRights.PerformClick()
                                     t.btnClose.PerformClick()
                                 End Sub)
            Click(frm.btnUser)
            frm.Close()
            ' The setup right is stored as a row with iRightType 1 and iLevel 1 for the new user.
            Assert.Equal(1, CInt(s.Scalar("SELECT iLevel FROM tUserRight WHERE UserID = @p0 AND iRightType = 1", UserID)))
        End Using
    End Sub

    ''' <summary>
    ''' A user added in Setup, given the setup right there, works at once: picked with Util, Select
    ''' User, the Util bar opens for him with Setup open to him, without a restart.
    ''' </summary>
    <Fact>
    Public Sub Users_ANewUserWorksAtOnceWithTheRightsGiven()
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            AnswerNested(Of frmUser)(Sub(t)
                                     t.btnAdd.PerformClick()
                                     t.txtUserName.Text = "Maria"
                                     t.txtsIDPassword.Text = "123"
                                     t.btnSave.PerformClick()
                                     ' The user just saved is selected by name, so the rights that
                                     ' follow are given to it.
                                     SelectRow(t.grdUser, "UserName", "Maria")
                                     AnswerNested(Of frmUserRight)(Sub(r)
                                                                   r.chkAllowSetupAccess.Checked = True
                                                                   r.btnSave.PerformClick()
                                                                   r.btnClose.PerformClick()
                                                               End Sub)
                                     t.btnUserRights.PerformClick()
                                     t.btnClose.PerformClick()
                                 End Sub)
            Click(frm.btnUser)
            frm.Close()
            ' The Util bar is opened, the new user is picked with its code, and the bar is opened
            ' again, all in the same session with no g_Init in between.
            s.Main.btnUtil.PerformClick()
            s.Answer(Of frmPasswordSelectUser)(Sub(f) BrabeLioSession.TypeCode(f, "123"))
            s.Main._UtilForm.btnSelectUser.PerformClick()
            s.Main.btnUtil.PerformClick()
            Assert.True(s.Main._UtilForm.Visible)
            Assert.True(s.Main._UtilForm.btnSetup.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' Wizard Customer Duplication: two customers with one phone are found, the second is merged
    ''' into the first (its address moves over, it is marked deleted); Next with one customer left
    ''' in the group is refused.
    ''' </summary>
    <Fact>
    Public Sub DuplicateCustomers_AreMergedByTheWizard()
        Using s As New BrabeLioSession()
            ' Two customers whose default contacts share one phone number, the match the wizard is
            ' expected to find.
            Dim KeepID As Decimal = CDec(s.Scalar("INSERT INTO tCustomer (Descr, sEmail) VALUES ('Nick', ''); SELECT SCOPE_IDENTITY()"))
            Dim DropID As Decimal = CDec(s.Scalar("INSERT INTO tCustomer (Descr, sEmail) VALUES ('Nikos', ''); SELECT SCOPE_IDENTITY()"))
            s.Execute("INSERT INTO tCustomerContact (CustomerID, sName, sPhone, IsDefault) VALUES (@p0, 'Nick', '2101234567', 1)", KeepID)
            Dim ContactID As Decimal = CDec(s.Scalar("INSERT INTO tCustomerContact (CustomerID, sName, sPhone, IsDefault) VALUES (@p0, 'Nikos', '2101234567', 1); SELECT SCOPE_IDENTITY()", DropID))
            Dim frm As frmSetup = OpenSetup(s)
            ' All four step answers are registered before the single click. Each waits on its own
            ' timer until its step is visible.
            AnswerNested(Of frmDuplicateCustWiz1)(Sub(w)
                                                      w.btnStart.PerformClick()
                                                      ' The search runs after Start returns, so the answer
                                                      ' pumps until Next is enabled and the grid has rows.
                                                      WaitFor(Function() w.btnNext.Enabled AndAlso w.gridDuplicates.Rows.Count > 0)
                                                      SelectRow(w.gridDuplicates, "CustomerID", KeepID)
                                                      w.btnNext.PerformClick()
                                                  End Sub)
            ' Removing the dropped customer leaves one in the group, so the first Next is refused
            ' with the message checked at the end. Adding the customer back from gridCustomers
            ' lets the second Next go on.
            AnswerNested(Of frmDuplicateCustWiz2)(Sub(w)
                                                      SelectRow(w.gridDuplicates, "ID", DropID)
                                                      w.btnRemove.PerformClick()
                                                      w.btnNext.PerformClick()
                                                      SelectRow(w.gridCustomers, "ID", DropID)
                                                      w.btnAdd.PerformClick()
                                                      w.btnNext.PerformClick()
                                                  End Sub)
            AnswerNested(Of frmDuplicateCustWiz3)(Sub(w)
                                                      ' The customer kept is chosen here; the other is
                                                      ' merged into it.
                                                      SelectRow(w.gridDuplicates, "ID", KeepID)
                                                      w.btnNext.PerformClick()
                                                  End Sub)
            AnswerNested(Of frmDuplicateCustWiz4)(Sub(w) w.btnFinish.PerformClick())
            Click(frm.btnDuplicateCustomers)
            frm.Close()
            Assert.Contains("You need to select at least 2 rows to continue.", s.Messages)
            ' The merged customer is only marked deleted; the row stays, and its contact now
            ' points at the kept customer.
            Assert.True(CBool(s.Scalar("SELECT isdeleted FROM tCustomer WHERE ID = @p0", DropID)))
            Assert.False(CBool(s.Scalar("SELECT isdeleted FROM tCustomer WHERE ID = @p0", KeepID)))
            Assert.Equal(KeepID, CDec(s.Scalar("SELECT CustomerID FROM tCustomerContact WHERE ID = @p0", ContactID)))
        End Using
    End Sub

    ''' <summary>
    ''' Wizard Customer Duplication: a search that finds no duplicates ends, so Next and New
    ''' Duplicate can be pressed again.
    ''' </summary>
    <Fact>
    Public Sub DuplicateCustomers_NoneFound_TheWizardGoesOn()
        Using s As New BrabeLioSession()
            s.Execute("INSERT INTO tCustomer (Descr, sEmail) VALUES ('Nick', ''), ('Anna', '')")
            Dim frm As frmSetup = OpenSetup(s)
            Dim bDone As Boolean = False
            AnswerNested(Of frmDuplicateCustWiz1)(Sub(w)
                                                      w.btnStart.PerformClick()
                                                      ' Waits until the search has ended and Next is
                                                      ' enabled again, for at most 10 s.
                                                      WaitFor(Function() w.btnNext.Enabled)
                                                      ' Read before Close, because the state of the
                                                      ' buttons and the grid is what the test checks.
                                                      bDone = w.btnNext.Enabled AndAlso w.btnNewDuplicate.Enabled AndAlso w.gridDuplicates.Rows.Count = 0
                                                      w.Close()
                                                  End Sub)
            Click(frm.btnDuplicateCustomers)
            frm.Close()
            Assert.True(bDone)
        End Using
    End Sub

    ''' <summary>
    ''' Wizard Customer Duplication: Back from the second step gives the customers back with their
    ''' addresses, so the same group picked again still merges them.
    ''' </summary>
    <Fact>
    Public Sub DuplicateCustomers_BackThenMergeAgain_MovesTheAddress()
        Using s As New BrabeLioSession()
            Dim KeepID As Decimal = CDec(s.Scalar("INSERT INTO tCustomer (Descr, sEmail) VALUES ('Nick', ''); SELECT SCOPE_IDENTITY()"))
            Dim DropID As Decimal = CDec(s.Scalar("INSERT INTO tCustomer (Descr, sEmail) VALUES ('Nikos', ''); SELECT SCOPE_IDENTITY()"))
            s.Execute("INSERT INTO tCustomerContact (CustomerID, sName, sPhone, IsDefault) VALUES (@p0, 'Nick', '2101234567', 1)", KeepID)
            Dim ContactID As Decimal = CDec(s.Scalar("INSERT INTO tCustomerContact (CustomerID, sName, sPhone, IsDefault) VALUES (@p0, 'Nikos', '2101234567', 1); SELECT SCOPE_IDENTITY()", DropID))
            Dim frm As frmSetup = OpenSetup(s)
            ' The same group choice is used for both rounds.
            Dim PickGroup As Action(Of frmDuplicateCustWiz1) =
                Sub(w)
                    w.btnStart.PerformClick()
                    WaitFor(Function() w.btnNext.Enabled AndAlso w.gridDuplicates.Rows.Count > 0)
                    SelectRow(w.gridDuplicates, "CustomerID", KeepID)
                    w.btnNext.PerformClick()
                End Sub
            AnswerNested(Of frmDuplicateCustWiz1)(PickGroup)
            AnswerNested(Of frmDuplicateCustWiz2)(Sub(w)
                                                      ' The second round is answered once this step has closed.
                                                      AnswerNested(Of frmDuplicateCustWiz1)(PickGroup)
                                                      ' In the second round the group is passed on
                                                      ' unchanged. It must still hold both customers with
                                                      ' their addresses for the merge to move the contact.
                                                      AnswerNested(Of frmDuplicateCustWiz2)(Sub(w2) w2.btnNext.PerformClick())
                                                      ' Back is pressed last, after the answers for the
                                                      ' next round are in place.
                                                      w.btnBack.PerformClick()
                                                  End Sub)
            ' The first round never reaches step three, so one answer here serves the second
            ' round.
            AnswerNested(Of frmDuplicateCustWiz3)(Sub(w)
                                                      SelectRow(w.gridDuplicates, "ID", KeepID)
                                                      w.btnNext.PerformClick()
                                                  End Sub)
            AnswerNested(Of frmDuplicateCustWiz4)(Sub(w) w.btnFinish.PerformClick())
            Click(frm.btnDuplicateCustomers)
            frm.Close()
            Assert.True(CBool(s.Scalar("SELECT isdeleted FROM tCustomer WHERE ID = @p0", DropID)))
            Assert.Equal(KeepID, CDec(s.Scalar("SELECT CustomerID FROM tCustomerContact WHERE ID = @p0", ContactID)))
        End Using
    End Sub

    ''' <summary>
    ''' The day close's hidden FTP settings: a press on the backup path held over 5 s asks the admin
    ''' password and opens them; a press let go sooner opens nothing.
    ''' </summary>
    <Fact>
    Public Sub DayCloseFtpSettings_OpenOnlyAfterALongPressOnTheBackupPath()
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            ' The backup path box is on this page. Selecting it makes the box visible as it would
            ' be for a press.
            frm.TabControl1.SelectedTab = frm.TabPage5
            ' OnMouseDown and OnMouseUp are protected, so they are invoked by reflection with a
            ' left-button event at 5,5 in the box. This raises the mouse handlers without a real
            ' pointer.
            Dim Mouse As Action(Of String) = Sub(sEvent) GetType(Control).GetMethod(sEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.txtBackupPath, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            s.Answer(Of frmPasswordSelectUser)(Sub(p) BrabeLioSession.TypeCode(p, "0000"))
            s.Answer(Of frmWebFTP)(Sub(f)
                                       f.txtAnEmail.Text = "shop@mail.example"
                                       Leave(f.txtAnEmail)
                                       f.btnClose.PerformClick()
                                   End Sub)
            ' A press held about 2 s and then released, followed by 5 s of waiting. Both answers
            ' must still be pending afterwards, so nothing opened.
            Mouse("OnMouseDown")
            WaitFor(Function() False, 2)
            Mouse("OnMouseUp")
            WaitFor(Function() False, 5)
            Assert.Equal(2, s.PendingAnswers)

            ' This press is never released. The wait ends once both answers, password and FTP
            ' form, have been used, or after 10 s.
            Mouse("OnMouseDown")
            WaitFor(Function() s.PendingAnswers = 0, 10)
            frm.Close()
            ' The e-mail entered in the FTP form is stored as AnEmail once the box is left.
            Assert.Equal("shop@mail.example", Param(s, "AnEmail"))
        End Using
    End Sub

    ''' <summary>
    ''' Web options: a latitude, the pickup switch, the default language and the opening
    ''' time are stored, shown when Setup opens again, and sent by Synch to the web shop.
    ''' </summary>
    <Fact>
    Public Sub WebOptions_AreShownAgainAndSentBySynch()
        Using s As New BrabeLioSession()
            ' A random four-digit suffix makes the latitude differ from any value the web shop may
            ' hold from an earlier run. The read-back below can then only match what this run
            ' sent.
            Dim sLatitude As String = "37.9" & New Random().Next(1000, 9999).ToString
            Dim frm1 As frmSetup = OpenSetup(s)
            frm1.txtWebStoreLatitude.Text = sLatitude
            Leave(frm1.txtWebStoreLatitude)
            frm1.chkAllowPickupFromWebsite.Checked = True
            ' Index 2 is shown as Greek when Setup opens again and is sent to the web shop as el.
            frm1.cmbWebDefaultLanguage.SelectedIndex = 2
            frm1.dtWebPageOpenTime.Value = New Date(2026, 1, 1, 9, 30, 0)
            frm1.Close()

            Dim frm2 As frmSetup = OpenSetup(s)
            Assert.Equal(sLatitude, frm2.txtWebStoreLatitude.Text)
            Assert.Equal("Yes", frm2.chkAllowPickupFromWebsite.Text)
            Assert.Equal("Greek", frm2.cmbWebDefaultLanguage.Text)
            ' Only hours and minutes are compared, so the date part set on the picker plays no
            ' part.
            Assert.Equal("09:30", frm2.dtWebPageOpenTime.Value.ToString("HH:mm"))
            Click(frm2.btnSynch)
            frm2.Close()
            Using wc As New Net.WebClient
                ' Synch's result is read back from the local web shop's store XML. Each param
                ' element's key attribute maps to its str2 attribute; ToDictionary throws if a key
                ' appears twice.
                Dim dParams = XElement.Parse(wc.DownloadString("http://127.0.0.1:8085/store.xml")).Elements("param").ToDictionary(Function(r) r.@key, Function(r) r.@str2)
                Assert.Equal(sLatitude, dParams("WebStoreLatitude"))
                Assert.Equal("1", dParams("AllowPickupFromWebsite"))
                Assert.Equal("el", dParams("WebLanguage1"))
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Switches show their setting when Setup opens, also where it is the designer's value: POS mode
    ''' switched on (in the UK) and Keep Historical Data left off.
    ''' </summary>
    <Fact>
    Public Sub Switches_ShowTheirSettingWhenSetupOpensAgain()
        Using s As New BrabeLioSession()
            Dim frm1 As frmSetup = OpenSetup(s)
            ' The switch is changed on one form, and a second form shows whether its caption
            ' follows the stored setting.
            frm1.chkPOSMode.Checked = True
            frm1.Close()
            Dim frm2 As frmSetup = OpenSetup(s)
            Assert.Equal("POS Mode Enabled", frm2.chkPOSMode.Text)
            ' Keep Historical Data was never changed, so this checks the caption shown for a
            ' setting left at its stored value.
            Assert.Equal("No", frm2.chkKeepHistoricalData.Text)
            frm2.Close()
        End Using
    End Sub

    ''' <summary>
    ''' libc entry points for a pseudo-terminal: open a master, grant and unlock its slave, get the
    ''' slave's name, and link a serial port name to it.
    ''' </summary>
    Private Declare Function posix_openpt Lib "libc" (ByVal flags As Integer) As Integer
    Private Declare Function grantpt Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function unlockpt Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function ptsname Lib "libc" (ByVal fd As Integer) As IntPtr
    Private Declare Function symlink Lib "libc" (ByVal target As String, ByVal link As String) As Integer

    ''' <summary>
    ''' Detect Modems comes back on a port where nothing answers (a pseudo-terminal nobody reads).
    ''' </summary>
    <Fact>
    Public Sub DetectModems_PortThatNeverAnswers_ComesBack()
        Using s As New BrabeLioSession()
            Dim fd As Integer = posix_openpt(2)
            ' grantpt and unlockpt each return 0 on success and -1 on failure, so a sum of 0 means
            ' both succeeded.
            Assert.Equal(0, grantpt(fd) + unlockpt(fd))
            ' Any link left at this name is removed first, since symlink fails when the name
            ' exists.
            File.Delete("/dev/ttyUSB14")
            ' ptsname returns a pointer to the slave device's name, read as an ANSI string.
            ' Linking the port name to it puts a port on the list where nothing reads or answers.
            Assert.Equal(0, symlink(Runtime.InteropServices.Marshal.PtrToStringAnsi(ptsname(fd)), "/dev/ttyUSB14"))
            Try
                Dim frm As frmSetup = OpenSetup(s)
                Dim sw As Stopwatch = Stopwatch.StartNew()
                Click(frm.btnDetectModems)
                ' Detection must come back within 10 s even though the port never replies.
                Assert.InRange(sw.Elapsed.TotalSeconds, 0, 10)
                ' The negative lookahead passes only if the port's line in the diagnostics is not
                ' followed by Modem, so the silent port is listed but not taken for a modem.
                Assert.Matches("/dev/ttyUSB14: (?!Modem)", frm.txtModemDiag.Text)
                frm.Close()
            Finally
                ' In Finally, so the link is removed even when an assert fails.
                File.Delete("/dev/ttyUSB14")
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Users: Add New User while a user is selected refuses the selected user's name.
    ''' </summary>
    <Fact>
    Public Sub Users_AddNewUserWithAUserSelected_RefusesItsName()
        Using s As New BrabeLioSession()
            Dim frm As frmSetup = OpenSetup(s)
            AnswerNested(Of frmUser)(Sub(t)
                                         ' Two rounds with the same name but different codes.
                                         ' After the first save, the stored Waiter row is
                                         ' selected, so the second Add New starts with that user
                                         ' selected.
                                         For Each sCode As String In {"111", "222"}
                                             t.btnAdd.PerformClick()
                                             t.txtUserName.Text = "Waiter"
                                             t.txtsIDPassword.Text = sCode
                                             t.btnSave.PerformClick()
                                             SelectRow(t.grdUser, "UserName", "Waiter")
                                         Next
                                         t.btnClose.PerformClick()
                                     End Sub)
            Click(frm.btnUser)
            frm.Close()
            Assert.Equal("User Already Exists in Database", s.Messages.LastOrDefault())
            ' One Waiter row shows the second save was refused although its log-on code differed.
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tUser WHERE UserName = 'Waiter'")))
        End Using
    End Sub

    ''' <summary>
    ''' A group made by Setup's Cataloge Group has no layout row: Change Color For Current User still
    ''' opens the colour dialog and stores the colour for the user.
    ''' </summary>
    <Fact>
    Public Sub FoodGroup_NewGroup_ColourIsStoredForTheUser()
        ' The timer runs for the whole test and answers the colour dialog that btnColor opens. It
        ' finds visible forms whose type is named DialogForm. Through the private owner field it
        ' reaches the ColorDialog, sets the colour, and presses its private okButton.
        Using s As New BrabeLioSession(), tmr As New Timer With {.Interval = 200, .Enabled = True}
            AddHandler tmr.Tick, Sub()
                                     ' ToList copies the matching forms first. Pressing OK closes
                                     ' a form, which changes Application.OpenForms during the
                                     ' loop.
                                     For Each dlg As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Visible).ToList()
                                         Dim cd As ColorDialog = CType(dlg.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), ColorDialog)
                                         cd.Color = Color.FromArgb(255, 200, 0, 0)
                                         CType(GetType(ColorDialog).GetField("okButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(cd), Button).PerformClick()
                                     Next
                                 End Sub
            Dim frmS As frmSetup = OpenSetup(s)
            ' Queued before the click, for the Yes/No box that Cataloge Group shows on the way to
            ' making the group.
            s.MessageAnswers.Enqueue(DialogResult.Yes)
            Click(frmS.btnCatalogeGroup)
            frmS.Close()
            ' MAX(ID) takes the newest group named New Group in case more than one exists.
            Dim GroupID As Decimal = CDec(s.Scalar("SELECT MAX(ID) FROM tFoodGroup WHERE Descr = 'New Group'"))
            Using frm As New frmFoodGroup(GroupID, 1)
                frm.Show()
                ' The timer answers the dialog with ARGB 255,200,0,0. ToArgb of that colour is hex
                ' FFC80000, which as a signed Int32 is -3670016, the number iColor must hold.
                frm.btnColor.PerformClick()
            End Using
            Assert.Equal(Color.FromArgb(255, 200, 0, 0).ToArgb(), CInt(s.Scalar("SELECT iColor FROM tFoodGroupUser WHERE FoodGroupID = @p0 AND UserID = 1", GroupID)))
        End Using
    End Sub

End Class
