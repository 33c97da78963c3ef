Option Strict On
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tTopping")>  _
Partial Public Class tTopping
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _FoodID As System.Nullable(Of Decimal)
	
	Private _MaterialID As System.Nullable(Of Decimal)
	
	Private _MetricID As System.Nullable(Of Decimal)
	
	Private _dQty As Decimal
	
	Private _dPrice As Decimal
	
	Private _bForceQuestion As Boolean
	
	Private _IsDeleted As Boolean
	
	Private _tToppingVariations As EntitySet(Of tToppingVariation)
	
	Private _tOLToppings As EntitySet(Of tOLTopping)
	
	Private _tMetric As EntityRef(Of tMetric)
	
	Private _tMaterial As EntityRef(Of tMaterial)
	
	Private _tFood As EntityRef(Of tFood)
	
	Public Sub New()
		MyBase.New
		Me._tToppingVariations = New EntitySet(Of tToppingVariation)(AddressOf Me.attach_tToppingVariations, AddressOf Me.detach_tToppingVariations)
		Me._tOLToppings = New EntitySet(Of tOLTopping)(AddressOf Me.attach_tOLToppings, AddressOf Me.detach_tOLToppings)
		Me._tMetric = CType(Nothing,EntityRef(Of tMetric))
		Me._tMaterial = CType(Nothing,EntityRef(Of tMaterial))
		Me._tFood = CType(Nothing,EntityRef(Of tFood))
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FoodID", DbType:="Decimal(18,0)")>  _
	Public Property FoodID() As System.Nullable(Of Decimal)
		Get
			Return Me._FoodID
		End Get
		Set
			If (Me._FoodID.Equals(value) = false) Then
				If Me._tFood.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._FoodID = value
				Me.SendPropertyChanged("FoodID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaterialID", DbType:="Decimal(18,0)")>  _
	Public Property MaterialID() As System.Nullable(Of Decimal)
		Get
			Return Me._MaterialID
		End Get
		Set
			If (Me._MaterialID.Equals(value) = false) Then
				If Me._tMaterial.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._MaterialID = value
				Me.SendPropertyChanged("MaterialID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MetricID", DbType:="Decimal(18,0)")>  _
	Public Property MetricID() As System.Nullable(Of Decimal)
		Get
			Return Me._MetricID
		End Get
		Set
			If (Me._MetricID.Equals(value) = false) Then
				If Me._tMetric.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._MetricID = value
				Me.SendPropertyChanged("MetricID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dQty", DbType:="Decimal(25,10) NOT NULL")>  _
	Public Property dQty() As Decimal
		Get
			Return Me._dQty
		End Get
		Set
			If ((Me._dQty = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._dQty = value
				Me.SendPropertyChanged("dQty")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dPrice", DbType:="Decimal(25,10) NOT NULL")>  _
	Public Property dPrice() As Decimal
		Get
			Return Me._dPrice
		End Get
		Set
			If ((Me._dPrice = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._dPrice = value
				Me.SendPropertyChanged("dPrice")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_bForceQuestion", DbType:="Bit NOT NULL")>  _
	Public Property bForceQuestion() As Boolean
		Get
			Return Me._bForceQuestion
		End Get
		Set
			If ((Me._bForceQuestion = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._bForceQuestion = value
				Me.SendPropertyChanged("bForceQuestion")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tTopping_tToppingVariation", Storage:="_tToppingVariations", ThisKey:="ID", OtherKey:="ToppingID")>  _
	Public Property tToppingVariations() As EntitySet(Of tToppingVariation)
		Get
			Return Me._tToppingVariations
		End Get
		Set
			Me._tToppingVariations.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tTopping_tOLTopping", Storage:="_tOLToppings", ThisKey:="ID", OtherKey:="ToppingID")>  _
	Public Property tOLToppings() As EntitySet(Of tOLTopping)
		Get
			Return Me._tOLToppings
		End Get
		Set
			Me._tOLToppings.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tMetric_tTopping", Storage:="_tMetric", ThisKey:="MetricID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tMetric() As tMetric
		Get
			Return Me._tMetric.Entity
		End Get
		Set
			Dim previousValue As tMetric = Me._tMetric.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tMetric.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tMetric.Entity = Nothing
					previousValue.tToppings.Remove(Me)
				End If
				Me._tMetric.Entity = value
				If (Not (value) Is Nothing) Then
					value.tToppings.Add(Me)
					Me._MetricID = value.ID
				Else
					Me._MetricID = CType(Nothing,System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tMetric")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tMaterial_tTopping", Storage:="_tMaterial", ThisKey:="MaterialID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tMaterial() As tMaterial
		Get
			Return Me._tMaterial.Entity
		End Get
		Set
			Dim previousValue As tMaterial = Me._tMaterial.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tMaterial.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tMaterial.Entity = Nothing
					previousValue.tToppings.Remove(Me)
				End If
				Me._tMaterial.Entity = value
				If (Not (value) Is Nothing) Then
					value.tToppings.Add(Me)
					Me._MaterialID = value.ID
				Else
					Me._MaterialID = CType(Nothing,System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tMaterial")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFood_tTopping", Storage:="_tFood", ThisKey:="FoodID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tFood() As tFood
		Get
			Return Me._tFood.Entity
		End Get
		Set
			Dim previousValue As tFood = Me._tFood.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tFood.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tFood.Entity = Nothing
					previousValue.tToppings.Remove(Me)
				End If
				Me._tFood.Entity = value
				If (Not (value) Is Nothing) Then
					value.tToppings.Add(Me)
					Me._FoodID = value.ID
				Else
					Me._FoodID = CType(Nothing,System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tFood")
			End If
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
	
	Private Sub attach_tToppingVariations(ByVal entity As tToppingVariation)
		Me.SendPropertyChanging
		entity.tTopping = Me
	End Sub
	
	Private Sub detach_tToppingVariations(ByVal entity As tToppingVariation)
		Me.SendPropertyChanging
		entity.tTopping = Nothing
	End Sub
	
	Private Sub attach_tOLToppings(ByVal entity As tOLTopping)
		Me.SendPropertyChanging
		entity.tTopping = Me
	End Sub
	
	Private Sub detach_tOLToppings(ByVal entity As tOLTopping)
		Me.SendPropertyChanging
		entity.tTopping = Nothing
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tOLVariation")>  _
Partial Public Class tOLVariation
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _OrderLineID As System.Nullable(Of Decimal)
	
	Private _FoodVariationID As System.Nullable(Of Decimal)
	
	Private _tFoodVariation As EntityRef(Of tFoodVariation)
	
	Private _tOrderLine As EntityRef(Of tOrderLine)
	
	Public Sub New()
		MyBase.New
		Me._tFoodVariation = CType(Nothing,EntityRef(Of tFoodVariation))
		Me._tOrderLine = CType(Nothing,EntityRef(Of tOrderLine))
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderLineID", DbType:="Decimal(18,0)")>  _
	Public Property OrderLineID() As System.Nullable(Of Decimal)
		Get
			Return Me._OrderLineID
		End Get
		Set
			If (Me._OrderLineID.Equals(value) = false) Then
				If Me._tOrderLine.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._OrderLineID = value
				Me.SendPropertyChanged("OrderLineID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FoodVariationID", DbType:="Decimal(18,0)")>  _
	Public Property FoodVariationID() As System.Nullable(Of Decimal)
		Get
			Return Me._FoodVariationID
		End Get
		Set
			If (Me._FoodVariationID.Equals(value) = false) Then
				If Me._tFoodVariation.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._FoodVariationID = value
				Me.SendPropertyChanged("FoodVariationID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFoodVariation_tOLVariation", Storage:="_tFoodVariation", ThisKey:="FoodVariationID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tFoodVariation() As tFoodVariation
		Get
			Return Me._tFoodVariation.Entity
		End Get
		Set
			Dim previousValue As tFoodVariation = Me._tFoodVariation.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tFoodVariation.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tFoodVariation.Entity = Nothing
					previousValue.tOLVariations.Remove(Me)
				End If
				Me._tFoodVariation.Entity = value
				If (Not (value) Is Nothing) Then
					value.tOLVariations.Add(Me)
					Me._FoodVariationID = value.ID
				Else
					Me._FoodVariationID = CType(Nothing,System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tFoodVariation")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tOrderLine_tOLVariation", Storage:="_tOrderLine", ThisKey:="OrderLineID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tOrderLine() As tOrderLine
		Get
			Return Me._tOrderLine.Entity
		End Get
		Set
			Dim previousValue As tOrderLine = Me._tOrderLine.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tOrderLine.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tOrderLine.Entity = Nothing
					previousValue.tOLVariations.Remove(Me)
				End If
				Me._tOrderLine.Entity = value
				If (Not (value) Is Nothing) Then
					value.tOLVariations.Add(Me)
					Me._OrderLineID = value.ID
				Else
					Me._OrderLineID = CType(Nothing,System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tOrderLine")
			End If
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
End Class
