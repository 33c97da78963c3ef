' Helper members of the kitchen delivery form: they set up the kitchen queue grid columns from the
' grid's width, build and show the order-type chooser from the non-deleted order types, and look
' up or create a customer contact by phone number. One group of functions ties values read from
' disk serial numbers to an encrypted file. GetSerialNumber filters raw serials, GetLocalDrvNo
' matches them against an encrypted value, and WriteFile and ReadFile write and check the file
' with the same key. ProccessPayment runs the payment dialog and, in Greek POS mode, can finalize
' the order and write a receipt file for a cash register. Option Compare Text makes the = and <>
' string comparisons here ignore case.
Option Compare Text

Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.FileIO
Imports System.Text
Imports System.Data.SqlClient
Imports System.Management
Imports System.Xml.XPath
Imports XTools

Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Text.RegularExpressions
Partial Public Class frmKitchenDelivery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces the grid's data manager with a new one bound to ds and registers every column. It
    ''' returns True only when the manager was created and all columns were added, and False after
    ''' showing a message on any exception.
    ''' </summary>
    Private Function PrepareDatasetKitchenQueue(ByVal ds As DataSet) As Boolean
        Dim bOK As Boolean = False
        Dim sTable As String = "tTaxTable"
        ' Works with 40 pixels less than the grid's width, leaving that margin to no column.
        Dim GridWidth As Integer = grdKitchenQueue.Width - 40
        Try
            If Me.m_clsDataManagerKitchenQueue IsNot Nothing Then
                ' Disposing the previous manager first lets this method run again without leaving
                ' the old manager alive.
                Me.m_clsDataManagerKitchenQueue.Dispose()
            End If


            Me.m_clsDataManagerKitchenQueue = clsManageData.GetNewManager(sTable)
            If Me.m_clsDataManagerKitchenQueue IsNot Nothing Then
                Me.m_clsDataManagerKitchenQueue.p_DataSet = ds

                ' Set Column Widths
                Dim iOrderNoWidth As Integer = Me.GetValueWithMax(CInt(GridWidth * 0.09), 90)
                Dim iMinutesIn As Integer = Me.GetValueWithMax(CInt(GridWidth * 0.1), 100)
                Dim iMinutesPrepare As Integer = iMinutesIn
                Dim iQty As Integer = Me.GetValueWithMax(CInt(GridWidth * 0.11), 110)
                Dim iStatusDescr As Integer = Me.GetValueWithMax(CInt(GridWidth * 0.1), 100)
                ' The five fixed columns are capped, and the rest is split evenly among the three
                ' description columns. With GridWidth 1000, the fixed columns take 90 + 100 + 100
                ' + 110 + 100 = 500, leaving 500 / 3, which CInt rounds to 167 each. With
                ' GridWidth 2000 the caps still give 500, so each description column gets 500.
                Dim iFoodGroupDescrWidth As Integer = CInt((GridWidth - (iOrderNoWidth + iQty + iMinutesIn + iMinutesPrepare + iStatusDescr)) / 3)
                Dim iFoodDescrWidth As Integer = iFoodGroupDescrWidth
                Dim iVariationDescrWidth As Integer = iFoodGroupDescrWidth

                ' Hidden columns are passed False, width 0 and -1. The visible ones carry 0 to 7
                ' in that slot instead: OrderNo 0, StatusDescr 1, FoodGroupDescr 2, FoodDescr 3,
                ' VariationDescr 4, Qty 5, MinutesIn 6, MinutesPrepare 7.
                Me.m_clsDataManagerKitchenQueue.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)

                Me.m_clsDataManagerKitchenQueue.AddColumn("OrderNo", enumDataType.StringType, "Order #", True, iOrderNoWidth, "", 0, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)

                Me.m_clsDataManagerKitchenQueue.AddColumn("FoodGroupDescr", enumDataType.StringType, "Food Group", True, iFoodGroupDescrWidth, "", 2, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerKitchenQueue.AddColumn("FoodDescr", enumDataType.StringType, "Food", True, iFoodDescrWidth, "", 3, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerKitchenQueue.AddColumn("VariationDescr", enumDataType.StringType, "Variation", True, iVariationDescrWidth, "", 4, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerKitchenQueue.AddColumn("dtTimeIn", enumDataType.DateTimeType, "dtTimeIn", False, 0, "", -1, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerKitchenQueue.AddColumn("dtStart", enumDataType.DateTimeType, "dtStart", False, 0, "", -1, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerKitchenQueue.AddColumn("MinutesIn", enumDataType.DecimalType, "Time In", True, iMinutesIn, "N0", 6, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerKitchenQueue.AddColumn("MinutesPrepare", enumDataType.DecimalType, "Prepare", True, iMinutesPrepare, "N0", 7, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerKitchenQueue.AddColumn("iStatus", enumDataType.DecimalType, "Time In", False, 0, "", -1, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerKitchenQueue.AddColumn("StatusDescr", enumDataType.StringType, "Status", True, iStatusDescr, "", 1, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)

                Me.m_clsDataManagerKitchenQueue.AddColumn("OrderLineID", enumDataType.DecimalType, "OrderLineID", False, 0, "", -1, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerKitchenQueue.AddColumn("FoodVariationID", enumDataType.DecimalType, "FoodVariationID", False, 0, "", -1, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerKitchenQueue.AddColumn("dPiece", enumDataType.DecimalType, "dPiece", False, 0, "", -1, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerKitchenQueue.AddColumn("Qty", enumDataType.StringType, "Qty", True, iQty, "", 5, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerKitchenQueue.AddColumn("iPartNo", enumDataType.DecimalType, "iPartNo", False, 0, "", -1, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)
                Me.m_clsDataManagerKitchenQueue.AddColumn("sNote", enumDataType.StringType, "sNote", False, 0, "", -1, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft)
                Me.grdKitchenQueue.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
                bOK = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + "init fail.", MsgBoxStyle.Critical, "")
        End Try
        Return bOK
    End Function

    ''' <summary>
    ''' Fills frmSelectOrderType with a catch-all item (ID -1), three per-destination group items
    ''' (ID 0) and one item per non-deleted order type, then shows it modally and returns its _OK.
    ''' frm is ByRef, so the caller can read the selection after the dialog closes. A failure while
    ''' loading reports the error and returns False.
    ''' </summary>
    Private Function GetOrderTypeForm_UI(ByRef frm As Global.BrabeLio.frmSelectOrderType) As Boolean
        frm = New Global.BrabeLio.frmSelectOrderType(System.Windows.Forms.Cursor.Position, 0)
        frm._Init()
        Try
            Dim dc As BrabeLioDataContext = New BrabeLioDataContext(g_strConnectionString)
            ' The query runs only when the For Each below enumerates it, so database errors
            ' surface inside the loop and reach the same handler.
            Dim qOrderTypes = From t In dc.tOrderTypes Where Not t.IsDeleted Select t

            frm._AddItem(-1, g_cLanguage._GetStringByControlID(m_LanguageFormID, 19, "All Order Types"), enumOrderDestination.Delivery, False, Drawing.Color.DarkCyan)

            Dim NewItemDelivery As Global.BrabeLio.frmSelectOrderType.clsSelectOrderTypeItem = frm._AddItem(0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 20, "All Delivery Types"), enumOrderDestination.Delivery, False, Drawing.Color.Cyan)
            Dim NewItemTakeAway As Global.BrabeLio.frmSelectOrderType.clsSelectOrderTypeItem = frm._AddItem(0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 21, "All Take Away Types"), enumOrderDestination.TakeAway, False, Drawing.Color.Cyan)
            Dim NewItemSittingIn As Global.BrabeLio.frmSelectOrderType.clsSelectOrderTypeItem = frm._AddItem(0, g_cLanguage._GetStringByControlID(m_LanguageFormID, 22, "All Sitting In Types"), enumOrderDestination.SittingIn, False, Drawing.Color.Cyan)

            For Each t As tOrderType In qOrderTypes
                ' Each type's own item holds just its ID, while the matching group item collects
                ' ",ID" for it. A type whose destination matches none of the three cases joins no
                ' group.
                Dim NewItem As Global.BrabeLio.frmSelectOrderType.clsSelectOrderTypeItem = frm._AddItem(t.ID, t.Descr, CType(t.iOrderDestination, enumOrderDestination), t.bPreselectGeneralCustomer, Drawing.Color.LightCyan)
                NewItem._ListOfIDs = t.ID.ToString
                Select Case t.iOrderDestination
                    Case enumOrderDestination.Delivery
                        NewItemDelivery._ListOfIDs += "," + t.ID.ToString
                    Case enumOrderDestination.TakeAway
                        NewItemTakeAway._ListOfIDs += "," + t.ID.ToString
                    Case enumOrderDestination.SittingIn
                        NewItemSittingIn._ListOfIDs += "," + t.ID.ToString
                End Select
            Next
            ' Strips the leading comma. If the Delivery list started empty and types 3 and 7 are
            ' Delivery, ",3,7" becomes "3,7". A group with no matching types keeps an empty list.
            If NewItemDelivery._ListOfIDs.Length > 0 Then
                NewItemDelivery._ListOfIDs = NewItemDelivery._ListOfIDs.Substring(1)
            End If
            If NewItemTakeAway._ListOfIDs.Length > 0 Then
                NewItemTakeAway._ListOfIDs = NewItemTakeAway._ListOfIDs.Substring(1)
            End If
            If NewItemSittingIn._ListOfIDs.Length > 0 Then
                NewItemSittingIn._ListOfIDs = NewItemSittingIn._ListOfIDs.Substring(1)
            End If

            frm.ShowDialog()

            Return frm._OK

        Catch ex As Exception
            g_ErrorMessage("getting order types", ex.Message, "Attention", False)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Returns the smaller of the two values: 135 capped at 90 gives 90, and 60 gives 60.
    ''' </summary>
    Private Function GetValueWithMax(ByVal iValue As Integer, ByVal iMaxValue As Integer) As Integer
        If iValue > iMaxValue Then
            Return iMaxValue
        Else
            Return iValue
        End If
    End Function

    Private Sub SetBackroundColor()
        If g_bEditCatalogMode Then
        End If

    End Sub
    Private Function IsTableLoaded() As Boolean
        Dim f As FileStream = Nothing
        Dim df As FileInfo = Nothing
        Dim iLenFile As Integer = 0
        Dim iHourFile As Integer = 0
        Dim iLenCurrent As Integer = 0
        Dim diff As TimeSpan = New TimeSpan
        Dim dttNow As Date = Now
        Try
            m_mm = 8


            Return True
        Catch ex As Exception
            MsgBox(sfffex.Message, MsgBoxStyle.Critical, "")
            Throw sfffex
        End Try

    End Function


    ''' <summary>
    ''' Transforms str_main with character tables chosen by the key's digits and returns the result
    ''' rotated. The first key character's position in NcodeSet(0) sets the starting index ii: 6 if
    ''' that character is absent, reduced Mod the length if too large. Characters from ii to the end
    ''' are emitted first, then those before ii. Each character found in NcodeSet(0) is swapped for
    ''' the character at the same position in NcodeSet(d), where d is the digit at key position
    ''' iCount Mod 12; other characters pass through unchanged.
    ''' </summary>
    Public Function code_str(ByVal str_main As String, ByVal skey As String) As String

        Dim iCount As Integer = 0
        Dim iCountkey As Integer = 0
        Dim str_tmp As String = ""
        Dim iLenStr As Integer = str_main.Length
        Dim NcodeSet(9) As String
        NcodeSet(0) = "0123456789QWERTYUIOPASDFGHJKLZXCVBNMqwertyuiopasdfghjklzxcvbnm"
        NcodeSet(1) = "1T92xcvnm3dfghj8QW7P0DlzASF6CbRYUVBNMqwerGHJKskLZXEIO45tyuiopa"
        NcodeSet(2) = "5tyuzRP0DlGHY2xcdfghj8F6QW7JKskopEIO4LZXiUVBNMqwer1ASvnm3CbT9a"
        NcodeSet(3) = "UVMqwer1ASvG5tyuzRnm3CbT9aBNP0DlHfghj8F6QY2xcdW7JKskopEIO4LZXi"
        NcodeSet(4) = "vGMRLZyu5tmBNzXiP1AS6fghj0DlH3CbT9aFUVer8QEIYnqwO42xcdW7JKskop"
        NcodeSet(5) = "GXiP15bMRLUmVevZyuBNQEIH3CYnxcdtzqwO42JKskoT9aFr8ApS6fghj0DlW7"
        NcodeSet(6) = "JKsNQcdP1FW3CYnZv8A7yuBIHtzqrxT9EaoGXipS6fghj0wO42Dlk5bMRLUmVe"
        NcodeSet(7) = "Zv8A7yuBI0SXO42D6fgwbMG1Htzlk5iphjVeRLFQcdPqrUmJW3CYnsNKxT9Eao"
        NcodeSet(8) = "NKxTv8A7yuB9EaoZSXO42D1Hiph6fgMI0GbeRLFQcdPqrUtzlk5jVwmJW3CYns"
        NcodeSet(9) = "P4zlk5jVwmJI0NvA7yW9EaoZSXOGbe3KxTCYns2D1Hiph6fgM8uBRLFQcdqrUt"
        Dim sResult As String = ""
        Try
            ' The key must be non-empty, and every key position reached (up to 12) must hold a
            ' digit 0 to 9. Otherwise Substring or Convert.ToInt32 throws, and the empty Catch
            ' returns only what was built so far.
            Dim ii As Integer = NcodeSet(0).IndexOf(skey.Substring(0, 1))

            If ii < 0 Then
                ii = 6
            End If
            ' An empty str_main makes this Mod divide by zero, which is caught, so the result is
            ' "".
            If Not ii < iLenStr Then
                ii = ii Mod iLenStr
            End If

            Dim iNewStringChar As String
            ' With a key starting "3" and str_main "ABCDE", ii is 3, so the output is built from
            ' D, E, A, B, C in that order, using key digits 0 to 4.
            For i As Integer = ii To iLenStr - 1

                str_tmp = str_main(i)
                iCountkey = iCount Mod 12
                Dim sLastChar As String = skey.Substring(iCountkey, 1)



                If NcodeSet(0).IndexOf(str_tmp) < 0 Then
                    iNewStringChar = str_tmp
                Else
                    iNewStringChar = NcodeSet(Convert.ToInt32(sLastChar))(NcodeSet(0).IndexOf(str_tmp))
                End If
                sResult = sResult + iNewStringChar

                ' iCount carries on into the second loop, so the key position keeps advancing
                ' across the wrap-around.
                iCount = iCount + 1
            Next
            For i As Integer = 0 To ii - 1

                str_tmp = str_main(i)
                iCountkey = iCount Mod 12
                Dim sLastChar As String = skey.Substring(iCountkey, 1)


                If NcodeSet(0).IndexOf(str_tmp) < 0 Then
                    iNewStringChar = str_tmp
                Else
                    iNewStringChar = NcodeSet(Convert.ToInt32(sLastChar))(NcodeSet(0).IndexOf(str_tmp))
                End If
                sResult = sResult + iNewStringChar
                iCount = iCount + 1
            Next

        Catch exp As Exception

        End Try
        Return sResult
    End Function


    ''' <summary>
    ''' Returns the filtered serial or Windows key of the first disk that matches sCurrent, or the
    ''' first non-blank filtered serial when sCurrent is empty. For each disk, sCurrent is decrypted
    ''' first with the serial as the key and then with the Windows key. A match needs a successful
    ''' decrypt and the candidate equal to the decrypted text passed twice through g_DCdSX_V4.
    ''' Non-matching candidates are written to sNewKey, so after the loop it holds the value from
    ''' the last disk tried.
    ''' </summary>
    Public Function GetLocalDrvNo(ByVal sCurrent As String, ByRef sNewKey As String) As String
        Dim sDaDa As String = ""
        Dim sNoSer As String = ""

        Dim sSN As String
        Dim sWK As String
        Dim sSN1 As String = ""
        Dim KAKOS_ALL As New clsHDDInfo
        KAKOS_ALL._GetHDDInfoString()
        For Each hddData As clsHDDInfoData In KAKOS_ALL._HDD_Array
            If hddData.serialNumber.Trim.Length > 0 Then

                sSN = GetSerialNumber(hddData.serialNumber)
                sWK = GetSerialNumber(hddData._WindowsKey)
                If sCurrent.Length > 0 Then
                    If g_strDecryptZip(sCurrent, sSN, sDaDa, True) Then
                        ' Under Option Compare Text this equality ignores case.
                        If sSN = g_DCdSX_V4(g_DCdSX_V4(sDaDa, g_ProductType), g_ProductType) Then
                            sSN1 = sSN
                            Exit For
                        Else
                            sNewKey = sSN
                        End If
                    ElseIf g_strDecryptZip(sCurrent, sWK, sDaDa, True) Then
                        If sWK = g_DCdSX_V4(g_DCdSX_V4(sDaDa, g_ProductType), g_ProductType) Then
                            sSN1 = sWK
                            Exit For
                        Else
                            sNewKey = sWK
                        End If
                    Else
                        ' When neither key decrypts sCurrent, the Windows-key form is offered as
                        ' the new key.
                        sNewKey = sWK
                    End If
                Else
                    sSN1 = sSN
                    Exit For
                End If
            End If

        Next
        ' A non-empty sCurrent with no match returns the sentinel "--- ERROR ---", which ReadFile
        ' rejects.
        If sCurrent.Length > 0 Then
            If sSN1.Length = 0 Then
                sSN1 = "--- ERROR ---"
            End If
        End If
        Return sSN1
    End Function

    ''' <summary>
    ''' Succeeds only when all of these hold: aa is non-empty and not the error sentinel, the file
    ''' exists, its contents decrypt with aa as the key, and the decrypted text equals aa passed
    ''' twice through g_CdSX_V4. WriteFile's output passes this check for the same aa.
    ''' </summary>
    Private Function ReadFile(ByVal aa As String) As Boolean
        If (aa.Length > 0 AndAlso aa <> "--- ERROR ---") Then
            Dim file01 As System.IO.StreamReader
            ' The file name is this literal with every '-', '*' and 'a' removed. GetReadFile and
            ' WriteFile use the same expression, so all three refer to one file.
            If System.IO.File.Exists(Application.StartupPath + "\" + "-a-------***-----a-----------d**-***--************-*******---p.qa*w---------------------w".Replace("-", "").Replace("*", "").Replace("a", "")) Then
                Dim sDec As String = ""
                file01 = System.IO.File.OpenText("-a-------***-----a-----------d**-***--************-*******---p.qa*w---------------------w".Replace("-", "").Replace("*", "").Replace("a", ""))
                If g_strDecryptZip(file01.ReadToEnd(), aa, sDec, False) Then
                    Return sDec = g_CdSX_V4(g_CdSX_V4(aa, g_ProductType), g_ProductType)
                End If
            End If
        End If
        Return False
    End Function


    ''' <summary>
    ''' Returns the raw, still encrypted contents of the same file, or "" when it does not exist.
    ''' </summary>
    Private Function GetReadFile() As String
        Dim sDec As String = ""
        If System.IO.File.Exists(Application.StartupPath + "\" + "-a-------***-----a-----------d**-***--************-*******---p.qa*w---------------------w".Replace("-", "").Replace("*", "").Replace("a", "")) Then
            Dim sa As String = ""
            Dim file01 As System.IO.StreamReader
            file01 = System.IO.File.OpenText("-a-------***-----a-----------d**-***--************-*******---p.qa*w---------------------w".Replace("-", "").Replace("*", "").Replace("a", ""))
            sDec = file01.ReadToEnd()
            file01.Close()
            Return sDec
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Writes value as UTF-8 bytes. GetBytes does not emit the byte order mark, so the file holds
    ''' only the text's bytes even though the encoding is built with True.
    ''' </summary>
    Private Shared Sub AddText(ByVal fs As FileStream, ByVal value As String)
        Dim info As Byte() = New UTF8Encoding(True).GetBytes(value)
        fs.Write(info, 0, info.Length)
    End Sub

    ''' <summary>
    ''' Creates or overwrites the file with aa passed twice through g_CdSX_V4 and encrypted with aa
    ''' as the key, so ReadFile(aa) later returns True. Any exception is shown and False is
    ''' returned.
    ''' </summary>
    Private Function WriteFile(ByVal aa As String) As Boolean
        Try
            Dim aOld As String = "-a-------***-----a-----------d**-***--************-*******---p.qa*w---------------------w".Replace("-", "").Replace("*", "").Replace("a", "")
            Dim fs As FileStream = File.Create(aOld)
            Dim sEnc As String = ""
            g_strEncryptZip(g_CdSX_V4(g_CdSX_V4(aa, g_ProductType), g_ProductType), aa, sEnc)
            AddText(fs, sEnc)
            fs.Close()
            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error" + ex.Message)
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Keeps, in order, each character of Str that occurs in aa1 once its "--" and "==" pairs are
    ''' removed, then drops any '-' or '=' left over. Duplicates are kept, and an empty Str gives
    ''' "".
    ''' </summary>
    Public Function GetSerialNumber(ByVal Str As String) As String
        Dim strToCheck As String
        Dim sem As String
        Dim iU As Integer
        Dim i As Integer
        Dim id As String
        Dim ir As Integer
        id = ""
        strToCheck = Replace(Replace(aa1, "--", ""), "==", "")
        For i = 0 To Str.Length - 1
            sem = Str.Substring(i, 1)
            ir = strToCheck.IndexOf(sem)
            If Not ir < 0 Then
                id += sem
            End If
        Next
        ' A lone '-' or '=' in aa1 survives the pair removal above and would let those characters
        ' through, so they are stripped here.
        Return id.Replace("-", "").Replace("=", "")
    End Function

    ''' <summary>
    ''' Overwrites or adds the key with ForceUpdate and saves straight away, so each call stores the
    ''' settings on its own.
    ''' </summary>
    Public Sub SetKeyValueToConfig(ByRef objAppSettings As clsAppSettings, ByVal strKeyName As String, ByVal str As String)
        Dim objSetting As clsAppSetting = New clsAppSetting(strKeyName, str)
        objAppSettings.ForceUpdate(objSetting)
        objAppSettings.Save()
    End Sub

    Public Class clsPhoneNumber
        Public _sPhone As String
    End Class
    ''' <summary>
    ''' Returns the ID of a non-deleted contact with this exact phone, creating an empty customer
    ''' and a contact for it when none exists. It returns Nothing after reporting any database
    ''' error.
    ''' </summary>
    Private Function GetCreate_CustomerContactID(ByVal dc As BrabeLioDataContext, ByVal sNumber As String) As Nullable(Of Decimal)
        Dim oPhone As New clsPhoneNumber
        oPhone._sPhone = sNumber
        Try
            ' With several matching contacts, FirstOrDefault takes whichever the database returns
            ' first, because the query has no ordering.
            Dim CC As tCustomerContact = (From t In dc.tCustomerContacts Where t.sPhone = oPhone._sPhone AndAlso Not t.IsDeleted Select t).FirstOrDefault
            If CC Is Nothing Then
                Dim C As New tCustomer
                dc.tCustomers.InsertOnSubmit(C)
                ' The customer is submitted on its own first so that its generated ID is filled in
                ' before the contact refers to it. If the second submit fails, the new customer
                ' row stays.
                dc.SubmitChanges()
                CC = New tCustomerContact
                CC.sPhone = oPhone._sPhone
                CC.CustomerID = C.ID
                CC.sApartment = ""
                dc.tCustomerContacts.InsertOnSubmit(CC)
                dc.SubmitChanges()
            End If
            If CC IsNot Nothing Then
                Return CC.ID
            End If
        Catch ex As Exception
            g_ErrorMessage("geting customer", ex.Message, "Attention", False)
        End Try
        Return Nothing
    End Function


    ''' <summary>
    ''' Waits up to 3000 ms for m_IsModemOK and returns its value, boxed as Object. The loop spins
    ''' without processing window messages, so only code on another thread can set the flag while it
    ''' waits.
    ''' </summary>
    Private Function DidModemGetOK() As Object
        Dim dtStart As Date = Now
        Do While Not m_IsModemOK AndAlso Now.Subtract(dtStart).TotalMilliseconds < 3000
        Loop
        Return m_IsModemOK
    End Function

    ''' <summary>
    ''' Unlike Rectangle.Contains, the right and bottom edges count as inside. For a rectangle at
    ''' 0,0 of size 10 by 10, point (10,10) gives True here.
    ''' </summary>
    Private Function PtInRect(ByVal pt As Point, ByVal rect As Rectangle) As Boolean
        Return pt.X >= rect.Left AndAlso pt.X <= rect.Right AndAlso pt.Y >= rect.Top AndAlso pt.Y <= rect.Bottom
    End Function

    ''' <summary>
    ''' Both new-order buttons are enabled and labelled together from the pending phone/web queue.
    ''' The label adds the _Descr of the queue's first entry and is cleared when the queue is empty.
    ''' </summary>
    Private Sub RefreshOrderButtons()
        btnNewModemOrder.Enabled = s_PhoneNumberAndWebStack.Count > 0
        btnNewModemOrder1.Enabled = btnNewModemOrder.Enabled
        If s_PhoneNumberAndWebStack.Count > 0 Then
            btnNewModemOrder.Text = g_cLanguage._GetStringByControlID(m_LanguageFormID, 8, "New Order") + vbCrLf + s_PhoneNumberAndWebStack.First._Descr
        Else
            btnNewModemOrder.Text = ""
        End If
        btnNewModemOrder1.Text = btnNewModemOrder.Text
    End Sub

    ''' <summary>
    ''' Replaces dt with a new clsData loaded with the food numbers that are non-blank and not
    ''' numeric. It returns whether a data set was produced.
    ''' </summary>
    Private Function GetAllFoodsWithCharactersInTheirNumber(ByRef dt As clsData) As Boolean
        Dim sSQL As String = ""
        If dt IsNot Nothing Then
            dt.Dispose()
        End If
        dt = New clsData
        ' SQL Server's ISNUMERIC accepts forms such as "1e5" or "$", so such numbers count as
        ' numeric and are left out.
        sSQL = "    SELECT sNo         FROM tFood      WHERE LEN(LTRIM(RTRIM(ISNULL(sNo,''))))> 0 AND (ISNUMERIC(ISNULL(sNo,''))  = 0)     "
        dt._AddTable(sSQL, "tFood", "ID")
        Return dt._DataSet IsNot Nothing
    End Function

    ''' <summary>
    ''' Starts KitchMaxCon.exe from the program folder unless a running process has a name that
    ''' contains "KITCHMAXCON" in any case.
    ''' </summary>
    Private Sub StartCallerIDConsole()
        Dim arrProcesses() As Process = Process.GetProcesses()
        For Each p As Process In arrProcesses
            If Not UCase(p.ProcessName).IndexOf("KITCHMAXCON") < 0 Then
                Return
            End If
        Next
        Process.Start(Application.StartupPath + "\KitchMaxCon.exe")
    End Sub

    Public Sub _Debug(ByVal sTmp As String)
    End Sub

    ''' <summary>
    ''' Returns True as soon as one order in the list is unsaved, and False when all are saved or
    ''' the list is empty.
    ''' </summary>
    Private Function HasUnsavedOrders() As Object
        Dim oItem As ucItemOrder
        For Each oItem In ucAllOrderListControl._OrderList._Children
            If Not oItem._IsSaved Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns False without opening the payment dialog when Greek POS mode finds foods lacking VAT
    ''' data, and lists them in a message. Otherwise the payment form is shown over this form with
    ''' the same bounds, and OK sets the result to True. When finalizing on payment is enabled,
    ''' take-away and sitting-in orders then move the current order to state 5 and refresh its
    ''' controls.
    ''' </summary>
    Private Function ProccessPayment(ByVal theOrderControl As ucOneOrder, ByVal CustomerID As Decimal, ByVal dTotal As Decimal) As Boolean
        Dim bOK As Boolean = False
        Dim sFoods As String = ""
        If g_bPOSMode AndAlso g_iPostCodeCountry = enumPostCodeCountry.Greece AndAlso g_bHaveFoodWithoutRegistryNoVAT(sFoods) Then
            MessageBox.Show("**POS MODE** Υπάρχουν φαγητά χωρίς ΦΠΑ:" + vbCrLf + sFoods, "**POS MODE**")
            bOK = False
        Else
            Try
                Dim frmPay As New frmPayment
                frmPay.Left = Me.Left
                frmPay.Top = Me.Top
                frmPay.Width = Me.Width
                frmPay.Height = Me.Height
                frmPay._Total = dTotal
                frmPay._OrderID = theOrderControl._OrderID
                frmPay._CustomerID = CustomerID
                frmPay.ShowDialog(Me)
                If frmPay._OK Then
                    bOK = True
                    If g_bAcceptPayment_FinalizeOrder Then
                        If theOrderControl._OrderDestination = enumOrderDestination.TakeAway OrElse theOrderControl._OrderDestination = enumOrderDestination.SittingIn Then
                            ' This uses _CurrentOrderItem rather than theOrderControl, so the
                            ' current order item must be the one being paid.
                            g_ChangeOrderState(_CurrentOrderItem._ID, 5, True)
                            ucAllOrderListControl._OrderList._RefreshList(True)
                            ' The item is looked up again by ID after the refresh, so the later
                            ' steps use the list's current entry.
                            _CurrentOrderItem = ucAllOrderListControl._OrderList._GetItemByID(_CurrentOrderItem._ID)
                            _SetOneOrderControls(_CurrentOrderItem, True)
                            ucOneOrderControl._ModifyAllKitchenQueueToDone()
                            ucCustomerOrderControl._EnableControls()
                        End If
                    End If
                    If g_bPOSMode AndAlso g_iPostCodeCountry = enumPostCodeCountry.Greece AndAlso g_sRegisterMachinePrintingFolder.Length > 0 AndAlso Directory.Exists(g_sRegisterMachinePrintingFolder) Then
                        Dim frmAsk As frmAskPrintReceipt
                        ' The name is the timestamp pattern followed by the order ID, so order 42
                        ' gives "<timestamp>__42". A folder "Receipts" gives
                        ' "Receipts\<timestamp>__42", and a folder "Receipts\" gives the same path
                        ' without a doubled backslash.
                        Dim sFileName As String = Now.ToString("yyyy_MM_dd_HH_mm_ss__") + theOrderControl._OrderID.ToString
                        If g_sRegisterMachinePrintingFolder.Last = "\" Then
                            sFileName = g_sRegisterMachinePrintingFolder + sFileName
                        Else
                            sFileName = g_sRegisterMachinePrintingFolder + "\" + sFileName
                        End If
                        If theOrderControl._Total > 0 Then
                            frmAsk = New frmAskPrintReceipt
                            frmAsk.ShowDialog()
                            If frmAsk._OK Then
                                Dim sReceipt As String = ""
                                ' Brands other than these two leave sReceipt empty.
                                Select Case CType(g_iCashRegisterBrand, enumCashRegisterBrand)
                                    Case enumCashRegisterBrand.DPS_Techno
                                        sReceipt = theOrderControl._GetOrderAsReceiptForGreece_Official_DPS(CType(frmPay._iSelectedType, enumPaymentType), frmPay._CashTransaction)
                                    Case enumCashRegisterBrand.DCR
                                        sReceipt = theOrderControl._GetOrderAsReceiptForGreece_Official_DCR(CType(frmPay._iSelectedType, enumPaymentType), frmPay._CashTransaction)
                                End Select
                                ' iGRec is set to 1 in tOrder and on the control only after both
                                ' writing and converting the file succeed. A failed delete of the
                                ' file is ignored.
                                If g_WriteToFile(sFileName, sReceipt, True) AndAlso g_FileToASCII(sFileName) Then
                                    Try
                                        File.Delete(sFileName)
                                    Catch ex As Exception
                                    End Try
                                    g_DoUpdateRow(" ID = " + CStr(theOrderControl._OrderID), " iGRec = 1 ", "tOrder")
                                    theOrderControl._iGRec = 1
                                End If
                            End If
                            ' This also runs when printing was declined, if the order already had
                            ' iGRec = 1 from an earlier print. A finalized order has left the list.
                            If theOrderControl._iGRec = 1 AndAlso _CurrentOrderItem IsNot Nothing AndAlso _CurrentOrderItem._iStatus = enumOrderStatus.NewOrder Then
                                ExecuteButtonCommand(enumExecuteButtonCommand.Button1)
                            End If
                        Else
                            ' A zero or negative total skips the print prompt and shows an error
                            ' instead.
                            MessageBox.Show("!!!! Μηδενική απόδειξη   !!!!", "Error")
                        End If
                    End If
                    ' Returns True whenever the payment dialog returns OK, whether or not a
                    ' receipt was printed. An exception is reported, and True is still returned
                    ' if the payment was accepted.
                    bOK = True
                End If
                frmPay.Dispose()
            Catch ex As Exception
                g_ErrorMessage("processing payment", ex.Message, "Attention", False)
            End Try
        End If
        Return bOK
    End Function

    ''' <summary>
    ''' The Finally makes the base Dispose run even if disposing the components throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
