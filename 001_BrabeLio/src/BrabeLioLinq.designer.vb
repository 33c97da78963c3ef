Imports System.ComponentModel

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tFoodPicture")>  _
Partial Public Class tFoodPicture
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _FoodID As System.Nullable(Of Decimal)
	
	Private _sName As String
	
	Private _IsDeleted As Boolean
	
	Private _sData As System.Data.Linq.Binary
	
	Private _tFood As System.Data.Linq.EntityRef(Of tFood)
	
	Public Sub New()
		MyBase.New
		Me._tFood = CType(Nothing,System.Data.Linq.EntityRef(Of tFood))
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._FoodID = value
				Me.SendPropertyChanged("FoodID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sName", DbType:="NVarChar(100)")>  _
	Public Property sName() As String
		Get
			Return Me._sName
		End Get
		Set
			If (String.Equals(Me._sName, value) = false) Then
				Me.SendPropertyChanging
				Me._sName = value
				Me.SendPropertyChanged("sName")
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sData", DbType:="Image", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>  _
	Public Property sData() As System.Data.Linq.Binary
		Get
			Return Me._sData
		End Get
		Set
			If (Object.Equals(Me._sData, value) = false) Then
				Me.SendPropertyChanging
				Me._sData = value
				Me.SendPropertyChanged("sData")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFood_tFoodPicture", Storage:="_tFood", ThisKey:="FoodID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tFood() As tFood
		Get
			Return Me._tFood.Entity
		End Get
		Set
			Dim previousValue As tFood = Me._tFood.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tFood.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing) _
							= false) Then
					Me._tFood.Entity = Nothing
					previousValue.tFoodPictures.Remove(Me)
				End If
				Me._tFood.Entity = value
				If ((value Is Nothing) _
							= false) Then
					value.tFoodPictures.Add(Me)
					Me._FoodID = value.ID
				Else
					Me._FoodID = CType(Nothing, System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tFood")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tMaterial")>  _
