' Restores a SQL Server backup file as a new database through a Windows form, then checks that the
' restored database can be read. On first show, the form fills the server list, sets default field
' values, and loads the saved connection string from app.config through clsAppSettings. Editing
' the server, database name, credentials or authentication choice rebuilds the connection string
' shown on the form. Restore runs against master on the chosen server, saves the form's connection
' string to the config, and tests it by reading tParameter. Test reads the saved string from the
' config instead of the form fields.
Imports System.Data.SqlClient

Public Class frmMain
    Public m_AppSettings As clsAppSettings
    ''' <summary>
    ''' While True, the change handlers skip BuildConnectionString, so setting default field values
    ''' in frmMain_Shown does not overwrite the connection text box.
    ''' </summary>
    Private m_bInit As Boolean = False
    ''' <summary>
    ''' Keeps the startup work in frmMain_Shown to a single run.
    ''' </summary>
    Dim m_bFirstTimed As Boolean = True

    Private Sub frmMain_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' Application.DoEvents lets the form finish painting before the slow server enumeration in
        ' InitAllCombos begins.
        If (m_bFirstTimed = True) Then
            Application.DoEvents()
            m_bFirstTimed = False
            Me.Cursor = Cursors.WaitCursor
            ' Setting txtDBName and txtUserName below raises TextChanged, which would rebuild the
            ' connection string without this flag.
            m_bInit = True
            Call InitAllCombos()
            txtDBName.Text = "BrabeLio"
            txtUserName.Text = "sa"
            lblDataFolder.Text = "C:\data"
            lblFineName.Text = Application.StartupPath & "\blankdb.bak"
            chkSQLAuth.Checked = False
            Me.GroupBox1.Enabled = chkSQLAuth.Checked
            m_bInit = False
            m_AppSettings = New clsAppSettings(Application.StartupPath & "\app.config", True)
            ' The text box takes the value stored under "connection String", not a string built
            ' from the defaults above. A missing key is written to the config with the given
            ' default.
            txtConnectionString.Text = GetKeyValueFromConfig(m_AppSettings, "connection String", "Data Source=MY\SQLEXPRESS;Initial Catalog=BrabeLio;Integrated Security=True")
            Me.Cursor = Cursors.Default
        End If
    End Sub
    Private Sub Form1_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnOpenFile_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenFile.Click
        Dim strBakFileProf As String = ""
        Dim dlg As OpenFileDialog = New OpenFileDialog
        dlg.Filter = "Bak File(*.bak)|*.bak|All files (*.*)|*.*"
        dlg.FilterIndex = 1
        dlg.RestoreDirectory = True
        dlg.InitialDirectory = Application.StartupPath
        If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Try
                ' The label changes only if the chosen file still exists, so a failed check leaves
                ' the previous path in place.
                If (System.IO.File.Exists(dlg.FileName) = True) Then
                    lblFineName.Text = dlg.FileName
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Failed")
            Finally

            End Try
        End If
    End Sub


    Private Sub btnSetDataFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnSetDataFolder.Click
        Dim folderBrowserDialog1 As FolderBrowserDialog = New FolderBrowserDialog
        ' The dialog opens on the current folder, which is "C:\data" after startup.
        folderBrowserDialog1.SelectedPath = lblDataFolder.Text
        If (folderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            lblDataFolder.Text = folderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub chkSQLAuth_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkSQLAuth.CheckedChanged
        ' The credential group is enabled only for SQL authentication, so user name and password
        ' are editable only when they are used.
        Me.GroupBox1.Enabled = chkSQLAuth.Checked
        If (m_bInit = False) Then
            Call BuildConnectionString()
        End If
    End Sub

    Private Sub cmbServer_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbServer.SelectedIndexChanged
        If (m_bInit = False) Then
            Call BuildConnectionString()
        End If
    End Sub

    ''' <summary>
    ''' One handler covers the user name, password and database name boxes, so a change to any of
    ''' them rebuilds the connection string.
    ''' </summary>
    Private Sub txtUserName_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtUserName.TextChanged, txtPassword.TextChanged, txtDBName.TextChanged
        If (m_bInit = False) Then
            Call BuildConnectionString()
        End If
    End Sub

    Private Sub btnRestore_Click(sender As System.Object, e As System.EventArgs) Handles btnRestore.Click
        ' Only a blank database name is rejected here, and the existence of app.config is checked
        ' before any SQL is run.
        If (Me.txtDBName.Text.Trim.Length > 0) Then
            If (System.IO.File.Exists(Application.StartupPath & "\app.config") = True) Then
                Dim strQuery As String
                Dim strConnection As String
                If (Me.chkSQLAuth.Checked = True) Then
                    ' The restore connects to master and not to the target database, because that
                    ' database does not exist until the restore completes.
                    strConnection = "data source=" & Me.cmbServer.Text & ";persist security info=False;initial catalog=master;" & "User ID=" & Me.txtUserName.Text & ";Password=" & Me.txtPassword.Text & ""
                Else
                    strConnection = "Data Source=" & Me.cmbServer.Text & ";Initial Catalog=master;Integrated Security=True"
                End If
                If (strConnection.Length > 0) Then
                    Try
                        ' The database name sits in square brackets, so "]" is doubled, while the
                        ' paths sit in single quotes, so "'" is doubled. The logical names
                        ' 'BrabeLio' and 'BrabeLio_log' must match the logical file names inside the
                        ' backup. For example, name "Shop" and folder "C:\data" give
                        ' "C:\data\Shop.mdf" and "C:\data\Shop_1.ldf".
                        strQuery = "RESTORE DATABASE [" & Me.txtDBName.Text.Replace("]", "]]") & "] from disk='" & Me.lblFineName.Text.Replace("'", "''") & "'" & " with    Move  'BrabeLio' to '" & Me.lblDataFolder.Text.Replace("'", "''") & "\" & Me.txtDBName.Text.Replace("'", "''") & ".mdf', " & " Move  'BrabeLio_log' to '" & Me.lblDataFolder.Text.Replace("'", "''") & "\" & Me.txtDBName.Text.Replace("'", "''") & "_1.ldf'"
                        ' ExecuteNonQuery shows its own error text before returning False, so this
                        ' branch adds only a short summary.
                        If (ExecuteNonQuery(strConnection, strQuery) = True) Then
                            ' The form's connection string is saved before the test, so the config
                            ' holds it even when the test that follows fails.
                            SetKeyValueToConfig(m_AppSettings, "connection String", txtConnectionString.Text)
                            If (CheckDatabase(txtConnectionString.Text) = True) Then
                                MessageBox.Show("Database restored OK.", "Success")
                            Else
                                MessageBox.Show("Test failed.", "Error")
                            End If
                        Else
                            MessageBox.Show("Restore failed.", "Error")
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "Error")
                    End Try
                Else
                    MessageBox.Show("Connection string is empty.", "Warning")
                End If
            Else
                MessageBox.Show(Application.StartupPath & "\app.config does not exist.", "Warning")
            End If
        Else
            MessageBox.Show("Please, provide database name.", "Warning")
        End If
    End Sub

    Private Sub btnTest_Click(sender As System.Object, e As System.EventArgs) Handles btnTest.Click
        If (System.IO.File.Exists(Application.StartupPath & "\app.config") = True) Then
            ' Reads the value saved in app.config, so this tests the last saved connection and not
            ' unsaved edits on the form.
            Dim stringConnection As String = GetKeyValueFromConfig(m_AppSettings, "connection String", "Data Source=MY\SQLEXPRESS;Initial Catalog=BrabeLio;Integrated Security=True")
            If (stringConnection.Length > 0) Then
                Try
                    ' CheckDatabase shows its own message on an error. When it returns False
                    ' without an error, because tParameter has no rows, no message appears.
                    If (CheckDatabase(stringConnection) = True) Then
                        MessageBox.Show("Database is working.", "Success")
                    End If
                Catch ex As Exception

                End Try

            Else
                MessageBox.Show("Connection string is empty.", "Warning")
            End If
        Else
            MessageBox.Show(Application.StartupPath & "\app.config does not exist.", "Warning")
        End If

    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Targets the database named in txtDBName. With Windows authentication, server "PC1" and
    ''' database "Shop" give "Data Source=PC1;Initial Catalog=Shop;Integrated Security=True".
    ''' </summary>
    Private Sub BuildConnectionString()
        If (chkSQLAuth.Checked = True) Then
            Me.txtConnectionString.Text = "data source=" & Me.cmbServer.Text & ";persist security info=False;initial catalog=" & Me.txtDBName.Text & ";User ID=" & txtUserName.Text & ";Password=" & txtPassword.Text & ""
        Else
            Me.txtConnectionString.Text = "Data Source=" & Me.cmbServer.Text & ";Initial Catalog=" & Me.txtDBName.Text & ";Integrated Security=True"
        End If
    End Sub

    Private Sub InitAllCombos()
        Dim dt As DataTable = Nothing
        Try
            ' Enumeration runs only while the list is empty, so a second call keeps the existing
            ' entries.
            If (Me.cmbServer.Items.Count = 0) Then
                Cursor.Current = Cursors.WaitCursor
                'Instance of SQL Enumerator to enumerate the available SQL Servers
                dt = System.Data.Sql.SqlDataSourceEnumerator.Instance.GetDataSources()
                'Fill the Server combo with the available server instances
                For Each row As DataRow In dt.Rows
                    ' A default instance has an empty InstanceName and is listed by server name
                    ' alone. A named instance is joined with a backslash, so "PC1" and
                    ' "SQLEXPRESS" give "PC1\SQLEXPRESS". Any exception is ignored, and the list
                    ' keeps whatever entries were added before it occurred.
                    If row("InstanceName").ToString() = "" Then
                        Me.cmbServer.Items.Add(row("ServerName"))
                    Else
                        Me.cmbServer.Items.Add(row("ServerName").ToString() & "\" & row("InstanceName").ToString())
                    End If
                Next

            End If
        Catch ex As Exception

        Finally
            Cursor.Current = Cursors.Default
            If (dt IsNot Nothing) Then
                dt.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' When Item gives Nothing, the default is written under the key and saved, so later reads
    ''' return it. An exception while reading Value also gives the default.
    ''' </summary>
    Public Function GetKeyValueFromConfig(ByRef objAppSettings As clsAppSettings, ByVal strKeyName As String, ByVal strDefault As String) As String
        Dim strRtn As String = strDefault
        Dim objAppSetting As clsAppSetting
        objAppSetting = objAppSettings.Item(strKeyName)
        If (objAppSetting Is Nothing) Then
            objAppSetting = New clsAppSetting(strKeyName, strRtn)
            objAppSettings.Add(objAppSetting)
            objAppSettings.Save()
        Else
            Try
                strRtn = objAppSetting.Value
            Catch ex As Exception
                strRtn = strDefault
            End Try
        End If
        GetKeyValueFromConfig = strRtn
    End Function

    ''' <summary>
    ''' Builds a new setting and hands it to ForceUpdate, which the code's own comment says
    ''' overrides an existing key or creates a missing one. The file is then saved at once, so each
    ''' call writes the config.
    ''' </summary>
    Public Sub SetKeyValueToConfig(ByRef objAppSettings As clsAppSettings, ByVal strKeyName As String, ByVal str As String)
        Dim objAppSetting As clsAppSetting
        'Instance new object
        objAppSetting = New clsAppSetting(strKeyName, str)
        'Override if exists, create new if not
        objAppSettings.ForceUpdate(objAppSetting)
        'Save the config
        objAppSettings.Save()
    End Sub

    Function ExecuteNonQuery(ByVal strConnectionString As String, ByVal sQuery As String) As Boolean
        Dim lRtn As Boolean = False
        Dim cmd As SqlCommand = New SqlCommand()
        Dim conn As SqlConnection = New SqlConnection()
        Try
            conn.ConnectionString = strConnectionString
            cmd.Connection = conn
            cmd.CommandType = CommandType.Text
            cmd.CommandText = sQuery
            ' A timeout of zero lets a long restore run with no time limit.
            cmd.CommandTimeout = 0
            conn.Open()
            cmd.ExecuteNonQuery()
            ' The result is True only when the command finished without an exception.
            lRtn = True
        Catch ex As Exception
            MessageBox.Show("Error executing command Database Due to: " & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            lRtn = False
        Finally
            ' The finally block closes and disposes the connection on both success and failure.
            conn.Close()
            conn.Dispose()
            cmd = Nothing
            conn = Nothing
        End Try
        Return lRtn
    End Function

    Function CheckDatabase(ByVal strConnectionString As String) As Boolean
        Dim lRtn As Boolean = False
        Dim cmd As SqlCommand = New SqlCommand()
        Dim conn As SqlConnection = New SqlConnection()
        Dim sda As SqlDataAdapter = New SqlDataAdapter()
        Dim ds As DataSet = New DataSet()
        Dim sSQL As String
        ' The test passes only if this query succeeds and returns at least one row. A missing
        ' table raises an error, which is reported in a message box.
        sSQL = " SELECT * FROM tParameter "
        Try
            conn.ConnectionString = strConnectionString
            conn.Open()

            cmd.CommandType = CommandType.Text
            cmd.CommandText = sSQL
            cmd.Connection = conn
            sda.SelectCommand = cmd
            sda.Fill(ds, "Test")
            ' Fill returns rows into the "Test" table, which is the only table in the new DataSet,
            ' so Tables(0) refers to it.
            If ds IsNot Nothing Then
                If ds.Tables.Count > 0 Then
                    If ds.Tables(0).Rows.Count > 0 Then
                        lRtn = True
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error reading database due to: " & vbCrLf & ex.Message, "Error accessing the database", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            lRtn = False
        Finally
            ' The adapter and connection are released here whether or not Fill succeeded.
            sda.Dispose()
            conn.Close()
            conn.Dispose()
            sda = Nothing
            cmd = Nothing
            conn = Nothing
        End Try
        Return (lRtn)
    End Function

End Class
