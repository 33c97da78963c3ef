' Loads the application's startup settings into module-level globals and prepares shared lookup
' data before the rest of the program reads them. g_Init reads single values through
' g_DBParameter.GetDBParameter, each with a default text, and converts them with Parse calls that
' fall back to fixed values on failure. It loads the whole tParameter table once and maps each row
' by name onto a global. It then calls CheckIfDBParameterExists for each listed setting, passing
' the collected names and a default. It creates and records a general customer when none is
' stored, and finally sets HTTPS protocol options in a separate Try so they run even when the
' settings load fails.
Option Compare Text

Imports System.IO
Imports System.Management
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Imports BrabeLio.clsClasses
Imports XTools

Imports System.Windows.Forms
Imports System.Data.SqlClient

Partial Public Module mainModule


#Region "Public Procedures"

    ''' <summary>
    ''' Order matters inside this method: the language object is created before the general
    ''' customer's text is looked up through it, and later GetDBParameter reads overwrite values set
    ''' in the tParameter loop. An exception not caught locally jumps to the outer Catch at the end
    ''' of the first block. Globals assigned before it keep their values and every later read in
    ''' that block is skipped, while the HTTPS settings still run.
    ''' </summary>
    Public Sub g_Init()

        Try

            Dim l_cData As clsData
            Dim l_dr As DataRow


            Dim l_sLineStatusIDs As String = ""
            ' l_sValue is reused as the buffer for almost every read and for each row's value in
            ' the loop, so each use tests it right after it is filled.
            Dim l_sValue As String = ""
            Dim l_sTemp As String = ""

            Dim l_sParams As String
            Dim l_Params As List(Of String)

            l_sValue = ""
            l_sTemp = ""
            l_sLineStatusIDs = ""

            'the way the catalog shows its children
            g_DBParameter.GetDBParameter("CatalogRunningStyle", l_sValue, CStr(3))
            Try
                ' Integer.Parse throws on text such as "abc" or an empty value, so a bad stored
                ' value gives Vertical2Columns instead of stopping startup.
                g_eRunningStyle = Integer.Parse(l_sValue)
            Catch ex As Exception
                g_eRunningStyle = enumDisplayChildrenStyle.Vertical2Columns
            End Try

            g_DBParameter.GetDBParameter("AppName", g_AppName, "")
            ' Created before any language mode is chosen, and used again later for the general
            ' customer's display text.
            g_cLanguage = New clsLanguage

            'language follows the post code country
            g_DBParameter.GetDBParameter("PostCodeCountry", g_iPostCodeCountry, 1)
            ' Only UK, USA and Greece set a mode; any other country number leaves _iLanguageMode
            ' as the new clsLanguage set it.
            Select Case g_iPostCodeCountry
                Case enumPostCodeCountry.UK
                    g_cLanguage._iLanguageMode = clsLanguage.enumLanguageMode.en
                Case enumPostCodeCountry.USA
                    g_cLanguage._iLanguageMode = clsLanguage.enumLanguageMode.us
                Case enumPostCodeCountry.Greece
                    g_cLanguage._iLanguageMode = clsLanguage.enumLanguageMode.el
            End Select

            g_DBParameter.GetDBParameter("POSMode", l_sValue, "0")
            ' Flags read this way are true only when the stored text is exactly "1"; "0", "",
            ' "true" or " 1" all give False. The same rule holds for every flag in the loop below.
            g_bPOSMode = (l_sValue = "1")

            g_DBParameter.GetDBParameter("OnAddingFood_CheckForBundleDeals", l_sValue, "1")
            ' The default "1" turns the bundle deal check on when nothing else is stored, unlike
            ' POSMode above, whose default is "0".
            g_bOnAddingFood_CheckForBundleDeals = (l_sValue = "1")

            ' This read stores straight into the global with an integer default of 0, with no
            ' parse or fallback step here.
            g_DBParameter.GetDBParameter("UCCustomerControlFirstFocus", g_UCCustomerControlFirstFocus, 0)

            'get VAT df for all global use
            g_DBParameter.GetDBParameter("VAT", l_sTemp, "0.2")
            Try
                ' Errors while building the VAT arrays are swallowed so the remaining settings
                ' still load.
                g_GetVATArrays()
            Catch l_exError As Exception

            End Try

            Try

                ' The list object is assigned before g_GetOrderTypeArrays runs, so if that call
                ' throws, the list stays assigned with whatever it holds and startup continues.
                g_OrderType_Array = New clsOrderTypeFiledList
                g_GetOrderTypeArrays()

            Catch l_exError As Exception

            End Try

            ' A new clsData loads every row of tParameter keyed by ID; the loop reads Tables(0),
            ' so it relies on this being the first table of that object.
            l_cData = New clsData
            'get parameters from the DB table
            l_Params = New List(Of String)
            l_sParams = "select * from tParameter"
            l_cData._AddTable(l_sParams, "tParameter", "ID")
            For Each l_dr In l_cData._DataSet.Tables(0).Rows
                ' Each row's value text is fetched once and reused by whichever case matches its
                ' name; rows whose name has no case are still added to l_Params.
                l_sValue = g_GetFieldText(l_dr("ParamValue"), "")
                ' l_Params collects every stored name, duplicates included, and is handed to each
                ' CheckIfDBParameterExists call after the loop.
                l_Params.Add(l_dr("ParamName"))
                ' Option Compare Text makes this match ignore case, so a row named "webpageonoff"
                ' still sets g_bWebPageOnOff.
                Select Case g_GetFieldText(l_dr("ParamName"), "")
                    Case "PreventDuplicatePhones"
                        g_bPreventDuplicatePhones = (l_sValue = "1")
                    Case "ParentButtonFont" : g_sParentButtonFont = l_sValue
                    Case "ChildButtonFont" : g_sChildButtonFont = l_sValue
                    Case "ParentButtonFontBold" : g_bParentButtonFontBold = (l_sValue = "1")
                    Case "ChildButtonFontBold" : g_bChildButtonFontBold = (l_sValue = "1")

                    Case "OrderButtonFont" : g_sOrderButtonFont = l_sValue
                    ' The key is matched as OrdeDetailButtonFont, the same spelling used in the
                    ' check after the loop, so both must match the stored name exactly apart from
                    ' case.
                    Case "OrdeDetailButtonFont" : g_sOrderDetailButtonFont = l_sValue
                    ' One stored value sets both the order and the order detail bold flags; no
                    ' separate detail key is read.
                    Case "OrderButtonFontBold"
                        g_bOrderButtonFontBold = (l_sValue = "1")
                        g_bOrderDetailButtonFontBold = (l_sValue = "1")

                    Case "OnAddingFood_DoNotEditItem"
                        g_bOnAddingFood_DoNotEditItem = (l_sValue = "1")
                    Case "WhenSelectMaterialToppings_UseMultiColumn"
                        g_bWhenSelectMaterialToppings_UseMultiColumn = (l_sValue = "1")
                    Case "ReceiptHasAllOrderDetails" : g_bReceiptHasAllOrderDetails = (l_sValue = "1")
                    Case "PrintReceiptHeader" : g_bPrintReceiptHeader = (l_sValue = "1")
                    Case "PrintReceiptTipLine" : g_bPrintReceiptTipLine = (l_sValue = "1")
                    Case "PrintReceiptDetailTax" : g_bPrintReceiptDetailTax = (l_sValue = "1")
                    Case "bAutoGroupItemPurchased" : g_bAutoGroupItemPurchased = (l_sValue = "1")
                    Case "bAutoCreateNewStreet" : g_bAutoCreateNewStreet = (l_sValue = "1")
                    Case "bAfterOrderAccept_NoEdit" : g_bAfterOrderAccept_NoEdit = (l_sValue = "1")
                    Case "bAfterOrderAccept_NoEdit_Total" : g_bAfterOrderAccept_NoEdit_Total = (l_sValue = "1")
                    Case "bAcceptPayment_FinalizeOrder" : g_bAcceptPayment_FinalizeOrder = (l_sValue = "1")
                    Case "OnTextBoxesPopKeyboard" : g_OnTextBoxesPopKeyboard = (l_sValue = "1")
                    Case "OnStartPreparingJumpToOrderList" : g_bOnStartPreparingJumpToOrderList = (l_sValue = "1")
                    Case "WebPageOnOff" : g_bWebPageOnOff = (l_sValue = "1")
                    Case "Modem_InitCommand1" : g_sModemInitCommand1 = l_sValue
                    Case "Modem_InitCommand2" : g_sModemInitCommand2 = l_sValue
                    Case "Modem_InitCommand3" : g_sModemInitCommand3 = l_sValue

                    Case "RestrictQtyAvailableProducts"
                        g_bRestrictQtyAvailableProducts = (l_sValue = "1")
                    Case "KeepHistoricalData"
                        g_bKeepHistoricalData = (l_sValue = "1")
                    Case "OnNewOrderAskForType"
                        g_bOnNewOrderAskForType = (l_sValue = "1")

                    Case "PaymentAllowCreditCard" : g_bPaymentAllowCreditCard = (l_sValue = "1")
                    Case "PaymentCreditCardAskNumber" : g_bPaymentCreditCardAskNumber = (l_sValue = "1")
                    Case "PaymentAllowDebitCard" : g_bPaymentAllowDebitCard = (l_sValue = "1")
                    Case "PaymentDebitCardAskNumber" : g_bPaymentDebitCardAskNumber = (l_sValue = "1")
                    Case "PaymentAllowCheck" : g_bPaymentAllowCheck = (l_sValue = "1")
                    Case "PaymentAllowGiftCard" : g_bPaymentAllowGiftCard = (l_sValue = "1")
                    Case "PaymentAllowCreditCardRefund" : g_bPaymentAllowCreditCardRefund = (l_sValue = "1")
                    Case "PaymentCreditCardAskNumberRefund" : g_bPaymentCreditCardAskNumberRefund = (l_sValue = "1")
                    Case "PaymentAllowDebitCardRefund" : g_bPaymentAllowDebitCardRefund = (l_sValue = "1")
                    Case "PaymentDebitCardAskNumberRefund" : g_bPaymentDebitCardAskNumberRefund = (l_sValue = "1")
                    Case "PaymentAllowCheckRefund" : g_bPaymentAllowCheckRefund = (l_sValue = "1")
                    Case "PaymentAllowGiftCardRefund" : g_bPaymentAllowGiftCardRefund = (l_sValue = "1")
                    Case "sRegisterMachinePrintingFolder" : g_sRegisterMachinePrintingFolder = l_sValue
                    Case "CurrentApp_HasTheMasterCatalog" : g_CurrentApp_HasTheMasterCatalog = (l_sValue = "1")
                    Case "CurrentApp_StoreName" : g_sCurrentApp_StoreName = l_sValue
                    Case "CurrentApp_StoreNumber"
                        Try
                            ' A store number that is not an integer falls back to 0, and the cash
                            ' register brand below does the same.
                            g_iCurrentApp_StoreNumber = Integer.Parse(l_sValue)
                        Catch ex As Exception
                            g_iCurrentApp_StoreNumber = 0
                        End Try
                    Case "CashRegisterBrand"
                        Try
                            g_iCashRegisterBrand = Integer.Parse(l_sValue)
                        Catch ex As Exception
                            g_iCashRegisterBrand = 0
                        End Try
                    Case "ForFoodsWith0Value"
                        g_ForFoodsWith0Value = (l_sValue = "1")
                    Case "bSortByFoodGroup"
                        g_bSortByFoodGroup = (l_sValue = "1")
                    Case "DefaultPrintLayout"
                        ' This parse has no local Try, so a non-integer value goes to the outer
                        ' Catch and skips the rest of the block. A valid value is overwritten
                        ' anyway by the DefaultPrintLayout read further down.
                        g_iPrintOutFormat = Integer.Parse(l_sValue)
                    Case "QntyBeforeNameInReceipt"
                        g_bQntyBeforeNameInReceipt = (l_sValue = "1")
                    Case "ReprintTheOldFood"
                        g_bReprintTheOldFood = (l_sValue = "1")
                    Case "ForbitOrderEditingMinutes"
                        Try
                            ' A value that is not an integer turns the time limit off (-1).
                            g_ForbitOrderEditingMinutes = Integer.Parse(l_sValue)
                        Catch ex As Exception
                            g_ForbitOrderEditingMinutes = -1
                        End Try
                    ' The order button sizes, saved by Setup's Size Settings from its number boxes.
                    Case "OrderItemPurchasedButtonWidth" : Decimal.TryParse(l_sValue, g_OrderItemPurchasedButtonWidth)
                    ' Decimal.TryParse sets its target to 0 when the text is not a number, so a
                    ' bad stored size becomes 0 rather than keeping the earlier value, and no
                    ' exception is raised.
                    Case "OrderItemPurchasedButtonHeight" : Decimal.TryParse(l_sValue, g_OrderItemPurchasedButtonHeight)
                    Case "AllOrderItemPurchasedButtonHeight" : Decimal.TryParse(l_sValue, g_AllOrderItemPurchasedButtonHeight)
                    Case "AllOrderItemPurchasedButtonWeightPercent" : Decimal.TryParse(l_sValue, g_AllOrderItemPurchasedButtonWeightPercent)

                End Select
            Next

            ' Each call passes a name, its default text, two False flags, the names found in the
            ' table and the global the loop fills. The list covers every key in the loop except
            ' the four button sizes, DefaultPrintLayout and ForbitOrderEditingMinutes.
            CheckIfDBParameterExists("PreventDuplicatePhones", "1", False, False, l_Params, g_bPreventDuplicatePhones)

            CheckIfDBParameterExists("ParentButtonFont", "Arial", False, False, l_Params, g_sParentButtonFont)
            CheckIfDBParameterExists("ChildButtonFont", "Arial", False, False, l_Params, g_sChildButtonFont)
            CheckIfDBParameterExists("ParentButtonFontBold", "1", False, False, l_Params, g_bParentButtonFontBold)
            CheckIfDBParameterExists("ChildButtonFontBold", "1", False, False, l_Params, g_bChildButtonFontBold)

            CheckIfDBParameterExists("OrderButtonFont", "Arial", False, False, l_Params, g_sOrderButtonFont)
            CheckIfDBParameterExists("OrdeDetailButtonFont", "Arial", False, False, l_Params, g_sOrderDetailButtonFont)
            CheckIfDBParameterExists("OrderButtonFontBold", "1", False, False, l_Params, g_bOrderButtonFontBold)
            ' OrderButtonFontBold is checked twice, once with each of the two bold globals that
            ' the loop fills from it.
            CheckIfDBParameterExists("OrderButtonFontBold", "1", False, False, l_Params, g_bOrderDetailButtonFontBold)

            CheckIfDBParameterExists("OnAddingFood_DoNotEditItem", "1", False, False, l_Params, g_bOnAddingFood_DoNotEditItem)
            CheckIfDBParameterExists("WhenSelectMaterialToppings_UseMultiColumn", "1", False, False, l_Params, g_bWhenSelectMaterialToppings_UseMultiColumn)
            CheckIfDBParameterExists("ReceiptHasAllOrderDetails", "1", False, False, l_Params, g_bReceiptHasAllOrderDetails)

            CheckIfDBParameterExists("PrintReceiptHeader", "1", False, False, l_Params, g_bPrintReceiptHeader)
            CheckIfDBParameterExists("PrintReceiptTipLine", "1", False, False, l_Params, g_bPrintReceiptTipLine)

            CheckIfDBParameterExists("PrintReceiptDetailTax", "1", False, False, l_Params, g_bPrintReceiptDetailTax)

            CheckIfDBParameterExists("bAutoGroupItemPurchased", "1", False, False, l_Params, g_bAutoGroupItemPurchased)
            CheckIfDBParameterExists("bAutoCreateNewStreet", "1", False, False, l_Params, g_bAutoCreateNewStreet)

            CheckIfDBParameterExists("bAfterOrderAccept_NoEdit", "1", False, False, l_Params, g_bAfterOrderAccept_NoEdit)
            CheckIfDBParameterExists("bAfterOrderAccept_NoEdit_Total", "0", False, False, l_Params, g_bAfterOrderAccept_NoEdit_Total)
            CheckIfDBParameterExists("bAcceptPayment_FinalizeOrder", "1", False, False, l_Params, g_bAcceptPayment_FinalizeOrder)
            CheckIfDBParameterExists("OnTextBoxesPopKeyboard", "0", False, False, l_Params, g_OnTextBoxesPopKeyboard)

            CheckIfDBParameterExists("OnStartPreparingJumpToOrderList", "1", False, False, l_Params, g_bOnStartPreparingJumpToOrderList)
            CheckIfDBParameterExists("WebPageOnOff", "0", False, False, l_Params, g_bWebPageOnOff)
            ' The modem commands pass their current global as the default. That default is
            ' whatever the loop loaded or, when the row is absent, the value the global already
            ' held.
            CheckIfDBParameterExists("Modem_InitCommand1", g_sModemInitCommand1, False, False, l_Params, g_sModemInitCommand1)
            CheckIfDBParameterExists("Modem_InitCommand2", g_sModemInitCommand2, False, False, l_Params, g_sModemInitCommand2)
            CheckIfDBParameterExists("Modem_InitCommand3", g_sModemInitCommand3, False, False, l_Params, g_sModemInitCommand3)

            CheckIfDBParameterExists("RestrictQtyAvailableProducts", "1", False, False, l_Params, g_bRestrictQtyAvailableProducts)
            CheckIfDBParameterExists("KeepHistoricalData", "0", False, False, l_Params, g_bKeepHistoricalData)
            CheckIfDBParameterExists("OnNewOrderAskForType", "0", False, False, l_Params, g_bOnNewOrderAskForType)

            CheckIfDBParameterExists("PaymentAllowCreditCard", "0", False, False, l_Params, g_bPaymentAllowCreditCard)
            CheckIfDBParameterExists("PaymentCreditCardAskNumber", "0", False, False, l_Params, g_bPaymentCreditCardAskNumber)
            CheckIfDBParameterExists("PaymentAllowDebitCard", "0", False, False, l_Params, g_bPaymentAllowDebitCard)
            CheckIfDBParameterExists("PaymentDebitCardAskNumber", "0", False, False, l_Params, g_bPaymentDebitCardAskNumber)
            CheckIfDBParameterExists("PaymentAllowCheck", "1", False, False, l_Params, g_bPaymentAllowCheck)
            CheckIfDBParameterExists("PaymentAllowGiftCard", "0", False, False, l_Params, g_bPaymentAllowGiftCard)
            CheckIfDBParameterExists("PaymentAllowCreditCardRefund", "0", False, False, l_Params, g_bPaymentAllowCreditCardRefund)
            CheckIfDBParameterExists("PaymentCreditCardAskNumberRefund", "0", False, False, l_Params, g_bPaymentCreditCardAskNumberRefund)
            CheckIfDBParameterExists("PaymentAllowDebitCardRefund", "0", False, False, l_Params, g_bPaymentAllowDebitCardRefund)
            CheckIfDBParameterExists("PaymentDebitCardAskNumberRefund", "0", False, False, l_Params, g_bPaymentDebitCardAskNumberRefund)
            CheckIfDBParameterExists("PaymentAllowCheckRefund", "0", False, False, l_Params, g_bPaymentAllowCheckRefund)
            CheckIfDBParameterExists("PaymentAllowGiftCardRefund", "0", False, False, l_Params, g_bPaymentAllowGiftCardRefund)

            CheckIfDBParameterExists("sRegisterMachinePrintingFolder", "", False, False, l_Params, g_sRegisterMachinePrintingFolder)
            CheckIfDBParameterExists("CurrentApp_HasTheMasterCatalog", "1", False, False, l_Params, g_CurrentApp_HasTheMasterCatalog)
            CheckIfDBParameterExists("CurrentApp_StoreNumber", "0", False, False, l_Params, g_iCurrentApp_StoreNumber)
            CheckIfDBParameterExists("CurrentApp_StoreName", "", False, False, l_Params, g_sCurrentApp_StoreName)
            CheckIfDBParameterExists("CashRegisterBrand", "", False, False, l_Params, g_iCashRegisterBrand)
            CheckIfDBParameterExists("ForFoodsWith0Value", "1", False, False, l_Params, g_ForFoodsWith0Value)
            CheckIfDBParameterExists("bSortByFoodGroup", "0", False, False, l_Params, g_bSortByFoodGroup)
            CheckIfDBParameterExists("QntyBeforeNameInReceipt", "0", False, False, l_Params, g_bQntyBeforeNameInReceipt)
            CheckIfDBParameterExists("ReprintTheOldFood", "1", False, False, l_Params, g_bReprintTheOldFood)

            'this separate file will make software work as general.
            'all applications are sharing the same DB with several differences
            g_DBParameter.GetDBParameter("appfile", l_sValue, "")
            ' AndAlso skips File.Exists when the path is empty, so g_appfile is True only for a
            ' non-empty path to an existing file; a missing file gives False without an error.
            g_appfile = l_sValue.Length > 0 AndAlso File.Exists(l_sValue)

            'button size parent & child 
            Try
                ' The read sits inside the Try, so a failure in the read itself, not only in the
                ' parse, also falls back to 11. The three font sizes below follow the same pattern
                ' with 9, 11 and 9.
                g_DBParameter.GetDBParameter("ParentButtonFontSize", l_sValue, "11")
                g_iParentButtonSize = Integer.Parse(l_sValue)
            Catch ex As Exception
                g_iParentButtonSize = 11
            End Try

            Try
                g_DBParameter.GetDBParameter("ChildButtonFontSize", l_sValue, "9")
                g_iChildButtonSize = Integer.Parse(l_sValue)
            Catch ex As Exception
                g_iChildButtonSize = 9
            End Try

            Try
                g_DBParameter.GetDBParameter("OrderButtonFontSize", l_sValue, "11")
                g_iOrderButtonSize = Integer.Parse(l_sValue)
            Catch ex As Exception
                g_iOrderButtonSize = 11
            End Try

            Try
                g_DBParameter.GetDBParameter("OrderDetailButtonFontSize", l_sValue, "9")
                g_iOrderDetailButtonSize = Integer.Parse(l_sValue)
            Catch ex As Exception
                g_iOrderDetailButtonSize = 9
            End Try
            ' Fixed at 2; no stored parameter is read for it.
            g_ControlDistance = 2

            Try
                g_DBParameter.GetDBParameter("MinimumOrderAction", l_sValue, "0")
                ' A stored value that is not an integer falls back to DoNothing.
                g_iMinimumOrderAction = Integer.Parse(l_sValue)
            Catch ex As Exception
                g_iMinimumOrderAction = enumMinimumOrderAction.DoNothing
            End Try


            'get the way to calculate the delivery fee.
            'by mile is absolute.
            'by street, direction, area.... cant if you give a list of phone orders
            l_sValue = Integer.Parse(CStr(0)).ToString
            ' The default passed is the text "0", built from Integer.Parse(CStr(0)); a stored
            ' value that is not an integer falls back to ToStreet.
            g_DBParameter.GetDBParameter("LinkDeliveryFeeType", l_sValue, l_sValue)
            Try
                g_eLinkDeliveryFeeTo = Integer.Parse(l_sValue)
            Catch ex As Exception
                g_eLinkDeliveryFeeTo = enumLinkDeliveryFeeType.ToStreet
            End Try

            ' Reset to the origin on every call to g_Init.
            _StartPoint = New System.Drawing.Point(0, 0)
            ' This read passes True as a fourth argument, unlike the False used by the reads
            ' below; a mode that is not an integer falls back to LightSlateGray.
            Try
                'default BkColor
                g_DBParameter.GetDBParameter("BackColorMode", l_sValue, "0", True)
                g_ColorMode = Integer.Parse(l_sValue)
            Catch ex As Exception
                g_ColorMode = enumPaintMode.LightSlateGray
            End Try

            'get OrderID for Web Delivery
            g_DBParameter.GetDBParameter("OrderTypeID_WebDelivery", l_sValue, "0", False)


            Try
                ' Order type and group IDs are held as Decimal; text that is not a number gives 0,
                ' so a bad value and the default "0" both end as 0.
                g_OrderTypeID_WebDelivery = Decimal.Parse(l_sValue)
            Catch ex As Exception
                g_OrderTypeID_WebDelivery = 0
            End Try


            '"Group_DishOfDay"
            g_DBParameter.GetDBParameter("Group_DishOfDay", l_sValue, "0", False)

            Try
                g_Group_DishOfDay = Decimal.Parse(l_sValue)
            Catch ex As Exception
                g_Group_DishOfDay = 0
            End Try

            'get OrderID for Web Pickup  
            g_DBParameter.GetDBParameter("OrderTypeID_WebPickup", l_sValue, "0", False)
            Try
                g_OrderTypeID_WebPickup = Decimal.Parse(l_sValue)
            Catch ex As Exception
                g_OrderTypeID_WebPickup = 0
            End Try

            'GiftCardOnePointEveryX =1000 on every 1000 dollars = Gift for 1 point
            'GiftCardOnePointWorth =10 equivalent to 10 dollars
            g_DBParameter.GetDBParameter("GiftCardOnePointEveryX", l_sValue, "0", False)
            Try
                ' Both gift card values fall back to 0 when the stored text is not a number, which
                ' matches their default.
                g_GiftCardOnePointEveryX = Decimal.Parse(l_sValue)
            Catch ex As Exception
                g_GiftCardOnePointEveryX = 0
            End Try
            g_DBParameter.GetDBParameter("GiftCardOnePointWorth", l_sValue, "0", False)
            Try
                g_GiftCardOnePointWorth = Decimal.Parse(l_sValue)
            Catch ex As Exception
                g_GiftCardOnePointWorth = 0
            End Try

            'On print get the default printOutFormat.
            'later for every OrderType it can be changed
            g_DBParameter.GetDBParameter("DefaultPrintLayout", l_sValue, "4", False)
            Try
                ' This read comes after the tParameter loop and overwrites the g_iPrintOutFormat
                ' set there, so the final value comes from here, with 4 as the fallback.
                g_iPrintOutFormat = Integer.Parse(l_sValue)
            Catch ex As Exception
                g_iPrintOutFormat = 4
            End Try

            'GeneralCustomerID
            g_DBParameter.GetDBParameter("GeneralCustomerID", l_sValue, "0", False)
            Try
                ' Both IDs and the insert share one Try; if either parse fails or creating the
                ' customer fails, the Catch sets both globals to 0.
                g_GeneralCustomerID = Decimal.Parse(l_sValue)
                'get ContactId
                g_DBParameter.GetDBParameter("GeneralCustomerContactID", l_sValue, "0", False)
                ' When the customer ID is non-zero the stored contact ID is used as it is, with no
                ' check that it belongs to that customer.
                g_GeneralCustomerContactID = Decimal.Parse(l_sValue)

                'if general customer doesnt exist. insert. 
                Dim l_iControlID_General As Decimal = clsLanguageItem.s_GetParentControlIDByName("GeneralUI")
                ' On a first run with no stored GeneralCustomerID, the default "0" parses to 0. A
                ' customer and its default contact are inserted and both new IDs are written back,
                ' so the next run reads non-zero IDs and skips this branch.
                If g_GeneralCustomerID = 0 Then

                    Dim l_db As New BrabeLioDataContext(g_strConnectionString)
                    Dim l_custrec As New tCustomer()
                    l_custrec.Descr = g_cLanguage._GetStringByControlID(l_iControlID_General, 3, "GENERAL CUSTOMER")
                    l_custrec.sEmail = ""
                    l_db.tCustomers.InsertOnSubmit(l_custrec)
                    ' Submitting before the contact is built lets l_custrec.ID be read back after
                    ' the insert and set as the contact's CustomerID.
                    l_db.SubmitChanges()

                    Dim l_contactRec As New tCustomerContact
                    l_contactRec.CustomerID = l_custrec.ID
                    l_contactRec.IsDefault = True
                    l_contactRec.sName = ""
                    l_contactRec.sApartment = ""
                    l_contactRec.sLastName = g_cLanguage._GetStringByControlID(l_iControlID_General, 3, "GENERAL CUSTOMER")
                    l_db.tCustomerContacts.InsertOnSubmit(l_contactRec)
                    l_db.SubmitChanges()

                    g_GeneralCustomerID = l_custrec.ID
                    g_GeneralCustomerContactID = l_contactRec.ID
                    ' Saving both IDs lets later starts skip the insert.
                    g_DBParameter.SetDBParameter("GeneralCustomerID", g_GeneralCustomerID.ToString, False, False)
                    g_DBParameter.SetDBParameter("GeneralCustomerContactID", g_GeneralCustomerContactID.ToString, False, False)
                End If

            Catch ex As Exception
                g_GeneralCustomerID = 0
                g_GeneralCustomerContactID = 0
            End Try

            'get the length of the user password
            'on front desk / on create new employee
            g_DBParameter.GetDBParameter("UserPasswordLength", l_sValue, "3", False)
            Try
                ' A user password length that is not an integer falls back to 3; the admin length
                ' below falls back to 4.
                g_iUserPasswordLength = Integer.Parse(l_sValue)
            Catch ex As Exception
                g_iUserPasswordLength = 3
            End Try

            'get the length of the admin password
            g_DBParameter.GetDBParameter("AdminPasswordLength", l_sValue, "4", False)
            Try
                g_iAdminPasswordLength = Integer.Parse(l_sValue)
            Catch ex As Exception
                g_iAdminPasswordLength = 4
            End Try
        Catch ex As Exception
            ' Reached by any exception not handled above, for example from loading tParameter or
            ' from the DefaultPrintLayout parse in the loop. The message is shown and the method
            ' goes on to the HTTPS settings.
            g_ErrorMessage("initializing", ex.Message, "Attention", False)
        End Try

        Try
            'for https web service set
            System.Net.ServicePointManager.Expect100Continue = True
            ' This replaces the process-wide protocol list for later HTTPS connections with TLS
            ' 1.3 and 1.2 only. If the runtime rejects this combination, the exception is
            ' reported, and Expect100Continue has already been set.
            System.Net.ServicePointManager.SecurityProtocol = (System.Net.SecurityProtocolType.Tls13 _
                                                           Or System.Net.SecurityProtocolType.Tls12)
        Catch ex As Exception
            g_ErrorMessage("initializing", ex.Message, "Attention", False)
        End Try

    End Sub

#End Region

End Module
