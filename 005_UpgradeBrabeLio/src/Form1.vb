' Upgrades an installed copy of an application from the files shipped beside this program. A click
' on the main button finds the install folder, first by a depth-first disk search from c:\ and
' then with a folder picker. It compares the file versions of the installed and bundled
' executables, and if the bundled one is newer it copies the bundled files over the install and
' runs numbered SQL scripts against the database named in the install's app.config. The first copy
' saves the replaced files into a back folder beside this program, and the revert button copies
' them back. m_bSearching and m_bCancel are shared between the click handler and the recursive
' search, which pumps messages so that a second click can cancel it.
Imports System.Data.SqlClient

Public Class Form1


    ''' <summary>
    ''' Set by a second click on the main button while a search runs. FindFile checks it after each
    ''' file and each subfolder and unwinds with an empty result. The click handler clears it when
    ''' it finishes.
    ''' </summary>
    Private m_bCancel As Boolean = False
    ''' <summary>
    ''' True from the start of an upgrade until the handler resets it. A click that arrives while it
    ''' is set is treated as a cancel request, not as a new upgrade.
    ''' </summary>
    Private m_bSearching As Boolean = False
    ''' <summary>
    ''' Filled from the install's app.config by GetConnectionString and again by UpgradeDB, which
    ''' hands it to the script runner.
    ''' </summary>
    Private m_sConnectionString As String = ""
    ''' <summary>
    ''' Install folder of the last upgrade, reused by revert so it does not have to ask again.
    ''' </summary>
    Private m_sFoundPath As String = ""

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim sStartupPath As String
            Dim aFiles() As String

            sStartupPath = Application.StartupPath
            aFiles = System.IO.Directory.GetFiles(sStartupPath)

            Dim sBackFolder As String = sStartupPath
            If sBackFolder.EndsWith("\") = False Then
                sBackFolder = sBackFolder & "\"
            End If
            ' The revert button is usable only when a back folder exists beside this program,
            ' which CopyAllFiles creates on the first upgrade.
            If System.IO.Directory.Exists(sBackFolder & "back") Then
                btnRevert.Enabled = True
            Else
                btnRevert.Enabled = False
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim regKey As Microsoft.Win32.RegistryKey = Nothing
            Dim reg As Microsoft.Win32.RegistryKey = Nothing
            Dim sPath As String = ""

            reg = Microsoft.Win32.Registry.CurrentUser

            ' A click during an upgrade can reach this point because FindFile calls
            ' Application.DoEvents. It only raises the cancel flag and returns, leaving the
            ' running handler to stop and restore the UI.
            If m_bSearching Then
                m_bCancel = True
                Return
            End If
            m_bSearching = True
            Me.Text = "Please wait"
            Me.Button1.Text = "Cancel"
            Me.ProgressBar1.Visible = True
            Me.Label1.Visible = True

            Try
                regKey = Nothing
                If regKey IsNot Nothing Then
                    Dim oPath As Object = regKey.GetValue("Path")
                    If oPath Is Nothing Then
                        regKey.SetValue("Path", Application.StartupPath)
                    Else
                        sPath = oPath
                    End If

                End If
            Catch ex1 As System.Security.SecurityException
                'User does not have the permissions required to read from the registry key.	
            Catch ex2 As ArgumentNullException
                'name is a null reference (Nothing in Visual Basic).	
            Catch ex3 As System.ObjectDisposedException
                'The RegistryKey is closed (closed keys cannot be accessed).
            Catch ex As Exception
                ' Other errors
            End Try

            ' With no usable path, every folder under c:\ is searched depth-first. A hit counts
            ' only if IsFolderTheOne also finds the companion files there.
            If sPath.Length = 0 OrElse Not System.IO.Directory.Exists(sPath) Then
                sPath = FindFile("c:\", "BrabeLio.EXE", True, False)
            End If

            ' A cancelled or fruitless search falls back to asking the user. Closing the dialog
            ' without a choice leaves sPath empty and ends in the path-not-found message.
            If sPath.Length = 0 OrElse Not System.IO.Directory.Exists(sPath) Then
                Dim dlg As New FolderBrowserDialog
                dlg.Description = "Select BrabeLio folder."
                dlg.ShowDialog()
                If dlg.SelectedPath.Length > 0 Then
                    sPath = dlg.SelectedPath
                End If
            End If

            If sPath.Length > 0 AndAlso IO.Directory.Exists(sPath) Then
                m_sFoundPath = sPath

                Dim oFviInstalled As FileVersionInfo = FileVersionInfo.GetVersionInfo(FormatFullPath(sPath, "BrabeLio.exe"))
                Dim oFviBundled As FileVersionInfo = FileVersionInfo.GetVersionInfo(FormatFullPath(Application.StartupPath, "BrabeLio.exe"))
                Dim versInstalled As Decimal = oFviInstalled.FileMajorPart * (1000000) + oFviInstalled.FileMinorPart * 10000 + oFviInstalled.FileBuildPart * 100 + oFviInstalled.FilePrivatePart
                Dim versBundled As Decimal = oFviBundled.FileMajorPart * (1000000) + oFviBundled.FileMinorPart * 10000 + oFviBundled.FileBuildPart * 100 + oFviBundled.FilePrivatePart

                ' Only an installed build older than the bundled one is upgraded. Equal or newer
                ' versions get the nothing-to-update message.
                If versInstalled < versBundled Then
                    GetConnectionString(sPath)
                    Dim db As New DataClasses1DataContext(m_sConnectionString)

                    ' AndAlso keeps the database scripts from running when the file copy fails.
                    If CopyAllFiles(sPath) AndAlso UpgradeDB(sPath, "") Then
                        MessageBox.Show("Upgrade was successful in path =" & sPath, "Upgrade", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Upgrade failed in path =" & sPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    MessageBox.Show("There is nothing to update.", "INFO", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Else
                MessageBox.Show("Path was not found.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' The same UI reset runs in the Catch block, so after an exception the button is
            ' re-armed and both flags are cleared.
            m_bCancel = False
            m_bSearching = False
            Me.ProgressBar1.Visible = False
            Me.Label1.Visible = False
            Me.Button1.Text = "Upgrade"
            Me.Text = "Upgrade Application"

        Catch ex As Exception
            m_bCancel = False
            m_bSearching = False
            Me.ProgressBar1.Visible = False
            Me.Label1.Visible = False
            Me.Button1.Text = "Upgrade"
            Me.Text = "Upgrade Application"
        End Try
    End Sub

    ''' <summary>
    ''' Copies every file from the back folder beside this program into the install folder,
    ''' overwriting what is there. It asks for the folder when no earlier upgrade recorded one.
    ''' </summary>
    Private Sub btnRevert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRevert.Click
        Dim sStartupPath As String = Application.StartupPath
        Try
            Dim sBackFolder As String = sStartupPath
            If sBackFolder.EndsWith("\") = False Then
                sBackFolder = sBackFolder & "\"
            End If
            If System.IO.Directory.Exists(sBackFolder & "back") Then
                If m_sFoundPath.Length = 0 OrElse Not System.IO.Directory.Exists(m_sFoundPath) Then
                    Dim dlg As New FolderBrowserDialog
                    dlg.Description = "Select BrabeLio folder."
                    dlg.ShowDialog()
                    If dlg.SelectedPath.Length > 0 Then
                        m_sFoundPath = dlg.SelectedPath
                    End If
                End If

                If m_sFoundPath.Length > 0 AndAlso IO.Directory.Exists(m_sFoundPath) Then
                    Dim aFiles() As String
                    Dim vFile, vFileName
                    Dim vSourceFile, vTargetFile
                    aFiles = System.IO.Directory.GetFiles(sBackFolder & "back")
                    For Each vFile In aFiles
                        vSourceFile = vFile
                        vFileName = System.IO.Path.GetFileName(vFile)
                        vTargetFile = FormatFullPath(m_sFoundPath, vFileName)
                        If System.IO.File.Exists(vSourceFile) Then
                            System.IO.File.Copy(vSourceFile, vTargetFile, True)
                        End If
                    Next vFile
                    Return
                End If
            Else
                MessageBox.Show("There is no backup folder.", "INFO", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies every file beside this program into sTargetFolder, overwriting, except the two
    ''' upgrader executables and any .sql scripts. Returns True only if the whole loop completes;
    ''' any exception is shown and yields False.
    ''' </summary>
    Private Function CopyAllFiles(ByVal sTargetFolder As String) As Boolean
        Dim bResult As Boolean = False
        Dim sStartupPath As String = Application.StartupPath
        Dim aFiles() As String
        Dim bCreateBackup As Boolean
        Dim vFile, vSourceFile, vTargetFile, sBackFolder As String
        Try
            aFiles = System.IO.Directory.GetFiles(sStartupPath)

            sBackFolder = sStartupPath
            bCreateBackup = False
            If sBackFolder.EndsWith("\") = False Then
                sBackFolder = sBackFolder & "\"
            End If
            ' A backup is made only when the back folder did not already exist. The files replaced
            ' by the first upgrade therefore stay in it, and later upgrades do not overwrite them.
            If Not System.IO.Directory.Exists(sBackFolder & "back") Then
                bCreateBackup = True
                System.IO.Directory.CreateDirectory(sBackFolder & "back")
            End If


            Application.DoEvents()
            For Each vFile In aFiles
                If IO.Path.GetFileName(vFile).ToUpper <> "UPGRADEKITCHEN.EXE" AndAlso IO.Path.GetFileName(vFile).ToUpper <> "UPGRADEBRABELIO.EXE" AndAlso IO.Path.GetExtension(vFile).ToUpper <> ".SQL" Then
                    vSourceFile = vFile
                    vTargetFile = FormatFullPath(sTargetFolder, IO.Path.GetFileName(vFile))
                    ' The installed file is saved before it is overwritten. Files that are new to
                    ' the install have nothing to back up.
                    If bCreateBackup AndAlso System.IO.File.Exists(vTargetFile) Then
                        System.IO.File.Copy(vTargetFile, sBackFolder & "back\" & IO.Path.GetFileName(vFile), True)
                    End If
                    If System.IO.File.Exists(vSourceFile) Then
                        System.IO.File.Copy(vSourceFile, vTargetFile, True)
                    End If

                End If
            Next vFile
            If System.IO.Directory.Exists(sBackFolder & "back") Then
                btnRevert.Enabled = True
            End If
            bResult = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attention", MessageBoxButtons.OK, MessageBoxIcon.Stop)

        End Try

        Return bResult
    End Function

    ''' <summary>
    ''' Brings the database up to date by running DB_Upgrade&lt;n&gt;.sql scripts from this
    ''' program's folder in order, starting one above the stored DBVersionNumber.
    ''' </summary>
    Private Function UpgradeDB(ByVal sTargetFolder As String, ByVal sPwd As String) As Boolean
        Dim bResult As Boolean = False
        Dim bSucceed As Boolean = True
        Dim iDBVersion As Integer = 0
        Dim sSQL As String
        Dim objParameter As clsParameter
        Try
            ' The settings reader is pointed at the install's app.config through shared state, so
            ' this assignment must come before the key lookup.
            clsAppSettings._Filename = FormatFullPath(sTargetFolder, "app.config")
            m_sConnectionString = clsAppSettings.GetKeyValueFromConfig("connection String", "")
            ' An empty connection string skips all scripts and returns False.
            If m_sConnectionString.Length > 0 Then

                objParameter = New clsParameter(m_sConnectionString, 0D)
                Dim bRes As Boolean = objParameter.GetDBParameter("DBVersionNumber", iDBVersion, iDBVersion, False, False)
                If bRes Then
                    Dim sFile As String
                    iDBVersion = iDBVersion + 1
                    ' Example: a stored version of 4 tries DB_Upgrade5.sql, then DB_Upgrade6.sql
                    ' and so on, recording each number after its script succeeds. The loop ends at
                    ' the first missing file, or on the pass after a failure, because a False
                    ' bSucceed forces Exit Do. The stored version is left at the last script that
                    ' worked.
                    Do
                        sFile = FormatFullPath(Application.StartupPath, "DB_Upgrade" + iDBVersion.ToString + ".sql")
                        If System.IO.File.Exists(sFile) AndAlso bSucceed Then
                            sSQL = GetStrFromFile(sFile)
                            bSucceed = ExecuteStringQuery(sSQL, m_sConnectionString)
                            If bSucceed Then
                                bSucceed = objParameter.SetDBParameter("DBVersionNumber", iDBVersion, False, False)
                            End If
                        Else
                            Exit Do
                        End If
                        iDBVersion = iDBVersion + 1
                    Loop
                    ' When no script file exists past the stored version, the result is still
                    ' True.
                    bResult = bSucceed

                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attention", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Runs a script as separate batches on one connection and stops at the first batch that fails,
    ''' returning False. An exception outside a batch is shown and the last result is returned.
    ''' </summary>
    Private Function ExecuteStringQuery(ByVal sQuery As String, ByVal sConnectionStr As String) As Boolean
        ' Batches are split on a line holding GO alone, or on the text " GO " with a space on each
        ' side.
        Dim oDelimiter As New System.Text.RegularExpressions.Regex("(?m)^[ \t]*(?i:GO)[ \t]*\r?$| GO ")
        Dim oMatch As System.Text.RegularExpressions.Match
        Dim sPart As String
        Dim i As Integer
        Dim bResult As Boolean = True
        Dim sCurentQuery As String
        Dim myConnection As SqlConnection
        Try
            sCurentQuery = sQuery
            myConnection = New SqlConnection(sConnectionStr)
            ' Example: "A\r\nGO\r\nB" matches the GO line, runs "A\r\n", then continues on "\nB".
            ' That text has no delimiter, so it runs as the final batch. Blank pieces, such as the
            ' text between two consecutive GO lines, are skipped.
            Do While sCurentQuery.Trim.Length > 0 AndAlso bResult
                oMatch = oDelimiter.Match(sCurentQuery)
                i = oMatch.Index
                If oMatch.Success Then
                    sPart = sCurentQuery.Substring(0, i)
                    sCurentQuery = sCurentQuery.Substring(i + oMatch.Length)
                Else
                    sPart = sCurentQuery
                    sCurentQuery = ""
                End If
                If sPart.Trim.Length > 0 Then
                    bResult = ExecuteOne(sPart, myConnection)
                End If
            Loop

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attention (Execute Query)", MessageBoxButtons.OK, MessageBoxIcon.Stop)

        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Opens the shared connection for a single command and closes it again, so each batch runs on
    ''' a fresh open. A failure shows the error together with the batch text and returns False.
    ''' </summary>
    Private Function ExecuteOne(ByVal sQuery As String, ByVal myConnection As SqlConnection) As Boolean
        Dim myCommand As New SqlCommand(sQuery)

        myCommand.Connection = myConnection
        Try
            myConnection.Open()
            myCommand.ExecuteNonQuery()
            myConnection.Close()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + vbCrLf + sQuery)
            Return False
        Finally
            myConnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Joins the folder and file name with exactly one backslash: "C:\App" and "x.exe" give
    ''' "C:\App\x.exe", while "C:\" gives "C:\x.exe". An empty sPath makes Substring throw.
    ''' </summary>
    Private Function FormatFullPath(ByVal sPath As String, ByVal sFileName As String) As String
        Dim sResult As String = ""
        If sPath.Substring(sPath.Length - 1, 1) = "\" Then
            sResult = sPath & sFileName
        Else
            sResult = sPath & "\" & sFileName
        End If
        Return sResult
    End Function

    ''' <summary>
    ''' Depth-first, case-insensitive search for sSearchingFile below targetDirectory. Returns the
    ''' folder that holds the file, or an empty string when it is not found, when the search is
    ''' cancelled, or on an exception. With bJustThisFile False, a match counts only if
    ''' IsFolderTheOne accepts the folder.
    ''' </summary>
    Public Function FindFile(ByVal targetDirectory As String, ByVal sSearchingFile As String, ByVal bIncludeSubDir As Boolean, ByVal bJustThisFile As Boolean) As String
        ' Process the list of files found in the target directory.

        Try
            Dim fileEntries As String() = System.IO.Directory.GetFiles(targetDirectory)
            Dim fileName As String
            Dim sBinFolder As String = "$RECYCLE.BIN"
            Dim sSystemPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Windows).ToUpper

            Dim subdirectoryEntries As String()
            Dim subdirectory As String, sCurtFolder As String
            Dim sFound As String
            For Each fileName In fileEntries
                If IO.Path.GetFileName(fileName).ToUpper = sSearchingFile.ToUpper Then
                    If bJustThisFile OrElse IsFolderTheOne(targetDirectory) Then
                        Return targetDirectory
                    End If
                End If
                If m_bCancel Then
                    Return ""
                End If
            Next fileName

            ' The progress bar advances once per folder visited and wraps from 100 to 0, so it
            ' shows activity, not a fraction done.
            If Me.ProgressBar1.Value = 100 Then
                Me.ProgressBar1.Value = 0
            Else
                Me.ProgressBar1.Value = Me.ProgressBar1.Value + 1
            End If

            Me.Label1.Text = targetDirectory
            ' Pumping messages keeps the form responsive and lets a Cancel click set m_bCancel
            ' during the search.
            Application.DoEvents()

            ' Recurse into subdirectories of this directory.

            subdirectoryEntries = System.IO.Directory.GetDirectories(targetDirectory)
            If bIncludeSubDir Then
                For Each subdirectory In subdirectoryEntries
                    sCurtFolder = subdirectory
                    ' Any folder whose upper-cased path contains $RECYCLE.BIN or the Windows
                    ' folder path is skipped, along with its whole subtree.
                    If sCurtFolder.ToUpper.IndexOf(sBinFolder) < 0 AndAlso sCurtFolder.ToUpper.IndexOf(sSystemPath) < 0 Then
                        sFound = FindFile(subdirectory, sSearchingFile, True, bJustThisFile)
                        If sFound.Length > 0 Then
                            Return sFound
                        End If
                    End If
                    If m_bCancel Then
                        Return ""
                    End If

                Next subdirectory
            End If
        Catch ex As Exception

        End Try
        ' An unreadable folder throws in GetFiles or GetDirectories. The exception is swallowed
        ' and the folder counts as not found, so the caller goes on with its siblings.
        Return ""
    End Function

    ''' <summary>
    ''' Writes the given path to the console.
    ''' </summary>
    Public Shared Sub ProcessFile(ByVal path As String)
        Console.WriteLine("Processed file '{0}'.", path)
    End Sub
    ''' <summary>
    ''' Accepts a folder only if it directly holds all four files. Each check is a non-recursive
    ''' FindFile, so each one also moves the progress bar and updates the label.
    ''' </summary>
    Public Function IsFolderTheOne(ByVal sFolder As String) As Boolean
        'XTools.dll
        'DriveInfoEx.dll
        If FindFile(sFolder, "XTools.dll", False, True).Length > 0 _
            AndAlso FindFile(sFolder, "DriveInfoEx.dll", False, True).Length > 0 _
            AndAlso FindFile(sFolder, "BrabeLio.exe", False, True).Length > 0 _
            AndAlso FindFile(sFolder, "app.config", False, True).Length > 0 _
            Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Reads the "ConnectionStr" key from the install's app.config into m_sConnectionString. An
    ''' error is shown, and the field then keeps its earlier value.
    ''' </summary>
    Private Sub GetConnectionString(ByVal sTargetFolder As String)
        Dim iDBVersion As Integer = 0
        Try
            clsAppSettings._Filename = FormatFullPath(sTargetFolder, "app.config")
            m_sConnectionString = clsAppSettings.GetKeyValueFromConfig("ConnectionStr", "")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attention", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
End Class
