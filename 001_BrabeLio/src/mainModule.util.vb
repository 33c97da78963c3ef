Option Compare Text

Imports System.Globalization
Imports System.Text.RegularExpressions

Partial Public Module mainModule

    ''' <summary>
    ''' The users and their rights, by user ID (clsUser), loaded by the main window's LoadUsers.
    ''' </summary>
    Public g_UserArray As Hashtable

    ''' <summary>
    ''' The user whose password guards the database clean-up: the administrator.
    ''' </summary>
    Public g_iDefaultUserID As Decimal = 1

#Region " Messages and log "

    ''' <summary>
    ''' Tells the user what failed (sWhere) and why, and writes it to the log. With bLogOnly, used
    ''' where lists are built over and over, the message goes to the log alone.
    ''' </summary>
    Public Sub g_ErrorMessage(ByVal sWhere As String, ByVal sMessage As String, Optional ByVal sTitle As String = "Attention", Optional ByVal bLogOnly As Boolean = False)
        Dim sText As String = "Error " & sWhere & ":" & vbCrLf & sMessage
        g_LogErrorToFile(sText)
        If Not bLogOnly Then
            MessageBox.Show(sText, sTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private g_bLogRetryActive As Boolean = False

    ''' <summary>
    ''' Echoes each message to the main window when one is set, and appends it to a file only in
    ''' modem log mode.
    ''' </summary>
    Public Sub g_LogErrorToFile(ByVal sError As String)
        Try
            If g_MessageProcessor IsNot Nothing AndAlso g_MessageProcessor._MainWindow IsNot Nothing Then
                g_MessageProcessor._MainWindow._Debug(sError)
            End If
            If g_bModemLogMode = True Then
                If g_sLogFileName.Length = 0 Then
                    ' The name is chosen on the first write only, so later calls append to the
                    ' same file.
                    g_sLogFileName = g_LogFileLocation & "\brabelio_" & Now.ToString("yyyyMMddHHmm-ss") & ".txt"
                End If
                If g_LogFile Is Nothing Then
                    If Not System.IO.Directory.Exists(g_LogFileLocation) Then
                        System.IO.Directory.CreateDirectory(g_LogFileLocation)
                    End If
                    If System.IO.File.Exists(g_sLogFileName) Then
                        g_LogFile = System.IO.File.Open(g_sLogFileName, IO.FileMode.Append)
                    Else
                        g_LogFile = System.IO.File.Create(g_sLogFileName)
                    End If
                End If
                If Not g_LogFile Is Nothing Then
                    Call g_AddText(g_LogFile, sError)
                    ' The file is closed after every line and reopened in Append mode on the next
                    ' call.
                    g_LogFile.Flush()
                    g_LogFile.Close()
                    g_LogFile.Dispose()
                    g_LogFile = Nothing
                End If
            End If

        Catch exx As Exception
            ' One retry only: when the log cannot be written at all, a retry that retried again
            ' would recurse until the stack overflows.
            If Not g_bLogRetryActive Then
                Try
                    g_bLogRetryActive = True
                    ' Clearing the name makes the retry create a fresh timestamped file.
                    g_sLogFileName = ""
                    g_LogFile = Nothing
                    Call g_LogErrorToFile("----------------------------LOG CRASH-----------" & exx.ToString)
                    Call g_LogErrorToFile("----------------------------LOG CRASH-----------")
                    Call g_LogErrorToFile(sError)
                Catch ex As Exception

                Finally
                    g_bLogRetryActive = False
                End Try
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Writes the text and a line break: UTF-8 (GetBytes adds no byte order mark), or else in the system's
    ''' code page.
    ''' </summary>
    Public Sub g_AddText(ByVal fs As System.IO.FileStream, ByVal value As String, Optional ByVal bUTFEncoding As Boolean = True)
        Dim info As Byte()
        If bUTFEncoding Then
            info = New System.Text.UTF8Encoding(True).GetBytes(value & vbNewLine)
        Else
            info = System.Text.Encoding.Default.GetBytes(value & vbNewLine)
        End If
        fs.Write(info, 0, info.Length)
    End Sub

    ''' <summary>
    ''' A missing key is added with the default and saved. A value that cannot be read falls back to
    ''' the default.
    ''' </summary>
    Public Function g_GetKeyValueFromConfig(ByRef objAppSettings As clsAppSettings, ByVal strKeyName As String, ByVal strDefault As String) As String
        Dim sResult As String = strDefault
        Dim objAppSetting As clsAppSetting = objAppSettings.Item(strKeyName)

        If objAppSetting Is Nothing Then
            'add a new setting with default value
            objAppSetting = New clsAppSetting(strKeyName, sResult)
            objAppSettings.Add(objAppSetting)
            objAppSettings.Save()

        Else
            Try
                sResult = objAppSetting.Value

            Catch ex As Exception
                sResult = strDefault
            End Try
        End If

        'return our result
        Return sResult

    End Function

    ''' <summary>
    ''' The whole text of a file (UTF-8 or with a byte order mark).
    ''' </summary>
    Public Function g_GetStrFromFile(ByVal sFullPathFilename As String) As String
        Return System.IO.File.ReadAllText(sFullPathFilename)
    End Function
#End Region

#Region " Texts and checks "

    ''' <summary>
    ''' The name of a customer field as the order type setup lists it.
    ''' </summary>
    Public Function g_GetCustomerFieldDescription(ByVal iField As enumCustomerField) As String
        Select Case iField
            Case enumCustomerField.Phone : Return "Phone"
            Case enumCustomerField.Email : Return "Email"
            Case enumCustomerField.Name : Return "Name"
            Case enumCustomerField.LastName : Return "Last Name"
            Case enumCustomerField.Street : Return "Street"
            Case enumCustomerField.HouseNo : Return "House No"
            Case enumCustomerField.Area : Return "Area"
            Case enumCustomerField.Bell : Return "Bell"
            Case enumCustomerField.Floor : Return "Floor"
            Case enumCustomerField.PostCode : Return "Post Code"
            Case enumCustomerField.Address2 : Return "Address 2"
            Case enumCustomerField.Apartment : Return "Apartment"
        End Select
        Return "Unknown"
    End Function

    ''' <summary>
    ''' A label and value line ending in a line break, or nothing when the value is empty.
    ''' </summary>
    Public Function g_GetStringWithLineFeed(ByVal sLabel As String, ByVal sValue As String) As String
        If sValue.Trim.Length = 0 Then Return ""
        Return sLabel & sValue & vbCrLf
    End Function

    ''' <summary>
    ''' Whether the text is a post code written the way the post of g_iPostCodeCountry writes it:
    ''' UK "SW1A 1AA" (with the space), USA "12345" or "12345-6789", Greece "123 45". Any text
    ''' passes for an unknown country.
    ''' </summary>
    Public Function g_bValidPostCode(ByVal sPostCode As String) As Boolean
        Select Case g_iPostCodeCountry
            Case enumPostCodeCountry.UK
                Return Regex.IsMatch(sPostCode, "^[A-Z]{1,2}[0-9][A-Z0-9]? [0-9][A-Z]{2}$", RegexOptions.IgnoreCase)
            Case enumPostCodeCountry.USA
                Return Regex.IsMatch(sPostCode, "^[0-9]{5}(-[0-9]{4})?$")
            Case enumPostCodeCountry.Greece
                Return Regex.IsMatch(sPostCode, "^[0-9]{3} [0-9]{2}$")
        End Select
        Return True
    End Function

    ''' <summary>
    ''' name@domain.tld, without spaces.
    ''' </summary>
    Public Function g_IsEmailValid(ByVal sEmail As String) As Boolean
        Return Regex.IsMatch(sEmail, "^[^@\s]+@[^@\s]+\.[^@\s]+$")
    End Function

    ''' <summary>
    ''' A number as SQL text: with a decimal point, whatever the machine's culture.
    ''' </summary>
    Public Function g_FixDecimalSymbol(ByVal dValue As Decimal) As String
        Return dValue.ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' 1st, 2nd, 3rd, 4th ... 11th, 12th, 13th ... 21st.
    ''' </summary>
    Public Function g_Ordinal(ByVal iNumber As Integer) As String
        Select Case iNumber Mod 100
            Case 11, 12, 13
                Return iNumber.ToString & "th"
        End Select
        Select Case iNumber Mod 10
            Case 1 : Return iNumber.ToString & "st"
            Case 2 : Return iNumber.ToString & "nd"
            Case 3 : Return iNumber.ToString & "rd"
        End Select
        Return iNumber.ToString & "th"
    End Function

    Public Function g_Repeat(ByVal chRepeat As Char, ByVal iCount As Integer) As String
        Return New String(chRepeat, iCount)
    End Function
#End Region

#Region " Look "

    ''' <summary>
    ''' Gives a window the main window's icon. Every dialog calls it in its Load, so it also unlinks
    ''' the windows a dialog owns once it closes: Mono makes a message box shown in a dialog an owned
    ''' form of it and disposes neither, and the finaliser's unlinking, off the windows' thread,
    ''' ended the program.
    ''' </summary>
    Public Sub g_SetIcon(ByVal frm As Form)
        If g_MessageProcessor IsNot Nothing AndAlso g_MessageProcessor._MainWindow IsNot Nothing AndAlso frm IsNot g_MessageProcessor._MainWindow Then
            frm.Icon = g_MessageProcessor._MainWindow.Icon
        End If
        AddHandler frm.FormClosed, Sub() Array.ForEach(frm.OwnedForms, Sub(f) f.Owner = Nothing)
    End Sub

    ''' <summary>
    ''' Paints a background of width x height in the colours of g_ColorMode: one colour, or for
    ''' the two-colour modes a top-to-bottom blend. The modes without named colours paint
    ''' LightSlateGray.
    ''' </summary>
    Public Sub g_DrawBackground(ByVal g As Graphics, ByVal iWidth As Integer, ByVal iHeight As Integer)
        Dim cTop As Color = Color.LightSlateGray
        Dim cBottom As Color = Color.LightSlateGray

        Select Case g_ColorMode
            Case enumPaintMode.DarkSeaGreen : cTop = Color.DarkSeaGreen : cBottom = cTop
            Case enumPaintMode.MediumPurple : cTop = Color.MediumPurple : cBottom = cTop
            Case enumPaintMode.Silver : cTop = Color.Silver : cBottom = cTop
            Case enumPaintMode.DarkBlue_LightGray : cTop = Color.DarkBlue : cBottom = Color.LightGray
            Case enumPaintMode.Blue_Tan : cTop = Color.Blue : cBottom = Color.Tan
            Case enumPaintMode.Tan_Gray : cTop = Color.Tan : cBottom = Color.Gray
            Case enumPaintMode.Tan_Blue : cTop = Color.Tan : cBottom = Color.Blue
        End Select

        Using brBack As New Drawing2D.LinearGradientBrush(New Rectangle(0, 0, iWidth, iHeight), cTop, cBottom, Drawing2D.LinearGradientMode.Vertical)
            g.FillRectangle(brBack, 0, 0, iWidth, iHeight)
        End Using
    End Sub
#End Region

End Module
