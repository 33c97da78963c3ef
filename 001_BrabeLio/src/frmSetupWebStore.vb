Option Compare Text

''' <summary>
''' Web store settings form. It loads the FTP and store parameters through g_DBParameter into the
''' controls and writes each one back when the user leaves or changes its control. It also moves the
''' catalog to or from the FTP server on worker threads, and reports their progress through shared
''' fields that Timer1 polls.
''' </summary>
Public Class frmSetupWebStore
    ''' <summary>
    ''' ID that g_cLanguage uses to look up this form's localized strings. Load sets it from the
    ''' form's full type name.
    ''' </summary>
    Private m_LanguageFormID As Decimal = 0
    ''' <summary>
    ''' Guard flag: while True, the change and Validated handlers skip prompting and saving. It
    ''' starts True so that events raised while Load fills the controls do nothing, and code that
    ''' sets a control itself wraps the assignment in True/False.
    ''' </summary>
    Private m_InitControls As Boolean = True
    ''' <summary>
    ''' Progress text shared with the worker threads. Non-empty means a transfer is running and
    ''' Timer1 displays it; each worker clears it in Finally, and Timer1 takes the empty string as
    ''' the signal to unlock the form.
    ''' </summary>
    Private Shared sh_LabelIndicatorString As String = ""
    ''' <summary>
    ''' Path of the serialized catalog, passed from btnUpdateCatalog_Click to UploadFtpFile running
    ''' on another thread.
    ''' </summary>
    Private Shared sh_FileName As String = ""
    Private Shared sh_dDownloading As Boolean = False

#Region "Form Load - UnLoad"
    ''' <summary>
    ''' Reads each parameter with a default, fills the matching control and only then clears
    ''' m_InitControls, so the loading itself never writes anything back.
    ''' </summary>
    Private Sub frmSetupWebStore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sTmpString As String = ""
        m_InitControls = True
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        g_SetIcon(Me)
        ' Only the stored text "1" counts as checked; any other value, including the "99" that the
        ' checkbox handler writes, leaves it unchecked.
        g_DBParameter.GetDBParameter("CurrentApp_HasTheMasterCatalog", sTmpString, "0", False, False)
        chkCurrentApp_HasTheMasterCatalog.Checked = sTmpString = "1"
        ' Called directly while m_InitControls is still True, so it only sets the caption and
        ' skips the confirmation prompt and the save.
        chkCurrentApp_HasTheMasterCatalog_CheckedChanged(Me, Nothing)
        '=====================================      FTP
        g_DBParameter.GetDBParameter("WebStore_FTP", sTmpString, "ftp://ftp.webshop.example", False, False)
        txtWebStore_FTP.Text = sTmpString

        g_DBParameter.GetDBParameter("WebStore_FTPUserName", sTmpString, "ftpuser@webshop.example", False, False)
        txtWebStore_FTPUserName.Text = sTmpString

        g_DBParameter.GetDBParameter("WebStore_FTPPassword", sTmpString, "", False, False)
        txtWebStore_FTPPassword.Text = sTmpString
        '=====================================      STORE
        g_DBParameter.GetDBParameter("CurrentApp_StoreName", sTmpString, "", False, False)
        txtCurrentApp_StoreName.Text = sTmpString
        ' The store number is kept as text. If parsing it or assigning it to the control throws,
        ' the control falls back to 0.
        g_DBParameter.GetDBParameter("CurrentApp_StoreNumber", sTmpString, "0", False, False)
        Try
            txtCurrentApp_StoreNumber.Value = Integer.Parse(sTmpString)
        Catch ex As Exception
            txtCurrentApp_StoreNumber.Value = 0
        End Try
        '==============================================================================================================================
        g_DBParameter.GetDBParameter("WebPageOpenTimeOwn", sTmpString, "08:00", False, False)
        ' Times are stored as "HH:mm" text. A fixed date is put in front so ParseExact can read a
        ' full date, e.g. "08:00" becomes 01/01/2000 08:00; only the time part is used afterwards.
        ' The stored text must match HH:mm exactly.
        dtWebPageOpenTimeOwn.Value = New DateTime(DateTime.ParseExact("01/01/2000 " & sTmpString, "dd/MM/yyyy HH:mm", Globalization.CultureInfo.InvariantCulture).Ticks)
        g_DBParameter.GetDBParameter("WebPageCloseTimeOwn", sTmpString, "20:00", False, False)
        dtWebPageCloseTimeOwn.Value = New DateTime(DateTime.ParseExact("01/01/2000 " & sTmpString, "dd/MM/yyyy HH:mm", Globalization.CultureInfo.InvariantCulture).Ticks)
        '==============================================================================================================================
        g_DBParameter.GetDBParameter("CurrentStore_HasOwnOpenCloseTimes", sTmpString, "0", False, False)
        chkCurrentStore_HasOwnOpenCloseTimes.Checked = sTmpString = "1"
        ' As with the catalog checkbox, this runs under the guard flag, so it only sets the
        ' caption and enables or disables the two time pickers.
        chkCurrentStore_HasOwnOpenCloseTimes_CheckedChanged(Me, Nothing)

        m_InitControls = False
        ' Applies the master/non-master visibility rules once every control holds its stored
        ' value.
        EnableControls()

    End Sub

