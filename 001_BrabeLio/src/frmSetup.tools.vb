' Runs the tool and web actions of the setup form. Text fields save their values to named database
' parameters through g_DBParameter, on Validated or, for the modem commands, on every change.
' Buttons open an SQL window, add a food group, back up the database, send a web database script,
' and push local tables to the web server through clsSynch. Several actions first show
' frmPasswordSelectUser, preset with the password of the user whose ID is 1 or a fixed value when
' that is empty, and go on only when _OK is True. A sync holds m_SynchClass, sets m_Synching and
' disables TabControl1, and its Finally block undoes all three. Option Compare Text makes every
' string = and <> here ignore case.
Option Compare Text

Imports System.IO
Imports System.Security.AccessControl
Imports System.Data.SqlClient
Imports System.Data.Linq.SqlClient

Partial Public Class frmSetup
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Serves both btnSQL and btnSQLSelect. The password form is preset with a fixed value rather
    ''' than the stored admin password, and SQLSelectTXT opens only when that form reports _OK.
    ''' </summary>
    Private Sub btnSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSQL.Click, btnSQLSelect.Click
        Try
            Dim frmPW As New frmPasswordSelectUser
            frmPW._PreselectPassword = "013579"
            frmPW.ShowDialog()

            If frmPW._OK Then
                Dim frmSql As New SQLSelectTXT(False)
                frmSql.ShowDialog()
                ' Disposed on close, so its timer stops and no longer takes the rows of a later window.
                frmSql.Dispose()
            End If
        Catch ex As Exception
            ' Failures while opening either window end here and are shown through g_ErrorMessage,
            ' so the click never throws to the caller.
            g_ErrorMessage("sql select", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs only after a Yes to the prompt. It inserts one tFoodGroup named "New Group" with
    ''' bActive False through a new data context for this click. A database error is shown through
    ''' g_ErrorMessage and nothing is inserted.
    ''' </summary>
    Private Sub btnNewCatalogeGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCatalogeGroup.Click
        If MessageBox.Show("Are you sure you want to create a new group?", "Create New Group", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            Try
                Dim dtb As New BrabeLioDataContext(g_strConnectionString)
                Dim grp As New tFoodGroup
                grp.Descr = "New Group"
                grp.bActive = False
                dtb.tFoodGroups.InsertOnSubmit(grp)
                dtb.SubmitChanges()
            Catch ex As Exception
                g_ErrorMessage("creating cataloge group", ex.Message, "Attention", False)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Starts a long press on the backup path box by recording the time and which button is down.
    ''' Timer1_Tick later compares the elapsed time against m_iLeftMouseDownTime. Buttons other than
    ''' left and right are not tracked.
    ''' </summary>
    Private Sub txtBackupPath_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBackupPath.MouseDown
        m_TimerStart = Now

        If e.Button = Windows.Forms.MouseButtons.Left Then
            m_bLeftMouseDown = True
        Else
            If e.Button = Windows.Forms.MouseButtons.Right Then
                m_bRightMouseDown = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Releasing the button ends the press before the threshold, so Timer1_Tick finds neither flag
    ''' set and does nothing.
    ''' </summary>
    Private Sub txtBackupPath_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBackupPath.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            m_bLeftMouseDown = False
        Else
            If e.Button = Windows.Forms.MouseButtons.Right Then
                m_bRightMouseDown = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the path as BackupPath when the box loses focus after validation. btnBackup_Click
    ''' reads the box text itself, not this parameter.
    ''' </summary>
    Private Sub txtBackupPath_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBackupPath.Validated
        With txtBackupPath
            g_DBParameter.SetDBParameter("BackupPath", .Text, False, False)
        End With
    End Sub

    ''' <summary>
    ''' Acts on a long press of either mouse button in txtBackupPath, with the same threshold for
    ''' both. For example, if m_iLeftMouseDownTime is 3 and the button has been held 3.5 seconds,
    ''' the admin password form is shown and, when it is confirmed, frmWebFTP opens. A release
    ''' before then clears the flags in txtBackupPath_MouseUp and nothing happens.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If m_bLeftMouseDown OrElse m_bRightMouseDown Then

            If Now.Subtract(m_TimerStart).TotalSeconds > m_iLeftMouseDownTime Then

                ' Both flags are cleared before any dialog opens. The timer keeps ticking while a
                ' modal dialog runs, and the MouseUp may never reach the text box, so without this
                ' a second password form would open on the next tick.
                m_bLeftMouseDown = False
                m_bRightMouseDown = False

                ' Any error reading the user or opening the forms is discarded with no message.
                Try
                    Dim dtb As New BrabeLioDataContext(g_strConnectionString)
                    Dim AdminUser As tUser = (From t In dtb.tUsers Where t.ID = 1).FirstOrDefault

                    If AdminUser IsNot Nothing Then
                        Dim frmPW As New frmPasswordSelectUser

                        ' A blank or missing stored password falls back to a fixed preset, so the
                        ' check still has a value to compare against.
                        If g_GetFieldText(AdminUser.sPassword, "").Length > 0 Then
                            frmPW._PreselectPassword = g_GetFieldText(AdminUser.sPassword, "")
                        Else
                            frmPW._PreselectPassword = "9559"
                        End If

                        frmPW.ShowDialog()

                        If frmPW._OK Then
                            Dim frm As New frmWebFTP
                            frm.ShowDialog()

                        End If
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing whether historical data is kept requires the admin password and a second Yes on a
    ''' warning. Only then are the KeepHistoricalData parameter and g_bKeepHistoricalData updated
    ''' together. A refused password, a No, or no user with ID 1 puts the box back to
    ''' g_bKeepHistoricalData.
    ''' </summary>
    Private Sub chkKeepHistoricalData_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkKeepHistoricalData.CheckedChanged
        ' m_InitControls is True while the form fills its controls and while this handler reverts
        ' the box. Setting Checked raises this event again, and the guard stops that second run
        ' from prompting a second time.
        If Not m_InitControls Then

            Dim dtb As New BrabeLioDataContext(g_strConnectionString)
            Dim AdminUser As tUser = (From t In dtb.tUsers Where t.ID = 1).FirstOrDefault

            If AdminUser IsNot Nothing Then
                Dim frmPW As New frmPasswordSelectUser

                If g_GetFieldText(AdminUser.sPassword, "").Length > 0 Then
                    frmPW._PreselectPassword = g_GetFieldText(AdminUser.sPassword, "")
                Else
                    frmPW._PreselectPassword = "9559"
                End If

                frmPW.ShowDialog()

                If frmPW._OK Then
                    If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 37, "ALways Backup your database when changing this function." & vbNewLine & vbNewLine & _
                                                                         "By turning on and off this property at the next ""Close Of The Day"" you may loose ALL your historical data. " & vbNewLine & vbNewLine & _
                                                                         "Are you sure you want to continue?"), _
                                       "!!!  WARNING !!!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        If chkKeepHistoricalData.Checked Then
                            g_DBParameter.SetDBParameter("KeepHistoricalData", "1", False, False)
                            g_bKeepHistoricalData = True
                        Else
                            g_DBParameter.SetDBParameter("KeepHistoricalData", "0", False, False)
                            g_bKeepHistoricalData = False
                        End If
                    Else
                        ' Restores the box to the last saved state. The nested CheckedChanged run
                        ' skips the prompts but still refreshes the Yes/No text below.
                        m_InitControls = True
                        chkKeepHistoricalData.Checked = g_bKeepHistoricalData
                        m_InitControls = False
                    End If
                Else
                    m_InitControls = True
                    chkKeepHistoricalData.Checked = g_bKeepHistoricalData
                    m_InitControls = False

                End If
            Else
                m_InitControls = True
                chkKeepHistoricalData.Checked = g_bKeepHistoricalData
                m_InitControls = False
            End If

        End If

        ' Runs on every change, including loads and reverts, so the localized Yes/No caption
        ' always matches the box.
        If chkKeepHistoricalData.Checked Then
            chkKeepHistoricalData.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "Yes")
        Else
            chkKeepHistoricalData.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 9, "No")
        End If

    End Sub

    ''' <summary>
    ''' Each of the three custom order type names is saved under its own parameter,
    ''' OrderTypeCustom01 to 03, when its box is validated.
    ''' </summary>
    Private Sub txtOrderTypeCustom1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrderTypeCustom1.Validated
        With txtOrderTypeCustom1
            g_DBParameter.SetDBParameter("OrderTypeCustom01", .Text, False, False)
        End With
    End Sub

    Private Sub txtOrderTypeCustom2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrderTypeCustom2.Validated
        With txtOrderTypeCustom2
            g_DBParameter.SetDBParameter("OrderTypeCustom02", .Text, False, False)
        End With
    End Sub

    Private Sub txtOrderTypeCustom3_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOrderTypeCustom3.Validated
        With txtOrderTypeCustom3
            g_DBParameter.SetDBParameter("OrderTypeCustom03", .Text, False, False)
        End With
    End Sub

    ''' <summary>
    ''' Pushes changed data to the web. Every _Synch call gets False, while btnSynchAll_Click passes
    ''' True for the same steps. No password is asked here. A new clsSynch is made on each click, so
    ''' log and cancel state never carry over.
    ''' </summary>
    Private Sub btnSynch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSynch.Click
        m_SynchClass = New clsSynch
        ' Logging turns on only when chkLog is checked. Any failure to create the folder is
        ' ignored, and the sync then runs without _bLog being set.
        If chkLog.Checked Then

            Try
                If m_SynchClass._LogFile Is Nothing Then

                    If Not IO.Directory.Exists("log") Then
                        IO.Directory.CreateDirectory("log")
                    End If

                    ' The folder "log" is relative to the current directory. The name is the start
                    ' time to the second, for example log\2024_03_05__14_07_09.log, so two syncs
                    ' started in the same second share one name.
                    m_SynchClass._sLogFilename = "log\" & Now.ToString("yyyy_MM_dd__HH_mm_ss") & ".log"
                    m_SynchClass._bLog = True
                End If
            Catch ex As Exception

            End Try

        End If
        ' From here to the Finally block, an exception is discarded with no message.
        ' lblSynchStatus is then not cleared and keeps the last status clsSynch wrote.
        Try
            m_SynchClass._lblStatus = lblSynchStatus
            m_SynchClass._bCancel = False
            m_Synching = True
            TabControl1.Enabled = False
            ' _SynchParams runs first and unconditionally, before any table step. Each later step
            ' runs only while _bCancel is still False, so once it becomes True, from a step or
            ' from elsewhere while m_Synching is set, every remaining step is skipped.
            m_SynchClass._SynchParams()
            m_SynchClass._SynchStreet(False)

            If m_SynchClass._bCancel = False Then
                m_SynchClass._SynchPostCode(False)
            End If

            If m_SynchClass._bCancel = False Then
                m_SynchClass._SynchArea(False)
            End If

            If m_SynchClass._bCancel = False Then
                m_SynchClass._SynchVariation(False)
            End If


            If m_SynchClass._bCancel = False Then
                m_SynchClass._SynchFoodGroup(False)
            End If


            If m_SynchClass._bCancel = False Then
                m_SynchClass._SynchMetric(False)
            End If

            If m_SynchClass._bCancel = False Then
                m_SynchClass._SynchMaterial(False)
            End If


            If m_SynchClass._bCancel = False Then
                m_SynchClass._SynchFood(False)
            End If

            If m_SynchClass._bCancel = False Then
                m_SynchClass._SynchWebFooterItems(False)
            End If


            If m_SynchClass._bCancel = False Then
                m_SynchClass._SynchFoodWebLang(False)
            End If

            If m_SynchClass._bCancel = False Then
                m_SynchClass._SynchFoodGroupWebLang(False)
            End If

            If m_SynchClass._bCancel = False Then
                m_SynchClass._SynchMetricWebLang(False)
            End If

            If m_SynchClass._bCancel = False Then
                m_SynchClass._SynchMaterialWebLang(False)
            End If

            If m_SynchClass._bCancel = False Then
                m_SynchClass._SynchVariationWebLang(False)
            End If

            ' A run that was cancelled or hit errors still reaches this message. Only _bErrorFound
            ' picks between the two texts.
            If m_SynchClass._bErrorFound Then
                MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 46, "Finished with errors"), "OK", MessageBoxButtons.OK)
            Else
                MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 26, "Success"), "OK", MessageBoxButtons.OK)
            End If

            lblSynchStatus.Text = ""
        Catch ex As Exception

        Finally
            ' Runs whether the sync finished, failed or threw. It re-enables the tabs, drops the
            ' log file reference and releases m_SynchClass.
            m_Synching = False
            TabControl1.Enabled = True
            m_SynchClass._LogFile = Nothing
            m_SynchClass = Nothing
        End Try



    End Sub

    ''' <summary>
    ''' Same step order as btnSynch_Click, but every step gets True. It also requires the admin
    ''' password first. The log is prepared before the password check, so a refused password can
    ''' still have set _bLog on an object that the Finally block then discards.
    ''' </summary>
    Private Sub btnSynchAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSynchAll.Click
        m_SynchClass = New clsSynch
        If chkLog.Checked Then

            Try
                If m_SynchClass._LogFile Is Nothing Then

                    If Not IO.Directory.Exists("log") Then
                        IO.Directory.CreateDirectory("log")
                    End If

                    m_SynchClass._sLogFilename = "log\" & Now.ToString("yyyy_MM_dd__HH_mm_ss") & ".log"
                    m_SynchClass._bLog = True
                End If
            Catch ex As Exception

            End Try
        End If
        Try
            Dim dtb As New BrabeLioDataContext(g_strConnectionString)
            Dim AdminUser As tUser = (From t In dtb.tUsers Where t.ID = 1).FirstOrDefault

            If AdminUser IsNot Nothing Then
                Dim frmPW As New frmPasswordSelectUser

                If g_GetFieldText(AdminUser.sPassword, "").Length > 0 Then
                    frmPW._PreselectPassword = g_GetFieldText(AdminUser.sPassword, "")
                Else
                    frmPW._PreselectPassword = "9559"
                End If

                frmPW.ShowDialog()

                ' The tabs are disabled and m_Synching set only after the password is accepted.
                ' The Finally block re-enables them either way.
                If frmPW._OK Then
                    m_SynchClass._lblStatus = lblSynchStatus
                    m_Synching = True
                    TabControl1.Enabled = False
                    m_SynchClass._bCancel = False
                    m_SynchClass._SynchParams()
                    m_SynchClass._SynchStreet(True)

                    If m_SynchClass._bCancel = False Then
                        m_SynchClass._SynchPostCode(True)
                    End If

                    If m_SynchClass._bCancel = False Then
                        m_SynchClass._SynchArea(True)
                    End If

                    If m_SynchClass._bCancel = False Then
                        m_SynchClass._SynchVariation(True)
                    End If


                    If m_SynchClass._bCancel = False Then
                        m_SynchClass._SynchFoodGroup(True)
                    End If


                    If m_SynchClass._bCancel = False Then
                        m_SynchClass._SynchMetric(True)
                    End If

                    If m_SynchClass._bCancel = False Then
                        m_SynchClass._SynchMaterial(True)
                    End If


                    If m_SynchClass._bCancel = False Then
                        m_SynchClass._SynchFood(True)
                    End If

                    If m_SynchClass._bCancel = False Then
                        m_SynchClass._SynchWebFooterItems(True)
                    End If

                    If m_SynchClass._bCancel = False Then
                        m_SynchClass._SynchFoodWebLang(True)
                    End If

                    If m_SynchClass._bCancel = False Then
                        m_SynchClass._SynchFoodGroupWebLang(True)
                    End If

                    If m_SynchClass._bCancel = False Then
                        m_SynchClass._SynchMetricWebLang(True)
                    End If

                    If m_SynchClass._bCancel = False Then
                        m_SynchClass._SynchMaterialWebLang(True)
                    End If

                    If m_SynchClass._bCancel = False Then
                        m_SynchClass._SynchVariationWebLang(True)
                    End If

                    If m_SynchClass._bErrorFound Then
                        MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 33, "Process finished with Error"), "OK", MessageBoxButtons.OK)
                    Else
                        MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 26, "Success"), "OK", MessageBoxButtons.OK)
                    End If

                    lblSynchStatus.Text = ""
                End If
            End If
        Catch ex As Exception

        Finally
            m_SynchClass._LogFile = Nothing
            m_Synching = False
            TabControl1.Enabled = True
            m_SynchClass = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing while historical data is kept. Otherwise, after a Yes, it asks clsSynch to
    ''' truncate the web order tables.
    ''' </summary>
    Private Sub btnCleanWebOrders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCleanWebOrders.Click
        Try
            If Not g_bKeepHistoricalData Then
                If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 27, "This action will delete ALL the orders in the web site. Are you sure you want to DELETE ALL WEB ORDERS?"), _
                              "CLEAR", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    Dim nsynch As New clsSynch
                    Dim ReturnString As String = ""
                    ReturnString = nsynch._TruncateWebTables()

                    ' A reply of "1" means success and shows nothing. Any other reply, such as an
                    ' error text from the server, is shown as is.
                    If ReturnString = "1" Then
                    Else
                        MessageBox.Show(ReturnString)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After a Yes, g_DoUpdateRow receives the fragments IsAvailable = 0 and IsAvailable = 1 for
    ''' tFood. Only when it returns True does the main window reload its tables and user defaults
    ''' and the web side get marked all available. A False return changes nothing further, and
    ''' exceptions are discarded.
    ''' </summary>
    Private Sub btnAllAvailable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllAvailable.Click
        Try
            If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 30, "This action will make ALL products available in the web site. Are you sure you want to continue?"), _
                          "Available", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Dim nsynch As New clsSynch
                If g_DoUpdateRow(" IsAvailable = 0  ", " IsAvailable = 1  ", "tFood") Then
                    g_MessageProcessor._MainWindow._LoadTables()
                    g_MessageProcessor._MainWindow._SetUserDefaults()
                    nsynch._SetAllFoodAvailable()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After the admin password, it fills each of the nine key boxes with a fresh random order of
    ''' the ten digits, then saves all nine.
    ''' </summary>
    Private Sub btnSecuritySynch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSecuritySynch.Click
        Try

            Dim dtb As New BrabeLioDataContext(g_strConnectionString)
            Dim AdminUser As tUser = (From t In dtb.tUsers Where t.ID = 1).FirstOrDefault

            If AdminUser IsNot Nothing Then
                Dim frmPW As New frmPasswordSelectUser

                If g_GetFieldText(AdminUser.sPassword, "").Length > 0 Then
                    frmPW._PreselectPassword = g_GetFieldText(AdminUser.sPassword, "")
                Else
                    frmPW._PreselectPassword = "9559"
                End If

                frmPW.ShowDialog()

                If frmPW._OK Then
                    Dim ctrl As Control
                    Dim iCount As Integer
                    Dim sAllowedChars As String
                    Dim rng As New System.Security.Cryptography.RNGCryptoServiceProvider
                    Dim bRandom(3) As Byte
                    ' A box that is missing or is not a TextBox is skipped, and its old parameter
                    ' value is saved again unchanged.
                    For iCount = 1 To 9
                        ctrl = tbWebPage.Controls("txtsecure_str" & iCount.ToString)
                        If ctrl IsNot Nothing Then
                            If TypeOf (ctrl) Is TextBox Then
                                With CType(ctrl, TextBox)
                                    sAllowedChars = "0123456789"
                                    .Text = ""
                                    ' Draws digits without replacement, so each box ends with all
                                    ' ten digits exactly once. For example, with "0123456789" left
                                    ' and a drawn value of 37, 37 Mod 10 = 7, so "7" is appended
                                    ' and "012345689" remains for the next draw.
                                    Do While (sAllowedChars.Length > 0)
                                        Dim iRandomNumber As Integer

                                        rng.GetBytes(bRandom)
                                        ' Four random bytes read as an unsigned 32-bit value, then
                                        ' taken modulo the count of digits left, give an index
                                        ' that is always inside the remaining string.
                                        iRandomNumber = CInt(BitConverter.ToUInt32(bRandom, 0) Mod CUInt(sAllowedChars.Length))

                                        .Text &= sAllowedChars.Chars(iRandomNumber)

                                        sAllowedChars = sAllowedChars.Remove(iRandomNumber, 1)

                                    Loop
                                End With
                            End If
                        End If
                    Next
                    ' Setting Text in code raises no Validated event, so the save handler is
                    ' called directly to store the new keys.
                    Call txtsecure_Validated(Me, Nothing)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the nine web keys (txtsecure_str1 to 9) as the parameters secure_str1 to 9, which
    ''' clsSynch._GetVerificationString signs the web calls with. e is not read.
    ''' </summary>
    Private Sub txtsecure_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsecure_str1.Validated, txtsecure_str2.Validated, txtsecure_str3.Validated,
                                                                                                txtsecure_str4.Validated, txtsecure_str5.Validated, txtsecure_str6.Validated,
                                                                                                txtsecure_str7.Validated, txtsecure_str8.Validated, txtsecure_str9.Validated
        ' Each value is stored trimmed. A box not found on tbWebPage is skipped.
        Dim ctrl As Control
        For iCount As Integer = 1 To 9
            ctrl = tbWebPage.Controls("txtsecure_str" & iCount.ToString)
            If ctrl IsNot Nothing Then
                g_DBParameter.SetDBParameter("secure_str" & iCount.ToString, ctrl.Text.Trim, False, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens the web order viewer as a modal dialog with no password check.
    ''' </summary>
    Private Sub btnWebOrderViewer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWebOrderViewer.Click
        Dim frm As New frmWebOrderViewer
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The password form is preset with the same fixed value as the SQL window. Only after _OK is a
    ''' .wsql file chosen and its whole text sent to the web server.
    ''' </summary>
    Private Sub btnRunUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRunUpdate.Click
        Dim frmPW As New frmPasswordSelectUser
        frmPW._PreselectPassword = "013579"
        frmPW.ShowDialog()

        If frmPW._OK Then

            Dim choosefile As New OpenFileDialog
            Dim upgradefile As String = ""
            Dim nsynch As New clsSynch
            choosefile.Filter = "Web sql (*.wsql)|*.wsql|All files (*.*)|*.*"
            choosefile.FilterIndex = 1
            choosefile.RestoreDirectory = True

            If choosefile.ShowDialog = Windows.Forms.DialogResult.OK Then

                Try
                    If System.IO.File.Exists(choosefile.FileName) Then
                        ' A file that vanished between choosing and reading is silently skipped.
                        ' Read or server errors show their message under "Failed".
                        Dim cmdText As String = g_GetStrFromFile(choosefile.FileName)

                        Dim km As KitchenWS.km_server = clsSynch._GetWebServer()
                        Dim setdb As String = ""
                        Dim dbname As String = System.IO.Path.GetFileNameWithoutExtension(choosefile.FileName)

                        ' The file name without extension must start with WDB_UPGRADE in any case.
                        ' The length test keeps Substring from throwing on shorter names.
                        If dbname.Length >= 11 AndAlso dbname.ToUpper.Substring(0, 11) = "WDB_UPGRADE" Then
                            ' The rest of the upper-cased name is the target database. For
                            ' example, Wdb_UpgradeMain.wsql gives MAIN.
                            Dim dbnametoopen = dbname.ToUpper.Substring(11)
                            setdb = km.set_database(dbnametoopen, cmdText, clsSynch._GetVerificationString())
                            ' Success means the server echoed the target name back. Option Compare
                            ' Text makes this comparison ignore case. Any other reply is shown as
                            ' the failure reason.
                            If dbnametoopen = setdb Then
                                MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 26, "Success"), "OK", MessageBoxButtons.OK)
                            Else
                                MessageBox.Show(setdb, "Failed")
                            End If
                        Else
                            MessageBox.Show("Invalid filename", "Error")
                        End If
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Failed")
                Finally

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' The four printer port boxes save to Printer1CommPortNo, then Printer1CommPortNo2 to 4, as
    ''' typed and without checking.
    ''' </summary>
    Private Sub txtPrinter1CommPort_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrinter1CommPort.Validated
        With txtPrinter1CommPort
            g_DBParameter.SetDBParameter("Printer1CommPortNo", .Text, False, False)
        End With
    End Sub

    Private Sub txtPrinter1CommPort2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrinter1CommPort2.Validated
        With txtPrinter1CommPort2
            g_DBParameter.SetDBParameter("Printer1CommPortNo2", .Text, False, False)
        End With
    End Sub

    Private Sub txtPrinter1CommPort3_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrinter1CommPort3.Validated
        With txtPrinter1CommPort3
            g_DBParameter.SetDBParameter("Printer1CommPortNo3", .Text, False, False)
        End With
    End Sub

    Private Sub txtPrinter1CommPort4_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrinter1CommPort4.Validated
        With txtPrinter1CommPort4
            g_DBParameter.SetDBParameter("Printer1CommPortNo4", .Text, False, False)
        End With
    End Sub

    ''' <summary>
    ''' Backs up the database to a .bak file in the folder typed in txtBackupPath. It refuses when
    ''' the folder is blank or missing, and picks a new file name rather than overwriting an
    ''' existing one.
    ''' </summary>
    Private Sub btnBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        Dim iCounter As Integer = 1
        Dim sFilename As String = Now.ToString("yyyy_MM_dd")
        Dim FileFile As IO.FileInfo
        Dim sBackupPath As String
        Dim sqlConnection As New SqlClient.SqlConnection
        ' Built from the original connection string, and used only for the name of the database to
        ' back up.
        Dim oSQLString As New SqlClient.SqlConnectionStringBuilder(g_strConnectionStringOriginal)
        Try
            sqlConnection.ConnectionString = g_strConnectionString
            sBackupPath = txtBackupPath.Text
        Catch ex As Exception
            sBackupPath = ""
        End Try

        ' An exception while reading the path leaves it empty, so it ends in this prompt too.
        If sBackupPath.Length = 0 OrElse Not IO.Directory.Exists(sBackupPath) Then
            MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 25, "Please, specify a valid backup path."), _
                            "Attention", MessageBoxButtons.OK)
        Else
            ' The name starts as yyyy_MM_dd. If that .bak file exists, the loop tries
            ' yyyy_MM_dd_1, then _2 and so on, until it finds a free .bak name.
            FileFile = New IO.FileInfo(sBackupPath & "\" & sFilename & ".bak")

            Do While FileFile.Exists
                sFilename = Now.ToString("yyyy_MM_dd_" & iCounter.ToString)
                FileFile = New IO.FileInfo(sBackupPath & "\" & sFilename & ".bak")

                iCounter += 1
            Loop

            If FileFile.Exists Then
                MsgBox("The process failed." & vbNewLine &
                       "The file (" & sBackupPath & "\" & sFilename & ".bak) already exists.",
                       MsgBoxStyle.Critical + MsgBoxStyle.OkOnly,
                       "Backup")
            Else
                Try
                    Dim sqlCommand As New SqlCommand
                    ' The connection is made to master, set as the initial catalog, since replacing the
                    ' database name in the text would also change it in the server or user name. The
                    ' database to back up is named by parameter, taken from InitialCatalog of the
                    ' original connection string.
                    Dim oMasterString As New SqlClient.SqlConnectionStringBuilder(g_strConnectionString)
                    oMasterString.InitialCatalog = "master"
                    sqlConnection.ConnectionString = oMasterString.ConnectionString
                    sqlCommand.Connection = sqlConnection
                    sqlCommand.CommandType = System.Data.CommandType.Text
                    sqlCommand.CommandText = " BACKUP DATABASE @DatabaseName TO DISK = @BackupFile "
                    ' Both the database name and the file path go in as parameters. The file path
                    ' is resolved by the SQL Server process, so it must name a folder that server
                    ' can write to.
                    sqlCommand.Parameters.AddWithValue("@DatabaseName", oSQLString.InitialCatalog)
                    sqlCommand.Parameters.AddWithValue("@BackupFile", sBackupPath & "\" & sFilename & ".bak")
                    sqlConnection.Open()
                    sqlCommand.ExecuteNonQuery()

                    MsgBox("Success.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Backup")
                Catch ex As Exception
                    g_ErrorMessage("backing up --> BACKUP DATABASE " & oSQLString.InitialCatalog & " TO DISK = '" & sBackupPath & "\" & sFilename & ".bak' <--", ex.Message, "Attention", False)
                Finally
                    ' The connection is closed whether the backup succeeds or fails.
                    sqlConnection.Dispose()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other fields, each modem command is saved on every text change, so it is saved
    ''' once per keystroke. The global copy is updated at the same time, so code using
    ''' g_sModemInitCommand1 to 3 sees the trimmed value at once.
    ''' </summary>
    Private Sub txtModemCommand1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtModemCommand1.TextChanged
        g_sModemInitCommand1 = txtModemCommand1.Text.Trim

        g_DBParameter.SetDBParameter("Modem_InitCommand1", txtModemCommand1.Text.Trim, False, False)
    End Sub

    Private Sub txtModemCommand2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtModemCommand2.TextChanged
        g_sModemInitCommand2 = txtModemCommand2.Text.Trim

        g_DBParameter.SetDBParameter("Modem_InitCommand2", txtModemCommand2.Text.Trim, False, False)
    End Sub

    Private Sub txtModemCommand3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtModemCommand3.TextChanged
        g_sModemInitCommand3 = txtModemCommand3.Text.Trim

        g_DBParameter.SetDBParameter("Modem_InitCommand3", txtModemCommand3.Text.Trim, False, False)
    End Sub

End Class