Partial Public Class tMaterial
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _Descr As String
	
	Private _IsDeleted As Boolean
	
	Private _IsDirty As Boolean
	
	Private _tMaterialMetrics As System.Data.Linq.EntitySet(Of tMaterialMetric)
	
	Private _tFoodLines As System.Data.Linq.EntitySet(Of tFoodLine)
	
	Private _tToppings As System.Data.Linq.EntitySet(Of tTopping)
	
	Private _tOLFoodLines As System.Data.Linq.EntitySet(Of tOLFoodLine)
	
	Private _tOLFoodLines1 As System.Data.Linq.EntitySet(Of tOLFoodLine)
	
	Private _tMaterialWebLangs As System.Data.Linq.EntitySet(Of tMaterialWebLang)
	
	Public Sub New()
		MyBase.New
		Me._tMaterialMetrics = New System.Data.Linq.EntitySet(Of tMaterialMetric)(AddressOf Me.attach_tMaterialMetrics, AddressOf Me.detach_tMaterialMetrics)
		Me._tFoodLines = New System.Data.Linq.EntitySet(Of tFoodLine)(AddressOf Me.attach_tFoodLines, AddressOf Me.detach_tFoodLines)
		Me._tToppings = New System.Data.Linq.EntitySet(Of tTopping)(AddressOf Me.attach_tToppings, AddressOf Me.detach_tToppings)
		Me._tOLFoodLines = New System.Data.Linq.EntitySet(Of tOLFoodLine)(AddressOf Me.attach_tOLFoodLines, AddressOf Me.detach_tOLFoodLines)
		Me._tOLFoodLines1 = New System.Data.Linq.EntitySet(Of tOLFoodLine)(AddressOf Me.attach_tOLFoodLines1, AddressOf Me.detach_tOLFoodLines1)
		Me._tMaterialWebLangs = New System.Data.Linq.EntitySet(Of tMaterialWebLang)(AddressOf Me.attach_tMaterialWebLangs, AddressOf Me.detach_tMaterialWebLangs)
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsDirty", DbType:="Bit NOT NULL")>  _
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tMaterial_tMaterialMetric", Storage:="_tMaterialMetrics", ThisKey:="ID", OtherKey:="MaterialID")>  _
	Public Property tMaterialMetrics() As System.Data.Linq.EntitySet(Of tMaterialMetric)
		Get
			Return Me._tMaterialMetrics
		End Get
		Set
			Me._tMaterialMetrics.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tMaterial_tFoodLine", Storage:="_tFoodLines", ThisKey:="ID", OtherKey:="MaterialID")>  _
	Public Property tFoodLines() As System.Data.Linq.EntitySet(Of tFoodLine)
		Get
			Return Me._tFoodLines
		End Get
		Set
			Me._tFoodLines.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tMaterial_tTopping", Storage:="_tToppings", ThisKey:="ID", OtherKey:="MaterialID")>  _
	Public Property tToppings() As System.Data.Linq.EntitySet(Of tTopping)
		Get
			Return Me._tToppings
		End Get
		Set
			Me._tToppings.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tMaterial_tOLFoodLine", Storage:="_tOLFoodLines", ThisKey:="ID", OtherKey:="MaterialID")>  _
	Public Property tOLFoodLines() As System.Data.Linq.EntitySet(Of tOLFoodLine)
		Get
			Return Me._tOLFoodLines
		End Get
		Set
			Me._tOLFoodLines.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tMaterial_tOLFoodLine1", Storage:="_tOLFoodLines1", ThisKey:="ID", OtherKey:="OriginalMaterialID")>  _
	Public Property tOLFoodLines1() As System.Data.Linq.EntitySet(Of tOLFoodLine)
		Get
			Return Me._tOLFoodLines1
		End Get
		Set
			Me._tOLFoodLines1.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tMaterial_tMaterialWebLang", Storage:="_tMaterialWebLangs", ThisKey:="ID", OtherKey:="MaterialID")>  _
	Public Property tMaterialWebLangs() As System.Data.Linq.EntitySet(Of tMaterialWebLang)
		Get
			Return Me._tMaterialWebLangs
		End Get
		Set
			Me._tMaterialWebLangs.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
	
	Private Sub attach_tMaterialMetrics(ByVal entity As tMaterialMetric)
		Me.SendPropertyChanging
		entity.tMaterial = Me
	End Sub
	
	Private Sub detach_tMaterialMetrics(ByVal entity As tMaterialMetric)
		Me.SendPropertyChanging
		entity.tMaterial = Nothing
	End Sub
	
	Private Sub attach_tFoodLines(ByVal entity As tFoodLine)
		Me.SendPropertyChanging
		entity.tMaterial = Me
	End Sub
	
	Private Sub detach_tFoodLines(ByVal entity As tFoodLine)
		Me.SendPropertyChanging
		entity.tMaterial = Nothing
	End Sub
	
	Private Sub attach_tToppings(ByVal entity As tTopping)
		Me.SendPropertyChanging
		entity.tMaterial = Me
	End Sub
	
	Private Sub detach_tToppings(ByVal entity As tTopping)
		Me.SendPropertyChanging
		entity.tMaterial = Nothing
	End Sub
	
	Private Sub attach_tOLFoodLines(ByVal entity As tOLFoodLine)
		Me.SendPropertyChanging
		entity.tMaterial = Me
	End Sub
	
	Private Sub detach_tOLFoodLines(ByVal entity As tOLFoodLine)
		Me.SendPropertyChanging
		entity.tMaterial = Nothing
	End Sub
	
	Private Sub attach_tOLFoodLines1(ByVal entity As tOLFoodLine)
		Me.SendPropertyChanging
		entity.tMaterial1 = Me
	End Sub
	
	Private Sub detach_tOLFoodLines1(ByVal entity As tOLFoodLine)
		Me.SendPropertyChanging
		entity.tMaterial1 = Nothing
	End Sub
	
	Private Sub attach_tMaterialWebLangs(ByVal entity As tMaterialWebLang)
		Me.SendPropertyChanging
		entity.tMaterial = Me
	End Sub
	
	Private Sub detach_tMaterialWebLangs(ByVal entity As tMaterialWebLang)
		Me.SendPropertyChanging
		entity.tMaterial = Nothing
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tFoodBundleDetail")>  _
Partial Public Class tFoodBundleDetail
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _FoodBundleID As System.Nullable(Of Decimal)
	
	Private _FoodVariationID As System.Nullable(Of Decimal)
	
	Private _IsDeleted As Boolean
	
	Private _tFoodVariation As System.Data.Linq.EntityRef(Of tFoodVariation)
	
	Private _tFoodBundle As System.Data.Linq.EntityRef(Of tFoodBundle)
	
	Public Sub New()
		MyBase.New
		Me._tFoodVariation = CType(Nothing,System.Data.Linq.EntityRef(Of tFoodVariation))
		Me._tFoodBundle = CType(Nothing,System.Data.Linq.EntityRef(Of tFoodBundle))
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FoodBundleID", DbType:="Decimal(18,0)")>  _
	Public Property FoodBundleID() As System.Nullable(Of Decimal)
		Get
			Return Me._FoodBundleID
		End Get
		Set
			If (Me._FoodBundleID.Equals(value) = false) Then
				If Me._tFoodBundle.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._FoodBundleID = value
				Me.SendPropertyChanged("FoodBundleID")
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
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._FoodVariationID = value
				Me.SendPropertyChanged("FoodVariationID")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFoodVariation_tFoodBundleDetail", Storage:="_tFoodVariation", ThisKey:="FoodVariationID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tFoodVariation() As tFoodVariation
		Get
			Return Me._tFoodVariation.Entity
		End Get
		Set
			Dim previousValue As tFoodVariation = Me._tFoodVariation.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tFoodVariation.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing) _
							= false) Then
					Me._tFoodVariation.Entity = Nothing
					previousValue.tFoodBundleDetails.Remove(Me)
				End If
				Me._tFoodVariation.Entity = value
				If ((value Is Nothing) _
							= false) Then
					value.tFoodBundleDetails.Add(Me)
					Me._FoodVariationID = value.ID
				Else
					Me._FoodVariationID = CType(Nothing, System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tFoodVariation")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFoodBundle_tFoodBundleDetail", Storage:="_tFoodBundle", ThisKey:="FoodBundleID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tFoodBundle() As tFoodBundle
		Get
			Return Me._tFoodBundle.Entity
		End Get
		Set
			Dim previousValue As tFoodBundle = Me._tFoodBundle.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tFoodBundle.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing) _
							= false) Then
					Me._tFoodBundle.Entity = Nothing
					previousValue.tFoodBundleDetails.Remove(Me)
				End If
				Me._tFoodBundle.Entity = value
				If ((value Is Nothing) _
							= false) Then
					value.tFoodBundleDetails.Add(Me)
					Me._FoodBundleID = value.ID
				Else
					Me._FoodBundleID = CType(Nothing, System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tFoodBundle")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
