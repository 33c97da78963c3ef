Option Compare Text

''' <summary>
''' One translated text of the language table (clsLanguage.InitArrays): the form or control it
''' belongs to, the language, the text's number or control name, and the translated text.
''' </summary>
Public Class clsLanguageItem

    ''' <summary>
    ''' The form ID of any type name that has no entries in the language table. clsLanguage walks
    ''' into the children of controls with this ID; a control with a known ID is handled as a form
    ''' of its own.
    ''' </summary>
    Public Const s_UNKNOWN_FORM_ID As Decimal = 0D

    ''' <summary>
    ''' Every form and control name the language table uses. The ID of a name is its position
    ''' here plus one; only the running program compares these IDs, nothing stores them.
    ''' </summary>
    Private Shared ReadOnly s_FormNames As String() = {
        "BrabeLio.frmKitchenDelivery", "BrabeLio.ucCustomerOrder", "BrabeLio.ucOneOrder", "BrabeLio.frmItemPurchased",
        "BrabeLio.ucOrderList", "BrabeLio.frmSelectCustomerContact", "BrabeLio.frmSetup", "BrabeLio.frmSelectFood",
        "BrabeLio.frmSelectMaterial", "BrabeLio.frmSelectMaterialMultiColumn", "BrabeLio.frmSelectPrice", "BrabeLio.frmSelectTopping",
        "BrabeLio.frmSelectToppingMultiColumn", "BrabeLio.frmFoodGroup", "BrabeLio.frmDayClose", "BrabeLio.frmStreet",
        "BrabeLio.frmArea", "BrabeLio.frmPostCode", "BrabeLio.frmVariation", "BrabeLio.frmFoodGroupDB",
        "BrabeLio.frmFood", "BrabeLio.frmMetric", "BrabeLio.frmMaterial", "BrabeLio.frmBundle",
        "BrabeLio.frmBundleDetail", "BrabeLio.frmWebOrderCustomer", "BrabeLio.frmCustomer", "BrabeLio.frmWebOrderSearchCustomer",
        "BrabeLio.frmWebVerifyNewStreet", "BrabeLio.frmChangeOrderPrice", "BrabeLio.frmFoodStatus", "BrabeLio.frmCrossCheckToppingVariation",
        "BrabeLio.frmFoodVariation", "BrabeLio.frmTopping", "BrabeLio.frmMultiVariationAdd", "BrabeLio.frmMultiToppingAdd",
        "BrabeLio.frmWebFooterItem", "BrabeLio.frmUser", "BrabeLio.frmCalculation", "BrabeLio.frmFoodAvailable",
        "BrabeLio.frmSelectFoodGroup", "BrabeLio.frmSelectMinutes", "BrabeLio.frmOrderHistory", "BrabeLio.frmFoodWebLang",
        "BrabeLio.frmWebHeaderImages", "BrabeLio.frmWebVerifyNewArea", "BrabeLio.frmSelectOrderType", "BrabeLio.frmOrderType",
        "BrabeLio.frmOrderTypeForceField", "BrabeLio.frmTaxTable", "BrabeLio.frmTaxTableDetail", "BrabeLio.frmTaxType",
        "BrabeLio.frmTable", "BrabeLio.frmTableDetail", "BrabeLio.frmSelectGeneralCustomer", "BrabeLio.frmPayment",
        "BrabeLio.ucPaymentConsole", "BrabeLio.frmMoneyType", "BrabeLio.frmPaymentTypes", "BrabeLio.frmSelectTaxTable",
        "BrabeLio.frmSetupWebStore", "BrabeLio.frmFoodDiscount", "BrabeLio.frmToppingVariationWiz1", "BrabeLio.frmToppingVariationWiz2",
        "BrabeLio.frmToppingVariationWiz3", "BrabeLio.frmSelectLinkCustomer", "BrabeLio.frmSelectCustomer", "GeneralUI"}

    Public _FormID As Decimal
    Public _iLanguageCode As clsLanguage.enumLanguageMode
    Public _ControlID As Decimal
    Public _sControlName As String
    Public _sValue As String

    ''' <summary>
    ''' sDefault is the English text of the entry; lookups get it from their own caller, so it is
    ''' not kept.
    ''' </summary>
    Public Sub New(ByVal sFormFullName As String, ByVal iLang As clsLanguage.enumLanguageMode, ByVal ControlID As Decimal,
                   ByVal sControlName As String, ByVal sValue As String, ByVal sDefault As String)
        _FormID = s_GetParentControlIDByName(sFormFullName)
        _iLanguageCode = iLang
        _ControlID = ControlID
        _sControlName = sControlName
        _sValue = sValue
    End Sub

    ''' <summary>
    ''' The form ID of a type's full name (or of "GeneralUI"), or s_UNKNOWN_FORM_ID.
    ''' </summary>
    Public Shared Function s_GetParentControlIDByName(ByVal sTypeFullName As String) As Decimal
        For i As Integer = 0 To s_FormNames.Length - 1
            If s_FormNames(i) = sTypeFullName Then Return i + 1
        Next
        Return s_UNKNOWN_FORM_ID
    End Function

End Class
