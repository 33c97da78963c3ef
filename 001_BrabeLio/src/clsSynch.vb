Option Compare Text
Imports System.IO

''' <summary>
''' Sends the shop's own tables to the web shop (KitchenWS.km_server), one set_* call per row. With
''' bAll False a _Synch* method sends only the rows marked IsDirty, with bAll True every row; a row
''' whose call succeeds is marked clean. Rows that are deleted or not for the web go as deleted (the
''' flag after the row's values). A failed call sets _bErrorFound; when the web shop cannot be
''' reached _bCancel is set too, so the caller skips the remaining steps. With _bLog each call and
''' its answer go to the file _sLogFilename, and _lblStatus shows the progress.
''' </summary>
Public Class clsSynch

    ''' <summary>
    ''' Checked before every send and at the top of each row loop. Only m_Send sets it, and nothing
    ''' in this class clears it. Once it is True, every later m_Send returns False without calling
    ''' the web shop.
    ''' </summary>
    Public _bCancel As Boolean = False
    ''' <summary>
    ''' Set by m_Send on any failed call and never cleared here, so it reports whether anything
    ''' failed since the flag was last reset.
    ''' </summary>
    Public _bErrorFound As Boolean = False
    ''' <summary>
    ''' Switched off by m_Log when the log file cannot be opened or written, so a broken log path
    ''' stops logging instead of stopping the synch.
    ''' </summary>
    Public _bLog As Boolean = False
    Public _sLogFilename As String = ""
    ''' <summary>
    ''' Opened on the first logged entry and kept open for the later ones; each entry is flushed at
    ''' once, so the file is complete up to the last call even if the run stops.
    ''' </summary>
    Public _LogFile As FileStream = Nothing
    ''' <summary>
    ''' Optional; when Nothing, no progress is shown.
    ''' </summary>
    Public _lblStatus As Label = Nothing

    ''' <summary>
    ''' Created on first use by m_WebServer and then reused, so one client serves all calls of this
    ''' instance.
    ''' </summary>
    Private m_Web As KitchenWS.km_server = Nothing
    ''' <summary>
    ''' Written by m_Send just before it invokes the call's lambda. The lambdas read this field, not
    ''' a copy, so each web call carries the string made for that call.
    ''' </summary>
    Private m_sVerification As String = ""

    ''' <summary>
    ''' A client of the web shop at the address of the program's setting
    ''' BrabeLio_KitchenWS_km_server (app.config).
    ''' </summary>
    Public Shared Function _GetWebServer() As KitchenWS.km_server
        ' A new client on each call; the URL comes from the setting, not from whatever default the
        ' generated proxy carries.
        Dim ws As New KitchenWS.km_server
        ws.Url = My.Settings.BrabeLio_KitchenWS_km_server
        Return ws
    End Function

    ''' <summary>
    ''' The proof of origin sent with each call: the current UTC time (yyyyMMddHHmmss) with each
    ''' digit replaced through one of the nine web keys (parameters secure_str1-9, each an order of
    ''' the ten digits, made by frmSetup's Security Synch), led by that key's number. Empty while
    ''' the chosen key is not set.
    ''' </summary>
    Public Shared Function _GetVerificationString() As String
        ' Random.Next(1, 10) gives 1 to 9, matching secure_str1 to secure_str9.
        Dim iKey As Integer = New Random().Next(1, 10)
        Dim sKey As String = ""
        ' A missing parameter comes back as the empty default, which fails the length test below.
        g_DBParameter.GetDBParameter("secure_str" & iKey.ToString, sKey, "", False, False)
        ' The length test keeps the index below inside the key. Each time digit is 0 to 9, so it
        ' picks one of the key's ten characters.
        If sKey.Length <> 10 Then Return ""

        ' The result is 15 characters long: the key number followed by one mapped character for
        ' each of the 14 time digits. A time digit 7, for example, becomes the character at index
        ' 7 of the key.
        Dim sVerification As String = iKey.ToString
        For Each cDigit As Char In DateTime.UtcNow.ToString("yyyyMMddHHmmss")
            sVerification &= sKey.Chars(AscW(cDigit) - AscW("0"c))
        Next
        Return sVerification
    End Function

#Region " Helpers "

    ''' <summary>
    ''' Lazy access to the cached client; every web call in this class goes through it.
    ''' </summary>
    Private ReadOnly Property m_WebServer() As KitchenWS.km_server
        Get
            If m_Web Is Nothing Then m_Web = _GetWebServer()
            Return m_Web
        End Get
    End Property

    ''' <summary>
    ''' A 0/1 flag as the web shop's integer fields take it.
    ''' </summary>
    Private Shared Function m_Flag(ByVal bValue As Boolean) As String
        Return If(bValue, "1", "0")
    End Function

    ''' <summary>
    ''' Nothing gives an empty string, so a row without a picture still sends a value. Otherwise the
    ''' stored bytes are sent as base64 text.
    ''' </summary>
    Private Shared Function m_Picture(ByVal oData As System.Data.Linq.Binary) As String
        If oData Is Nothing Then Return ""
        Return Convert.ToBase64String(oData.ToArray)
    End Function

    ''' <summary>
    ''' Does nothing unless _bLog is set. Each entry is prefixed with the local time to the second.
    ''' </summary>
    Private Sub m_Log(ByVal sText As String)
        If Not _bLog Then Return
        Try
            ' FileMode.Append creates the file when it does not exist and otherwise writes after
            ' its end.
            If _LogFile Is Nothing Then _LogFile = New FileStream(_sLogFilename, FileMode.Append, FileAccess.Write)
            g_AddText(_LogFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & sText, True)
            _LogFile.Flush()
        Catch ex As Exception
            _bLog = False
        End Try
    End Sub

    ''' <summary>
    ''' Shows text such as "Street 3 / 10", where the row number is one-based. Refresh repaints the
    ''' label right away rather than at a later paint.
    ''' </summary>
    Private Sub m_ShowStatus(ByVal sTable As String, ByVal iRow As Integer, ByVal iCount As Integer)
        If _lblStatus Is Nothing Then Return
        _lblStatus.Text = sTable & " " & iRow.ToString & " / " & iCount.ToString
        _lblStatus.Refresh()
    End Sub

    ''' <summary>
    ''' Runs one web call and logs it with its answer. False when it failed or the run is cancelled;
    ''' an unreachable web shop cancels the run.
    ''' </summary>
    Private Function m_Send(ByVal sWhat As String, ByVal fnCall As Func(Of String)) As Boolean
        ' A cancelled run skips the call entirely, so no verification string is made and nothing
        ' is logged.
        If _bCancel Then Return False
        Try
            ' A new verification string for each call, so each call carries the time of its own
            ' send.
            m_sVerification = _GetVerificationString()
            Dim sAnswer As String = fnCall()
            m_Log(sWhat & " : " & sAnswer)
            Return True
        Catch ex As System.Net.WebException
            _bErrorFound = True
            _bCancel = True
            m_Log(sWhat & " : " & ex.Message)
        Catch ex As Exception
            _bErrorFound = True
            m_Log(sWhat & " : " & ex.Message)
        End Try
        Return False
    End Function

#End Region

#Region " Synch "

    ''' <summary>
    ''' Sends the web options of the setup (set_param, under their setting names) once one of them
    ''' has changed (WebParamDirty = 1), then clears the mark.
    ''' </summary>
    Public Sub _SynchParams()
        ' Reads the mark with a default of "0", so a setup that never set WebParamDirty sends
        ' nothing.
        Dim sDirty As String = ""
        g_DBParameter.GetDBParameter("WebParamDirty", sDirty, "0", False, False)
        If sDirty <> "1" Then Return

        ' Collects the outcome of all parameters. The form m_Send(...) AndAlso bOK calls m_Send
        ' first, so one failure does not skip the later parameters. With bOK placed first,
        ' short-circuiting would skip them.
        Dim bOK As Boolean = True
        For Each sName As String In New String() {"MinimumOrderAction", "LinkDeliveryFeeType", "WebCartIsImage", "WebImagesOnlyOnHomePage", "WebHideUnavailableFoods",
                                                  "WebPageOnOff", "WebPageOpenTime", "WebPageCloseTime", "Website", "WebTimeZone", "WebLanguage1", "WebLanguage2",
                                                  "WebSiteDiscount", "WebPageDiscountMessage", "DiscountEndDate", "AllowPickupFromWebsite", "WebStoreLatitude",
                                                  "WebStoreLongitude", "WebUsePaypal", "WebPaypalLiveAccount", "WebPaypalMerchantID", "Currency", "WebSMTPEmail",
                                                  "WebSMTPUserName", "WebSMTPPassword", "WebSMTPOutgoingServer", "WebSMTPServerPort", "WebSMTPSecurityTlsSsl",
                                                  "WebSmallOrderNumber", "WebOrderNumberStep", "WebOrderNumberLength"}
            ' Leaving here on cancel keeps WebParamDirty at "1", so the next run sends all
            ' parameters again.
            If _bCancel Then Return
            Dim sValue As String = ""
            ' A parameter missing from the database is sent as an empty value.
            g_DBParameter.GetDBParameter(sName, sValue, "", False, False)
            Dim sParam As String = sName
            bOK = m_Send("param " & sName, Function() m_WebServer.set_param(sParam, sValue, m_sVerification)) AndAlso bOK
        Next
        ' The mark is cleared only when every parameter was accepted; after any failure, all of
        ' them are resent next time.
        If bOK Then g_DBParameter.SetDBParameter("WebParamDirty", "0", False, False)
    End Sub

    ''' <summary>
    ''' Same pattern as every row-based _Synch* method. The query is materialised with ToList before
    ''' sending, so marking rows clean during the loop does not change the set being walked. Each
    ''' accepted row is committed at once, so a run that stops midway keeps the rows already sent
    ''' clean and retries only the rest.
    ''' </summary>
    Public Sub _SynchStreet(ByVal bAll As Boolean)
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim lRows As List(Of tStreet) = (From t In db.tStreets Where bAll OrElse t.IsDirty Select t).ToList
        For i As Integer = 0 To lRows.Count - 1
            If _bCancel Then Exit For
            Dim row As tStreet = lRows(i)
            m_ShowStatus("Street", i + 1, lRows.Count)
            ' The deleted flag is "1" when the row is deleted or not for the web. A row that is
            ' not deleted but has IsForWeb False is therefore removed from the web shop, not
            ' updated.
            If m_Send("street " & row.ID.ToString, Function() m_WebServer.set_street(row.ID.ToString, CLng(row.wID), row.Descr, row.Fee, m_Flag(row.IsDeleted OrElse Not row.IsForWeb), m_sVerification)) Then
                row.IsDirty = False
                db.SubmitChanges()
            End If
        Next
    End Sub

    ''' <summary>
    ''' As _SynchStreet, with the row's minimum order total sent after the fee.
    ''' </summary>
    Public Sub _SynchPostCode(ByVal bAll As Boolean)
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim lRows As List(Of tPostCode) = (From t In db.tPostCodes Where bAll OrElse t.IsDirty Select t).ToList
        For i As Integer = 0 To lRows.Count - 1
            If _bCancel Then Exit For
            Dim row As tPostCode = lRows(i)
            m_ShowStatus("Postcode", i + 1, lRows.Count)
            If m_Send("postcode " & row.ID.ToString, Function() m_WebServer.set_postcode(row.ID.ToString, CLng(row.wID), row.Descr, row.Fee, row.dMinOrderTotal, m_Flag(row.IsDeleted OrElse Not row.IsForWeb), m_sVerification)) Then
                row.IsDirty = False
                db.SubmitChanges()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Unlike street and postcode, no wID is sent, and the area's store number follows the deleted
    ''' flag.
    ''' </summary>
    Public Sub _SynchArea(ByVal bAll As Boolean)
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim lRows As List(Of tArea) = (From t In db.tAreas Where bAll OrElse t.IsDirty Select t).ToList
        For i As Integer = 0 To lRows.Count - 1
            If _bCancel Then Exit For
            Dim row As tArea = lRows(i)
            m_ShowStatus("Area", i + 1, lRows.Count)
            If m_Send("area " & row.ID.ToString, Function() m_WebServer.set_area(row.ID.ToString, row.Descr, row.Fee, row.dMinOrderTotal, m_Flag(row.IsDeleted OrElse Not row.IsForWeb), row.iStoreNumber, m_sVerification)) Then
                row.IsDirty = False
                db.SubmitChanges()
            End If
        Next
    End Sub

    ''' <summary>
    ''' The deleted flag here depends only on IsDeleted; variations have no for-the-web test.
    ''' </summary>
    Public Sub _SynchVariation(ByVal bAll As Boolean)
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim lRows As List(Of tVariation) = (From t In db.tVariations Where bAll OrElse t.IsDirty Select t).ToList
        For i As Integer = 0 To lRows.Count - 1
            If _bCancel Then Exit For
            Dim row As tVariation = lRows(i)
            m_ShowStatus("Variation", i + 1, lRows.Count)
            If m_Send("variation " & row.ID.ToString, Function() m_WebServer.set_variation(row.ID.ToString, row.Descr, m_Flag(row.IsDeleted), m_sVerification)) Then
                row.IsDirty = False
                db.SubmitChanges()
            End If
        Next
    End Sub

    ''' <summary>
    ''' A food group also goes as deleted when it is not active, besides deleted or not for the web.
    ''' The order number is sent as text.
    ''' </summary>
    Public Sub _SynchFoodGroup(ByVal bAll As Boolean)
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim lRows As List(Of tFoodGroup) = (From t In db.tFoodGroups Where bAll OrElse t.IsDirty Select t).ToList
        For i As Integer = 0 To lRows.Count - 1
            If _bCancel Then Exit For
            Dim row As tFoodGroup = lRows(i)
            m_ShowStatus("Food Group", i + 1, lRows.Count)
            If m_Send("foodgroup " & row.ID.ToString, Function() m_WebServer.set_foodgroup(row.ID.ToString, row.Descr, row.iOrder.ToString, m_Flag(row.IsDeleted OrElse Not row.IsForWeb OrElse Not row.bActive), m_sVerification)) Then
                row.IsDirty = False
                db.SubmitChanges()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same pattern; only IsDeleted decides the deleted flag.
    ''' </summary>
    Public Sub _SynchMetric(ByVal bAll As Boolean)
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim lRows As List(Of tMetric) = (From t In db.tMetrics Where bAll OrElse t.IsDirty Select t).ToList
        For i As Integer = 0 To lRows.Count - 1
            If _bCancel Then Exit For
            Dim row As tMetric = lRows(i)
            m_ShowStatus("Metric", i + 1, lRows.Count)
            If m_Send("metric " & row.ID.ToString, Function() m_WebServer.set_metric(row.ID.ToString, row.Descr, m_Flag(row.IsDeleted), m_sVerification)) Then
                row.IsDirty = False
                db.SubmitChanges()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same pattern; only IsDeleted decides the deleted flag.
    ''' </summary>
    Public Sub _SynchMaterial(ByVal bAll As Boolean)
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim lRows As List(Of tMaterial) = (From t In db.tMaterials Where bAll OrElse t.IsDirty Select t).ToList
        For i As Integer = 0 To lRows.Count - 1
            If _bCancel Then Exit For
            Dim row As tMaterial = lRows(i)
            m_ShowStatus("Material", i + 1, lRows.Count)
            If m_Send("material " & row.ID.ToString, Function() m_WebServer.set_material(row.ID.ToString, row.Descr, m_Flag(row.IsDeleted), m_sVerification)) Then
                row.IsDirty = False
                db.SubmitChanges()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sends each food (set_food) with all its parts: pictures, ingredients, variations, toppings
    ''' with their prices per variation, and bundle parts with their choices. set_food takes the
    ''' food's ID, name, group, menu number, order, type, quantity, free-every and free quantity,
    ''' metric, deleted (also when not active or not for the web), available, can-change-materials,
    ''' front page, has-quantity, available quantity, VAT rate, this store's number and the tax
    ''' percent of its tax table. The food is marked clean only when every call succeeded.
    ''' </summary>
    Public Sub _SynchFood(ByVal bAll As Boolean)
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim lRows As List(Of tFood) = (From t In db.tFoods Where bAll OrElse t.IsDirty Select t).ToList
        For i As Integer = 0 To lRows.Count - 1
            If _bCancel Then Exit For
            Dim food As tFood = lRows(i)
            ' Held in a local so the child queries below and the lambdas compare against a plain
            ' value.
            Dim FoodID As Decimal = food.ID
            Dim TaxTableID As Decimal = g_GetFieldDecimal(food.TaxTableID)
            m_ShowStatus("Food", i + 1, lRows.Count)

            ' Adds the values of every tax type in the food's tax table; for example, details of 6
            ' and 15 give 21. The nullable cast lets a missing value come through as Nothing,
            ' which Sum skips. A table with no details sums to 0.
            Dim dTaxPercent As Decimal = (From d In db.tTaxTableDetails Where d.TaxTableID = TaxTableID Select CType(d.tTaxType.dValue, Decimal?)).ToList.Sum().GetValueOrDefault
            ' bOK starts with the outcome of the food itself. The children below are sent even
            ' when this call failed, unless the run was cancelled.
            Dim bOK As Boolean = m_Send("food " & FoodID.ToString, Function() m_WebServer.set_food(FoodID.ToString, food.Descr, g_GetFieldDecimal(food.FoodGroupID).ToString, food.sNo,
                                            food.iOrder.ToString, food.iType.ToString, food.dQuantity, food.dFreeEvery, food.dFreeQty,
                                            g_GetFieldDecimal(food.MetricID).ToString, m_Flag(food.IsDeleted OrElse Not food.IsForWeb OrElse Not food.bActive),
                                            m_Flag(food.IsAvailable), m_Flag(food.CanChangeMaterials), food.iFrontPageNo.ToString, m_Flag(food.hasQtyAvailability),
                                            food.dAvailableQty, food.dVAT, CLng(g_iCurrentApp_StoreNumber), dTaxPercent, m_sVerification))

            ' All pictures of the food are sent, whatever their own state; only the food's IsDirty
            ' decides whether they go.
            For Each oPicture As tFoodPicture In (From t In db.tFoodPictures Where t.FoodID = FoodID Select t).ToList
                ' A fresh local per iteration, so the lambda reads this picture's values.
                Dim p As tFoodPicture = oPicture
                ' A deleted picture is sent with empty data instead of its bytes.
                bOK = m_Send("foodpicture " & p.ID.ToString, Function() m_WebServer.set_foodpicture(p.ID.ToString, FoodID.ToString, If(p.IsDeleted, "", m_Picture(p.sData)), m_sVerification)) AndAlso bOK
            Next
            ' Ingredients: each line's material, metric and quantity, with the same AndAlso bOK
            ' pattern so every line is attempted.
            For Each oFoodLine As tFoodLine In (From t In db.tFoodLines Where t.FoodID = FoodID Select t).ToList
                Dim l As tFoodLine = oFoodLine
                bOK = m_Send("foodline " & l.ID.ToString, Function() m_WebServer.set_foodline(l.ID.ToString, FoodID.ToString, g_GetFieldDecimal(l.MaterialID).ToString, g_GetFieldDecimal(l.MetricID).ToString, l.dQty, m_Flag(l.IsDeleted), m_sVerification)) AndAlso bOK
            Next
            For Each oVariation As tFoodVariation In (From t In db.tFoodVariations Where t.FoodID = FoodID Select t).ToList
                Dim v As tFoodVariation = oVariation
                bOK = m_Send("foodvariation " & v.ID.ToString, Function() m_WebServer.set_foodvariation(v.ID.ToString, v.Descr, FoodID.ToString, g_GetFieldDecimal(v.VariationID).ToString, v.sNo, v.dPrice, v.iPiece, v.dQty, m_Flag(v.IsDeleted), m_sVerification)) AndAlso bOK
            Next
            For Each oTopping As tTopping In (From t In db.tToppings Where t.FoodID = FoodID Select t).ToList
                Dim tp As tTopping = oTopping
                ' Kept as a value for the nested query and the variation lambdas.
                Dim ToppingID As Decimal = tp.ID
                bOK = m_Send("foodtopping " & tp.ID.ToString, Function() m_WebServer.set_foodtopping(tp.ID.ToString, FoodID.ToString, g_GetFieldDecimal(tp.MaterialID).ToString, g_GetFieldDecimal(tp.MetricID).ToString, tp.dQty, tp.dPrice, m_Flag(tp.IsDeleted), m_sVerification)) AndAlso bOK
                ' Per-variation prices of this topping, sent right after the topping itself.
                For Each oToppingVariation As tToppingVariation In (From t In db.tToppingVariations Where t.ToppingID = ToppingID Select t).ToList
                    Dim tv As tToppingVariation = oToppingVariation
                    ' The price is formatted with the invariant culture, so it always uses "." as
                    ' the decimal point whatever the Windows locale. The other prices here are
                    ' passed as Decimal.
                    bOK = m_Send("foodtoppingvariation " & tv.ID.ToString, Function() m_WebServer.set_foodtoppingvariation(tv.ID.ToString, ToppingID.ToString, g_GetFieldDecimal(tv.VariationID).ToString, g_GetFieldDecimal(tv.dPrice).ToString(Globalization.CultureInfo.InvariantCulture), m_sVerification)) AndAlso bOK
                Next
            Next
            For Each oBundle As tFoodBundle In (From t In db.tFoodBundles Where t.FoodID = FoodID Select t).ToList
                Dim b As tFoodBundle = oBundle
                Dim FoodBundleID As Decimal = b.ID
                ' A bundle part is sent before its choices, so the web shop has the bundle when
                ' the details arrive.
                bOK = m_Send("foodbundle " & b.ID.ToString, Function() m_WebServer.set_foodbundle(b.ID.ToString, FoodID.ToString, b.iType.ToString, m_Flag(b.IsDeleted), m_sVerification)) AndAlso bOK
                For Each oDetail As tFoodBundleDetail In (From t In db.tFoodBundleDetails Where t.FoodBundleID = FoodBundleID Select t).ToList
                    Dim d As tFoodBundleDetail = oDetail
                    bOK = m_Send("foodbundledetail " & d.ID.ToString, Function() m_WebServer.set_foodbundledetail(d.ID.ToString, FoodBundleID.ToString, g_GetFieldDecimal(d.FoodVariationID).ToString, m_Flag(d.IsDeleted), m_sVerification)) AndAlso bOK
                Next
            Next

            ' The food is marked clean only when the food and all its children were accepted;
            ' after any failure, all of them are sent again next run. Child rows' own IsDirty is
            ' not changed here.
            If bOK Then
                food.IsDirty = False
                db.SubmitChanges()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Footer items carry their picture as base64, or an empty string when there is none.
    ''' </summary>
    Public Sub _SynchWebFooterItems(ByVal bAll As Boolean)
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim lRows As List(Of tWebFooterItem) = (From t In db.tWebFooterItems Where bAll OrElse t.IsDirty Select t).ToList
        For i As Integer = 0 To lRows.Count - 1
            If _bCancel Then Exit For
            Dim row As tWebFooterItem = lRows(i)
            m_ShowStatus("Footer", i + 1, lRows.Count)
            ' Only IsDeleted decides the deleted flag for footer items.
            If m_Send("footeritem " & row.ID.ToString, Function() m_WebServer.set_footeritem(row.ID.ToString, row.iType.ToString, row.iColumn.ToString, row.iRow.ToString, row.iHeight.ToString, m_Picture(row.sData), row.sTitle, m_Flag(row.IsDeleted), m_sVerification)) Then
                row.IsDirty = False
                db.SubmitChanges()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Language rows carry no deleted flag; each one is sent with its language code and texts.
    ''' </summary>
    Public Sub _SynchFoodWebLang(ByVal bAll As Boolean)
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim lRows As List(Of tFoodWebLang) = (From t In db.tFoodWebLangs Where bAll OrElse t.IsDirty Select t).ToList
        For i As Integer = 0 To lRows.Count - 1
            If _bCancel Then Exit For
            Dim row As tFoodWebLang = lRows(i)
            m_ShowStatus("Food Language", i + 1, lRows.Count)
            ' The food's ID goes as text, after the language row's own ID.
            If m_Send("foodweblang " & row.ID.ToString, Function() m_WebServer.set_foodweblang(row.ID.ToString, g_GetFieldDecimal(row.FoodID).ToString, row.LangCode, row.Descr, row.ShortDetail, row.LongDetail, m_sVerification)) Then
                row.IsDirty = False
                db.SubmitChanges()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same pattern as the food language rows, with only the description text.
    ''' </summary>
    Public Sub _SynchFoodGroupWebLang(ByVal bAll As Boolean)
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim lRows As List(Of tFoodGroupWebLang) = (From t In db.tFoodGroupWebLangs Where bAll OrElse t.IsDirty Select t).ToList
        For i As Integer = 0 To lRows.Count - 1
            If _bCancel Then Exit For
            Dim row As tFoodGroupWebLang = lRows(i)
            m_ShowStatus("Food Group Language", i + 1, lRows.Count)
            If m_Send("foodgroupweblang " & row.ID.ToString, Function() m_WebServer.set_foodgroupweblang(row.ID.ToString, g_GetFieldDecimal(row.FoodGroupID).ToString, row.LangCode, row.Descr, m_sVerification)) Then
                row.IsDirty = False
                db.SubmitChanges()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same pattern, for metric names per language.
    ''' </summary>
    Public Sub _SynchMetricWebLang(ByVal bAll As Boolean)
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim lRows As List(Of tMetricWebLang) = (From t In db.tMetricWebLangs Where bAll OrElse t.IsDirty Select t).ToList
        For i As Integer = 0 To lRows.Count - 1
            If _bCancel Then Exit For
            Dim row As tMetricWebLang = lRows(i)
            m_ShowStatus("Metric Language", i + 1, lRows.Count)
            If m_Send("metricweblang " & row.ID.ToString, Function() m_WebServer.set_metricweblang(row.ID.ToString, g_GetFieldDecimal(row.MetricID).ToString, row.LangCode, row.Descr, m_sVerification)) Then
                row.IsDirty = False
                db.SubmitChanges()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same pattern, for material names per language.
    ''' </summary>
    Public Sub _SynchMaterialWebLang(ByVal bAll As Boolean)
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim lRows As List(Of tMaterialWebLang) = (From t In db.tMaterialWebLangs Where bAll OrElse t.IsDirty Select t).ToList
        For i As Integer = 0 To lRows.Count - 1
            If _bCancel Then Exit For
            Dim row As tMaterialWebLang = lRows(i)
            m_ShowStatus("Material Language", i + 1, lRows.Count)
            If m_Send("materialweblang " & row.ID.ToString, Function() m_WebServer.set_materialweblang(row.ID.ToString, g_GetFieldDecimal(row.MaterialID).ToString, row.LangCode, row.Descr, m_sVerification)) Then
                row.IsDirty = False
                db.SubmitChanges()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same pattern, for variation names per language.
    ''' </summary>
    Public Sub _SynchVariationWebLang(ByVal bAll As Boolean)
        Dim db As New BrabeLioDataContext(g_strConnectionString)
        Dim lRows As List(Of tVariationWebLang) = (From t In db.tVariationWebLangs Where bAll OrElse t.IsDirty Select t).ToList
        For i As Integer = 0 To lRows.Count - 1
            If _bCancel Then Exit For
            Dim row As tVariationWebLang = lRows(i)
            m_ShowStatus("Variation Language", i + 1, lRows.Count)
            If m_Send("variationweblang " & row.ID.ToString, Function() m_WebServer.set_variationweblang(row.ID.ToString, g_GetFieldDecimal(row.VariationID).ToString, row.LangCode, row.Descr, m_sVerification)) Then
                row.IsDirty = False
                db.SubmitChanges()
            End If
        Next
    End Sub

#End Region

#Region " Single calls "

    ''' <summary>
    ''' Tells the web shop whether one food can be ordered now (set_food_availability). Errors reach
    ''' the caller.
    ''' </summary>
    Public Sub _SynchFoodStatus(ByVal FoodID As Decimal, ByVal bAvailable As Boolean)
        ' Bypasses m_Send: it does not check _bCancel, log, or set the error flags, and its own
        ' verification string is made here.
        m_WebServer.set_food_availability(FoodID.ToString, m_Flag(bAvailable), _GetVerificationString())
    End Sub

    ''' <summary>
    ''' Makes every food of this store available in the web shop (set_all_food_available).
    ''' </summary>
    Public Sub _SetAllFoodAvailable()
        ' The store number is the same one that _SynchFood sends with each food.
        m_WebServer.set_all_food_available(CLng(g_iCurrentApp_StoreNumber), _GetVerificationString())
    End Sub

    ''' <summary>
    ''' Uploads a picture file under the web shop's name sRemoteName (set_picture, the file's bytes
    ''' as base64); iType 1 is a header image.
    ''' </summary>
    Public Sub _SetImage(ByVal sFile As String, ByVal sRemoteName As String, ByVal iType As Integer)
        ' File.ReadAllBytes reads the whole file into memory, and a missing or locked file throws
        ' to the caller before any web call is made.
        m_WebServer.set_picture(sRemoteName, Convert.ToBase64String(File.ReadAllBytes(sFile)), iType.ToString, _GetVerificationString())
    End Sub

    ''' <summary>
    ''' Deletes every order kept in the web shop (clean_log). Returns the web shop's answer, "1"
    ''' when done, or the error.
    ''' </summary>
    Public Function _TruncateWebTables() As String
        ' Unlike the other single calls, errors are caught, and their message is returned in place
        ' of the answer. Callers must therefore compare the text to tell success from failure.
        Try
            Return m_WebServer.clean_log(_GetVerificationString())
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

#End Region

End Class
