Imports System.Net
Imports BrabeLio
Imports Xunit

''' <summary>
''' The web shop: web orders fetched and accepted, their status sent back, synchronisation
''' and the other web setup screens, against the web shop stand-in (stubs/webshop) the install's
''' settings name.
''' </summary>
<Collection("Forms")>
Public Class WebTests

    Private Shared ReadOnly s_Random As New Random

    ''' <summary>
    ''' A waiting web order of a new customer: the timer puts it on the call list; accepting it asks
    ''' for the new street and area, creates customer, contact, postcode and order, and answers the
    ''' shop with status 2 and the minutes chosen. The new postcode reaches the shop with its ID.
    ''' </summary>
    <Fact>
    Public Sub WebOrder_TimerFetchesIt_AcceptCreatesCustomerAddressAndOrder_ShopGetsMinutes()
        Using s As BrabeLioSession = StartWeb()
            Dim wOrder As Long = AcceptWebOrder(s, 35)

            Dim dCustomer As Decimal = CDec(s.Scalar("SELECT ID FROM tCustomer WHERE sEmail = @p0", "web" & wOrder.ToString & "@example.test"))
            Dim dPostCode As Decimal = CDec(s.Scalar("SELECT ID FROM tPostCode WHERE Descr = '12345'"))
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tCustomerContact c JOIN tStreet t ON t.ID = c.StreetID JOIN tArea a ON a.ID = c.AreaID WHERE c.CustomerID = @p0 AND t.Descr = 'Elm Street' AND t.wID > 0 AND a.Descr = 'North' AND c.PostCodeID = @p1 AND c.sPhone = '2100000001'", dCustomer, dPostCode)))
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tOrder o JOIN tCustomerContact c ON c.ID = o.CustomerContactID WHERE o.wID = @p0 AND c.CustomerID = @p1", wOrder, dCustomer)))
            Assert.Equal(2, CInt(s.Scalar("SELECT COUNT(*) FROM tOrderLine l JOIN tOrder o ON o.ID = l.OrderID WHERE o.wID = @p0", wOrder)))
            Dim xOrder As XElement = ShopRow("order", wOrder.ToString)
            Assert.Equal("2", xOrder.@status)
            Assert.Equal("35", xOrder.@minutes)
            Assert.Equal(dCustomer.ToString("0"), ShopRow("customer", "7" & wOrder.ToString).@str2)
            Assert.Equal(dPostCode.ToString("0"), ShopStore.Elements("postcode").Last(Function(r) r.@str2 = "12345").@str1)
            Assert.False(s.Main.btnNewModemOrder.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' The blank database's web order types: New Order offers the shop's own types but neither web
    ''' type, and a web order is accepted as Web Delivery.
    ''' </summary>
    <Fact>
    Public Sub WebOrder_GetsTheWebDeliveryType_NewOrderOffersNoWebType()
        Using s As BrabeLioSession = StartWeb()
            s.Execute("INSERT INTO tOrderType (Descr, iOrderDestination) VALUES ('Take Away', 1)")
            Dim lOffered As New List(Of String)
            s.Answer(Of frmSelectOrderType)(Sub(frm)
                                                lOffered.AddRange(FindControls(Of Control)(frm).Select(Function(c) c.Text))
                                                frm.btnCancel.PerformClick()
                                            End Sub)
            s.Main.btnNewOrder.PerformClick()
            Dim wOrder As Long = AcceptWebOrder(s, 20)

            Assert.Contains("Take Away", lOffered)
            Assert.DoesNotContain("Web Delivery", lOffered)
            Assert.DoesNotContain("Web Pickup", lOffered)
            Assert.Equal("Web Delivery", s.Scalar("SELECT t.Descr FROM tOrder o JOIN tOrderType t ON t.ID = o.OrderTypeID WHERE o.wID = @p0", wOrder))
        End Using
    End Sub

    ''' <summary>
    ''' The accepted web order voided on the main screen: the shop gets status 8 for that order.
    ''' </summary>
    <Fact>
    Public Sub WebOrder_Voided_ShopGetsStatus8()
        Using s As BrabeLioSession = StartWeb()
            Dim wOrder As Long = AcceptWebOrder(s, 20)
            s.Main.btnComplete3.PerformClick()
            Application.DoEvents()

            Assert.Equal(CInt(enumOrderStatus.Voided), CInt(s.Scalar("SELECT iStatus FROM tOrder WHERE wID = @p0", wOrder)))
            Assert.Equal("8", ShopRow("order", wOrder.ToString).@status)
        End Using
    End Sub

    ''' <summary>
    ''' With the web shop out of reach the timer lists nothing and the main window shows the
    ''' connection warning, until the shop answers again.
    ''' </summary>
    <Fact>
    Public Sub WebOrder_ShopUnreachable_ConnectionWarningUntilItAnswers()
        Using s As BrabeLioSession = StartWeb()
            Dim sUrl As String = ShopUrl("http://127.0.0.1:9/km_server.php")
            RunTimer(s)
            Assert.True(frmKitchenDelivery.s_bWebOrderConnectionFail)
            Assert.False(s.Main.btnNewModemOrder.Enabled)

            ShopUrl(sUrl)
            RunTimer(s)
            Assert.False(frmKitchenDelivery.s_bWebOrderConnectionFail)
        End Using
    End Sub

    ''' <summary>
    ''' The web shop out of reach when a fetched web order is accepted: the error is shown, not
    ''' dropped with the order.
    ''' </summary>
    <Fact>
    Public Sub WebOrder_ShopUnreachableOnAccept_ErrorShown()
        Using s As BrabeLioSession = StartWeb()
            Dim wOrder As Long = AcceptWebOrder(s, 20, "http://127.0.0.1:9/km_server.php")

            Assert.Contains(s.Messages, Function(m) m.StartsWith("Error creating order"))
            Assert.Equal(0, CInt(s.Scalar("SELECT COUNT(*) FROM tOrder WHERE wID = @p0", wOrder)))
        End Using
    End Sub

    ''' <summary>
    ''' Setup's web order viewer shows an order the shop holds, in short and as its records.
    ''' </summary>
    <Fact>
    Public Sub WebOrderViewer_ShowsTheOrder()
        Using s As BrabeLioSession = StartWeb()
            Dim dFood As Decimal = CDec(s.Scalar("INSERT INTO tFood (Descr, bActive, iOrder) VALUES ('Margherita', 1, 1); SELECT SCOPE_IDENTITY()"))
            Dim wOrder As Long = PlaceOrder(dFood)
            Dim sLog As String = Nothing
            s.Answer(Of frmWebOrderViewer)(Sub(frm)
                                               frm.txtWebOrderID.Value = wOrder
                                               frm.btnView.PerformClick()
                                               sLog = frm.txtLog.Text
                                               frm.btnClose.PerformClick()
                                           End Sub)
            Using frmS As New frmSetup(s.Main)
                frmS.Show()
                Press(frmS.btnWebOrderViewer)
            End Using

            Assert.Contains("2 x Margherita  18.00", sLog)
            Assert.Contains("TOTAL  19.50", sLog)
            Assert.Contains("web" & wOrder.ToString & "@example.test", sLog)
        End Using
    End Sub

    ''' <summary>
    ''' Setup's Security Synch makes nine security strings (each the ten digits once) and Synch sends
    ''' the changed rows, signed with them, and marks them clean.
    ''' </summary>
    <Fact>
    Public Sub SecuritySynch_ThenSynch_SendsTheChangedRowsSigned()
        Using s As BrabeLioSession = StartWeb()
            Dim sStreet As String = "Synch Street " & s_Random.Next(1, 999999).ToString
            Dim dStreet As Decimal = CDec(s.Scalar("INSERT INTO tStreet (Descr, Fee, IsForWeb, IsDirty) VALUES (@p0, 2.5, 1, 1); SELECT SCOPE_IDENTITY()", sStreet))
            s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, frm._PreselectPassword))
            Using frmS As New frmSetup(s.Main)
                frmS.Show()
                Press(frmS.btnSecuritySynch)
                Press(frmS.btnSynch)
            End Using

            For i As Integer = 1 To 9
                Dim sKey As String = CStr(s.Scalar("SELECT ParamValue FROM tParameter WHERE ParamName = @p0", "secure_str" & i.ToString))
                Assert.Equal("0123456789", String.Concat(sKey.OrderBy(Function(c) c)))
            Next
            Assert.Contains("Success", s.Messages)
            Dim xStreet As XElement = ShopStore.Elements("street").Last(Function(r) r.@str2 = sStreet)
            Assert.Equal(dStreet.ToString("0"), xStreet.@str1)
            Assert.Matches("^[1-9][0-9]{14}$", xStreet.@str9)
            Assert.False(CBool(s.Scalar("SELECT IsDirty FROM tStreet WHERE ID = @p0", dStreet)))
        End Using
    End Sub

    ''' <summary>
    ''' Synch with the web shop out of reach ends with errors and leaves the rows marked changed.
    ''' </summary>
    <Fact>
    Public Sub Synch_ShopUnreachable_FinishesWithErrors_RowsStayChanged()
        Using s As BrabeLioSession = StartWeb()
            Dim dStreet As Decimal = CDec(s.Scalar("INSERT INTO tStreet (Descr, Fee, IsForWeb, IsDirty) VALUES ('Lost Street', 0, 1, 1); SELECT SCOPE_IDENTITY()"))
            Dim sUrl As String = ShopUrl("http://127.0.0.1:9/km_server.php")
            Try
                Using frmS As New frmSetup(s.Main)
                    frmS.Show()
                    Press(frmS.btnSynch)
                End Using
            Finally
                ShopUrl(sUrl)
            End Try

            Assert.Contains("Finished with errors", s.Messages)
            Assert.True(CBool(s.Scalar("SELECT IsDirty FROM tStreet WHERE ID = @p0", dStreet)))
        End Using
    End Sub

    ''' <summary>
    ''' Update Web Database sends a WDB_UPGRADE script with its name; another file name is refused.
    ''' </summary>
    <Fact>
    Public Sub UpdateWebDatabase_SendsTheScript_OtherNamesRefused()
        Dim sFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "webtests" & s_Random.Next().ToString)
        IO.Directory.CreateDirectory(sFolder)
        Dim sScript As String = IO.Path.Combine(sFolder, "WDB_UPGRADE_T" & s_Random.Next(1, 999999).ToString & ".wsql")
        IO.File.WriteAllText(sScript, "ALTER TABLE t ADD c INT;")
        IO.File.WriteAllText(IO.Path.Combine(sFolder, "upgrade.wsql"), "DROP TABLE t;")
        Try
            Using s As BrabeLioSession = StartWeb(), dialogs As New SmallModalAnswers
                Using frmS As New frmSetup(s.Main)
                    frmS.Show()
                    For Each sFile As String In {sScript, IO.Path.Combine(sFolder, "upgrade.wsql")}
                        dialogs.FileName = sFile
                        s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, "013579"))
                        Press(frmS.btnRunUpdate)
                    Next
                End Using

                Dim sName As String = IO.Path.GetFileNameWithoutExtension(sScript).Substring(11).ToUpper
                Assert.Equal("ALTER TABLE t ADD c INT;", ShopRow("database", sName).@str2)
                Assert.Equal({"Success", "Invalid filename"}, s.Messages.Distinct.ToArray)
            End Using
        Finally
            IO.Directory.Delete(sFolder, True)
        End Try
    End Sub

    ''' <summary>
    ''' Clean web orders deletes the shop's orders, but not while historical data is kept.
    ''' </summary>
    <Fact>
    Public Sub CleanWebOrders_DeletesTheShopsOrders_NotWhileHistoryIsKept()
        Using s As BrabeLioSession = StartWeb()
            Dim wOrder As Long = PlaceOrder(1D)
            g_bKeepHistoricalData = True
            Using frmS As New frmSetup(s.Main)
                frmS.Show()
                Press(frmS.btnCleanWebOrders)
                Assert.NotNull(ShopRow("order", wOrder.ToString))
                Assert.Empty(s.Messages)

                g_bKeepHistoricalData = False
                Press(frmS.btnCleanWebOrders)
            End Using
            Assert.Null(ShopRow("order", wOrder.ToString))
            Assert.Single(s.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' Setup Current Application and Web Store: Sync Store sends the store's number and name and its
    ''' own opening hours; with no store number (0) nothing is sent.
    ''' </summary>
    <Fact>
    Public Sub WebStore_SyncStore_SendsStoreAndHours_NotWithoutNumber()
        Using s As BrabeLioSession = StartWeb("WebPageOpenTimeOwn", "09:30", "WebPageCloseTimeOwn", "22:15")
            Dim iStore As Integer = s_Random.Next(2, 101)
            For Each iNumber As Integer In {0, iStore}
                Dim iNo As Integer = iNumber
                s.Answer(Of frmSetupWebStore)(Sub(frm)
                                                  frm.txtCurrentApp_StoreName.Text = "Branch " & iNo.ToString
                                                  frm.txtCurrentApp_StoreNumber.Value = iNo
                                                  frm.BeginInvoke(New Action(Sub()
                                                                                 frm.btnSyncStore.PerformClick()
                                                                                 frm.btnClose.PerformClick()
                                                                             End Sub))
                                              End Sub)
                ClickInSetup(s, Sub(frmS) Press(frmS.btnCurrAppAndStore))
            Next

            Assert.Equal("Branch " & iStore.ToString, ShopRow("store", iStore.ToString).@str1)
            Assert.Equal("09:30", ShopRow("param", "WebPageOpenTime" & iStore.ToString).@str2)
            Assert.Equal("22:15", ShopRow("param", "WebPageCloseTime" & iStore.ToString).@str2)
            Assert.Null(ShopRow("store", "0"))
            Assert.Equal({"Success."}, s.Messages.ToArray)
        End Using
    End Sub

    ''' <summary>
    ''' The master store uploads the central catalogue by FTP (Update Central Catalog); a new branch
    ''' store (no tmp folder yet) loads it (Get Latest Catalog) into its own catalogue.
    ''' </summary>
    <Fact>
    Public Sub CentralCatalogue_MasterUploadsByFtp_NewBranchLoadsIt()
        Dim sFood As String = "Catalogue Pizza " & s_Random.Next(1, 999999).ToString
        Dim aFtp As String() = {"WebStore_FTP", "ftp://127.0.0.1/", "WebStore_FTPUserName", "backup@brabelio.test", "WebStore_FTPPassword", "backup"}
        Using s As BrabeLioSession = StartWeb(aFtp.Concat({"CurrentApp_HasTheMasterCatalog", "1"}).ToArray)
            s.Execute("INSERT INTO tFood (Descr, bActive, iOrder) VALUES (@p0, 1, 1)", sFood)
            RunStoreForm(s, Sub(frm) frm.btnUpdateCatalog.PerformClick())
        End Using
        Assert.Contains(sFood, IO.File.ReadAllText("/tmp/ftp-stub/root/catalog_data.xml"))

        Using s As BrabeLioSession = StartWeb(aFtp.Concat({"CurrentApp_HasTheMasterCatalog", "0"}).ToArray)
            IO.Directory.Delete(IO.Path.Combine(Application.StartupPath, "tmp"), True)
            RunStoreForm(s, Sub(frm) frm.btnGetLatestCatalog.PerformClick())
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tFood WHERE Descr = @p0", sFood)))
            Assert.Empty(s.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' A long press on a food opens its status; made unavailable, the food is kept so and the web
    ''' shop is told.
    ''' </summary>
    <Fact>
    Public Sub FoodLongPress_Unavailable_ShopIsTold()
        Using s As BrabeLioSession = StartWeb()
            Dim dFood As Decimal = AddFood(s, "Status Pizza")
            s.Main._LoadTables()
            Dim item As ucItemFood = FindControls(Of ucItemFood)(s.Main).First(Function(c) c._ID = dFood AndAlso c._Descr = "Status Pizza")
            Dim bAnswered As Boolean = False
            s.Answer(Of frmFoodStatus)(Sub(frm)
                                           frm.chkIsAvailable.Checked = False
                                           frm.btnSave.PerformClick()
                                           bAnswered = True
                                       End Sub)
            GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(item, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            Dim sw As Stopwatch = Stopwatch.StartNew()
            While Not bAnswered AndAlso sw.Elapsed.TotalSeconds < 10
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While

            Assert.False(CBool(s.Scalar("SELECT IsAvailable FROM tFood WHERE ID = @p0", dFood)))
            Assert.Equal("0", ShopRow("food_availability", dFood.ToString("0")).@str2)
        End Using
    End Sub

    ''' <summary>
    ''' Today's availability (Util, Quantities, second tab): a food switched off reaches the web shop for
    ''' this store.
    ''' </summary>
    <Fact>
    Public Sub TodaysAvailability_SentToTheShop()
        Using s As BrabeLioSession = StartWeb()
            Dim dFood As Decimal = AddFood(s, "Stock Pizza")
            s.Answer(Of frmFoodAvailable)(Sub(frm)
                                              frm.cmbFoodGroup.SelectedIndex = frm.cmbFoodGroup.Items.Cast(Of Object).ToList.FindIndex(Function(o) o.ToString = "Web Group")
                                              Dim item As ucItemFoodAvailability = frm.UcFoodAvailability1._Children.First(Function(c) c._ID = dFood)
                                              GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(item, {EventArgs.Empty})
                                              Press(frm.btnAcceptChanges2)
                                              frm.Close()
                                          End Sub)
            s.Main.btnUtil.PerformClick()
            Application.DoEvents()
            s.Main._UtilForm.btnQuantities.PerformClick()

            Assert.False(CBool(s.Scalar("SELECT IsAvailable FROM tFood WHERE ID = @p0", dFood)))
            Assert.Equal("0", ShopRow("food_isavailable", g_iCurrentApp_StoreNumber.ToString & ":" & dFood.ToString("0")).@value)
            Assert.Empty(s.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' A footer item of type Web Page with its HTML (Setup, Footer Lines) is kept changed and Synch
    ''' sends it with the HTML.
    ''' </summary>
    <Fact>
    Public Sub FooterItem_WithHtml_SynchSendsIt()
        Using s As BrabeLioSession = StartWeb()
            Dim sTitle As String = "About " & s_Random.Next(1, 999999).ToString
            s.Answer(Of frmWebFooterItem)(Sub(frm) frm.BeginInvoke(New Action(Sub()
                                                                                    frm.btnAdd.PerformClick()
                                                                                    frm.txtsTitle.Text = sTitle
                                                                                    frm.cmbiColumn.SelectedIndex = 0
                                                                                    frm.cmbiRow.SelectedIndex = 0
                                                                                    frm.cmbiType.SelectedIndex = 1
                                                                                    s.Answer(Of frmWebHTML)(Sub(h)
                                                                                                                h.txtData.Text = "<p>Fresh</p>"
                                                                                                                h.btnSave.PerformClick()
                                                                                                            End Sub)
                                                                                    frm.btnsData.PerformClick()
                                                                                    frm.btnSave.PerformClick()
                                                                                    frm.btnClose.PerformClick()
                                                                                End Sub)))
            ClickInSetup(s, Sub(frmS)
                                Press(frmS.btnFooterLines)
                                Press(frmS.btnSynch)
                            End Sub)

            Dim dItem As Decimal = CDec(s.Scalar("SELECT ID FROM tWebFooterItem WHERE sTitle = @p0 AND iType = 1 AND IsDirty = 0", sTitle))
            Dim xItem As XElement = ShopRow("footeritem", dItem.ToString("0"))
            Assert.Equal(sTitle, xItem.@str3)
            Assert.Equal("<p>Fresh</p>", Text.Encoding.UTF8.GetString(Convert.FromBase64String(xItem.@pic1)))
        End Using
    End Sub

    ''' <summary>
    ''' Header Image: a picture put in slot 3 reaches the shop as header_bg2.jpg and the slot shows it;
    ''' Remove Image takes it away again.
    ''' </summary>
    <Fact>
    Public Sub HeaderImage_SetAndRemove()
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "header" & s_Random.Next().ToString & ".jpg")
        Using bmp As New Drawing.Bitmap(8, 8)
            bmp.SetPixel(1, 1, Drawing.Color.FromArgb(s_Random.Next(0, 255), 10, 20))
            bmp.Save(sFile, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Try
            Using s As BrabeLioSession = StartWeb(), dialogs As New SmallModalAnswers With {.FileName = sFile}
                Dim sSlot As String = Nothing
                Dim bRemoved As Boolean = False
                s.Answer(Of frmWebHeaderImages)(Sub(frm) frm.BeginInvoke(New Action(Sub()
                                                                                          frm.cmbImage.SelectedIndex = 2
                                                                                          frm.btnSetNewImage.PerformClick()
                                                                                          sSlot = CStr(frm.cmbImage.Items(2))
                                                                                          Assert.Equal(Convert.ToBase64String(IO.File.ReadAllBytes(sFile)), ShopRow("picture", "header_bg2.jpg").@str2)
                                                                                          frm.btnRemoveOldImage.PerformClick()
                                                                                          bRemoved = CStr(frm.cmbImage.Items(2)).EndsWith("Empty")
                                                                                          frm.btnClose.PerformClick()
                                                                                      End Sub)))
                ClickInSetup(s, Sub(frmS) Press(frmS.btnHeaderImg))

                Assert.Equal("Image 3", sSlot)
                Assert.True(bRemoved)
                Assert.Null(ShopRow("picture", "header_bg2.jpg"))
            End Using
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' With the web shop out of reach Header Image still opens: the error is shown and nothing can
    ''' be set or removed.
    ''' </summary>
    <Fact>
    Public Sub HeaderImage_ShopUnreachable_OpensWithTheError()
        Using s As BrabeLioSession = StartWeb()
            Dim bButtons As Boolean = True
            s.Answer(Of frmWebHeaderImages)(Sub(frm) frm.BeginInvoke(New Action(Sub()
                                                                                      bButtons = frm.btnSetNewImage.Enabled OrElse frm.btnRemoveOldImage.Enabled
                                                                                      frm.btnClose.PerformClick()
                                                                                  End Sub)))
            Dim sUrl As String = ShopUrl("http://127.0.0.1:9/km_server.php")
            Try
                ClickInSetup(s, Sub(frmS) Press(frmS.btnHeaderImg))
            Finally
                ShopUrl(sUrl)
            End Try

            Assert.False(bButtons)
            Assert.Single(s.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' A metric translated for the web (Metrics, Translate; materials and variations use the same
    ''' form, frmWebLang) is kept changed and Synch sends it.
    ''' </summary>
    <Fact>
    Public Sub Translation_OfAMetric_SynchSendsIt()
        Using s As BrabeLioSession = StartWeb("WebLanguage1", "de")
            Dim dMetric As Decimal = CDec(s.Scalar("INSERT INTO tMetric (Descr) VALUES ('Slice'); SELECT SCOPE_IDENTITY()"))
            Dim sWord As String = "Stueck " & s_Random.Next(1, 999999).ToString
            s.Answer(Of frmMetric)(Sub(frm) frm.BeginInvoke(New Action(Sub()
                                                                         s.Answer(Of frmWebLang)(Sub(w)
                                                                                                     w.txtDescr.Text = sWord
                                                                                                     w.btnSave.PerformClick()
                                                                                                     w.btnClose.PerformClick()
                                                                                                 End Sub)
                                                                         frm.btnTranslate.PerformClick()
                                                                         frm.btnClose.PerformClick()
                                                                     End Sub)))
            ClickInSetup(s, Sub(frmS)
                                Press(frmS.btnMetric)
                                Press(frmS.btnSynch)
                            End Sub)

            Dim dRow As Decimal = CDec(s.Scalar("SELECT ID FROM tMetricWebLang WHERE MetricID = @p0 AND LangCode = 'de' AND Descr = @p1 AND IsDirty = 0", dMetric, sWord))
            Assert.Equal(sWord, ShopRow("metricweblang", dRow.ToString("0")).@str4)
        End Using
    End Sub

    ''' <summary>
    ''' A translation saved, changed and saved again without picking the language anew stays one
    ''' row, holding the second text.
    ''' </summary>
    <Fact>
    Public Sub Translation_SavedTwice_StaysOneRow()
        Using s As BrabeLioSession = StartWeb("WebLanguage1", "de")
            Dim dMetric As Decimal = CDec(s.Scalar("INSERT INTO tMetric (Descr) VALUES ('Slice'); SELECT SCOPE_IDENTITY()"))
            s.Answer(Of frmMetric)(Sub(frm) frm.BeginInvoke(New Action(Sub()
                                                                         s.Answer(Of frmWebLang)(Sub(w)
                                                                                                     w.txtDescr.Text = "Stueck"
                                                                                                     w.btnSave.PerformClick()
                                                                                                     w.txtDescr.Text = "Scheibe"
                                                                                                     w.btnSave.PerformClick()
                                                                                                     w.btnClose.PerformClick()
                                                                                                 End Sub)
                                                                         frm.btnTranslate.PerformClick()
                                                                         frm.btnClose.PerformClick()
                                                                     End Sub)))
            ClickInSetup(s, Sub(frmS) Press(frmS.btnMetric))

            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tMetricWebLang WHERE MetricID = @p0", dMetric)))
            Assert.Equal("Scheibe", CStr(s.Scalar("SELECT Descr FROM tMetricWebLang WHERE MetricID = @p0 AND LangCode = 'de'", dMetric)))
        End Using
    End Sub

    ''' <summary>
    ''' A food translated for the web (its own form, with short and long detail) is kept changed and
    ''' Synch sends it.
    ''' </summary>
    <Fact>
    Public Sub Translation_OfAFood_SynchSendsIt()
        Using s As BrabeLioSession = StartWeb("WebLanguage1", "de")
            Dim dFood As Decimal = AddFood(s, "Lang Pizza")
            Dim sWord As String = "Pizza " & s_Random.Next(1, 999999).ToString
            s.Answer(Of frmFoodWebLang)(Sub(w)
                                            w.txtDescr.Text = sWord
                                            w.txtShortDetail.Text = "Kurz"
                                            w.txtLongDetail.Text = "Lang"
                                            w.btnSave.PerformClick()
                                            w.btnClose.PerformClick()
                                        End Sub)
            Using frm As New frmFood(dFood, 0, Nothing)
                frm.Show()
                Press(frm.btnTranslate)
            End Using
            ClickInSetup(s, Sub(frmS) Press(frmS.btnSynch))

            Dim dRow As Decimal = CDec(s.Scalar("SELECT ID FROM tFoodWebLang WHERE FoodID = @p0 AND LangCode = 'de' AND Descr = @p1 AND IsDirty = 0", dFood, sWord))
            Dim xRow As XElement = ShopRow("foodweblang", dRow.ToString("0"))
            Assert.Equal({sWord, "Kurz", "Lang"}, {xRow.@str4, xRow.@str5, xRow.@str6})
        End Using
    End Sub

    ''' <summary>
    ''' Sync All (after the admin's code) sends every row, also those unchanged since the last Synch,
    ''' down to its last step, the variations' translations.
    ''' </summary>
    <Fact>
    Public Sub SynchAll_SendsTheUnchangedRowsToo()
        Using s As BrabeLioSession = StartWeb()
            Dim sStreet As String = "All Street " & s_Random.Next(1, 999999).ToString
            Dim dStreet As Decimal = CDec(s.Scalar("INSERT INTO tStreet (Descr, Fee, IsForWeb, IsDirty) VALUES (@p0, 1, 1, 0); SELECT SCOPE_IDENTITY()", sStreet))
            Dim dVariation As Decimal = CDec(s.Scalar("INSERT INTO tVariation (Descr) VALUES ('Large'); SELECT SCOPE_IDENTITY()"))
            Dim dLang As Decimal = CDec(s.Scalar("INSERT INTO tVariationWebLang (VariationID, LangCode, Descr, IsDirty) VALUES (@p0, 'de', @p1, 0); SELECT SCOPE_IDENTITY()", dVariation, sStreet))
            s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, frm._PreselectPassword))
            ClickInSetup(s, Sub(frmS) Press(frmS.btnSynchAll))

            Assert.Equal(dStreet.ToString("0"), ShopStore.Elements("street").Last(Function(r) r.@str2 = sStreet).@str1)
            Assert.Equal(sStreet, ShopRow("variationweblang", dLang.ToString("0")).@str4)
            Assert.Equal({"Success"}, s.Messages.ToArray)
        End Using
    End Sub

    ''' <summary>
    ''' A small picture in the temp folder, for a footer Image item to be given through the file dialog.
    ''' </summary>
    Private Shared Function NewFooterPicture() As String
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "footer" & s_Random.Next().ToString & ".jpg")
        Using bmp As New Drawing.Bitmap(8, 8)
            bmp.Save(sFile, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Return sFile
    End Function

    ''' <summary>
    ''' A footer item in column 1, of height iHeight (0 if none given) and not dirty; returns its ID.
    ''' </summary>
    Private Shared Function AddFooterItem(ByVal s As BrabeLioSession, ByVal sTitle As String, ByVal iType As Integer, ByVal iRow As Integer, Optional ByVal iHeight As Integer = 0) As Decimal
        Return CDec(s.Scalar("INSERT INTO tWebFooterItem (sTitle, iType, iColumn, iRow, iHeight, IsDirty, IsDeleted) VALUES (@p0, @p1, 1, @p2, @p3, 0, 0); SELECT SCOPE_IDENTITY()", sTitle, iType, iRow, iHeight))
    End Function

    ''' <summary>
    ''' A footer item of type Image given its picture (Footer Lines, Data) reaches the shop with
    ''' Synch, byte for byte.
    ''' </summary>
    <Fact>
    Public Sub FooterImage_SynchSendsThePicture()
        Dim sFile As String = NewFooterPicture()
        Try
            Using s As BrabeLioSession = StartWeb(), dialogs As New SmallModalAnswers With {.FileName = sFile}
                Dim dItem As Decimal = AddFooterItem(s, "Logo", 3, 1)
                s.Answer(Of frmWebFooterItem)(Sub(frm) frm.BeginInvoke(New Action(Sub()
                                                                                        frm.grdWebFooterItem.Rows.Cast(Of DataGridViewRow).First(Function(r) CDec(r.Cells("ID").Value) = dItem).Selected = True
                                                                                        s.Answer(Of frmWebFooterImage)(Sub(i) i.BeginInvoke(New Action(Sub()
                                                                                                                                                             i.btnPicture.PerformClick()
                                                                                                                                                             i.btnClose.PerformClick()
                                                                                                                                                         End Sub)))
                                                                                        frm.btnsData.PerformClick()
                                                                                        frm.btnSave.PerformClick()
                                                                                        frm.btnClose.PerformClick()
                                                                                    End Sub)))
                ClickInSetup(s, Sub(frmS)
                                    Press(frmS.btnFooterLines)
                                    Press(frmS.btnSynch)
                                End Sub)

                Assert.Equal(Convert.ToBase64String(IO.File.ReadAllBytes(sFile)), ShopRow("footeritem", dItem.ToString("0")).@pic1)
                Assert.False(CBool(s.Scalar("SELECT IsDirty FROM tWebFooterItem WHERE ID = @p0", dItem)))
            End Using
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' With an item selected, Add New Item of type Image and its picture: the picture is stored in the
    ''' new item's row on Save, the selected item keeps its own data.
    ''' </summary>
    <Fact>
    Public Sub FooterImage_OfANewItem_LandsInTheNewRow()
        Dim sFile As String = NewFooterPicture()
        Try
            Using s As BrabeLioSession = StartWeb(), dialogs As New SmallModalAnswers With {.FileName = sFile}
                Dim sTitle As String = "Logo " & s_Random.Next(1, 999999).ToString
                Dim dPage As Decimal = AddFooterItem(s, "Page", 1, 1)
                s.Answer(Of frmWebFooterItem)(Sub(frm) frm.BeginInvoke(New Action(Sub()
                                                                                        frm.grdWebFooterItem.Rows.Cast(Of DataGridViewRow).First(Function(r) CDec(r.Cells("ID").Value) = dPage).Selected = True
                                                                                        frm.btnAdd.PerformClick()
                                                                                        frm.txtsTitle.Text = sTitle
                                                                                        frm.cmbiColumn.SelectedIndex = 0
                                                                                        frm.cmbiRow.SelectedIndex = 0
                                                                                        frm.cmbiType.SelectedIndex = 3
                                                                                        s.Answer(Of frmWebFooterImage)(Sub(i) i.BeginInvoke(New Action(Sub()
                                                                                                                                                             i.btnPicture.PerformClick()
                                                                                                                                                             i.btnClose.PerformClick()
                                                                                                                                                         End Sub)))
                                                                                        frm.btnsData.PerformClick()
                                                                                        frm.btnSave.PerformClick()
                                                                                        frm.btnClose.PerformClick()
                                                                                    End Sub)))
                ClickInSetup(s, Sub(frmS) Press(frmS.btnFooterLines))

                Assert.Equal(IO.File.ReadAllBytes(sFile), CType(s.Scalar("SELECT sData FROM tWebFooterItem WHERE sTitle = @p0 AND iType = 3", sTitle), Byte()))
                Assert.Empty(CType(s.Scalar("SELECT sData FROM tWebFooterItem WHERE ID = @p0", dPage), Byte()))
            End Using
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' Footer Lines: Add New Item then Cancel, and the next edit of an item and Save update that
    ''' item and add none.
    ''' </summary>
    <Fact>
    Public Sub FooterItem_AddNewCancelThenEditUpdatesTheItem()
        Using s As BrabeLioSession = StartWeb()
            Dim dLogo As Decimal = AddFooterItem(s, "Logo", 2, 1)
            AddFooterItem(s, "Page", 2, 2)
            s.Answer(Of frmWebFooterItem)(Sub(frm) frm.BeginInvoke(New Action(Sub() SetupTests.AddNewCancelThenEdit(frm, frm.grdWebFooterItem, "ID", dLogo, Sub() frm.txtiHeight.Value = 1))))
            ClickInSetup(s, Sub(frmS) Press(frmS.btnFooterLines))

            Assert.Equal(1, CInt(s.Scalar("SELECT iHeight FROM tWebFooterItem WHERE ID = @p0", dLogo)))
            Assert.Equal(2, CInt(s.Scalar("SELECT COUNT(*) FROM tWebFooterItem WHERE IsDeleted = 0")))
        End Using
    End Sub

    ''' <summary>
    ''' Footer Lines: an edit of the title alone and Save keep the height the box shows, on the item
    ''' selected at opening and on one selected after others.
    ''' </summary>
    <Fact>
    Public Sub FooterItem_TitleEditKeepsTheShownHeight()
        Using s As BrabeLioSession = StartWeb()
            Dim dAbout As Decimal = AddFooterItem(s, "About Us", 2, 1, 100)
            Dim dHours As Decimal = AddFooterItem(s, "Opening Hours", 2, 2, 60)
            s.Answer(Of frmWebFooterItem)(Sub(frm) frm.BeginInvoke(New Action(Sub()
                                                                                    frm.txtsTitle.Text = "About"
                                                                                    frm.btnSave.PerformClick()
                                                                                    SetupTests.AddNewCancelThenEdit(frm, frm.grdWebFooterItem, "ID", dHours, Sub() frm.txtsTitle.Text = "Hours")
                                                                                End Sub)))
            ClickInSetup(s, Sub(frmS) Press(frmS.btnFooterLines))

            Assert.Equal({100, 60}, {CInt(s.Scalar("SELECT iHeight FROM tWebFooterItem WHERE ID = @p0", dAbout)), CInt(s.Scalar("SELECT iHeight FROM tWebFooterItem WHERE ID = @p0", dHours))})
        End Using
    End Sub

    ''' <summary>
    ''' The picture picked for a footer Image item (Footer Lines, Data) shows in the Footer Image
    ''' window, and again when Footer Lines is opened anew on the saved item.
    ''' </summary>
    <Fact>
    Public Sub FooterImage_ShowsThePicture()
        Dim sFile As String = NewFooterPicture()
        Try
            Using s As BrabeLioSession = StartWeb(), dialogs As New SmallModalAnswers With {.FileName = sFile}
                AddFooterItem(s, "Logo", 3, 1)
                Dim lShown As New List(Of Boolean)
                ClickInSetup(s, Sub(frmS)
                                    For Each bPick As Boolean In {True, False}
                                        s.Answer(Of frmWebFooterItem)(Sub(frm) frm.BeginInvoke(New Action(Sub()
                                                                                                                s.Answer(Of frmWebFooterImage)(Sub(i) i.BeginInvoke(New Action(Sub()
                                                                                                                                                                                     If bPick Then i.btnPicture.PerformClick()
                                                                                                                                                                                     lShown.Add(i.pbFoodPicture.Image IsNot Nothing)
                                                                                                                                                                                     i.btnClose.PerformClick()
                                                                                                                                                                                 End Sub)))
                                                                                                                frm.btnsData.PerformClick()
                                                                                                                If bPick Then frm.btnSave.PerformClick()
                                                                                                                frm.btnClose.PerformClick()
                                                                                                            End Sub)))
                                        Press(frmS.btnFooterLines)
                                    Next
                                End Sub)

                Assert.Equal({True, True}, lShown.ToArray)
            End Using
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' An accepted web order moved to another store (Move Order To Store), store number 8, which the
    ''' picker once ignored: the shop hands it to that store and the order leaves this one.
    ''' </summary>
    <Fact>
    Public Sub WebOrder_MovedToAnotherStore()
        Using s As BrabeLioSession = StartWeb()
            Dim iOther As Integer = 8
            clsSynch._GetWebServer().set_store(iOther, "Other " & iOther.ToString, "")
            Dim wOrder As Long = AcceptWebOrder(s, 20)
            s.Answer(Of frmSelectWebStore)(Sub(frm) GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.Controls.OfType(Of frmSelectWebStore.clsSelectWebStoreItem)().First(Function(c) c._WebStoreNo = iOther), {EventArgs.Empty}))
            s.Main.ucCustomerOrderControl.btnMoveOrderToStore.PerformClick()

            Assert.Equal(iOther.ToString, ShopRow("order", wOrder.ToString).@store)
            Assert.Equal(0, CInt(s.Scalar("SELECT COUNT(*) FROM tOrder WHERE wID = @p0", wOrder)))
        End Using
    End Sub

    ''' <summary>
    ''' A web shop display option switched in Setup (cart as image) is kept and Synch sends it.
    ''' </summary>
    <Fact>
    Public Sub DisplayOption_SynchSendsIt()
        Using s As BrabeLioSession = StartWeb("WebCartIsImage", "0")
            ClickInSetup(s, Sub(frmS)
                                frmS.chkWebCartIsImage.Checked = True
                                Press(frmS.btnSynch)
                            End Sub)

            Assert.Equal("1", s.Scalar("SELECT ParamValue FROM tParameter WHERE ParamName = 'WebCartIsImage'"))
            Assert.Equal("0", s.Scalar("SELECT ParamValue FROM tParameter WHERE ParamName = 'WebParamDirty'"))
            Assert.Equal("1", ShopRow("param", "WebCartIsImage").@str2)
        End Using
    End Sub

    ''' <summary>
    ''' With the web shop out of reach the food's status is still kept, the error is shown and the
    ''' status window stays open.
    ''' </summary>
    <Fact>
    Public Sub FoodStatus_ShopUnreachable_KeptLocallyAndErrorShown()
        Using s As BrabeLioSession = StartWeb()
            Dim dFood As Decimal = AddFood(s, "Status Pizza")
            Dim bStillOpen As Boolean = False
            s.Answer(Of frmFoodStatus)(Sub(frm) frm.BeginInvoke(New Action(Sub()
                                                                                 frm.chkIsAvailable.Checked = False
                                                                                 frm.btnSave.PerformClick()
                                                                                 bStillOpen = frm.Visible
                                                                                 frm.btnCancel.PerformClick()
                                                                             End Sub)))
            Dim sUrl As String = ShopUrl("http://127.0.0.1:9/km_server.php")
            Try
                Using frm As New frmFoodStatus(dFood, "Status Pizza")
                    frm.ShowDialog()
                End Using
            Finally
                ShopUrl(sUrl)
            End Try

            Assert.True(bStillOpen)
            Assert.Contains(s.Messages, Function(m) m.StartsWith("Error saving food"))
            Assert.False(CBool(s.Scalar("SELECT IsAvailable FROM tFood WHERE ID = @p0", dFood)))
        End Using
    End Sub

    ''' <summary>
    ''' A branch store whose FTP password is wrong gets the error and loads nothing.
    ''' </summary>
    <Fact>
    Public Sub CentralCatalogue_WrongFtpPassword_ErrorShown()
        Using s As BrabeLioSession = StartWeb("WebStore_FTP", "ftp://127.0.0.1/", "WebStore_FTPUserName", "backup@brabelio.test", "WebStore_FTPPassword", "wrong", "CurrentApp_HasTheMasterCatalog", "0")
            Dim iFoods As Integer = CInt(s.Scalar("SELECT COUNT(*) FROM tFood"))
            RunStoreForm(s, Sub(frm) frm.btnGetLatestCatalog.PerformClick())

            Assert.Contains(s.Messages, Function(m) m.StartsWith("Error Updateting Catalog From Master"))
            Assert.Equal(iFoods, CInt(s.Scalar("SELECT COUNT(*) FROM tFood")))
        End Using
    End Sub

#Region " The shop "

    ''' <summary>
    ''' A session with the web shop on, for a store number of its own (so that the orders of other
    ''' runs left waiting in the stand-in stay apart), started with the settings given (name, value
    ''' pairs).
    ''' </summary>
    Private Shared Function StartWeb(ByVal ParamArray aSettings() As String) As BrabeLioSession
        Dim s As New BrabeLioSession(False)
        Try
            SetParam(s, "WebPageOnOff", "1")
            SetParam(s, "CurrentApp_StoreNumber", s_Random.Next(100, 30000).ToString)
            For i As Integer = 0 To aSettings.Length - 1 Step 2
                SetParam(s, aSettings(i), aSettings(i + 1))
            Next
            s.Answer(Of frmKeyGen)(Sub(frm) frm.btnLater.PerformClick())
            s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, BrabeLioSession.s_sAdminCode))
            s.Start()
        Catch
            s.Dispose()
            Throw
        End Try
        Return s
    End Function

    Private Shared Sub SetParam(ByVal s As BrabeLioSession, ByVal sName As String, ByVal sValue As String)
        If s.Execute("UPDATE tParameter SET ParamValue = @p1 WHERE ParamName = @p0", sName, sValue) = 0 Then
            s.Execute("INSERT INTO tParameter (ParamName, ParamValue, ValueType) VALUES (@p0, @p1, 2)", sName, sValue)
        End If
    End Sub

    ''' <summary>
    ''' A new customer's web order (PlaceOrder) fetched by the timer and accepted on the main screen:
    ''' new customer, the street and area created as they came, the minutes given. Returns its web ID.
    ''' sShopOnAccept, when given, is the shop's address while it is accepted.
    ''' </summary>
    Private Shared Function AcceptWebOrder(ByVal s As BrabeLioSession, ByVal iMinutes As Integer, Optional ByVal sShopOnAccept As String = Nothing) As Long
        Dim dFood As Decimal = CDec(s.Scalar("INSERT INTO tFood (Descr, bActive, iOrder, dVAT, IsAvailable) VALUES ('Margherita', 1, 1, 0.2, 1); SELECT SCOPE_IDENTITY()"))
        Dim wOrder As Long = PlaceOrder(dFood)
        s.Main.tmrWebOrder.Interval = 100
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While Not s.Main.btnNewModemOrder.Enabled AndAlso sw.Elapsed.TotalSeconds < 20
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        s.Main.tmrWebOrder.Interval = 20000
        Assert.Contains("WEB W-" & wOrder.ToString, s.Main.btnNewModemOrder.Text)

        s.Answer(Of frmSelectIncomeCall)(Sub(frm) frm.ucIncomeCall._RaiseClickEvent(frm.ucIncomeCall.Controls.OfType(Of ucItemIncomeCall)().First(Function(c) c._iIndexNo = 0)))
        s.Answer(Of frmWebOrderCustomer)(Sub(frm) frm.btnNewCustomer.PerformClick())
        ' The two create buttons ask first: they are clicked outside the answering timer's tick.
        s.Answer(Of frmWebVerifyNewStreet)(Sub(frm) frm.BeginInvoke(New Action(AddressOf frm.btnCreateNewStreet.PerformClick)))
        s.Answer(Of frmWebVerifyNewArea)(Sub(frm) frm.BeginInvoke(New Action(AddressOf frm.btnCreateNewStreet.PerformClick)))
        s.Answer(Of frmSelectMinutes)(Sub(frm)
                                          frm.txtdMinutes.Value = iMinutes
                                          frm.Button5.PerformClick()
                                      End Sub)
        Dim sUrl As String = If(sShopOnAccept Is Nothing, Nothing, ShopUrl(sShopOnAccept))
        Try
            s.Main.btnNewModemOrder.PerformClick()
        Finally
            If sUrl IsNot Nothing Then ShopUrl(sUrl)
        End Try
        Return wOrder
    End Function

    ''' <summary>
    ''' Clicks a button of a tabbed form as a user does: its tab page is brought to the front first.
    ''' </summary>
    Private Shared Sub Press(ByVal btn As Button)
        Dim c As Control = btn
        While c.Parent IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        End While
        Application.DoEvents()
        btn.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens Setup (as the main window's setup does) and runs the click on it.
    ''' </summary>
    Private Shared Sub ClickInSetup(ByVal s As BrabeLioSession, ByVal click As Action(Of frmSetup))
        Using frmS As New frmSetup(s.Main)
            frmS.Show()
            click(frmS)
        End Using
    End Sub

    ''' <summary>
    ''' Opens frmSetupWebStore from Setup, runs the click and closes the form once its FTP thread has
    ''' ended (Close is enabled again).
    ''' </summary>
    Private Shared Sub RunStoreForm(ByVal s As BrabeLioSession, ByVal click As Action(Of frmSetupWebStore))
        s.Answer(Of frmSetupWebStore)(Sub(frm) frm.BeginInvoke(New Action(Sub()
                                                                                click(frm)
                                                                                Dim sw As Stopwatch = Stopwatch.StartNew()
                                                                                Do
                                                                                    Application.DoEvents()
                                                                                    Threading.Thread.Sleep(50)
                                                                                Loop Until frm.btnClose.Enabled AndAlso sw.Elapsed.TotalSeconds > 1.5 OrElse sw.Elapsed.TotalSeconds > 60
                                                                                frm.btnClose.PerformClick()
                                                                            End Sub)))
        ClickInSetup(s, Sub(frmS) Press(frmS.btnCurrAppAndStore))
    End Sub

    ''' <summary>
    ''' A group "Web Group" with one available food of this name, for the web; returns the food's ID.
    ''' </summary>
    Private Shared Function AddFood(ByVal s As BrabeLioSession, ByVal sFood As String) As Decimal
        Dim dGroup As Decimal = CDec(s.Scalar("INSERT INTO tFoodGroup (Descr, bActive, iOrder, IsForWeb) VALUES ('Web Group', 1, 1, 1); SELECT SCOPE_IDENTITY()"))
        Return CDec(s.Scalar("INSERT INTO tFood (Descr, FoodGroupID, bActive, iOrder, dVAT, IsAvailable, IsForWeb) VALUES (@p0, @p1, 1, 1, 0.2, 1, 1); SELECT SCOPE_IDENTITY()", sFood, dGroup))
    End Function

    Private Shared Function FindControls(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim l As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then l.Add(CType(c, T))
            l.AddRange(FindControls(Of T)(c))
        Next
        Return l
    End Function

    ''' <summary>
    ''' Lets the web-order timer tick a few times at a short interval.
    ''' </summary>
    Private Shared Sub RunTimer(ByVal s As BrabeLioSession)
        s.Main.tmrWebOrder.Interval = 100
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While sw.Elapsed.TotalSeconds < 1
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        s.Main.tmrWebOrder.Interval = 20000
    End Sub

    ''' <summary>
    ''' Points the program's setting BrabeLio_KitchenWS_km_server at sUrl; returns the address it had.
    ''' </summary>
    Private Shared Function ShopUrl(ByVal sUrl As String) As String
        Dim objSettings As System.Configuration.ApplicationSettingsBase = CType(GetType(frmKitchenDelivery).Assembly.GetType("BrabeLio.My.MySettings").GetProperty("Default").GetValue(Nothing), System.Configuration.ApplicationSettingsBase)
        Dim sOld As String = CStr(objSettings("BrabeLio_KitchenWS_km_server"))
        objSettings("BrabeLio_KitchenWS_km_server") = sUrl
        Return sOld
    End Function

#End Region

#Region " The web shop stand-in "

    Private Const s_sShop As String = "http://127.0.0.1:8085/"

    ''' <summary>
    ''' A web customer (web ID 7&lt;order&gt;, e-mail web&lt;order&gt;@example.test) with one address
    ''' (web ID 8&lt;order&gt;, phone 2100000001, Elm Street, area North, postcode 12345, given as
    ''' text only) orders 2 x 9.00 of one food with a delivery fee of 1.50, for the session's store;
    ''' returns the order's web ID.
    ''' </summary>
    Private Shared Function PlaceOrder(ByVal dFood As Decimal) As Long
        Dim wOrder As Long = s_Random.Next(100000, 999999999)
        Dim sContact As String = "8" & wOrder.ToString
        Dim sRecords As String =
            "CU" & F("7" & wOrder.ToString, 20) & F("0", 10) & F("web" & wOrder.ToString & "@example.test", 100) & F("secret", 50) & vbLf &
            "CC" & F(sContact, 20) & F("0", 10) & F("Anna", 100) & F("Web", 100) & F("2100000001", 100) & F("Web", 100) & F("12", 20) &
                   F("0", 10) & F("Elm Street", 100) & F("", 100) & F("2", 10) & F("", 200) & F("0", 10) & F("North", 100) & F("0", 10) & F("12345", 10) & F("1", 10) & vbLf &
            "OR" & F(wOrder.ToString, 20) & F(sContact, 20) & F("15.00", 25) & F("3.00", 25) & F("18.00", 25) & F("19.50", 25) & F("0", 25) &
                   F("0", 1) & F("W-" & wOrder.ToString, 50) & F("2026-01-01 12:00:00", 20) & F("1.50", 25) & F("0", 1) & vbLf &
            "OL" & F("1", 20) & F(wOrder.ToString, 20) & F(dFood.ToString("0"), 10) & F("2", 25) & F("9.00", 25) & F("3.00", 25) & F("18.00", 25) &
                   F("1", 11) & F("0", 11) & F("0", 10) & F("0", 1) & F("0", 11) & F("0", 1) & F("0", 1)
        Using wc As New WebClient
            Assert.Equal(wOrder.ToString, wc.UploadString(s_sShop & "place_order?store=" & g_iCurrentApp_StoreNumber.ToString, sRecords))
        End Using
        Return wOrder
    End Function

    Private Shared Function F(ByVal sValue As String, ByVal iWidth As Integer) As String
        Return sValue.PadRight(iWidth)
    End Function

    ''' <summary>
    ''' Everything the stand-in has stored.
    ''' </summary>
    Private Shared Function ShopStore() As XElement
        Using wc As New WebClient
            wc.Encoding = Text.Encoding.UTF8
            Return XElement.Parse(wc.DownloadString(s_sShop & "store.xml"))
        End Using
    End Function

    Private Shared Function ShopRow(ByVal sTable As String, ByVal sKey As String) As XElement
        Return ShopStore.Elements(sTable).FirstOrDefault(Function(r) r.@key = sKey)
    End Function

#End Region

End Class
