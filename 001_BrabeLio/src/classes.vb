' LINQ to SQL entity classes for two tables, tMaterialMetric and tFoodLine, which link a material
' and a metric; a food line also links a food and carries a quantity. Every setter raises
' PropertyChanging before it writes a field and PropertyChanged after, so a DataContext can track
' the change. Foreign-key ID columns and their EntityRef associations share one backing field.
' Once an association holds an entity, its raw ID setter refuses changes. The association setters
' keep both ends in step by moving the row between the parents' child collections and copying the
' parent's ID.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

#Region "Classes"

''' <summary>
''' Mapped to dbo.tMaterialMetric; MaterialID and MetricID are nullable, so a row may exist with
''' either link unset.
''' </summary>
<Table(Name:="dbo.tMaterialMetric")>  _
Public Class tMaterialMetric
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	''' <summary>
	''' One shared instance with an empty property name is reused for every PropertyChanging event,
	''' so handlers cannot tell which property is about to change.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _MaterialID As System.Nullable(Of Decimal)
	
	Private _MetricID As System.Nullable(Of Decimal)
	
	Private _IsDeleted As Boolean
	
	''' <summary>
	''' EntityRef holders keep the related entity, whether it was loaded from the database or
	''' assigned in code; HasLoadedOrAssignedValue on them controls the foreign-key setters below.
	''' </summary>
	Private _tMetric As EntityRef(Of tMetric)
	
	Private _tMaterial As EntityRef(Of tMaterial)
	
	''' <summary>
	''' The EntityRef fields are created here because the association getters and setters
	''' dereference them unconditionally.
	''' </summary>
	Public Sub New()
		MyBase.New
		Me._tMetric = New EntityRef(Of tMetric)
		Me._tMaterial = New EntityRef(Of tMaterial)
	End Sub
	
	''' <summary>
	''' Database identity column; AutoSync.OnInsert has the value read back after an insert, so a
	''' new row's ID is not final until it is saved.
	''' </summary>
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
	
	<Column(Storage:="_MaterialID", DbType:="Decimal(18,0)")>  _
	Public Property MaterialID() As System.Nullable(Of Decimal)
		Get
			Return Me._MaterialID
		End Get
		Set
			' Nullable Equals treats two unset values as equal, so assigning Nothing over Nothing
			' raises no events.
			If (Me._MaterialID.Equals(value) = false) Then
				' When the tMaterial reference is already loaded or assigned, changing the raw ID
				' would leave it disagreeing with the entity, so the setter throws instead; change
				' the link through the tMaterial property.
				If Me._tMaterial.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._MaterialID = value
				Me.SendPropertyChanged("MaterialID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_MetricID", DbType:="Decimal(18,0)")>  _
	Public Property MetricID() As System.Nullable(Of Decimal)
		Get
			Return Me._MetricID
		End Get
		Set
			If (Me._MetricID.Equals(value) = false) Then
				If Me._tMetric.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._MetricID = value
				Me.SendPropertyChanged("MetricID")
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
	
	''' <summary>
	''' The foreign-key side of the link: MetricID in this row matches ID in tMetric.
	''' </summary>
	<Association(Name:="tMetric_tMaterialMetric", Storage:="_tMetric", ThisKey:="MetricID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tMetric() As tMetric
		Get
			Return Me._tMetric.Entity
		End Get
		Set
			Dim previousValue As tMetric = Me._tMetric.Entity
			' The setter also runs when the same value is assigned to a reference that was never
			' loaded, which marks it as assigned.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tMetric.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				' The old parent's collection is updated so the row no longer appears under both
				' parents. The reference is cleared first so both sides stop pointing at each
				' other at the same moment.
				If (previousValue Is Nothing) = false Then
					Me._tMetric.Entity = Nothing
					previousValue.tMaterialMetrics.Remove(Me)
				End If
				Me._tMetric.Entity = value
				If (value Is Nothing) = false Then
					value.tMaterialMetrics.Add(Me)
					' The key is written to the field directly, bypassing the MetricID setter and
					' its foreign-key check; only a "tMetric" change is reported. Example:
					' assigning a metric whose ID is 7 sets MetricID to 7, and a later MetricID
					' assignment then throws.
					Me._MetricID = value.ID
				Else
					' Assigning Nothing detaches the row from any metric and resets MetricID to an
					' unset value.
					Me._MetricID = CType(Nothing,System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tMetric")
			End If
		End Set
	End Property
	
	<Association(Name:="tMaterial_tMaterialMetric", Storage:="_tMaterial", ThisKey:="MaterialID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tMaterial() As tMaterial
		Get
			Return Me._tMaterial.Entity
		End Get
		Set
			Dim previousValue As tMaterial = Me._tMaterial.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tMaterial.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (previousValue Is Nothing) = false Then
					Me._tMaterial.Entity = Nothing
					previousValue.tMaterialMetrics.Remove(Me)
				End If
				Me._tMaterial.Entity = value
				If (value Is Nothing) = false Then
					value.tMaterialMetrics.Add(Me)
					' As with tMetric, the material's ID is copied straight into the key field and
					' the row is added to that material's tMaterialMetrics.
					Me._MaterialID = value.ID
				Else
					Me._MaterialID = CType(Nothing,System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tMaterial")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
	
	''' <summary>
	''' Called before each field write so a tracker can record the old state; it does nothing when
	''' no handler is attached.
	''' </summary>
	Protected Overridable Sub SendPropertyChanging()
		If (Not (Me.PropertyChangingEvent) Is Nothing) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	''' <summary>
	''' The check skips building event arguments when no one listens; the name passed is the
	''' property just written.
	''' </summary>
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

''' <summary>
''' Mapped to dbo.tFoodLine; a line belongs to a food through FoodID and also points to a material
''' and a metric, each of which can be unset.
''' </summary>
<Table(Name:="dbo.tFoodLine")>  _
Public Class tFoodLine
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _FoodID As System.Nullable(Of Decimal)
	
	Private _MaterialID As System.Nullable(Of Decimal)
	
	Private _MetricID As System.Nullable(Of Decimal)
	
	Private _dQty As Decimal
	
	Private _IsDeleted As Boolean
	
	Private _tMetric As EntityRef(Of tMetric)
	
	Private _tMaterial As EntityRef(Of tMaterial)
	
	''' <summary>
	''' Three independent EntityRef holders; each one locks only its own foreign-key ID setter once
	''' it holds an entity.
	''' </summary>
	Private _tFood As EntityRef(Of tFood)
	
	Public Sub New()
		MyBase.New
		Me._tMetric = New EntityRef(Of tMetric)
		Me._tMaterial = New EntityRef(Of tMaterial)
		Me._tFood = New EntityRef(Of tFood)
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
	Public Property FoodID() As System.Nullable(Of Decimal)
		Get
			Return Me._FoodID
		End Get
		Set
			If (Me._FoodID.Equals(value) = false) Then
				' Same rule as the other keys: once tFood is loaded or assigned, FoodID can change
				' only through the tFood property.
				If Me._tFood.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._FoodID = value
				Me.SendPropertyChanged("FoodID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_MaterialID", DbType:="Decimal(18,0)")>  _
	Public Property MaterialID() As System.Nullable(Of Decimal)
		Get
			Return Me._MaterialID
		End Get
		Set
			If (Me._MaterialID.Equals(value) = false) Then
				If Me._tMaterial.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._MaterialID = value
				Me.SendPropertyChanged("MaterialID")
			End If
		End Set
	End Property
	
	<Column(Storage:="_MetricID", DbType:="Decimal(18,0)")>  _
	Public Property MetricID() As System.Nullable(Of Decimal)
		Get
			Return Me._MetricID
		End Get
		Set
			If (Me._MetricID.Equals(value) = false) Then
				If Me._tMetric.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._MetricID = value
				Me.SendPropertyChanged("MetricID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Required quantity stored as Decimal(25,10), so values keep up to ten decimal places.
	''' </summary>
	<Column(Storage:="_dQty", DbType:="Decimal(25,10) NOT NULL")>  _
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
	
	''' <summary>
	''' Each of the three associations below keeps its ID field and the parent's tFoodLines
	''' collection in step in the same way.
	''' </summary>
	<Association(Name:="tMetric_tFoodLine", Storage:="_tMetric", ThisKey:="MetricID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tMetric() As tMetric
		Get
			Return Me._tMetric.Entity
		End Get
		Set
			Dim previousValue As tMetric = Me._tMetric.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tMetric.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (previousValue Is Nothing) = false Then
					Me._tMetric.Entity = Nothing
					previousValue.tFoodLines.Remove(Me)
				End If
				Me._tMetric.Entity = value
				If (value Is Nothing) = false Then
					value.tFoodLines.Add(Me)
					Me._MetricID = value.ID
				Else
					Me._MetricID = CType(Nothing,System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tMetric")
			End If
		End Set
	End Property
	
	<Association(Name:="tMaterial_tFoodLine", Storage:="_tMaterial", ThisKey:="MaterialID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tMaterial() As tMaterial
		Get
			Return Me._tMaterial.Entity
		End Get
		Set
			Dim previousValue As tMaterial = Me._tMaterial.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tMaterial.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (previousValue Is Nothing) = false Then
					Me._tMaterial.Entity = Nothing
					previousValue.tFoodLines.Remove(Me)
				End If
				Me._tMaterial.Entity = value
				If (value Is Nothing) = false Then
					value.tFoodLines.Add(Me)
					Me._MaterialID = value.ID
				Else
					Me._MaterialID = CType(Nothing,System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tMaterial")
			End If
		End Set
	End Property
	
	<Association(Name:="tFood_tFoodLine", Storage:="_tFood", ThisKey:="FoodID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tFood() As tFood
		Get
			Return Me._tFood.Entity
		End Get
		Set
			Dim previousValue As tFood = Me._tFood.Entity
			' Example: moving a line from food 4 to food 9 removes it from food 4's tFoodLines,
			' adds it to food 9's, and sets FoodID to 9. Assigning an equal food that is already
			' loaded changes nothing.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tFood.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (previousValue Is Nothing) = false Then
					Me._tFood.Entity = Nothing
					previousValue.tFoodLines.Remove(Me)
				End If
				Me._tFood.Entity = value
				If (value Is Nothing) = false Then
					value.tFoodLines.Add(Me)
					Me._FoodID = value.ID
				Else
					Me._FoodID = CType(Nothing,System.Nullable(Of Decimal))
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
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		' A change through an association reports only the association's name, so listeners that
		' watch FoodID, MaterialID or MetricID see no event for the key.
		If (Not (Me.PropertyChangedEvent) Is Nothing) Then
			RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
#End Region
