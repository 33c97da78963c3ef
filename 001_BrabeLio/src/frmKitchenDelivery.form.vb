' Runs the main kitchen and delivery screen. On load it checks the licence file against a drive
' identifier and offers online or typed-code activation through frmKeyGen. It then records the
' install path in the registry, reads config flags and connection strings, and sets up the order
' controls. The paint override adds text overlays for edit-catalog mode and a failed web-order
' connection. Resize handlers lay out the order tabs. Food-button mouse, click and timer handlers
' share press-state fields so that a click, a long press and a drag (edit mode only) each trigger
' a different action. Adding food first checks whether the current order may still be edited and
' whether enough stock is available.
Option Compare Text

Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports BrabeLio.mainModule
Imports System.Threading

Partial Public Class frmKitchenDelivery
    Inherits System.Windows.Forms.Form


    Private WithEvents tpCurrentOrder As System.Windows.Forms.TabPage

    ''' <summary>
    ''' Steps run in a fixed order: licence check, registry path, config flags, connection strings,
    ''' then control set-up. Any exception in the first Try, and every activation outcome other than
    ''' postponing, disposes the form and returns, so nothing after that point runs.
    ''' </summary>
    Private Sub frmKitchenDelivery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim hkml As Microsoft.Win32.RegistryKey = Registry.CurrentUser

        Dim hkml2 As Microsoft.Win32.RegistryKey = Registry.CurrentUser

        Dim Software As RegistryKey = Registry.CurrentUser


        Dim REG_KEYNAME As String = "Error code 1035."
        Dim REG_KEYNAME2 As String = "Error code 1066."
        Dim ss As String = ""
        Dim s_ProductType As String = ""
        Dim s_DriveSerial As String = ""
        IsTableLoaded()
        g_Init_()
        Try
            ' Builds the settings object from app.config in the startup folder. Each
            ' g_GetKeyValueFromConfig call below reads from it and falls back to the default
            ' passed in.
            g_AppSettings = New clsAppSettings(Application.StartupPath & "\" & "app" & ".config", True)

            s_ProductType = g_GetKeyValueFromConfig(g_AppSettings, "ProductType", "1")
            ' A non-numeric ProductType makes Integer.Parse throw, which reaches the outer Catch,
            ' shows an "init" error and closes the form.
            g_ProductType = Integer.Parse(s_ProductType)
            Dim s_LoadFile As String = GetLocalDrvNo(GetReadFile(), s_DriveSerial)
            ' When ReadFile rejects the identifier, the activation dialog opens with a code
            ' derived from the identifier (or the drive serial after the "--- ERROR ---" marker)
            ' and the product type.
            If Not ReadFile(s_LoadFile) Then
                Dim frm As New frmKeyGen
                If s_LoadFile = "--- ERROR ---" Then
                    frm.TextBox2.Text = g_CdSX_V4(s_DriveSerial, g_ProductType)
                    s_LoadFile = s_DriveSerial
                Else
                    frm.TextBox2.Text = g_CdSX_V4(s_LoadFile, g_ProductType)
                End If
                frm.ShowDialog()
                ' bLater means the user postponed activation; loading then simply continues past
                ' this block.
                If Not frm.bLater Then
                    If frm._bInternet Then
                        Try

                            Cursor = Cursors.WaitCursor
                            Dim o_IDdisk As New clsHDDInfo
                            Dim nowTime As Date = Now
                            ' Both strings come from the same instant with the fields reordered;
                            ' the first is the value the service must echo back, the second is
                            ' sent as a prefix of the check argument.
                            Dim secondChallengeCode As String = nowTime.ToString("ddMMyymmss")
                            Dim affivationFiveCode As String = nowTime.ToString("mmyyddssMM")
                            Const my12str As String = "12"
                            Dim secondAfivationCode As String = ""
                            Dim s_NameKitchen As String = ""
                            Dim s_NameWindows As String = o_IDdisk._GetWindowsKey()
                            Dim ws As New wsUnlock.ktch_serv


                            s_NameKitchen = My.User.Name


                            ' The request is a chain of fields, each preceded by its length as
                            ' three digits, so a five-character name becomes "005" followed by the
                            ' name.
                            secondAfivationCode = secondAfivationCode & frm._FullName.Length.ToString("000")
                            secondAfivationCode = secondAfivationCode & frm._FullName
                            secondAfivationCode = secondAfivationCode & s_NameKitchen.Length.ToString("000")
                            secondAfivationCode = secondAfivationCode & s_NameKitchen
                            secondAfivationCode = secondAfivationCode & s_LoadFile.Length.ToString("000")
                            secondAfivationCode = secondAfivationCode & s_LoadFile
                            secondAfivationCode = secondAfivationCode & s_NameWindows.Length.ToString("000")
                            secondAfivationCode = secondAfivationCode & s_NameWindows

                            ' The second argument is the five-field stamp followed by the
                            ' challenge encoded with that stamp plus "12". Activation succeeds
                            ' only if the returned value equals secondChallengeCode.
                            Dim firstSecondAfivationCode As String = ws.get_unlock(secondAfivationCode, affivationFiveCode & code_str(secondChallengeCode, affivationFiveCode & my12str))

                            ' The named file in the startup folder is deleted if present, before
                            ' the reply is checked and whatever the result.
                            If System.IO.File.Exists(Application.StartupPath & "\" & "-a-------***-----a-----------d**-***--************-*******---p.qa*w---------------------w".Replace("-", "").Replace("*", "").Replace("a", "")) Then
                                System.IO.File.Delete(Application.StartupPath & "\" & "-a-------***-----a-----------d**-***--************-*******---p.qa*w---------------------w".Replace("-", "").Replace("*", "").Replace("a", ""))
                            End If
                            If firstSecondAfivationCode = secondChallengeCode Then
                                ' If WriteFile returns False, control falls through to the failure
                                ' message below.
                                If WriteFile(s_LoadFile) Then
                                    Cursor = Cursors.Default
                                    MsgBox("SUCCESS. Please restart the application.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Attention!!!!!!!")
                                    ' After success the connection string is marked and the form
                                    ' disposed, because the application must be restarted to run
                                    ' licensed.
                                    g_strConnectionString = g_strConnectionString + ";a=6"
                                    Me.Dispose()
                                    Return
                                End If
                            End If
                            Cursor = Cursors.Default
                            MsgBox("FAILED, servers may be temporary out of work please try later OR comunicate with the company for an unlock code.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Attention!!!!!!!")
                            Me.Dispose()
                            Return

                        Catch ex As Exception
                            Dim i As Integer = 9
                            MsgBox("FAILED, servers may be temporary out of work please try later OR comunicate with the company for an unlock code.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Attention!!!!!!!")
                            Me.Dispose()
                            Return
                        Finally
                            ' Runs even on the Return paths above, so the wait cursor never stays
                            ' on.
                            Cursor = Cursors.Default
                        End Try

                    Else
                        ' Offline path: the typed code, decoded twice with the product type, must
                        ' equal the identifier used for the licence file.
                        If g_DCdSX_V4(g_DCdSX_V4(frm.TextBox1.Text, g_ProductType), g_ProductType) = s_LoadFile Then
                            If WriteFile(s_LoadFile) Then

                                MsgBox("SUCCESS. Please restart the application.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Attention!!!!!!!")
                                g_strConnectionString = g_strConnectionString + ";a=6"
                                Me.Dispose()
                                Return
                            End If
                        End If
                        MsgBox("FAILED, please comunicate with the company.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Attention!!!!!!!")
                        Me.Dispose()
                        Return
                    End If

                End If
            End If
            Try
                ' Opens the HKLM key for writing. If it is missing, the elevated helper is
                ' launched with the "runas" verb; otherwise the Path value is kept equal to the
                ' current startup folder.
                Software = Registry.LocalMachine.OpenSubKey("SOFTWARE\BrabeLioD", True)
                If Software Is Nothing Then
                    Dim myKP As New System.Diagnostics.ProcessStartInfo
                    Dim myP As New Process


                    myKP.UseShellExecute = True
                    myKP.FileName = "regset.exe"
                    myKP.WindowStyle = ProcessWindowStyle.Normal
                    myKP.Verb = "runas"
                    myP = Process.Start(myKP)

                    ' Blocks the UI thread until the helper exits.
                    myP.WaitForExit()
                Else
                    Dim s_Path As String
                    Dim o1 = Software.GetValue("Path")
                    If o1 Is Nothing Then
                        Software.SetValue("Path", Application.StartupPath)
                    Else
                        s_Path = CStr(o1)

                        If Not s_Path = Application.StartupPath Then
                            Software.SetValue("Path", Application.StartupPath)

                        End If
                    End If
                End If
            Catch SecExcept As System.Security.SecurityException

            Catch nullexcept As ArgumentNullException

            Catch disposedexcept As System.ObjectDisposedException


            Catch ex As Exception


            Finally
                ' Software starts as the CurrentUser root and is replaced by the opened key when
                ' one exists; whichever it holds is closed here.
                If Software IsNot Nothing Then Software.Close()
            End Try


        Catch ex As Exception
            g_ErrorMessage("init", ex.Message, "Attention", False)
            Me.Dispose()
            Return
        End Try
        Try
            ' s_ProductType is reused as a scratch string. Only the exact value "1" turns each
            ' flag on; the modem algorithm defaults to on, log mode to off, and a read error turns
            ' the flag off.
            s_ProductType = g_GetKeyValueFromConfig(g_AppSettings, "New Modem Algo", "1")
            g_bNewModemAlgorithm = (s_ProductType = "1")
        Catch ex As Exception
            g_bNewModemAlgorithm = False
        End Try
        Try
            s_ProductType = g_GetKeyValueFromConfig(g_AppSettings, "Modem Log Mode", "0")
            g_bModemLogMode = (s_ProductType = "1")
        Catch ex As Exception
            g_bModemLogMode = False
        End Try

        g_strConnectionString = g_GetKeyValueFromConfig(g_AppSettings, "connection String", "Data Source=MY\SQL105040;Initial Catalog=BrabeLio;Integrated Security=True")
        g_strConnectionStringTest = g_GetKeyValueFromConfig(g_AppSettings, "connection String Test", "Data Source=MY\SQL105040;Initial Catalog=BrabeLio;Integrated Security=True")

        ' Keeps a copy taken before anything else in this form alters g_strConnectionString.
        g_strConnectionStringOriginal = g_strConnectionString

        ' The parameter object and g_Init both depend on the connection string just read, so they
        ' must come after it.
        g_DBParameter = New clsParameter(g_strConnectionString, 1)
        g_Init()

        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType().FullName)
        btnResize.ImageIndex = 1
        LoadUsers()
        LoadTables()
        _InitFoodNumberString()
        FixSize()

        ucAllOrderListControl._StartingSizeCildren.Width = _ChildButtonWidth
        ucAllOrderListControl._StartingSizeCildren.Height = _ChildButtonHeight

        ' Called directly with no event arguments while _bFirstTimeIn is still True; the flag is
        ' cleared only afterwards.
        btnSelectUser_Click(Me, Nothing)

        _bFirstTimeIn = False
        ucCustomerOrderControl._InitLanguage()
        ucCustomerOrderControl._OrderMode = True


        ' Attached in code rather than with Handles, after the list control's child size has been
        ' set.
        AddHandler ucAllOrderListControl._Order_Click, AddressOf ucAllOrderListControl__Order_Click

        LoadOneOrder_Init()
        ucOneOrderControl._InitLanguage()
        btnResize_Click(Me, Nothing)
        ' Setting Checked to the value it already has raises no CheckedChanged, so each handler is
        ' called explicitly to apply its initial state.
        chkShowAllOrders.Checked = False
        chkShowAllOrders_CheckedChanged(Me, Nothing)
        chkShowAllKitchenQueue.Checked = False
        chkShowAllKitchenQueue_CheckedChanged(Me, Nothing)
        ' Both new-modem-order buttons start disabled and blank; the second simply mirrors the
        ' first.
        btnNewModemOrder.Enabled = False
        btnNewModemOrder.Text = ""
        btnNewModemOrder1.Enabled = btnNewModemOrder.Enabled
        btnNewModemOrder1.Text = btnNewModemOrder.Text

        _frmSelectIncomeCall = New frmSelectIncomeCall

        chkShowAllOrders.Visible = Not g_appfile
        ucCustomerOrderControl.btnOrderHistory.Visible = Not g_appfile


        ' Translation is applied once every control is configured. The one-pixel width change
        ' makes the customer control re-run its size handling.
        g_cLanguage._ProcessForm(Me)
        ucCustomerOrderControl.Width = ucCustomerOrderControl.Width + 1

        ' Of the three countries, only the USA changes anything here: it hides the logo button.
        Select Case g_iPostCodeCountry
            Case enumPostCodeCountry.Greece

            Case enumPostCodeCountry.UK

            Case enumPostCodeCountry.USA
                btnLogo.Visible = False
        End Select
        _UtilForm._Parent = Me
        Text = g_AppName & "  ****  " & g_SelectedUserName & "  ****"
        g_SetIcon(Me)
    End Sub
    ''' <summary>
    ''' The base background is painted only when the custom drawing throws. In design mode, or while
    ''' _SuspentBackroundDrawing is set, nothing is painted at all.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal pevent As PaintEventArgs)

        Try
            If Not Me.DesignMode Then
                If Not _SuspentBackroundDrawing Then
                    g_DrawBackground(pevent.Graphics, Me.Width, Me.Height)
                    If g_bEditCatalogMode Then
                        Dim s_LabelText As String
                        s_LabelText = "EDIT MODE - EDIT MODE" + ControlChars.CrLf + _
                            "EDIT MODE - EDIT MODE" + ControlChars.CrLf + _
                            "EDIT MODE - EDIT MODE" + ControlChars.CrLf + _
                            "EDIT MODE - EDIT MODE" + ControlChars.CrLf + _
                            "EDIT MODE - EDIT MODE" + ControlChars.CrLf + _
                            "EDIT MODE - EDIT MODE"
                        ' The same text is drawn twice at the points m_PT1 and m_PT2, in gray and
                        ' light gray, which gives a layered look.
                        pevent.Graphics.DrawString(s_LabelText, m_BackroundFont, m_Brush_Gray, m_PT1)
                        pevent.Graphics.DrawString(s_LabelText, m_BackroundFont, m_Brush_LightGray, m_PT2)
                    End If

                    If s_bWebOrderConnectionFail Then

                        Dim s_LabelText As String

                        ' Four leading line breaks push the red banner below the start of m_PT1.
                        ' m_bWebOrderConnectionFailShowing records whether the banner is currently
                        ' drawn.
                        s_LabelText = ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf & "INTERNET CONNECTION" + " - " & "INTERNET CONNECTION" + ControlChars.CrLf & _
                            "INTERNET CONNECTION" + " - " & "INTERNET CONNECTION" + ControlChars.CrLf & _
                            "INTERNET CONNECTION" + " - " & "INTERNET CONNECTION"

                        pevent.Graphics.DrawString(s_LabelText, m_BackroundFont, Brushes.Red, m_PT1)

                        m_bWebOrderConnectionFailShowing = True
                    Else
                        m_bWebOrderConnectionFailShowing = False
                    End If
                End If
            End If
        Catch
            MyBase.OnPaintBackground(pevent)
        End Try
    End Sub
    Private Sub frmKitchenDelivery_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub
    ''' <summary>
    ''' Both order views fill the tab except for a strip at the bottom holding the label and
    ''' buttons. In POS mode, with a width of 800, btnComplete 100 and btnPayment 80, the label is
    ''' 800-104-80-2=614 wide, payment starts at 616 and complete at 698.
    ''' </summary>
    Private Sub tpCurrentOrder_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpCurrentOrder.Resize
        If Not ucOneOrderControl Is Nothing Then
            Dim i_prmIndex As Integer = Screen.PrimaryScreen.WorkingArea.Width
            ucOneOrderControl.Width = tpCurrentOrder.Width - 2
            ucOneOrderControl.Height = tpCurrentOrder.Height - (lblOneOrderLowerDescr.Height + 2)
            ucCustomerOrderControl.Width = ucOneOrderControl.Width
            ucCustomerOrderControl.Height = ucOneOrderControl.Height
            lblOneOrderLowerDescr.Left = 0
            lblOneOrderLowerDescr.Top = tpCurrentOrder.Height - (lblOneOrderLowerDescr.Height + 2)
            If g_bPOSMode Then
                lblOneOrderLowerDescr.Width = ucOneOrderControl.Width - (btnComplete.Width + 4) - (btnPayment.Width) - 2
                btnPayment.Top = lblOneOrderLowerDescr.Top
                btnPayment.Left = lblOneOrderLowerDescr.Right + 2
                btnPayment.Height = lblOneOrderLowerDescr.Height
                btnComplete.Left = btnPayment.Right + 2
            Else
                btnPayment.Visible = False
                lblOneOrderLowerDescr.Width = ucOneOrderControl.Width - (btnComplete.Width + 4)
                btnComplete.Left = lblOneOrderLowerDescr.Right + 2
            End If
            btnComplete.Top = lblOneOrderLowerDescr.Top

            btnComplete2.Left = btnComplete.Left
            ' btnComplete2 sits two button-plus-gap heights above the label's bottom and
            ' btnComplete3 sits flush with it; with a bottom of 500 and a height of 40 their tops
            ' are 416 and 460.
            btnComplete2.Top = lblOneOrderLowerDescr.Bottom - ((btnComplete2.Height + 2) * 2)

            btnComplete3.Left = btnComplete.Left
            btnComplete3.Top = lblOneOrderLowerDescr.Bottom - btnComplete3.Height
        End If
    End Sub


    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim index As Integer = TabControl1.SelectedIndex
        Select Case index
            ' Index 2 is the kitchen-queue tab, and its refresh timer runs only while that tab is
            ' selected. Every tab change also saves the customer order.
            Case 2
                _bKitchenQueueActive = True
                tmrKitchenQueue.Start()

            Case Else
                _bKitchenQueueActive = False
                tmrKitchenQueue.Stop()
        End Select
        ucCustomerOrderControl._Save(True, False)

    End Sub
    Private Sub TabControl1_TabIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.TabIndexChanged

    End Sub
    Private Sub tpAllOrders_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpAllOrders.Resize
        ' The order list fills the tab apart from the heights of the new-order and filter buttons
        ' plus 10 pixels.
        ucAllOrderListControl.Size = New System.Drawing.Size(tpAllOrders.Width - 2, tpAllOrders.Height - (btnNewOrder.Height + 10 + btnOrderTypeFilter.Height))
    End Sub
    Private Sub frmKitchenDelivery_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        FixSize()
    End Sub
    Private Sub lblOneOrderLowerDescr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOneOrderLowerDescr.Click
        ' Toggling works only once an order is loaded; the order view and the customer view are
        ' always shown alternately.
        If ucOneOrderControl._OrderID > 0 Then
            ucOneOrderControl.Visible = Not ucOneOrderControl.Visible
            ucCustomerOrderControl.Visible = Not ucOneOrderControl.Visible
            _RefreshLabelControl()
            If ucCustomerOrderControl.Visible Then
                ucCustomerOrderControl.txtsPhone.Focus()
                ucCustomerOrderControl.txtsPhone.Focus()
            End If

        End If
    End Sub
    Private Sub btnComplete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnComplete.Click
        ExecuteButtonCommand(enumExecuteButtonCommand.Button1)

    End Sub
    Private Sub btnComplete2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnComplete2.Click
        ExecuteButtonCommand(enumExecuteButtonCommand.Button2)
    End Sub
    Private Sub btnComplete3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnComplete3.Click
        ExecuteButtonCommand(enumExecuteButtonCommand.Button3)
    End Sub
    ''' <summary>
    ''' Long-press timer, started on mouse down. Click and mouse-up stop it and clear the press
    ''' flags, so an action opens only if the button is still held when it ticks: the group editor
    ''' in edit mode, the status form otherwise.
    ''' </summary>
    Private Sub tmrButtonDown_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrButtonDown.Tick
        tmrButtonDown.Stop()
        If g_bEditCatalogMode Then
            If m_bMouseDown Then
                Dim frm As New frmFoodGroup(m_HoldingKeyDown_UcItem._ID, g_SelectedUserID)
                frm.ShowDialog()
                m_bMouseDown = False
            End If
        Else
            If m_bMouseDownChild Then
                m_bMouseDownChild = False
                Dim frm As New frmFoodStatus(m_HoldingKeyDown_UcItem._ID, m_HoldingKeyDown_UcItem._Descr)
                frm.ShowDialog()

            End If
        End If

    End Sub
    ''' <summary>
    ''' Drag detection: movement is the sum of the X and Y cursor offsets. With buttons 100 by 60
    ''' the threshold is 80, so moving 50 right and 40 down (90) starts a move and cancels the long
    ''' press.
    ''' </summary>
    Private Sub tmrButtonDownFast_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrButtonDownFast.Tick
        tmrButtonDownFast.Stop()
        If Math.Abs(Cursor.Position.X - _MouseDownPrevPosision.X) + Math.Abs(Cursor.Position.Y - _MouseDownPrevPosision.Y) > ((_ParentButtonWidth + _ParentButtonHeight) * ((50 / 100))) Then

            If g_bEditCatalogMode Then
                tmrButtonDown.Stop()

                bMoving = True

                MoveChildList(m_MovingButton)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Click handler for food buttons. While g_bNextButtonClickQuestion is set, the click is left
    ''' to mouse-up, which shows the item's info instead. The customer order is saved before
    ''' anything else.
    ''' </summary>
    Private Sub UcItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If g_bNextButtonClickQuestion Then Exit Sub
        m_bMouseDownChild = False
        tmrButtonDown.Stop()
        m_HoldingKeyDown_UcItem = Nothing
        Dim Button As ucItemFood

        Button = CType(sender, ucItemFood)
        ucCustomerOrderControl._Save(False, False)
        ucCustomerOrderControl._EnableControls()
        If g_bEditCatalogMode Then
            If Button._iType = ucItemFood.enumFoodType.Bundle Then
                Dim frm As New frmBundle(Button._ID, Button._ParentGroupList._ParentItem._ID)
                frm.ShowDialog()
                Button._Descr = frm._Descr
                Button._InitControl()
            Else
                Dim frm As New frmFood(Button._ID, Button._ParentGroupList._ParentItem._ID, Button)
                frm.ShowDialog()
                ' The topping-price cross-check runs when one was requested or earlier found. The
                ' query runs only if none was found before, and the request flag is cleared
                ' afterwards either way.
                If g_bCheckForToppingVariationWithoutPrice OrElse g_bHasToppingVariationWithoutPrice Then
                    If g_bHasToppingVariationWithoutPrice = False Then
                        g_bHasToppingVariationWithoutPrice = g_HasToppingVariationWithoutPrice()

                        If g_bHasToppingVariationWithoutPrice Then
                            Dim tfrm As New frmCrossCheckToppingVariation
                            tfrm.ShowDialog()

                        End If
                    Else
                        Dim tfrm As New frmCrossCheckToppingVariation
                        tfrm.ShowDialog()
                    End If
                    g_bCheckForToppingVariationWithoutPrice = False
                End If
            End If
        Else

            ' AndAlso binds tighter than OrElse, so an order is open when it has no destination
            ' and no status, is sitting-in with no status, or is take-away with status NewOrder.
            Dim bOrderIsOpen As Boolean = ucOneOrderControl._OrderDestination = enumOrderDestination.None AndAlso ucOneOrderControl._OrderStatus = enumOrderStatus.None OrElse _
                ucOneOrderControl._OrderDestination = enumOrderDestination.SittingIn AndAlso ucOneOrderControl._OrderStatus = enumOrderStatus.None OrElse _
                ucOneOrderControl._OrderDestination = enumOrderDestination.TakeAway AndAlso ucOneOrderControl._OrderStatus = enumOrderStatus.NewOrder
            Dim bCanEdit As Boolean
            ' Two policies. Under no-edit-after-accept, only open orders can change. Otherwise an
            ' order older than g_ForbitOrderEditingMinutes is locked (limit 30, placed 45 minutes
            ' ago: locked); a negative limit or a zero date skips that rule. Paid POS orders are
            ' locked under both.
            If g_bAfterOrderAccept_NoEdit Then
                If Not bOrderIsOpen OrElse (ucOneOrderControl._IsPaid AndAlso g_bPOSMode) Then
                    bCanEdit = False
                Else
                    bCanEdit = True
                End If
            Else
                If ((g_ForbitOrderEditingMinutes >= 0 AndAlso ucOneOrderControl._dtTime <> g_dtZeroDate) AndAlso Now.Subtract(ucOneOrderControl._dtTime.Value).TotalMinutes > g_ForbitOrderEditingMinutes) OrElse (ucOneOrderControl._IsPaid AndAlso g_bPOSMode) Then
                    bCanEdit = False
                Else
                    bCanEdit = True
                End If
            End If
            ' An order must also be loaded; if the customer view is showing, it is swapped for the
            ' order view first.
            If ucOneOrderControl._OrderID > 0 AndAlso bCanEdit Then
                If ucOneOrderControl.Visible = False Then
                    lblOneOrderLowerDescr_Click(Me, Nothing)
                End If
                If Button._iType = ucItemFood.enumFoodType.Bundle Then
                    AddBundleProcess(Button)
                Else
                    Dim dQuantityAvailable As Decimal = 0
                    ' Stock is checked only when restriction is on and the item tracks
                    ' availability. dQuantityAvailable goes to AddFoodProcess and stays 0 when the
                    ' check is skipped.
                    If Not (g_bRestrictQtyAvailableProducts AndAlso Button._hasQtyAvailability) OrElse g_HasEnoughtQuantity(Button._ID, dQuantityAvailable) Then
                        AddFoodProcess(Button, dQuantityAvailable)
                    Else
                        MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 14, "There is no availability of that item."), "Attention", MessageBoxButtons.OK)
                    End If
                End If

            Else
                MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 13, "Cannot add foods in a closed order."), "Attention", MessageBoxButtons.OK)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Child items start only the long-press timer, not the drag timer, so they cannot be moved.
    ''' </summary>
    Private Sub UcItem1_Child_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        m_bMouseDownChild = True
        m_MouseDownStart = Now
        tmrButtonDown.Start()
        _MouseDownPrevPosision = Cursor.Position
        m_HoldingKeyDown_UcItem = CType(sender, ucItemFood)

    End Sub

    ''' <summary>
    ''' In info-question mode the first release consumes the flag, restores the cursor and shows the
    ''' item's info text, if any, at the cursor. Every release clears the press state.
    ''' </summary>
    Private Sub UcItem1_Child_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If g_bNextButtonClickQuestion Then
            g_bNextButtonClickQuestion = False
            Cursor = Cursors.Default
            If TypeOf sender Is ucItemFood Then
                Dim ctrl As ucItemFood = CType(sender, ucItemFood)
                If ctrl._sInfo.Length > 0 Then
                    Dim frm As New frmInfoForm(Cursor.Position)
                    frm._Text = ctrl._sInfo
                    frm.Show()
                End If
            End If
        End If
        m_bMouseDownChild = False
        tmrButtonDown.Stop()
        m_HoldingKeyDown_UcItem = Nothing
    End Sub


    ''' <summary>
    ''' Food added by number is refused for any status after acceptance. Otherwise the button is
    ''' looked up by ID, and an unknown ID is silently ignored. This path has no edit-time or paid
    ''' check.
    ''' </summary>
    Private Sub ucOneOrderControl__AddFoodByNumber_Click(ByVal FoodID As Decimal, ByVal iType As Integer) Handles ucOneOrderControl._AddFoodByNumber_Click
        Try
            Select Case ucOneOrderControl._OrderStatus
                Case enumOrderStatus.Preparing, enumOrderStatus.Out_For_Delivery, enumOrderStatus.Delivered, enumOrderStatus.Voided, enumOrderStatus.Closed, enumOrderStatus.AfterEndOfDay
                    MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 13, "Cannot add foods in a closed order."), "Attention", MessageBoxButtons.OK)
                Case Else
                    Dim c_ButtonToAdd As ucItemFood = _GetFoodControl(FoodID)
                    If Not c_ButtonToAdd Is Nothing Then
                        If ucOneOrderControl.Visible = False Then
                            lblOneOrderLowerDescr_Click(Me, Nothing)
                        End If
                        If iType = ucItemFood.enumFoodType.Bundle Then

                            AddBundleProcess(c_ButtonToAdd)
                        Else
                            Dim dQuantityAvailable As Decimal = 0
                            If Not (g_bRestrictQtyAvailableProducts AndAlso c_ButtonToAdd._hasQtyAvailability) OrElse g_HasEnoughtQuantity(c_ButtonToAdd._ID, dQuantityAvailable) Then
                                AddFoodProcess(c_ButtonToAdd, dQuantityAvailable)
                            Else
                                MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 14, "There is no availability of that item."), "Attention", MessageBoxButtons.OK)
                            End If
                        End If
                    End If

            End Select

        Catch exception As Exception
            g_ErrorMessage("Adding food", exception.Message, "Attention", False)
        End Try
    End Sub


    ''' <summary>
    ''' Parent items start both timers and record the button, so either a long press or a drag in
    ''' edit mode can follow.
    ''' </summary>
    Private Sub UcItem1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        m_bMouseDown = True
        m_MouseDownStart = Now
        m_MovingButton = CType(sender, ucItemFood)
        tmrButtonDownFast.Start()
        tmrButtonDown.Start()
        _MouseDownPrevPosision = Cursor.Position
        m_HoldingKeyDown_UcItem = CType(sender, ucItemFood)
    End Sub

    ''' <summary>
    ''' The list follows the cursor only after the drag timer has set bMoving while the button is
    ''' still held.
    ''' </summary>
    Private Sub UcItem1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If m_bMouseDown Then

            If bMoving Then

                MoveChildList(CType(sender, ucItemFood))

            End If
        End If
    End Sub

End Class
