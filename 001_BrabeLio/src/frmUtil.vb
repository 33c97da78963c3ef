' Provides a small utility toolbar for the kitchen delivery window, placed at the bottom right of
' the primary screen and hidden again as soon as it loses focus. Each button hides the bar first,
' then opens a modal dialog or acts directly on the parent form. Access rights are re-read from
' the global user array whenever the bar activates or its visibility changes. _Parent must be
' assigned before the Quantities, Help, Select User or Setup buttons are used. Text comparison
' means string equality here, such as the trailing-backslash test, ignores case.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO

Public Class frmUtil

    Private m_Height As Integer
    Private m_PosCursor As System.Drawing.Point

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Owning window; several button handlers call into it, so it must be set before the bar is
    ''' shown.
    ''' </summary>
    Public _Parent As frmKitchenDelivery
    Private Sub frmUtil_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        m_Height = Me.Height

        FixPosition(m_PosCursor)
        ' Refunds and money moves belong to POS mode outside Greece; in Greece the fiscal
        ' register's receipt-folder button takes the same place.
        btnMoneyMove.Visible = g_bPOSMode AndAlso g_iPostCodeCountry <> enumPostCodeCountry.Greece
        ' Derived from the money-move flag, so exactly one of the two buttons is visible.
        btnClearReceiptFolder.Visible = Not btnMoneyMove.Visible

        g_SetIcon(Me)
        ' A help-question mode still pending when the bar loads is cancelled here.
        If g_bNextButtonClickQuestion = True Then
            g_bNextButtonClickQuestion = False
            Me.Cursor = Windows.Forms.Cursors.Default
        End If

    End Sub

    Private Sub frmUtil_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated, MyBase.VisibleChanged
        ' Rights are checked on every activation, so they follow a user switch made while the
        ' toolbar stays hidden, and on every show: Mono raises no Activated for a bar that was hidden
        ' while active (Select User). User ID 1 gets both buttons regardless of its access flags.
        Dim UsrData As clsUser = g_UserArray(g_SelectedUserID)

        btnSetup.Enabled = (g_SelectedUserID = 1) OrElse UsrData._HasAccess(1)
        btnQuantities.Enabled = (g_SelectedUserID = 1) OrElse UsrData._HasAccess(2)
    End Sub


    ''' <summary>
    ''' Losing focus hands focus back to the main window and hides the bar, so clicking anywhere
    ''' else dismisses it; the instance stays alive for reuse.
    ''' </summary>
    Private Sub frmUtil_Deactivate(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Deactivate
        g_MessageProcessor._PocessMessage(clsMessageProcessor.enumType.Focus_MainWindow, Nothing, Nothing, Nothing, Nothing)
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Ignores its argument and anchors the form 10 pixels in from the right and bottom of the
    ''' working area; a 1920x1040 area and a 300x200 form give Top 830 and Left 1610. Manual start
    ''' position keeps the shown form from overriding these values.
    ''' </summary>
    Private Sub FixPosition(ByVal pos As System.Drawing.Point)

        Me.StartPosition = FormStartPosition.Manual

        Dim ScreenWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Dim ScreenHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height

        Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height - 10
        Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width - 10

    End Sub
    Private Sub btnQuantities_Click(sender As Object, e As EventArgs) Handles btnQuantities.Click
        Me.Hide()
        Dim KioskQuantities As New frmFoodAvailable
        KioskQuantities.ShowDialog()
        ' The parent reloads its tables and user defaults only when the quantities dialog reports
        ' a catalog change.
        If KioskQuantities._bRefresh_Catalog = True Then
            _Parent._LoadTables()
            _Parent._SetUserDefaults()
        End If

    End Sub
    Private Sub btnMoneyMove_Click(sender As Object, e As EventArgs) Handles btnMoneyMove.Click
        Me.Hide()
        Dim MoneyMove As New frmMoneyMove
        MoneyMove.ShowDialog()
    End Sub

    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        Me.Hide()
        ' Toggles help mode: the first click sets the flag and shows the help cursor on the
        ' parent, and the next click clears the flag.
        If g_bNextButtonClickQuestion = True Then
            g_bNextButtonClickQuestion = False
            Me.Cursor = Windows.Forms.Cursors.Default
        Else
            g_bNextButtonClickQuestion = True
            _Parent.Cursor = Windows.Forms.Cursors.Help
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when the printing-folder parameter is empty or names a missing directory.
    ''' Otherwise it moves the top-level receipt and log files into a binfolder subdirectory, which
    ''' is created when needed. Any exception is reported through the error dialog instead of
    ''' propagating.
    ''' </summary>
    Friend Sub btnClearReceiptFolder_Click(sender As Object, e As EventArgs) Handles btnClearReceiptFolder.Click
        Me.Hide()
        Try
            Dim binFolder As String
            Dim receiptDir As String
            Dim printingFolder As String
            Dim sourceFolder As String
            binFolder = ""
            receiptDir = ""
            printingFolder = ""
            g_DBParameter.GetDBParameter("sRegisterMachinePrintingFolder", printingFolder, "", False, False)
            If printingFolder.Length > 0 Then
                If Directory.Exists(printingFolder) Then
                    If Directory.Exists(printingFolder) = True Then
                        ' Avoids a doubled separator: "C:\Print" and "C:\Print\" both yield
                        ' "C:\Print\binfolder".
                        If printingFolder.Last = "\" Then
                            binFolder = printingFolder & "binfolder"
                            receiptDir = printingFolder
                        Else
                            binFolder = printingFolder & "\binfolder"
                            receiptDir = printingFolder & "\"
                        End If
                        If Not Directory.Exists(binFolder) Then
                            Directory.CreateDirectory(binFolder)
                        End If
                        If Directory.Exists(binFolder) = True Then
                            sourceFolder = printingFolder
                            ' Only the top level is searched, so files already in binfolder are
                            ' not picked up again. If a file with the same name is already
                            ' archived, MoveFile throws. The Catch reports it and the remaining
                            ' files stay where they are. The receipts g_FileToASCII writes end in
                            ' .TXT, which "*.txt" misses where names match by case; a file both
                            ' patterns find is listed once.
                            For Each foundFile As String In My.Computer.FileSystem.GetFiles(sourceFolder, FileIO.SearchOption.SearchTopLevelOnly, "*.txt", "*.TXT")
                                Dim strippedFilename As String
                                strippedFilename = System.IO.Path.GetFileName(foundFile)
                                My.Computer.FileSystem.MoveFile(foundFile, binFolder & "\" & strippedFilename)
                            Next
                            ' Log files are archived the same way, and an existing file of the
                            ' same name also throws here.
                            For Each foundFile As String In My.Computer.FileSystem.GetFiles(sourceFolder, FileIO.SearchOption.SearchTopLevelOnly, "*.log")
                                Dim strippedFilename As String
                                strippedFilename = System.IO.Path.GetFileName(foundFile)
                                My.Computer.FileSystem.MoveFile(foundFile, binFolder & "\" & strippedFilename)
                            Next
                        End If
                    End If
                End If
            End If
        Catch ex As System.Exception
            g_ErrorMessage("cleaning print folder", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnCustomer_Click(sender As Object, e As EventArgs) Handles btnCustomer.Click
        Me.Hide()
        Try
            Dim CustomerForm As New frmCustomer
            CustomerForm.ShowDialog()
            ' Runs after the customer dialog closes; a failure here or in the dialog is reported
            ' the same way.
            ucCustomerOrder._ResetStatic()
        Catch ex As System.Exception
            g_ErrorMessage("editing customers", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnSelectUser_Click(sender As Object, e As EventArgs) Handles btnSelectUser.Click
        Me.Hide()
        Dim SelectUserForm As New frmPasswordSelectUser
        ' The user is not allowed to cancel out of the dialog, and repeated failures are not
        ' treated as fatal.
        SelectUserForm._IsFailAfterThreeTimes = False
        SelectUserForm._AllowCancel = False
        SelectUserForm.ShowDialog()

        ' Only a positive ID is applied. The parent's defaults, backgrounds and order-list timer
        ' are then refreshed for the new user, and the main window title shows the user name
        ' between asterisks.
        If SelectUserForm._SelectedUserID > 0 Then
            g_SelectedUserID = SelectUserForm._SelectedUserID
            g_SelectedUserName = SelectUserForm._SelectedUserName

            _Parent._SetUserDefaults()
            g_MessageProcessor._InvalidateBackrounds()
            _Parent.ucAllOrderListControl._StartTimer()

            g_MessageProcessor._MainWindow.Text = g_AppName + "   ****  " + g_SelectedUserName + "  ****"
        End If
    End Sub

    Private Sub btnSetup_Click(sender As Object, e As EventArgs) Handles btnSetup.Click
        Me.Hide()
        ' The setup dialog receives the parent window so it can act on it.
        Dim SetupForm As New frmSetup(_Parent)
        SetupForm.ShowDialog()
    End Sub


    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' Hiding instead of closing keeps this instance alive, ready to be shown again.
        Me.Hide()
    End Sub
End Class
