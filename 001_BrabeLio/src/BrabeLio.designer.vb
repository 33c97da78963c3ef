Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tFoodVariation")>  _
Public Class tFoodVariation
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _Descr As String
	
	Private _FoodID As System.Nullable(Of Decimal)
	
	Private _VariationID As System.Nullable(Of Decimal)
	
	Private _dPrice As Decimal
	
	Private _iPiece As Decimal
	
	Private _dQty As Decimal
	
	Private _sNo As String
	
	Private _IsDeleted As Boolean
	
	Private _tOLVariations As EntitySet(Of tOLVariation)
	
	Private _tOLBundles As EntitySet(Of tOLBundle)
	
	Private _tFoodBundleDetails As EntitySet(Of tFoodBundleDetail)
	
	Private _tVariation As EntityRef(Of tVariation)
	
	Private _tFood As EntityRef(Of tFood)
	
	Public Sub New()
		MyBase.New
		Me._tOLVariations = New EntitySet(Of tOLVariation)(AddressOf Me.attach_tOLVariations, AddressOf Me.detach_tOLVariations)
		Me._tOLBundles = New EntitySet(Of tOLBundle)(AddressOf Me.attach_tOLBundles, AddressOf Me.detach_tOLBundles)
		Me._tFoodBundleDetails = New EntitySet(Of tFoodBundleDetail)(AddressOf Me.attach_tFoodBundleDetails, AddressOf Me.detach_tFoodBundleDetails)
		Me._tVariation = New EntityRef(Of tVariation)
		Me._tFood = New EntityRef(Of tFood)
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property ID() As Decimal
		Get
			Return Me._ID
		End Get
		Set
			If ((Me._ID = value)= false) Then
				Me.SendPropertyChanging
				Me._ID = value
				Me.SendPropertyChanged("ID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Descr", DbType:="NVarChar(200)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FoodID", DbType:="Decimal(18,0)")>  _
	Public Property FoodID() As System.Nullable(Of Decimal)
		Get
			Return Me._FoodID
		End Get
		Set
			If (Me._FoodID.Equals(value) = false) Then
				If Me._tFood.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._FoodID = value
				Me.SendPropertyChanged("FoodID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VariationID", DbType:="Decimal(18,0)")>  _
	Public Property VariationID() As System.Nullable(Of Decimal)
		Get
			Return Me._VariationID
		End Get
		Set
			If (Me._VariationID.Equals(value) = false) Then
				If Me._tVariation.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._VariationID = value
				Me.SendPropertyChanged("VariationID")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iPiece", DbType:="Decimal(25,10) NOT NULL")>  _
	Public Property iPiece() As Decimal
		Get
			Return Me._iPiece
		End Get
		Set
			If ((Me._iPiece = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._iPiece = value
				Me.SendPropertyChanged("iPiece")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sNo", DbType:="NVarChar(10)")>  _
	Public Property sNo() As String
		Get
			Return Me._sNo
		End Get
		Set
			If (String.Equals(Me._sNo, value) = false) Then
				Me.SendPropertyChanging
				Me._sNo = value
				Me.SendPropertyChanged("sNo")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFoodVariation_tOLVariation", Storage:="_tOLVariations", ThisKey:="ID", OtherKey:="FoodVariationID")>  _
	Public Property tOLVariations() As EntitySet(Of tOLVariation)
		Get
			Return Me._tOLVariations
		End Get
		Set
			Me._tOLVariations.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFoodVariation_tOLBundle", Storage:="_tOLBundles", ThisKey:="ID", OtherKey:="FoodVariationID")>  _
	Public Property tOLBundles() As EntitySet(Of tOLBundle)
		Get
			Return Me._tOLBundles
		End Get
		Set
			Me._tOLBundles.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFoodVariation_tFoodBundleDetail", Storage:="_tFoodBundleDetails", ThisKey:="ID", OtherKey:="FoodVariationID")>  _
	Public Property tFoodBundleDetails() As EntitySet(Of tFoodBundleDetail)
		Get
			Return Me._tFoodBundleDetails
		End Get
		Set
			Me._tFoodBundleDetails.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tVariation_tFoodVariation", Storage:="_tVariation", ThisKey:="VariationID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tVariation() As tVariation
		Get
			Return Me._tVariation.Entity
		End Get
		Set
			Dim previousValue As tVariation = Me._tVariation.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tVariation.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._tVariation.Entity = Nothing
					previousValue.tFoodVariations.Remove(Me)
				End If
				Me._tVariation.Entity = value
				If (value Is Nothing) Then
					Me._VariationID = New Nullable(Of Decimal)()
				Else
					value.tFoodVariations.Add(Me)
					Me._VariationID = value.ID
				End If
				Me.SendPropertyChanged("tVariation")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFood_tFoodVariation", Storage:="_tFood", ThisKey:="FoodID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tFood() As tFood
		Get
			Return Me._tFood.Entity
		End Get
		Set
			Dim previousValue As tFood = Me._tFood.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tFood.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._tFood.Entity = Nothing
					previousValue.tFoodVariations.Remove(Me)
				End If
				Me._tFood.Entity = value
				If (value Is Nothing) Then
					Me._FoodID = New Nullable(Of Decimal)()
				Else
					value.tFoodVariations.Add(Me)
					Me._FoodID = value.ID
				End If
				Me.SendPropertyChanged("tFood")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_tOLVariations(ByVal entity As tOLVariation)
		Me.SendPropertyChanging
		entity.tFoodVariation = Me
	End Sub
	
	Private Sub detach_tOLVariations(ByVal entity As tOLVariation)
		Me.SendPropertyChanging
		entity.tFoodVariation = Nothing
	End Sub
	
	Private Sub attach_tOLBundles(ByVal entity As tOLBundle)
		Me.SendPropertyChanging
		entity.tFoodVariation = Me
	End Sub
	
	Private Sub detach_tOLBundles(ByVal entity As tOLBundle)
		Me.SendPropertyChanging
		entity.tFoodVariation = Nothing
	End Sub
	
	Private Sub attach_tFoodBundleDetails(ByVal entity As tFoodBundleDetail)
		Me.SendPropertyChanging
		entity.tFoodVariation = Me
	End Sub
	
	Private Sub detach_tFoodBundleDetails(ByVal entity As tFoodBundleDetail)
		Me.SendPropertyChanging
		entity.tFoodVariation = Nothing
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tToppingVariation")>  _
Public Class tToppingVariation
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _ToppingID As System.Nullable(Of Decimal)
	
	Private _VariationID As System.Nullable(Of Decimal)
	
	Private _dPrice As System.Nullable(Of Decimal)
	
	Private _tTopping As EntityRef(Of tTopping)
	
	Private _tVariation As EntityRef(Of tVariation)
	
	Public Sub New()
		MyBase.New
		Me._tTopping = New EntityRef(Of tTopping)
		Me._tVariation = New EntityRef(Of tVariation)
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property ID() As Decimal
		Get
			Return Me._ID
		End Get
		Set
			If ((Me._ID = value)= false) Then
				Me.SendPropertyChanging
				Me._ID = value
				Me.SendPropertyChanged("ID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ToppingID", DbType:="Decimal(18,0)")>  _
	Public Property ToppingID() As System.Nullable(Of Decimal)
		Get
			Return Me._ToppingID
		End Get
		Set
			If (Me._ToppingID.Equals(value) = false) Then
				If Me._tTopping.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._ToppingID = value
				Me.SendPropertyChanged("ToppingID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VariationID", DbType:="Decimal(18,0)")>  _
	Public Property VariationID() As System.Nullable(Of Decimal)
		Get
			Return Me._VariationID
		End Get
		Set
			If (Me._VariationID.Equals(value) = false) Then
				If Me._tVariation.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._VariationID = value
				Me.SendPropertyChanged("VariationID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dPrice", DbType:="Decimal(25,10)")>  _
	Public Property dPrice() As System.Nullable(Of Decimal)
		Get
			Return Me._dPrice
		End Get
		Set
			If (Me._dPrice.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._dPrice = value
				Me.SendPropertyChanged("dPrice")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tTopping_tToppingVariation", Storage:="_tTopping", ThisKey:="ToppingID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tTopping() As tTopping
		Get
			Return Me._tTopping.Entity
		End Get
		Set
			Dim previousValue As tTopping = Me._tTopping.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tTopping.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._tTopping.Entity = Nothing
					previousValue.tToppingVariations.Remove(Me)
				End If
				Me._tTopping.Entity = value
				If (value Is Nothing) Then
					Me._ToppingID = New Nullable(Of Decimal)()
				Else
					value.tToppingVariations.Add(Me)
					Me._ToppingID = value.ID
				End If
				Me.SendPropertyChanged("tTopping")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tVariation_tToppingVariation", Storage:="_tVariation", ThisKey:="VariationID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tVariation() As tVariation
		Get
			Return Me._tVariation.Entity
		End Get
		Set
			Dim previousValue As tVariation = Me._tVariation.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tVariation.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._tVariation.Entity = Nothing
					previousValue.tToppingVariations.Remove(Me)
				End If
				Me._tVariation.Entity = value
				If (value Is Nothing) Then
					Me._VariationID = New Nullable(Of Decimal)()
				Else
					value.tToppingVariations.Add(Me)
					Me._VariationID = value.ID
				End If
				Me.SendPropertyChanged("tVariation")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tDeliveryFee")>  _
Public Class tDeliveryFee
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _Amount As System.Nullable(Of Decimal)
	
	Public Sub New()
		MyBase.New
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property ID() As Decimal
		Get
			Return Me._ID
		End Get
		Set
			If ((Me._ID = value)= false) Then
				Me.SendPropertyChanging
				Me._ID = value
				Me.SendPropertyChanged("ID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Amount", DbType:="Decimal(25,10)")>  _
	Public Property Amount() As System.Nullable(Of Decimal)
		Get
			Return Me._Amount
		End Get
		Set
			If (Me._Amount.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._Amount = value
				Me.SendPropertyChanged("Amount")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
