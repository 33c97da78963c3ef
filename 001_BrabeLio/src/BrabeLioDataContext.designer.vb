Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions



<System.Data.Linq.Mapping.DatabaseAttribute(Name:="KMBlank")>  _
Public Class BrabeLioDataContext
	Inherits System.Data.Linq.DataContext
	
	Private Shared mappingSource As System.Data.Linq.Mapping.MappingSource = New AttributeMappingSource()
	
	Public Sub New()
		MyBase.New(My.MySettings.Default.KMBlankConnectionString, mappingSource)
	End Sub
	
	Public Sub New(ByVal connection As String)
		MyBase.New(connection, mappingSource)
	End Sub
	
	Public Sub New(ByVal connection As System.Data.IDbConnection)
		MyBase.New(connection, mappingSource)
	End Sub
	
	Public Sub New(ByVal connection As String, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
		MyBase.New(connection, mappingSource)
	End Sub
	
	Public Sub New(ByVal connection As System.Data.IDbConnection, ByVal mappingSource As System.Data.Linq.Mapping.MappingSource)
		MyBase.New(connection, mappingSource)
	End Sub
	
	Public ReadOnly Property tMaterialMetrics() As System.Data.Linq.Table(Of tMaterialMetric)
		Get
			Return Me.GetTable(Of tMaterialMetric)
		End Get
	End Property
	
	Public ReadOnly Property tFoodLines() As System.Data.Linq.Table(Of tFoodLine)
		Get
			Return Me.GetTable(Of tFoodLine)
		End Get
	End Property
	
	Public ReadOnly Property tFoodVariations() As System.Data.Linq.Table(Of tFoodVariation)
		Get
			Return Me.GetTable(Of tFoodVariation)
		End Get
	End Property
	
	Public ReadOnly Property tToppingVariations() As System.Data.Linq.Table(Of tToppingVariation)
		Get
			Return Me.GetTable(Of tToppingVariation)
		End Get
	End Property
	
	Public ReadOnly Property tDeliveryFees() As System.Data.Linq.Table(Of tDeliveryFee)
		Get
			Return Me.GetTable(Of tDeliveryFee)
		End Get
	End Property
	
	Public ReadOnly Property tToppings() As System.Data.Linq.Table(Of tTopping)
		Get
			Return Me.GetTable(Of tTopping)
		End Get
	End Property
	
	Public ReadOnly Property tOLVariations() As System.Data.Linq.Table(Of tOLVariation)
		Get
			Return Me.GetTable(Of tOLVariation)
		End Get
	End Property
	
	Public ReadOnly Property tOLFoodLines() As System.Data.Linq.Table(Of tOLFoodLine)
		Get
			Return Me.GetTable(Of tOLFoodLine)
		End Get
	End Property
	
	Public ReadOnly Property tOLBundles() As System.Data.Linq.Table(Of tOLBundle)
		Get
			Return Me.GetTable(Of tOLBundle)
		End Get
	End Property
	
	Public ReadOnly Property tOLToppings() As System.Data.Linq.Table(Of tOLTopping)
		Get
			Return Me.GetTable(Of tOLTopping)
		End Get
	End Property
	
	Public ReadOnly Property tFoodGroupUsers() As System.Data.Linq.Table(Of tFoodGroupUser)
		Get
			Return Me.GetTable(Of tFoodGroupUser)
		End Get
	End Property
	
	Public ReadOnly Property tVariations() As System.Data.Linq.Table(Of tVariation)
		Get
			Return Me.GetTable(Of tVariation)
		End Get
	End Property
	
	Public ReadOnly Property tMetrics() As System.Data.Linq.Table(Of tMetric)
		Get
			Return Me.GetTable(Of tMetric)
		End Get
	End Property
	
	Public ReadOnly Property tFoodPictures() As System.Data.Linq.Table(Of tFoodPicture)
		Get
			Return Me.GetTable(Of tFoodPicture)
		End Get
	End Property
	
	Public ReadOnly Property tMaterials() As System.Data.Linq.Table(Of tMaterial)
		Get
			Return Me.GetTable(Of tMaterial)
		End Get
	End Property
	
	Public ReadOnly Property tFoodBundleDetails() As System.Data.Linq.Table(Of tFoodBundleDetail)
		Get
			Return Me.GetTable(Of tFoodBundleDetail)
		End Get
	End Property
	
	Public ReadOnly Property tWebFooterItems() As System.Data.Linq.Table(Of tWebFooterItem)
		Get
			Return Me.GetTable(Of tWebFooterItem)
		End Get
	End Property
	
	Public ReadOnly Property tFoodAvailableFreqs() As System.Data.Linq.Table(Of tFoodAvailableFreq)
		Get
			Return Me.GetTable(Of tFoodAvailableFreq)
		End Get
	End Property
	
	Public ReadOnly Property tFoodGroupWebLangs() As System.Data.Linq.Table(Of tFoodGroupWebLang)
		Get
			Return Me.GetTable(Of tFoodGroupWebLang)
		End Get
	End Property
	
	Public ReadOnly Property tMaterialWebLangs() As System.Data.Linq.Table(Of tMaterialWebLang)
		Get
			Return Me.GetTable(Of tMaterialWebLang)
		End Get
	End Property
	
	Public ReadOnly Property tMetricWebLangs() As System.Data.Linq.Table(Of tMetricWebLang)
		Get
			Return Me.GetTable(Of tMetricWebLang)
		End Get
	End Property
	
	Public ReadOnly Property tVariationWebLangs() As System.Data.Linq.Table(Of tVariationWebLang)
		Get
			Return Me.GetTable(Of tVariationWebLang)
		End Get
	End Property
	
	Public ReadOnly Property tFoodWebLangs() As System.Data.Linq.Table(Of tFoodWebLang)
		Get
			Return Me.GetTable(Of tFoodWebLang)
		End Get
	End Property
	
	Public ReadOnly Property tParameters() As System.Data.Linq.Table(Of tParameter)
		Get
			Return Me.GetTable(Of tParameter)
		End Get
	End Property
	
	Public ReadOnly Property tUsers() As System.Data.Linq.Table(Of tUser)
		Get
			Return Me.GetTable(Of tUser)
		End Get
	End Property
	
	Public ReadOnly Property tPersons() As System.Data.Linq.Table(Of tPerson)
		Get
			Return Me.GetTable(Of tPerson)
		End Get
	End Property
	
	Public ReadOnly Property tPersonContacts() As System.Data.Linq.Table(Of tPersonContact)
		Get
			Return Me.GetTable(Of tPersonContact)
		End Get
	End Property
	
	Public ReadOnly Property tPersonDrivers() As System.Data.Linq.Table(Of tPersonDriver)
		Get
			Return Me.GetTable(Of tPersonDriver)
		End Get
	End Property
	
	Public ReadOnly Property tPersonWaiters() As System.Data.Linq.Table(Of tPersonWaiter)
		Get
			Return Me.GetTable(Of tPersonWaiter)
		End Get
	End Property
	
	Public ReadOnly Property tOrderTypeForceFields() As System.Data.Linq.Table(Of tOrderTypeForceField)
		Get
			Return Me.GetTable(Of tOrderTypeForceField)
		End Get
	End Property
	
	Public ReadOnly Property tFoodBundles() As System.Data.Linq.Table(Of tFoodBundle)
		Get
			Return Me.GetTable(Of tFoodBundle)
		End Get
	End Property
	
	Public ReadOnly Property tTaxTableDetails() As System.Data.Linq.Table(Of tTaxTableDetail)
		Get
			Return Me.GetTable(Of tTaxTableDetail)
		End Get
	End Property
	
	Public ReadOnly Property tTaxTypes() As System.Data.Linq.Table(Of tTaxType)
		Get
			Return Me.GetTable(Of tTaxType)
		End Get
	End Property
	
	Public ReadOnly Property tOLVATs() As System.Data.Linq.Table(Of tOLVAT)
		Get
			Return Me.GetTable(Of tOLVAT)
		End Get
	End Property
	
	Public ReadOnly Property tMoneyTypes() As System.Data.Linq.Table(Of tMoneyType)
		Get
			Return Me.GetTable(Of tMoneyType)
		End Get
	End Property
	
	Public ReadOnly Property tGiftCards() As System.Data.Linq.Table(Of tGiftCard)
		Get
			Return Me.GetTable(Of tGiftCard)
		End Get
	End Property
	
	Public ReadOnly Property tGiftCardDetails() As System.Data.Linq.Table(Of tGiftCardDetail)
		Get
			Return Me.GetTable(Of tGiftCardDetail)
		End Get
	End Property
	
	Public ReadOnly Property tOrderLines() As System.Data.Linq.Table(Of tOrderLine)
		Get
			Return Me.GetTable(Of tOrderLine)
		End Get
	End Property
	
	Public ReadOnly Property tTables() As System.Data.Linq.Table(Of tTable)
		Get
			Return Me.GetTable(Of tTable)
		End Get
	End Property
	
	Public ReadOnly Property tTableAreas() As System.Data.Linq.Table(Of tTableArea)
		Get
			Return Me.GetTable(Of tTableArea)
		End Get
	End Property
	
	Public ReadOnly Property tUserRights() As System.Data.Linq.Table(Of tUserRight)
		Get
			Return Me.GetTable(Of tUserRight)
		End Get
	End Property
	
	Public ReadOnly Property tStations() As System.Data.Linq.Table(Of tStation)
		Get
			Return Me.GetTable(Of tStation)
		End Get
	End Property
	
	Public ReadOnly Property tMoneyMoveDetails() As System.Data.Linq.Table(Of tMoneyMoveDetail)
		Get
			Return Me.GetTable(Of tMoneyMoveDetail)
		End Get
	End Property
	
	Public ReadOnly Property tPersonSuppliers() As System.Data.Linq.Table(Of tPersonSupplier)
		Get
			Return Me.GetTable(Of tPersonSupplier)
		End Get
	End Property
	
	Public ReadOnly Property tMoneyMoveStandAlones() As System.Data.Linq.Table(Of tMoneyMoveStandAlone)
		Get
			Return Me.GetTable(Of tMoneyMoveStandAlone)
		End Get
	End Property
	
	Public ReadOnly Property tMoneyMoves() As System.Data.Linq.Table(Of tMoneyMove)
		Get
			Return Me.GetTable(Of tMoneyMove)
		End Get
	End Property
	
	Public ReadOnly Property tTaxTables() As System.Data.Linq.Table(Of tTaxTable)
		Get
			Return Me.GetTable(Of tTaxTable)
		End Get
	End Property
	
	Public ReadOnly Property tOrders() As System.Data.Linq.Table(Of tOrder)
		Get
			Return Me.GetTable(Of tOrder)
		End Get
	End Property
	
	Public ReadOnly Property tOrderTypes() As System.Data.Linq.Table(Of tOrderType)
		Get
			Return Me.GetTable(Of tOrderType)
		End Get
	End Property
	
	Public ReadOnly Property tCustomers() As System.Data.Linq.Table(Of tCustomer)
		Get
			Return Me.GetTable(Of tCustomer)
		End Get
	End Property
	
	Public ReadOnly Property tCustomerContacts() As System.Data.Linq.Table(Of tCustomerContact)
		Get
			Return Me.GetTable(Of tCustomerContact)
		End Get
	End Property
	
	Public ReadOnly Property tStreets() As System.Data.Linq.Table(Of tStreet)
		Get
			Return Me.GetTable(Of tStreet)
		End Get
	End Property
	
	Public ReadOnly Property tPostCodes() As System.Data.Linq.Table(Of tPostCode)
		Get
			Return Me.GetTable(Of tPostCode)
		End Get
	End Property
	
	Public ReadOnly Property tAreas() As System.Data.Linq.Table(Of tArea)
		Get
			Return Me.GetTable(Of tArea)
		End Get
	End Property
	
	Public ReadOnly Property tFoodDiscounts() As System.Data.Linq.Table(Of tFoodDiscount)
		Get
			Return Me.GetTable(Of tFoodDiscount)
		End Get
	End Property
	
	Public ReadOnly Property tFoodGroups() As System.Data.Linq.Table(Of tFoodGroup)
		Get
			Return Me.GetTable(Of tFoodGroup)
		End Get
	End Property
	
	Public ReadOnly Property tKitchenQueues() As System.Data.Linq.Table(Of tKitchenQueue)
		Get
			Return Me.GetTable(Of tKitchenQueue)
		End Get
	End Property
	
	Public ReadOnly Property tFoods() As System.Data.Linq.Table(Of tFood)
		Get
			Return Me.GetTable(Of tFood)
		End Get
	End Property
End Class
