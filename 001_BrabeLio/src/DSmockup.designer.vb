Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tOrderType")>  _
Partial Public Class tOrderType
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _Descr As String
	
	Private _iOrderDestination As Integer
	
	Private _IsDeleted As Boolean
	
	Private _bPreselectGeneralCustomer As Boolean
	
	Private _tOrderTypeForceFields As EntitySet(Of tOrderTypeForceField)
	
	Private _tOrders As EntitySet(Of tOrder)
	
	Private _tFoodDiscounts As EntitySet(Of tFoodDiscount)
	
	Public Sub New()
		MyBase.New
		Me._tOrderTypeForceFields = New EntitySet(Of tOrderTypeForceField)(AddressOf Me.attach_tOrderTypeForceFields, AddressOf Me.detach_tOrderTypeForceFields)
		Me._tOrders = New EntitySet(Of tOrder)(AddressOf Me.attach_tOrders, AddressOf Me.detach_tOrders)
		Me._tFoodDiscounts = New EntitySet(Of tFoodDiscount)(AddressOf Me.attach_tFoodDiscounts, AddressOf Me.detach_tFoodDiscounts)
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property ID() As Decimal
		Get
			Return Me._ID
		End Get
		Set
			If ((Me._ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ID = value
				Me.SendPropertyChanged("ID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Descr", DbType:="NVarChar(100)")>  _
	Public Property Descr() As String
		Get
			Return Me._Descr
		End Get
		Set
			If (String.Equals(Me._Descr, value) = false) Then
				Me.SendPropertyChanging
				Me._Descr = value
				Me.SendPropertyChanged("Descr")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iOrderDestination", DbType:="Int NOT NULL")>  _
	Public Property iOrderDestination() As Integer
		Get
			Return Me._iOrderDestination
		End Get
		Set
			If ((Me._iOrderDestination = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._iOrderDestination = value
				Me.SendPropertyChanged("iOrderDestination")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsDeleted", DbType:="Bit NOT NULL")>  _
	Public Property IsDeleted() As Boolean
		Get
			Return Me._IsDeleted
		End Get
		Set
			If ((Me._IsDeleted = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsDeleted = value
				Me.SendPropertyChanged("IsDeleted")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_bPreselectGeneralCustomer", DbType:="Bit NOT NULL")>  _
	Public Property bPreselectGeneralCustomer() As Boolean
		Get
			Return Me._bPreselectGeneralCustomer
		End Get
		Set
			If ((Me._bPreselectGeneralCustomer = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._bPreselectGeneralCustomer = value
				Me.SendPropertyChanged("bPreselectGeneralCustomer")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tOrderType_tOrderTypeForceField", Storage:="_tOrderTypeForceFields", ThisKey:="ID", OtherKey:="OrderTypeID")>  _
	Public Property tOrderTypeForceFields() As EntitySet(Of tOrderTypeForceField)
		Get
			Return Me._tOrderTypeForceFields
		End Get
		Set
			Me._tOrderTypeForceFields.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tOrderType_tOrder", Storage:="_tOrders", ThisKey:="ID", OtherKey:="OrderTypeID")>  _
	Public Property tOrders() As EntitySet(Of tOrder)
		Get
			Return Me._tOrders
		End Get
		Set
			Me._tOrders.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tOrderType_tFoodDiscount", Storage:="_tFoodDiscounts", ThisKey:="ID", OtherKey:="OrderTypeID")>  _
	Public Property tFoodDiscounts() As EntitySet(Of tFoodDiscount)
		Get
			Return Me._tFoodDiscounts
		End Get
		Set
			Me._tFoodDiscounts.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_tOrderTypeForceFields(ByVal entity As tOrderTypeForceField)
		Me.SendPropertyChanging
		entity.tOrderType = Me
	End Sub
	
	Private Sub detach_tOrderTypeForceFields(ByVal entity As tOrderTypeForceField)
		Me.SendPropertyChanging
		entity.tOrderType = Nothing
	End Sub
	
	Private Sub attach_tOrders(ByVal entity As tOrder)
		Me.SendPropertyChanging
		entity.tOrderType = Me
	End Sub
	
	Private Sub detach_tOrders(ByVal entity As tOrder)
		Me.SendPropertyChanging
		entity.tOrderType = Nothing
	End Sub
	
	Private Sub attach_tFoodDiscounts(ByVal entity As tFoodDiscount)
		Me.SendPropertyChanging
		entity.tOrderType = Me
	End Sub
	
	Private Sub detach_tFoodDiscounts(ByVal entity As tFoodDiscount)
		Me.SendPropertyChanging
		entity.tOrderType = Nothing
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tCustomer")>  _
Partial Public Class tCustomer
	Inherits Object
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _Descr As String
	
	Private _CustomerDiscountID As System.Nullable(Of Decimal)
	
	Private _iWebStatus As Integer
	
	Private _sEmail As String
	
	Private _sPassword As String
	
	Private _isdeleted As Boolean
	
	Private _dPointsEarned As Decimal
	
	Private _wID As Decimal
	
	Private _tGiftCards As EntitySet(Of tGiftCard)
	
	Private _tCustomerContacts As EntitySet(Of tCustomerContact)
	
	Public Sub New()
		MyBase.New
		Me._tGiftCards = New EntitySet(Of tGiftCard)(AddressOf Me.attach_tGiftCards, AddressOf Me.detach_tGiftCards)
		Me._tCustomerContacts = New EntitySet(Of tCustomerContact)(AddressOf Me.attach_tCustomerContacts, AddressOf Me.detach_tCustomerContacts)
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property ID() As Decimal
		Get
			Return Me._ID
		End Get
		Set
			If ((Me._ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ID = value
				Me.SendPropertyChanged("ID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Descr", DbType:="NVarChar(100)")>  _
	Public Property Descr() As String
		Get
			Return Me._Descr
		End Get
		Set
			If (String.Equals(Me._Descr, value) = false) Then
				Me.SendPropertyChanging
				Me._Descr = value
				Me.SendPropertyChanged("Descr")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerDiscountID", DbType:="Decimal(18,0)")>  _
	Public Property CustomerDiscountID() As System.Nullable(Of Decimal)
		Get
			Return Me._CustomerDiscountID
		End Get
		Set
			If (Me._CustomerDiscountID.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._CustomerDiscountID = value
				Me.SendPropertyChanged("CustomerDiscountID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iWebStatus", DbType:="Int NOT NULL")>  _
	Public Property iWebStatus() As Integer
		Get
			Return Me._iWebStatus
		End Get
		Set
			If ((Me._iWebStatus = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._iWebStatus = value
				Me.SendPropertyChanged("iWebStatus")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sEmail", DbType:="NVarChar(100)")>  _
	Public Property sEmail() As String
		Get
			Return Me._sEmail
		End Get
		Set
			If (String.Equals(Me._sEmail, value) = false) Then
				Me.SendPropertyChanging
				Me._sEmail = value
				Me.SendPropertyChanged("sEmail")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sPassword", DbType:="NVarChar(50)")>  _
	Public Property sPassword() As String
		Get
			Return Me._sPassword
		End Get
		Set
			If (String.Equals(Me._sPassword, value) = false) Then
				Me.SendPropertyChanging
				Me._sPassword = value
				Me.SendPropertyChanged("sPassword")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_isdeleted", DbType:="Bit NOT NULL")>  _
	Public Property isdeleted() As Boolean
		Get
			Return Me._isdeleted
		End Get
		Set
			If ((Me._isdeleted = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._isdeleted = value
				Me.SendPropertyChanged("isdeleted")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dPointsEarned", DbType:="Decimal(25,10) NOT NULL")>  _
	Public Property dPointsEarned() As Decimal
		Get
			Return Me._dPointsEarned
		End Get
		Set
			If ((Me._dPointsEarned = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._dPointsEarned = value
				Me.SendPropertyChanged("dPointsEarned")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_wID", DbType:="Decimal(20,0) NOT NULL")>  _
	Public Property wID() As Decimal
		Get
			Return Me._wID
		End Get
		Set
			If ((Me._wID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._wID = value
				Me.SendPropertyChanged("wID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tCustomer_tGiftCard", Storage:="_tGiftCards", ThisKey:="ID", OtherKey:="CustomerID")>  _
	Public Property tGiftCards() As EntitySet(Of tGiftCard)
		Get
			Return Me._tGiftCards
		End Get
		Set
			Me._tGiftCards.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tCustomer_tCustomerContact", Storage:="_tCustomerContacts", ThisKey:="ID", OtherKey:="CustomerID")>  _
	Public Property tCustomerContacts() As EntitySet(Of tCustomerContact)
		Get
			Return Me._tCustomerContacts
		End Get
		Set
			Me._tCustomerContacts.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_tGiftCards(ByVal entity As tGiftCard)
		Me.SendPropertyChanging
		entity.tCustomer = Me
	End Sub
	
	Private Sub detach_tGiftCards(ByVal entity As tGiftCard)
		Me.SendPropertyChanging
		entity.tCustomer = Nothing
	End Sub
	
	Private Sub attach_tCustomerContacts(ByVal entity As tCustomerContact)
		Me.SendPropertyChanging
		entity.tCustomer = Me
	End Sub
	
	Private Sub detach_tCustomerContacts(ByVal entity As tCustomerContact)
		Me.SendPropertyChanging
		entity.tCustomer = Nothing
	End Sub
End Class