#End Region

#Region "Current App Master - Store"
    ''' <summary>
    ''' After Load, a change asks for confirmation. On Yes it saves the new role and keeps the store
    ''' number consistent with it: the master must be store 1, and a non-master may not be 1. On No
    ''' the checkbox is flipped back.
    ''' </summary>
    Private Sub chkCurrentApp_HasTheMasterCatalog_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCurrentApp_HasTheMasterCatalog.CheckedChanged
        If Not m_InitControls Then
            If MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "Changing this option you may damage the database. Are you sure you want to continue?"),
                 "Catalog Style",
                 MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
                ' The global must be updated before EnableControls runs, because EnableControls
                ' locks the store number from this global and not from the checkbox.
                g_CurrentApp_HasTheMasterCatalog = chkCurrentApp_HasTheMasterCatalog.Checked
                If chkCurrentApp_HasTheMasterCatalog.Checked Then
                    g_DBParameter.SetDBParameter("CurrentApp_HasTheMasterCatalog", "1", False, False)
                    ' Turning master on forces store number 1, e.g. store 5 becomes 1. The number
                    ' is saved and mirrored in g_iCurrentApp_StoreNumber, with the guard flag set
                    ' around the control assignment.
                    If txtCurrentApp_StoreNumber.Value <> 1 Then
                        m_InitControls = True
                        txtCurrentApp_StoreNumber.Value = 1
                        g_DBParameter.SetDBParameter("CurrentApp_StoreNumber", txtCurrentApp_StoreNumber.Value.ToString(), False, False)
                        g_iCurrentApp_StoreNumber = txtCurrentApp_StoreNumber.Value
                        m_InitControls = False
                    End If
                Else
                    ' Non-master is stored as "99" rather than "0"; Load treats anything except
                    ' "1" as unchecked.
                    g_DBParameter.SetDBParameter("CurrentApp_HasTheMasterCatalog", "99", False, False)
                    ' A non-master keeps its number unless that number is 1, which belongs to the
                    ' master; in that case it is moved to 99.
                    If txtCurrentApp_StoreNumber.Value = 1 Then
                        m_InitControls = True
                        txtCurrentApp_StoreNumber.Value = 99
                        g_DBParameter.SetDBParameter("CurrentApp_StoreNumber", txtCurrentApp_StoreNumber.Value.ToString(), False, False)
                        g_iCurrentApp_StoreNumber = txtCurrentApp_StoreNumber.Value
                        m_InitControls = False
                    End If
                End If

                EnableControls()
            Else
                ' Declining restores the previous state. Setting Checked raises this handler
                ' again, but with the flag set it skips the prompt and only updates the caption to
                ' match the restored state. Exit Sub then avoids setting the caption a second
                ' time.
                m_InitControls = True
                chkCurrentApp_HasTheMasterCatalog.Checked = Not chkCurrentApp_HasTheMasterCatalog.Checked
                m_InitControls = False
                Exit Sub
            End If
        End If
        ' Runs on every call, including the guarded ones, so the caption always matches the
        ' checkbox.
        If chkCurrentApp_HasTheMasterCatalog.Checked Then
            chkCurrentApp_HasTheMasterCatalog.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 49, "Has the master catalog")
        Else
            chkCurrentApp_HasTheMasterCatalog.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 50, "Doesn't control the catalog")
        End If
    End Sub

    ''' <summary>
    ''' After Load, a change saves "1" or "0". On every call it sets the caption and enables the two
    ''' time pickers only when the store keeps its own times.
    ''' </summary>
    Private Sub chkCurrentStore_HasOwnOpenCloseTimes_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCurrentStore_HasOwnOpenCloseTimes.CheckedChanged
        If Not m_InitControls Then
            If chkCurrentStore_HasOwnOpenCloseTimes.Checked Then
                g_DBParameter.SetDBParameter("CurrentStore_HasOwnOpenCloseTimes", "1", False, False)
            Else
                g_DBParameter.SetDBParameter("CurrentStore_HasOwnOpenCloseTimes", "0", False, False)
            End If
            ' EnableControls does not touch the time pickers; the lines below handle them.
            EnableControls()
        End If
        If chkCurrentStore_HasOwnOpenCloseTimes.Checked Then
            chkCurrentStore_HasOwnOpenCloseTimes.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Has Own Open Close Time")
            dtWebPageOpenTimeOwn.Enabled = True
            dtWebPageCloseTimeOwn.Enabled = True
        Else
            chkCurrentStore_HasOwnOpenCloseTimes.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 4, "Main Store Open Close Time")
            dtWebPageOpenTimeOwn.Enabled = False
            dtWebPageCloseTimeOwn.Enabled = False
        End If
    End Sub

#End Region

#Region "Save Params"
    ''' <summary>
    ''' Makes sure the FTP address ends in "/", because UploadFtpFile and DownloadFtpFile append
    ''' "catalog_data.xml" to it directly. An address ending in "shop" becomes "shop/", giving
    ''' "shop/catalog_data.xml" instead of "shopcatalog_data.xml".
    ''' </summary>
    Private Sub txtWebStore_FTP_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWebStore_FTP.Validated
        If Not m_InitControls Then
            ' An empty address gets no slash and is saved empty.
            If txtWebStore_FTP.Text.Length > 0 AndAlso txtWebStore_FTP.Text.Last <> "/" Then
                m_InitControls = True
                txtWebStore_FTP.Text &= "/"
                m_InitControls = False

            End If
            g_DBParameter.SetDBParameter("WebStore_FTP", txtWebStore_FTP.Text, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Text fields are saved on Validated, i.e. when focus leaves the control, not on each
    ''' keystroke.
    ''' </summary>
    Private Sub txtWebStore_FTPUserName_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWebStore_FTPUserName.Validated
        If Not m_InitControls Then
            g_DBParameter.SetDBParameter("WebStore_FTPUserName", txtWebStore_FTPUserName.Text, False, False)
        End If
    End Sub

    Private Sub txtWebStore_FTPPassword_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWebStore_FTPPassword.Validated
        If Not m_InitControls Then
            g_DBParameter.SetDBParameter("WebStore_FTPPassword", txtWebStore_FTPPassword.Text, False, False)
        End If
    End Sub

    '===================== STORE
    Private Sub txtCurrentApp_StoreNumber_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrentApp_StoreNumber.Validated
        ' Saved both as a parameter and in the global g_iCurrentApp_StoreNumber, so the rest of
        ' the application sees the new number without reloading. This path does not apply the
        ' master-equals-1 rule that the checkbox handler enforces.
        If Not m_InitControls Then
            g_DBParameter.SetDBParameter("CurrentApp_StoreNumber", txtCurrentApp_StoreNumber.Value.ToString(), False, False)
            g_iCurrentApp_StoreNumber = txtCurrentApp_StoreNumber.Value
        End If
    End Sub

    Private Sub txtCurrentApp_StoreName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCurrentApp_StoreName.Validated
        If Not m_InitControls Then
            g_DBParameter.SetDBParameter("CurrentApp_StoreName", txtCurrentApp_StoreName.Text, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Time pickers save on every value change. The assignments made during Load also raise this
    ''' event, and the guard flag suppresses them.
    ''' </summary>
    Private Sub dtWebPageOpenTimeOwn_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtWebPageOpenTimeOwn.ValueChanged
        If Not m_InitControls Then
            ' Written with a colon in every culture, as Load parses it and the web shop gets it.
            g_DBParameter.SetDBParameter("WebPageOpenTimeOwn", dtWebPageOpenTimeOwn.Value.ToString("HH:mm", Globalization.CultureInfo.InvariantCulture), False, False)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same invariant "HH:mm" format as the open time, which Load's ParseExact requires.
    ''' </summary>
    Private Sub dtWebPageCloseTimeOwn_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtWebPageCloseTimeOwn.ValueChanged
        If Not m_InitControls Then
            g_DBParameter.SetDBParameter("WebPageCloseTimeOwn", dtWebPageCloseTimeOwn.Value.ToString("HH:mm", Globalization.CultureInfo.InvariantCulture), False, False)
        End If
    End Sub

#End Region

#Region "FTP Update - Download"

    ''' <summary>
    ''' Master side of the catalog transfer. It loads the catalog tables into one DataSet,
    ''' serializes it to tmp\catalog_data.xml and starts UploadFtpFile on a new thread. The form
    ''' stays locked until Timer1 sees the worker clear sh_LabelIndicatorString.
    ''' </summary>
    Private Sub btnUpdateCatalog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateCatalog.Click
        Try
            ' tmp folder under the application's startup folder. It is created when missing, and
            ' the file in it is overwritten on each run through FileMode.Create.
            Dim tmpPath As String = Application.StartupPath & "\tmp\"
            Dim sFilename As String
            Dim myFileStream As IO.FileStream
            Dim mySerializer As Xml.Serialization.XmlSerializer
            Dim oData As New clsData

            If Not IO.Directory.Exists(tmpPath) Then
                IO.Directory.CreateDirectory(tmpPath)
            End If

            ' Each _AddTable call takes a query, a table name and the key column "ID".
            ' DownloadFtpFile applies incoming tables by name, so this list and the one there must
            ' use the same names.
            oData._AddTable("select * from tMetric", "tMetric", "ID")
            oData._AddTable("select * from tMaterial", "tMaterial", "ID")
            oData._AddTable("select * from tArea", "tArea", "ID")
            oData._AddTable("select * from tStation", "tStation", "ID")
            oData._AddTable("select * from tFoodGroup", "tFoodGroup", "ID")
            oData._AddTable("select * from tVariation", "tVariation", "ID")
            oData._AddTable("select * from tTaxTable", "tTaxTable", "ID")
            oData._AddTable("select * from tTaxType", "tTaxType", "ID")

            oData._AddTable("select * from tFood", "tFood", "ID")
            oData._AddTable("select * from tTopping", "tTopping", "ID")
            oData._AddTable("select * from tFoodBundle", "tFoodBundle", "ID")
            oData._AddTable("select * from tFoodVariation", "tFoodVariation", "ID")
            oData._AddTable("select * from tFoodBundleDetail", "tFoodBundleDetail", "ID")
            oData._AddTable("select * from tFoodLine", "tFoodLine", "ID")
            oData._AddTable("select * from tFoodPicture", "tFoodPicture", "ID")
            oData._AddTable("select * from tMaterialMetric", "tMaterialMetric", "ID")
            oData._AddTable("select * from tTaxTableDetail", "tTaxTableDetail", "ID")
            oData._AddTable("select * from tToppingVariation", "tToppingVariation", "ID")
            oData._AddTable("select * from tFoodWebLang", "tFoodWebLang", "ID")
            oData._AddTable("select * from tMaterialWebLang", "tMaterialWebLang", "ID")
            oData._AddTable("select * from tMetricWebLang", "tMetricWebLang", "ID")
            oData._AddTable("select * from tFoodGroupWebLang", "tFoodGroupWebLang", "ID")
            oData._AddTable("select * from tVariationWebLang", "tVariationWebLang", "ID")
            oData._AddTable("select * from tOrderType", "tOrderType", "ID")
            oData._AddTable("select * from tTaxType", "tTaxType", "ID")
            oData._AddTable("select * from tTaxTable", "tTaxTable", "ID")
            oData._AddTable("select * from tTaxTableDetail", "tTaxTableDetail", "ID")
            ' Only the food-group rows of the admin user g_AdminUserID are included.
            oData._AddTable("select * from tFoodGroupUser where UserID = " & g_AdminUserID, "tFoodGroupUser", "ID")

            sFilename = tmpPath & "catalog_data.xml"

            myFileStream = New IO.FileStream(sFilename, IO.FileMode.Create)

            ' Serializes the whole DataSet held by oData; DownloadFtpFile reads this file back
            ' with DataSet.ReadXml.
            mySerializer = New Xml.Serialization.XmlSerializer(GetType(DataSet))

            mySerializer.Serialize(myFileStream, oData._DataSet)
            myFileStream.Flush()
            myFileStream.Close()
            ' Both shared fields are set before the thread starts. The non-empty indicator means
            ' the first Timer1 tick already treats the transfer as running.
            sh_FileName = sFilename
            sh_LabelIndicatorString = "/"
            Dim oThread As Threading.Thread = New Threading.Thread(AddressOf UploadFtpFile)
            Me.Cursor = Cursors.WaitCursor
            ' Locks every control, Close included. Timer1 later uses the disabled Close button to
            ' tell that a transfer has just finished.
            EnableControls(False)
            ' A new Thread is a foreground thread by default, so the process stays alive until the
            ' upload ends.
            oThread.Start()
        Catch ex As Exception
            g_ErrorMessage("Updateting Catalog", ex.Message, "Attention", False)
        End Try

    End Sub

    Private Sub btnGetLatestCatalog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetLatestCatalog.Click
        Try
            ' Any non-empty text marks the download as running for Timer1.
            sh_LabelIndicatorString = "0"

            Dim oThread As Threading.Thread = New Threading.Thread(AddressOf DownloadFtpFile)
            Me.Cursor = Cursors.WaitCursor
            EnableControls(False)
            oThread.Start()
        Catch ex As Exception
            g_ErrorMessage("Updateting Catalog From Master", ex.Message, "Attention", False)
        End Try
    End Sub
    ''' <summary>
    ''' Registers this store on the web server and then pushes its opening times. It counts as
    ''' success only when set_store returns the store number itself.
    ''' </summary>
    Private Sub btnSyncStore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSyncStore.Click
        Try
            Dim web As KitchenWS.km_server = clsSynch._GetWebServer()
            ' A store number below 1, such as the 0 Load falls back to, sends nothing and shows no
            ' message.
            If txtCurrentApp_StoreNumber.Value >= 1 Then
                Dim sCommandResult As String
                sCommandResult = web.set_store(txtCurrentApp_StoreNumber.Value, txtCurrentApp_StoreName.Text, clsSynch._GetVerificationString())
                ' For store 3 the reply must be exactly "3"; any other reply ends the handler
                ' without the parameter push or the success message.
                If txtCurrentApp_StoreNumber.Value.ToString() = sCommandResult Then
                    _SynchParams(web, clsSynch._GetVerificationString(), txtCurrentApp_StoreNumber.Value.ToString())
                    MessageBox.Show(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Success."))
                End If
            End If
        Catch ex As Exception
            g_ErrorMessage("synch store", ex.Message, "Attention", False)
        End Try
    End Sub
#End Region

#Region "Form Functions"
    ''' <summary>
    ''' Polls the shared indicator. While it is non-empty the indicator is shown. Once it is empty
    ''' and Close is still disabled, a transfer has just ended, so the form is unlocked, the cursor
    ''' reset and the label cleared.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If sh_LabelIndicatorString.Length > 0 Then
            lblSynchStatus.Text = sh_LabelIndicatorString
        Else
            If Not btnClose.Enabled Then
                ' The order matters. EnableControls(True) first enables everything, then
                ' EnableControls() disables the catalog button that does not fit this app's role
                ' and locks the store number for the master.
                EnableControls(True)
                EnableControls()
                Me.Cursor = Cursors.Default
                lblSynchStatus.Text = ""
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

#Region "Ftp functions"
    ''' <summary>
    ''' Runs on a worker thread. It sends the temp file to the FTP folder in 100000-byte chunks and
    ''' reports progress in thousands of bytes: a 250000-byte file shows "100 / 250" after the first
    ''' chunk.
    ''' </summary>
    Public Sub UploadFtpFile()
        Try
            Dim request As System.Net.WebRequest = System.Net.WebRequest.Create(txtWebStore_FTP.Text & "catalog_data.xml")
            request.Credentials = New System.Net.NetworkCredential(txtWebStore_FTPUserName.Text, txtWebStore_FTPPassword.Text)
            request.Method = System.Net.WebRequestMethods.Ftp.UploadFile

            Using myFileStream As IO.Stream = IO.File.OpenRead(sh_FileName)

                ' Get the request stream.
                Using requestStream As IO.Stream = request.GetRequestStream()
                    ' Before the first chunk the total appears in raw bytes, e.g. "0 / 250000";
                    ' later updates are in thousands.
                    sh_LabelIndicatorString = "0 / " & myFileStream.Length.ToString
                    ' Stream the file to the server.
                    Dim bytes(99999) As Byte
                    Dim i As Integer
                    Do
                        ' Read returns 0 at the end of the file, which ends the loop; only the i
                        ' bytes actually read are written.
                        i = myFileStream.Read(bytes, 0, bytes.Length)
                        If i > 0 Then
                            requestStream.Write(bytes, 0, i)
                            ' VB's "/" yields a Double, which Floor truncates: position 100000
                            ' gives "100".
                            sh_LabelIndicatorString = Math.Floor(myFileStream.Position / 1000).ToString() & " / " & Math.Floor(myFileStream.Length / 1000).ToString
                        End If
                    Loop While i > 0
                End Using
            End Using
        Catch ex As Exception
            ' Errors are reported here, and Finally still clears the indicator so Timer1 unlocks
            ' the form.
            g_ErrorMessage("Updateting Catalog", ex.Message, "Attention", False)
        Finally
            ' Clearing the text is the completion signal that Timer1 waits for.
            sh_LabelIndicatorString = ""
        End Try

    End Sub


    ''' <summary>
    ''' Non-master side of the transfer. It downloads the catalog file, loads local copies of the
    ''' same tables, then inserts each incoming row whose ID is not found locally and updates the
    ''' changed columns of each row that is. Local rows that are absent from the file are left as
    ''' they are.
    ''' </summary>
    Public Sub DownloadFtpFile()
        Try
            Dim path As String = txtWebStore_FTP.Text & "catalog_data.xml"
            Dim request As Net.FtpWebRequest = Nothing
            Dim responseStream As IO.Stream
            Dim tempStream As IO.FileStream
            Dim buffer() As Byte
            Dim SizeOfBuffer As Long
            Dim ReadSize As Integer
            Dim writePath As String
            Dim sTmpPath As String
            Dim dsTmp As DataSet
            Dim sBlock As String
            Dim xsText As IO.StringReader
            Dim dtDataTable As DataTable
            Dim dtDataTableTarget As DataTable
            Dim drNew As DataRow
            Dim dcColumn As DataColumn
            Dim oData As clsData
            Dim oStrType As Type
            Dim oNumType As Type
            Dim oBoolType As Type
            Dim oLongType As Type
            Dim nRowIndex As Integer
            Dim nCount As Integer

            sTmpPath = System.Windows.Forms.Application.StartupPath & "\tmp\"
            ' CreateDirectory does nothing when the folder already exists.
            IO.Directory.CreateDirectory(sTmpPath)
            writePath = sTmpPath & "catalog_data.xml"
            ' Any earlier download is removed first, so a failed transfer cannot leave an old file
            ' to be applied.
            If IO.File.Exists(writePath) Then
                IO.File.Delete(writePath)
            End If

            request = Net.WebRequest.Create(path)
            request.Credentials = New System.Net.NetworkCredential(txtWebStore_FTPUserName.Text, txtWebStore_FTPPassword.Text)
            ' Binary mode transfers the bytes unchanged.
            request.UseBinary = True
            request.Method = System.Net.WebRequestMethods.Ftp.DownloadFile
            Using response As Net.FtpWebResponse = request.GetResponse

                responseStream = response.GetResponseStream()
                tempStream = New IO.FileStream(writePath, IO.FileMode.Create)
                Using tempStream
                    ' An upper bound of 12047 gives a 12048-byte buffer.
                    ReDim buffer(12047)
                    SizeOfBuffer = 0
                    ReadSize = 0
                    Do
                        ' The loop ends once Read returns 0; writing that final zero-length block
                        ' adds nothing to the file.
                        ReadSize = responseStream.Read(buffer, 0, buffer.Length)
                        tempStream.Write(buffer, 0, ReadSize)
                        SizeOfBuffer = SizeOfBuffer + ReadSize

                        ' The total size is not known here, so only the kilobytes received so far
                        ' are shown.
                        sh_LabelIndicatorString = Math.Floor(SizeOfBuffer / 1000).ToString
                    Loop Until ReadSize = 0

                    responseStream.Close()

                    tempStream.Flush()
                    tempStream.Close()
                    responseStream.Close()
                    response.Close()
                End Using
            End Using
            request = Nothing
            '--------------------------------------
            dsTmp = New DataSet()
            ' The whole file is read into memory and parsed through a StringReader.
            sBlock = IO.File.ReadAllText(writePath)
            xsText = New IO.StringReader(sBlock)
            oData = New clsData()
            oStrType = Type.GetType("System.String")
            oNumType = Type.GetType("System.Decimal")
            oBoolType = Type.GetType("System.Boolean")
            oLongType = Type.GetType("System.Int64")
            nCount = 0
            dsTmp.ReadXml(xsText)
            oData._AddTable("select * from tMetric", "tMetric", "ID")
            oData._AddTable("select * from tMaterial", "tMaterial", "ID")
            oData._AddTable("select * from tArea", "tArea", "ID")
            oData._AddTable("select * from tStation", "tStation", "ID")
            oData._AddTable("select * from tFoodGroup", "tFoodGroup", "ID")
            oData._AddTable("select * from tVariation", "tVariation", "ID")
            oData._AddTable("select * from tTaxTable", "tTaxTable", "ID")
            oData._AddTable("select * from tTaxType", "tTaxType", "ID")

            oData._AddTable("select * from tFood", "tFood", "ID")
            oData._AddTable("select * from tTopping", "tTopping", "ID")
            oData._AddTable("select * from tFoodBundle", "tFoodBundle", "ID")
            oData._AddTable("select * from tFoodVariation", "tFoodVariation", "ID")
            oData._AddTable("select * from tFoodBundleDetail", "tFoodBundleDetail", "ID")
            oData._AddTable("select * from tFoodLine", "tFoodLine", "ID")
            oData._AddTable("select * from tFoodPicture", "tFoodPicture", "ID")
            oData._AddTable("select * from tMaterialMetric", "tMaterialMetric", "ID")
            oData._AddTable("select * from tTaxTableDetail", "tTaxTableDetail", "ID")
            oData._AddTable("select * from tToppingVariation", "tToppingVariation", "ID")
            oData._AddTable("select * from tFoodWebLang", "tFoodWebLang", "ID")
            oData._AddTable("select * from tMaterialWebLang", "tMaterialWebLang", "ID")
            oData._AddTable("select * from tMetricWebLang", "tMetricWebLang", "ID")
            oData._AddTable("select * from tFoodGroupWebLang", "tFoodGroupWebLang", "ID")
            oData._AddTable("select * from tVariationWebLang", "tVariationWebLang", "ID")
            oData._AddTable("select * from tOrderType", "tOrderType", "ID")
            oData._AddTable("select * from tTaxType", "tTaxType", "ID")
            oData._AddTable("select * from tTaxTable", "tTaxTable", "ID")
            oData._AddTable("select * from tTaxTableDetail", "tTaxTableDetail", "ID")
            oData._AddTable("select * from tFoodGroupUser where UserID = " & g_AdminUserID, "tFoodGroupUser", "ID")
            ' Tables in the file that were not loaded locally are skipped.
            For Each dtDataTable In dsTmp.Tables
                dtDataTableTarget = oData._DataSet.Tables(dtDataTable.TableName)
                If dtDataTableTarget Is Nothing Then Continue For
                Dim sFields As String
                Dim sValues As String
                Dim sUpdate As String
                Dim nID As Decimal
                ' Restarts the count for each table so the progress text shows the position within
                ' that table.
                nCount = 0
                For Each drNew In dtDataTable.Rows
                    sUpdate = ""
                    sFields = ""
                    sValues = ""
                    nID = 0
                    ' A negative index means no local row has this ID, so the row is inserted;
                    ' otherwise it is compared with that local row and updated.
                    nRowIndex = g_GetRowIndex(dtDataTableTarget, drNew("ID"))
                    For Each dcColumn In dtDataTable.Columns
                        ' Incoming columns that do not exist in the local table are ignored.
                        If Not dtDataTableTarget.Columns.Contains(dcColumn.ColumnName) Then Continue For
                        ' Dispatches on the column's runtime type name. Numeric and date columns
                        ' use their own helpers, and byte-array columns are skipped entirely.
                        ' Every other type, including Boolean and Int64, goes through the string
                        ' path.
                        Select Case dcColumn.DataType.ToString()
                            Case "System.Double", "System.Decimal", "System.Int16", "System.Int32"
                                If nRowIndex < 0 Then
                                    oData.gGetInsertValueDouble(drNew(dcColumn.ColumnName), dcColumn.ColumnName, sFields, sValues)
                                Else
                                    ' The update helpers receive both the new and the old value,
                                    ' so they can add a column to sUpdate only when its value
                                    ' differs.
                                    oData.gGetUpdateValueDouble(drNew(dcColumn.ColumnName), dtDataTableTarget.Rows(nRowIndex)(dcColumn.ColumnName), dcColumn.ColumnName, sUpdate)
                                End If

                            Case "System.Date", "System.DateTime"
                                If nRowIndex < 0 Then
                                    oData.gGetInsertValueDate(drNew(dcColumn.ColumnName), dcColumn.ColumnName, sFields, sValues)
                                Else
                                    oData.gGetUpdateValueDate(drNew(dcColumn.ColumnName), dtDataTableTarget.Rows(nRowIndex)(dcColumn.ColumnName), dcColumn.ColumnName, sUpdate)
                                End If

                            Case "System.Byte[]"

                            Case Else
                                If nRowIndex < 0 Then
                                    oData.gGetInsertValue(drNew(dcColumn.ColumnName), dcColumn.ColumnName, sFields, sValues)
                                Else
                                    ' Uses this form's own gGetUpdateValueStr instead of a helper
                                    ' on oData.
                                    gGetUpdateValueStr(drNew(dcColumn.ColumnName), dtDataTableTarget.Rows(nRowIndex)(dcColumn.ColumnName), dcColumn.ColumnName, sUpdate)
                                End If
                        End Select
                    Next

                    ' The helpers leave a trailing comma that is cut off here, e.g. "ID,Name,"
                    ' becomes "ID,Name". A row with no usable columns inserts nothing.
                    If nRowIndex < 0 Then
                        If sFields.Length > 0 Then
                            sFields = sFields.Substring(0, sFields.Length - 1)
                            sValues = sValues.Substring(0, sValues.Length - 1)
                            g_DoInsertRow(dtDataTableTarget.TableName, sFields, sValues, nID, True)
                        End If
                    Else
                        ' A row with no changed columns leaves sUpdate empty, and no update is
                        ' issued.
                        If sUpdate.Length > 0 Then
                            sUpdate = sUpdate.Substring(0, sUpdate.Length - 1)
                            ' The ID is formatted with the invariant culture so the WHERE clause
                            ' never gets a local decimal separator; ID 42 becomes " ID = 42".
                            g_DoUpdateRow(" ID = " & Convert.ToDecimal(drNew("ID"), Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture), sUpdate, dtDataTableTarget.TableName)
                        End If
                    End If
                    nCount += 1
                    ' Progress shows the table and the row position, e.g. "tFood  (15/120)".
                    sh_LabelIndicatorString = dtDataTable.TableName & "  (" & nCount.ToString() & "/" & dtDataTable.Rows.Count.ToString() & ")"
                Next
            Next

        Catch ex As Exception
            g_ErrorMessage("Updateting Catalog From Master", ex.Message, "Attention", False)
        Finally
            sh_LabelIndicatorString = ""
        End Try
    End Sub
#End Region

#Region "General Functions"
    ''' <summary>
    ''' Sets every interactive control to the same enabled state; used to lock the form during a
    ''' transfer and to unlock it afterwards.
    ''' </summary>
    Private Sub EnableControls(ByVal bForce As Boolean)
        btnUpdateCatalog.Enabled = bForce
        btnGetLatestCatalog.Enabled = bForce
        btnClose.Enabled = bForce

        chkCurrentApp_HasTheMasterCatalog.Enabled = bForce
        btnSyncStore.Enabled = bForce
        txtCurrentApp_StoreName.Enabled = bForce
        txtCurrentApp_StoreNumber.Enabled = bForce

        GroupBox1.Enabled = bForce
        GroupBox2.Enabled = bForce
    End Sub
    ''' <summary>
    ''' Applies the role rules. The master sees only the upload button, a non-master only the
    ''' download button, and the store number is editable only when the global says this app is not
    ''' the master.
    ''' </summary>
    Private Sub EnableControls()
        btnUpdateCatalog.Visible = chkCurrentApp_HasTheMasterCatalog.Checked
        btnGetLatestCatalog.Visible = Not chkCurrentApp_HasTheMasterCatalog.Checked

        btnUpdateCatalog.Enabled = chkCurrentApp_HasTheMasterCatalog.Checked
        btnGetLatestCatalog.Enabled = Not chkCurrentApp_HasTheMasterCatalog.Checked
        ' Store
        txtCurrentApp_StoreNumber.Enabled = Not g_CurrentApp_HasTheMasterCatalog

    End Sub

    ''' <summary>
    ''' Appends "field = 'value'," or "field = NULL ," to ReturnedQueryString when the new value
    ''' differs from the old, and returns whether it appended. Values count as equal when they have
    ''' the same runtime type name and the same ToString text. Old "abc" and new "abc" add nothing;
    ''' new True against old False adds "field = 'True',".
    ''' </summary>
    Public Function gGetUpdateValueStr(ByVal newValue As Object, ByVal oldValue As Object, ByVal strFieldsName As String, ByRef ReturnedQueryString As String) As Boolean
        Dim bChanged As Boolean
        'check if same type, and not equal from the old value
        If (newValue IsNot Nothing OrElse oldValue Is Nothing) AndAlso (newValue Is Nothing OrElse oldValue IsNot Nothing) AndAlso newValue.GetType().Name = oldValue.GetType().Name Then
            'compare if not same, check if is not same as DbNull 

            bChanged = Not TypeOf newValue Is DBNull AndAlso (Not newValue.ToString.Equals(oldValue.ToString))

        Else
            ' Different types count as a change. For example, DBNull replacing a string writes
            ' NULL, and a string replacing DBNull writes the string; two DBNull values stay
            ' unchanged.
            bChanged = True
        End If

        ' do update
        If bChanged Then

            If TypeOf newValue Is DBNull Then
                ReturnedQueryString += strFieldsName + " = NULL ,"

            Else
                ' The value is converted to String implicitly, and single quotes are doubled for
                ' the SQL literal: O'Neil becomes 'O''Neil'.
                Dim sTmp As String = newValue
                sTmp = sTmp.Replace("'", "''")
                ReturnedQueryString += strFieldsName + " = '" + sTmp + "',"

            End If
            Return True
        Else
            Return False

        End If

    End Function
#End Region
    ''' <summary>
    ''' Sends this store's stored open and close times to the web server under names suffixed with
    ''' the store number, e.g. store 3 gets "WebPageOpenTime3". The values are sent whatever the
    ''' state of the own-times checkbox.
    ''' </summary>
    Public Sub _SynchParams(ByVal web As KitchenWS.km_server, ByVal sVerificationString As String, ByVal sStore_No As String)
        Dim sTmpString As String = ""
        Dim iCurrentRecord As Integer = 1
        Dim SoapAnswer As String
        ' Webstore
        Dim sParam() As String = New String() {"WebPageOpenTime" & sStore_No, _
                                               "WebPageCloseTime" & sStore_No}
        Dim sValues() As String = New String() {"08:00", _
                                                "20:00"}
        Try

            g_DBParameter.GetDBParameter("WebPageOpenTimeOwn", sTmpString, "08:00", False, False)
            ' An empty stored value is sent as a single space rather than an empty string.
            If sTmpString.Length = 0 Then sTmpString = " "
            SoapAnswer = web.set_param("WebPageOpenTime" & sStore_No, sTmpString, sVerificationString)

            g_DBParameter.GetDBParameter("WebPageCloseTimeOwn", sTmpString, "20:00", False, False)
            If sTmpString.Length = 0 Then sTmpString = " "
            SoapAnswer = web.set_param("WebPageCloseTime" & sStore_No, sTmpString, sVerificationString)

        Catch ex As Exception
            ' Errors are reported and not rethrown, so btnSyncStore_Click still shows its success
            ' message after a failed parameter push.
            g_ErrorMessage("synchronizing", ex.Message, "Attention", False)

        End Try

    End Sub


End Class
