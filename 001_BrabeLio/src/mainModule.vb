' Holds the application's shared global state: connection strings, the selected user, button fonts
' and sizes, receipt and payment switches, modem command strings and assorted defaults. Because a
' module's members are shared, any code in the project can read or change these fields without
' qualifying them. Fields without an initializer start at their type's default: Nothing for
' strings and class references, zero for numbers, False for Booleans.
Imports System.Data.SqlClient
Imports XTools

Partial Public Module mainModule

    Public g_AppName As String
    Public g_iCurrentApp_StoreNumber As Integer

    ''' <summary>
    ''' Both lists are created empty when the module loads, so they are never Nothing, but they hold
    ''' untyped Object items that readers must cast.
    ''' </summary>
    Public g_VATDates As New ArrayList
    Public g_VATValues As New ArrayList

    ''' <summary>
    ''' The selected user starts at 0 while the admin ID starts at 1, so the two differ until the
    ''' selected ID is assigned.
    ''' </summary>
    Public g_SelectedUserID As Decimal = 0
    Public g_AdminUserID As Decimal = 1
    Public g_SelectedUserName As String = ""

    ''' <summary>
    ''' The three connection strings have no initializer, so each is Nothing until assigned.
    ''' </summary>
    Public g_strConnectionString As String
    Public g_strConnectionStringTest As String
    Public g_strConnectionStringOriginal As String
    ''' <summary>
    ''' These object references start as Nothing, so calling a member on one before it is assigned
    ''' raises a NullReferenceException.
    ''' </summary>
    Public g_AppSettings As clsAppSettings
    Public g_DBParameter As clsParameter
    Public g_MessageProcessor As clsMessageProcessor
    Public g_ControlDistance As Integer = 4
    Public g_bPreventDuplicatePhones As Boolean = True
    ''' <summary>
    ''' With no initializer this holds the default Date value, the same as DateTime.MinValue.
    ''' </summary>
    Public ccDate As Date
    Public g_bEditCatalogMode As Boolean = False
    Public g_ColorMode As enumPaintMode = enumPaintMode.LightSlateGray
    Public g_iCharactersPerPrintingLine As Integer = 30


    ''' <summary>
    ''' These sizes are Decimal, not Integer, so code that passes them to integer pixel properties
    ''' must convert them.
    ''' </summary>
    Public g_OrderItemPurchasedButtonWidth As Decimal = 100
    Public g_OrderItemPurchasedButtonHeight As Decimal = 30
    Public g_AllOrderItemPurchasedButtonHeight As Decimal = 30
    ''' <summary>
    ''' Stored as a percentage on a 0 to 100 scale, so 80 stands for 0.8 of some base value.
    ''' </summary>
    Public g_AllOrderItemPurchasedButtonWeightPercent As Decimal = 80
    Public g_eRunningStyle As enumDisplayChildrenStyle = enumDisplayChildrenStyle.Vertical2Columns
    Public g_bNewModemAlgorithm As Boolean = False
    Public m_mm As Integer = 0
    Public m_i As Integer = 0

    Public g_iPrintOutFormat As Integer = 0
    Public g_bModemLogMode As Boolean = False
    Public g_bOnAddingFood_DoNotEditItem As Boolean = True
    Public g_bWhenSelectMaterialToppings_UseMultiColumn As Boolean = True
    Public g_bReceiptHasAllOrderDetails As Boolean = False
    Public g_bPrintReceiptHeader As Boolean = False
    Public g_bPrintReceiptTipLine As Boolean = False
    Public g_bPrintReceiptDetailTax As Boolean = False
    Public g_bAutoGroupItemPurchased As Boolean = True
    Public g_bAutoCreateNewStreet As Boolean = True
    ''' <summary>
    ''' These are Hayes-style AT command strings, kept as plain text so they can be replaced without
    ''' changing code.
    ''' </summary>
    Public g_sModemInitCommand1 As String = "AT+GCI=B4"
    Public g_sModemInitCommand2 As String = "AT+FCLASS=8"
    Public g_sModemInitCommand3 As String = "AT+VCID=1"
    Public g_bOnAddingFood_CheckForBundleDeals As Boolean = True
    Public g_bOnStartPreparingJumpToOrderList As Boolean = True
    Public g_iPostCodeCountry As enumPostCodeCountry = enumPostCodeCountry.UK
    Public g_bWebPageOnOff As Boolean = False

    '####################################################
    ' *** App member variables.
    ' ***
    Public g_ProductID As Decimal
    Public g_sParentButtonFont As String
    Public g_sChildButtonFont As String
    Public g_bParentButtonFontBold As Boolean = True
    Public g_bChildButtonFontBold As Boolean = True
    Public g_iParentButtonSize As Integer
    Public g_iChildButtonSize As Integer
    Public g_sOrderButtonFont As String
    Public g_sOrderDetailButtonFont As String
    Public g_bOrderButtonFontBold As Boolean = True
    Public g_bOrderDetailButtonFontBold As Boolean = True
    Public g_iOrderButtonSize As Integer
    Public g_iOrderDetailButtonSize As Integer
    ''' <summary>
    ''' Zero ticks gives the same value as DateTime.MinValue.
    ''' </summary>
    Public g_dtZeroDate As DateTime = New DateTime(0)
    Public g_bHasToppingVariationWithoutPrice As Boolean = False
    Public g_bCheckForToppingVariationWithoutPrice As Boolean = False
    Public g_bRestrictQtyAvailableProducts As Boolean = False
    Public g_bKeepHistoricalData As Boolean = False
    Public g_appfile As Boolean = False

    Public g_ProductType As Integer
    ''' <summary>
    ''' Unlike the other fields this one is Private, so only code inside this module can reach it.
    ''' </summary>
    Private _StartPoint As Point
    Public g_bPOSMode As Boolean = False
    Public g_bPaymentAllowCreditCard As Boolean = False
    Public g_bPaymentAllowDebitCard As Boolean = False
    Public g_bPaymentAllowCheck As Boolean = False
    Public g_bPaymentAllowGiftCard As Boolean = False
    Public g_bPaymentCreditCardAskNumber As Boolean = False
    Public g_bPaymentDebitCardAskNumber As Boolean = False
    Public g_bPaymentAllowCreditCardRefund As Boolean = False
    Public g_bPaymentAllowDebitCardRefund As Boolean = False
    Public g_bPaymentAllowCheckRefund As Boolean = False
    Public g_bPaymentAllowGiftCardRefund As Boolean = False
    Public g_bPaymentCreditCardAskNumberRefund As Boolean = False
    Public g_bPaymentDebitCardAskNumberRefund As Boolean = False

    Public g_GeneralCustomerID As Decimal = 0
    Public g_GeneralCustomerContactID As Decimal = 0
    Public g_GiftCardOnePointEveryX As Decimal = 0
    Public g_GiftCardOnePointWorth As Decimal = 0

    Public g_OrderTypeID_WebDelivery As Decimal = 0
    Public g_OrderTypeID_WebPickup As Decimal = 0
    ''' <summary>
    ''' The user password length defaults to 3 and the admin length to 4.
    ''' </summary>
    Public g_iUserPasswordLength As Integer = 3
    Public g_iAdminPasswordLength As Integer = 4

    Public g_bNextButtonClickQuestion As Boolean = False

    Public g_bAcceptPayment_FinalizeOrder As Boolean = True
    Public g_bAfterOrderAccept_NoEdit As Boolean = True
    Public g_bAfterOrderAccept_NoEdit_Total As Boolean = True
    Public g_OnTextBoxesPopKeyboard As Boolean = True
    Public g_CurrentApp_HasTheMasterCatalog As Boolean = True
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so string operations on it work before it is
    ''' assigned.
    ''' </summary>
    Public g_sCurrentApp_StoreName As String = ""
End Module
