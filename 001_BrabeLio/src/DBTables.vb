' Maps three database tables to LINQ to SQL entity classes that report every change through
' INotifyPropertyChanging and INotifyPropertyChanged. Each column setter does nothing when the
' value is unchanged; otherwise it raises PropertyChanging, stores the value, then raises
' PropertyChanged with the property name. tPostCode and tArea each own a collection of
' tCustomerContact whose add and remove callbacks set or clear the contact's back reference.
' tFoodDiscount holds single references to tOrderType and tFood and keeps its nullable key fields
' in step with them, so a key can no longer be set directly once its reference is loaded or
' assigned.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.tPostCode")>  _
Public Class tPostCode
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' One shared instance with an empty property name is reused for every changing notification,
	''' so no arguments object is allocated per set; the empty name means no single property is
	''' identified.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _Descr As String
	
	Private _IsDeleted As Boolean
	
	Private _IsDirty As Boolean
	
	Private _IsForWeb As Boolean
	
	Private _Fee As Decimal
	
	Private _dMinOrderTotal As Decimal
	
	Private _wID As Decimal
	
	''' <summary>
	''' Holds the contacts whose PostCodeID matches this ID; the callbacks wired in the constructor
	''' keep each contact's tPostCode pointing back here.
	''' </summary>
	Private _tCustomerContacts As EntitySet(Of tCustomerContact)
	
	Public Sub New()
		MyBase.New
		' Adding to the set calls attach_tCustomerContacts and removing calls
		' detach_tCustomerContacts; without these callbacks a contact moved in or out of the set
		' would keep its old tPostCode reference.
		Me._tCustomerContacts = New EntitySet(Of tCustomerContact)(AddressOf Me.attach_tCustomerContacts, AddressOf Me.detach_tCustomerContacts)
	End Sub
	
	''' <summary>
	''' The database generates this identity value, and AutoSync.OnInsert reads it back after an
	''' insert, so a new object holds the Decimal default 0 until it is submitted.
	''' </summary>
	<Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property ID() As Decimal
		Get
			Return Me._ID
		End Get
		Set
			' Setting the same value raises no events; changing is raised before the store so a
			' listener sees the old state first.
			If ((Me._ID = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._ID = value
				Me.SendPropertyChanged("ID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' The setter does no length check; the 10-character limit exists only in the column type.
	''' </summary>
	<Column(Storage:="_Descr", DbType:="NVarChar(10)")>  _
	Public Property Descr() As String
		Get
			Return Me._Descr
		End Get
		Set
			' The shared String.Equals treats Nothing and Nothing as equal, so assigning Nothing
			' over Nothing raises no events.
			If (String.Equals(Me._Descr, value) = false) Then
				Me.SendPropertyChanging
				Me._Descr = value
				Me.SendPropertyChanged("Descr")
			End If
		End Set
	End Property
	
	<Column(Storage:="_IsDeleted", DbType:="Bit NOT NULL")>  _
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
	
	<Column(Storage:="_IsDirty", DbType:="Bit NOT NULL")>  _
	Public Property IsDirty() As Boolean
		Get
			Return Me._IsDirty
		End Get
		Set
			If ((Me._IsDirty = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsDirty = value
				Me.SendPropertyChanged("IsDirty")
			End If
		End Set
	End Property
	
	<Column(Storage:="_IsForWeb", DbType:="Bit NOT NULL")>  _
	Public Property IsForWeb() As Boolean
		Get
			Return Me._IsForWeb
		End Get
		Set
			If ((Me._IsForWeb = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsForWeb = value
				Me.SendPropertyChanged("IsForWeb")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Decimal(25,10) keeps 10 digits after the point and up to 15 before it.
	''' </summary>
	<Column(Storage:="_Fee", DbType:="Decimal(25,10) NOT NULL")>  _
	Public Property Fee() As Decimal
		Get
			Return Me._Fee
		End Get
		Set
			If ((Me._Fee = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Fee = value
				Me.SendPropertyChanged("Fee")
			End If
		End Set
	End Property
	
	<Column(Storage:="_dMinOrderTotal", DbType:="Decimal(25,10) NOT NULL")>  _
	Public Property dMinOrderTotal() As Decimal
		Get
			Return Me._dMinOrderTotal
		End Get
		Set
			If ((Me._dMinOrderTotal = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._dMinOrderTotal = value
				Me.SendPropertyChanged("dMinOrderTotal")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Decimal(20,0) allows only whole numbers, up to 20 digits.
	''' </summary>
	<Column(Storage:="_wID", DbType:="Decimal(20,0) NOT NULL")>  _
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
	
	''' <summary>
	''' Joins this row's ID to PostCodeID on tCustomerContact.
	''' </summary>
	<Association(Name:="tPostCode_tCustomerContact", Storage:="_tCustomerContacts", ThisKey:="ID", OtherKey:="PostCodeID")>  _
	Public Property tCustomerContacts() As EntitySet(Of tCustomerContact)
		Get
			Return Me._tCustomerContacts
		End Get
		Set
			' The existing set object is kept and only its contents are replaced, so the attach
			' and detach callbacks stay wired.
			Me._tCustomerContacts.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Overridable, so a subclass can change how notifications are sent; nothing is raised when no
	''' handler is attached.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		' PropertyChangingEvent is the backing delegate that Visual Basic generates for the
		' PropertyChanging event.
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			' A new arguments object is built per call because it carries the changed property's
			' name.
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	''' <summary>
	''' Raises changing on this post code first, then points the contact back at it.
	''' </summary>
	Private Sub attach_tCustomerContacts(ByVal entity As tCustomerContact)
		Me.SendPropertyChanging
		entity.tPostCode = Me
	End Sub
	
	''' <summary>
	''' Clears the contact's reference when it leaves this post code's set.
	''' </summary>
	Private Sub detach_tCustomerContacts(ByVal entity As tCustomerContact)
		Me.SendPropertyChanging
		entity.tPostCode = Nothing
	End Sub
End Class

<Table(Name:="dbo.tArea")>  _
Public Class tArea
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _Descr As String
	
	Private _Fee As Decimal
	
	Private _IsDeleted As Boolean
	
	Private _IsDirty As Boolean
	
	Private _IsForWeb As Boolean
	
	Private _dMinOrderTotal As Decimal
	
	''' <summary>
	''' Integer here rather than Decimal, mapped to an Int NOT NULL column.
	''' </summary>
	Private _iStoreNumber As Integer
	
	Private _tCustomerContacts As EntitySet(Of tCustomerContact)
	
	Public Sub New()
		MyBase.New
		Me._tCustomerContacts = New EntitySet(Of tCustomerContact)(AddressOf Me.attach_tCustomerContacts, AddressOf Me.detach_tCustomerContacts)
	End Sub
	
	<Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	''' <summary>
	''' This description allows 100 characters.
	''' </summary>
	<Column(Storage:="_Descr", DbType:="NVarChar(100)")>  _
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
	
	<Column(Storage:="_Fee", DbType:="Decimal(25,10) NOT NULL")>  _
	Public Property Fee() As Decimal
		Get
			Return Me._Fee
		End Get
		Set
			If ((Me._Fee = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._Fee = value
				Me.SendPropertyChanged("Fee")
			End If
		End Set
	End Property
	
	<Column(Storage:="_IsDeleted", DbType:="Bit NOT NULL")>  _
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
	
	<Column(Storage:="_IsDirty", DbType:="Bit NOT NULL")>  _
	Public Property IsDirty() As Boolean
		Get
			Return Me._IsDirty
		End Get
		Set
			If ((Me._IsDirty = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsDirty = value
				Me.SendPropertyChanged("IsDirty")
			End If
		End Set
	End Property
	
	<Column(Storage:="_IsForWeb", DbType:="Bit NOT NULL")>  _
	Public Property IsForWeb() As Boolean
		Get
			Return Me._IsForWeb
		End Get
		Set
			If ((Me._IsForWeb = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsForWeb = value
				Me.SendPropertyChanged("IsForWeb")
			End If
		End Set
	End Property
	
	<Column(Storage:="_dMinOrderTotal", DbType:="Decimal(25,10) NOT NULL")>  _
	Public Property dMinOrderTotal() As Decimal
		Get
			Return Me._dMinOrderTotal
		End Get
		Set
			If ((Me._dMinOrderTotal = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._dMinOrderTotal = value
				Me.SendPropertyChanged("dMinOrderTotal")
			End If
		End Set
	End Property
	
	<Column(Storage:="_iStoreNumber", DbType:="Int NOT NULL")>  _
	Public Property iStoreNumber() As Integer
		Get
			Return Me._iStoreNumber
		End Get
		Set
			If ((Me._iStoreNumber = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._iStoreNumber = value
				Me.SendPropertyChanged("iStoreNumber")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Joins this row's ID to AreaID on tCustomerContact, using the same callback scheme as
	''' tPostCode.
	''' </summary>
	<Association(Name:="tArea_tCustomerContact", Storage:="_tCustomerContacts", ThisKey:="ID", OtherKey:="AreaID")>  _
	Public Property tCustomerContacts() As EntitySet(Of tCustomerContact)
		Get
			Return Me._tCustomerContacts
		End Get
		Set
			Me._tCustomerContacts.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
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
	
	''' <summary>
	''' Points the contact at this area when it is added to the set.
	''' </summary>
	Private Sub attach_tCustomerContacts(ByVal entity As tCustomerContact)
		Me.SendPropertyChanging
		entity.tArea = Me
	End Sub
	
	Private Sub detach_tCustomerContacts(ByVal entity As tCustomerContact)
		Me.SendPropertyChanging
		entity.tArea = Nothing
	End Sub
End Class

<Table(Name:="dbo.tFoodDiscount")>  _
Public Class tFoodDiscount
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	''' <summary>
	''' Nothing means the discount is not linked to a food; the column allows NULL.
	''' </summary>
	Private _FoodID As Nullable(Of Decimal)
	
	Private _OrderTypeID As Nullable(Of Decimal)
	
	Private _dDiscount As Decimal
	
	''' <summary>
	''' Stays empty until the related order type is loaded or assigned; tOrderType reads and writes
	''' through it.
	''' </summary>
	Private _tOrderType As EntityRef(Of tOrderType)
	
	Private _tFood As EntityRef(Of tFood)
	
	Public Sub New()
		MyBase.New
		' A fresh reference has HasLoadedOrAssignedValue False, which lets the key setters below
		' accept a value.
		Me._tOrderType = New EntityRef(Of tOrderType)()
		Me._tFood = New EntityRef(Of tFood)()
	End Sub
	
	<Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Column(Storage:="_FoodID", DbType:="Decimal(18,0)")>  _
	Public Property FoodID() As Nullable(Of Decimal)
		Get
			Return Me._FoodID
		End Get
		Set
			' Nullable Equals treats Nothing and Nothing as equal and Nothing and a number as
			' different.
			If (Me._FoodID.Equals(value) = false) Then
				' Once a tFood object is loaded or assigned, changing the raw key would contradict
				' it, so the setter throws. For example, after tFood is set to a food with ID 7,
				' setting FoodID to 8 throws; change tFood instead.
				If Me._tFood.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._FoodID = value
				Me.SendPropertyChanged("FoodID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_OrderTypeID", DbType:="Decimal(18,0)")>  _
	Public Property OrderTypeID() As Nullable(Of Decimal)
		Get
			Return Me._OrderTypeID
		End Get
		Set
			If (Me._OrderTypeID.Equals(value) = false) Then
				If Me._tOrderType.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._OrderTypeID = value
				Me.SendPropertyChanged("OrderTypeID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_dDiscount", DbType:="Decimal(25,10) NOT NULL")>  _
	Public Property dDiscount() As Decimal
		Get
			Return Me._dDiscount
		End Get
		Set
			If ((Me._dDiscount = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._dDiscount = value
				Me.SendPropertyChanged("dDiscount")
			End If
		End Set
	End Property
	
	''' <summary>
	''' IsForeignKey marks this side as the one that stores the key, OrderTypeID.
	''' </summary>
	<Association(Name:="tOrderType_tFoodDiscount", Storage:="_tOrderType", ThisKey:="OrderTypeID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tOrderType() As tOrderType
		Get
			Return Me._tOrderType.Entity
		End Get
		Set
			Dim previousValue As tOrderType = Me._tOrderType.Entity
			' The update also runs when the reference is not yet loaded, so assigning the value it
			' already appears to hold still marks it assigned and syncs the key.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tOrderType.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				' The stored entity is cleared before removing this discount from the old parent's
				' list. If that removal sets this property back to Nothing, the re-entered setter
				' finds Nothing already stored and loaded, and returns.
				If (previousValue Is Nothing = false) Then
					Me._tOrderType.Entity = Nothing
					previousValue.tFoodDiscounts.Remove(Me)
				End If
				Me._tOrderType.Entity = value
				If (value Is Nothing = false) Then
					' If the new parent's add callback assigns this property again, the re-entered
					' setter finds the same value already loaded and does nothing.
					value.tFoodDiscounts.Add(Me)
					' Writes the field directly because the public OrderTypeID setter would now
					' throw, the reference being assigned.
					Me._OrderTypeID = value.ID
				Else
					' Clearing the reference also clears the key, so the row is stored with a NULL
					' order type.
					Me._OrderTypeID = Nothing
				End If
				' Only the association's name is reported; no notification names OrderTypeID,
				' although its value changed.
				Me.SendPropertyChanged("tOrderType")
			End If
		End Set
	End Property
	
	<Association(Name:="tFood_tFoodDiscount", Storage:="_tFood", ThisKey:="FoodID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tFood() As tFood
		Get
			Return Me._tFood.Entity
		End Get
		Set
			' Same steps as tOrderType. For example, moving a discount from food ID 3 to food ID 9
			' removes it from the first food's tFoodDiscounts, adds it to the second's, and sets
			' _FoodID to 9.
			Dim previousValue As tFood = Me._tFood.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tFood.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (previousValue Is Nothing = false) Then
					Me._tFood.Entity = Nothing
					previousValue.tFoodDiscounts.Remove(Me)
				End If
				Me._tFood.Entity = value
				If (value Is Nothing = false) Then
					value.tFoodDiscounts.Add(Me)
					Me._FoodID = value.ID
				Else
					Me._FoodID = Nothing
				End If
				Me.SendPropertyChanged("tFood")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Same notification helpers as the other two classes; each event is raised only when a handler
	''' is attached.
	''' </summary>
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
End Class
